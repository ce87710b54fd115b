' A Windows Forms control that maps five check boxes to Catalog.ItemType flags and raises
' ConfigChanged whenever the user changes the configuration. SelectedItemTypes reads and writes
' the Checked state as a flag combination, and AllowedItemTypes does the same with the Enabled
' state. The rbStock and rbMks radio buttons switch modes: only rbMks leaves the check boxes in
' Panel1 enabled. Every change event goes through OnConfigChanged, which SupressEvents can mute.
Imports PRIDARIX.CyriVik.InformationManager.Taldetra

Namespace ArticleConfiguration
Public Class ConfiguratorTotal
    Public Event ConfigChanged()

    ''' <summary>
    ''' One handler serves all five check boxes, so toggling any of them raises ConfigChanged.
    ''' </summary>
    Private Sub chbCylItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chbOtherItems.CheckedChanged, chbProgDevs.CheckedChanged, chbKeyItems.CheckedChanged, chbCylItems.CheckedChanged, chbCompItems.CheckedChanged
        OnConfigChanged()
    End Sub

    ''' <summary>
    ''' While true, OnConfigChanged drops events. Setting it around batch updates keeps listeners
    ''' from seeing each intermediate state.
    ''' </summary>
    Private _SupressEvents As Boolean
    Public Property SupressEvents() As Boolean
        Get
            Return _SupressEvents
        End Get
        Set(ByVal Value As Boolean)
            _SupressEvents = Value
        End Set
    End Property


    Private Sub OnConfigChanged()
        If Not Me.SupressEvents Then
            RaiseEvent ConfigChanged()
        End If
    End Sub

    ''' <summary>
    ''' Builds the result by ORing one flag per checked box. For example, with only Cylinder and Key
    ''' checked, the result is Cylinder Or Key, and with none checked it stays None.
    ''' </summary>
    Friend Property SelectedItemTypes() As Catalog.ItemType
        Get
            Dim t As Catalog.ItemType = Catalog.ItemType.None
            If Me.chbCylItems.Checked Then
                t = t Or Catalog.ItemType.Cylinder
            End If
            If Me.chbKeyItems.Checked Then
                t = t Or Catalog.ItemType.Key
            End If
            If Me.chbCompItems.Checked Then
                t = t Or Catalog.ItemType.Component
            End If
            If Me.chbOtherItems.Checked Then
                t = t Or Catalog.ItemType.Stock
            End If
            If Me.chbProgDevs.Checked Then
                t = t Or Catalog.ItemType.ProgDev
            End If

            Return t
        End Get
        Set(ByVal value As Catalog.ItemType)
            ' Each assignment that changes a box fires its CheckedChanged event, so one set can
            ' raise ConfigChanged up to five times unless SupressEvents is true.
            Me.chbCylItems.Checked = value.HasFlag(Catalog.ItemType.Cylinder)
            Me.chbKeyItems.Checked = value.HasFlag(Catalog.ItemType.Key)
            Me.chbCompItems.Checked = value.HasFlag(Catalog.ItemType.Component)
            Me.chbOtherItems.Checked = value.HasFlag(Catalog.ItemType.Stock)
            Me.chbProgDevs.Checked = value.HasFlag(Catalog.ItemType.ProgDev)
        End Set
    End Property

    ''' <summary>
    ''' Uses the same flag mapping as SelectedItemTypes, but reads and writes Enabled instead of
    ''' Checked.
    ''' </summary>
    Friend Property AllowedItemTypes() As Catalog.ItemType
        Get
            Dim t As Catalog.ItemType = Catalog.ItemType.None
            If Me.chbCylItems.Enabled Then
                t = t Or Catalog.ItemType.Cylinder
            End If
            If Me.chbKeyItems.Enabled Then
                t = t Or Catalog.ItemType.Key
            End If
            If Me.chbCompItems.Enabled Then
                t = t Or Catalog.ItemType.Component
            End If
            If Me.chbOtherItems.Enabled Then
                t = t Or Catalog.ItemType.Stock
            End If
            If Me.chbProgDevs.Enabled Then
                t = t Or Catalog.ItemType.ProgDev
            End If


            Return t
        End Get
        Set(ByVal value As Catalog.ItemType)
            Me.chbCylItems.Enabled = value.HasFlag(Catalog.ItemType.Cylinder)
            Me.chbKeyItems.Enabled = value.HasFlag(Catalog.ItemType.Key)
            Me.chbCompItems.Enabled = value.HasFlag(Catalog.ItemType.Component)
            Me.chbOtherItems.Enabled = value.HasFlag(Catalog.ItemType.Stock)
            Me.chbProgDevs.Enabled = value.HasFlag(Catalog.ItemType.ProgDev)

        End Set
    End Property


    Private Sub rbStock_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbStock.CheckedChanged, rbMks.CheckedChanged
        ' A switch fires this for both the button being unchecked and the one being checked. This
        ' test lets only the newly checked one through, so ConfigChanged is raised once per
        ' switch.
        If DirectCast(sender, RadioButton).Checked Then
            For Each c As CheckBox In Panel1.Controls.OfType(Of CheckBox)()
                ' This overrides whatever AllowedItemTypes last set for any check box in Panel1.
                c.Enabled = rbMks.Checked
            Next
            OnConfigChanged()
        End If
    End Sub

End Class
End Namespace
