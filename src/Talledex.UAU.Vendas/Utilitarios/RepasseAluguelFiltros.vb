Namespace Utilitarios

    ''' <summary>
    ''' Query kinds (tipoConsulta) of UtilitarioSQLRepasseAluguel.MontaConsultaRepasse.
    ''' </summary>
    Public Enum CustasProprietarioTipo As Byte
        Repasse
        RepassePorDepositario
        Contrato
        Desconto
        Imovel
        RetAluguel
        Depositario
        PorDepositario
        DadosCustaImovel
        PorProprietario
        DetalheAgrpProprietario
        ApuracaoImposto
        ApuracaoRepasse
        ImpostoRetidoRepasse
        NotaFiscalSaida
        CapTaxaAdministracaoEmpresa
        ImpostoRetidoRepasseDepositario
    End Enum

    ''' <summary>
    ''' Status_cpd filter of the transfers: 1 pending, 2 passed on; Todos takes both.
    ''' </summary>
    Public Enum FiltroStatusRepasse As Byte
        EmAberto = 1
        Repassado = 2
        Todos = 3
    End Enum

    ''' <summary>
    ''' Which person of the transfer the participant filter (tipoPessoa) applies to.
    ''' </summary>
    Public Enum FiltroConsultaRepassePessoa As Byte
        Proprietario
        Depositario
        Inquilino
        Corretor
    End Enum

End Namespace
