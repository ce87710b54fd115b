' Stand-in for the remote-support program TeamViewerQS.exe that the Help menu and the options'
' database tab start from the program's Resources folder. Remote support can't be had here: this
' program only tells the user so and ends.
Module QuickSupport

    Sub Main()
        System.Windows.Forms.MessageBox.Show("Remote support is not available on this machine.", "TeamViewerQS")
    End Sub

End Module
