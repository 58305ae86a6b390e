' Windows form for browsing the text log files in either the failure or the event log directory.
' The files are listed in a combo box, and the chosen file's content is shown in a text box.
' Loading the form or toggling the radio buttons rebuilds the list. Selecting a file or clicking
' reload reads it again. The semLog flag, set while listing, tells the display step that the combo
' holds only a placeholder message instead of a path.
Imports System.IO
Imports EnviadorXML.Util

Public Class Log

#Region "Propriedades"

    Private semLog As Boolean

#End Region

#Region "Eventos"

    Private Sub Log_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        rdbLogFalha.Checked = True
        listarArquivosLog()
    End Sub

    Private Sub cbbArquivosLog_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbbArquivosLog.SelectedIndexChanged
        exibirLog()
    End Sub

    Private Sub btnRecarregar_Click(sender As Object, e As EventArgs) Handles btnRecarregar.Click
        exibirLog()
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both when this button is checked and when it is unchecked, so switching
    ''' in either direction rebuilds the list.
    ''' </summary>
    Private Sub rdbLogEventos_CheckedChanged(sender As Object, e As EventArgs) Handles rdbLogEventos.CheckedChanged
        txtTextoLog.Text = ""
        listarArquivosLog()
    End Sub

#End Region

#Region "Métodos"

    Private Sub listarArquivosLog()

        Dim arquivosLog As String()
        Dim diretorioLog As String
        arquivosLog = Nothing

        diretorioLog = If(rdbLogFalha.Checked, Globais.DiretorioLogFalha, Globais.DiretorioLogEvento)

        If Directory.Exists(diretorioLog) Then
            ' Subfolders are searched as well, and each entry is a full path.
            arquivosLog = Directory.GetFiles(diretorioLog, "*.txt", SearchOption.AllDirectories)
        End If

        cbbArquivosLog.Items.Clear()

        If IsNothing(arquivosLog) OrElse arquivosLog.Count = 0 Then
            arquivosLog = {"Nenhum arquivo de log para exibir...."}
            cbbArquivosLog.Enabled = False
            semLog = True
        Else
            semLog = False
            cbbArquivosLog.Enabled = True
        End If

        For Each arquivoLog As String In arquivosLog
            cbbArquivosLog.Items.Add(arquivoLog)
        Next

        ' The previous Clear reset the selection, so this always raises SelectedIndexChanged and
        ' displays the last file. With only the placeholder, index 0 is chosen and exibirLog just
        ' clears the text.
        cbbArquivosLog.SelectedIndex = cbbArquivosLog.Items.Count - 1

    End Sub

    Private Sub exibirLog()
        Try
            If semLog Then
                txtTextoLog.Text = ""
                Exit Sub
            End If

            ' The combo's text is the full path that GetFiles returned.
            If File.Exists(cbbArquivosLog.Text) Then
                Dim leitor As New StreamReader(cbbArquivosLog.Text)
                txtTextoLog.Text = leitor.ReadToEnd
                leitor.Close()
                leitor.Dispose()
            Else
                MessageBox.Show("O arquivo de log não foi encontrado...", "Mensagem do Enviador XML")
            End If
        Catch ex As Exception
            MessageBox.Show("Houve uma falha ao tentar ler o log...", "Mensagem do Enviador XML")
        End Try
    End Sub

#End Region


End Class
