Namespace My.Resources
    Friend Module Resources
        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If resourceMan Is Nothing Then
                    resourceMan = New Global.System.Resources.ResourceManager("Setup.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property Xenon() As Byte()
            Get
                Return CType(ResourceManager.GetObject("Xenon"), Byte())
            End Get
        End Property

        Friend ReadOnly Property XenonScript24() As Byte()
            Get
                Return CType(ResourceManager.GetObject("XenonScript24"), Byte())
            End Get
        End Property

        Friend ReadOnly Property xerpc() As Byte()
            Get
                Return CType(ResourceManager.GetObject("xerpc"), Byte())
            End Get
        End Property

        Friend ReadOnly Property rpc() As Byte()
            Get
                Return CType(ResourceManager.GetObject("rpc"), Byte())
            End Get
        End Property

        Friend ReadOnly Property discord_rpc() As Byte()
            Get
                Return CType(ResourceManager.GetObject("discord_rpc"), Byte())
            End Get
        End Property

        Friend ReadOnly Property rpc_runtimeconfig() As Byte()
            Get
                Return CType(ResourceManager.GetObject("rpc_runtimeconfig"), Byte())
            End Get
        End Property

        Friend ReadOnly Property rpc_launcher() As Byte()
            Get
                Return CType(ResourceManager.GetObject("rpc_launcher"), Byte())
            End Get
        End Property

        Friend ReadOnly Property data() As Byte()
            Get
                Return CType(ResourceManager.GetObject("data"), Byte())
            End Get
        End Property

        Friend ReadOnly Property XenonScript_Command_Line_Compiler() As Byte()
            Get
                Return CType(ResourceManager.GetObject("XenonScript_Command_Line_Compiler"), Byte())
            End Get
        End Property

        Friend ReadOnly Property XenonLauncher() As Byte()
            Get
                Return CType(ResourceManager.GetObject("XenonLauncher"), Byte())
            End Get
        End Property

        Friend ReadOnly Property XenonLauncher24() As Byte()
            Get
                Return CType(ResourceManager.GetObject("XenonLauncher24"), Byte())
            End Get
        End Property
    End Module
End Namespace
