Imports System.Windows.Forms

Namespace Common
  Friend Module ControlExtensions
    ''' <summary>
    ''' Runs the action on the control's UI thread from a worker thread. False when the control is
    ''' gone or going (disposed, being disposed, no handle), so the worker can stop.
    ''' </summary>
    <System.Runtime.CompilerServices.Extension()>
    Friend Function TryInvoke(ByVal control As Control, ByVal action As Action) As Boolean
      If control.IsDisposed OrElse control.Disposing OrElse Not control.IsHandleCreated Then Return False
      Try
        control.Invoke(action)
        Return True
      Catch ex As ObjectDisposedException
        Return False
      Catch ex As InvalidOperationException
        Return False
      End Try
    End Function
  End Module
End Namespace
