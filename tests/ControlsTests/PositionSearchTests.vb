Imports System.Reflection
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.Install
Imports PRIDARIX.CyriVik.Controls.FilterStripControls
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager
Imports Xunit

' The order program's information manager on a fresh database of the SQL Server stand-in (started by
' .ci/run), made by the program's own installer: the position filter reads its fixed tables.
Public Class ConfiguredInformationManager

    ''' <summary>
    ''' The fixture builds one fresh database for the test class: the installer creates the catalog
    ''' and its fixed tables, and only then is InfoManager configured on it. Environment variables
    ''' can override the server and the administrator password.
    ''' </summary>
    Public Sub New()
        Dim server As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_DATASOURCE"), "127.0.0.1")
        Dim saPassword As String = If(Environment.GetEnvironmentVariable("SQLSTANDIN_SA_PASSWORD"), "StandIn-sa-1")
        ' The "N" format gives 32 hex digits without hyphens, and the first eight are kept, so
        ' each fixture gets its own catalog, such as CtlTest followed by eight hex characters.
        Dim catalog As String = "CtlTest" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim connectionString = String.Format("Data Source={0};Initial Catalog={1};User ID=CtlTestUser;Password=CtlTest-1", server, catalog)
        Dim sa = CyriVikConnectionString.GetCustomConnection(String.Format("Data Source={0};Initial Catalog=master;User ID=sa;Password={1}", server, saPassword), False)
        ' The installer gets two connections: one as the test user on the new catalog, and one as
        ' sa on master.
        Call New DataBaseInstaller(CyriVikConnectionString.GetCustomConnection(connectionString, False), sa, True, True).Install()
        ' From here on, the shared InfoManager reads from the catalog that was just installed.
        InfoManager.Configure(connectionString, 1)
    End Sub

End Class

' The search of the positions view's filter strip: the text in the chosen context filters the
' positions, "show all" lifts the filter.
Public Class PositionSearchTests
    Implements IClassFixture(Of ConfiguredInformationManager)

    ''' <summary>
    ''' xUnit passes in the shared fixture, so its constructor has configured InfoManager before any
    ''' test of this class runs.
    ''' </summary>
    Public Sub New(manager As ConfiguredInformationManager)
    End Sub

    Private Shared Function Positions() As DsAuftrag
        ' Constraints are off and no head row is ever added for kopf, so the positions stand alone
        ' under that Guid.
        Dim ds As New DsAuftrag() With {.EnforceConstraints = False}
        Dim kopf = Guid.NewGuid()
        Dim texts = {"Front door", "Cellar", "Back door", "Garage"}
        For i As Integer = 0 To texts.Length - 1
            Dim pos = ds.Positionen.AddNewPositionenRow(kopf, "N")
            pos.Bezeichnung1 = texts(i)
        Next
        Return ds
    End Function

    ''' <summary>
    ''' The method is generic so the caller keeps the concrete item type, for example the
    ''' ToolStripButton whose PerformClick is used later.
    ''' </summary>
    Private Shared Function Item(Of T As ToolStripItem)(strip As ToolStrip, name As String, item1 As T) As T
        item1.Name = name
        strip.Items.Add(item1)
        Return item1
    End Function

    Private Shared Sub PressEnter(box As ToolStripTextBox)
        ' OnKeyPress is protected on Control, so reflection raises KeyPress on the hosted TextBox
        ' as a typed Enter would. ChrW(Keys.Enter) is character 13.
        Dim onKeyPress = GetType(Control).GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic)
        onKeyPress.Invoke(box.TextBox, New Object() {New KeyPressEventArgs(ChrW(Keys.Enter))})
    End Sub

    Private Shared Sub SelectContext(box As ToolStripComboBox, context As String)
        ' Items are matched by their Value, not by their shown text. First throws, and so fails
        ' the test, if no item has that value.
        box.SelectedItem = box.Items.Cast(Of ComboBoxItem).First(Function(i) CStr(i.Value) = context)
    End Sub

    <Fact>
    Public Sub SearchTextFiltersThePositionsInTheChosenContextAndShowAllLiftsIt()
        Dim view As New PositionView(Positions().Positionen)
        Using form As New Form(), strip As New FilterStrip()
            form.Controls.Add(strip)
            Dim showAll = Item(strip, "tsbShowAll", New ToolStripButton())
            Item(strip, "tsbStartSearch", New ToolStripButton())
            Dim text = Item(strip, "tstbSearchText", New FilterStripTextBox())
            Dim context = Item(strip, "tscbSearchContext", New FilterStripComboBox())
            ' The broker is created only after all four named items are on the strip.
            Dim broker As New PositionViewBroker(strip, view)
            broker.SetSystemAndOrderValues(Nothing, False)
            ' Before any search, all four positions are in the view.
            Assert.Equal(4, view.CurrentView.Count)

            SelectContext(context, "positionno")
            ' In the position-number context, "2-3" leaves the positions numbered 2 and 3. The box
            ' also takes the background colour for a set filter.
            text.Text = "2-3"
            PressEnter(text)
            Assert.Equal({2, 3}, view.CurrentView.Cast(Of DataRowView).Select(Function(r) CType(r.Row, DsAuftrag.PositionenRow).AuftragsPositionNr).OrderBy(Function(s) s).ToArray())
            Assert.Equal(PRIDARIX.CyriVik.Common.PositionLineColors.FilterSetBackgroundColor, text.BackColor)

            SelectContext(context, "description")
            ' A new search replaces the number filter. Only "Front door" and "Back door" contain
            ' "door", so Cellar and Garage drop out.
            text.Text = "door"
            PressEnter(text)
            Assert.Equal({"Back door", "Front door"}, view.CurrentView.Cast(Of DataRowView).Select(Function(r) CType(r.Row, DsAuftrag.PositionenRow).Bezeichnung1).OrderBy(Function(s) s).ToArray())

            ' Show all brings back all four rows and also empties the search text.
            showAll.PerformClick()
            Assert.Equal(4, view.CurrentView.Count)
            Assert.Equal("", text.Text)
        End Using
    End Sub

End Class
