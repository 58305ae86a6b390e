' Holds one row of tb_arquivo_enviado as DbEnvio writes and reads it, with the send and processing
' results kept as their enum types.
Namespace Entidades
Public Class Envio
    Public Property id As Integer
    Public Property codHash As Integer
    Public Property caminho As String
    Public Property caminhoMovido As String
    Public Property dataHoraEnvio As DateTime
    Public Property resultadoEnvio As wsRecebimento.statusRecebimento
    Public Property resultadoProcessamento As Util.ResultadoProcessamentoDFe
    Public Property protocolo As String
    Public Property configuracaoId As Integer
End Class
End Namespace
