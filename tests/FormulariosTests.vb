Imports System.Reflection
Imports EnviadorXML.Database
Imports EnviadorXML.Util

''' <summary>
''' Jobs 4, 5 and 6: the Diretorios, Preferencias and Log forms.
''' </summary>
Public Class FormulariosTests : Inherits Ambiente

    <Test>
    Public Sub Diretorios_valida_salva_lista_por_licenca_e_exclui()
        Dim monitorada As String = Directory.CreateDirectory(Path.Combine(pasta, "xml")).FullName
        ' With no licence stored, saving is refused before the path is checked.
        Using form As New Diretorios
            form.Show()
            form.txtDiretorio.Text = monitorada
            form.btnSalvarDiretorio.PerformClick()
            Assert.That(mensagens.Last(), Iz.EqualTo("Selecione um CPF/CNPJ!"))
        End Using

        GravarLicenca("12345678000199")
        Dim cpf = GravarLicenca("98765432100")

        Using form As New Diretorios
            form.Show()
            ' The later Obter(cpf.id) check shows that index 1 selects the CPF licence.
            form.cbbConfiguracao.SelectedIndex = 1

            form.txtDiretorio.Text = Path.Combine(Globais.DiretorioArquivosEnviados, "xml")
            ' OnLeave is raised by reflection because Leave only fires when focus moves. A folder
            ' inside DiretorioArquivosEnviados must be refused and the box cleared.
            GetType(Control).GetMethod("OnLeave", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.txtDiretorio, {EventArgs.Empty})
            Assert.That(mensagens.Last(), Does.StartWith("Este diretório não pode ser configurado"))
            Assert.That(form.txtDiretorio.Text, Iz.Empty)

            ' The checks run in order: a missing path, then a successful save, then a repeat of
            ' the same path for the same licence.
            form.txtDiretorio.Text = Path.Combine(pasta, "inexistente")
            form.btnSalvarDiretorio.PerformClick()
            Assert.That(mensagens.Last(), Iz.EqualTo("O caminho informado não existe..."))

            form.txtDiretorio.Text = monitorada
            form.btnSalvarDiretorio.PerformClick()
            Assert.That(mensagens.Last(), Iz.EqualTo("Diretório salvo com sucesso..."))
            form.btnSalvarDiretorio.PerformClick()
            Assert.That(mensagens.Last(), Iz.EqualTo("Este diretório já está configurado para este CPF/CNPJ..."))
            Assert.That(New DbDiretorio().Obter(cpf.id).Single().caminho, Iz.EqualTo(monitorada))

            Assert.That(form.dgvDiretorios.Rows.Count, Iz.EqualTo(1))
            ' The grid shows the CPF through FormatarCpfCnpj: "98765432100" becomes
            ' "987.654.321-00".
            Assert.That(form.dgvDiretorios.Rows(0).Cells("cpfCnpj").Value, Iz.EqualTo("987.654.321-00"))
            Assert.That(form.dgvDiretorios.Rows(0).Cells("diretorio").Value, Iz.EqualTo(monitorada))
            ' Filtering by the licence at index 1 leaves no rows. Going back to index 0 restores
            ' the row, which the delete click below needs.
            form.cbbPesquisaConfiguracoes.SelectedIndex = 1
            form.btnPesquisar.PerformClick()
            Assert.That(form.dgvDiretorios.Rows.Count, Iz.EqualTo(0))
            form.cbbPesquisaConfiguracoes.SelectedIndex = 0
            form.btnPesquisar.PerformClick()

            ' The respostas queue is empty, so any confirmation box that appears is answered Yes.
            ' The row must then leave both the grid and the table.
            ClicarCelula(form.dgvDiretorios, "excluir", 0)
            Assert.That(form.dgvDiretorios.Rows.Count, Iz.EqualTo(0))
            Assert.That(New DbDiretorio().Obter(0), Iz.Empty)
        End Using
    End Sub

    <Test>
    Public Sub Preferencias_limitam_o_intervalo_pela_unidade_salvam_e_aplicam()
        ' The form reads these globals when it opens, so they are set first. The Finally block
        ' resets the stored settings whatever the outcome.
        Globais.UnidadeTempo = 1
        Globais.TempoVerificacao = 30
        Try
            Using form As New Preferencias
                form.Show()
                Assert.That(form.rdbMinuto.Checked, Iz.True)
                Assert.That(form.nudIntervalo.Value, Iz.EqualTo(30))

                ' Switching to hours caps the interval at 6. The old value of 30 does not fit, so
                ' it becomes 1, not 6.
                form.rdbHora.Checked = True
                Assert.That(form.nudIntervalo.Maximum, Iz.EqualTo(6))
                Assert.That(form.nudIntervalo.Value, Iz.EqualTo(1))

                form.nudIntervalo.Value = 2
                form.rdbSim.Checked = True
                Dim monitorada As String = Directory.CreateDirectory(Path.Combine(pasta, "xml")).FullName
                Call New DbDiretorio().Salvar(GravarLicenca("12345678000199").id, monitorada)
                ' fbd1.SelectedPath is preset because the base class answers the folder dialog
                ' with OK. Both a folder inside a watched folder and the app folder itself must be
                ' refused and cleared.
                For Each escolhida As String In {Path.Combine(monitorada, "enviados"), pasta}
                    form.fbd1.SelectedPath = Directory.CreateDirectory(escolhida).FullName
                    GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.txtDiretorioDestino, {EventArgs.Empty})
                    Assert.That(mensagens.Last(), Does.StartWith("Não é possível escolher este diretório"), escolhida)
                    Assert.That(form.txtDiretorioDestino.Text, Iz.Empty)
                Next
                ' The path is set directly, which skips the click-time check, so the save goes
                ' through.
                form.txtDiretorioDestino.Text = pasta
                form.btnSalvarConfiguracoes.PerformClick()
                Assert.That(mensagens.Last(), Iz.EqualTo("Configurações salvas com sucesso..."))
            End Using
            ' Hours store 60 as the minutes per step. A value of 2 therefore means a check every 2
            ' × 60 = 120 minutes.
            Assert.That({Globais.UnidadeTempo, Globais.TempoVerificacao}, Iz.EqualTo({60, 2}))
            Assert.That(Globais.IniciarOculto, Iz.True)
            Assert.That(Globais.DiretorioArquivosEnviados, Iz.EqualTo(pasta))

            ' Reload rereads the stored user settings, which shows they were written to disk and
            ' not only kept in memory.
            Dim preferencias = EnviadorXML.My.MySettings.Default
            preferencias.Reload()
            Assert.That({preferencias.UnidadeTempo, preferencias.TempoVerificacao}, Iz.EqualTo({60, 2}))
            Assert.That(preferencias.DiretorioArquivosEnviados, Iz.EqualTo(pasta))

            Using form As New Preferencias
                form.Show()
                Assert.That(form.rdbHora.Checked AndAlso form.rdbSim.Checked, Iz.True)
                Assert.That(form.nudIntervalo.Value, Iz.EqualTo(2))
                Assert.That(form.txtDiretorioDestino.Text, Iz.EqualTo(pasta))
            End Using
        Finally
            ' Reset restores the default settings, so saved values cannot carry over into other
            ' tests.
            EnviadorXML.My.MySettings.Default.Reset()
        End Try
    End Sub

    <Test>
    Public Sub Log_lista_e_mostra_os_registros_de_falha_e_de_evento()
        Using form As New EnviadorXML.Log
            form.Show()
            ' With no log folder there is nothing to list, so the combo is disabled and shows its
            ' placeholder text.
            Assert.That(form.cbbArquivosLog.Enabled, Iz.False)
            Assert.That(form.cbbArquivosLog.Text, Iz.EqualTo("Nenhum arquivo de log para exibir...."))
        End Using

        Dim log As New Util.Log
        ' GravarEx writes to Log\Falhas and GravarMsg writes to Log\Eventos, each into the file
        ' named for today. That gives exactly one file in the list shown first, the failures list.
        log.GravarEx(New InvalidOperationException("falha de teste"))
        log.GravarMsg("evento de teste", "")

        Using form As New EnviadorXML.Log
            form.Show()
            Assert.That(form.cbbArquivosLog.Items.Count, Iz.EqualTo(1))
            Assert.That(form.txtTextoLog.Text, Does.Contain("falha de teste"))

            ' Checking the events option must reload the text from the events folder only.
            form.rdbLogEventos.Checked = True
            Assert.That(form.txtTextoLog.Text, Does.Contain("evento de teste").And.Not.Contain("falha de teste"))
        End Using
    End Sub

End Class
