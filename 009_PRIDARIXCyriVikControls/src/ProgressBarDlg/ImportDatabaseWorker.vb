' Background worker that restores an archive holding the part files named as in the export worker.
' It unpacks the archive into a uniquely named temporary folder, then merges users, address book,
' installation addresses, each order file and the stored security cards into the current data.
' Only admins import anything, and for every user DoWork ends by deleting the temporary folder.
' Each section catches and shows its own errors, so one broken part does not stop the others. The
' outcome of each section is kept in public result fields for the caller.
Imports System.ComponentModel
Imports System.IO
Imports PRIDARIX.CyriVik.Common.Configuration
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.DataAccessLayer
Imports PRIDARIX.CyriVik.Controls.Common
Imports PRIDARIX.CyriVik.DTS
Imports PRIDARIX.CyriVik.InformationManager
Imports PRIDARIX.CyriVik.Localisation.Properties

Namespace ProgressBarDlg
    Public Class ImportDatabaseWorker
        Inherits ProgressBarDialogWorker


        Private ReadOnly _infoManager As InfoManager
        ''' <summary>
        ''' The first seven characters of a new GUID's text keep the folder name distinct for each
        ''' worker.
        ''' </summary>
        Private ReadOnly _tmpPath As String = Path.Combine(CyriVikPath.VersionIndependentMatrixUserPath, "_tmpDatabaseImport_" + Guid.NewGuid().ToString().Substring(0, 7))
        ''' <summary>
        ''' One entry per order file, in import order: the save result, or NOTHINGTODO for a file
        ''' without header rows.
        ''' </summary>
        Public ReadOnly ImportResultOrders As New List(Of OrderManager.SaveResult)
        ''' <summary>
        ''' A flag turns True only when its part held rows and the merge and update finished without
        ''' an exception. For non-admins all of them stay False.
        ''' </summary>
        Public ImportResultAdressbook, ImportResultMksAdresses, ImportResultUsers, ImportResultSikas As Boolean

        Public Sub New(ByVal dialog As frmProgressBar, ByVal infoManager As InfoManager, ByVal sourceFile As FileInfo)
            MyBase.New(dialog)
            Me._infoManager = infoManager
            ' The archive is extracted when the worker is constructed, so InitControl can already
            ' count the .im2 files. The folder is removed at the end of DoWork, for admins and
            ' for other users.
            Compression.ExtractZipFile(sourceFile, Directory.CreateDirectory(_tmpPath))
        End Sub

        Public Overrides ReadOnly Property TimerInterval() As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Sub InitControl(ByVal label As System.Windows.Forms.Label, ByVal progressBar As System.Windows.Forms.ProgressBar)
            progressBar.Minimum = 0
            ' One step per order file plus three for the user, address book and installation
            ' address steps, so 5 files give 8. DoWork later replaces this maximum with the bare
            ' file count before the order loop.
            progressBar.Maximum = Directory.GetFiles(_tmpPath, "*.im2").Count() + 3
            progressBar.Value = 0

            label.Text = Resources.Import_Database_Titel
        End Sub

        Public Overrides Sub BackgroundWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
            If CyriVikContext.Current.IsCurrentUserAdmin Then
                Try
                    OnNotification(Resources.Import_Database_Label_User)
                    Dialog.IncreaseBar()
                    Using data As New Database.DsBenutzer
                        Try
                            Compression.ImportDataSetZipfile(Path.Combine(_tmpPath, "user.zip"), data)
                            ' An empty user part leaves the stored users untouched and the flag
                            ' False.
                            If data.Benutzer.Rows.Count() > 0 Then
                                Dim allUsers = _infoManager.UserManager.GetAllUsers()
                                ' Imported rows are merged into the full current user set, and
                                ' that whole set is written back.
                                _infoManager.DbManager.UserManager.Merge(data, allUsers)
                                _infoManager.DbManager.UserManager.UpdateUser(allUsers)
                                ImportResultUsers = True
                            End If
                        Catch ex As Exception
                            Common.ExceptionHandler.ShowError(Resources.XMLImportFailed, ex)
                        End Try
                    End Using

                    OnNotification(Resources.Import_Database_Label_AddressBook)
                    Dialog.IncreaseBar()
                    Using data As New DsAuftrag()
                        Try
                            Compression.ImportDataSetZipfile(Path.Combine(_tmpPath, "adressBook.zip"), data)
                            If data.AuftragsAdressen.Rows.Count() > 0 Then
                                Dim addressbook = _infoManager.OrderManager.GetAddressBook()
                                ' Only the address table of the imported data set is merged into
                                ' the current address book before it is saved.
                                addressbook.Merge(data.AuftragsAdressen)
                                _infoManager.DbManager.OrderManager.UpdateAddressBook(addressbook)
                                ImportResultAdressbook = True
                            End If
                        Catch ex As Exception
                            Common.ExceptionHandler.ShowError(Resources.XMLImportFailed, ex)
                        End Try
                    End Using

                    OnNotification(Resources.Import_Database_Label_AddressBook)
                    Dialog.IncreaseBar()
                    Using data As New DsAuftrag()
                        Try
                            Compression.ImportDataSetZipfile(Path.Combine(_tmpPath, "mksAdresses.zip"), data)
                            If data.AuftragsAdressen.Rows.Count() > 0 Then
                                Dim addressbook = _infoManager.OrderManager.GetAddressBook()
                                addressbook.Merge(data.AuftragsAdressen)
                                _infoManager.DbManager.OrderManager.UpdateAddressBook(addressbook)
                                ' Each installation row is linked to its address. A failure on one
                                ' row is ignored, so the remaining rows are still linked.
                                For Each row In data.AnlagenKopf
                                    Try
                                        _infoManager.OrderManager.AssociatAdressWithInstallation(row.AnlagenNr, row.AuftragsAdressenRow)
                                    Catch
                                    End Try
                                Next
                                ImportResultMksAdresses = True
                            End If
                        Catch ex As Exception
                            Common.ExceptionHandler.ShowError(Resources.XMLImportFailed, ex)
                        End Try
                    End Using


                    Dim cnt = Directory.GetFiles(_tmpPath, "*.im2").Count()
                    ' From here on the maximum counts only the order files.
                    Dialog.ProgressBar1.Maximum = cnt
                    OnNotification(String.Format(Resources.Import_Database_Label_Orders, cnt))
                    For Each imd As DsAuftrag In IMDConvert.ImportImd(Directory.GetFiles(_tmpPath, "*.im2"), True)
                        ' A data set without header rows is recorded as NOTHINGTODO instead of
                        ' being saved.
                        If imd.AuftragsKopf IsNot Nothing AndAlso imd.AuftragsKopf.Rows.Count > 0 Then
                            ImportResultOrders.Add(Me.SaveImd(imd))
                        Else
                            ImportResultOrders.Add(OrderManager.SaveResult.NOTHINGTODO)
                        End If
                        Dialog.IncreaseBar()
                    Next

                    OnNotification(Resources.Import_Database_Label_SecurityCards)
                    Dialog.IncreaseBar()
                    Using sikas As New dsStoredSikas
                        ' The current cards are loaded first and the imported rows are merged into
                        ' them, so the update writes the combined set.
                        Dim allSikas As dsStoredSikas = _infoManager.OrderManager.GetStoredSikas(False)
                        Try
                            Compression.ImportDataSetZipfile(Path.Combine(_tmpPath, "sikas.zip"), sikas)
                            If sikas.StoredSikas.Rows.Count() > 0 Then
                                allSikas.Merge(sikas)
                                _infoManager.OrderManager.UpdateStoredSikas(allSikas)
                                ImportResultSikas = True
                            End If
                        Catch ex As Exception
                            Common.ExceptionHandler.ShowError(Resources.XMLImportFailed, ex)
                        End Try
                    End Using
                Finally
                    ' Runs even when the order loop throws, so the extracted files are removed in
                    ' every case.
                    Directory.Delete(_tmpPath, True)
                End Try
            Else
                ' Non-admins import nothing, but the folder created by the constructor is still
                ' removed.
                Directory.Delete(_tmpPath, True)
            End If
        End Sub

        ''' <summary>
        ''' Maps one imported order to a result. An order that already exists is skipped. A
        ''' read-only SPL order is refused if a later SPL exists. Otherwise the order is written
        ''' with the current user. Any exception becomes NOTHINGTODO.
        ''' </summary>
        Private Function SaveImd(ByVal order As DsAuftrag) As OrderManager.SaveResult
            If order Is Nothing OrElse order.Kopf Is Nothing Then
                Return OrderManager.SaveResult.NOTHINGTODO
            End If
            Try
                ' Check and differentiate between new and existing order
                If _infoManager.DbManager.OrderManager.CheckOrderExists(order.Kopf.ID) Then
                    Return OrderManager.SaveResult.ROREXISTS
                Else

                    If order.Kopf.IsReadOnlySpl Then
                        Dim tmpOrder As New DsAuftrag()
                        ' The check fills tmpOrder. When no later SPL exists, every header it
                        ' holds is deleted before the import is written.
                        If Not _infoManager.OrderManager.CheckLaterSplExist(order, tmpOrder) Then
                            For Each kopfRow As DsAuftrag.AuftragsKopfRow In tmpOrder.AuftragsKopf.Rows
                                _infoManager.OrderManager.DeleteOrder(kopfRow.ID)
                            Next
                        Else
                            'A Later SPL Exists
                            Return OrderManager.SaveResult.LATERSPL
                        End If
                    End If

                    _infoManager.OrderManager.UpdateOrder(order, CyriVikContext.Current.CurrentUser, False)
                    Return OrderManager.SaveResult.UPDATED
                End If
            Catch ex As Exception
                Return OrderManager.SaveResult.NOTHINGTODO
            End Try

        End Function

    End Class
End Namespace
