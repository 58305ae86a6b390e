Imports System.Reflection
Imports EnviadorXML.Database
Imports EnviadorXML.Entidades
Imports EnviadorXML.Util

''' <summary>
''' Jobs 1 and 7 to 10: the start, sending, the history search and grid, and the window.
''' </summary>
Public Class PrincipalTests : Inherits Ambiente

    ''' <summary>
    ''' Shows Principal behind the licence check: the validated licences are already loaded, so the
    ''' start's IniciarEnvio finds a reading under way and Load goes on to the search.
    ''' </summary>
    Private Sub Abrir(principal As Principal, ParamArray licencas As Configuracao())
        ' Licences go into the shared list before Show so Load sees them; a caller that ran
        ' VerificarDiretorio first gets its records in the grid.
        Globais.Configuracoes.AddRange(licencas)
        principal.Show()
        Assert.That(mensagens, Has.Member("Ainda há leituras em andamento... Aguarde!"))
    End Sub

    Private Shared Function Linha(principal As Principal, arquivo As String) As Integer
        ' Matches on the file name alone, and Single throws when no row or more than one row
        ' matches, so file names must be unique within a test.
        Return principal.dgvDocs.Rows.Cast(Of DataGridViewRow).Single(Function(r) Path.GetFileName(CStr(r.Cells("arquivo").Value)) = arquivo).Index
    End Function

    <Test>
    Public Sub Inicio_verifica_o_ambiente_e_para_na_verificacao_das_licencas()
        ' Copies the built program, its libraries and its config into the test folder so the run
        ' writes its logs under that folder.
        For Each arquivo As String In Directory.GetFiles(TestContext.CurrentContext.TestDirectory)
            If arquivo.EndsWith(".dll") OrElse arquivo.EndsWith(".config") OrElse arquivo.EndsWith("EnviadorXML.exe") Then
                File.Copy(arquivo, Path.Combine(pasta, Path.GetFileName(arquivo)))
            End If
        Next
        Dim eventos As String = Path.Combine(pasta, "Log", "Eventos", Now.ToString("yyyyMMdd") & ".txt")

        ' Runs the executable under mono without the shell, so HasExited and Kill act on that
        ' process.
        Using programa As Process = Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(pasta, "EnviadorXML.exe") & """") With {.UseShellExecute = False})
            Dim limite As Date = Now.AddSeconds(60)
            ' Polls every 200 ms for at most 60 seconds until the licence-loaded line appears in
            ' the log.
            While Now < limite AndAlso Not (File.Exists(eventos) AndAlso File.ReadAllText(eventos).Contains("Licenças carregadas com sucesso..."))
                Threading.Thread.Sleep(200)
            End While
            ' The extra half second lets an exit that follows the log line show up in HasExited
            ' before the check.
            Threading.Thread.Sleep(500)
            ' Still running means the program is waiting on the licence message; it is killed
            ' before asserting so it never outlives the test.
            Dim aguardando As Boolean = Not programa.HasExited
            If aguardando Then programa.Kill()
            Assert.That(aguardando, Iz.True, "o programa deve aguardar a resposta à mensagem de licenças")
        End Using
        Assert.That(File.ReadAllText(eventos), Does.Contain("Versão do .NET localizada...").And.Contain("As preferências foram carregadas...").And.Contain("Licenças carregadas com sucesso..."))
    End Sub

    <Test>
    Public Sub VerificarDiretorio_envia_registra_e_move_cada_xml()
        IniciarServicos()
        Dim licenca = GravarLicenca("12345678000199")
        Dim monitorada As String = Path.Combine(pasta, "xml")
        Directory.CreateDirectory(Path.Combine(monitorada, "sub"))
        ' repetida.xml holds the same note as nota.xml and is expected as already existing, so the
        ' file in the root must be sent before the one in sub.
        Dim nota As String = NFe("12345678000199", "98765432100")
        File.WriteAllText(Path.Combine(monitorada, "nota.xml"), nota)
        ' Neither participant matches the licence, so the service answers that no participant is
        ' authorised.
        File.WriteAllText(Path.Combine(monitorada, "outra.xml"), NFe("11111111000111", "22222222000122"))
        File.WriteAllText(Path.Combine(monitorada, "texto.xml"), "isto não é XML")
        File.WriteAllText(Path.Combine(monitorada, "sub", "repetida.xml"), nota)

        Using principal As New Principal
            principal.VerificarDiretorio(licenca, monitorada)
        End Using

        ' Today to tomorrow, empty text and zero status; keying by file name makes ToDictionary
        ' throw if any file produced two records.
        Dim envios = New DbEnvio().Obter(licenca.id, Today, Today.AddDays(1), "", 0).ToDictionary(Function(e) Path.GetFileName(e.caminho))
        Dim esperados As New Dictionary(Of String, ResultadoProcessamentoDFe) From {
            {"nota.xml", ResultadoProcessamentoDFe.DFeArmazenado},
            {"outra.xml", ResultadoProcessamentoDFe.ParticipantesSemAutorizacao},
            {"texto.xml", ResultadoProcessamentoDFe.FalhaEstruturaXML},
            {"repetida.xml", ResultadoProcessamentoDFe.DFeExistente}}
        ' Folder names are compared character for character, including the trailing space of the
        ' existing-DF-e folder.
        Dim pastas As New Dictionary(Of String, String) From {
            {"nota.xml", "DF-e armazenado"}, {"outra.xml", "Nenhum participante autorizado"},
            {"texto.xml", "Falha de leitura"}, {"repetida.xml", "DF-e existente "}}
        Assert.That(envios.Keys, Iz.EquivalentTo(esperados.Keys))
        For Each arquivo As String In esperados.Keys
            Assert.That(envios(arquivo).resultadoProcessamento, Iz.EqualTo(esperados(arquivo)), arquivo)
            ' For example nota.xml must land under the sent-files root, then 12345678000199, then
            ' today's yyyyMMdd folder, then DF-e armazenado.
            Dim destino As String = Path.Combine(Globais.DiretorioArquivosEnviados, "12345678000199", Now.ToString("yyyyMMdd"), pastas(arquivo), arquivo)
            Assert.That(envios(arquivo).caminhoMovido, Iz.EqualTo(destino), arquivo)
            Assert.That(File.Exists(destino), Iz.True, arquivo)
        Next
        ' Every XML file, including the unreadable one and the one in sub, must have left the
        ' monitored tree.
        Assert.That(Directory.GetFiles(monitorada, "*.xml", SearchOption.AllDirectories), Iz.Empty)
        Using conexao As New Data.SQLite.SQLiteConnection("Data Source=" & Path.Combine(pasta, "db.sqlite"))
            conexao.Open()
            ' Reads the protocol straight from the SQLite table; the stored note must carry a
            ' positive protocol number.
            Dim protocolo = New Data.SQLite.SQLiteCommand("SELECT protocolo FROM tb_arquivo_enviado WHERE caminho LIKE '%nota.xml'", conexao).ExecuteScalar()
            Assert.That(CLng(protocolo), Iz.GreaterThan(0))
        End Using
    End Sub

    <Test>
    Public Sub Falta_do_DFe_gerador_deixa_o_arquivo_para_a_ultima_licenca()
        IniciarServicos()
        Dim primeira = GravarLicenca("12345678000199")
        Dim ultima = GravarLicenca("98765432100")
        ' Both licences go into the shared list in this order, which is what makes ultima the last
        ' one.
        Globais.Configuracoes.AddRange({primeira, ultima})
        Dim monitorada As String = Directory.CreateDirectory(Path.Combine(pasta, "xml")).FullName
        Dim evento As String = Path.Combine(monitorada, "evento.xml")
        ' Forty-four characters, the length of an NF-e access key, used in both the event Id and
        ' chNFe.
        Dim chave As String = New String("7"c, 44)
        File.WriteAllText(evento, "<procEventoNFe xmlns=""http://www.portalfiscal.inf.br/nfe""><evento><infEvento Id=""ID110111" & chave & "01""><chNFe>" & chave & "</chNFe></infEvento></evento></procEventoNFe>")

        Using principal As New Principal
            principal.VerificarDiretorio(primeira, monitorada)
            ' For a licence that is not the last, the event stays in place and nothing is
            ' recorded.
            Assert.That(File.Exists(evento), Iz.True)
            ' A licence id of 0 lists records of every licence, as the record found below through
            ' 0 carries ultima's id.
            Assert.That(New DbEnvio().Obter(0, Today, Today.AddDays(1), "", 0), Iz.Empty)

            principal.VerificarDiretorio(ultima, monitorada)
        End Using
        Dim envio = New DbEnvio().Obter(0, Today, Today.AddDays(1), "", 0).Single()
        Assert.That({envio.configuracaoId, envio.resultadoProcessamento}, Iz.EqualTo({ultima.id, ResultadoProcessamentoDFe.FaltaDFeGerador}))
        Assert.That(File.Exists(envio.caminhoMovido), Iz.True)
    End Sub

    <Test>
    Public Sub Lote_recusado_e_registrado_e_mostrado_pela_situacao_do_recebimento()
        IniciarServicos()
        Dim licenca = GravarLicenca("123")
        Dim monitorada As String = Directory.CreateDirectory(Path.Combine(pasta, "xml")).FullName
        File.WriteAllText(Path.Combine(monitorada, "nota.xml"), NFe("123", "98765432100"))

        Using principal As New Principal
            principal.VerificarDiretorio(licenca, monitorada)
            Abrir(principal, licenca)
            Dim linha = principal.dgvDocs.Rows(0)
            Assert.That(linha.Cells("descricaoStatusEnvio").Value, Iz.EqualTo("Identificação inválida"))
            Assert.That(File.Exists(CStr(linha.Cells("arquivoMovido").Value)), Iz.True)
            ' The refused batch goes into a folder named after the receiving status Item201, which
            ' GetEnumDescription returns as the bare name.
            Assert.That(CStr(linha.Cells("arquivoMovido").Value), Does.Contain("/Item201/"))
        End Using
    End Sub

    <Test>
    Public Sub Pesquisa_do_historico_filtra_por_licenca_datas_texto_e_situacao()
        Dim cnpj = GravarLicenca("12345678000199")
        Dim cpf = GravarLicenca("98765432100")
        Dim db As New DbEnvio
        ' Two records for the CNPJ dated now and one for the CPF dated two days back, so the
        ' opening search shows only the first two.
        For Each envio In {
            New Envio With {.caminho = "/xml/nota.xml", .dataHoraEnvio = Now, .configuracaoId = cnpj.id, .resultadoProcessamento = ResultadoProcessamentoDFe.DFeArmazenado},
            New Envio With {.caminho = "/xml/outra.xml", .dataHoraEnvio = Now, .configuracaoId = cnpj.id, .resultadoProcessamento = ResultadoProcessamentoDFe.ParticipantesSemAutorizacao},
            New Envio With {.caminho = "/xml/antiga.xml", .dataHoraEnvio = Now.AddDays(-2), .configuracaoId = cpf.id, .resultadoProcessamento = ResultadoProcessamentoDFe.DFeExistente}}
            envio.caminhoMovido = "/enviados" & envio.caminho
            envio.protocolo = "0"
            db.CriarRegistro(envio)
        Next

        Using principal As New Principal
            Abrir(principal, cnpj, cpf)
            Assert.That(principal.lblQuantidadeArquivos.Text, Iz.EqualTo("2 arquivos"))

            ' Status index 1 keeps only stored notes, and a single match reads 1 arquivo in the
            ' singular.
            principal.cbbStatusPesquisa.SelectedIndex = 1
            principal.btnPesquisar.PerformClick()
            Assert.That(principal.lblQuantidadeArquivos.Text, Iz.EqualTo("1 arquivo"))
            Assert.That(principal.dgvDocs.Rows(0).Cells("descricaoStatusEnvio").Value, Iz.EqualTo("DF-e armazenado"))
            principal.cbbStatusPesquisa.SelectedIndex = 2
            principal.btnPesquisar.PerformClick()
            Assert.That(principal.dgvDocs.Rows(0).Cells("arquivo").Value, Iz.EqualTo("/xml/outra.xml"))

            ' Index 0 drops the status filter; moving the start date back two days brings in the
            ' CPF record, three in all.
            principal.cbbStatusPesquisa.SelectedIndex = 0
            principal.dtpData1Pesquisa.Value = Today.AddDays(-2)
            principal.btnPesquisar.PerformClick()
            Assert.That(principal.lblQuantidadeArquivos.Text, Iz.EqualTo("3 arquivos"))
            ' Licence index 2 is the CPF, the second licence given to Abrir, which owns only
            ' antiga.xml.
            principal.cbbCpfCnpjPesquisa.SelectedIndex = 2
            principal.btnPesquisar.PerformClick()
            Assert.That(principal.dgvDocs.Rows(0).Cells("arquivo").Value, Iz.EqualTo("/xml/antiga.xml"))

            ' Filters carry over between searches, so nota combined with the CPF licence matches
            ' nothing and the label shows the not-found text instead of a count.
            principal.txtNomeArquivoPesquisa.Text = "nota"
            principal.btnPesquisar.PerformClick()
            Assert.That(principal.lblQuantidadeArquivos.Text, Iz.EqualTo("Nenhum arquivo localizado com estes critérios"))
        End Using
    End Sub

    <Test>
    Public Sub Grade_do_historico_reenvia_so_o_nao_armazenado_e_avisa_arquivo_ausente()
        IniciarServicos()
        Dim licenca = GravarLicenca("12345678000199")
        Dim monitorada As String = Directory.CreateDirectory(Path.Combine(pasta, "xml")).FullName
        File.WriteAllText(Path.Combine(monitorada, "nota.xml"), NFe("12345678000199", "98765432100"))
        File.WriteAllText(Path.Combine(monitorada, "outra.xml"), NFe("11111111000111", "22222222000122"))

        Using principal As New Principal
            principal.VerificarDiretorio(licenca, monitorada)
            Abrir(principal, licenca)
            ' The index is taken once and reused after the clicks below, so those clicks must not
            ' reorder the grid.
            Dim recusada As Integer = Linha(principal, "outra.xml")
            Assert.That(principal.dgvDocs.Rows(recusada).Cells("descricaoStatusEnvio").Value, Iz.EqualTo("Nenhum participante autorizado"))

            ClicarCelula(principal.dgvDocs, "reenviar", Linha(principal, "nota.xml"))
            Assert.That(mensagens.Last(), Iz.EqualTo("Não é permitido reenviar um arquivo já recebido e armazenado..."))
            ' The refused note is sent again and the description of its new result is shown.
            ClicarCelula(principal.dgvDocs, "reenviar", recusada)
            Assert.That(mensagens.Last(), Iz.EqualTo("Nenhum participante autorizado"))

            File.Delete(CStr(principal.dgvDocs.Rows(recusada).Cells("arquivoMovido").Value))
            ClicarCelula(principal.dgvDocs, "abrir", recusada)
            Assert.That(mensagens.Last(), Does.StartWith("O arquivo não foi encontrado"))
        End Using
    End Sub

    <Test>
    Public Sub Janela_vai_para_a_bandeja_volta_pelo_icone_e_fechar_so_oculta()
        Using principal As New Principal
            Abrir(principal, GravarLicenca("12345678000199"))

            principal.tsbOcultarJanela.PerformClick()
            Assert.That(principal.Visible, Iz.False)
            Assert.That(principal.nfi1.Visible, Iz.True)
            ' NotifyIcon offers no public way to raise a click, so its non-public OnMouseClick is
            ' invoked with a single left click.
            GetType(NotifyIcon).GetMethod("OnMouseClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(principal.nfi1, {New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)})
            Assert.That(principal.Visible, Iz.True)

            ' Close must only hide the window, leaving it undisposed and usable, as the support
            ' button shows next.
            principal.Close()
            Assert.That(principal.Visible, Iz.False)
            Assert.That(principal.IsDisposed, Iz.False)

            principal.tsbSuporte.PerformClick()
            Assert.That(mensagens.Last(), Does.StartWith("Para suporte técnico"))
        End Using
    End Sub

End Class
