Imports System.IO
Imports System.Reflection
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Controls
Imports Xunit

' The security-card reader is a keyboard wedge: a swipe types the card's track quickly, one key
' event a character. KartenLeser takes it only as such a stream of more than 50 characters and
' keeps the track between its start and end marks (% and _), at most 76 characters.
Public Class CardReaderTests
    Implements IDisposable

    Private ReadOnly _home As String = Path.Combine(Path.GetTempPath(), "CardReaderTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(_home)
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", _home)
        CyriVikConfig.Current.Discard()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        CyriVikConfig.Current.Discard()
        Directory.Delete(_home, True)
    End Sub

    Private Shared Function Input(reader As KartenLeser) As TextBox
        Return DirectCast(reader.Controls.Find("txtSika", True).Single(), TextBox)
    End Function

    ''' <summary>Types the text as the wedge does: each character with its key event.</summary>
    Private Shared Sub Swipe(reader As KartenLeser, text As String)
        Dim box = Input(reader)
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)
        For Each c In text
            box.Text &= c
            onKeyPress.Invoke(box, New Object() {New KeyPressEventArgs(c)})
        Next
    End Sub

    ''' <summary>The end of the reader's time window, when it decides.</summary>
    Private Shared Sub WindowEnds(reader As KartenLeser)
        GetType(KartenLeser).GetMethod("Timer1_Tick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(reader, New Object() {reader, EventArgs.Empty})
    End Sub

    <Fact>
    Public Sub SwipedCardIsTakenWithoutItsMarksAndCutTo76Characters()
        Dim track As String = "AB12345678YZ" & New String("7"c, 70)
        Using reader As New KartenLeser()
            Swipe(reader, "%" & track & "_")
            WindowEnds(reader)
            Assert.True(reader.OK)
            Assert.True(reader.IstGepr)
            Assert.Equal(track.Substring(0, 76), reader.SikaString)
        End Using

        ' An English keyboard layout swaps Y and Z; the reader swaps them back when told so.
        CyriVikConfig.Current.UserConfiguration.TranslateEngSikastring = True
        Using reader As New KartenLeser()
            Swipe(reader, "%" & track & "_")
            WindowEnds(reader)
            Assert.Equal("AB12345678ZY" & New String("7"c, 64), reader.SikaString)
        End Using
    End Sub

    <Fact>
    Public Sub TextThatIsNotAFullSwipeIsRefused()
        ' Too short for a card track.
        Using reader As New KartenLeser()
            Swipe(reader, "%AB1234_")
            WindowEnds(reader)
            Assert.False(reader.OK)
            Assert.Null(reader.SikaString)
        End Using

        ' Long enough, but far fewer key events than characters: pasted, not swiped.
        Using reader As New KartenLeser()
            Swipe(reader, "%AB")
            Input(reader).Text &= New String("7"c, 60)
            Swipe(reader, "_")
            WindowEnds(reader)
            Assert.False(reader.OK)
            Assert.Null(reader.SikaString)
        End Using
    End Sub

End Class
