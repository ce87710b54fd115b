Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.Interfaces
Imports log4net

''' <summary>
''' Base form class that implements all the generic/common things of all the forms.
''' </summary>
Public Class CyriVikControlBase : Inherits UserControl

    ''' <summary>
    ''' The logger is looked up by the concrete type, so derived controls log under their own
    ''' name. The level flags are read once here; later changes to the log configuration are not
    ''' seen by them.
    ''' </summary>
    Sub New()
        _log = LoggingManager.GetLogger(Me.GetType())
        IsDebugEnabled = _log.IsDebugEnabled
        IsInfoEnabled = _log.IsInfoEnabled
        IsWarnEnabled = _log.IsWarnEnabled
        IsErrorEnabled = _log.IsErrorEnabled
        IsFatalEnabled = _log.IsFatalEnabled
    End Sub

#Region " Logging "

    Private ReadOnly _log As ILog = Nothing
    Protected ReadOnly IsDebugEnabled As Boolean = False
    Protected ReadOnly IsInfoEnabled As Boolean = False
    Protected ReadOnly IsWarnEnabled As Boolean = False
    Protected ReadOnly IsErrorEnabled As Boolean = False
    Protected ReadOnly IsFatalEnabled As Boolean = False

    Protected ReadOnly Property Log() As ILog
        Get
            Return _log
        End Get
    End Property

#End Region

#Region " CyriVik "

    ''' <summary>
    ''' Shared here, unlike the instance property in CyriVikFormBase.
    ''' </summary>
    Protected Shared ReadOnly Property InfoManager() As InformationManager.InfoManager
        Get
            Return InformationManager.InfoManager.Current
        End Get
    End Property

    Protected ReadOnly Property CyriVikContext() As ApplicationContext.CyriVikContext
        Get
            Return ApplicationContext.CyriVikContext.Current
        End Get
    End Property

    Protected ReadOnly Property CyriVikConfig() As ApplicationContext.CyriVikConfig
        Get
            Return ApplicationContext.CyriVikConfig.Current
        End Get
    End Property

    Protected Function GetMenuItemByShortCut(ByVal menu As ContextMenuStrip, ByVal key As KeyEventArgs) As ToolStripMenuItem
        ' Combines the key and modifiers into one Keys value to compare with ShortcutKeys,
        ' e.g. Ctrl+Shift+S gives Keys.S Or Keys.Shift Or Keys.Control.
        Dim pressedKeys As Keys = key.KeyCode
        If key.Alt Then
            pressedKeys = pressedKeys Or Keys.Alt
        End If
        If key.Shift Then
            pressedKeys = pressedKeys Or Keys.Shift
        End If
        If key.Control Then
            pressedKeys = pressedKeys Or Keys.Control
        End If

        ' Only top-level items are searched, not submenus. The first match wins, and Nothing
        ' is returned when none matches.
        For Each item As ToolStripItem In menu.Items
            Dim mi As ToolStripMenuItem = TryCast(item, ToolStripMenuItem)
            If mi IsNot Nothing AndAlso mi.ShortcutKeys = pressedKeys Then Return mi
        Next
        Return Nothing
    End Function

#End Region

#Region " UI Scaling "

    ''' <summary>
    ''' 0 means not yet computed; the first read fixes the value for the life of the control.
    ''' </summary>
    Private _uiScaling As Single = 0

    Protected ReadOnly Property UIScaling() As Single
        Get
            If _uiScaling = 0 Then
                ' Example: 144 DPI gives 1.5. CreateGraphics needs the control's handle,
                ' creating it if necessary.
                Using g As System.Drawing.Graphics = Me.CreateGraphics()
                    _uiScaling = g.DpiY / 96.0F 'generells gehen wir von 96 Dpi als 100% Skalierung aus.
                End Using
            End If

            Return _uiScaling
        End Get
    End Property

    ''' <summary>
    ''' berechnet die Top Differenz zwischen zwei Controls
    ''' </summary>
    ''' <param name="ctrlToExamine"></param>
    ''' <param name="ctrlRelativeTo"></param>
    ''' <returns>The value of the property is the linear distance of the top or left edge of the control from the top or left edge of its container's client area.</returns>
    ''' <remarks></remarks>
    Protected Shared Function GetRelativeTopOffest(ByVal ctrlToExamine As Control, ByVal ctrlRelativeTo As Control) As Integer
        Dim result As Integer = ctrlToExamine.Top
        Dim parent As Control = ctrlToExamine.Parent
        'loop untill we have reached the container control or its container's is nothing
        While Not parent Is Nothing AndAlso Not (parent Is ctrlRelativeTo)
            ' Adds each container's Top up the chain, e.g. Top 10 inside a panel at Top 30
            ' gives 40. If ctrlRelativeTo is not an ancestor, the sum runs to the topmost
            ' parent.
            result += parent.Top
            parent = parent.Parent
        End While

        Return result
    End Function

#End Region

End Class
