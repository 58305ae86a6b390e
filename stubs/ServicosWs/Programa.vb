' Stand-in for the two outside SOAP services of EnviadorXML (the licence service LicencaWs.asmx and
' the receiving service RecebimentoDFe.asmx), which can't be had here. Runs with mono, listens on
' 127.0.0.1 only, on the port given as its argument; the program reaches it through
' http_proxy=http://127.0.0.1:PORT.
Module Programa

    Sub Main(args As String())
        Dim servidor As New Servidor(Integer.Parse(args(0)))
        servidor.Iniciar()
        Console.WriteLine("Serviços em 127.0.0.1:" & servidor.Porta)
        Threading.Thread.Sleep(Threading.Timeout.Infinite)
    End Sub

End Module
