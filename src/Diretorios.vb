' Lets the user pick a folder, validate it and save it for the CPF/CNPJ configuration chosen in a
' combo box, then lists every saved folder in a grid where rows can be deleted. The configurations
' are loaded once into a list whose order matches the combo box items, so the selected index of
' cbbConfiguracao doubles as an index into that list. Saving, searching and deleting all go
' through DbDiretorio, and after a save the grid is refreshed by searching again.
Imports EnviadorXML.Entidades
Imports EnviadorXML.Database
Imports EnviadorXML.Util
Imports System.Text.RegularExpressions
Imports System.IO

Public Class Diretorios
    ''' <summary>
    ''' Filled by ObterConfiguracoes in the same order as the cbbConfiguracao items; the index of
    ''' the selected item is used directly as an index into this list.
    ''' </summary>
    Private configuracoes As List(Of Configuracao)
    Private log As New Util.Log

    Private Sub Diretorios_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Configurations must be loaded first, because pesquisar loops over this list.
        ObterConfiguracoes()
        pesquisar()
        txtDiretorio.Text = ""
    End Sub

    Private Sub txtDiretorio_Click(sender As Object, e As EventArgs) Handles txtDiretorio.Click
        selecionarDiretorio()
    End Sub

    Private Sub txtDiretorio_Leave(sender As Object, e As EventArgs) Handles txtDiretorio.Leave
        verificarDiretorio()
    End Sub

    Private Sub btnSalvarDiretorio_Click(sender As Object, e As EventArgs) Handles btnSalvarDiretorio.Click
        salvarDiretorio()
    End Sub

    Private Sub btnPesquisar_Click(sender As Object, e As EventArgs) Handles btnPesquisar.Click
        pesquisar()
    End Sub

    Private Sub verificarDiretorio()
        'verifica se o diretório não está contido na hierarquia do diretório de arquivos enviados
        Dim dbDir As New DbDiretorio
        Dim dir As Diretorio
        ' This is a plain, case-sensitive substring test, so the path is rejected if the
        ' sent-files directory text appears anywhere inside it.
        If txtDiretorio.Text.Contains(Globais.DiretorioArquivosEnviados) Then
            MessageBox.Show("Este diretório não pode ser configurado, pois está na hierarquia do diretório de destino dos arquivos enviados...", "Mensagem do Enviador XML")
            txtDiretorio.Text = ""
        Else
            ' With nothing selected, id 0 is queried. Paths are compared by exact string equality,
            ' so a difference only in letter case or a trailing separator is not caught here.
            For Each dir In dbDir.Obter(If(cbbConfiguracao.SelectedIndex >= 0, configuracoes(cbbConfiguracao.SelectedIndex).id, 0))
                If dir.caminho = txtDiretorio.Text Then
                    MessageBox.Show("Este diretório já está configurado para ser monitorado.", "Mensagem do Enviador XML")
                    txtDiretorio.Text = ""
                    Exit For
                End If
            Next
        End If
    End Sub

    Private Sub ObterConfiguracoes()
        Dim dbConf As New DbConfiguracao
        Try
            configuracoes = dbConf.Obter(True, "", 0)
            cbbConfiguracao.Items.Clear()
            cbbPesquisaConfiguracoes.Items.Clear()

            cbbPesquisaConfiguracoes.Items.Add("Todos")
            For Each conf In configuracoes
                cbbConfiguracao.Items.Add(Formatacao.FormatarCpfCnpj(conf.cpfCnpj))
                cbbPesquisaConfiguracoes.Items.Add(Formatacao.FormatarCpfCnpj(conf.cpfCnpj))
            Next
            ' If no configuration was returned, setting index 0 on the empty combo throws, and the
            ' exception is logged and reported below.
            cbbConfiguracao.SelectedIndex = 0
            cbbPesquisaConfiguracoes.SelectedIndex = 0
        Catch ex As Exception
            log.GravarEx(ex, "", "")
            MessageBox.Show("Houve uma falha ao obter as configurações!", "Mensagem do Enviador XML")
        End Try
    End Sub

    Private Sub selecionarDiretorio()
        If fbd1.ShowDialog = DialogResult.OK Then
            txtDiretorio.Text = fbd1.SelectedPath
            Return
        End If
        ' Cancelling the dialog clears any earlier path instead of keeping it.
        txtDiretorio.Text = ""
    End Sub

    Private Sub salvarDiretorio()
        'valida informações
        If txtDiretorio.Text = "" Then
            MessageBox.Show("Selecione um diretório!", "Mensagem do Enviador XML")
            Return
        End If
        ' Rejects the path if it contains even one of the characters the platform reports as
        ' invalid in paths.
        If Path.GetInvalidPathChars().Intersect(txtDiretorio.Text.ToList).Count > 0 Then
            MessageBox.Show("O caminho informado é inválido...", "Mensagem do Enviador XML")
            Return
        End If
        If Not Directory.Exists(txtDiretorio.Text) Then
            MessageBox.Show("O caminho informado não existe...", "Mensagem do Enviador XML")
            Return
        End If
        If cbbConfiguracao.SelectedIndex < 0 Then
            MessageBox.Show("Selecione um CPF/CNPJ!", "Mensagem do Enviador XML")
            Return
        End If

        Dim dbDir As New DbDiretorio
        ' Only the two DbBase codes checked below count as failures; any other return value is
        ' treated as a successful save.
        Dim ret = dbDir.Salvar(configuracoes(cbbConfiguracao.SelectedIndex).id, txtDiretorio.Text)
        If ret = DbBase.registroExistente Then
            MessageBox.Show("Este diretório já está configurado para este CPF/CNPJ...", "Mensagem do Enviador XML")
            Return
        End If
        If ret = DbBase.falhaConsulta Then
            MessageBox.Show("Houve uma falha ao salvar o diretório...", "Mensagem do Enviador XML")
            Return
        End If
        MessageBox.Show("Diretório salvo com sucesso...", "Mensagem do Enviador XML")
        pesquisar()
    End Sub

    Private Sub pesquisar()
        Dim dbDir As New DbDiretorio, confs As New List(Of Entidades.Configuracao)
        Try
            Dim selectItem = Regex.Replace(cbbPesquisaConfiguracoes.Text, "[^0-9]", "")
            For Each conf In configuracoes
                If selectItem = "" OrElse selectItem = conf.cpfCnpj Then
                    ' Stores the folder list on the shared configuration object itself, replacing
                    ' whatever a previous search left there.
                    conf.diretorios = dbDir.Obter(conf.id)
                    confs.Add(conf)
                End If
            Next
            PopularDgv(confs)
        Catch ex As Exception
            log.GravarEx(ex, "", "")
            MessageBox.Show("Houve uma falha ao buscar a lista de diretórios configurados...")
        End Try
    End Sub

    Private Sub PopularDgv(configs As List(Of Entidades.Configuracao))
        dgvDiretorios.Rows.Clear()
        For Each conf In configs
            For Each dir As Diretorio In conf.diretorios
                ' The id goes in the first column because DgvClick reads it back from Cells(0) to
                ' delete the row.
                dgvDiretorios.Rows.Add({dir.id, Formatacao.FormatarCpfCnpj(conf.cpfCnpj), dir.caminho, If(conf.moverArquivos, "Sim", "Não")})
            Next
        Next
    End Sub

    Private Sub dgvDiretorios_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvDiretorios.CellClick
        DgvClick(e)
    End Sub

    Private Sub DgvClick(e As DataGridViewCellEventArgs)
        ' A click on the column header gives a row index of -1 and is ignored.
        If e.RowIndex < 0 Then Return

        If dgvDiretorios.Columns(e.ColumnIndex).Name = "excluir" Then
            Dim dbDir As New DbDiretorio
            If MessageBox.Show("O diretório deixará de ser monitorado a partir da próxima verificação." & vbNewLine &
                               "Tem certeza que deseja excluir?", "Mensagem do Enviador XML", MessageBoxButtons.YesNo) = DialogResult.Yes Then
                Try
                    dbDir.Excluir(CInt(dgvDiretorios.Rows(e.RowIndex).Cells(0).Value))
                    MessageBox.Show("Diretório excluído da lista de monitoramento... As alterações entrarão em efeito a partir da próxima verificação.", "Mensagem do Enviador XML")
                    ' Only the clicked row is removed, with no new query, so the grid stays in
                    ' step without a full search.
                    dgvDiretorios.Rows.RemoveAt(e.RowIndex)
                Catch ex As Exception
                    log.GravarEx(ex, "", "")
                    MessageBox.Show("Houve uma falha ao tentar excluir o diretório...", "Mensagem do Enviador XML")
                End Try
            End If
        End If
    End Sub

    Private Sub btnEncerrarSistema_Click(sender As Object, e As EventArgs) Handles btnEncerrarSistema.Click
        ' Ends the whole process with exit code 0, not only this form.
        Environment.Exit(0)
    End Sub
End Class
