Imports EnviadorXML.Util

''' <summary>
''' The display and log rules the forms and the sending thread rest on.
''' </summary>
Public Class UtilTests : Inherits Ambiente

    <Test>
    Public Sub FormatarCpfCnpj_segundo_o_numero_de_digitos()
        ' Eleven digits take the CPF mask, fourteen the CNPJ mask, and any other length comes back
        ' unchanged.
        Assert.That(Formatacao.FormatarCpfCnpj("98765432100"), Iz.EqualTo("987.654.321-00"))
        Assert.That(Formatacao.FormatarCpfCnpj("12345678000199"), Iz.EqualTo("12.345.678/0001-99"))
        Assert.That(Formatacao.FormatarCpfCnpj("123"), Iz.EqualTo("123"))
    End Sub

    <Test>
    Public Sub GetEnumDescription_le_a_descricao_ou_o_nome()
        Dim funcoes As New FuncoesBasicas
        Assert.That(funcoes.GetEnumDescription(ResultadoProcessamentoDFe.ParticipantesSemAutorizacao), Iz.EqualTo("Nenhum participante autorizado"))
        ' Casting Item601 into ResultadoProcessamentoDFe yields the same description, so both
        ' enums share that numeric value.
        Assert.That(funcoes.GetEnumDescription(CType(wsRecebimento.statusProcessamentoDFe.Item601, ResultadoProcessamentoDFe)), Iz.EqualTo("Nenhum participante autorizado"))
        ' A member without a description falls back to its name.
        Assert.That(funcoes.GetEnumDescription(wsRecebimento.statusRecebimento.Item201), Iz.EqualTo("Item201"))
    End Sub

    <Test>
    Public Sub GravarMsg_lanca_e_GravarEx_devolve_False_quando_nao_pode_escrever()
        Dim log As New Util.Log
        ' A plain file named Log takes the place of the log directory, so nothing can be written
        ' under it.
        File.WriteAllText(Path.Combine(pasta, "Log"), "")

        Assert.That(Sub() log.GravarMsg("evento", ""), Throws.Exception)
        Assert.That(log.GravarEx(New InvalidOperationException("falha")), Iz.False)
    End Sub

End Class
