' Manages licences on a Windows form. The user types a CPF or CNPJ, the form checks the local
' database for an existing configuration, asks the licence web service for a licence and stores a
' granted one locally. A grid lists the stored configurations, and clicks on its mover, diretorios
' and ativa columns toggle the move-files flag, show the configured directories, or switch the
' configuration on or off. The radio buttons only change the input mask, and MaskFull on that mask
' gates both the lookup when the field is left and the licence request. The grid is rebuilt from
' the database after a licence is saved, while the toggles update the database and then only the
' clicked cell.
Imports EnviadorXML.wsLicenca

Public Class Licencas
    ''' <summary>
    ''' Web service client, created anew in adicionarLicenca for each request.
    ''' </summary>
    Private ws As LicencaWs
    ''' <summary>
    ''' Single logger shared by every handler; its write failures are caught at each call site.
    ''' </summary>
    Private log As New Util.Log

    ''' <summary>
    ''' The mask is set before the grid is filled, so the field matches the selected radio button
    ''' from the start.
    ''' </summary>
    Private Sub Licencas_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FormatarCampoIdentificacao()
        ListarLicencas()
    End Sub

#Region " Interface "

    ''' <summary>
    ''' Switching the choice fires CheckedChanged on both radio buttons; reapplying the mask twice
    ''' gives the same result.
    ''' </summary>
    Private Sub rdbCPF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCPF.CheckedChanged
        FormatarCampoIdentificacao()
    End Sub

    Private Sub rdbCNPJ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbCNPJ.CheckedChanged
        FormatarCampoIdentificacao()
    End Sub

    Private Sub mtxCpfCnpj_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mtxCpfCnpj.Leave
        VerificarLicencaCpfCnpj()
    End Sub

    Private Sub btnAdicionar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdicionar.Click
        adicionarLicenca()
    End Sub

    Private Sub dgvLicencas_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLicencas.CellClick
        DgvClick(e)
    End Sub

