Imports PRIDARIX.CyriVik.Controls
Imports Xunit

' The checks a pasted clipboard value must pass for its column (text length, whole numbers of zero
' or more) and the cut that shortens a text that is too long.
Public Class PasteCheckTests

    <Fact>
    Public Sub PastedValuesAreCheckedAgainstTheColumnAndCutToItsLength()
        Dim description As New PasteSpecification With {.MaxLength = 5, .Check = AddressOf WindowsClipboard.PasteCheckMethods.CheckStrLen}
        Assert.True(description.CheckValue(0, 0, "Door"))
        Assert.True(description.CheckValue(0, 0, "Doors"))
        Assert.False(description.CheckValue(0, 0, "Door 1"))
        Dim skip As Boolean
        Assert.Equal("Door ", WindowsClipboard.PasteModifyMethods.Cut(description, "Door 12", 0, 0, skip))
        Assert.False(skip)
        ' A column without a length limit takes any text.
        Assert.True(WindowsClipboard.PasteCheckMethods.CheckStrLen(0, 0, New String("x"c, 500), New PasteSpecification()))

        Dim count As New PasteSpecification With {.Check = AddressOf WindowsClipboard.PasteCheckMethods.CheckPositiveInteger}
        Assert.True(count.CheckValue(0, 0, "12"))
        Assert.True(count.CheckValue(0, 0, "0"))
        Assert.True(count.CheckValue(0, 0, ""))
        Assert.False(count.CheckValue(0, 0, "-1"))
        Assert.False(count.CheckValue(0, 0, "2x"))
    End Sub

End Class
