' Combo box column for ECylinderType values shown as icons: its cell template is
' DataGridViewEClosuresCell and its items are six cylinder types stored as integers. The shadowed
' DataSource accepts only Integer arrays whose values are defined in ECylinderType and are not
' None; any other value throws NotSupportedException. Nothing is passed through unchecked.
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer

Public Class DataGridViewEClosuresColumn
    Inherits DataGridViewComboBoxColumn

    Private _closureType As AnlagenTyp

    Public Sub New()
        MyBase.New()

        CellTemplate = New DataGridViewEClosuresCell()
        ' This order (MM, M, ME, EM, E, EE) is the drop-down order; setting it through MyBase
        ' skips the checks in the shadowed DataSource.
        MyBase.DataSource = New Integer() {CInt(ECylinderType.MM), CInt(ECylinderType.M), CInt(ECylinderType.ME), CInt(ECylinderType.EM), CInt(ECylinderType.E), CInt(ECylinderType.EE)}
    End Sub

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows Property DataSource() As Object
        Get
            Return MyBase.DataSource
        End Get
        Set(ByVal value As Object)

            If (value IsNot Nothing) Then
                ' DataSource must be an array of integer from the ECylinderType enumeration
                If Not TypeOf value Is Integer() Then
                    Throw New NotSupportedException("DataSource kann nur ein array von integers sein.")
                End If

                Dim cylinderTypes() As Integer = CType(value, Integer())
                For i As Integer = 0 To cylinderTypes.Length - 1
                    If Not System.Enum.IsDefined(GetType(ECylinderType), cylinderTypes(i)) Then

                        Throw New NotSupportedException("Alle Werte im Array müssen in der ECylinderType Enumeration definiert sein.")
                    End If

                    If cylinderTypes(i) = ECylinderType.None Then
                        Throw New NotSupportedException("ECylinderType.None wird nicht unterstützt.")
                    End If
                Next
            End If
            MyBase.DataSource = value
        End Set
    End Property

    Public Property ClosureType() As AnlagenTyp
        Get
            Return _closureType
        End Get
        Set(ByVal value As AnlagenTyp)
            ' Assigning the same value does nothing; a new value reloads the same six types,
            ' replacing any list set through DataSource.
            If (_closureType <> value) Then
                _closureType = value
                MyBase.DataSource = New Integer() {CInt(ECylinderType.MM), CInt(ECylinderType.M), CInt(ECylinderType.ME), CInt(ECylinderType.EM), CInt(ECylinderType.E), CInt(ECylinderType.EE)}
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)> _
    Public Shadows ReadOnly Property Items() As DataGridViewComboBoxCell.ObjectCollection
        Get
            Return MyBase.Items
        End Get
    End Property
End Class