#End Region

    ''' <summary>
    ''' Validates the input, rejects duplicates, asks the web service, then saves and lists the
    ''' licence only when the service grants it.
    ''' </summary>
    Private Sub adicionarLicenca()
        Dim dbConf As New Database.DbConfiguracao()

        ' Valida se o CPF/CNPJ possui todos os dígitos...
        If Not mtxCpfCnpj.MaskFull Then
            MessageBox.Show("Informe corretamente o CPF/CNPJ...", "Mensagem do Enviador XML")
            Exit Sub
        End If

        ' Verifica se o CPF/CNPJ já está cadastrado...
        If dbConf.Obter(True, System.Text.RegularExpressions.Regex.Replace(mtxCpfCnpj.Text, "[^0-9]", ""), 0).Count > 0 Then
            MessageBox.Show("Já existe uma licença para este CPF/CNPJ...", "Mensagem do Enviador XML")
            mtxCpfCnpj.Text = ""
            Exit Sub
        End If


        ws = New wsLicenca.LicencaWs("http://licencas.example/LicencaWs.asmx")

        Try
            Dim pedido As New pedidoLicenca
            With pedido
                .catAplicacao = 101                                                          ' Tipo de aplicação (Ver WS)
                .codWs = 100                                                                 ' Tipo de serviço (Ver WS)
                .identificacao = System.Text.RegularExpressions.Regex.Replace(mtxCpfCnpj.Text, "[^0-9]", "")  ' CPF/CNPJ
            End With

            ' Logging has its own Try so that a log folder without write permission only warns and
            ' does not stop the request.
            Try
                log.GravarMsg("Efetuando pedido de licença para " & pedido.identificacao, "")
            Catch ex As Exception
                MessageBox.Show("Não foi possível escrever o log no diretório do sistema...Certifique-se de que o seu usuário tem permissão de escrita na pasta onde o Enviador XML está instalado!", "Mensagem do Enviador XML")
            End Try

            ' A failure in the call itself goes to the outer Catch, which shows a generic failure
            ' message and logs the exception.
            Dim resultado As verificacaoPedidoLicenca = ws.Solicitar(pedido)            ' Pede a licença ao WS

            ' The service's reason text is shown for every status, including refusals.
            MessageBox.Show(resultado.xMotivo, "Mensagem do Enviador XML")

            Try
                log.GravarMsg("Resultado do pedido de licença: " & resultado.xMotivo, "")
            Catch ex As Exception
                MessageBox.Show("Não foi possível escrever o log no diretório do sistema...Certifique-se de que o seu usuário tem permissão de escrita na pasta onde o Enviador XML está instalado!", "Mensagem do Enviador XML")
            End Try

            ' Se for uma licença nova ou a licença já existia e podia ser reativada pelo pedido, salva no banco local...
            If resultado.status = statusPedidoLicenca.Item101 Then
                ' The new configuration starts active, with the key taken from the service's
                ' authentication value.
                Dim licenca As New Entidades.Configuracao
                With licenca
                    .cpfCnpj = pedido.identificacao
                    .chave = resultado.autenticacao
                    .codWs = pedido.codWs
                    .ativa = True
                End With

                Try
                    log.GravarMsg("Gravando a licença no banco local...", "")
                Catch ex As Exception
                    MessageBox.Show("Não foi possível escrever o log no diretório do sistema...Certifique-se de que o seu usuário tem permissão de escrita na pasta onde o Enviador XML está instalado!", "Mensagem do Enviador XML")
                End Try

                ' Gravar returns registroExistente or registroCriado, and throws on a failure, which
                ' the outer Catch reports.
                Dim retornoGravacao As SByte = dbConf.Gravar(licenca)

                Try
                    Select Case retornoGravacao
                        Case Database.DbBase.registroExistente
                            MessageBox.Show("Já existe uma configuração para este CPF/CNPJ...", "Mensagem do Enviador XML")
                            log.GravarMsg("Já existe uma licença para este CPF/CNPJ...", "")

                        Case Database.DbBase.falhaConsulta
                            MessageBox.Show("Houve uma falha ao salvar a configuração da licença na base de dados do aplicativo...", "Mensagem do Enviador XML")
                            log.GravarMsg("Falha ao salvar a licença...", "")

                        ' Covers every other return value, including a newly created record; the
                        ' grid is reloaded so the new row appears.
                        Case Else
                            ListarLicencas()

                            log.GravarMsg("Licença salva com sucesso...", "")
                    End Select
                Catch ex As Exception
                    MessageBox.Show("Não foi possível escrever o log no diretório do sistema...Certifique-se de que o seu usuário tem permissão de escrita na pasta onde o Enviador XML está instalado!", "Mensagem do Enviador XML")
                End Try
            End If

            ' Reached after any service response that did not throw, so the field is cleared
            ' whether or not the licence was granted.
            mtxCpfCnpj.Text = ""

        Catch ex As Exception
            MessageBox.Show("Houve uma falha ao solicitar a licença...", "Mensagem do Enviador XML")
            log.GravarEx(ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' The CNPJ mask has 14 digit positions and the CPF mask 11, so MaskFull means the whole number
    ''' was typed.
    ''' </summary>
    Private Sub FormatarCampoIdentificacao()
        If rdbCNPJ.Checked Then
            mtxCpfCnpj.Mask = "99,999,999/9999-99"
        Else
            mtxCpfCnpj.Mask = "999,999,999-99"
        End If
    End Sub

    ''' <summary>
    ''' Clears the grid and reloads every stored configuration. The first value added goes into
    ''' column 0, which DgvClick later reads as the id.
    ''' </summary>
    Private Sub ListarLicencas()
        Dim dbConf As New Database.DbConfiguracao()
        Dim licencas As List(Of Entidades.Configuracao) = dbConf.Obter(False, "", 0)
        dgvLicencas.Rows.Clear()

        For Each l As Entidades.Configuracao In licencas
            dgvLicencas.Rows.Add(l.id, Util.Formatacao.FormatarCpfCnpj(l.cpfCnpj), l.chave, "Armazenamento", If(l.ativa, "Sim", "Não"))
            ' The mover value is set by column name on the last row after each Add.
            dgvLicencas.Rows(dgvLicencas.RowCount - 1).Cells("mover").Value = If(l.moverArquivos, "Sim", "Não")
        Next
    End Sub

    Private Sub DgvClick(ByVal e As System.Windows.Forms.DataGridViewCellEventArgs)
        ' Header clicks arrive with row index -1 and are ignored.
        If e.RowIndex >= 0 Then

            If dgvLicencas.Columns(e.ColumnIndex).Name = "mover" Then
                ' Mover arquivos
                Dim dbConf As New Database.DbConfiguracao
                ' Computes the toggled value. If the cell shows "Sim" the new setting is False;
                ' any other text gives True.
                Dim mover As Boolean = If(dgvLicencas.Rows(e.RowIndex).Cells("mover").Value = "Sim", False, True)

                Try
                    If MessageBox.Show("Ao ativar a opção Mover, todos os arquivos serão movidos após a tentativa de envio..." & vbCrLf & _
                                       "Ao desativar a opção, o arquivo permanecerá no mesmo diretório, mas não será enviado novamente." & vbCrLf & _
                                       "A alteração não tem efeito sobre os arquivos já enviados." & vbCrLf & _
                                       "Deseja realmente modificar esta configuração?", "Mensagem do Enviador XML", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then

                        ' The database is updated before the cell, so an exception leaves the grid
                        ' showing the old value.
                        dbConf.AlterarParametroMoverArquivos(dgvLicencas.Rows(e.RowIndex).Cells("id").Value, mover)
                        If mover Then
                            dgvLicencas.Rows(e.RowIndex).Cells("mover").Value = "Sim"
                        Else
                            dgvLicencas.Rows(e.RowIndex).Cells("mover").Value = "Não"
                        End If

                    End If
                Catch ex As Exception
                    log.GravarEx(ex, "", "")
                    MessageBox.Show("Houve uma falha ao alterar a configuração...", "Mensagem do Enviador XML")
                End Try

            ElseIf dgvLicencas.Columns(e.ColumnIndex).Name = "diretorios" Then
                ' Verifica diretórios configurados
                Try
                    Dim dbDir As New Database.DbDiretorio
                    ' Column 0 holds the configuration id written by ListarLicencas.
                    Dim dirs As List(Of Entidades.Diretorio) = dbDir.Obter(dgvLicencas.Rows(e.RowIndex).Cells(0).Value)
                    Dim texto As String = ""

                    If dirs.Count = 0 Then
                        MessageBox.Show("Nenhum diretório configurado para esta licença...", "Mensagem do Enviador XML")
                        ' Exit Try skips building the list when there are no directories.
                        Exit Try
                    End If

                    For Each d As Entidades.Diretorio In dirs
                        ' One path per line in a single message box.
                        texto &= d.caminho & vbCrLf
                    Next

                    MessageBox.Show(texto, "Mensagem do Enviador XML")

                Catch ex As Exception
                    MessageBox.Show("Houve uma falha ao verificar os diretórios..", "Mensagem do Enviador XML")
                End Try

            ElseIf dgvLicencas.Columns(e.ColumnIndex).Name = "ativa" Then
                Dim dbConf As New Database.DbConfiguracao
                ' Same toggle rule as mover: "Sim" means the click deactivates, anything else
                ' activates.
                Dim ativar As Boolean = If(dgvLicencas.Rows(e.RowIndex).Cells("ativa").Value = "Sim", False, True)

                Try
                    Dim texto As String
                    Dim tag As String

                    ' The confirmation text and the cell text to show afterwards both follow the
                    ' direction of the toggle.
                    If ativar Then
                        texto = "Ao ativar uma configuração, todos os diretórios dependentes passarão a ser monitorados..." & vbCrLf & _
                                "Se não houver nenhum diretório configurado, será necessário selecionar os diretórios novamente." & vbCrLf & _
                                "Deseja realmente ativar esta configuração?"
                        tag = "Sim"
                    Else
                        texto = "Ao desativar uma configuração, os diretórios dependentes não serão mais monitorados e o CPF/CNPJ não irá mais enviar os documentos para o sistema de armazenamento..." & vbCrLf & _
                                "Deseja realmente desativar esta configuração?"
                        tag = "Não"
                    End If

                    If MessageBox.Show(texto, "Mensagem do Enviador XML", MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                        ' The cell changes only after the user confirms and the database call
                        ' returns without an exception.
                        dbConf.AtivarDesativar(dgvLicencas.Rows(e.RowIndex).Cells("id").Value, ativar)
                        dgvLicencas.Rows(e.RowIndex).Cells("ativa").Value = tag
                    End If

                Catch ex As Exception
                    log.GravarEx(ex, "", "")
                    MessageBox.Show("Houve uma falha ao alterar a configuração...", "Mensagem do Enviador XML")
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs when the field loses focus, and only on a complete number. An existing configuration
    ''' clears the field; adicionarLicenca repeats this check because the button can be clicked
    ''' without this check having blocked it.
    ''' </summary>
    Private Sub VerificarLicencaCpfCnpj()
        Dim dbConf As New Database.DbConfiguracao()

        If mtxCpfCnpj.MaskFull Then
            Try
                Dim licencas As List(Of Entidades.Configuracao) = dbConf.Obter(True, System.Text.RegularExpressions.Regex.Replace(mtxCpfCnpj.Text, "[^0-9]", ""), 0)
                If licencas.Count > 0 Then
                    mtxCpfCnpj.Text = ""
                    MessageBox.Show("Já existe uma licença configurada para este CPF/CNPJ...", "Mensagem do Enviador XML")
                End If

            Catch ex As Exception
                MessageBox.Show("Houve uma falha ao verificar a existência de uma configuração para este CPF/CNPJ...", "Mensagem do Enviador XML")
            End Try
        End If
    End Sub
    Private Sub btnEncerrarSistema_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEncerrarSistema.Click
        ' Environment.Exit ends the whole process with code 0, not just this form.
        Environment.Exit(0)
    End Sub
End Class
