' Background worker that bundles all orders with the address book, installation addresses, users
' and, optionally, the stored security cards into one archive. The constructor loads the order
' list up front, so InitControl can size the progress bar before DoWork runs. DoWork does nothing
' unless the current user is an admin. It writes each part to a temporary file in the user path,
' collects those files, zips them into the destination and then deletes the parts.
Imports System.ComponentModel
Imports System.IO
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.Common.TransferObjects
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.InformationManager

Namespace ProgressBarDlg
    Public Class ExportDatabaseWorker
        Inherits ProgressBarDialogWorker


        Private ReadOnly _infoManager As InfoManager
        ''' <summary>
        ''' When True, the stored security cards are exported and then marked as used.
        ''' </summary>
        Private ReadOnly _exportSikas As Boolean
        Private ReadOnly _orderlist As DsAuftrag
        ''' <summary>
        ''' Not ReadOnly because DoWork may append the extension.
        ''' </summary>
        Private _destFile As FileInfo

        Public Sub New(ByVal dialog As frmProgressBar, ByVal infoManager As InfoManager, ByVal exportSikas As Boolean, ByVal destFile As FileInfo)
            MyBase.New(dialog)
            Me._infoManager = infoManager
            _destFile = destFile
            _exportSikas = exportSikas
            ' Fetched once here; the same rows size the bar and drive the export loop.
            _orderlist = _infoManager.OrderManager.GetOrderList(Nothing)
        End Sub

        Public Overrides ReadOnly Property TimerInterval() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Sub InitControl(ByVal label As System.Windows.Forms.Label, ByVal progressBar As System.Windows.Forms.ProgressBar)
            progressBar.Minimum = 0
            ' One step per order plus four fixed steps for the address book, installation
            ' addresses, users and security cards. For example, 10 orders give a maximum of 14.
            ' When security cards are not exported, the bar stops one step short of full.
            progressBar.Maximum = _orderlist.AuftragsKopf.Rows.Count + 4
            progressBar.Value = 0

            label.Text = label.Text
        End Sub

        Public Overrides Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
            If CyriVikContext.Current.IsCurrentUserAdmin Then
                If Not _destFile.Extension = ".imbu" Then
                    ' The extension is appended, not replaced: backup.zip becomes backup.zip.imbu.
                    _destFile = New FileInfo(_destFile.FullName & ".imbu")
                End If

                Dim allFiles = New List(Of FileInfo)()
                Dim defaultPath = CyriVikPath.VersionIndependentMatrixUserPath

                OnNotification(String.Format("Exporting {0} orders", _orderlist.AuftragsKopf.Rows.Count))
                For Each auftragsKopfRow As DsAuftrag.AuftragsKopfRow In _orderlist.AuftragsKopf.Rows
                    ' Part files go into the version-independent user path, not the destination
                    ' folder, and are removed after zipping.
                    Dim currentOrderFile = Path.Combine(defaultPath, $"{auftragsKopfRow.ID}.im2") 'make file
                    ' Each order is read again by its ID without locking; the list row only
                    ' supplies the ID.
                    IMDConvert.ExportImd(_infoManager.OrderManager.GetOrderByAuftragsKopfIdWithoutLocking(auftragsKopfRow.ID), currentOrderFile) 'write the file
                    allFiles.Add(New FileInfo(currentOrderFile)) 'add to collection

                    Application.DoEvents() 'otherwise the loadingBar won't be updated
                    Dialog.IncreaseBar()
                Next

                OnNotification("Export Adressbook")
                Dim destFileAdressbook = New FileInfo(Path.Combine(defaultPath, "adressBook.zip"))
                Compression.ExportDatasetZipfile(_infoManager.OrderManager.GetAddressBook(), destFileAdressbook)
                allFiles.Add(destFileAdressbook)
                Dialog.IncreaseBar()

                OnNotification("Export Adressbook")
                Dim destFileMKSAdress = New FileInfo(Path.Combine(defaultPath, "mksAdresses.zip"))
                Compression.ExportDatasetZipfile(_infoManager.OrderManager.GetAssociatedAdressForInstallations(), destFileMKSAdress)
                allFiles.Add(destFileMKSAdress)
                Dialog.IncreaseBar()

                OnNotification("Export User")
                Dim destFileUser = New FileInfo(Path.Combine(defaultPath, "user.zip"))
                Compression.ExportDatasetZipfile(_infoManager.UserManager.GetAllUsers(), destFileUser)
                allFiles.Add(destFileUser)
                Dialog.IncreaseBar()

                If _exportSikas Then
                    OnNotification("Export security cards")
                    Dim filePath = New FileInfo(Path.Combine(defaultPath, "sikas.zip"))
                    Compression.ExportDatasetZipfile(_infoManager.OrderManager.GetStoredSikas(False), filePath)
                    allFiles.Add(filePath)
                    Dialog.IncreaseBar()

                    For Each row As dsStoredSikas.StoredSikasRow In _infoManager.OrderManager.GetStoredSikas(False).StoredSikas.Rows
                        ' Every stored card row is flagged as used once the cards have been
                        ' written to a part file.
                        row.Verbraucht = True
                    Next

                    _infoManager.OrderManager.UpdateStoredSikas(_infoManager.OrderManager.GetStoredSikas(False))
                End If

                ' The temporary part files are deleted after the archive is created, and also
                ' when compression throws, before the error is passed on.
                Try
                    Compression.ExportFilesZipFile(_destFile, allFiles.ToArray())
                Finally
                    For Each f In allFiles
                        f.Delete()
                    Next
                End Try
            End If
        End Sub
    End Class
End Namespace
