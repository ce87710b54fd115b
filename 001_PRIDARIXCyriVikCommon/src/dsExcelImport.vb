''' <summary>
''' Builds an empty DataSet shaped for imported data: three tables whose columns are created in the
''' constructor, each reachable through a read-only property. Most column names match constants in
''' ExcelvorlagenInfo.
''' </summary>
Public Class dsExcelImport
    Inherits DataSet

    ''' <summary>
    ''' The same names are used to create the tables and to look them up. They are private, so
    ''' callers go through the properties.
    ''' </summary>
    Private Const TableLPos As String = "LPos"
    Private Const TableGS As String = "GS"
    Private Const TableKopf As String = "Kopf"

    ''' <summary>
    ''' Columns.Add with only a name creates String columns, so every cell holds text. No primary
    ''' key or relation is defined, and the ID columns are plain text columns too.
    ''' </summary>
    Public Sub New()

        Tables.Add(TableLPos)
        Tables.Add(TableGS)
        Tables.Add(TableKopf)

        Tables(TableLPos).Columns.Add("ID")
        Tables(TableLPos).Columns.Add("Bez1")
        Tables(TableLPos).Columns.Add("Bez1weg")
        Tables(TableLPos).Columns.Add("Bez2")
        Tables(TableLPos).Columns.Add("Bez2weg")
        Tables(TableLPos).Columns.Add("SobezZ")
        Tables(TableLPos).Columns.Add("SobezS")
        Tables(TableLPos).Columns.Add("AnzZ")
        Tables(TableLPos).Columns.Add("AnzS")
        Tables(TableLPos).Columns.Add("Artikel")
        Tables(TableLPos).Columns.Add("LA")
        Tables(TableLPos).Columns.Add("LB")
        Tables(TableLPos).Columns.Add("OF")
        Tables(TableLPos).Columns.Add("SPos")
        Tables(TableLPos).Columns.Add("SPosPridarix")

        Tables(TableGS).Columns.Add("ID")
        Tables(TableGS).Columns.Add("SSPos")
        Tables(TableGS).Columns.Add("SchlNr")
        Tables(TableGS).Columns.Add("Sobez")
        Tables(TableGS).Columns.Add("SBez")
        Tables(TableGS).Columns.Add("Anz")
        Tables(TableGS).Columns.Add("SArtikel")

        Tables(TableKopf).Columns.Add("AnlNr")
        Tables(TableKopf).Columns.Add("Anlagenart")
        Tables(TableKopf).Columns.Add("System")
        Tables(TableKopf).Columns.Add("SVA")
        Tables(TableKopf).Columns.Add("Profausf")
        Tables(TableKopf).Columns.Add("FuerKunde")
        Tables(TableKopf).Columns.Add("HBN")
        Tables(TableKopf).Columns.Add("Kommission")
        Tables(TableKopf).Columns.Add("Hinweis")
        Tables(TableKopf).Columns.Add("AngebotsNummer")
        Tables(TableKopf).Columns.Add("Sonderausfuehrung")

    End Sub

    ''' <summary>
    ''' Each property returns the live table, so rows that callers add land in this DataSet.
    ''' </summary>
    Public ReadOnly Property LPosen As DataTable
        Get
            Return Me.Tables(TableLPos)
        End Get
    End Property

    Public ReadOnly Property Kopf As DataTable
        Get
            Return Me.Tables(TableKopf)
        End Get
    End Property

    Public ReadOnly Property GSen As DataTable
        Get
            Return Me.Tables(TableGS)
        End Get
    End Property

End Class
