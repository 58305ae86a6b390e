' Replacement for the outside receiving service (RecebimentoDFe.asmx: ReceberDFe). It really checks
' each batch and each NF-e or event it gets and keeps what it stores in memory while it runs. It does
' not judge the key: that is the licence service's part.
Imports System.Text.RegularExpressions
Imports System.Xml

Public Class RecebimentoServico

    ''' <summary>
    ''' Access key of each stored NF-e and its protocol.
    ''' </summary>
    Private ReadOnly armazenados As New Dictionary(Of String, Long)
    Private ultimoProtocolo As Long = 100000000000000

    Public Function Responder(operacao As XElement) As XElement
        If operacao.Name.LocalName <> "ReceberDFe" Then Throw New InvalidOperationException("Operação desconhecida: " & operacao.Name.LocalName)
        Dim ns As XNamespace = Servidor.Ns
        Dim envio As XElement = operacao.Element(ns + "envioDFe")
        Dim identificacao As String = CStr(envio.Element(ns + "identificacao"))
        Dim lote As List(Of XElement) = envio.Elements(ns + "loteDFe").Elements(ns + "DFe").ToList()

        Dim status As String = "101"
        If identificacao Is Nothing OrElse Not Regex.IsMatch(identificacao, "^(\d{11}|\d{14})$") Then
            status = "201"
        ElseIf CStr(envio.Element(ns + "catAplicacao")) <> "101" Then
            status = "401"
        ElseIf lote.Count = 0 Then
            status = "301"
        End If

        Dim resultado As New XElement(ns + "ReceberDFeResult", New XElement(ns + "status", status), New XElement(ns + "xMotivo", MotivoLote(status)))
        If status = "101" Then
            resultado.Add(New XElement(ns + "processamento", lote.Select(Function(dfe) Processar(identificacao, dfe))))
        End If
        Return New XElement(ns + "ReceberDFeResponse", resultado)
    End Function

    Private Function Processar(identificacao As String, dfe As XElement) As XElement
        Dim ns As XNamespace = Servidor.Ns
        Dim status As String
        Dim protocolo As String = ""
        Dim documento As XDocument = Nothing
        Try
            documento = XDocument.Parse(CStr(dfe.Element(ns + "xml")))
        Catch ex As XmlException
        End Try

        Dim infNFe As XElement = If(documento Is Nothing, Nothing, documento.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "infNFe"))
        Dim chave As Match = If(infNFe Is Nothing, Nothing, Regex.Match(If(CStr(infNFe.Attribute("Id")), ""), "^NFe(\d{44})$"))
        ' An event (infEvento) names the NF-e it belongs to in chNFe; events are not stored here.
        Dim gerador As XElement = If(documento Is Nothing, Nothing, documento.Descendants().FirstOrDefault(Function(x) x.Name.LocalName = "chNFe" AndAlso x.Parent.Name.LocalName = "infEvento"))
        If documento Is Nothing Then
            status = "503"
        ElseIf gerador IsNot Nothing AndAlso Not Armazenado(gerador.Value) Then
            status = "301"
        ElseIf chave Is Nothing OrElse Not chave.Success Then
            status = "501"
        ElseIf Not Participantes(infNFe).Contains(identificacao) Then
            status = "601"
        Else
            SyncLock armazenados
                If armazenados.ContainsKey(chave.Groups(1).Value) Then
                    status = "102"
                Else
                    ultimoProtocolo += 1
                    armazenados.Add(chave.Groups(1).Value, ultimoProtocolo)
                    protocolo = ultimoProtocolo.ToString()
                    status = "201"
                End If
            End SyncLock
        End If

        Return New XElement(ns + "resProcDFe",
                            New XElement(ns + "idDFe", CStr(dfe.Element(ns + "idDFe"))),
                            New XElement(ns + "status", status),
                            New XElement(ns + "xMotivo", MotivoDFe(status)),
                            New XElement(ns + "protocolo", protocolo))
    End Function

    ''' <summary>
    ''' CNPJ or CPF of the issuer (emit) and of the recipient (dest).
    ''' </summary>
    Private Shared Function Participantes(infNFe As XElement) As List(Of String)
        Return infNFe.Elements().Where(Function(x) x.Name.LocalName = "emit" OrElse x.Name.LocalName = "dest") _
                     .SelectMany(Function(x) x.Elements()) _
                     .Where(Function(x) x.Name.LocalName = "CNPJ" OrElse x.Name.LocalName = "CPF") _
                     .Select(Function(x) x.Value.Trim()).ToList()
    End Function

    Private Function Armazenado(chave As String) As Boolean
        SyncLock armazenados
            Return armazenados.ContainsKey(chave)
        End SyncLock
    End Function

    Private Shared Function MotivoLote(status As String) As String
        Select Case status
            Case "101" : Return "Lote processado"
            Case "201" : Return "Identificação inválida"
            Case "301" : Return "Lista vazia"
            Case Else : Return "Aplicação desconhecida"
        End Select
    End Function

    Private Shared Function MotivoDFe(status As String) As String
        Select Case status
            Case "201" : Return "DF-e armazenado"
            Case "102" : Return "DF-e existente"
            Case "501" : Return "Tipo desconhecido"
            Case "503" : Return "Falha na estrutura XML"
            Case "301" : Return "Falta DF-e gerador"
            Case Else : Return "Nenhum participante autorizado"
        End Select
    End Function

End Class
