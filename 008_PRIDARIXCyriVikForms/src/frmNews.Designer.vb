<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class FrmNews
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmNews))
		Me.wbrTipps = New System.Windows.Forms.WebBrowser()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.chbNoTipsAgain = New System.Windows.Forms.CheckBox()
		Me.SuspendLayout()
		'
		'wbrTipps
		'
		Me.wbrTipps.AllowWebBrowserDrop = False
		resources.ApplyResources(Me.wbrTipps, "wbrTipps")
		Me.wbrTipps.IsWebBrowserContextMenuEnabled = False
		Me.wbrTipps.Name = "wbrTipps"
		Me.wbrTipps.Url = New System.Uri("", System.UriKind.Relative)
		Me.wbrTipps.WebBrowserShortcutsEnabled = False
		'
		'Label1
		'
		resources.ApplyResources(Me.Label1, "Label1")
		Me.Label1.Image = Global.PRIDARIX.CyriVik.Forms.My.Resources.Resources.News
		Me.Label1.Name = "Label1"
		'
		'btnClose
		'
		resources.ApplyResources(Me.btnClose, "btnClose")
		Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.btnClose.Name = "btnClose"
		Me.btnClose.UseVisualStyleBackColor = True
		'
		'chbNoTipsAgain
		'
		resources.ApplyResources(Me.chbNoTipsAgain, "chbNoTipsAgain")
		Me.chbNoTipsAgain.Name = "chbNoTipsAgain"
		Me.chbNoTipsAgain.UseVisualStyleBackColor = True
		'
		'frmNews
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.chbNoTipsAgain)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.wbrTipps)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmNews"
		Me.TopMost = True
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
    Friend WithEvents wbrTipps As System.Windows.Forms.WebBrowser
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents chbNoTipsAgain As CheckBox
End Class
