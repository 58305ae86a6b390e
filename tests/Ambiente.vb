Imports System.Data.SQLite
Imports System.Reflection
Imports EnviadorXML.Entidades
Imports EnviadorXML.Util

''' <summary>
''' Base of the tests: each test gets a fresh folder as the exe's folder (Globais.AppDir) holding a
''' db.sqlite made from schema.sql, and has the message boxes the program shows answered and kept.
''' </summary>
Public MustInherit Class Ambiente

    Private Shared servicos As ServicosWs.Servidor

    Protected pasta As String
    ''' <summary>
    ''' The text of each message box shown, in order.
    ''' </summary>
    Protected mensagens As New List(Of String)
    ''' <summary>
    ''' Answers for the next message boxes; OK (or Yes) when empty. A folder dialog is answered OK
    ''' with the SelectedPath the test set.
    ''' </summary>
    Protected respostas As New Queue(Of DialogResult)
    Private respondidas As New HashSet(Of Form)
    Private WithEvents relogio As Timer

    <SetUp>
    Public Sub PrepararAmbiente()
        pasta = Path.Combine(Path.GetTempPath(), "EnviadorXML-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(pasta)
        Globais.AppDir = pasta
        Globais.DiretorioArquivosEnviados = Path.Combine(pasta, "Enviados")
        Globais.Configuracoes = New List(Of Configuracao)
        Using conexao As New SQLiteConnection("Data Source=" & Path.Combine(pasta, "db.sqlite"))
            conexao.Open()
            Using cmd As New SQLiteCommand(File.ReadAllText(Path.Combine(TestContext.CurrentContext.TestDirectory, "schema.sql")), conexao)
                cmd.ExecuteNonQuery()
            End Using
        End Using
        relogio = New Timer With {.Interval = 50}
        relogio.Start()
    End Sub

    <TearDown>
    Public Sub LimparAmbiente()
        relogio.Dispose()
        Directory.Delete(pasta, True)
    End Sub

    Private Sub relogio_Tick(sender As Object, e As EventArgs) Handles relogio.Tick
        For Each caixa As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name = "MessageBoxForm" OrElse f.GetType().Name = "DialogForm").ToList()
            If caixa.GetType().Name = "DialogForm" Then
                If caixa.Visible AndAlso respondidas.Add(caixa) Then
                    ' The folder dialog's one form is shown again by each choice.
                    AddHandler caixa.VisibleChanged, Sub() respondidas.Remove(caixa)
                    caixa.DialogResult = DialogResult.OK
                End If
            ElseIf respondidas.Add(caixa) Then
                mensagens.Add(CStr(caixa.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(caixa)))
                caixa.DialogResult = If(respostas.Count > 0, respostas.Dequeue(), DialogResult.Yes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Starts the web service stand-in once and points the program's requests at it, as
    ''' http_proxy does for a run.
    ''' </summary>
    Protected Shared Sub IniciarServicos()
        If servicos Is Nothing Then
            servicos = New ServicosWs.Servidor(0)
            servicos.Iniciar()
        End If
        Net.WebRequest.DefaultWebProxy = New Net.WebProxy("http://127.0.0.1:" & servicos.Porta)
    End Sub

    ''' <summary>
    ''' A licence row stored through the program's own DbConfiguracao, read back with its id.
    ''' </summary>
    Protected Shared Function GravarLicenca(cpfCnpj As String, Optional ativa As Boolean = True) As Configuracao
        Dim db As New Database.DbConfiguracao
        db.Gravar(New Configuracao With {.cpfCnpj = cpfCnpj, .chave = "CHAVE" & cpfCnpj, .codWs = 100, .ativa = ativa})
        Return db.Obter(False, cpfCnpj, 0)(0)
    End Function

    ''' <summary>
    ''' An NF-e with a new access key, issued by emitente to destinatario.
    ''' </summary>
    Protected Shared Function NFe(emitente As String, destinatario As String) As String
        Dim sorteio As New Random()
        Dim chave As String = String.Concat(Enumerable.Range(0, 44).Select(Function(i) sorteio.Next(10).ToString()))
        Return "<NFe xmlns=""http://www.portalfiscal.inf.br/nfe""><infNFe Id=""NFe" & chave & """ versao=""4.00"">" &
               "<emit><CNPJ>" & emitente & "</CNPJ></emit><dest><CNPJ>" & destinatario & "</CNPJ></dest></infNFe></NFe>"
    End Function

    ''' <summary>
    ''' Raises the grid's CellClick as a click on that cell would.
    ''' </summary>
    Protected Shared Sub ClicarCelula(grade As DataGridView, coluna As String, linha As Integer)
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grade, {New DataGridViewCellEventArgs(grade.Columns(coluna).Index, linha)})
    End Sub

End Class
