Imports System.Runtime.InteropServices

Namespace FunctionsMatrix
    ''' <summary>
    ''' The user32 calls the matrix frames use to repaint, scroll and read the scroll thumb.
    ''' Where user32 is missing (Mono off Windows), the frames repaint through Control.Invalidate;
    ''' GetScrollInfo is read only on WM_HSCROLL/WM_VSCROLL, which Mono's own scroll bars do not send.
    ''' </summary>
    Friend NotInheritable Class NativeMethods
        Public Shared ReadOnly NullHandleRef As New HandleRef(Nothing, IntPtr.Zero)

        ''' <summary>True for the exception a call below throws where user32 or its entry is missing.</summary>
        Public Shared Function IsMissing(ByVal ex As Exception) As Boolean
            Return TypeOf ex Is DllNotFoundException OrElse TypeOf ex Is EntryPointNotFoundException
        End Function

        <DllImport("user32.dll")>
        Public Shared Function InvalidateRect(ByVal hWnd As HandleRef, ByRef lpRect As RECT, ByVal bErase As Boolean) As Boolean
        End Function

        <DllImport("user32.dll")>
        Public Shared Function ScrollWindowEx(ByVal hWnd As HandleRef, ByVal dx As Integer, ByVal dy As Integer, ByVal prcScroll As IntPtr, ByRef prcClip As RECT, ByVal hrgnUpdate As HandleRef, ByRef prcUpdate As RECT, ByVal flags As Integer) As Integer
        End Function

        <DllImport("user32.dll")>
        Public Shared Function GetScrollInfo(ByVal hWnd As HandleRef, ByVal fnBar As Integer, ByRef lpsi As SCROLLINFO) As Boolean
        End Function
    End Class

    <StructLayout(LayoutKind.Sequential)>
    Friend Structure RECT
        Public left As Integer
        Public top As Integer
        Public right As Integer
        Public bottom As Integer

        Public Sub New(ByVal left As Integer, ByVal top As Integer, ByVal right As Integer, ByVal bottom As Integer)
            Me.left = left
            Me.top = top
            Me.right = right
            Me.bottom = bottom
        End Sub
    End Structure

    <StructLayout(LayoutKind.Sequential)>
    Friend Structure SCROLLINFO
        Public cbSize As Integer
        Public fMask As Integer
        Public nMin As Integer
        Public nMax As Integer
        Public nPage As Integer
        Public nPos As Integer
        Public nTrackPos As Integer
    End Structure
End Namespace
