''' <summary>
''' Each value is explicit and contiguous from 0 to 13, and the comments below give each meaning.
''' New categories go after AdmPermutaFisica, because renumbering changes what every existing
''' integer of this type means.
''' </summary>
Public Enum EnCategoriaUso
    'Despesa originada de gastos realizados com a edificacao das unidades
    DespesaUnidade = 0

    'Receita originada a partir da venda das unidades 
    ReceitaUnidade = 1

    'Receita originada a partir de contratacoes de financiamento
    ReceitaFinanciamento = 2

    'saida originada a partir de pagamentos de financiamento
    PagamentoFinanciamento = 3

    'Juros originados a partir de contratos de financiamento
    JurosFinanciamento = 4

    'Tarifas TAC originadas a partir de contratos de financiamento
    TACFinanciamento = 5

    'Filtro de categorias referentes a securitizacoes
    CategoriaSecuritizacao = 6

    'Tarifa originada a partir de securitizacoes
    TACSecuritizacao = 7

    'Saidas oriundas do pagamento de impostos (motivo de cadastro dos tributos
    ImpostoTributacao = 8

    'Valor necessario para aquisicao de imoveis na composicao de caixa de permutas financeiras
    PermutaFinanceira = 9


    'Valor de imóvel necessario para aquisicao de imoveis na composicao de caixa de permutas financeiras
    PermutaFisica = 10

    'Auxilio, para custear as despesas referente ao ENT. de obras 
    DespesaInadimplencia = 11

    'Auxilio, para custear as receitas referente ao ENT. de obras
    ReceitaInadimplencia = 12

    'Valor final da administradora de permutas fisicas
    AdmPermutaFisica = 13

End Enum
