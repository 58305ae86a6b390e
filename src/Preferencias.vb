''' <summary>
''' Options form that shows the current settings from Util.Globais, lets the user edit the check
''' interval, its unit, the destination folder for sent files and whether to start hidden, and
''' writes them to My.Settings and then back into Util.Globais. On load, the unit radio button is
''' set first and the interval spinner is then bounded to that unit. The stored interval is shown
''' only if it fits the new range. A chosen folder is accepted only if it does not overlap any
''' folder listed by Database.DbDiretorio.
''' </summary>
Public Class Preferencias
    Dim log As New Util.Log

    Private Sub Preferencias_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        verificarConfiguracoes()
    End Sub

    Private Sub rdbUnidadeTempo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbHora.CheckedChanged, rdbMinuto.CheckedChanged
        alterarLimitesNudIntervalo()
    End Sub

    Private Sub btnSalvarConfiguracoes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSalvarConfiguracoes.Click
        salvarConfiguracoes()
    End Sub

    Private Sub txtDiretorioDestino_Click(ByVal sender As Object, ByVal e As EventArgs) Handles txtDiretorioDestino.Click
        escolherDiretorio()
    End Sub

    Private Sub verificarConfiguracoes()
        If Util.Globais.UnidadeTempo = 60 Then
            Me.rdbHora.Checked = True
        Else
            Me.rdbMinuto.Checked = True
        End If

        ' Called explicitly because setting Checked on a button that is already checked raises no
        ' CheckedChanged, so the bounds would otherwise not be applied.
        alterarLimitesNudIntervalo()

        Me.txtDiretorioDestino.Text = Util.Globais.DiretorioArquivosEnviados

        If Util.Globais.IniciarOculto = True Then
            rdbSim.Checked = True
        Else
            rdbNao.Checked = True
        End If
    End Sub

    Private Sub alterarLimitesNudIntervalo()
        If Me.rdbHora.Checked = True Then
            ' Hours allow 1 to 6 and minutes allow 10 to 360, so both units cover at most six
            ' hours.
            Me.nudIntervalo.Maximum = 6
            Me.nudIntervalo.Minimum = 1
        Else
            Me.nudIntervalo.Maximum = 360
            Me.nudIntervalo.Minimum = 10
        End If

        ' The stored interval is compared without regard to its unit: a stored 30 with hours
        ' selected falls outside 1 to 6, so the spinner shows 1.
        If Util.Globais.TempoVerificacao >= Me.nudIntervalo.Minimum AndAlso Util.Globais.TempoVerificacao <= Me.nudIntervalo.Maximum Then
            Me.nudIntervalo.Value = Util.Globais.TempoVerificacao
        Else
            Me.nudIntervalo.Value = Me.nudIntervalo.Minimum
        End If
    End Sub

    Private Sub salvarConfiguracoes()
        Try
            My.Settings.TempoVerificacao = Convert.ToInt32(Me.nudIntervalo.Value)
            ' Minutes are stored as 1 and hours as 60, matching the test for 60 when the form
            ' loads.
            My.Settings.UnidadeTempo = CByte(If(Me.rdbMinuto.Checked = True, 1, 60))
            My.Settings.DiretorioArquivosEnviados = Me.txtDiretorioDestino.Text
            My.Settings.IniciarOculto = Me.rdbSim.Checked
            My.Settings.Save()

            ' Util.Globais is updated only after Save succeeds, so a failure leaves the values in
            ' use unchanged.
            Util.Globais.TempoVerificacao = My.Settings.TempoVerificacao
            Util.Globais.UnidadeTempo = My.Settings.UnidadeTempo
            Util.Globais.DiretorioArquivosEnviados = Me.txtDiretorioDestino.Text
            Util.Globais.IniciarOculto = My.Settings.IniciarOculto

            MessageBox.Show("Configurações salvas com sucesso...", "Mensagem do Enviador XML")
        Catch ex As Exception
            log.GravarEx(ex, "", "")
            MessageBox.Show("Houve uma falha ao gravar as configurações...", "Mensagem do Enviador XML")
        End Try
    End Sub

    Private Sub escolherDiretorio()
        If fbd1.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            Dim db As New Database.DbDiretorio

            For Each diretorio As Entidades.Diretorio In db.Obter(0)
                ' Refused both inside a monitored folder and above one (VerificarArquivos skips a
                ' monitored folder that lies under the destination).
                If fbd1.SelectedPath.Contains(diretorio.caminho) OrElse diretorio.caminho.Contains(fbd1.SelectedPath) Then
                    MessageBox.Show("Não é possível escolher este diretório. O diretório de destino dos arquivos enviados não pode estar na hierarquia de um diretório que é monitorado...", "Mensagem do Enviador XML")
                    Me.txtDiretorioDestino.Text = ""
                    Exit Sub
                End If
            Next

            ' Cancelling the dialog leaves the previous text in place.
            Me.txtDiretorioDestino.Text = fbd1.SelectedPath
        End If
    End Sub
End Class
