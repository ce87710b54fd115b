<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmTipps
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmTipps))
		Me.wbrTipps = New System.Windows.Forms.WebBrowser()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.btnClose = New System.Windows.Forms.Button()
		Me.btnNext = New System.Windows.Forms.Button()
		Me.btnPrevious = New System.Windows.Forms.Button()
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
		Me.Label1.Image = Global.PRIDARIX.CyriVik.Forms.My.Resources.Resources.Lightbulb
		Me.Label1.Name = "Label1"
		'
		'btnClose
		'
		resources.ApplyResources(Me.btnClose, "btnClose")
		Me.btnClose.Name = "btnClose"
		Me.btnClose.UseVisualStyleBackColor = True
		'
		'btnNext
		'
		resources.ApplyResources(Me.btnNext, "btnNext")
		Me.btnNext.Name = "btnNext"
		Me.btnNext.UseVisualStyleBackColor = True
		'
		'btnPrevious
		'
		resources.ApplyResources(Me.btnPrevious, "btnPrevious")
		Me.btnPrevious.Name = "btnPrevious"
		Me.btnPrevious.UseVisualStyleBackColor = True
		'
		'chbNoTipsAgain
		'
		resources.ApplyResources(Me.chbNoTipsAgain, "chbNoTipsAgain")
		Me.chbNoTipsAgain.Checked = True
		Me.chbNoTipsAgain.CheckState = System.Windows.Forms.CheckState.Checked
		Me.chbNoTipsAgain.Name = "chbNoTipsAgain"
		Me.chbNoTipsAgain.UseVisualStyleBackColor = True
		'
		'FrmTipps
		'
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.chbNoTipsAgain)
		Me.Controls.Add(Me.btnPrevious)
		Me.Controls.Add(Me.btnNext)
		Me.Controls.Add(Me.btnClose)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.wbrTipps)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "FrmTipps"
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents wbrTipps As System.Windows.Forms.WebBrowser
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
	Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents chbNoTipsAgain As System.Windows.Forms.CheckBox
End Class
