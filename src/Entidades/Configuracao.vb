Namespace Entidades
''' <summary>
''' One row of tb_configuracao: a licence (CPF/CNPJ and its key) and the folders it watches.
''' </summary>
Public Class Configuracao
    Public Property id As Integer
    Public Property cpfCnpj As String
    Public Property chave As String
    Public Property codWs As Integer
    Public Property ativa As Boolean
    Public Property moverArquivos As Boolean
    Public Property diretorios As List(Of Diretorio)
End Class
End Namespace
