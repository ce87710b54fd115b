' Holds the state shared across the steps of a Cliq wizard: the order being built, the lockchart
' it draws from, and the positions added during the session. Views derived from the lockchart are
' computed on first read and cached in private fields. These views are the system type, the
' positions with an individual marking, and sorted key and cylinder marking lists. Lockchart must
' be assigned before AnlTyp, KeyMarkings or CylMarkings are read.
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.Enums
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.InformationManager

Namespace Wizards.Cliq

    Public Class CliqWizardContext

        Friend Const ContextKey As String = "CliqWizardContext"

#Region "Public Members"

        Public OrderType As AuftragsArt = AuftragsArt.Reserviert3
        Public Order As DsAuftrag = Nothing
        Public Lockchart As DsAuftrag = Nothing
        Public Sika As Sika = Nothing
        Public SuggestedAnlNr As String

#End Region

#Region "Constructors"

#End Region

#Region "Private Members"

        Private _anlTyp As AnlagenTyp
        Private _existingPosField As IEnumerable(Of DsAuftrag.PositionenRow)
        Private _keyMarkings As List(Of String)
        Private _cylMarkings As List(Of String)
        Private _AddedPos As New List(Of DsAuftrag.PositionenRow)

#End Region

#Region "Friend Properties"

        Friend ReadOnly Property AnlagenNr As String
            Get
                ' Each missing link (order, its Anlage or the number) yields String.Empty instead
                ' of Nothing.
                If Order Is Nothing Then Return String.Empty

                If Order.Anlage Is Nothing Then Return String.Empty

                If Order.Anlage.IsAnlagenNrNull Then Return String.Empty

                Return Order.Anlage.AnlagenNr
            End Get
        End Property

        Friend ReadOnly Property AnlTyp As AnlagenTyp
            Get
                ' Zero serves as the not-yet-loaded marker, so a lockchart whose type is itself
                ' zero is looked up again on every read.
                If _anlTyp = 0 Then _anlTyp = Lockchart.Anlage.AnlagenTyp
                Return _anlTyp
            End Get
        End Property

        Friend ReadOnly Property ExistingPos As IEnumerable(Of DsAuftrag.PositionenRow)
            Get
                ' The Where query stays deferred, so it re-filters Lockchart.Positionen on each
                ' enumeration. While Lockchart is unset this returns Nothing and retries on the
                ' next read.
                If _existingPosField Is Nothing AndAlso Lockchart IsNot Nothing Then _existingPosField =
                        Lockchart.Positionen.Where(Function(p) p.IndividualMarking(AnlTyp) <> String.Empty)

                Return _existingPosField
            End Get
        End Property

        Friend ReadOnly Property KeyMarkings As List(Of String)
            Get
                ' ToList fixes a sorted snapshot of non-cylinder markings. For example, markings
                ' "B" and "A" give ["A", "B"], and later position changes are not reflected.
                If _keyMarkings Is Nothing Then _keyMarkings =
                        ExistingPos.Where(Function(p) p.PositionenArt <> PositionenArt.Schliesszylinder).
                        Select(Function(p) p.IndividualMarking(AnlTyp)).
                        OrderBy(Function(s) s).ToList
                Return _keyMarkings
            End Get
        End Property

        Friend ReadOnly Property CylMarkings As List(Of String)
            Get
                If _cylMarkings Is Nothing Then _cylMarkings =
                        ExistingPos.Where(Function(p) p.PositionenArt = PositionenArt.Schliesszylinder).
                        Select(Function(p) p.IndividualMarking(AnlTyp)).
                        OrderBy(Function(s) s).ToList
                Return _cylMarkings
            End Get
        End Property

        Friend ReadOnly Property AddedPos As List(Of DsAuftrag.PositionenRow)
            Get
                Return _AddedPos
            End Get
        End Property

        Friend ReadOnly Property AddedPosSorted As Dictionary(Of Guid, DsAuftrag.PositionenRow)
            Get
                ' A fresh dictionary is built on every read. Add throws if two added positions
                ' share an ID.
                Dim res As New Dictionary(Of Guid, DsAuftrag.PositionenRow)
                For Each p As DsAuftrag.PositionenRow In AddedPos
                    res.Add(p.ID, p)
                Next

                Return res
            End Get
        End Property

#End Region

    End Class

#Region "Controller"

    Public Class Controller
    End Class

#End Region

End Namespace
