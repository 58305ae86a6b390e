' Stand-in for the web server of the two outside SOAP services (SOAP 1.1, document/literal wrapped):
' reads each HTTP request from a loopback socket, proxy form included ("POST http://host/Path.asmx"),
' and routes it by path to LicencaServico or RecebimentoServico.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Public Class Servidor

    Public Shared ReadOnly Soap As XNamespace = "http://schemas.xmlsoap.org/soap/envelope/"
    Public Shared ReadOnly Ns As XNamespace = "http://servicodfe.example/"

    Private ReadOnly ouvinte As TcpListener
    Private ReadOnly recebimento As New RecebimentoServico

    ''' <summary>
    ''' Port 0 takes a free one; Porta tells which once started.
    ''' </summary>
    Public Sub New(porta As Integer)
        ouvinte = New TcpListener(IPAddress.Loopback, porta)
    End Sub

    Public ReadOnly Property Porta As Integer
        Get
            Return CType(ouvinte.LocalEndpoint, IPEndPoint).Port
        End Get
    End Property

    Public Sub Iniciar()
        ouvinte.Start()
        Dim laco As New Threading.Thread(Sub()
                                             While True
                                                 Dim cliente As TcpClient = ouvinte.AcceptTcpClient()
                                                 Threading.ThreadPool.QueueUserWorkItem(Sub() Atender(cliente))
                                             End While
                                         End Sub)
        laco.IsBackground = True
        laco.Start()
    End Sub

    Private Sub Atender(cliente As TcpClient)
        Using cliente
            Try
                Responder(cliente.GetStream())
            Catch ex As IO.IOException
                ' The client went away in the middle of the exchange.
            End Try
        End Using
    End Sub

    Private Sub Responder(fluxo As NetworkStream)
        Dim linhas As String() = LerCabecalho(fluxo).Split({vbCrLf}, StringSplitOptions.None)
        ' A connection that only checks the port sends nothing.
        If linhas(0).Split(" "c).Length < 2 Then Return
        Dim caminho As String = New Uri(New Uri("http://localhost/"), linhas(0).Split(" "c)(1)).AbsolutePath
        Dim tamanho As Integer = 0
        For Each linha As String In linhas.Skip(1)
            Dim partes As String() = linha.Split({":"c}, 2)
            If partes.Length < 2 Then Continue For
            Dim nome As String = partes(0).Trim().ToLowerInvariant()
            ' Only a Content-Length body is read. A chunked request therefore gets an empty body
            ' and a SOAP fault here, unlike an HTTP/1.1 server, which must accept chunked transfer
            ' coding.
            If nome = "content-length" Then tamanho = Integer.Parse(partes(1).Trim())
            If nome = "expect" AndAlso partes(1).Trim().ToLowerInvariant() = "100-continue" Then
                Escrever(fluxo, "HTTP/1.1 100 Continue" & vbCrLf & vbCrLf)
            End If
        Next
        Dim corpo(tamanho - 1) As Byte
        Dim lidos As Integer = 0
        While lidos < tamanho
            Dim n As Integer = fluxo.Read(corpo, lidos, tamanho - lidos)
            If n = 0 Then Exit While
            lidos += n
        End While

        Dim situacao As String = "200 OK"
        Dim resposta As XElement
        Try
            Dim operacao As XElement = XDocument.Parse(Encoding.UTF8.GetString(corpo, 0, lidos)).Root.Element(Soap + "Body").Elements().First()
            Select Case caminho.ToLowerInvariant()
                Case "/licencaws.asmx"
                    resposta = LicencaServico.Responder(operacao)
                Case "/recebimentodfe.asmx"
                    resposta = recebimento.Responder(operacao)
                Case Else
                    Throw New InvalidOperationException("Serviço desconhecido: " & caminho)
            End Select
        Catch ex As Exception
            situacao = "500 Internal Server Error"
            resposta = New XElement(Soap + "Fault", New XElement("faultcode", "soap:Server"), New XElement("faultstring", ex.Message))
        End Try

        Dim xml As Byte() = Encoding.UTF8.GetBytes(New XElement(Soap + "Envelope", New XAttribute(XNamespace.Xmlns + "soap", Soap), New XElement(Soap + "Body", resposta)).ToString(SaveOptions.DisableFormatting))
        Escrever(fluxo, "HTTP/1.1 " & situacao & vbCrLf & "Content-Type: text/xml; charset=utf-8" & vbCrLf & "Content-Length: " & xml.Length & vbCrLf & "Connection: close" & vbCrLf & vbCrLf)
        fluxo.Write(xml, 0, xml.Length)
    End Sub

    ''' <summary>
    ''' The request line and headers, up to the blank line.
    ''' </summary>
    Private Shared Function LerCabecalho(fluxo As NetworkStream) As String
        Dim lido As New List(Of Byte)
        While lido.Count < 4 OrElse Not (lido(lido.Count - 4) = 13 AndAlso lido(lido.Count - 3) = 10 AndAlso lido(lido.Count - 2) = 13 AndAlso lido(lido.Count - 1) = 10)
            Dim b As Integer = fluxo.ReadByte()
            If b < 0 Then Exit While
            lido.Add(CByte(b))
        End While
        Return Encoding.ASCII.GetString(lido.ToArray()).TrimEnd()
    End Function

    Private Shared Sub Escrever(fluxo As NetworkStream, texto As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(texto)
        fluxo.Write(bytes, 0, bytes.Length)
    End Sub

End Class
