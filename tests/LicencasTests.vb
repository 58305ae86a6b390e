Imports EnviadorXML.Database

''' <summary>
''' Jobs 2 and 3: requesting a licence and the licences grid, through the Licencas form.
''' </summary>
Public Class LicencasTests : Inherits Ambiente

    <Test>
    Public Sub Pedido_de_licenca_mostra_a_recusa_do_servico_e_nao_grava()
        ' Started so the licence request on the second click reaches a service that can refuse it.
        IniciarServicos()
        Using form As New Licencas
            form.Show()

            ' Ten digits, neither a CPF's eleven nor a CNPJ's fourteen, so the form rejects the
            ' number with the correction message.
            form.mtxCpfCnpj.Text = "1234567800"
            form.btnAdicionar.PerformClick()
            Assert.That(mensagens.Last(), Iz.EqualTo("Informe corretamente o CPF/CNPJ..."))

            form.mtxCpfCnpj.Text = "12345678000199"
            form.btnAdicionar.PerformClick()
            Assert.That(mensagens.Last(), Does.StartWith("Pedido de licença recusado"))
            ' A refused request must leave no configuration stored and no row in the grid.
            Assert.That(New DbConfiguracao().Obter(), Iz.Empty)
            Assert.That(form.dgvLicencas.Rows.Count, Iz.EqualTo(0))

            ' With a licence already recorded for the same number, the third click must stop at
            ' the duplicate message.
            GravarLicenca("12345678000199")
            form.mtxCpfCnpj.Text = "12345678000199"
            form.btnAdicionar.PerformClick()
            Assert.That(mensagens.Last(), Iz.EqualTo("Já existe uma licença para este CPF/CNPJ..."))
        End Using
    End Sub

    <Test>
    Public Sub Grade_lista_as_licencas_alterna_Ativa_e_mostra_os_diretorios()
        Dim ativa = GravarLicenca("12345678000199")
        ' Stored as inactive, which the grid shows as Não in the second row.
        GravarLicenca("98765432100", False)
        Call New DbDiretorio().Salvar(ativa.id, "/dados/xml")

        Using form As New Licencas
            form.Show()
            Dim linhas = form.dgvLicencas.Rows
            Assert.That(linhas.Count, Iz.EqualTo(2))
            Assert.That(linhas(0).Cells("cpfCnpj").Value, Iz.EqualTo("12.345.678/0001-99"))
            Assert.That(linhas(1).Cells("cpfCnpj").Value, Iz.EqualTo("987.654.321-00"))
            Assert.That(linhas(0).Cells("ativa").Value, Iz.EqualTo("Sim"))
            Assert.That(linhas(1).Cells("ativa").Value, Iz.EqualTo("Não"))

            ' Clicking the Ativa cell flips the first licence to inactive, after which asking for
            ' active configurations returns none.
            ClicarCelula(form.dgvLicencas, "ativa", 0)
            Assert.That(linhas(0).Cells("ativa").Value, Iz.EqualTo("Não"))
            Assert.That(New DbConfiguracao().Obter(True), Iz.Empty)

            ' The queued No answers the dialog this click raises, so the second licence stays
            ' inactive.
            respostas.Enqueue(DialogResult.No)
            ClicarCelula(form.dgvLicencas, "ativa", 1)
            Assert.That(linhas(1).Cells("ativa").Value, Iz.EqualTo("Não"))

            ClicarCelula(form.dgvLicencas, "diretorios", 0)
            ' The directory list ends each path with a line break, so one directory yields the
            ' path plus vbCrLf.
            Assert.That(mensagens.Last(), Iz.EqualTo("/dados/xml" & vbCrLf))
            ClicarCelula(form.dgvLicencas, "diretorios", 1)
            Assert.That(mensagens.Last(), Iz.EqualTo("Nenhum diretório configurado para esta licença..."))
        End Using
    End Sub

End Class
