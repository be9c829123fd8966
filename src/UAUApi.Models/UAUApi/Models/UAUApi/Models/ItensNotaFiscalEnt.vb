' Holds one item record as a plain data object: every member is an auto-implemented property with
' no logic or validation, so numeric fields start at zero and string fields at Nothing until a
' caller sets them.
Namespace UAUApi.Models.UAUApi.Models
Public Class ItensNotaFiscalEnt
    ''' <summary>
    ''' Short fields such as this one hold only -32768 through 32767.
    ''' </summary>
    Public Property Empresa As Short
    Public Property Item As Short
    Public Property Valor As Decimal
    Public Property Numero As Integer
    Public Property NumeroServico As String
    Public Property DescricaoServico As String
    Public Property Unidade As String
    Public Property Quantidade As Decimal
    Public Property ValorUnitario As Decimal
    ''' <summary>
    ''' As a Byte, this field holds only 0 through 255.
    ''' </summary>
    Public Property CalculoImposto As Byte
    Public Property CFOP As String
    Public Property Tipo As String
    Public Property NumeroSTPis As Integer
    Public Property NumeroSTCofins As Integer
    ''' <summary>
    ''' The amount fields use Decimal, so base, percentage and value figures keep exact decimal
    ''' digits.
    ''' </summary>
    Public Property ValorBasePisCredito As Decimal
    Public Property PorcentagemPisCredito As Decimal
    Public Property ValorPisCredito As Decimal
    Public Property ValorBaseCofinsCredito As Decimal
    Public Property PorcentagemCofinsCredito As Decimal
    Public Property ValorCofinsCredito As Decimal
    Public Property NaturezaCredito As String
    Public Property NumeroApi As Short
    Public Property NumeroMscPlc As Short
    Public Property AnoPlc As Short
    Public Property ContaPlc As String
    Public Property STCofins As String
End Class
End Namespace
