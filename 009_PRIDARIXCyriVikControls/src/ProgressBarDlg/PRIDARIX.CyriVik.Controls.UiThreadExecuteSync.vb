' Delegates taking an object array: one returns nothing, the other returns an Object.
Imports System.Windows.Forms


Namespace ProgressBarDlg

    Public Delegate Sub UiThreadSyncSubDelegate(ByVal parameters As Object())

    Public Delegate Function UiThreadSyncFunctionDelegate(ByVal parameters As Object()) As Object

End Namespace
