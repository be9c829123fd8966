' Flat result record whose money values are Decimal. DtaRefMes and DtaRefAno are stored apart from
' DtaRef.
Namespace UAUApi.Models
Public Class PlanejamentoRetorno
    Public Property Status As String
    Public Property Empresa As Integer
    Public Property Obra As String
    Public Property Contrato As Integer
    Public Property Produto As Integer
    Public Property Composicao As String
    Public Property Item As String
    Public Property Insumo As String
    Public Property DtaRef As Date
    Public Property DtaRefMes As Integer
    Public Property DtaRefAno As Integer
    Public Property Total As Decimal
    Public Property Acrescimo As Decimal
    Public Property Desconto As Decimal
    ''' <summary>
    ''' TotalLiq and TotalBruto are set on their own; no property derives them from Total, Acrescimo
    ''' and Desconto.
    ''' </summary>
    Public Property TotalLiq As Decimal
    Public Property TotalBruto As Decimal
End Class
End Namespace
