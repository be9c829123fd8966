''' <summary>
''' Codes the invoice columns store, named for the invoice managers. A module, so its enums are
''' reached from the whole Talledex.UAU.Fiscal namespace, with or without importing it.
''' </summary>
Public Module TiposAuxiliaresNotaFiscal

    ''' <summary>
    ''' Tipo_nfe of an entry invoice: 0 products (state invoice), 1 services (municipal invoice).
    ''' </summary>
    Public Enum TipoNotaFiscal
        Entrada = 0
        Servico = 1
    End Enum

    ''' <summary>
    ''' Tax types as TipoImposto_imp stores them: IRRF 0, PIS 2, COFINS 3, CSLL 4, INSS 5, ISS 6
    ''' and CSRF 11.
    ''' </summary>
    Public Enum TiposDeImpostoNotaFiscal As Byte
        IRRF = 0
        PIS = 2
        COFINS = 3
        CSLL = 4
        INSS = 5
        ISS = 6
        CSRF = 11
    End Enum

    ''' <summary>
    ''' OrigemBaseCalc…_nfets of an entry invoice: 1, the tax base is the services' value.
    ''' </summary>
    Public Enum OrigemValorBaseCalculo As Byte
        Servicos = 1
    End Enum

    ''' <summary>
    ''' OrigemBaseCalc…_nfts of an output invoice: 2, the base worked out from the customer's
    ''' and the service code's settings.
    ''' </summary>
    Public Enum TipoOrigemValorBaseCalc As Byte
        Pessoa = 2
    End Enum

    ''' <summary>TipoPes of Pessoas: 0 natural person.</summary>
    Public Enum TiposPessoas
        PessoaFisica = 0
    End Enum

    ''' <summary>ISSNota_nfets: 0, the ISS is not taken off the invoice.</summary>
    Public Enum NotaEmAbatimento As Byte
        Nao = 0
    End Enum

    ''' <summary>TipoContribuinteICMS_nfe: 9, the company does not pay ICMS.</summary>
    Public Enum TipoContribuinteICMS As Byte
        EmpresaNaoContribuinte = 9
    End Enum

    ''' <summary>OptanteSimplesNacional_nfe: 0, not in Simples Nacional.</summary>
    Public Enum MarcarOptanteSimplesNacional As Byte
        NaoOptante = 0
    End Enum

    ''' <summary>Origem_nfe: 1, an entry invoice made from an imported document.</summary>
    Public Enum OrigemNotasFiscaisEnt As Byte
        Entrada = 1
    End Enum

    ''' <summary>CalcImposto_infe: 1, the item's taxes are worked out.</summary>
    Public Enum MarcarCalculoAutomaticosDosImpostos As Byte
        Sim = 1
    End Enum

End Module
