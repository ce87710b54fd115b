Imports System.ComponentModel
Imports System.Reflection
Imports System.Windows.Forms

Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Common.EnumHelper


Namespace Common
  Public Module Helper
    Public Sub Fill(cb As ComboBox, comboBoxItems As List(Of ComboBoxItem))
      cb.DataSource = comboBoxItems
      cb.ValueMember = "Value"
      cb.DisplayMember = "Text"
    End Sub

    ''' <summary>
    ''' Retourne la liste des éléments de liste déroulante dont le texte est
    ''' la description localisée de chaque valeur Enum.
    ''' </summary>
    ''' <param name="ignoreNullValue">Ignore la valeur correspondant au zéro.</param>
    Public Function GetComboBoxItemList(Of TEnum)(ignoreNullValue As Boolean) As List(Of ComboBoxItem)
      Dim comboBoxItems = New List(Of ComboBoxItem)

      For Each v As Object In System.Enum.GetValues(GetType(TEnum))
        ' When ignoreNullValue is set, every member whose value is zero is skipped, aliases
        ' included.
        If Not ignoreNullValue OrElse CInt(v) <> 0 Then
          comboBoxItems.Add(New ComboBoxItem(v, GetLocalizdText(Of TEnum)(v)))
        End If
      Next

      Return comboBoxItems
    End Function

    Public Function GetSelectedEnumValue(Of TEnum As Structure)(cb As ComboBox) As TEnum?
      ' A selection is required: SelectedItem must be a ComboBoxItem whose Value converts to
      ' Integer.
      Dim selectedValue = CType(CType(cb.SelectedItem, ComboBoxItem).Value, Integer)

      ' Enum.IsDefined requires an Integer-based TEnum here, and combined flag values count as
      ' undefined, giving Nothing.
      If Not System.Enum.IsDefined(GetType(TEnum), selectedValue) Then
        Return Nothing
      Else
        Return CType(System.Enum.ToObject(GetType(TEnum), selectedValue), TEnum)
      End If
    End Function

  End Module

End Namespace
