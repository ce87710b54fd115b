Imports PRIDARIX.CyriVik.Common
Imports Xunit

Public Class BasicHelperTests
    ' The AE import (PRIDARIX > Import AE file) reads the order number from the file's bare name,
    ' Options > Change logo the name of a chosen file's path.
    <Fact>
    Public Sub GetPureFileNameGivesTheNameOfABareNameAndOfAPath()
        Assert.Equal("70001.AE", BasicHelper.GetPureFileName("70001.AE"))
        Assert.Equal("logo.png", BasicHelper.GetPureFileName("C:\Users\me\logo.png"))
    End Sub
End Class
