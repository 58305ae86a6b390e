' SOAP client and message types for sending a batch of fiscal documents. envioDFe carries
' identificacao, autenticacao, catAplicacao and an array of DFe, each an idDFe paired with the
' document XML as a string. RecebimentoDFe posts the batch to ReceberDFe and reads back a
' recebimentoLoteDFe: a batch status, a reason, and one processamentoDFe per entry with idDFe,
' status, xMotivo and protocolo. ReceberDFe blocks the caller. ReceberDFeAsync goes through
' InvokeAsync and reports through the ReceberDFeCompleted event. Shadowed Url and
' UseDefaultCredentials properties share a flag, so default credentials switched on for a local
' endpoint are switched off again if the URL later moves away.
Imports System.ComponentModel
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace wsRecebimento

    ''' <summary>
    ''' Client proxy for the ReceberDFe operation. Each instance holds one endpoint URL and
    ''' credential state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="RecebimentoDFeSoap", [Namespace]:="http://servicodfe.example/")>  _
    Public Class RecebimentoDFe
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        ''' <summary>
        ''' Completion callback handed to InvokeAsync. It is created on the first asynchronous call
        ''' and reused afterwards.
        ''' </summary>
        Private ReceberDFeOperationCompleted As System.Threading.SendOrPostCallback

        ''' <summary>
        ''' False only when the constructor itself switched on default credentials for a local URL.
        ''' Any assignment through the shadowed UseDefaultCredentials property sets it to true.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean

        ''' <summary>
        ''' The order matters: Url is set first, and the local check then reads it back.
        ''' </summary>
        Public Sub New(ByVal url As String)
            MyBase.New
            Me.Url = url
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local URL marks the credential state as explicit, so later Url changes
                ' never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub

        ''' <summary>
        ''' Shadows rather than Overrides, so code holding this object as a SoapHttpClientProtocol
        ''' reaches the base Url and bypasses this logic.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes to MyBase so the explicit flag stays false. A later return to a local
                    ' URL does not switch the credentials back on, because only the constructor
                    ' does that.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property

        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Once the caller sets the credentials by hand, later Url changes stop adjusting
                ' them.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property

        ''' <summary>
        ''' Raised only for calls started with ReceberDFeAsync. ReceberDFe returns its result
        ''' directly.
        ''' </summary>
        Public Event ReceberDFeCompleted As ReceberDFeCompletedEventHandler

        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://servicodfe.example/ReceberDFe", RequestNamespace:="http://servicodfe.example/", ResponseNamespace:="http://servicodfe.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReceberDFe(ByVal envioDFe As envioDFe) As recebimentoLoteDFe
            ' Serialises envioDFe, blocks until the reply, and raises a SoapException on a service
            ' fault. Element 0 of the returned array is the recebimentoLoteDFe.
            Dim results() As Object = Me.Invoke("ReceberDFe", New Object() {envioDFe})
            Return CType(results(0),recebimentoLoteDFe)
        End Function

        Public Overloads Sub ReceberDFeAsync(ByVal envioDFe As envioDFe)
            ' Passes Nothing as the user state, so the call cannot be singled out later through
            ' CancelAsync.
            Me.ReceberDFeAsync(envioDFe, Nothing)
        End Sub

        Public Overloads Sub ReceberDFeAsync(ByVal envioDFe As envioDFe, ByVal userState As Object)
            ' Lazy setup, so the callback delegate is built once per instance and shared by every
            ' asynchronous call.
            If (Me.ReceberDFeOperationCompleted Is Nothing) Then
                Me.ReceberDFeOperationCompleted = AddressOf Me.OnReceberDFeOperationCompleted
            End If
            ' Returns at once, and the reply is delivered later through the callback. A
            ' non-Nothing userState must differ from that of any call still pending, because the
            ' base class keys pending calls by it.
            Me.InvokeAsync("ReceberDFe", New Object() {envioDFe}, Me.ReceberDFeOperationCompleted, userState)
        End Sub

        ''' <summary>
        ''' Runs when an asynchronous call ends. If no handler is attached, the outcome, including
        ''' any error, is dropped.
        ''' </summary>
        Private Sub OnReceberDFeOperationCompleted(ByVal arg As Object)
            ' ReceberDFeCompletedEvent is the backing delegate that VB creates for the
            ' ReceberDFeCompleted event. It is Nothing while no handler is attached.
            If (Not (Me.ReceberDFeCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Copies results, error, cancellation and user state into the event arguments.
                ' Reading Result on a failed call then rethrows the error.
                RaiseEvent ReceberDFeCompleted(Me, New ReceberDFeCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub

        ''' <summary>
        ''' Cancels the pending asynchronous call that was started with this same userState.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub

        ''' <summary>
        ''' Local means a localhost host with a port of 1024 or higher. Any other endpoint counts as
        ''' remote.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Nothing and String.Empty return false before parsing, so a Nothing URL never
                ' reaches the Uri constructor.
                Return false
            End If
            ' A relative or malformed address makes the Uri constructor throw a
            ' UriFormatException, which propagates out of the constructor or the Url setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class

    ''' <summary>
    ''' Request body for ReceberDFe. It holds the sender's identification and key, an application
    ''' category, and the batch of documents.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Class envioDFe
         Inherits Object

        Private identificacaoField As String

        Private autenticacaoField As String

        ''' <summary>
        ''' An Integer, so it is always sent. If left unset, it is sent as 0.
        ''' </summary>
        Private catAplicacaoField As Integer

        ''' <summary>
        ''' Serialised as a loteDFe element wrapping one DFe element per entry. A Nothing array is
        ''' left out of the request.
        ''' </summary>
        Private loteDFeField() As DFe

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

        Public Property catAplicacao() As Integer
            Get
                Return Me.catAplicacaoField
            End Get
            Set
                Me.catAplicacaoField = value
            End Set
        End Property

        Public Property loteDFe() As DFe()
            Get
                Return Me.loteDFeField
            End Get
            Set
                Me.loteDFeField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' One document in the batch. processamentoDFe in the reply has a property with the same name,
    ''' idDFe.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Class DFe
         Inherits Object

        Private idDFeField As String

        ''' <summary>
        ''' Document XML kept as a plain string. XmlSerializer therefore escapes it as element text
        ''' rather than embedding it as child nodes.
        ''' </summary>
        Private xmlField As String

        Public Property idDFe() As String
            Get
                Return Me.idDFeField
            End Get
            Set
                Me.idDFeField = value
            End Set
        End Property

        Public Property xml() As String
            Get
                Return Me.xmlField
            End Get
            Set
                Me.xmlField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reply to ReceberDFe: a status for the whole batch, a reason text, and the list of
    ''' per-document results.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Class recebimentoLoteDFe
         Inherits Object

        ''' <summary>
        ''' Read from a numeric code. A code missing from statusRecebimento makes deserialisation of
        ''' the reply throw.
        ''' </summary>
        Private statusField As statusRecebimento

        Private xMotivoField As String

        Private processamentoField() As processamentoDFe

        Public Property status() As statusRecebimento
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

        ''' <summary>
        ''' Entries are read from resProcDFe elements inside the processamento element. Children
        ''' with any other name are not turned into entries.
        ''' </summary>
        <System.Xml.Serialization.XmlArrayItemAttribute("resProcDFe")>  _
        Public Property processamento() As processamentoDFe()
            Get
                Return Me.processamentoField
            End Get
            Set
                Me.processamentoField = value
            End Set
        End Property
    End Class

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Class processamentoDFe
         Inherits Object

        Private idDFeField As String

        ''' <summary>
        ''' Read from a numeric code into statusProcessamentoDFe. An unknown code makes
        ''' deserialisation throw.
        ''' </summary>
        Private statusField As statusProcessamentoDFe

        Private xMotivoField As String

        ''' <summary>
        ''' Kept as a string, so its value is passed through as received, with no numeric
        ''' conversion.
        ''' </summary>
        Private protocoloField As String

        Public Property idDFe() As String
            Get
                Return Me.idDFeField
            End Get
            Set
                Me.idDFeField = value
            End Set
        End Property

        Public Property status() As statusProcessamentoDFe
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

        Public Property protocolo() As String
            Get
                Return Me.protocoloField
            End Get
            Set
                Me.protocoloField = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Eleven codes from 101 to 999, valued 0 to 10 by declaration order. Item101 is therefore 0,
    ''' the status of a recebimentoLoteDFe that has not yet been filled from a reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Enum statusRecebimento

        <System.Xml.Serialization.XmlEnumAttribute("101")>  _
        Item101

        <System.Xml.Serialization.XmlEnumAttribute("201")>  _
        Item201

        <System.Xml.Serialization.XmlEnumAttribute("202")>  _
        Item202

        <System.Xml.Serialization.XmlEnumAttribute("203")>  _
        Item203

        <System.Xml.Serialization.XmlEnumAttribute("301")>  _
        Item301

        <System.Xml.Serialization.XmlEnumAttribute("302")>  _
        Item302

        <System.Xml.Serialization.XmlEnumAttribute("303")>  _
        Item303

        <System.Xml.Serialization.XmlEnumAttribute("401")>  _
        Item401

        <System.Xml.Serialization.XmlEnumAttribute("402")>  _
        Item402

        <System.Xml.Serialization.XmlEnumAttribute("403")>  _
        Item403

        <System.Xml.Serialization.XmlEnumAttribute("999")>  _
        Item999
    End Enum

    ''' <summary>
    ''' Item201 is declared first, so it has value 0, and Item101 is 1. A processamentoDFe whose
    ''' status was never set therefore reports Item201, not Item101.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.6.1064.2"),  _
     System.SerializableAttribute(),  _
     System.Xml.Serialization.XmlTypeAttribute([Namespace]:="http://servicodfe.example/")>  _
    Public Enum statusProcessamentoDFe

        <System.Xml.Serialization.XmlEnumAttribute("201")>  _
        Item201

        <System.Xml.Serialization.XmlEnumAttribute("101")>  _
        Item101

        <System.Xml.Serialization.XmlEnumAttribute("102")>  _
        Item102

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

        <System.Xml.Serialization.XmlEnumAttribute("504")>  _
        Item504

        <System.Xml.Serialization.XmlEnumAttribute("601")>  _
        Item601

        <System.Xml.Serialization.XmlEnumAttribute("602")>  _
        Item602

        <System.Xml.Serialization.XmlEnumAttribute("999")>  _
        Item999
    End Enum

    ''' <summary>
    ''' Handler signature for ReceberDFeCompleted. It receives the client and the completed-call
    ''' arguments.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0")>  _
    Public Delegate Sub ReceberDFeCompletedEventHandler(ByVal sender As Object, ByVal e As ReceberDFeCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.6.1038.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class ReceberDFeCompletedEventArgs
         Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Raw results of InvokeAsync. Element 0 is the deserialised recebimentoLoteDFe.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Built only by OnReceberDFeOperationCompleted in this file, from
        ''' InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        Public ReadOnly Property Result() As recebimentoLoteDFe
            Get
                ' Throws a TargetInvocationException wrapping Error on a failed call, or an
                ' InvalidOperationException on a cancelled one, before the cast is attempted.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),recebimentoLoteDFe)
            End Get
        End Property
    End Class
End Namespace
