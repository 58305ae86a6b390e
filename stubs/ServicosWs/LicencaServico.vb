' Stand-in for the outside licence service (LicencaWs.asmx: Solicitar, Verificar). It ALWAYS refuses:
' no key is ever issued or accepted, whatever the request.
Public Class LicencaServico

    Private Const Recusa As String = "999"

    Public Shared Function Responder(operacao As XElement) As XElement
        Dim ns As XNamespace = Servidor.Ns
        Dim pedido As XElement = operacao.Elements().FirstOrDefault()
        Dim identificacao As String = If(pedido Is Nothing, "", CStr(pedido.Element(ns + "identificacao")))
        Dim motivo As String
        Select Case operacao.Name.LocalName
            Case "Solicitar"
                motivo = "Pedido de licença recusado: o serviço de licenças não está disponível neste ambiente."
            Case "Verificar"
                motivo = "Licença não validada: o serviço de licenças não está disponível neste ambiente."
            Case Else
                Throw New InvalidOperationException("Operação desconhecida: " & operacao.Name.LocalName)
        End Select
        Return New XElement(ns + (operacao.Name.LocalName & "Response"),
                            New XElement(ns + (operacao.Name.LocalName & "Result"),
                                         New XElement(ns + "identificacao", identificacao),
                                         New XElement(ns + "status", Recusa),
                                         New XElement(ns + "xMotivo", motivo)))
    End Function

End Class
