Imports System.IO
Imports log4net.ObjectRenderer
Imports System.Text

Namespace Logging
''' <summary>
''' Represents any Exception descendant including inner exceptions
''' </summary>
Public Class ExceptionRenderer : Implements IObjectRenderer

#Region "c'tor"

  Public Sub New()
  End Sub

#End Region

#Region "IObjectRenderer Implementation"

  ''' <summary>
  ''' Renders the object to string.
  ''' </summary>
  ''' <param name="rendererMap">The renderer map.</param>
  ''' <param name="obj">The object to render.</param>
  ''' <param name="writer">The writer to render to.</param>
  Public Sub RenderObject(ByVal rendererMap As RendererMap, ByVal obj As Object, ByVal writer As TextWriter) Implements IObjectRenderer.RenderObject
    ' Objects that are not exceptions also render as "(null)".
    If (obj Is Nothing) OrElse Not TypeOf obj Is Exception Then
      writer.Write("(null)")
      Exit Sub
    End If

    ' Touch the Ex
    Dim ex As Exception = DirectCast(obj, Exception)
    Dim strb As New StringBuilder

    ' Collect message for Ex and all Inner Ex
    collectErrorRecursive(ex, strb)

    ' Write the complete information
    writer.Write(strb.ToString)
  End Sub

#End Region

#Region "Helper methods"

  ''' <summary>
  ''' Render exception recursively.
  ''' </summary>
  ''' <param name="ex">The exception.</param>
  ''' <param name="bld">The string builder.</param>
  Private Sub collectErrorRecursive(ByVal ex As Exception, ByVal bld As StringBuilder)
    If Not ex Is Nothing Then
      ' One tab-indented line per level, outermost exception first.
      bld.Append(vbTab)
      bld.Append(ex.GetType().Name)
      bld.Append(": ")
      ' Only this level's message and stack trace; inner exceptions are rendered at their own level.
      Dim exceptionMessage As String = ex.Message
      If ex.StackTrace IsNot Nothing Then exceptionMessage &= Environment.NewLine & ex.StackTrace
      bld.Append(exceptionMessage)
      bld.AppendLine()
      ' Touch the inner exception
      collectErrorRecursive(ex.InnerException, bld)
    End If
  End Sub

#End Region

End Class
End Namespace
