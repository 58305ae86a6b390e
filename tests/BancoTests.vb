Imports EnviadorXML.Database
Imports EnviadorXML.Entidades

''' <summary>
''' The rules of the Db classes that the licence, folder and history jobs rest on.
''' </summary>
Public Class BancoTests : Inherits Ambiente

    <Test>
    Public Sub Gravar_nao_regrava_um_cpf_cnpj_existente()
        Dim db As New DbConfiguracao
        Dim primeira = GravarLicenca("12345678000199")

        ' A second Gravar for an existing CPF/CNPJ must return registroExistente. It must also
        ' leave the first row's chave and ativa as they were.
        Dim retorno = db.Gravar(New Configuracao With {.cpfCnpj = "12345678000199", .chave = "OUTRA", .ativa = False})

        Assert.That(retorno, Iz.EqualTo(DbBase.registroExistente))
        Dim lidas = db.Obter()
        Assert.That(lidas.Count, Iz.EqualTo(1))
        Assert.That(lidas(0).chave, Iz.EqualTo(primeira.chave))
        Assert.That(lidas(0).ativa, Iz.True)
    End Sub

    <Test>
    Public Sub Obter_combina_os_filtros_de_licenca()
        Dim db As New DbConfiguracao
        Dim ativa = GravarLicenca("12345678000199")
        ' GravarLicenca reads the row back through Obter, so each returned id is the stored one.
        Dim inativa = GravarLicenca("98765432100", False)

        Assert.That(db.Obter().Select(Function(c) c.cpfCnpj), Iz.EquivalentTo({"12345678000199", "98765432100"}))
        ' The Obter arguments are: only active rows, CPF/CNPJ and id. Filters combine with AND,
        ' and "" or 0 means no filter. Because of that AND, an inactive licence asked for with
        ' True gives nothing, even by its own id.
        Assert.That(db.Obter(True).Select(Function(c) c.id), Iz.EqualTo({ativa.id}))
        Assert.That(db.Obter(False, "98765432100").Select(Function(c) c.id), Iz.EqualTo({inativa.id}))
        Assert.That(db.Obter(True, "98765432100"), Iz.Empty)
        Assert.That(db.Obter(True, "", inativa.id), Iz.Empty)
        Assert.That(db.Obter(False, "", inativa.id)(0).cpfCnpj, Iz.EqualTo("98765432100"))
    End Sub

    <Test>
    Public Sub AtivarDesativar_registra_e_relanca_a_falha()
        ' Replacing db.sqlite with plain text makes every SQLite access fail. AtivarDesativar must
        ' then both write one file under Log\Falhas and throw again.
        File.Delete(Path.Combine(pasta, "db.sqlite"))
        File.WriteAllText(Path.Combine(pasta, "db.sqlite"), "não é um banco")

        Assert.That(Sub() Call New DbConfiguracao().AtivarDesativar(1, False), Throws.Exception)
        Assert.That(Directory.GetFiles(Path.Combine(pasta, "Log", "Falhas")), Has.Length.EqualTo(1))
    End Sub

    <Test>
    Public Sub Salvar_recusa_o_diretorio_de_outra_licenca_e_Obter_lista_por_licenca()
        Dim db As New DbDiretorio
        Dim a = GravarLicenca("12345678000199")
        Dim b = GravarLicenca("98765432100")

        ' A folder path belongs to one licence only. The same path for another licence gives
        ' registroExistente, while a new path is created. Obter(0) lists the folders of all
        ' licences.
        Assert.That(db.Salvar(a.id, "/dados/xml"), Iz.EqualTo(DbBase.registroCriado))
        Assert.That(db.Salvar(b.id, "/dados/xml"), Iz.EqualTo(DbBase.registroExistente))
        Assert.That(db.Salvar(b.id, "/dados/outros"), Iz.EqualTo(DbBase.registroCriado))

        Assert.That(db.Obter(a.id).Select(Function(d) d.caminho), Iz.EqualTo({"/dados/xml"}))
        Assert.That(db.Obter(b.id).Select(Function(d) d.caminho), Iz.EqualTo({"/dados/outros"}))
        Assert.That(db.Obter(0).Count, Iz.EqualTo(2))
    End Sub

End Class
