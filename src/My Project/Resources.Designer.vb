Namespace My.Resources

    ''' <summary>
    ''' The images of Resources.resx, blank placeholders, read by the forms' designers.
    ''' </summary>
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "16.0.0.0"), _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(), _
     Global.Microsoft.VisualBasic.HideModuleNameAttribute()> _
    Friend Module Resources

        Private resourceMan As Global.System.Resources.ResourceManager

        Friend ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
            Get
                If Object.ReferenceEquals(resourceMan, Nothing) Then
                    resourceMan = New Global.System.Resources.ResourceManager("EnviadorXML.Resources", GetType(Resources).Assembly)
                End If
                Return resourceMan
            End Get
        End Property

        Friend ReadOnly Property cancel() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("cancel"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property obs() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("obs"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property _9() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("_9"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property abrir() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("abrir"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property reenviar() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("reenviar"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property iniciar_envio() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("iniciar_envio"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property licencas() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("licencas"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property diretorios() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("diretorios"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property configuracoes() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("configuracoes"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property log() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("log"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property suporte() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("suporte"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property ocultar_janela() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("ocultar_janela"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property sair() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("sair"), System.Drawing.Bitmap)
            End Get
        End Property

        Friend ReadOnly Property parar_envio() As System.Drawing.Bitmap
            Get
                Return CType(ResourceManager.GetObject("parar_envio"), System.Drawing.Bitmap)
            End Get
        End Property
    End Module
End Namespace
