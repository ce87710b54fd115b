Imports System.ComponentModel
Imports System.Drawing
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer

''' <summary>
''' Combo cell whose value is an ECylinderType stored as Integer. It paints an icon instead of text.
''' </summary>
Public Class DataGridViewEClosuresCell
    Inherits DataGridViewComboBoxCell

    ''' <summary>
    ''' Icons are loaded once per type and shared by all cells.
    ''' </summary>
    Private Shared _errorIcon As Icon = My.Resources.Resources.Error_16x16
    Private Shared _mm As Icon = My.Resources.Resources.VersoMM
    Private Shared _me As Icon = My.Resources.Resources.VersoME
    Private Shared _em As Icon = My.Resources.Resources.VersoEM
    Private Shared _ee As Icon = My.Resources.Resources.VersoEE
    Private Shared _m As Icon = My.Resources.Resources.VersoM
    Private Shared _e As Icon = My.Resources.Resources.VersoE

    <Browsable(False)>
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
    Public Overrides ReadOnly Property EditType As Type
        Get
            ' Makes the grid use the owner-drawn icon drop-down instead of the plain combo box
            ' editor.
            Return GetType(DataGridViewEClosuresEditingControl)
        End Get
    End Property

    <Browsable(False)> _
    <DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)> _
    Public Overrides Property DataSource() As Object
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

    Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, _
        ByRef cellStyle As DataGridViewCellStyle, _
        ByVal valueTypeConverter As TypeConverter, ByVal formattedValueTypeConverter As TypeConverter, _
        ByVal context As DataGridViewDataErrorContexts) As Object

        ' The value of this cell will be an integer from the ECylinderType enumeration

        ' However, if the context specifies FormattedValue.ClipboardContent then we should return the raw value
        If TypeOf value Is Integer Then
            Dim val As ECylinderType = CType(value, ECylinderType)

            ' Tested as a flag, so any context that includes ClipboardContent gets the enum value
            ' rather than an icon.
            If (context And DataGridViewDataErrorContexts.ClipboardContent) = DataGridViewDataErrorContexts.ClipboardContent Then
                Return val
            End If

            ' Otherwise, we should select the icon to display based on the value
            Select Case val

                Case ECylinderType.MM
                    Return _mm

                Case ECylinderType.ME
                    Return _me

                Case ECylinderType.EM
                    Return _em

                Case ECylinderType.EE
                    Return _ee

                Case ECylinderType.M
                    Return _m

                Case ECylinderType.E
                    Return _e

            End Select
        End If
        Return Nothing

    End Function

    Public Overrides Function ParseFormattedValue(ByVal formattedValue As Object, ByVal cellStyle As DataGridViewCellStyle, ByVal formattedValueTypeConverter As TypeConverter, ByVal valueTypeConverter As TypeConverter) As Object
        ' A cell without a closure type has no formatted value and stays empty: Mono's grid parsed
        ' its empty text with the Integer converter on leaving it and refused the change.
        If formattedValue Is Nothing OrElse formattedValue.Equals(String.Empty) Then Return Nothing
        Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
    End Function

    Protected Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal elementState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)
        ' The base paints the background, border and combo parts first; the icon is drawn on top.
        ' The base gets no icon: .NET writes only a text value, Mono would write the icon's name.
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, elementState, value, If(TypeOf formattedValue Is Icon, Nothing, formattedValue), errorText, cellStyle, advancedBorderStyle, paintParts)

        Dim icon As Icon = TryCast(formattedValue, Icon)
        If icon IsNot Nothing Then
            Dim destRect As Rectangle = New Rectangle(cellBounds.X, cellBounds.Y, icon.Width, icon.Height)
            ' Centered horizontally with integer division, 3 pixels from the top and not
            ' vertically centered. Example: a 100-wide cell with a 16-wide icon puts it 42 pixels
            ' in.
            destRect.X += (cellBounds.Width - destRect.Width) \ 2
            destRect.Y += 3
            graphics.DrawIcon(icon, destRect)
        End If
    End Sub

End Class
