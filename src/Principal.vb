Imports System.Security.Principal
Imports Microsoft.Win32
Imports EnviadorXML.Entidades
Imports EnviadorXML.wsRecebimento
Imports System.Security.Cryptography
Imports System.Net
Imports EnviadorXML.Database
Imports EnviadorXML.wsLicenca
Imports EnviadorXML.Util
Imports System.Xml
Imports System.IO

''' <summary>
''' Main window of a background sender. On load it checks administrator rights, the database file,
''' the Run registry entry, the .NET version and the saved preferences. It then loads licence
''' configurations into Globais.Configuracoes, validates them against a licence web service,
''' attaches their directories and starts a worker thread. The worker walks each configuration's
''' directory trees, posts every *.xml file to the receiving web service, moves the file into a
''' dated folder under Globais.DiretorioArquivosEnviados, records it through DbEnvio, then sleeps
''' and repeats until the stop flag is seen. The lower part of the form searches the recorded sends
''' and lets the user open or resend a file from the grid, while Globais.Configuracoes is shared
''' between the UI thread and the worker.
''' </summary>
Public Class Principal
    Private _ws As RecebimentoDFe
    ''' <summary>
    ''' Para registro de logs
    ''' </summary>
    ''' <remarks></remarks>
    Private _log As Util.Log = New Util.Log()

#Region "Ações"

    ''' <summary>
    ''' Aciona o início do envio manualmente
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tsbIniciarEnvio_Click(sender As System.Object, e As System.EventArgs) Handles tsbIniciarEnvio.Click
        ' Starts with a fresh licence read, and IniciarEnvio refuses while Globais.Configuracoes
        ' still holds entries from a worker that has not stopped.
        IniciarEnvio()
    End Sub

    Private Sub tsbPararEnvio_Click(sender As System.Object, e As System.EventArgs) Handles tsbPararEnvio.Click
        ' Stopping works only as a flag read by the worker after each full pass: a pass already
        ' running finishes first, and a click during the sleep takes effect when the sleep ends;
        ' the worker re-enables the button when it exits.
        Me.tsbPararEnvio.Enabled = False
    End Sub

    Private Sub tsbLicencas_Click(sender As System.Object, e As System.EventArgs) Handles tsbLicencas.Click
        ' Licence changes made in this dialog are picked up by the next IniciarEnvio, which
        ' reloads the licences from the database.
        Licencas.ShowDialog()
    End Sub

    Private Sub tsbDiretorios_Click(sender As System.Object, e As System.EventArgs) Handles tsbDiretorios.Click
        ' Directories are attached to the configurations only by ObterDiretorios during
        ' IniciarEnvio, so the running worker keeps the lists it started with.
        Diretorios.ShowDialog()
    End Sub

    Private Sub tsbConfiguracoes_Click(sender As System.Object, e As System.EventArgs) Handles tsbConfiguracoes.Click
        Preferencias.ShowDialog()
    End Sub

    Private Sub tsbLog_Click(sender As System.Object, e As System.EventArgs) Handles tsbLog.Click
        Log.ShowDialog()
    End Sub

    Private Sub tsbSuporte_Click(sender As System.Object, e As System.EventArgs) Handles tsbSuporte.Click
        msgSuporteTecnico()
    End Sub

    Private Sub tsbOcultarJanela_Click(sender As System.Object, e As System.EventArgs) Handles tsbOcultarJanela.Click
        ' The tray icon is made visible before the window is hidden, so nfi1_MouseClick can bring
        ' the window back.
        nfi1.Visible = True
        Me.Visible = False
    End Sub

    Private Sub tsbEncerrar_Click(sender As System.Object, e As System.EventArgs) Handles tsbEncerrar.Click
        ' Closing the window only hides it, so this button is how the user ends the process;
        ' EncerrarSistema logs and calls Environment.Exit with code 0.
        EncerrarSistema(0)
    End Sub

    Private Sub IntervaloDeVerificaçãoToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs)
        Preferencias.ShowDialog()
    End Sub

    Private Sub nfi1_MouseClick(sender As System.Object, e As System.Windows.Forms.MouseEventArgs) Handles nfi1.MouseClick
        ' Restores the hidden window from the tray icon and centres it again.
        Me.Visible = True
        Me.CenterToScreen()
    End Sub

    Private Sub Principal_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A close requested by the user is cancelled, so the form just hides and the worker thread
        ' keeps running; closes for other reasons, such as Windows shutting down or
        ' Application.Exit, are not cancelled.
        Me.Visible = False
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
        End If
    End Sub


#End Region
    ''' <summary>
    ''' Ocorre no carregamento
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Principal_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The checks that can end the process run first. CarregarPreferencias must run before
        ' IniciarEnvio because the worker uses TempoVerificacao, UnidadeTempo and
        ' DiretorioArquivosEnviados. AjustarOpcoesPesquisa runs afterwards because it lists the
        ' configurations that IniciarEnvio has loaded and validated.
        VerificarTipoUsuario()
        VerificarDatabase()
        VerificarInicioAutomatico()

        Me.CenterToScreen()

        ' Returns normally when a v4 key is found in the registry; otherwise the method finishes
        ' by calling Application.Exit.
        VerificarVersaoNetFramework()
        CarregarPreferencias()

        ' This call may open the licence or directory dialogs and call itself again before the
        ' form is first shown.
        IniciarEnvio()

        AjustarOpcoesPesquisa()
        Pesquisar()
    End Sub

    Private Sub Principal_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown
        ' Visibility is changed in Shown, after the form has been displayed once, so IniciarOculto
        ' can hide it.
        If Globais.IniciarOculto Then
            Me.Visible = False
        End If
    End Sub

    Private Sub btnPesquisar_Click(sender As System.Object, e As System.EventArgs) Handles btnPesquisar.Click
        Pesquisar()
    End Sub

    Private Sub dgvDocs_CellClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDocs.CellClick
        DgvClick(e)
    End Sub


#Region "Métodos Personalizados"


    ''' <summary>
    ''' Inicia o processo de envio dos arquivos de acordo com a configuração do aplicativos
    ''' </summary>
    ''' <param name="buscarLicencas">
    ''' Informação que indica se deve ou não ser feita nova busca pelas licenças configuradas. 
    ''' Muitas vezes, no caso da verificação de uma licença, esta informação deve ser passada como "False".
    ''' Quando isso não acontece, há um loop da rotina.
    ''' </param>
    ''' <remarks></remarks>
    Private Sub IniciarEnvio(Optional buscarLicencas As Boolean = True)

        ' Evita conflitos em chamadas de leituras sobrepostas...
        SyncLock Globais.Configuracoes
            ' A non-empty list with buscarLicencas True means a worker started earlier still holds
            ' its configurations, because the worker clears the list only when it stops. The
            ' restart after the directory dialog passes False so that this check and the database
            ' reload are skipped.
            If Globais.Configuracoes.Count > 0 AndAlso buscarLicencas Then
                MessageBox("Ainda há leituras em andamento... Aguarde!")
                Exit Sub
            End If

            If buscarLicencas Then
                ' ObterLicencas replaces the list with the rows read from the database, or sets it
                ' to Nothing when the read fails.
                ObterLicencas()
            End If

            ' With no licences, the user is sent to the licence dialog and the whole sequence
            ' restarts with a fresh read; this repeats until at least one licence is configured.
            If Globais.Configuracoes.Count = 0 Then
                MessageBox("Não há licenças ativas configuradas. Configure uma licença de uso!")
                Licencas.ShowDialog()
                ' Nova chamada do método, pois pode haver configuração
                IniciarEnvio()
                Exit Sub
            ElseIf Globais.Configuracoes Is Nothing Then
                MessageBox("Não foi possível verificar as licenças de uso. Reinicie o Enviador XML!")
                EncerrarSistema(1)
            End If

            ' ValidarLicencas drops the configurations that the service rejects. If the service
            ' cannot be reached it sets the list to Nothing, which the next check turns into an
            ' exit with code 1.
            ValidarLicencas()

            If Globais.Configuracoes Is Nothing Then
                MessageBox("Não foi possível validar as licenças de uso.")
                EncerrarSistema(1)
            End If

            ' The start continues only when at least one configuration has a non-empty directory
            ' list. Otherwise the directory dialog opens and the method restarts with False,
            ' keeping the validated licences and re-reading only the directories.
            ObterDiretorios()
            If Not Globais.Configuracoes.Exists(Function(x) x.diretorios IsNot Nothing AndAlso x.diretorios.Count > 0) Then
                MessageBox("Não há diretórios configurados para leitura. Configure pelo menos um diretório!")
                Diretorios.ShowDialog()
                ' Nova chamada do método, pois pode haver configuração
                IniciarEnvio(False)
                Exit Sub
            End If

            ' While the worker runs, only the stop button is shown; the worker swaps the buttons
            ' back when it exits.
            tsbIniciarEnvio.Visible = False
            tsbPararEnvio.Visible = True

            ' The directory loop runs on its own thread so the form stays responsive. The thread
            ' object is not kept, and the tsbPararEnvio flag is the only way to end the loop.
            Dim thVerificacao As System.Threading.Thread = New System.Threading.Thread(AddressOf IniciarVerificacao)
            thVerificacao.Start()
        End SyncLock

    End Sub

    ''' <summary>
    ''' Aviso: Precisa ser executado com permissão de administrador
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VerificarTipoUsuario()
        ' Only a non-administrator whose startup path contains "C:\" is stopped. For example, a
        ' copy started from a path under D:\ passes even for a normal user.
        If Not My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator) AndAlso Application.StartupPath.Contains("C:\") Then
            MessageBox("Se o Enviador XML estiver sendo executado na unidade do Sistema Operacional é necessário que seja utilizado um usuário do tipo administrador." &
                               "Caso contrário, podem ocorrer falhas de permissão de acesso." & vbCrLf &
                               "Execute o aplicativo com privilégios de usuário administrador!" & vbCrLf &
                               "OBS: Se preferir, configure o arquivo executável para que seja sempre executado desta forma. Para fazer isto, acesse as propriedades do arquivo" & Application.ExecutablePath & " e marque a opção 'Executar como administrador'!")
            ' Environment.Exit ends the process at once, so the rest of Principal_Load never runs.
            Environment.Exit(1)
        End If
    End Sub

    ''' <summary>
    ''' Verifica a existência do arquivo de database
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VerificarDatabase()
        Dim log As Util.Log = New Util.Log()
        Try
            ' The application cannot go on without db.sqlite in Globais.AppDir. A missing file, or
            ' an error while checking for it, is logged and ends the process with code 1.
            If Not IO.File.Exists(Globais.AppDir & "\db.sqlite") Then
                MessageBox("O banco de dados do aplicativo não foi localizado. Não é possível continuar." & vbCrLf & "Reinstale o aplicativo ou baixe a versão portátil novamente!")
                log.GravarMsg("Banco de dados não localizado...", "")
                Environment.Exit(1)
            End If
        Catch ex As Exception
            MessageBox("Falha ao tentar localizar o banco de dados. Não é possível continuar.")
            log.GravarEx(ex, "", "")
            Environment.Exit(1)
        End Try
    End Sub

    ''' <summary>
    ''' Verifica o início automático do aplicativo. Caso não esteja configurado, o aplicativo faz as configurações necessárias.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VerificarInicioAutomatico()
        Try
            ' Opens the current user's Run key for writing and stores the executable path under
            ' EnviadorXML when the value is absent or differs. A copy that was moved therefore
            ' updates the entry on its next start. Any failure shows a message and loading
            ' continues.
            Dim rk As RegistryKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Run", True)
            Dim diretorio = rk.GetValue("EnviadorXML")
            If IsNothing(diretorio) OrElse (diretorio <> Application.ExecutablePath) Then
                rk.SetValue("EnviadorXML", Application.ExecutablePath)
            End If
        Catch
            MessageBox("Não foi possível ao acessar o registro...")
        End Try
    End Sub

    ''' <summary>
    ''' Encerra o sistema
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub EncerrarSistema(codigo As Byte)
        Try
            ' Writing the log can fail when the install folder is not writable; the Finally block
            ' makes sure the exit with the given code happens anyway (0 from the toolbar, 1 after
            ' licence failures).
            GravarLog(Nothing, "Encerrando o sistema...")
        Catch ex As Exception
            MessageBox("Não foi possível escrever o log no diretório do sistema...Certifique-se de que o seu usuário tem permissão de escrita na pasta onde o Enviador XML está instalado!")
        Finally
            Environment.Exit(codigo)
        End Try
    End Sub

    ''' <summary>
    ''' Carrega as preferências
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub CarregarPreferencias()
        Dim log As Util.Log = New Util.Log()
        Try
            ' Each log write has its own Try, so an unwritable log folder shows a warning but does
            ' not stop the preferences from loading.
            Try
                log.GravarMsg("Verificando preferências...", "")
            Catch ex As Exception
                MessageBox("Não foi possível escrever o log no diretório do sistema...Certifique-se de que o seu usuário tem permissão de escrita na pasta onde o Enviador XML está instalado!")
            End Try

            ' These values set the worker's wait: the sleep in milliseconds is TempoVerificacao ×
            ' UnidadeTempo × 60000.
            Globais.UnidadeTempo = My.Settings.UnidadeTempo
            Globais.TempoVerificacao = My.Settings.TempoVerificacao

            ' Falls back to AppDir when the setting is empty or the folder no longer exists.
            ' Because VerificarArquivos skips any directory whose path contains this value, the
            ' fallback also makes watched folders located under AppDir be skipped.
            If String.IsNullOrEmpty(My.Settings.DiretorioArquivosEnviados) OrElse Not IO.Directory.Exists(My.Settings.DiretorioArquivosEnviados) Then
                Globais.DiretorioArquivosEnviados = Globais.AppDir
            Else
                Globais.DiretorioArquivosEnviados = My.Settings.DiretorioArquivosEnviados
            End If

            Globais.IniciarOculto = My.Settings.IniciarOculto

            Try
                log.GravarMsg("As preferências foram carregadas...", "")
            Catch ex As Exception
                MessageBox("Não foi possível escrever o log no diretório do sistema...Certifique-se de que o seu usuário tem permissão de escrita na pasta onde o Enviador XML está instalado!")
            End Try

        Catch ex As Exception
            MessageBox("Não foi possível carregar as preferências.")
            Try
                log.GravarEx(ex, "", "")
            Catch ex2 As Exception

            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Exibe mensagens padronizadas
    ''' </summary>
    ''' <param name="texto"></param>
    ''' <remarks></remarks>
    Private Sub MessageBox(ByRef texto As String)
        ' This helper shadows Windows.Forms.MessageBox inside the class, so every
        ' MessageBox("...") call here shows the fixed caption. Code that needs Yes/No buttons
        ' calls System.Windows.Forms.MessageBox.Show directly, as VerificarVersaoNetFramework
        ' does.
        System.Windows.Forms.MessageBox.Show(texto, "Mensagem do Enviador XML")
    End Sub

    ''' <summary>
    ''' Asks the licence web service about each configuration in list order. Rejected keys are
    ''' collected first and removed after the loop with RemoveAll, so the index-based loop is not
    ''' disturbed; every configuration sharing a rejected chave is removed. A WebException logs the
    ''' error and sets the whole list to Nothing; other exceptions are not caught here.
    ''' </summary>
    Private Sub ValidarLicencas()
        Dim licencasNaoValidadas As List(Of String)
        Dim lisenca As New LicencaWs("http://ws.servico.example/LicencaWs.asmx")
        Dim resWs As New verificacaoLicenca
        licencasNaoValidadas = New List(Of String)
        Try
            ' Evita que durante a validação das licenças outro processo tente acessar a lista de configurações e licenças
            SyncLock Globais.Configuracoes
                For i As Integer = 0 To Globais.Configuracoes.Count - 1
                    GravarLog(Nothing, "Validando licença de " & Globais.Configuracoes(i).cpfCnpj & " [" & Globais.Configuracoes(i).chave & "] no WS...")
                    Dim conf As Configuracao = Globais.Configuracoes(i)
                    conf = Nothing
                    Dim ws1 As LicencaWs = lisenca
                    ' The request carries the configuration's chave as autenticacao and cpfCnpj as
                    ' identificacao, plus fixed catAplicacao and codWs values.
                    Dim w As New Global.EnviadorXML.wsLicenca.licenca()
                    w.autenticacao = Globais.Configuracoes(i).chave
                    w.catAplicacao = 101
                    w.codWs = 100
                    w.identificacao = Globais.Configuracoes(i).cpfCnpj
                    resWs = ws1.Verificar(w)

                    ' Only the status Item101 counts as valid. For any other status, the service's
                    ' xMotivo is written to the log.
                    If resWs.status <> statusLicenca.Item101 Then
                        licencasNaoValidadas.Add(Globais.Configuracoes(i).chave)
                        GravarLog(Nothing, "Licença não validada:" & resWs.xMotivo)
                    Else
                        GravarLog(Nothing, "Licença OK...")
                    End If
                Next

                If licencasNaoValidadas.Count > 0 Then
                    GravarLog(Nothing, "Removendo licenças não validadas...")
                    MessageBox("Há licença(s) de uso inválidas, não disponíveis ou configuradas incorretamente..." & Chr(13) & Chr(10) &
                               "As configurações de monitoramento referentes a estas licenças não serão utilizadas." & Chr(13) & Chr(10) &
                               "Verifique a identificação e a chave de suas licenças! Se necessário, contate o suporte!")
                    Globais.Configuracoes.RemoveAll(Function(x) licencasNaoValidadas.Contains(x.chave))
                End If
            End SyncLock


        Catch wex As Net.WebException
            GravarLog(wex, String.Empty)
            MessageBox("Não foi possível verificar a validade das licenças configuradas." & Chr(13) & Chr(10) & _
                       "Geralmente, isto ocorre por que o aplicativo não está conseguindo se conectar ao serviço de validação." & Chr(13) & Chr(10) & _
                       "Verifique os mecanismos de controle da sua rede, tais como firewall e proxy!")
            SyncLock Globais.Configuracoes
                Globais.Configuracoes = Nothing ' Evitar que o sistema continue sem todas as licenças validadas
            End SyncLock
        End Try

    End Sub

    ''' <summary>
    ''' Obtém as licença(s).
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObterLicencas()
        Dim dbConfiguracao As New DbConfiguracao()
        Try
            GravarLog(Nothing, "Verificando configurações de licenças...")
            SyncLock Globais.Configuracoes
                ' Replaces the shared list with a new object read through DbConfiguracao.Obter. On
                ' an exception the error is logged and the list is set to Nothing.
                Globais.Configuracoes = dbConfiguracao.Obter(True, "", 0)
                GravarLog(Nothing, "Licenças carregadas com sucesso...")
            End SyncLock
        Catch ex As Exception
            GravarLog(ex, String.Empty)

            SyncLock Globais.Configuracoes
                Globais.Configuracoes = Nothing
            End SyncLock
        End Try

    End Sub

    ''' <summary>
    ''' Obtém os diretórios.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ObterDiretorios()
        Dim dbDiretorio As DbDiretorio = New DbDiretorio()
        Try
            ' Each configuration gets the directories stored for its id. An exception stops the
            ' loop, leaves the remaining configurations unchanged and is only logged.
            For Each c As Configuracao In Globais.Configuracoes
                c.diretorios = dbDiretorio.Obter(c.id)
            Next
        Catch ex As Exception
            GravarLog(ex, String.Empty)
        End Try
    End Sub

    ''' <summary>
    ''' Inicia o loop de verificação dos diretórios
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub IniciarVerificacao()
        ' Endless loop: each pass visits every configuration in list order and, for each, every
        ' configured root directory and its subfolders, then waits for the configured interval.
        GravarLog(Nothing, "Iniciando thread de verificação de diretórios...")

        While True
            Control.CheckForIllegalCrossThreadCalls = False
            ' Roda todas as licenças
            For i As Integer = 0 To Globais.Configuracoes.Count - 1
                GravarLog(Nothing, "Verificando configuração: " + Globais.Configuracoes(i).cpfCnpj)
                Dim configuracao As Configuracao = Globais.Configuracoes(i)
                GravarLog(Nothing, "Executando varredura...")

                For Each d As Diretorio In configuracao.diretorios
                    VerificarDiretorio(configuracao, d.caminho)
                Next
                GravarLog(Nothing, "Verificação concluída (" + configuracao.cpfCnpj + ")")

            Next
            If Me.tsbPararEnvio.Enabled Then
                GravarLog(Nothing, "Rotina de monitoramento em andamento (aguardando intervalo de verificação).")
                ' For example, TempoVerificacao 5 with UnidadeTempo 1 sleeps 300000 ms (five
                ' minutes); TempoVerificacao 2 with UnidadeTempo 60 sleeps 7200000 ms (two hours).
                System.Threading.Thread.Sleep(Globais.TempoVerificacao * Globais.UnidadeTempo * 60000)
            End If

            ' When stop is seen, the buttons are restored and Stop is re-enabled for the next run.
            ' The buttons are changed from this worker thread, which the setting at the top of the
            ' loop allows. The list is then cleared so that IniciarEnvio's "still reading" check
            ' lets a new start through.
            If Not Me.tsbPararEnvio.Enabled Then
                Me.tsbIniciarEnvio.Visible = True
                Me.tsbPararEnvio.Visible = False
                Me.tsbPararEnvio.Enabled = True
                SyncLock Globais.Configuracoes
                    Globais.Configuracoes.Clear()
                End SyncLock
                Exit While
            End If

        End While
    End Sub

    ''' <summary>
    ''' Verifica o diretório e valida os dados da configuração para verificar se é necessário continuar
    ''' </summary>
    ''' <param name="configuracao">Configuração associada ao diretório</param>
    ''' <param name="diretorio">Diretório a ser verificado</param>
    ''' <remarks></remarks>
    Sub VerificarDiretorio(ByRef configuracao As Configuracao, ByRef diretorio As String)
        ' Depth-first: the files of the folder itself are handled first, then each subfolder
        ' recursively, so a whole tree is covered from each configured root. The subfolder list is
        ' taken before the files are moved, so folders created during this call are not visited by
        ' it. A missing folder is only logged.
        Dim log As Util.Log = New Util.Log()
        If Not Directory.Exists(diretorio) Then
            log.GravarMsg(configuracao.cpfCnpj & " - diretório " & diretorio & " inexistente", "")
        Else
            Dim directories As String() = Directory.GetDirectories(diretorio)
            VerificarArquivos(diretorio, configuracao)
            For Each d As String In directories
                VerificarDiretorio(configuracao, d)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Vericação dos arquivos na pasta. 
    ''' Caso seja encontrado algum arquivo novo, é enviado para o webService e seu envio é registrado por registro no banco.
    ''' </summary>
    ''' <param name="diretorio">Pasta onde encontra-se os arquivos</param>
    ''' <remarks></remarks>
    Sub VerificarArquivos(ByRef diretorio As String, ByRef configuracao As Configuracao)
        ' This is a substring test on the full path. With a sent-files folder of D:\Saida, both
        ' D:\Saida and D:\Saida\123 are skipped, so moved files are not read again.
        If diretorio.Contains(Globais.DiretorioArquivosEnviados) Then
            GravarLog(Nothing, diretorio & " é o diretório ou subdiretório do destino dos arquivos enviados. Ignorando leitura...")
        Else

            Dim dbEnvio As DbEnvio = New DbEnvio()
            Dim envio As Envio = New Envio()
            Dim serv As New RecebimentoDFe("http://ws.servico.example/RecebimentoDFe.asmx")
            Dim funcoes As Util.FuncoesBasicas = New Util.FuncoesBasicas

            GravarLog(Nothing, configuracao.cpfCnpj & " - verificando diretório " & diretorio)
            Dim resultadoEnvio As String = String.Empty
            Dim dInfo As DirectoryInfo = New DirectoryInfo(diretorio)
            ' Busca apenas arquivos do diretório corrente.
            Dim fArquivos As List(Of FileInfo) = dInfo.GetFiles("*.xml", SearchOption.TopDirectoryOnly).ToList
            If fArquivos.Count > 0 Then
                Dim rec As envioDFe = Nothing
                ' Oldest LastWriteTime first, so the files are sent in the order they were
                ' written.
                fArquivos.Sort(Function(x As FileInfo, y As FileInfo) x.LastWriteTime.CompareTo(y.LastWriteTime))
                GravarLog(Nothing, fArquivos.Count & " arquivo(s) para verificar....")



                ' One request object is reused for the whole directory; each file replaces loteDFe
                ' with a one-element lot, so every service call carries a single document.
                rec = New envioDFe()
                With rec
                    .identificacao = configuracao.cpfCnpj
                    .autenticacao = configuracao.chave
                    .catAplicacao = 101 ' NFE
                    .loteDFe = Nothing
                End With


                ' The same XmlDocument is reused for every file, and Load replaces its content
                ' each time.
                Dim xdoc As XmlDocument = New XmlDocument()
                For Each f As FileInfo In fArquivos
                    ' Deixa o arquivo no lugar, sem registro, para a próxima configuração.
                    Dim proximaConfiguracao As Boolean = False
                    Try
                        ' The fields are reassigned on the single Envio instance for each file.
                        ' caminhoMovido is filled later by MoverArquivoEnviado through its ByRef
                        ' parameter.
                        envio.codHash = f.GetHashCode()
                        envio.caminho = f.FullName
                        envio.dataHoraEnvio = Now
                        envio.configuracaoId = configuracao.id
                        envio.protocolo = 0

                        xdoc.Load(f.FullName)
                        rec.loteDFe = New DFe() {New DFe()}
                        rec.loteDFe(0).idDFe = f.GetHashCode
                        rec.loteDFe(0).xml = xdoc.OuterXml

                        ' One web call is made per file, and its reception status is stored as
                        ' resultadoEnvio.
                        Dim resul As recebimentoLoteDFe = serv.ReceberDFe(rec)
                        envio.resultadoEnvio = resul.status

                        ' The processing result is read only when the reception status is Item101
                        ' and processamento has at least one entry. Otherwise
                        ' resultadoProcessamento is set to -1 and the text comes from the
                        ' reception status.
                        If resul.status = wsRecebimento.statusRecebimento.Item101 AndAlso Not IsNothing(resul.processamento) AndAlso resul.processamento.Count <> 0 Then

                            ' With processing status Item301, and when this configuration is not
                            ' the last one in the list (compared by chave), the file is left in
                            ' place with no record so that a later configuration can send it.
                            ' Continue For still runs the Finally block, which checks the flag.
                            ' For the last configuration, Item301 is recorded like any other
                            ' result.
                            If resul.processamento(0).status = statusProcessamentoDFe.Item301 AndAlso Not configuracao.chave.Equals(Globais.Configuracoes(Globais.Configuracoes.Count - 1).chave) Then
                                proximaConfiguracao = True
                                Continue For
                            End If
                            ' The protocol is kept only when it is numeric; otherwise it is stored
                            ' as 0.
                            envio.protocolo = IIf(IsNumeric(resul.processamento(0).protocolo), resul.processamento(0).protocolo, 0)
                            envio.resultadoProcessamento = resul.processamento(0).status
                            ' This description also becomes the name of the result subfolder in
                            ' MoverArquivoEnviado, so moved files are grouped by result.
                            resultadoEnvio = funcoes.GetEnumDescription(envio.resultadoProcessamento)
                        Else
                            envio.resultadoProcessamento = -1
                            resultadoEnvio = funcoes.GetEnumDescription(envio.resultadoEnvio)
                        End If

                        If resul.status <> wsRecebimento.statusRecebimento.Item101 Then
                            GravarLog(Nothing, "Arquivo não recebido: " & f.FullName & vbCrLf & "Motivo: " & resul.xMotivo & vbCrLf & "Configuração: " & configuracao.cpfCnpj & " - " & configuracao.chave)
                        End If
                    Catch ex As Exception
                        ' Any failure, whether loading the XML or calling the service, is recorded
                        ' as FalhaEstruturaXML and filed under "Falha de leitura"; the file is
                        ' still moved and recorded.
                        GravarLog(ex, String.Empty)
                        envio.resultadoProcessamento = EnviadorXML.Util.ResultadoProcessamentoDFe.FalhaEstruturaXML
                        resultadoEnvio = "Falha de leitura"
                    Finally
                        If Not proximaConfiguracao Then
                            ' Unless the file was deferred, it is moved out of the watched folder
                            ' and a record is saved, whether the send worked or not. A failed move
                            ' is only logged inside MoverArquivoEnviado, and the record is still
                            ' written.
                            MoverArquivoEnviado(envio.caminho, envio.caminhoMovido, configuracao.cpfCnpj, resultadoEnvio, _log)

                            ' An id of 0 means the record has not been saved yet, so a new row is
                            ' created; otherwise the existing row is updated.
                            If envio.id = 0 Then
                                dbEnvio.CriarRegistro(envio)
                            Else
                                dbEnvio.Atualizar(envio)
                            End If
                        End If
                    End Try
                Next
                GravarLog(Nothing, configuracao.cpfCnpj & " - verificação do diretório " & diretorio & " concluída...")
            Else
                GravarLog(Nothing, "Nenhum arquivo no diretório....")
            End If

        End If
    End Sub

    ''' <summary>
    ''' Move o arquivo para uma pasta especificada e renomeia adicionando hora, minutos, segundos e milissegundos
    ''' </summary>
    ''' <param name="arquivo">Endereço completo do arquivo</param>
    ''' <remarks></remarks>
    Private Sub MoverArquivoEnviado(ByRef arquivo As String, ByRef caminhoMovido As String, ByRef cpfCnpj As String, subDir As String, ByRef log As Util.Log)
        Try
            ' The layout is sent folder / cpfCnpj / yyyyMMdd of today / result text / original
            ' file name. For example, sent folder D:\Saida, cpfCnpj 123, result "Falha de leitura"
            ' and file a.xml end up in D:\Saida/123/<today>/Falha de leitura/a.xml.
            caminhoMovido = Globais.DiretorioArquivosEnviados & "/" & cpfCnpj & "/" & Now.ToString("yyyyMMdd") & "/" & subDir & "/" & Path.GetFileName(arquivo)
            If Not Directory.Exists(Path.GetDirectoryName(caminhoMovido)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(caminhoMovido))
            End If
            ' Adiciona hora minuto e segundo para evitar conflitos e perde de histórico...
            If File.Exists(caminhoMovido) Then
                ' On a name clash the time is inserted before the extension: ChangeExtension with
                ' Nothing strips ".xml", so "a.xml" becomes "a" + HHmmssfff + ".xml" and earlier
                ' files are not overwritten.
                caminhoMovido = Path.ChangeExtension(caminhoMovido, Nothing) & Now.ToString("HHmmssfff") & Path.GetExtension(caminhoMovido)
            End If

            ' The new path has already been written back through the ByRef caminhoMovido, so the
            ' caller's record stores the new location that DgvClick later opens.
            File.Move(arquivo, caminhoMovido)
        Catch ex As Exception
            GravarLog(ex, String.Empty)
        End Try
    End Sub


    ''' <summary>
    ''' Ajusta as opções de pesquisa da interface
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub AjustarOpcoesPesquisa()
        Try
            Me.cbbCpfCnpjPesquisa.Items.Clear()

            Me.cbbCpfCnpjPesquisa.Items.Add("Todos")
            For Each conf As Configuracao In Globais.Configuracoes
                Me.cbbCpfCnpjPesquisa.Items.Add(Formatacao.FormatarCpfCnpj(conf.cpfCnpj))
            Next
        Catch ex As Exception
            MessageBox("Não foi possível ao obter as configurações!")
        End Try


        Me.cbbCpfCnpjPesquisa.SelectedIndex = 0
        Me.cbbStatusPesquisa.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Pesquisa os arquivos já enviados e apresenta para seleção.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub Pesquisar()
        Dim db As DbEnvio = New DbEnvio()
        Dim envios As List(Of Envio)
        ' The range runs from 00:00:00.000 of the first date to 23:59:59.999 of the second, so
        ' both whole days are included.
        Dim data1 As Date = Me.dtpData1Pesquisa.Value.Date
        Dim data2 As Date = Me.dtpData2Pesquisa.Value.Date
        Try
            ' Index 0 means all configurations (id 0); otherwise the id is taken from the
            ' configuration at SelectedIndex - 1. The status index maps 0 to 0, 1 to 1 and any
            ' other index to -1 before it is passed to DbEnvio.Obter.
            envios = db.Obter(If(Me.cbbCpfCnpjPesquisa.SelectedIndex = 0, 0, Globais.Configuracoes(Me.cbbCpfCnpjPesquisa.SelectedIndex - 1).id),
                              New Date(data1.Year, data1.Month, data1.Day, 0, 0, 0, 0),
                              New Date(data2.Year, data2.Month, data2.Day, 23, 59, 59, 999),
                              Me.txtNomeArquivoPesquisa.Text, _
                              IIf(Me.cbbStatusPesquisa.SelectedIndex = 0, 0, IIf(Me.cbbStatusPesquisa.SelectedIndex = 1, 1, -1)))
            ' An error while reading the history shows a message and leaves the grid as it was.
            PopularDgv(envios)

        Catch ex As Exception
            MessageBox("Não foi possível ao buscar o histórico dos arquivos enviados...")
        End Try

    End Sub

    ''' <summary>
    ''' Popula o grid com os dados obtidos
    ''' </summary>
    ''' <param name="envios">Lista de envios</param>
    ''' <remarks></remarks>
    Private Sub PopularDgv(ByRef envios As List(Of Envio))
        Dim funcoes As Util.FuncoesBasicas = New Util.FuncoesBasicas
        Me.dgvDocs.Rows.Clear()
        For Each e As Envio In envios
            With e
                ' Values are added in the grid's column order, and DgvClick reads the cells back
                ' by column name. The text column shows the reception status when it is not
                ' Item101, and the processing result otherwise.
                Me.dgvDocs.Rows.Add(.id, .configuracaoId, .codHash, .caminho, .caminhoMovido, .resultadoProcessamento, If(e.resultadoEnvio <> wsRecebimento.statusRecebimento.Item101, funcoes.GetEnumDescription(CType(e.resultadoEnvio, Util.StatusRecebimento)), funcoes.GetEnumDescription(e.resultadoProcessamento)), .dataHoraEnvio)
            End With
        Next

        ' 0 rows gives the "none found" text, 1 gives "1 arquivo", and n gives "n arquivos".
        Me.lblQuantidadeArquivos.Text = IIf(Me.dgvDocs.RowCount = 0, "Nenhum arquivo localizado com estes critérios", IIf(Me.dgvDocs.RowCount = 1, "1 arquivo", Me.dgvDocs.RowCount & " arquivos"))
    End Sub

    ''' <summary>
    ''' Vericador do click no datagridview
    ''' </summary>
    ''' <param name="e">Argumentos passados no click</param>
    ''' <remarks></remarks>
    Private Sub DgvClick(e As System.Windows.Forms.DataGridViewCellEventArgs)

        ' A row index of -1 is a header click and is ignored.
        If e.RowIndex >= 0 Then
            If Me.dgvDocs.Columns(e.ColumnIndex).Name = "abrir" Then
                If IO.File.Exists(Me.dgvDocs.Rows(e.RowIndex).Cells("arquivoMovido").Value) Then
                    ' Opens the moved copy with the program Windows associates with its extension.
                    Process.Start(Me.dgvDocs.Rows(e.RowIndex).Cells("arquivoMovido").Value)
                Else
                    MessageBox("O arquivo não foi encontrado... Ele pode ter sido deletado ou movido para outra pasta.")

                End If
            ElseIf Me.dgvDocs.Columns(e.ColumnIndex).Name = "reenviar" Then
                Dim status = Me.dgvDocs.Rows(e.RowIndex).Cells("statusEnvio").Value
                ' The resend is refused when the statusEnvio value is less than or equal to
                ' ResultadoProcessamentoDFe.DFeExistente in enum order.
                If status <= ResultadoProcessamentoDFe.DFeExistente Then
                    MessageBox("Não é permitido reenviar um arquivo já recebido e armazenado...")
                Else
                    ' Passes the configuration id together with both the original and the moved
                    ' path, so the file can still be found in either place.
                    reenviarArquivo(Me.dgvDocs.Rows(e.RowIndex).Cells("idConf").Value, Me.dgvDocs.Rows(e.RowIndex).Cells("arquivo").Value, Me.dgvDocs.Rows(e.RowIndex).Cells("arquivoMovido").Value)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Verifica se o arquivo ainda encontra-se no local original ou já foi movido após o envio. 
    ''' Caso tenha sido movido, será reenviado a partir deste local
    ''' </summary>
    ''' <param name="idConf">Identificador da configuração</param>
    ''' <param name="caminho">Endereço original do arquivo</param>
    ''' <param name="caminhoMovido">Endereço atual do arquivo</param>
    ''' <remarks></remarks>
    Private Sub reenviarArquivo(ByRef idConf As Integer, ByRef caminho As String, ByRef caminhoMovido As String)

        Dim fName As String
        Try
            ' The original location is tried first, then the moved one. The grid is refreshed only
            ' when the resend returns True.
            If IO.File.Exists(caminho) Then
                fName = caminho
            ElseIf IO.File.Exists(caminhoMovido) Then
                fName = caminhoMovido
            Else
                MessageBox("O arquivo não foi encontrado... Ele pode ter sido deletado ou movido para outra pasta.")
                Exit Sub
            End If

            If reenviarArquivo(idConf, fName) Then
                Pesquisar()
            End If
        Catch ex As Exception
            Dim log As Util.Log = New Util.Log
            log.GravarEx(ex, "", "")
            MessageBox("Não foi possível ao buscar o arquivo para reenviar...")
        End Try
    End Sub

    ''' <summary>
    ''' Reenvia um arquivo que ainda não foi recebido pela aplicação.
    ''' </summary>
    ''' <param name="idConf">Identificador da configuração</param>
    ''' <param name="fName">Endereço do arquivo</param>
    ''' <remarks></remarks>
    Private Function reenviarArquivo(ByVal idConf As Integer, fName As String) As Boolean

        Dim log As Util.Log = New Util.Log
        Dim dbConfig As DbConfiguracao = New DbConfiguracao
        Dim dbEnvio As DbEnvio = New DbEnvio
        Dim configs As List(Of EnviadorXML.Entidades.Configuracao)

        Try
            ' Reloads the configuration by id, so the resend uses the key currently stored for it;
            ' a missing configuration or a database error returns False.
            configs = dbConfig.Obter(False, "", idConf)
            If configs.Count = 0 Then
                MessageBox("A configuração utilizada para enviar este arquivo não foi encontrada.")
                reenviarArquivo = False
                Exit Function
            End If
        Catch ex As Exception
            log.GravarEx(ex, "", "")
            MessageBox("Não foi possível ao verificar o CPF/CNPJ para enviar o arquivo.")
            reenviarArquivo = False
            Exit Function
        End Try

        Dim xdoc As XmlDocument
        Dim serv As wsRecebimento.RecebimentoDFe
        Dim rec As envioDFe
        ' Builds the same single-document request as VerificarArquivos, except that idDFe comes
        ' from the path string's hash code.
        rec = New envioDFe()
        Dim envio As Envio = New Envio
        With rec
            .identificacao = configs(0).cpfCnpj
            .autenticacao = configs(0).chave
            .catAplicacao = 101 ' NFE
            .loteDFe = Nothing
        End With
        xdoc = New XmlDocument()
        Try

            serv = New RecebimentoDFe("http://ws.servico.example/RecebimentoDFe.asmx")
            xdoc.Load(fName)
            rec.loteDFe = New DFe() {New DFe()}
            rec.loteDFe(0).idDFe = fName.GetHashCode
            rec.loteDFe(0).xml = xdoc.OuterXml

            Dim resul As recebimentoLoteDFe = serv.ReceberDFe(rec)

            ' The record is updated only when the reception status is Item101; any other status
            ' just shows the service's reason.
            If resul.status = wsRecebimento.statusRecebimento.Item101 Then
                envio.codHash = fName.GetHashCode
                envio.caminho = fName
                envio.dataHoraEnvio = Now
                envio.resultadoEnvio = resul.status
                envio.configuracaoId = configs(0).id
                envio.resultadoProcessamento = resul.processamento(0).status
                envio.protocolo = IIf(Not IsNothing(resul.processamento(0).protocolo) AndAlso IsNumeric(resul.processamento(0).protocolo), resul.processamento(0).protocolo, 0)

                dbEnvio.Atualizar(envio)


                MessageBox(resul.processamento(0).xMotivo)
            Else
                MessageBox(resul.xMotivo)
            End If
            ' Returns True whenever the service answered, accepted or not, so the grid is
            ' refreshed; only an exception gives False. This resend does not move the file.
            reenviarArquivo = True

        Catch ex As Exception
            MessageBox("Não foi possível ao tentar reenviar o arquivo.")
            log.GravarEx(ex, "", "")

            reenviarArquivo = False
        End Try

    End Function

    ''' <summary>
    ''' Verifica a versão instalada do .NET e, caso não esteja disponível, é feita a tentativa de instalação da versão necessária.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub VerificarVersaoNetFramework()
        Dim log As Util.Log = New Util.Log()
        ' Any subkey under NDP whose name starts with "v4" counts as a suitable version.
        Dim rk As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\")
        Dim names As String() = rk.GetSubKeyNames()

        For i As Integer = 0 To names.Count - 1
            If names(i).StartsWith("v4") Then
                log.GravarMsg("Versão do .NET localizada...", "")
                Exit Sub
            End If

        Next
        log.GravarMsg("Versão do .NET não localizada...", "")

        ' Only Yes starts the download. No logs the choice, shows a message and falls through to
        ' Application.Exit.
        If System.Windows.Forms.MessageBox.Show("Não foi possível encontrar uma versão adequada do .NET Framework em seu sistema." &
                                   vbCrLf &
                                   "O Enviador XML necessita do .NET Framework 4.0 ou superior." &
                                   vbCrLf &
                                   "Clique em 'Sim' para fazer donwload e aguarde!" & vbCrLf &
                                   "A instalação iniciará automaticamente.", "Mensagem do Enviador XML",
                                   MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
            Dim pInstalar As Process = New Process()
            ' Na pasta temporária do usuário, não na pasta corrente.
            Dim instalador As String = Path.Combine(Path.GetTempPath(), "dotNet4.exe")

            Try

                ' The file is saved in the user's temp folder. A failed download is logged and
                ' reported, and the install attempt below then runs.
                Dim wc As New Net.WebClient
                log.GravarMsg("Iniciando download do .NET...", "")
                wc.DownloadFile("https://servico.example/downloads/dotNet4.exe", instalador)
                log.GravarMsg("Download do .NET concluído...", "")
                wc.Dispose()

            Catch ex As Exception
                GravarLog(ex, String.Empty)
                MessageBox("Não foi possível baixar o .NET Framework... Tente fazer o download manualmente!")
            End Try
            Try
                log.GravarMsg("Iniciando processo de instalação do .NET...", "")
                ' Só executa o instalador com assinatura válida da Microsoft.
                If Not Util.Assinatura.Valida(instalador, "O=Microsoft Corporation") Then Throw New System.Security.SecurityException("Assinatura inválida: " & instalador)
                pInstalar.StartInfo = New ProcessStartInfo(instalador)

                pInstalar.Start()
                pInstalar.WaitForExit()
                ' After a zero exit code the registry is read again, and a v4 key triggers a
                ' restart. A non-zero code, a missing key or an exception falls through to the
                ' failure message.
                If pInstalar.ExitCode = 0 Then
                    ' verificar versão do .NET
                    rk = Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\NET Framework Setup\NDP\")
                    names = rk.GetSubKeyNames()

                    For i As Integer = 0 To names.Count - 1
                        If names(i).StartsWith("v4") Then
                            MessageBox("O .NET Framework foi instalado. Reiniciando o Enviador XML...")
                            GravarLog(Nothing, ".NET instalado com sucesso...")
                            System.Windows.Forms.Application.Restart()
                        End If
                    Next

                End If
            Catch ex As Exception
                log.GravarEx(ex, "", "")
            End Try

            MessageBox("Não foi possível instalar o .NET Framework. Tente fazer a instalação manualmente!")
        Else
            GravarLog(Nothing, "Encerrando o sitema (.NET não baixado/instalado)")
            MessageBox("O Enviador XML será encerrado. Você pode excutá-lo novamente e instalar o .NET Framework mais tarde.")
        End If

        ' Every path that reaches this point, including after Application.Restart has been
        ' requested, closes the application.
        System.Windows.Forms.Application.Exit()
    End Sub

    ''' <summary>
    ''' Exibe mensagens de suporte técnico
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub msgSuporteTecnico()
        MessageBox("Para suporte técnico, entre em contato através do telefone " & vbCrLf &
                   "(00) 0000-0000 ou do email suporte@servico.example!" & vbCrLf &
                   "Se preferir, você pode entrar em contato diretamente com a ACI de sua cidade!")
    End Sub


    ''' <summary>
    ''' Thread-Safe
    ''' </summary>
    ''' <param name="ex"></param>
    ''' <param name="msg"></param>
    ''' <remarks></remarks>
    Private Sub GravarLog(ex As Exception, msg As String)
        ' Locks on the shared logger so the worker and UI threads do not interleave writes. When
        ' an exception is given it is logged and msg is ignored.
        SyncLock _log
            If Not ex Is Nothing Then
                _log.GravarEx(ex, "", "")
            Else
                _log.GravarMsg(msg, "")
            End If
        End SyncLock
    End Sub

#End Region


End Class
