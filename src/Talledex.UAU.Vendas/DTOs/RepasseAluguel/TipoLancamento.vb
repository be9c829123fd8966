Namespace DTOs.RepasseAluguel
''' <summary>
''' The kinds of owner transfer entry, stored in CustasProprietarioDivisao.TipoLanc_cpd: the codes
''' GerRepasseAluguel's assessment links to it, 0 to 3.
''' </summary>
Public Enum TipoLancamento
    TaxaAdministracao = 0
    CancelamentoTaxaAdministracao = 1
    ComplementacaoRepasse = 2
    Retencao = 3
End Enum
End Namespace
