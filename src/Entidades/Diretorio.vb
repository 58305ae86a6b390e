Namespace Entidades
''' <summary>
''' One row of tb_diretorio: a watched folder.
''' </summary>
Public Class Diretorio
    Public Property id As Integer
    Public Property caminho As String
End Class
End Namespace
