' Builds a vertical stack of CustomerNumberControl children inside pnlCustomerNo, one per row of
' the user's manufacturer list table, and sizes the panel and itself to show at most
' MaxVisibleCustomerNumbers rows. Init must run before PersistChanges, since PersistChanges only
' walks the children that Init added. Saving is passed on to each child.
Imports System.ComponentModel
Imports PRIDARIX.CyriVik.Common.Logging
Imports PRIDARIX.CyriVik.DataAccessLayer

Namespace UserData
Friend Class CustomerNumberContainer
    Inherits CyriVikControlBase

    Private _ds As Database.DsBenutzer = Nothing
    Private _user As Database.DsBenutzer.BenutzerRow = Nothing
    Private _MaxVisibleCustomerNumbers As Integer = 1

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Null arguments are rejected by ValidationHelper before any field is set. Each child is
    ''' placed at the running offset heigtTemp, so rows stack without gaps.
    ''' </summary>
    Sub Init(ByVal dsUser As Database.DsBenutzer, _
               ByVal user As Database.DsBenutzer.BenutzerRow)
        Helper.ValidationHelper.CheckObjectIsNotNull(dsUser, "dsUser")
        Helper.ValidationHelper.CheckObjectIsNotNull(user, "user")
        _ds = dsUser
        _user = user

        'Steuerelemente einfügen
        Dim heigtTemp As Integer = 0
        Dim height As Integer
        For Each row As DataRow In _user.GetHerstellerListeAsTable.Rows
            Dim ct As New CustomerNumberControl
            height = ct.Height
            ct.Init(_ds, _user, row)

            ' Element hinzufügen und um Größe des Elements nach unten verschieben
            ct.Location = New Drawing.Point(0, heigtTemp)
            Me.pnlCustomerNo.Controls.Add(ct)
            heigtTemp += ct.Height
        Next

        'Größe anpassen
        Dim maxHeight = height * Me.MaxVisibleCustomerNumbers
        If heigtTemp < maxHeight Then
            Me.Height = heigtTemp + pnlCustomerNo.Location.Y
            pnlCustomerNo.Height = heigtTemp
        Else
            Me.Height = maxHeight + pnlCustomerNo.Location.Y
            pnlCustomerNo.Height = maxHeight
        End If
    End Sub


    ''' <summary>
    ''' Read only inside Init, so it has to be set before Init to affect the sizing.
    ''' </summary>
    <Category("Appearance"), _
      Bindable(True), _
      DefaultValue(1), _
      Localizable(False)> Public Property MaxVisibleCustomerNumbers() As Integer
        Get
            Return _MaxVisibleCustomerNumbers
        End Get
        Set(ByVal value As Integer)
            _MaxVisibleCustomerNumbers = value
        End Set
    End Property

    Public Function PersistChanges() As Boolean
        Dim result As Boolean = True
        ' And (not AndAlso) makes every child persist even after an earlier one fails. The result
        ' is False if any child fails.
        For Each currentControl As CustomerNumberControl In pnlCustomerNo.Controls
            result = result And currentControl.PersistChanges
        Next
        Return result
    End Function
End Class
End Namespace
