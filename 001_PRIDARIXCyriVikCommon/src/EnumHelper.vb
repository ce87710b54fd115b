' Converts strings, integers and objects to enum values, and turns enum values into localized
' texts from the Localisation resources under keys built as Enum_TypeName_MemberName.
' GetBindableList combines both to produce value/text pairs for binding.
Imports System.Globalization
Imports PRIDARIX.CyriVik.Localisation

Public Module EnumHelper

    ''' <summary>
    ''' Case-insensitive; Enum.Parse also accepts numeric strings and throws for unknown names.
    ''' </summary>
    Public Function ParseEnum(Of TEnum)(ByVal value As String) As TEnum
        Return DirectCast([Enum].Parse(GetType(TEnum), value, True), TEnum)
    End Function

    ''' <summary>
    ''' ToObject accepts any Integer, including values not defined in TEnum.
    ''' </summary>
    Public Function ParseEnum(Of TEnum)(ByVal value As Integer) As TEnum
        Return DirectCast([Enum].ToObject(GetType(TEnum), value), TEnum)
    End Function

    ''' <summary>
    ''' Unlike the other overloads, this one rejects values not defined in TEnum with
    ''' ArgumentOutOfRangeException before parsing.
    ''' </summary>
    Public Function ParseEnum(Of TEnum)(ByVal val As Object) As TEnum
        If [Enum].IsDefined(GetType(TEnum), val) = False Then
            Throw New ArgumentOutOfRangeException
        End If

        Return DirectCast([Enum].Parse(GetType(TEnum), val.ToString()), TEnum)
    End Function

    Public Function GetLocalizdText(Of TEnum)(ByVal val As Object) As String
        Return GetLocalizdText(Of TEnum)(val, Nothing)
    End Function

    Public Function GetLocalizdText(Of TEnum)(ByVal val As Object, ByVal culture As CultureInfo) As String
        If val Is Nothing Then
            Return String.Empty
        End If

        ' Undefined values skip the resource lookup and come back as their plain ToString.
        If [Enum].IsDefined(GetType(TEnum), val) = False Then
            Return val.ToString
        End If

        Dim key As String = String.Format("Enum_{0}_{1}", GetType(TEnum).Name, [Enum].GetName(GetType(TEnum), val))
        Dim value As String

        If culture Is Nothing Then
            value = Properties.Resources.ResourceManager.GetString(key)
        Else
            value = Properties.Resources.ResourceManager.GetString(key, culture)
        End If

        ' If no resource text exists, a value whose ToString parses as 0, such as the boxed
        ' Integer 0 from GetBindableList, shows ComboBoxNullText; an enum-typed value gives its
        ' member name, which does not parse, so that name is returned.
        If String.IsNullOrEmpty(value) Then
            Dim intVal As Integer
            If Integer.TryParse(val.ToString, intVal) AndAlso intVal = 0 Then
                Return Properties.Resources.ComboBoxNullText
            Else
                Return val.ToString
            End If
        End If
        Return value
    End Function

    Public Function GetBindableList(Of TEnum)() As List(Of KeyValuePair(Of Integer, String))
        ' Each value is converted to Integer and paired with its localized text.
        Dim query = From i As Integer In [Enum].GetValues(GetType(TEnum))
                        Select New KeyValuePair(Of Integer, String)(i,
                        GetLocalizdText(Of TEnum)(i))

        Return query.ToList
    End Function

End Module
