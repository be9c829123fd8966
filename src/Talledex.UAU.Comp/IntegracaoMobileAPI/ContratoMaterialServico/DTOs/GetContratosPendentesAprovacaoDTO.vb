' Row shape for the contract list returned by GetContratosPendentesAprovacao. Every property is a
' String, so totals, start and end dates, day counts and the record count all travel as text, and
' ComVisible(False) keeps the type out of COM.
Imports System.Runtime.InteropServices

Namespace IntegracaoMobileAPI.ContratoMaterialServico.DTOs

  <ComVisible(False)>
  Public Class GetContratosPendentesAprovacaoDTO
    Public Property Empresa_cont As String
    Public Property Desc_emp As String
    Public Property Obra_cont As String
    Public Property Descr_obr As String
    Public Property Cod_cont As String
    Public Property Quem_cont As String
    Public Property Fornecedor As String
    Public Property TotalReal As String
    Public Property EmpObra As String
    Public Property DtInicio_cont As String
    Public Property DtFim_cont As String
    Public Property Obs_cont As String
    Public Property qtdeRegistros As String
    Public Property PosicaoDoAprovador As String
    Public Property Objeto_cont As String
    Public Property DiasTotais As String
    Public Property DiasAprovacao As String

  End Class

End Namespace
