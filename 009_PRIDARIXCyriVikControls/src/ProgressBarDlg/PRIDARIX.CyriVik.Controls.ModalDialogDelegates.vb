' Callbacks for a modal dialog form's start and end, the latter receiving its DialogResult.
Imports System.Windows.Forms

Namespace ProgressBarDlg

    Public Delegate Sub InitModalDialogDelegate(ByVal dialogForm As Form, ByVal parameters As Object())
    Public Delegate Sub EndModalDialogDelegate(ByVal dialogForm As Form, ByVal dialogResult As DialogResult, ByVal parameters As Object())
End Namespace
