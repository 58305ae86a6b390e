' SOAP client and message types for a licence service. LicencaWs posts document-literal, wrapped
' calls to the URL given to its constructor. Solicitar sends a pedidoLicenca and returns a
' verificacaoPedidoLicenca, and Verificar sends a licenca and returns a verificacaoLicenca. Each
' response carries identificacao, autenticacao, a numeric status read into an ItemNNN enum member,
' and xMotivo text. The two completed-event argument classes wrap a results array for asynchronous
' completion, though LicencaWs declares only the two blocking calls.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsLicenca

    ''' <summary>
    ''' SOAP client of the licence service, in the style of wsRecebimento.RecebimentoDFe.
    ''' </summary>
    <System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="LicencaWsSoap", [Namespace]:="http://servicodfe.example/")>  _
    Public Class LicencaWs
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' No credential handling happens here, unlike RecebimentoDFe. The URL must be an absolute
        ''' address, because every Invoke posts to it.
        ''' </summary>
        Public Sub New(ByVal url As String)
            MyBase.New
            Me.Url = url
        End Sub

        ''' <summary>
        ''' The SOAP action and namespaces must match the service binding. With Wrapped style the
        ''' argument is written as a pedidoLicenca child inside a Solicitar element, and the reply
        ''' is unwrapped from a SolicitarResponse element.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://servicodfe.example/Solicitar", RequestNamespace:="http://servicodfe.example/", ResponseNamespace:="http://servicodfe.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Solicitar(ByVal pedidoLicenca As pedidoLicenca) As verificacaoPedidoLicenca
            ' Invoke serialises the argument array, blocks until the HTTP reply arrives, and
            ' raises a SoapException if the service returns a fault. Element 0 of the returned
            ' array is the method's return value.
            Dim results() As Object = Me.Invoke("Solicitar", New Object() {pedidoLicenca})
            Return CType(results(0),verificacaoPedidoLicenca)
        End Function

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://servicodfe.example/Verificar", RequestNamespace:="http://servicodfe.example/", ResponseNamespace:="http://servicodfe.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Verificar(ByVal licenca As licenca) As verificacaoLicenca
            ' Same synchronous path as Solicitar, but the licenca object (including autenticacao)
            ' is sent as the wrapped parameter.
            Dim results() As Object = Me.Invoke("Verificar", New Object() {licenca})
            Return CType(results(0),verificacaoLicenca)
        End Function
    End Class

    ''' <summary>
    ''' A stored licence sent to Verificar: the CPF/CNPJ and its key.
    ''' </summary>
    <System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Class licenca
         Inherits Object

        ''' <summary>
        ''' XmlSerializer writes each public property below as a child element with the same name. A
        ''' Nothing string is left out of the message.
        ''' </summary>
        Private identificacaoField As String

        ''' <summary>
        ''' This key is sent with Verificar. pedidoLicenca has no such field, while the Solicitar
        ''' response verificacaoPedidoLicenca does return one.
        ''' </summary>
        Private autenticacaoField As String

        ''' <summary>
        ''' codWs and catAplicacao are Integer value types, so they are always serialised. Leaving
        ''' them unset sends 0.
        ''' </summary>
        Private codWsField As Integer

        Private catAplicacaoField As Integer

        Public Property identificacao() As String
            Get
                Return Me.identificacaoField
            End Get
            Set
                Me.identificacaoField = value
            End Set
        End Property

        Public Property autenticacao() As String
            Get
                Return Me.autenticacaoField
            End Get
            Set
                Me.autenticacaoField = value
            End Set
        End Property

        Public Property codWs() As Integer
            Get
                Return Me.codWsField
            End Get
            Set
                Me.codWsField = value
            End Set
        End Property

        Public Property catAplicacao() As Integer
            Get
                Return Me.catAplicacaoField
            End Get
            Set
                Me.catAplicacaoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Request body for Solicitar: an identification and two integer codes, with no autenticacao
    ''' element.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Class pedidoLicenca
         Inherits Object

        Private identificacaoField As String

        Private codWsField As Integer

        Private catAplicacaoField As Integer

        Public Property identificacao() As String
            Get
                Return Me.identificacaoField
            End Get
            Set
                Me.identificacaoField = value
            End Set
        End Property

        Public Property codWs() As Integer
            Get
                Return Me.codWsField
            End Get
            Set
                Me.codWsField = value
            End Set
        End Property

        Public Property catAplicacao() As Integer
            Get
                Return Me.catAplicacaoField
            End Get
            Set
                Me.catAplicacaoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to Verificar. It echoes identificacao and autenticacao and adds a status code and a
    ''' reason text.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Class verificacaoLicenca
         Inherits Object

        Private identificacaoField As String

        Private autenticacaoField As String

        ''' <summary>
        ''' Read from a numeric text such as "202" into statusLicenca. A code absent from that enum
        ''' makes deserialisation of the reply throw an InvalidOperationException.
        ''' </summary>
        Private statusField As statusLicenca

        Private xMotivoField As String

        Public Property identificacao() As String
            Get
                Return Me.identificacaoField
            End Get
            Set
                Me.identificacaoField = value
            End Set
        End Property

        Public Property autenticacao() As String
            Get
                Return Me.autenticacaoField
            End Get
            Set
                Me.autenticacaoField = value
            End Set
        End Property

        Public Property status() As statusLicenca
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me.xMotivoField
            End Get
            Set
                Me.xMotivoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to Solicitar. It has the same shape as verificacaoLicenca, but its status uses the
    ''' smaller statusPedidoLicenca set.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Class verificacaoPedidoLicenca
         Inherits Object

        Private identificacaoField As String

        Private autenticacaoField As String

        Private statusField As statusPedidoLicenca

        Private xMotivoField As String

        Public Property identificacao() As String
            Get
                Return Me.identificacaoField
            End Get
            Set
                Me.identificacaoField = value
            End Set
        End Property

        Public Property autenticacao() As String
            Get
                Return Me.autenticacaoField
            End Get
            Set
                Me.autenticacaoField = value
            End Set
        End Property

        Public Property status() As statusPedidoLicenca
            Get
                Return Me.statusField
            End Get
            Set
                Me.statusField = value
            End Set
        End Property

        Public Property xMotivo() As String
            Get
                Return Me.xMotivoField
            End Get
            Set
                Me.xMotivoField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Members are named Item plus the code that the XmlEnum attribute maps them to, so XML text
    ''' "202" becomes Item202. The enum's integer values follow declaration order, not the codes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Enum statusPedidoLicenca

        ''' <summary>
        ''' As the first member, Item101 has value 0. A verificacaoPedidoLicenca built in code
        ''' therefore reports Item101 until a status is assigned or read from XML.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("101")>  _
        Item101

        <System.Xml.Serialization.XmlEnumAttribute("201")>  _
        Item201

        <System.Xml.Serialization.XmlEnumAttribute("202")>  _
        Item202

        <System.Xml.Serialization.XmlEnumAttribute("301")>  _
        Item301

        <System.Xml.Serialization.XmlEnumAttribute("301")>  _
        Item3011

        <System.Xml.Serialization.XmlEnumAttribute("999")>  _
        Item999
    End Enum

    ''' <summary>
    ''' Covers codes 101 through 999 for Verificar replies. Integer values run 0 to 9 by declaration
    ''' order, so Item401 is 4 and Item999 is 9.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Enum statusLicenca

        ''' <summary>
        ''' Value 0, so this is the status of a new verificacaoLicenca that has not yet been filled
        ''' from a reply.
        ''' </summary>
        <System.Xml.Serialization.XmlEnumAttribute("101")>  _
        Item101

        <System.Xml.Serialization.XmlEnumAttribute("201")>  _
        Item201

        <System.Xml.Serialization.XmlEnumAttribute("202")>  _
        Item202

        <System.Xml.Serialization.XmlEnumAttribute("301")>  _
        Item301

        <System.Xml.Serialization.XmlEnumAttribute("401")>  _
        Item401

        <System.Xml.Serialization.XmlEnumAttribute("402")>  _
        Item402

        <System.Xml.Serialization.XmlEnumAttribute("501")>  _
        Item501

        <System.Xml.Serialization.XmlEnumAttribute("502")>  _
        Item502

        <System.Xml.Serialization.XmlEnumAttribute("503")>  _
        Item503

        <System.Xml.Serialization.XmlEnumAttribute("999")>  _
        Item999
    End Enum

    ''' <summary>
    ''' Handler signature for a completed Solicitar call. It receives the sender and the
    ''' SolicitarCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub SolicitarCompletedEventHandler(ByVal sender As Object, ByVal e As SolicitarCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SolicitarCompletedEventArgs
         Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw array from the SOAP call. Element 0 is the deserialised reply.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can build these arguments. Error, cancellation and
        ''' user state are held by AsyncCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As verificacaoPedidoLicenca
            Get
                ' Throws a TargetInvocationException wrapping Error if the call failed, or an
                ' InvalidOperationException if it was cancelled. Result therefore cannot be read
                ' from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                ' Reached only after a successful call. The first slot is cast to the reply type.
                Return CType(Me.results(0),verificacaoPedidoLicenca)
            End Get
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub VerificarCompletedEventHandler(ByVal sender As Object, ByVal e As VerificarCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class VerificarCompletedEventArgs
         Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        ''' <summary>
        ''' Same layout as SolicitarCompletedEventArgs, but for Verificar.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As verificacaoLicenca
            Get
                ' Error and cancellation are checked before the cast, as in
                ' SolicitarCompletedEventArgs.Result.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),verificacaoLicenca)
            End Get
        End Property
    End Class
End Namespace
