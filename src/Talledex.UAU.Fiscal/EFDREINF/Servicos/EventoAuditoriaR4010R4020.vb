' Carries one audit row as auto-implemented properties with no behavior: per-tax groups of base,
' document, process and difference amounts with their status strings, then document, supplier and
' event fields. Nothing in the class validates, computes or links these values, so each property
' holds exactly what the code building the object assigns.
Namespace EFDREINF.Servicos
Public Class EventoAuditoriaR4010R4020

    ''' <summary>
    ''' Nullable keys stay Nothing when absent, while the Decimal amounts below read 0 if never set,
    ''' so a missing amount cannot be told from a zero one.
    ''' </summary>
    Public Property EmpresaMatriz As Integer?
    Public Property Empresa As Short?
    Public Property Obra As String
    Public Property Estabelecimento As String
    Public Property Processo As Integer?
    Public Property CNPJSCP As String
    Public Property ValorPagamentoIR As Decimal
    Public Property ValorPagamentoPCC As Decimal
    Public Property ValorBaseIR As Decimal
    Public Property ValorIRDoc As Decimal
    Public Property ValorIRProcesso As Decimal
    ''' <summary>
    ''' Each DifDocxProcesso property is independent; the class never derives it from the matching
    ''' Doc and Processo amounts, so keeping them consistent falls to the code that fills the
    ''' object.
    ''' </summary>
    Public Property DifDocxProcessoIR As Decimal
    Public Property ValorBasePIS As Decimal
    Public Property ValorPISDoc As Decimal
    Public Property ValorPISProcesso As Decimal
    Public Property DifDocxProcessoPIS As Decimal
    Public Property ValorBaseCOFINS As Decimal
    Public Property ValorCOFINSDoc As Decimal
    Public Property ValorCOFINSProcesso As Decimal
    Public Property DifDocxProcessoCOFINS As Decimal
    Public Property ValorBaseAgregado As Decimal
    Public Property ValorAgregadoDoc As Decimal
    Public Property ValorAgregadoProcesso As Decimal
    Public Property DifDocxProcessoAgregado As Decimal
    Public Property ValorBaseCSLL As Decimal
    Public Property ValorCSLLDoc As Decimal
    Public Property ValorCSLLProcesso As Decimal
    Public Property DifDocxProcessoCSLL As Decimal
    ''' <summary>
    ''' One status string per tax plus a principal one, all free text with no allowed set enforced
    ''' here.
    ''' </summary>
    Public Property StatusProcessoPrincipal As String
    Public Property StatusProcessoIR As String
    Public Property StatusProcessoPIS As String
    Public Property StatusProcessoCOFINS As String
    Public Property StatusProcessoCSLL As String
    Public Property NFExtemporanea As String
    Public Property ValorDocumento As Decimal
    Public Property NumDocumento As String
    Public Property Especie As String
    Public Property Serie As String
    ''' <summary>
    ''' These dates are Date?, so a missing date is Nothing instead of a String value as in
    ''' EventoAuditoriaR2010R2020.
    ''' </summary>
    Public Property DtEmissao As Date?
    Public Property DtEntrada As Date?
    Public Property DtPagamento As Date?
    Public Property Fornecedor As Integer?
    Public Property NomeFornecedor As String
    Public Property CNPJFornecedor As String
    Public Property NaturezaRendimento As String
    Public Property DescrNaturezaRendimento As String
    ''' <summary>
    ''' Nullable(Of Decimal) is the same type as Decimal?, so NumEvento is Nothing when no event
    ''' number was set.
    ''' </summary>
    Public Property NumEvento As Nullable(Of Decimal)
    Public Property Recibo As String
    Public Property Situacao As String
    Public Property DtEnvio As Date?
    Public Property StatusNF As String

End Class
End Namespace
