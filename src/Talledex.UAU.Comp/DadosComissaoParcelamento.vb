''' <summary>
''' Holds commission installment data as auto-implemented properties with no logic, so each field
''' keeps its type default (zero or Nothing) until a caller assigns it.
''' </summary>
Public Class DadosComissaoParcelamento

    Property numeroControle As Integer
    Property numeroParcela As Integer
    Property porcentualRecebido As Double
    Property porcentualParcela As Double
    Property FormaLiberacao As Integer
    Property NumeroParcelaVenda As Integer
    Property TipoParcela As String
    Property DescricaoTipoParcela As String
    Property TipoRegra As String
    Property CodigoStatusescritura As Integer
    Property DescricaoStatusescritura As String

End Class
