' Reads and writes rows of tb_configuracao through the inherited connection. Every method opens
' the connection first and relies on Desconectar in its Finally block, so the connection is closed
' even when a command fails. Errors are logged and then rethrown to the caller. Gravar inserts
' only when no row has the same cpf_cnpj, and Obter builds its WHERE clause from whichever
' optional filters are set.
Imports System.Data.SQLite
Imports EnviadorXML.Entidades

Namespace Database
Public Class DbConfiguracao : Inherits DbBase

    ''' <summary>
    ''' Sets the ativa flag for one configuration; an id that matches no row changes nothing and
    ''' raises no error.
    ''' </summary>
    Public Sub AtivarDesativar(idConf As Integer, ativar As Boolean)
        Try
            conexao.Open()

            Dim cmd As New SQLiteCommand("UPDATE tb_configuracao SET ativa = @ativa WHERE id = @id", conexao)
            With cmd
                .Parameters.Add("@ativa", DbType.Boolean).Value = ativar
                .Parameters.Add("@id", DbType.Int32).Value = idConf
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

    Public Sub AlterarParametroMoverArquivos(idConf As Integer, mover As Boolean)
        Try
            conexao.Open()

            Dim cmd As New SQLiteCommand("UPDATE tb_configuracao SET mover_arquivo = @mover_arquivo WHERE id = @id", conexao)
            With cmd
                .Parameters.Add("@mover_arquivo", DbType.Boolean).Value = mover
                .Parameters.Add("@id", DbType.Int32).Value = idConf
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
    ''' Returns registroCriado after inserting, or registroExistente when the cpf_cnpj is already
    ''' stored. On a query error it sets falhaConsulta, but the exception is then rethrown, so
    ''' callers see the exception rather than that code.
    ''' </summary>
    Public Function Gravar(ByRef config As Configuracao) As SByte
        Try
            conexao.Open()

            Dim chk As New SQLiteCommand("SELECT 1 FROM tb_configuracao WHERE cpf_cnpj = @cpf_cnpj", conexao)
            chk.Parameters.Add("@cpf_cnpj", DbType.String).Value = config.cpfCnpj
            Dim rd As SQLiteDataReader = chk.ExecuteReader()
            If rd.HasRows Then Gravar = registroExistente
            rd.Close()

            ' The function value starts at 0, so with no matching row 0 <> -1 holds and the insert
            ' runs; a match has already set -1, which skips it.
            If Gravar <> registroExistente Then
                Dim cmd As New SQLiteCommand("INSERT INTO tb_configuracao (cpf_cnpj, web_service, chave, ativa, mover_arquivo) VALUES (@cpf_cnpj, @web_service, @chave, @ativa, @mover_arquivo)", conexao)
                With config
                    cmd.Parameters.Add("@cpf_cnpj", DbType.String).Value = .cpfCnpj
                    cmd.Parameters.Add("@web_service", DbType.Int32).Value = .codWs
                    cmd.Parameters.Add("@chave", DbType.String).Value = .chave
                    cmd.Parameters.Add("@ativa", DbType.Boolean).Value = .ativa
                    cmd.Parameters.Add("@mover_arquivo", DbType.Boolean).Value = .moverArquivos
                End With
                cmd.ExecuteNonQuery()
                Gravar = registroCriado
            End If

            conexao.Close()
        Catch ex As Exception
            Gravar = falhaConsulta
            log.GravarEx(ex)
            Throw ex
        Finally
            Desconectar()
        End Try
    End Function

    ''' <summary>
    ''' Each filter is optional: apenasAtivas False, an empty cpfCnpj or an id of zero or less
    ''' leaves that column unfiltered, so calling with all defaults returns every row.
    ''' </summary>
    Public Function Obter(Optional apenasAtivas As Boolean = False, Optional ByRef cpfCnpj As String = "", Optional id As Integer = 0) As List(Of Configuracao)

        Dim lstConfs As New List(Of Configuracao)
        Dim cmdSql As String = "SELECT * FROM tb_configuracao"

        Dim rd As SQLiteDataReader

        Try
            conexao.Open()

            Dim cmd As New SQLiteCommand(conexao)
            With cmd
                If apenasAtivas Then
                    ' Each filter is appended with a leading AND; the Replace below turns only the
                    ' one directly after the table name into WHERE.
                    cmdSql += " AND ativa = @ativa"
                    .Parameters.Add("@ativa", DbType.Boolean).Value = apenasAtivas
                End If

                If cpfCnpj <> "" Then
                    cmdSql += " AND cpf_cnpj = @cpf_cnpj"
                    .Parameters.Add("@cpf_cnpj", DbType.String).Value = cpfCnpj
                End If

                If id > 0 Then
                    cmdSql += " AND id = @id"
                    .Parameters.Add("@id", DbType.Int32).Value = id
                End If
                ' Example: apenasAtivas True and id 5 give "SELECT * FROM tb_configuracao AND
                ' ativa = @ativa AND id = @id", which becomes "... tb_configuracao WHERE ativa =
                ' @ativa AND id = @id"; with no filters the text has no AND and is left unchanged.
                .CommandText = cmdSql.Replace("tb_configuracao AND", "tb_configuracao WHERE")

                rd = .ExecuteReader()
            End With

            While rd.Read()
                lstConfs.Add(New Configuracao With {
                    .id = CInt(rd("id")),
                    .cpfCnpj = CStr(rd("cpf_cnpj")),
                    .chave = CStr(rd("chave")),
                    .codWs = CInt(rd("web_service")),
                    .ativa = CBool(rd("ativa")),
                    .moverArquivos = CBool(rd("mover_arquivo"))
                                                                   })
            End While
            rd.Close()

        Catch ex As Exception
            log.GravarEx(ex)
            Throw ex
        Finally
            Desconectar()
        End Try

        Return lstConfs
    End Function
End Class
End Namespace
