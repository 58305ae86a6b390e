' Base for the SQLite data classes: each instance owns one connection to db.sqlite in the
' application folder, a logger, shared result codes, and Desconectar, which closes the connection
' only when open.
Imports System.Data.SQLite

Namespace Database
Public Class DbBase
    Public Shared Property registroCriado As SByte = 1
    Public Shared Property registroExistente As SByte = -1
    Public Shared Property falhaConsulta As SByte = -2

    Protected conexao As New SQLiteConnection("Data Source=" & Util.Globais.AppDir & "\db.sqlite;Version=3;New=False;Compress=True;")
    Protected log As New Util.Log

    Public Sub Desconectar()
        If conexao IsNot Nothing AndAlso conexao.State <> ConnectionState.Closed Then
            conexao.Close()
        End If
    End Sub
End Class
End Namespace
