' Collects QR code strings entered into a text box, one per Enter key. Each entry is parsed into a
' QrCodeInfo, shown as a row in a grid backed by a lazily built table, and appended to QrCodes.
' Entering "close" closes the form instead. The form's focus events return focus to the input box.
Imports PRIDARIX.CyriVik.Common

Public Class frmQrCodeReader

#Region " Constructor "

    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

    End Sub

#End Region

#Region " Properties "


    ''' <summary>
    ''' Public list of parsed codes in entry order, including codes whose fields could not be read.
    ''' </summary>
    Property QrCodes As New List(Of QrCodeInfo)

    Private _addedPosTable As DataTable
    ''' <summary>
    ''' Built on first access with one column per QrCodeInfo field. Later calls return the same
    ''' table, so rows build up across entries.
    ''' </summary>
    Private ReadOnly Property AddedPosTable As DataTable
        Get
            If _addedPosTable Is Nothing Then
                _addedPosTable = New DataTable

                _addedPosTable.Columns.Add(QrCodeInfo.QrCodeStringPropertyName)
                _addedPosTable.Columns.Add(QrCodeInfo.AnlNummerPropertyName)
                _addedPosTable.Columns.Add(QrCodeInfo.MarkingPropertyName)
                _addedPosTable.Columns.Add(QrCodeInfo.PositionsTypPropertyName)
                _addedPosTable.Columns.Add(QrCodeInfo.HerstellDatumPropertyName)
            End If

            Return _addedPosTable
        End Get
    End Property

#End Region

#Region " Sub Form Events "

    Private Sub txtInput_KeyDown(sender As Object, e As KeyEventArgs) Handles txtInput.KeyDown
        ' Enter on an empty box is ignored.
        If e.KeyCode = Keys.Enter AndAlso txtInput.Text.Length <> 0 Then

            If txtInput.Text = "close" Then
                btnClose.PerformClick()
                Return
            End If

            Dim qr As QrCodeInfo = New QrCodeInfo(txtInput.Text)

            Dim row As DataRow = AddedPosTable.NewRow()
            row(QrCodeInfo.QrCodeStringPropertyName) = qr.QrCodeString

            ' If reading a field throws, the row keeps the values set so far and gets a RowError
            ' so the grid flags it. The row is still added.
            Try
                row(QrCodeInfo.AnlNummerPropertyName) = qr.AnlNummer
                row(QrCodeInfo.MarkingPropertyName) = qr.Marking
                row(QrCodeInfo.PositionsTypPropertyName) = qr.PositionsTyp
                row(QrCodeInfo.HerstellDatumPropertyName) = qr.HerstellDatum
            Catch ex As Exception
                row.RowError = $"{qr.QrCodeString} {vbCrLf} {qr.Fehlertext}"
            End Try

            AddedPosTable.Rows.Add(row)
            dgvQrCodeInfos.DataSource = _addedPosTable

            QrCodes.Add(qr)
            ' Clearing the box and refocusing it readies it for the next entry.
            txtInput.Text = String.Empty
            txtInput.Focus()
        End If
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of these events puts focus back on the input box.
    ''' </summary>
    Private Sub frmQrCodeReader_GotFocus(sender As Object, e As EventArgs) Handles Me.GotFocus,
                                                                                   Me.Enter,
                                                                                   Me.Activated
        txtInput.Focus()
    End Sub

#End Region

End Class
