' Kinds of distrato installment value, numbered implicitly from 0 (ValorPrincipal) to 10
' (ValorDescontoImposto).
Namespace Enumeradores
Public Enum ETipoValorParcDistrato
    ValorPrincipal
    ValorJurosParcela
    ValorCorrecao
    ValorAcrescimo
    ValorDesconto
    ValorMulta
    ValorJuros
    ValorCorrecaoAtraso
    ValorTaxaBoleto
    ValorDescontoCusta
    ValorDescontoImposto
End Enum
End Namespace
