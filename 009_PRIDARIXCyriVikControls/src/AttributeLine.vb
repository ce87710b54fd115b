' A Windows Forms control that shows one attribute as a label and a combo box of key/value pairs.
' When the user picks a value, the control reports it to the configurator under the control's Tag.
' The label and the combo box turn bold whenever a non-empty value is selected. Changes made in
' code through AttributeValue and DataSource raise _initializing, so the change handler ignores
' them.
Imports PRIDARIX.CyriVik.Localisation

Public Class AttributeLine
    Inherits CyriVikControlBase

    ''' <summary>
    ''' While True, SelectedIndexChanged does not report to the configurator and does not switch
    ''' fonts.
    ''' </summary>
    Private _initializing As Boolean
    Private ReadOnly _fontNormal As Font
    Private ReadOnly _fontBold As Font

    Public Sub New()

        InitializeComponent()

        _fontNormal = cbValue.Font
        ' The bold font comes from the combo box's own font, so SwitchFont only swaps between
        ' these two objects.
        _fontBold = New Font(_fontNormal, FontStyle.Bold)
    End Sub

    Public Property Configurator() As InformationManager.ArticleConfigurator

    Public Property AttributeName() As String
        Get
            ' Drops the last character, which is the colon added by the setter: "Colour" is stored
            ' as "Colour:" and read back as "Colour".
            Return Me.lblAttributeName.Text.Substring(0, Me.lblAttributeName.Text.Length - 1)
        End Get
        Set(ByVal value As String)
            Me.lblAttributeName.Text = String.Format("{0}:", value)
        End Set
    End Property
    Public Property AttributeValue() As String
        Get
            Return If(Me.cbValue.SelectedValue Is Nothing, String.Empty, Me.cbValue.SelectedValue.ToString())
        End Get
        Set(ByVal value As String)
            _initializing = True
            Me.cbValue.SelectedValue = value
            _initializing = False
            ' SwitchFont is called here because the handler skipped it while the flag was set.
            SwitchFont()
        End Set
    End Property
    Public Property IsMandatory() As Boolean
        Get
            Return Me.pbIsMandatory.Visible

        End Get
        Set(ByVal value As Boolean)
            Me.pbIsMandatory.Visible = value
        End Set
    End Property
    Public WriteOnly Property Description() As String
        Set(ByVal value As String)
            ttpDescription.SetToolTip(Me.lblAttributeName, value)
        End Set
    End Property
    Public Property DataSource() As List(Of KeyValuePair(Of String, String))
        Get
            Return CType(Me.cbValue.DataSource, List(Of KeyValuePair(Of String, String)))
        End Get
        Set(ByVal value As List(Of KeyValuePair(Of String, String)))
            If Not Me.cbValue.DataSource Is Nothing Then
                ' Rebinding the same list instance is skipped.
                If Object.ReferenceEquals(Me.cbValue.DataSource, value) Then
                    Exit Property
                Else
                    Dim oldEntries As List(Of KeyValuePair(Of String, String)) = CType(Me.cbValue.DataSource, List(Of KeyValuePair(Of String, String)))
                    ' When both lists are the same length, entries whose key is the null
                    ' placeholder text are skipped. Only the first other entry is compared. If its
                    ' key and value both match, the existing binding is kept. Otherwise the combo
                    ' box is rebound.
                    If value IsNot Nothing AndAlso oldEntries.Count = value.Count Then
                        For i As Integer = 0 To oldEntries.Count - 1
                            If oldEntries(i).Key <> Properties.Resources.ComboBoxNullText Then
                                If oldEntries(i).Key = value(i).Key Then
                                    If oldEntries(i).Value = value(i).Value Then
                                        Exit Property
                                    End If
                                    Exit For
                                Else
                                    Exit For
                                End If
                            End If
                        Next
                    End If
                End If
            End If

            _initializing = True
            ' ValueMember and DisplayMember are set before DataSource. The flag keeps the
            ' selection change caused by binding from being reported.
            Me.cbValue.ValueMember = "Value"
            Me.cbValue.DisplayMember = "Key"
            Me.cbValue.DataSource = value
            _initializing = False
        End Set
    End Property

    Public Property DefaultValue() As String = Nothing

    Public ReadOnly Property HasDefaultValue() As Boolean
        Get
            Return Not String.IsNullOrEmpty(DefaultValue)
        End Get
    End Property
    Private Sub SwitchFont()
        ' An empty-string value, such as a placeholder entry's value, gets the normal font, the
        ' same as no selection.
        If IsNothing(Me.cbValue.SelectedValue) OrElse Me.cbValue.SelectedValue.ToString = String.Empty Then
            Me.cbValue.Font = _fontNormal
            Me.lblAttributeName.Font = _fontNormal
        Else
            Me.cbValue.Font = _fontBold
            Me.lblAttributeName.Font = _fontBold
        End If
    End Sub

    Private Sub SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbValue.SelectedIndexChanged
        If Not _initializing AndAlso Not Configurator Is Nothing Then
            ' Tag must be set, because it supplies the attribute key.
            Configurator.AddAttribute(Me.Tag.ToString(), Me.AttributeValue)
            SwitchFont()
        End If
    End Sub

    Public Sub SetDefaultValue()
        If Me.HasDefaultValue Then
            ' The flag is not raised here, so if the selection changes, the handler reports the
            ' default value to the configurator.
            Me.cbValue.SelectedValue = Me.DefaultValue
        End If
    End Sub
End Class
