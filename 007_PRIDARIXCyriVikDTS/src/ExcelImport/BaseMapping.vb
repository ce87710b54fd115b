' Serves as the base of the mapping classes: an ExcelProxy whose custom serialization writes only
' the concrete type's assembly and full name, with no field values.
Imports System.Runtime.Serialization

Namespace  ExcelImport
Public Class BaseMapping
    Inherits ExcelProxy
    Implements ISerializable


    Public Sub New()
    End Sub

    Public Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
        info.AssemblyName = [GetType]().Assembly.FullName
        info.FullTypeName = [GetType]().FullName
    End Sub

End Class
End Namespace
