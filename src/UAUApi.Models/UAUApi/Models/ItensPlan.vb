' Holds one planning item as plain properties: company, works, contract, product and budget codes,
' service and structure identifiers, quantity, sequence, date range, unit and integration fields,
' with no behaviour of its own.
Namespace UAUApi.Models
    Public Class ItensPlan
        Public Property CodigoEmpresa As Integer
        ''' <summary>
        ''' CodigoObra is text, unlike the integer company and contract codes, so leading zeros or
        ''' letters are kept.
        ''' </summary>
        Public Property CodigoObra As String
        Public Property CodigoContrato As Integer
        Public Property CodigoProduto As Integer
        Public Property CodigoOrcamento As Integer
        Public Property Item As String
        Public Property CodigoServico As String
        Public Property Descricao As String
        Public Property CodigoEstrutura As String
        Public Property Estrutura As String
        ''' <summary>
        ''' Decimal keeps quantities exact in base ten, without Double rounding.
        ''' </summary>
        Public Property Quantidade As Decimal
        Public Property Sequencia As String
        ''' <summary>
        ''' These dates are not nullable, so a missing one becomes Date.MinValue, unlike the
        ''' nullable dates in ServicoPlanejamento.
        ''' </summary>
        Public Property DataInicio As Date
        Public Property DataFim As Date
        Public Property Unidade As String
        Public Property Integrado As Boolean
        Public Property CodigoExternoIntegracao As String
        ''' <summary>
        ''' As a Byte, Tipo holds only values from 0 to 255.
        ''' </summary>
        Public Property Tipo As Byte
    End Class
End Namespace
