' Three enumerations of status codes, each member carrying a Portuguese display text in a
' Description attribute. ResultadoProcessamentoDFe is an outcome per document, StatusRecebimento
' is a status for a received batch, and StatusThread is the run state of a thread.
Namespace Util

    ''' <summary>
    ''' Members have no explicit values, so they count from 0 in declaration order: DFeArmazenado is
    ''' 0, DFeRejeicao is 5 and FalhaGenerica is 12. Inserting or reordering members changes the
    ''' number of every member after that point.
    ''' </summary>
    Public Enum ResultadoProcessamentoDFe

        <ComponentModel.Description("DF-e armazenado")>
        DFeArmazenado

        <ComponentModel.Description("DF-e substituído")>
        DFeSubstituido

        <ComponentModel.Description("DF-e existente ")>
        DFeExistente

        <ComponentModel.Description("Falta DF-e gerador")>
        FaltaDFeGerador

        <ComponentModel.Description("DF-e de homologação")>
        DFeHomologacao

        <ComponentModel.Description("Contém rejeição da Sefaz")>
        DFeRejeicao

        <ComponentModel.Description("Tipo desconhecido")>
        DFeDesconhecido

        <ComponentModel.Description("DF-e Inválido")>
        DFeInvalido

        <ComponentModel.Description("Falha na estrutura XML")>
        FalhaEstruturaXML

        <ComponentModel.Description("Não armazenável")>
        DFeNaoArmazenavel

        <ComponentModel.Description("Nenhum participante autorizado")>
        ParticipantesSemAutorizacao

        <ComponentModel.Description("Sem participação do remetente")>
        RemetenteNaoProprietario

        <ComponentModel.Description("Falha no recebimento")>
        FalhaGenerica

    End Enum

    ''' <summary>
    ''' Eleven members numbered 0 to 10 by declaration order, from LoteProcessado (0) to Falha (10).
    ''' This type sits in Util and holds no XML codes, so it is a separate type from
    ''' wsRecebimento.statusRecebimento.
    ''' </summary>
    Public Enum StatusRecebimento

        <ComponentModel.Description("Lote processado")>
        LoteProcessado

        <ComponentModel.Description("Identificação inválida")>
        IdentificacaoInvalida

        <ComponentModel.Description("Sem permissão de uso")>
        SemPermissao

        <ComponentModel.Description("Identificação incorreta")>
        IdentificacaoIncorreta

        <ComponentModel.Description("Lista vazia")>
        ListaDFesVazia

        <ComponentModel.Description("Tamanho máximo excedido")>
        ListaDFesTamanhoTotalExcedido

        <ComponentModel.Description("Quantidade excedida")>
        ListaDFesQuantidadeExcedida

        <ComponentModel.Description("Aplicação desconhecida")>
        AplicacaoDesconhecida

        <ComponentModel.Description("Aplicação diverge da licença")>
        AplicacaoDivergenteLicenca

        <ComponentModel.Description("Serviço diverge da licença")>
        ServicoDivergente

        <ComponentModel.Description("Falha genérica")>
        Falha
    End Enum

    ''' <summary>
    ''' Lista de status em execução Thread
    ''' </summary>
    Public Enum StatusThread
        ''' <summary>
        ''' Counting starts at 1, so Executando is 2, Parada is 3 and Concluida is 4. A StatusThread
        ''' field left uninitialised holds 0, which matches no member.
        ''' </summary>
        NaoIniciada = 1
        Executando
        Parada
        Concluida
    End Enum

End Namespace
