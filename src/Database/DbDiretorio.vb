' Stores, lists and deletes directory paths linked to configurations in tb_diretorio. As in the
' other data classes, each method opens the inherited connection and closes it through Desconectar
' in Finally. Salvar differs from the rest by logging a failure and returning falhaConsulta
' instead of rethrowing.
Imports System.Data.SQLite
Imports EnviadorXML.Entidades

Namespace Database
Public Class DbDiretorio : Inherits DbBase

    ''' <summary>
    ''' Deletes by row id; an id with no row deletes nothing and raises no error.
    ''' </summary>
    Public Sub Excluir(idDiretorio As Integer)
        Try
            conexao.Open()

            Dim cmd As New SQLiteCommand("DELETE FROM tb_diretorio WHERE id = @id", conexao)
            With cmd
                .Parameters.Add("@id", DbType.Int32).Value = idDiretorio
            End With

            cmd.ExecuteNonQuery()

            conexao.Close()
        Catch ex As Exception
            log.GravarEx(ex)
            Throw ex
        Finally
            Desconectar()
        End Try
    End Sub

    ''' <summary>
    ''' The duplicate check matches the path alone, not configuracaoId, so a path already stored for
    ''' any configuration returns registroExistente and is not inserted again.
    ''' </summary>
    Public Function Salvar(configuracaoId As Integer, ByRef diretorio As String) As SByte
        Try
            conexao.Open()

            Dim chk As New SQLiteCommand("SELECT 1 FROM tb_diretorio WHERE diretorio = @diretorio", conexao)
            With chk
                .Parameters.Add("@diretorio", DbType.String).Value = diretorio
            End With
            Dim rd As SQLiteDataReader = chk.ExecuteReader()
            If rd.HasRows Then Salvar = registroExistente
            rd.Close()

            If Salvar <> registroExistente Then
                Dim cmd As New SQLiteCommand("INSERT INTO tb_diretorio (id_configuracao, diretorio, ativo) VALUES (@id_configuracao, @diretorio, @ativo)", conexao)
                With cmd
                    .Parameters.Add("@id_configuracao", DbType.Int32).Value = configuracaoId
                    .Parameters.Add("@diretorio", DbType.String).Value = diretorio
                    ' New directories are always stored as active.
                    .Parameters.Add("@ativo", DbType.Boolean).Value = True
                    .ExecuteNonQuery()
                End With
                Salvar = registroCriado
            End If

            conexao.Close()
        Catch ex As Exception
            ' Unlike Gravar in DbConfiguracao, the exception is not rethrown here, so callers must
            ' test the return value for falhaConsulta (-2).
            Salvar = falhaConsulta
            log.GravarEx(ex)
        Finally
            Desconectar()
        End Try
    End Function

    ''' <summary>
    ''' An idConf of zero or less lists the directories of every configuration; only id and path are
    ''' read, not id_configuracao or ativo.
    ''' </summary>
    Public Function Obter(Optional idConf As Integer = 0) As List(Of Diretorio)

        Dim lstPaths As New List(Of Diretorio)

        Dim rd As SQLiteDataReader
        Dim cmdSql As String = "SELECT id, diretorio FROM tb_diretorio"
        Try
            conexao.Open()

            Dim cmd As New SQLiteCommand(conexao)
            If idConf > 0 Then
                cmdSql += " WHERE id_configuracao = @id_configuracao"
                cmd.Parameters.Add("@id_configuracao", DbType.Int32).Value = idConf
            End If

            With cmd
                .CommandText = cmdSql
                rd = .ExecuteReader()
            End With

            While rd.Read()
                lstPaths.Add(New Diretorio With {
                    .caminho = CStr(rd("diretorio")),
                    .id = CInt(rd("id"))
                                                 })
            End While
            rd.Close()

        Catch ex As Exception
            log.GravarEx(ex)
            Throw ex
        Finally
            Desconectar()
        End Try

        Return lstPaths
    End Function
End Class
End Namespace
