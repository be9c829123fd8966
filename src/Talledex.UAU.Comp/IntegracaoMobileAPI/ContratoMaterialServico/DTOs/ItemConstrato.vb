' Property-only containers for contract data: items with service, unit, category, contract,
' company and obra; discounts as a description and a rate; recorded approvals; and the approval
' structure with a Sequencia number. Only the first three classes carry ComVisible(False).
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs

Namespace IntegracaoMobileAPI.ContratoMaterialServico.DTOs
<Runtime.InteropServices.ComVisible(False)>
Public Class ItemConstratoDTO

  Public Property Codigo As Integer
  Public Property Servico As String
  Public Property Descricao As String
  Public Property Unidade As String
  Public Property CodigoCategoria As String
  Public Property DescricaoCategoria As String
  Public Property Contrato As Integer
  Public Property Objeto As String
  Public Property Empresa As Integer
  Public Property Obra As String


End Class

<Runtime.InteropServices.ComVisible(False)>
Public Class ConsultarDescontosContratoDTO
  Public Property Descr_DescCon As String
  ''' <summary>
  ''' The rate is a string, so no numeric parsing or rounding happens in this class.
  ''' </summary>
  Public Property Taxa_descI As String
End Class

<Runtime.InteropServices.ComVisible(False)>
Public Class GetAprovacoesContratoDTO
  Public Property UsrAprov_ApCont As String
  Public Property DataAprov_ApCont As String
  Public Property CodDep_ApCont As String
  Public Property Descr_dep As String
  Public Property CodCargo_ApCont As String
  Public Property Descr_car As String
End Class

Public Class GetEstruturaAprovacoesDTO

  ''' <summary>
  ''' Sequencia is the only Integer here; the approver, date, department and cargo fields are all
  ''' strings.
  ''' </summary>
  Public Property Sequencia As Integer
  Public Property UsuarioAprov As String
  Public Property DataAprov As String
  Public Property Cod_dep As String
  Public Property Desc_dep As String
  Public Property Cod_cargo As String
  Public Property Desc_cargo As String


End Class
End Namespace
