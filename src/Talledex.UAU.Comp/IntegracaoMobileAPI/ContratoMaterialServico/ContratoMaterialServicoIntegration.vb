' Exposes contract queries to the mobile API by pairing a GerContratos instance, which supplies
' SQL text or data, with a repository object and handing both to ToList, which yields typed DTO
' lists. Each public method builds its own GerContratos or Queries.ItensContrato SQL per call and
' shares no state with the others, so calls may come in any order. Items, discounts and planned
' inputs are read through a Repositorio.ItensContrato instance, pending and approved contracts
' through a Contratos instance, and approvals come straight from GerContratos without a query
' string. Exceptions raised while building or running a query reach the caller.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.ContratoMaterialServico.DTOs
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.ContratoMaterialServico.Queries
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Planejamento.DTOs
Imports Talledex.UAU.Repositorio
Namespace IntegracaoMobileAPI.ContratoMaterialServico

  ''' <summary>
  ''' Keeps the class out of COM type libraries even when the assembly itself is exposed to COM.
  ''' </summary>
  <ComVisible(False)>
  Public Class ContratoMaterialServicoIntegration

    Public Function GetContratoPendenteAprovacaoEmpresaObra(usuario As String,
                                                            empresa As Integer,
                                                            obra As String,
                                                            contrato As Integer,
                                                            departamento As String,
                                                            cargo As String) As List(Of ContratoDTO)
      ' Delegates fully to GerContratos; the six filters are passed in the order they arrive and
      ' no query text is built here.
      Dim objGerContratos As GerContratos = New GerContratos()
      Return objGerContratos.RetornaListagemContratoAprovacaoPendenteMob(usuario, empresa, obra, contrato, departamento, cargo)
    End Function

    Public Function GetContratosPendentesAprovacao(usuario As String,
                                                   departamento As String,
                                                   cargo As String,
                                                   numero_contrato As Integer,
                                                   tipoStatusContrato As EnTipoConsultaAprovacao,
                                                   numero_dias As Integer,
                                                   empresasObras As String) As List(Of GetContratosPendentesAprovacaoDTO)
      Dim objGerContratos As GerContratos = New GerContratos()
      Dim contrato As Contratos = New Contratos()

      Dim query = ""

      ' Only the Aprovados status takes the approved-by-user query, which receives neither
      ' departamento nor cargo; every other EnTipoConsultaAprovacao value goes to the
      ' pending-approvals builder, which also gets the status and the day window.
      If tipoStatusContrato = EnTipoConsultaAprovacao.Aprovados Then
        query = objGerContratos.SQLContratoAprovadoPorUsuario(usuario, empresasObras, numero_contrato, numero_dias, True)
      Else
        ' The -1 and empty-string arguments are fixed values for the builder's fifth and sixth
        ' parameters, so callers cannot narrow the pending search by them.
        query = objGerContratos.MontarConsultaAprovacoesPendentesContrato(usuario, departamento, cargo, numero_contrato, -1, "", empresasObras, tipoStatusContrato, numero_dias)
      End If
      ' Whichever branch ran, its SQL text is run through the Contratos repository object and the
      ' rows come back typed as GetContratosPendentesAprovacaoDTO.
      Return ToList(Of GetContratosPendentesAprovacaoDTO)(contrato, query)
    End Function

    ''' <summary>
    ''' MÉTODO PARA CONSULTAR OS ITENS DE UM CONTRATO PELA EMPREDA E PELO ID DO CONTRATO PASSANDO UMA QUERY COM FILTROS PARA
    ''' RETORNAR APENAS OS INFORMAÇÕES NECESSÁRIAS PARA APLICAÇÃO MOBILE.
    ''' </summary>
    ''' <param name="codigoEmpresa">ID DA EMPRESA QUE POSSUI O CONTRATO. </param>
    ''' <param name="codigoContrato">[CODIGO DO CONTRATO].</param>
    Public Function GetItensContrato(codigoEmpresa As Integer, codigoContrato As String) As List(Of GetItensContratoDTO)
      Try
        Dim repositorioItens As New Repositorio.ItensContrato()
        Dim listaItensContrato As New List(Of GetItensContratoDTO)
        Dim geritensContrato As New GerContratos()
        ' The contract code stays a String here, unlike ConsultarDescontosContrato, which takes an
        ' Integer, and ListarItensContrato, which converts it with CInt.
        Dim query = geritensContrato.QueryConsultarItensContratoPorEmpresaEContrato(codigoEmpresa, codigoContrato)
        Return ToList(Of GetItensContratoDTO)(repositorioItens, query)
      Catch ex As Exception
        Throw ex
      End Try
    End Function

    ''' <summary>
    ''' MÉTODO PARA LISTAR TODOS OS DESCONTOS DO CONTRATO FILTRADOS PELA EMPRESA E PELO ID DO CONTRATO.
    ''' </summary>
    ''' <param name="codigoEmpresa">CÓDIGO DA EMPRESA[INTEGER].</param>
    ''' <param name="codigoContrato">CÓDIGO DO CONTRATO</param>
    Public Function ConsultarDescontosContrato(codigoEmpresa As Integer, codigoContrato As Integer) As List(Of ConsultarDescontosContratoDTO)
      Try
        Dim objGerContratos As New GerContratos()
        Dim Listadescontos As New List(Of ConsultarDescontosContratoDTO)
        Dim repositorioItens As New Repositorio.ItensContrato()
        Dim query = objGerContratos.QueryConsultarDescontosContrato(codigoEmpresa, codigoContrato)
        ' The discount query runs through an ItensContrato repository object, the same kind used
        ' for the item queries.
        Return ToList(Of ConsultarDescontosContratoDTO)(repositorioItens, query)
      Catch ex As Exception
        Throw ex
      End Try
    End Function

    Public Function GetAprovacoesContrato(empresa As Short, contrato As Integer) As List(Of GetAprovacoesContratoDTO)
      Try
        Dim aprovacoesContrato As AprovacaoContrato = New AprovacaoContrato
        Dim objGerContratos As GerContratos = New GerContratos

        Dim listaDeAprocoesContrato As New List(Of GetAprovacoesContratoDTO)
        ' Unlike the other methods, ToList receives the approvals result directly, with no
        ' repository or SQL string.
        Return ToList(Of GetAprovacoesContratoDTO)(objGerContratos.BuscarAprovacoesDeContratos(empresa, contrato))
      Catch e As Exception
        Throw e
      End Try
    End Function

    Public Function ListarItensContrato(codigoEmpresa As Integer, codigoContrato As String) As List(Of ItemConstratoDTO)
      Try
        Dim itens As List(Of ItemConstratoDTO) = New List(Of ItemConstratoDTO)
        ' CInt converts codigoContrato before the SQL is built, so a non-numeric code such as
        ' "A12" throws InvalidCastException before any query runs, while "12" becomes 12.
        Return ToList(Of ItemConstratoDTO)(
          New Repositorio.ItensContrato(),
          Queries.ItensContrato.ItensContratoPorContrato(codigoEmpresa, CInt(codigoContrato))
        )
      Catch e As Exception
        Throw e
      End Try
    End Function

    Public Function ListarInsumosPlanejadosPorItensDoContrato(empresa As Integer, obra As String, contrato As Integer, itensDoContrato As List(Of Integer), mesPL As Date) As List(Of InsumoMesDTO)
      Try
        Dim itens As List(Of InsumoMesDTO) = New List(Of InsumoMesDTO)
        ' Passes page 0 and pageSize 0, so InsumosPlanejadosPorItensDoContrato returns the unpaged
        ' query and every matching planned input comes back in one list.
        Return ToList(Of InsumoMesDTO)(
          New Repositorio.ItensContrato(),
          Queries.ItensContrato.InsumosPlanejadosPorItensDoContrato(empresa, obra, contrato, itensDoContrato, mesPL, 0, 0)
        )
      Catch e As Exception
        Throw e
      End Try
    End Function

  End Class

End Namespace
