Namespace Enumeradores
''' <summary>
''' Statuses compared with UnidadePer.Vendido_unid when a unit is checked before a sale. The SQL of
''' the product names that column's values 0 to 10, with 10 as Dação; the other statuses here are
''' none of those, so they take the numbers after 10 in the order the checks use them.
''' </summary>
Public Enum EnumeradorStatusUnidade
    DacaoEmPagamento = 10
    VendidaManualmente = 11
    CanceladaPorManutencaoDoPlanejamento = 12
    TransferenciaDeVendaNStRetencao = 13
    TDFoutraUnidade = 14
    TDFvendaCanceladaNstRetencao = 15
    TDFcontratoNSTretencaoAtivo = 16
    VendidaViaCessaoDeDireito = 17
End Enum
End Namespace
