' Holds the values that IProcessoAuditoria exposes: the identifying numbers of a process
' instalment, its status, dates and amounts, and the supplier's code, CNPJ and name. Each member
' is an auto-implemented property mapped to the interface member of the same name. Callers
' therefore fill and read it through the interface, and no logic runs here.
Namespace EFDREINF.Servicos
Public Class ProcessoAuditoria
  Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria

  'Parcela
  Public Property Empresa As Integer Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.Empresa
  Public Property Obra As String Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.Obra
  Public Property Processo As Integer Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.Processo
  Public Property Parcela As Integer Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.Parcela

  'Parcela
  Public Property StatusParcela As String Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.StatusParcela
  ''' <summary>
  ''' Date is a value type, so an unset due date or payment date reads as Date.MinValue rather than
  ''' Nothing.
  ''' </summary>
  Public Property DataVencimento As Date Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.DataVencimento
  Public Property DataPagamento As Date Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.DataPagamento
  ''' <summary>
  ''' Unset amounts read as 0, and nothing here enforces any relation among the paid, instalment,
  ''' increase and discount values.
  ''' </summary>
  Public Property ValorPago As Decimal Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.ValorPago
  Public Property ValorParcela As Decimal Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.ValorParcela
  Public Property ValorAcrescimo As Decimal Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.ValorAcrescimo
  Public Property ValorDesconto As Decimal Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.ValorDesconto

  'Notas Fiscais
  Public Property CodigoFornecedor As Integer Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.CodigoFornecedor
  ''' <summary>
  ''' The CNPJ is stored as free text, so its format is whatever the caller supplies.
  ''' </summary>
  Public Property CNPJFornecedor As String Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.CNPJFornecedor
  Public Property NomeFornecedor As String Implements Talledex.UAU.Fiscal.EFDREINF.Interfaces.IProcessoAuditoria.NomeFornecedor
End Class
End Namespace
