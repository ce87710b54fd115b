''' <summary>
''' Builds XML as text lines, each indented by a given number of spaces and ending in CRLF. Callers
''' concatenate start tags, entries and end tags themselves, so nesting and matching names are up to
''' them. Element and attribute values are escaped with SecurityElement.Escape, while names are
''' inserted unchanged. The constants supply the XML declaration and root start tags with their
''' namespace attributes.
''' </summary>
Public Class XMLHelper

    Public Const GenericXMLStartTag As String = "<?xml version=""1.0"" encoding=""utf-8""?>"
    Public Const GenericXMLStartTagForPutOrder As String = "<order xmlns=""http://cliq.shared.lockvendor.example/factory/order"" xsi:schemaLocation=""http://cliq.shared.lockvendor.example/factory/order order.xsd"" schemaVersion=""1"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">"
    ''' <summary>
    ''' Same as the order root tag except that schemaLocation names only the bare schema file.
    ''' </summary>
    Public Const GenericXMLStartTagForPutOrderDebug As String = "<order xmlns=""http://cliq.shared.lockvendor.example/factory/order"" xsi:schemaLocation=""order.xsd"" schemaVersion=""1"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance"">"
    Public Const GenericXMLStartTagForPutMKS As String = "<mks xmlns=""http://cliq.shared.lockvendor.example/factory/mks-data"" schemaVersion=""1"">"

    Public Shared Function GetXMLEntry(ByVal name As String, ByVal value As String, ByVal indentation As Integer) As String
        ' Escaping turns <, >, &, quotes and apostrophes into entities, e.g. name "n" with value
        ' "a<b" gives <n>a&lt;b</n>.
        Return GetIndentation(indentation) & String.Format("<{0}>{1}</{0}>", name, System.Security.SecurityElement.Escape(value)) & vbCrLf
    End Function

    Public Shared Function GetXMLStartTag(ByVal name As String, ByVal indentation As Integer) As String
        Return GetIndentation(indentation) & String.Format("<{0}>", name) & vbCrLf
    End Function

    ''' <summary>
    ''' closingTag is written just before "&gt;", so "/" makes an empty element and "" an open one;
    ''' e.g. ("key", "/", 2, "id", "5") gives two spaces then &lt;key id= "5"  /&gt;. Attributes are
    ''' added only when their name is non-empty, so a named attribute with an empty value still
    ''' appears as name= "".
    ''' </summary>
    Public Shared Function GetXMLStartTag(ByVal name As String, ByVal closingTag As String, ByVal indentation As Integer, Optional ByVal attrName1 As String = "", Optional ByVal attrVal1 As String = "", Optional ByVal attrName2 As String = "", Optional ByVal attrVal2 As String = "", Optional ByVal attrName3 As String = "", Optional ByVal attrVal3 As String = "", Optional ByVal attrName4 As String = "", Optional ByVal attrVal4 As String = "") As String
        Dim attr As String = String.Format("<{0}", name)
        If Not String.IsNullOrEmpty(attrName1) Then
            attr += String.Format(" {0}= {1} ", attrName1, InAnfuehrungsstriche(attrVal1))
        End If
        If Not String.IsNullOrEmpty(attrName2) Then
            attr += String.Format(" {0}= {1} ", attrName2, InAnfuehrungsstriche(attrVal2))
        End If
        If Not String.IsNullOrEmpty(attrName3) Then
            attr += String.Format(" {0}= {1} ", attrName3, InAnfuehrungsstriche(attrVal3))
        End If
        If Not String.IsNullOrEmpty(attrName4) Then
            attr += String.Format(" {0}= {1} ", attrName4, InAnfuehrungsstriche(attrVal4))
        End If
        attr += String.Format(" {0}>", closingTag)

        Return GetIndentation(indentation) & attr & vbCrLf
    End Function

    Public Shared Function GetXMLStartTag(ByVal name As String, ByVal closingTag As String, ByVal indentation As Integer, ByVal xmlAttributes As Dictionary(Of String, String)) As String
        Dim attr As String = String.Format("<{0}", name)
        ' Attributes appear in dictionary enumeration order.
        For Each attribute In xmlAttributes.Keys
            attr += String.Format(" {0}= {1} ", attribute, InAnfuehrungsstriche(xmlAttributes(attribute)))
        Next
        attr += String.Format(" {0}>", closingTag)

        Return GetIndentation(indentation) & attr & vbCrLf
    End Function

    Public Shared Function GetXMLEndTag(ByVal name As String, ByVal indentation As Integer) As String
        Return GetIndentation(indentation) & String.Format("</{0}>", name) & vbCrLf
    End Function

    Private Shared Function InAnfuehrungsstriche(ByVal value As String) As String
        Return """" & System.Security.SecurityElement.Escape(value) & """"
    End Function

    ''' <summary>
    ''' Returns lenght spaces, or an empty string for zero or negative values.
    ''' </summary>
    Private Shared Function GetIndentation(ByVal lenght As Integer) As String
        If lenght < 1 Then
            Return String.Empty
        Else
            Dim tmp As String = String.Empty
            For i = 1 To lenght
                tmp += " "
            Next
            Return tmp
        End If
    End Function

End Class
