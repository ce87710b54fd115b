Imports System.IO
Imports System.Reflection
Imports PRIDARIX.CyriVik.Controls.Common

''' <summary>
''' Copying the security cards from the reader device (the device stand-in, a file a port): the
''' dialog reads every record of the chosen port and stores the selected ones with the stored cards.
''' </summary>
Public Class CopySikasTests
    Implements IClassFixture(Of ConfiguredInformationManager), IDisposable

    ''' <summary>
    ''' A GUID-named temporary folder for each instance, so that runs never share record files.
    ''' </summary>
    Private ReadOnly _device As String = Path.Combine(Path.GetTempPath(), "CopySikasTests_" & Guid.NewGuid().ToString("N"))

    Public Sub New(manager As ConfiguredInformationManager)
        ' The dialog reads port records from the folder named by GNET_DEVICE_DIR; Dispose clears
        ' the variable and deletes the folder with its contents.
        Directory.CreateDirectory(_device)
        Environment.SetEnvironmentVariable("GNET_DEVICE_DIR", _device)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Environment.SetEnvironmentVariable("GNET_DEVICE_DIR", Nothing)
        Directory.Delete(_device, True)
    End Sub

    <Fact>
    Public Sub TheRecordsOfTheDeviceAreReadAndStoredWithTheStoredCards()
        Dim tracks = {"4711      SER" & New String("1"c, 50), "4712      SER" & New String("2"c, 50)}
        ' Each line of COM3.txt holds a timestamp that differs by the record's index, a tab, and
        ' then the card track.
        File.WriteAllLines(Path.Combine(_device, "COM3.txt"), tracks.Select(Function(t, i) String.Format("2026-01-0{0}T10:00:00{1}{2}", i + 1, vbTab, t)))
        Using dialog As New FrmCopySikas()
            dialog.Show()
            Dim stored = PositionsGrid.Part(Of DataGridView)(dialog, "dgvStoredSikas")
            ' The count is taken before reading because the stored cards live in the shared
            ' database and may already hold other tests' cards.
            Dim before As Integer = stored.Rows.Count

            PositionsGrid.Click(dialog, "TsbGetEntrys_Click")

            ' SaveEntries returns how many records it stored: one for each line written, so 2.
            Dim saved = CInt(GetType(FrmCopySikas).GetMethod("SaveEntries", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(dialog, Nothing))
            Assert.Equal(2, saved)
            Dim strings = stored.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CStr(DirectCast(r.DataBoundItem, DataRowView)("SikaString"))).ToList()
            Assert.Equal(before + 2, strings.Count)
            Assert.Contains(tracks(0), strings)
            Assert.Contains(tracks(1), strings)
        End Using
    End Sub

End Class
