Imports System.ComponentModel
Imports System.Windows.Forms
Imports PRIDARIX.CyriVik.Common
Imports PRIDARIX.CyriVik.ApplicationContext
Imports PRIDARIX.CyriVik.Interfaces
Imports log4net

''' <summary>
''' Base form class that implements all the generic/common things of all the forms.
''' </summary>
Public Class CyriVikFormBase : Inherits Form

    ''' <summary>
    ''' Same logger setup as CyriVikControlBase. The flags are read once, and every derived
    ''' form gets the application icon.
    ''' </summary>
    Sub New()
        _log = LoggingManager.GetLogger(Me.GetType())
        IsDebugEnabled = _log.IsDebugEnabled
        IsInfoEnabled = _log.IsInfoEnabled
        IsWarnEnabled = _log.IsWarnEnabled
        IsErrorEnabled = _log.IsErrorEnabled
        IsFatalEnabled = _log.IsFatalEnabled
        Me.Icon = My.Resources.M_Logo
    End Sub

    ''' <summary>
    ''' Mono (6.8) lays out a ToolStripTextBox with no width; there a form's tool strip text boxes keep
    ''' the width its resources give them, as the views' do (MainViewBase). .NET is left as it is.
    ''' </summary>
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        If Type.GetType("Mono.Runtime") IsNot Nothing Then
            MainViewBase.KeepToolStripTextBoxWidths(Me, New ComponentResourceManager(Me.GetType()))
        End If
        MyBase.OnLoad(e)
    End Sub

#Region " Logging "

    Private _log As ILog = Nothing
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
    ''' Instance property here, while the control base declares it Shared.
    ''' </summary>
    Protected ReadOnly Property InfoManager() As InformationManager.InfoManager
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

    ''' <summary>
    ''' Sets the item and its direct dropdown children only; deeper submenu items keep their own
    ''' state. Nothing is a no-op.
    ''' </summary>
    Protected Sub SetEnabledPropertyForMenuItem(ByVal tsi As ToolStripItem, ByVal enabled As Boolean)
        If tsi IsNot Nothing Then
            Dim tsdd = TryCast(tsi, ToolStripDropDownItem)
            If tsdd IsNot Nothing Then
                For i = 0 To tsdd.DropDownItems.Count - 1
                    tsdd.DropDownItems(i).Enabled = enabled
                Next
            End If
            tsi.Enabled = enabled
        End If
    End Sub

#End Region

End Class
