' Collects the commission and HBN entries on a new-installation express wizard page and, when the
' page is left, turns the wizard's accumulated settings into a lock chart inside the order
' dataset. UnloadControl gets the shared context stored under the "NEUExpressContext" key,
' creating it if absent. It writes the two texts and the order type into the first order-head row,
' calls CreateLockchart, and then hands back to the base class. CreateLockchart reads the
' installation type from the first installation-head row and the group, cylinder and entrance
' options from the context, and adds lock rows, order positions and mechanical functions between
' them. The Next button stays disabled until at least one text box holds text, and each edit
' raises a status change.
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.AdvancedControls
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace Wizards.NEUExpressWizard
Public Class CtrlNeuAnlagenWizzard05
    Inherits WizardControl

    ''' <summary>
    ''' Runs the base loading first, then puts the cursor into the commission box so typing starts
    ''' there.
    ''' </summary>
    Public Overrides Sub LoadControl(ByVal parentCtrl As WizardForm)
        MyBase.LoadControl(parentCtrl)
        txtKommission.Focus()
    End Sub

    ''' <summary>
    ''' Casts the context entry without checking that it exists; GetContext below is the variant
    ''' that creates the entry when it is missing.
    ''' </summary>
    Private ReadOnly Property InstallContext() As CtrlNeuAnlagenWizzard01.NeuExpressContext
        Get
            Return CType(Me.Context("NEUExpressContext"), CtrlNeuAnlagenWizzard01.NeuExpressContext)
        End Get
    End Property


    Public Overrides ReadOnly Property StepDescription() As String
        Get
            Return Resources.NeuExpress_Step5_Title
        End Get
    End Property

    ''' <summary>
    ''' Either box is enough: Kommission empty and HBN "X" gives True, and only two empty boxes
    ''' disable Next.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonNextEnabled() As Boolean
        Get
            Return txtHBN.Text.Length > 0 Or txtKommission.Text.Length > 0
        End Get
    End Property


    ''' <summary>
    ''' Uses the Buttons_Ready resource as the Next caption on this page instead of the base
    ''' caption.
    ''' </summary>
    Public Overrides ReadOnly Property ButtonNextCaption() As String
        Get
            Return Resources.Buttons_Ready
        End Get
    End Property

    ''' <summary>
    ''' Returns the shared context, creating and storing an empty one when the key is missing or
    ''' holds Nothing, so later reads through Context see the same instance.
    ''' </summary>
    Private Function GetContext() As CtrlNeuAnlagenWizzard01.NeuExpressContext
        Dim Ctx As CtrlNeuAnlagenWizzard01.NeuExpressContext = Nothing
        If Me.Context.ContainsKey("NEUExpressContext") Then
            Ctx = CType(Me.Context.Item("NEUExpressContext"), CtrlNeuAnlagenWizzard01.NeuExpressContext)
        End If
        If Ctx Is Nothing Then
            Ctx = New CtrlNeuAnlagenWizzard01.NeuExpressContext
            Me.Context("NEUExpressContext") = Ctx
        End If
        Return Ctx
    End Function

    ''' <summary>
    ''' The order must already hold at least one order-head row and one installation-head row,
    ''' because both are read at index 0 here and in CreateLockchart. The lock chart is built before
    ''' the base unload result is returned.
    ''' </summary>
    Public Overrides Function UnloadControl() As Boolean
        Dim cont As CtrlNeuAnlagenWizzard01.NeuExpressContext = Me.GetContext
        Dim ord As DsAuftrag = cont.Order
        Dim head As DsAuftrag.AuftragsKopfRow = ord.AuftragsKopf.Item(0) ' Auftragskopf
        head.Kommission = Me.txtKommission.Text
        head.HBN = Me.txtHBN.Text
        head.AuftragsArt = AuftragsArt.Neu ' CyriVik.Common.Enums:AuftragsArt
        'Taschenzylinderkopf/Geschäftshaupschlüssel/Zylinder/Zugehörige Schließungen
        CreateLockchart(ord, cont)
        Return MyBase.UnloadControl()
    End Function

    ''' <summary>
    ''' Builds the chart in stages: master keys chosen by installation type, an optional central
    ''' entrance cylinder, then per group an optional group key, an optional group entrance cylinder
    ''' and the room cylinders. Master keys are kept in MainMaster (GH, or the first HS of type H)
    ''' or MainMastersEntrance (KHZ, ZUE) so later stages can link them with CreateMechFunction. A
    ''' reference that stays Nothing simply produces no links, and an unrecognised installation type
    ''' creates no master keys.
    ''' </summary>
    Private Shared Sub CreateLockchart(ByVal auftrag As DataAccessLayer.DsAuftrag, ByVal cont As CtrlNeuAnlagenWizzard01.NeuExpressContext)
        Dim AHead As DsAuftrag.AuftragsKopfRow = auftrag.AuftragsKopf.Item(0)
        Dim AnlHead As DsAuftrag.AnlagenKopfRow = auftrag.AnlagenKopf.Item(0)
        Dim MainMaster As DsAuftrag.SchliessungenRow = Nothing
        Dim MainEntranceLock As DsAuftrag.SchliessungenRow = Nothing
        Dim MainMastersEntrance As DsAuftrag.SchliessungenRow = Nothing
        ' Type GH gets one top master key at the fixed position A1, without a free-position
        ' lookup.
        If AnlHead.AnlagenArt = "GH" Then
            MainMaster = auftrag.Schliessungen.NewSchliessungenRow
            MainMaster.ID = Guid.NewGuid
            MainMaster.AnlagenKopfID = AnlHead.ID
            MainMaster.SposKennzeichen = "A"
            MainMaster.SPos = 1
            MainMaster.FullSPos = "A1"
            MainMaster.SchliessungsArtID = "GHS"
            MainMaster.Bezeichnung = "GHS"
            MainMaster.SLA = 1
            MainMaster.AuftragskennzeichenID = "N"
            auftrag.Schliessungen.AddSchliessungenRow(MainMaster)
            MainMaster.CreatePositionForMasterkey()
        ElseIf AnlHead.AnlagenArt = "H" Or AnlHead.AnlagenArt = "KHZ" Or AnlHead.AnlagenArt = "ZUE" Then
            ' Type H creates one HS key per group, while KHZ and ZUE always create exactly one;
            ' for example type H with AnzGruppen 3 gives HS 1, HS 2 and HS 3, and MainMaster
            ' becomes HS 1.
            Dim anzhsl As Integer = cont.AnzGruppen
            If AnlHead.AnlagenArt = "KHZ" Or AnlHead.AnlagenArt = "ZUE" Then
                anzhsl = 1
            End If
            For i As Integer = 1 To anzhsl
                Dim Masterkey As DsAuftrag.SchliessungenRow = auftrag.Schliessungen.NewSchliessungenRow
                Masterkey.ID = Guid.NewGuid
                Masterkey.AnlagenKopfID = AnlHead.ID
                Masterkey.SposKennzeichen = "A"
                ' The indicator-aware overload yields both the number and the full position text;
                ' the indicator itself stays fixed to "A" as set above.
                Dim nextFullSPos As FullSPos = auftrag.Schliessungen.GetNextFreeSpos(True)
                Masterkey.SPos = nextFullSPos.Spos
                Masterkey.FullSPos = nextFullSPos.ToString
                Masterkey.SchliessungsArtID = "HS"
                Masterkey.Bezeichnung = "HS " & i
                Masterkey.SLA = 1
                Masterkey.AuftragskennzeichenID = "N"
                auftrag.Schliessungen.AddSchliessungenRow(Masterkey)
                Masterkey.CreatePositionForMasterkey()
                If AnlHead.AnlagenArt = "KHZ" Or AnlHead.AnlagenArt = "ZUE" Then
                    MainMastersEntrance = Masterkey
                End If
                If AnlHead.AnlagenArt = "H" And i = 1 Then
                    MainMaster = Masterkey
                End If
            Next
        End If
        ' The central entrance cylinder gets a function to itself and its own order position; when
        ' an article string is given, that position gets AnzahlS 3 and AnzahlZ 1.
        If cont.ZZforAll Then
            MainEntranceLock = auftrag.Schliessungen.NewSchliessungenRow
            MainEntranceLock.ID = Guid.NewGuid
            MainEntranceLock.AnlagenKopfID = AnlHead.ID
            MainEntranceLock.SPos = auftrag.Schliessungen.GetNextFreeSpos()
            MainEntranceLock.SchliessungsArtID = "Z"
            MainEntranceLock.AuftragskennzeichenID = "N"
            MainEntranceLock.Bezeichnung = "ZZ"
            auftrag.Schliessungen.AddSchliessungenRow(MainEntranceLock)
            auftrag.Funktionen.CreateMechFunction(MainEntranceLock, MainEntranceLock, Nothing)
            Dim pos As DsAuftrag.PositionenRow = auftrag.Positionen.AddNewPositionenRow(AHead.ID, "N")
            pos.AnlagenKopfId = AnlHead.ID
            pos.SchliessungenRow = MainEntranceLock
            If cont.ArtikelString.Length > 0 Then
                pos.AnzahlS = 3
                pos.AnzahlZ = 1
            End If
            pos.Bezeichnung1 = Resources.NeuExpress_MainEntrance
            pos.SetArtikelString(cont.ArtikelString)
        End If

        ' Runs after the master keys and the central entrance exist, so every GHS or HS row in the
        ' table is linked to the central entrance. GS group keys are created later and reach it
        ' only in the per-group block when ZZperGroup is set.
        For Each lck As DsAuftrag.SchliessungenRow In auftrag.Schliessungen.Rows
            If Not IsNothing(MainEntranceLock) AndAlso (lck.SchliessungsArtID = "GHS" Or lck.SchliessungsArtID = "HS") Then
                auftrag.Funktionen.CreateMechFunction(lck, MainEntranceLock, Nothing)
            End If
        Next

        ' For type H the group count is forced to 1, since its AnzGruppen already produced the HS
        ' keys; other types loop once per group, and a count of 0 creates no groups or rooms.
        Dim anzGrp As Integer = cont.AnzGruppen
        If AnlHead.AnlagenArt = "H" Then anzGrp = 1

        For j As Integer = 1 To anzGrp
            Dim GroupGeneralLock As DsAuftrag.SchliessungenRow = Nothing
            Dim GroupMasterLock As DsAuftrag.SchliessungenRow
            ' Only GH gets a group key per group; unlike the master keys, its indicator is taken
            ' from the free-position result.
            If AnlHead.AnlagenArt = "GH" Then
                GroupGeneralLock = auftrag.Schliessungen.NewSchliessungenRow
                GroupGeneralLock.ID = Guid.NewGuid
                GroupGeneralLock.AnlagenKopfID = AnlHead.ID
                Dim nextFullSPos As FullSPos = auftrag.Schliessungen.GetNextFreeSpos(True)
                GroupGeneralLock.SPos = nextFullSPos.Spos
                GroupGeneralLock.SposKennzeichen = nextFullSPos.Indicator
                GroupGeneralLock.FullSPos = nextFullSPos.ToString
                GroupGeneralLock.SchliessungsArtID = "GS"
                GroupGeneralLock.Bezeichnung = "GS" & j
                GroupGeneralLock.SLA = 1
                GroupGeneralLock.AuftragskennzeichenID = "N"
                auftrag.Schliessungen.AddSchliessungenRow(GroupGeneralLock)
                GroupGeneralLock.CreatePositionForMasterkey()
            End If
            ' VB locals declared inside a loop keep their value between passes, so this reset
            ' stops a later group from reusing the previous group's entrance cylinder.
            GroupMasterLock = Nothing
            ' The group entrance cylinder gets functions from the master key, the group key and
            ' the KHZ/ZUE entrance key. It also gets a function to the central entrance when one
            ' exists.
            If cont.ZZperGroup Then
                GroupMasterLock = auftrag.Schliessungen.NewSchliessungenRow
                GroupMasterLock.ID = Guid.NewGuid
                GroupMasterLock.AnlagenKopfID = AnlHead.ID
                GroupMasterLock.SPos = auftrag.Schliessungen.GetNextFreeSpos()
                GroupMasterLock.SchliessungsArtID = "Z"
                GroupMasterLock.Bezeichnung = "ZZ"
                GroupMasterLock.AuftragskennzeichenID = "N"
                auftrag.Schliessungen.AddSchliessungenRow(GroupMasterLock)
                auftrag.Funktionen.CreateMechFunction(GroupMasterLock, GroupMasterLock, Nothing)
                Dim pos As DsAuftrag.PositionenRow = auftrag.Positionen.AddNewPositionenRow(AHead.ID, "N")
                pos.AnlagenKopfId = AnlHead.ID
                pos.SchliessungenRow = GroupMasterLock
                If cont.ArtikelString.Length > 0 Then
                    pos.AnzahlS = 3
                    pos.AnzahlZ = 1
                End If
                ' Gives names such as "<Access text> 2" for the second group.
                pos.Bezeichnung1 = String.Format("{0} {1}", Resources.NeuExpress_Access, j)

                pos.SetArtikelString(cont.ArtikelString)
                If Not IsNothing(MainMaster) Then
                    auftrag.Funktionen.CreateMechFunction(MainMaster, GroupMasterLock, Nothing)
                End If
                If Not IsNothing(GroupGeneralLock) Then
                    auftrag.Funktionen.CreateMechFunction(GroupGeneralLock, GroupMasterLock, Nothing)
                End If

                If Not IsNothing(MainEntranceLock) Then auftrag.Funktionen.CreateMechFunction(GroupMasterLock, MainEntranceLock, Nothing)
                If Not IsNothing(MainEntranceLock) AndAlso Not IsNothing(MainMaster) Then auftrag.Funktionen.CreateMechFunction(MainMaster, MainEntranceLock, Nothing)
                If Not IsNothing(MainEntranceLock) AndAlso Not IsNothing(GroupGeneralLock) Then auftrag.Funktionen.CreateMechFunction(GroupGeneralLock, MainEntranceLock, Nothing)

                If Not IsNothing(MainMastersEntrance) AndAlso Not IsNothing(GroupMasterLock) Then
                    auftrag.Funktionen.CreateMechFunction(MainMastersEntrance, GroupMasterLock, Nothing)
                End If
            End If

            ' Creates AnzZylProGruppe room cylinders per group, named group.number; group 2 with
            ' two cylinders yields rooms 2.1 and 2.2.
            For k2 As Integer = 1 To cont.AnzZylProGruppe
                Dim RoomLock As DsAuftrag.SchliessungenRow = auftrag.Schliessungen.NewSchliessungenRow
                RoomLock.ID = Guid.NewGuid
                RoomLock.AnlagenKopfID = AnlHead.ID
                RoomLock.SPos = auftrag.Schliessungen.GetNextFreeSpos
                RoomLock.AuftragskennzeichenID = "N"
                RoomLock.SchliessungsArtID = "E"
                auftrag.Schliessungen.AddSchliessungenRow(RoomLock)
                Dim pos As DsAuftrag.PositionenRow = auftrag.Positionen.AddNewPositionenRow(AHead.ID, "N")
                pos.AnlagenKopfId = AnlHead.ID
                pos.SchliessungenRow = RoomLock
                If cont.ArtikelString.Length > 0 Then
                    pos.AnzahlS = 3
                    pos.AnzahlZ = 1
                End If
                pos.Bezeichnung1 = String.Format("{0} {1}.{2}", Resources.NeuExpress_Room, j, k2)

                pos.SetArtikelString(cont.ArtikelString)
                If Not IsNothing(MainMaster) Then
                    auftrag.Funktionen.CreateMechFunction(MainMaster, RoomLock, Nothing)
                End If

                If Not IsNothing(GroupGeneralLock) Then
                    auftrag.Funktionen.CreateMechFunction(GroupGeneralLock, RoomLock, Nothing)
                End If

                ' Only KHZ links its entrance key to room cylinders; ZUE links that key only to
                ' group entrance cylinders.
                If Not IsNothing(MainMastersEntrance) AndAlso AnlHead.AnlagenArt = "KHZ" Then
                    auftrag.Funktionen.CreateMechFunction(MainMastersEntrance, RoomLock, Nothing)
                End If

                ' A room that also gets a function to an entrance cylinder changes its type from E
                ' to I, once for each such entrance.
                If Not IsNothing(GroupMasterLock) Then
                    RoomLock.SchliessungsArtID = "I"
                    auftrag.Funktionen.CreateMechFunction(RoomLock, GroupMasterLock, Nothing)
                End If
                If Not IsNothing(MainEntranceLock) Then
                    RoomLock.SchliessungsArtID = "I"
                    auftrag.Funktionen.CreateMechFunction(RoomLock, MainEntranceLock, Nothing)
                End If
            Next

            ' After each group's rooms, one more position is added with only the installation head
            ' set and no lock row assigned.
            Dim pos2 As DsAuftrag.PositionenRow = auftrag.Positionen.AddNewPositionenRow(AHead.ID, "N")
            pos2.AnlagenKopfId = AnlHead.ID
        Next
    End Sub

    ''' <summary>
    ''' Any edit in either box raises a status change, since ButtonNextEnabled depends on both
    ''' texts.
    ''' </summary>
    Private Sub txt_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtKommission.TextChanged, txtHBN.TextChanged
        Me.OnStatusChanged(EventArgs.Empty)
    End Sub
End Class
End Namespace
