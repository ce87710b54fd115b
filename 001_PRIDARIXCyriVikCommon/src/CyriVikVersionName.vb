''' <summary>
''' Namen der Schlüssel (Key), unter dem die einzelnen Versionsstände gespeichert sind.
''' </summary>
Public Enum CyriVikVersionName
  ''' <summary>
  ''' Version der Datenbankschnittstelle.
  ''' </summary>
  DatabaseVersion = 0
  ''' <summary>
  ''' Version des gesamten Produktes.
  ''' </summary>
  ProductVersion = 1
End Enum
