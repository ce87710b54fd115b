' A manufacturer variant that treats a platform whose AnlagenSystem is "Matrix" as its fallback,
' setting the fallback flags instead of registering it. All other platforms go through the base
' Add.
Imports PRIDARIX.Framework
Imports System.Xml.Serialization

Namespace Taldetra.Catalog

    Public Class PRIDARIXManufactorer
        Inherits Manufactorer

        Const FALLBACK_PLATFORM_SYSTEM_NAME = "Matrix"

        Public Overrides Sub Add(pltfrm As Platform)
            If pltfrm.AnlagenSystem = FALLBACK_PLATFORM_SYSTEM_NAME Then
                FallbackPlatform = pltfrm
                UseFallbackForAll = True
                HasLocalFallbackPlatform = True
            Else
                MyBase.Add(pltfrm)
            End If
        End Sub

    End Class

End Namespace
