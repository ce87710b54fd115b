Namespace Configuration.Runtime

    ''' <summary>
    ''' With this class we can handle the new runtimeconfig. xml file.
    ''' </summary>
    ''' <remarks></remarks>
    Public MustInherit Class BaseRuntimeConfiguration
        Inherits BaseConfiguration
#Region " Constructor "
        ''' <summary>
        ''' This creates an orphaned node without parent
        ''' </summary>
        ''' <remarks>
        ''' Only relevant for CyriVikCongigurationRoot
        ''' </remarks>
        Protected Sub New()
            MyBase.New()
        End Sub

        Protected Sub New(ByVal parent As BaseRuntimeConfiguration)
            MyBase.New(parent)
        End Sub
#End Region

        ''' <summary>
        ''' A missing State attribute reads as None. A stored value must convert to
        ''' ConfigurationElementState, or the cast throws.
        ''' </summary>
        Public Property State As ConfigurationElementState
            Get
                Dim value As Object = GetAttribute("State")
                If value Is Nothing Then
                    Return ConfigurationElementState.None
                Else
                    Return CType(value, ConfigurationElementState)
                End If
            End Get
            Set(ByVal value As ConfigurationElementState)
                SetAttribute("State", value)
            End Set
        End Property


        ''' <summary>
        ''' Narrows the root to RuntimeConfiguration and throws InvalidCastException if it is
        ''' anything else. Only this assembly can set it.
        ''' </summary>
        Public Shadows Property ConfigurationRoot As RuntimeConfiguration
            Get
                Return CType(MyBase.ConfigurationRoot, RuntimeConfiguration)
            End Get
            Friend Set(value As RuntimeConfiguration)
                MyBase.ConfigurationRoot = value
            End Set
        End Property
    End Class
End Namespace
