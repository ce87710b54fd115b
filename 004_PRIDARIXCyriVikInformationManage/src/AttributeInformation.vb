''' <summary>
''' Describes one attribute and its allowed values, each flagged valid or invalid and possibly
''' default. Every AddValue overload ends in the four-argument version, which rejects a repeated
''' value and keeps a single default among the values it adds. HasValue and HasValidValue then look
''' values up ordinally, ignoring case.
''' </summary>
Public Class AttributeInformation
    Public ReadOnly Name As String
    Public ReadOnly IsMandatory As Boolean
    Public ReadOnly Description As String
    Public ReadOnly Valid As Boolean

    Private ReadOnly _values As New List(Of AttributeValueInformation)

    Public ReadOnly Property Values As IEnumerable(Of AttributeValueInformation)
        Get
            Return _values
        End Get
    End Property

    ''' <summary>
    ''' Returns the first value flagged as default, or Nothing when the list is empty or no value is
    ''' default.
    ''' </summary>
    Public ReadOnly Property DefaultValue As String
        Get
            Return _values.FirstOrDefault(Function(v) v.IsDefault)?.Value
        End Get
    End Property

    ''' <summary>
    ''' Passes isValid as True, so an attribute built this way counts as valid.
    ''' </summary>
    Public Sub New(name As String, isInclusive As Boolean, isMandatory As Boolean, attributeDescription As String)
        Me.New(name, isInclusive, isMandatory, attributeDescription, True)
    End Sub

    Public Sub New(name As String, isInclusive As Boolean, isMandatory As Boolean, attributeDescription As String, isValid As Boolean)
        Me.Name = name
        Me.IsMandatory = isMandatory
        Me.Description = attributeDescription
        Me.Valid = isValid
    End Sub

    ''' <summary>
    ''' Use this function, if there is no explicitly valid/invalid value, 
    ''' because it is introduced by a denier or a mandatory restriction.
    ''' </summary>
    Public Function AddValue(value As String, isDefault As Boolean) As Boolean
        Return AddValue(value, Nothing, isDefault, True)
    End Function

    ''' <summary>
    ''' Use this function, if there is no explicitly valid/invalid value, 
    ''' because it is introduced by a denier or a mandatory restriction.
    ''' </summary>
    Public Function AddValue(value As String, isDefault As Boolean, isValid As Boolean) As Boolean
        Return AddValue(value, Nothing, isDefault, isValid)
    End Function

    Public Function AddValue(value As String, valueDescription As String, isDefault As Boolean) As Boolean
        Return AddValue(value, valueDescription, isDefault, True)
    End Function

    ''' <summary>
    ''' A value that is already present is left untouched and False is returned, even if isDefault
    ''' or isValid differ. For example, adding "A" as default after "A" already exists does not make
    ''' it the default.
    ''' </summary>
    Public Function AddValue(value As String, valueDescription As String, isDefault As Boolean, isValid As Boolean) As Boolean

        If Not Values.Any(Function(v) v.Value = value) Then

            If isDefault Then
                ' Clearing the flag on earlier values before adding keeps at most one default, so
                ' DefaultValue has a single answer.
                _values.ForEach(Sub(v) v.IsDefault = False)
            End If

            _values.Add(New AttributeValueInformation() With {.Value = value, .Description = valueDescription, .IsDefault = isDefault, .Valid = isValid})
            Return True
        End If

        Return False

    End Function

    Public Function HasValue(value As String) As Boolean
        Return _values.Any(Function(v) String.Equals(value, v.Value, StringComparison.OrdinalIgnoreCase))
    End Function

    ''' <summary>
    ''' True only when a matching value exists and is flagged valid. An unknown value gives False.
    ''' </summary>
    Public Function HasValidValue(value As String) As Boolean
        Return _values.Any(Function(v) String.Equals(value, v.Value, StringComparison.OrdinalIgnoreCase) AndAlso v.Valid)
    End Function

End Class
