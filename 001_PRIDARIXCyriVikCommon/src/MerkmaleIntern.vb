Public Class MerkmaleIntern

    ''' <summary>
    ''' The value ends in an underscore, so text joined after it follows with no further separator.
    ''' </summary>
    Public Const ExcelVorlagenNameFixTeil As String = "KDVorlage_"

    <Obsolete("keine Verwendung mehr ab Matrix 2.9.1.5. Darf erst gelöscht werden, wenn alle MatrixVersionen größer gleich 2.9.1.5 sind!")>
    Public Const TDBRecordID As String = "_TDBId" ' Record-Schlüssel aus TDB-Daten, um die ursprünglichen Sachnummern nach dem Sortieren zuzuweisen.

End Class
