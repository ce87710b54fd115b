' Declares Mappings as a serializable class with no members of its own.
Imports PRIDARIX.CyriVik.Common
Imports System.Drawing
Imports PRIDARIX.CyriVik.Common.Logging.Helper

Namespace  ExcelImport
#Region " Mappings "

<Serializable()> _
Public Class Mappings

End Class

#End Region
End Namespace
