' Persists the record of each sent file in tb_arquivo_enviado and reads it back. CriarRegistro
' inserts the full Envio, and Atualizar later rewrites only its send result and protocol by id.
' The two Obter overloads fetch one record by file hash, or a filtered list for a date range. Each
' method opens the inherited connection, closes it through Desconectar in Finally, and logs and
' then rethrows any error.
Imports System.Data.SQLite
Imports EnviadorXML.Entidades

Namespace Database
Public Class DbEnvio : Inherits DbBase

    ''' <summary>
    ''' Only resultado_envio and protocolo change. envio.id must hold the row id, for example as
    ''' filled by Obter, since CriarRegistro does not set it on the object.
    ''' </summary>
    Public Sub Atualizar(ByRef envio As Envio)
        Try
            conexao.Open()

            Dim cmd As New SQLiteCommand("UPDATE tb_arquivo_enviado SET resultado_envio = @resultado_envio, protocolo = @protocolo WHERE id = @id", conexao)
            With envio
                cmd.Parameters.Add("@resultado_envio", DbType.Int32).Value = .resultadoEnvio
                cmd.Parameters.Add("@protocolo", DbType.Int64).Value = .protocolo
                cmd.Parameters.Add("@id", DbType.Int32).Value = .id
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
    ''' Writes every field except id, which is not part of the insert; the enum fields are bound as
    ''' Int32 values.
    ''' </summary>
    Public Sub CriarRegistro(ByRef envio As Envio)
        Try
            conexao.Open()

            Dim cmd As New SQLiteCommand("INSERT INTO tb_arquivo_enviado (codigo_hash, caminho, caminho_movido, data_hora_envio, resultado_envio, protocolo, resultado_processamento, configuracao_id) VALUES (@codigo_hash, @caminho, @caminho_movido, @data_hora_envio, @resultado_envio, @protocolo, @resultado_processamento, @configuracao_id)", conexao)
            With envio
                cmd.Parameters.Add("@codigo_hash", DbType.Int32).Value = .codHash
                cmd.Parameters.Add("@caminho", DbType.String).Value = .caminho
                cmd.Parameters.Add("@caminho_movido", DbType.String).Value = .caminhoMovido
                cmd.Parameters.Add("@data_hora_envio", DbType.DateTime).Value = .dataHoraEnvio
                cmd.Parameters.Add("@resultado_envio", DbType.Int32).Value = .resultadoEnvio
                cmd.Parameters.Add("@protocolo", DbType.Int64).Value = .protocolo
                cmd.Parameters.Add("@resultado_processamento", DbType.Int32).Value = .resultadoProcessamento
                cmd.Parameters.Add("@configuracao_id", DbType.Int32).Value = .configuracaoId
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
    ''' Returns an empty Envio with id 0 when no row has this hash; when several rows match, only
    ''' the first one read is used.
    ''' </summary>
    Public Function Obter(codigoHash As Integer) As Envio
        Dim envio As New Envio

        Dim cmd As SQLiteCommand
        Dim rd As SQLiteDataReader
        Try
            conexao.Open()

            cmd = New SQLiteCommand("SELECT * FROM tb_arquivo_enviado WHERE codigo_hash = @codigo_hash", conexao)
            cmd.Parameters.Add("@codigo_hash", DbType.Int32).Value = codigoHash
            rd = cmd.ExecuteReader()

            If rd.Read() Then
                ' caminhoMovido and protocolo are not read here, so they keep their defaults on
                ' the returned object.
                envio = New Envio() With {
                    .caminho = CStr(rd("caminho")),
                    .codHash = codigoHash,
                    .dataHoraEnvio = CDate(rd("data_hora_envio")),
                    .id = CInt(rd("id")),
                    .resultadoProcessamento = CInt(rd("resultado_processamento")),
                    .resultadoEnvio = CInt(rd("resultado_envio")),
                    .configuracaoId = CInt(rd("configuracao_id"))
                                                                    }
            End If
            rd.Close()

            conexao.Close()
        Catch ex As Exception
            log.GravarEx(ex)
            Throw ex
        Finally
            Desconectar()
        End Try

        Return envio
    End Function

    ''' <summary>
    ''' d1 and d2 bound both ends of an inclusive BETWEEN on data_hora_envio. An idConf of zero or
    ''' less, an empty texto and a status of 0 each leave their filter off.
    ''' </summary>
    Public Function Obter(ByRef idConf As Integer, d1 As Date, d2 As Date, texto As String, status As Integer) As List(Of Envio)

        Dim lstEnvios As New List(Of Envio)

        Dim cmd As SQLiteCommand
        Dim rd As SQLiteDataReader
        Dim cmdSql As String = "SELECT * FROM tb_arquivo_enviado WHERE data_hora_envio BETWEEN @d1 AND @d2"
        Try
            conexao.Open()
            cmd = New SQLiteCommand(conexao)
            With cmd
                .Parameters.Add("@d1", DbType.DateTime).Value = d1
                .Parameters.Add("@d2", DbType.DateTime).Value = d2
                If idConf > 0 Then
                    cmdSql += " AND configuracao_id = @configuracao_id"
                    .Parameters.Add("@configuracao_id", DbType.Int32).Value = idConf
                End If
                If texto <> "" Then
                    cmdSql += " AND caminho LIKE @caminho"
                    ' The % wildcards on both sides make this a substring match anywhere in the
                    ' path, so texto "nota" matches "C:\xml\nota1.xml".
                    .Parameters.Add("@caminho", DbType.String).Value = "%" & texto & "%"
                End If
                If status <> 0 Then
                    ' A status of 1 keeps rows whose processing result is DFeArmazenado,
                    ' DFeSubstituido or DFeExistente. Any other nonzero value, such as 2, keeps
                    ' every other result.
                    cmdSql += " AND resultado_processamento " + If(status = 1, "IN", "NOT IN") + " (@a, @b, @c)"
                    .Parameters.Add("@a", DbType.Int32).Value = Util.ResultadoProcessamentoDFe.DFeArmazenado
                    .Parameters.Add("@b", DbType.Int32).Value = Util.ResultadoProcessamentoDFe.DFeSubstituido
                    .Parameters.Add("@c", DbType.Int32).Value = Util.ResultadoProcessamentoDFe.DFeExistente
                End If
                .CommandText = cmdSql
                rd = .ExecuteReader()
            End With

            ' Unlike the single-row Obter, this also reads caminho_movido; protocolo is still not
            ' loaded.
            While rd.Read()
                lstEnvios.Add(New Envio With {
                .caminho = CStr(rd("caminho")),
                .caminhoMovido = CStr(rd("caminho_movido")),
                .codHash = CInt(rd("codigo_hash")),
                .dataHoraEnvio = CDate(rd("data_hora_envio")),
                .id = CInt(rd("id")),
                .resultadoProcessamento = CInt(rd("resultado_processamento")),
                .resultadoEnvio = CInt(rd("resultado_envio")),
                .configuracaoId = CInt(rd("configuracao_id"))
                              })
            End While
            rd.Close()
            conexao.Close()
        Catch ex As Exception
            log.GravarEx(ex)
            Throw ex
        Finally
            Desconectar()
        End Try

        Return lstEnvios
    End Function
End Class
End Namespace
