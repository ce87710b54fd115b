Imports Microsoft.Win32

''' <summary>
''' SqlExpressInstallerBase implements this; its Install throws CyriVikInstallationException on
''' failure.
''' </summary>
Public Interface ICyriVikInstaller

    Sub Install()

End Interface
