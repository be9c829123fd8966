' Exposes sale-proposal queries and a few commands as HTTP actions under the versioned Proposta
' route prefix, each action building fresh component objects and holding no state between
' requests. Record-returning actions turn the component's recordset DefaultView into a DataSet or
' DataTable through MetodosGerais, labelled with a repository QuerySource or a fixed name, and
' hand it to Utilitarios.RetornaDataSetJson. Actions with a scalar result wrap it in Ok. Most
' actions catch exceptions inside a Try and answer through ServerError. The parcel, due-date and
' index lookups from BuscaTiposParcela through RetornaDataUtil have no Try, so their exceptions go
' to the Web API pipeline instead.
Imports System.Web.Http
Imports UAUApi.Models.Proposta
Imports UAUADODB
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports System.Web.Http.Description
Imports System.Data.SqlClient
Imports UAUApi.Models.Comissao
Imports System.Data.SqlTypes
Imports System.Data.SqlDbType
Imports UAUApi.Models.Ocorrencia
Imports UAUApi.Models.Cliente
Imports UAUApi.Models
Imports UAUApi.Models.Prospect
Imports UAUApi.Prospect
Imports Newtonsoft.Json
Imports System.Web
Imports System.Web.Util

Namespace Proposta
    <RoutePrefix("api/v{version:apiVersion}/Proposta")>
    Partial Public Class PropostaController
        Inherits ApiController

#Region "Métodos GerPropostaVenda"
        ''' <summary>
        ''' Passes company, project, person code and configuration straight to GerPropostaVenda and
        ''' returns its answer in Ok. Nothing is validated here, so a null request body fails on the
        ''' first field access and is reported through ServerError.
        ''' </summary>
        <Route("VerificaPermissaoVendedorCadastroProposta")>
        Public Function VerificaPermissaoVendedorCadastroProposta(ByVal request As VerificaPermissaoVendedorCadastroPropostaRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda

            Try
                Return Ok(componentePropostas.VerificaPermissaoVendedorCadastroProposta(request.empresa, request.obra, request.cod_pes, request.configuracao_cfg))
            Catch ex As Exception
                Return ServerError(ex, "")

            End Try
        End Function

        ''' <summary>
        ''' Returns the unit contract type for a company, product and personalization number as a
        ''' plain integer.
        ''' </summary>
        <Route("ConsultaTipoContratoUnidade")>
        Public Function ConsultaTipoContratoUnidade(ByVal request As ConsultaTipoContratoUnidadeRequest) As IHttpActionResult
            Try
                ' The -1 starting value is overwritten by the component's answer before Ok runs. A
                ' failed lookup throws and goes to ServerError, so -1 itself is not returned by
                ' this code.
                Dim tipo_contrato_unid As Integer = -1
                Dim componentePersonalizacoes As New GerPersonalizacoes
                tipo_contrato_unid = componentePersonalizacoes.ConsultarTipoContratoUnidade(request.empresa, request.produto, request.num_personal)
                Return Ok(tipo_contrato_unid)
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Delegates the restriction/link check to GerAnexo with the restriction, key, company and
        ''' message from the request, and returns its result unchanged.
        ''' </summary>
        <Route("ValidarRestOcorrenciaVinculo")>
        Public Function ValidarRestOcorrenciaVinculo(ByVal request As UAUApi.Models.Proposta.ValidarRestOcorrenciaVinculoRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim ganexo As New GerAnexo

            Try
                Return Ok(ganexo.ValidarRestOcorrenciaVinculo(request.restricao, request.chave, request.empresa, request.msg_ret))
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Lists the proposals of one seller, filtered by the two status values from the request.
        ''' </summary>
        <Route("ConsultarPropostaVendaPorVendedor")>
        Public Function ConsultarPropostaVendaPorVendedor(ByVal request As ConsultarPropostaVendaPorVendedorRequest) As IHttpActionResult

            Try
                'inicializa as instancias de entidade
                Dim componentePropostas As New GerPropostaVenda
                Dim repositorioPropostaVenda As New Repositorio.PropostaVenda

                ' Converts the recordset's DefaultView into a DataSet, passing the PropostaVenda
                ' repository's QuerySource so the JSON uses the same label as the other
                ' proposal-header endpoints.
                Dim ds As DataSet = MetodosGerais.RetornaDataSet(componentePropostas.ConsultarPropostaPorVendedor(request.status, request.status_proposta, request.num_vendedor).DefaultView, repositorioPropostaVenda.QuerySource)

                Return Utilitarios.RetornaDataSetJson(ds)

            Catch ex As Exception
                Return ServerError(ex, "")

            End Try
        End Function

        ''' <summary>
        ''' Returns the header row(s) of a single proposal looked up by its number, labelled like
        ''' the seller listing above.
        ''' </summary>
        <Route("ConsultarPropostaVendaPorChave")>
        Public Function ConsultarPropostaVendaPorChave(ByVal request As ConsultarPropostaVendaPorChaveRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda
            Dim repositorioPropostaVenda As New Repositorio.PropostaVenda

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(componentePropostas.ConsultarPropostaVendaPorChave(request.num_proposta).DefaultView, repositorioPropostaVenda.QuerySource))

            Catch ex As Exception
                Return ServerError(ex, "")

            End Try
        End Function

        ''' <summary>
        ''' Returns the insurance data of one proposal, labelled with the PropostaVendaSeguro
        ''' repository's QuerySource.
        ''' </summary>
        <Route("ConsultarPropostaVendaSeguroPorChave")>
        Public Function ConsultarPropostaVendaSeguroPorChave(ByVal request As ConsultarPropostaVendaSeguroPorChaveRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda
            Dim repositorioPropostaVendaSeguro As New Repositorio.PropostaVendaSeguro

            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(componentePropostas.ConsultarPropostaVendaSeguro(request.num_proposta).DefaultView, repositorioPropostaVendaSeguro.QuerySource))

            Catch ex As Exception
                Return ServerError(ex, "")

            End Try
        End Function

        ''' <summary>
        ''' Assembles every part of one proposal into a single DataSet: one query per part, all
        ''' keyed by the same proposal number, and each result added as its own table. Any failing
        ''' query aborts the whole response through ServerError, so the caller never gets a partial
        ''' set.
        ''' </summary>
        <Route("ConsultarDadosPropostaVenda")>
        Public Function ConsultarDadosPropostaVenda(ByVal request As ConsultarDadosPropostaVendaRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda
            Dim componenteComissao As New GerComissao
            Dim repositorioPropostaVenda As New Repositorio.PropostaVenda
            Dim repositorioPropostaClientes As New Repositorio.PropostaClientes
            Dim repositorioPropostaItens As New Repositorio.PropostaItens
            Dim repositorioPropostaComissao As New Repositorio.PropostaComissao
            Dim repositorioPropostaPlanoIndexador As New Repositorio.PropostaPlanoIndexador
            Dim repositorioPropostaParcela As New Repositorio.PropostaParcela
            Dim repositorioPropostaLogParc As New Repositorio.PropostaLogParc
            Dim repositorioPropostaModeloParc As New Repositorio.PropostaModeloParc
            Dim repositorioPropostaSeguro As New Repositorio.PropostaVendaSeguro
            Dim repositorioPropostaComissaoParcelamento As New Repositorio.PropostaComissaoParcelamento
            Dim repositorioPropostaCustasRetencaoParcela As New Repositorio.PropostaCustasRetencaoParcela
            Dim repositorioPropostaCustasRetencao As New Repositorio.PropostaCustasRetencao
            Dim repositorioPropostaShopping As New Repositorio.PropostaShopping
            Dim repositorioPropostaCAP As New Repositorio.PropostaCAP
            ' Tables are added in a fixed order: header, clients, items, commission, indexers,
            ' parcels, log, parcel model, insurance, commission parcelling, retention-cost
            ' parcels, retention costs, shopping, CAP. DataSet.Tables.Add throws if two tables
            ' share a name, so each label must stay distinct.
            Dim dsPropostaVendaInteira As New DataSet

            Try
                'CABEÇALHO
                Dim dtPropostaVenda As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaVendaPorChave(request.numProposta).DefaultView, repositorioPropostaVenda.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaVenda)

                'CLIENTES
                Dim dtPropostaClientes As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaClientes(request.numProposta).DefaultView, repositorioPropostaClientes.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaClientes)

                'ITENS
                Dim dtPropostaItens As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaItens(request.numProposta).DefaultView, repositorioPropostaItens.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaItens)

                'COMISSÃO
                Dim dtPropostaComissao As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaComissao(request.numProposta).DefaultView, repositorioPropostaComissao.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaComissao)

                'INDEXADORES
                Dim dtPropostaPlanoIndexador As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaPlanoIndexador(request.numProposta).DefaultView, repositorioPropostaPlanoIndexador.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaPlanoIndexador)

                'Parcelas
                Dim dtPropostaParcela As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaParcela(request.numProposta, GerPropostaVenda.EnumOrderPropostaParcela.NumParc, False).DefaultView, repositorioPropostaParcela.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaParcela)

                ' Log
                Dim dtPropostaLogParc As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaLogParc(request.numProposta, "").DefaultView, repositorioPropostaLogParc.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaLogParc)

                Dim dtPropostaModeloParc As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaModeloParc(request.numProposta).DefaultView, repositorioPropostaModeloParc.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaModeloParc)

                'SEGURO
                Dim dtPropostaSeguro As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaVendaSeguro(request.numProposta).DefaultView, "PropostaSeguro")
                dsPropostaVendaInteira.Tables.Add(dtPropostaSeguro)

                ''COMISSÃO PARCELAMENTO
                Dim dtPropostaComissaoParcelamento As DataTable = MetodosGerais.RetornaDataTable(componenteComissao.ConsultarPropComisParc(request.numProposta).DefaultView, repositorioPropostaComissaoParcelamento.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaComissaoParcelamento)

                ''CUSTAS RETENÇÃO PARCELAMENTO
                Dim dtpropostacustasRetencaoParcela As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaCustasRetencaoParc(request.numProposta).DefaultView, repositorioPropostaCustasRetencaoParcela.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtpropostacustasRetencaoParcela)

                ''CUSTAS RETENÇÃO 
                Dim dtpropostacustasRetencao As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaCustasRetencao(request.numProposta).DefaultView, repositorioPropostaCustasRetencao.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtpropostacustasRetencao)

                ''PROPOSTA SHOPPING 
                Dim dtPropostaShopping As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaShopping(request.numProposta).DefaultView, repositorioPropostaShopping.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaShopping)

                ''PROPOSTA CAP 
                Dim dtPropostaCAP As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaCAP(request.numProposta).DefaultView, repositorioPropostaCAP.QuerySource)
                dsPropostaVendaInteira.Tables.Add(dtPropostaCAP)

                Return Utilitarios.RetornaDataSetJson(dsPropostaVendaInteira)
            Catch ex As Exception
                Return ServerError(ex, "")

            End Try
        End Function

        ''' <summary>
        ''' Builds a lighter summary of one proposal with header, clients, items, parcel log and
        ''' indexers. The clients table is enriched with each client's phone numbers before it is
        ''' added.
        ''' </summary>
        <Route("ConsultarDadosResumoPropostaVenda")>
        Public Function ConsultarDadosResumoPropostaVenda(ByVal request As ConsultarDadosResumoPropostaVendaRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda
            Dim repositorioPropostaVenda As New Repositorio.PropostaVenda
            Dim repositorioPropostaClientes As New Repositorio.PropostaClientes
            Dim repositorioPropostaLogParc As New Repositorio.PropostaLogParc
            Dim repositorioPropostaItens As New Repositorio.PropostaItens
            Dim repositorioPropostaPlanoIndexador As New Repositorio.PropostaPlanoIndexador
            Dim dsPropostaVenda As New DataSet

            Try
                'CABEÇALHO
                Dim dtPropostaVenda As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaVendaPorChave(request.num_proposta).DefaultView, repositorioPropostaVenda.QuerySource)
                dsPropostaVenda.Tables.Add(dtPropostaVenda)

                'CLIENTES
                Dim dtPropostaClientes As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaClientes(request.num_proposta).DefaultView, repositorioPropostaClientes.QuerySource)

                'Inclui o telefone dos prospects
                dtPropostaClientes.Columns.Add(New DataColumn("Telefone_ppt", GetType(String)))
                ' Reused for every client row and reset at the start of each iteration, so numbers
                ' never leak from one client to the next.
                Dim Telefones As String
                Dim selectFone As Object
                ' The prospect controller is created and called directly as an ordinary object in
                ' the same process, not through an HTTP request.
                Dim ProspectController = New ProspectController
                Dim prospectRequest As New ConsultarTelefonePorProspectRequest

                ' Runs one phone lookup per client row, so the number of prospect queries grows
                ' with the number of clients on the proposal.
                For Each dr As DataRow In dtPropostaClientes.Rows
                    ' CInt throws InvalidCastException if NumPptCliente_Pcli is DBNull. That
                    ' exception ends the whole request through ServerError.
                    Dim dsTelefones As DataSet = ProspectController.ConsultarTelefonePorProspect(CInt(dr("NumPptCliente_Pcli")))
                    Telefones = "" 'Inicializa a variável de telefones para o cliente
                    ' Expects a table named "ProspectTel" in the returned DataSet. A missing table
                    ' yields Nothing from the name indexer, so .Rows raises a
                    ' NullReferenceException that also lands in ServerError.
                    With dsTelefones.Tables("ProspectTel")
                        For i As Integer = 0 To .Rows.Count - 1
                            ' Each phone is written as its DDD, a space and the number. For rows
                            ' (A, B) and (C, D) the loop produces "A B / C D", and a client with
                            ' no phones gets an empty string.
                            Telefones &= .Rows.Item(i)("ddd_ptl") & " " & .Rows.Item(i)("fone_ptl")
                            ' The separator is only added between entries, so no trailing " / "
                            ' follows the last phone.
                            If i < .Rows.Count - 1 Then Telefones &= " / "
                        Next
                    End With

                    ' Stores the joined phones in the Telefone_ppt column added to the clients
                    ' table just above.
                    dr("Telefone_ppt") = Telefones
                Next
                ' The clients table is added only after every row has its phone string, so the
                ' JSON never shows the column half filled.
                dsPropostaVenda.Tables.Add(dtPropostaClientes)

                'ITENS
                Dim dtPropostaItens As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaItens(request.num_proposta).DefaultView, repositorioPropostaItens.QuerySource)
                dsPropostaVenda.Tables.Add(dtPropostaItens)

                ' Log
                Dim dtPropostaLogParc As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaLogParc(request.num_proposta, "").DefaultView, repositorioPropostaLogParc.QuerySource)
                dsPropostaVenda.Tables.Add(dtPropostaLogParc)

                'INDEXADORES
                Dim dtPropostaPlanoIndexador As DataTable = MetodosGerais.RetornaDataTable(componentePropostas.ConsultarPropostaPlanoIndexador(request.num_proposta).DefaultView, repositorioPropostaPlanoIndexador.QuerySource)
                dsPropostaVenda.Tables.Add(dtPropostaPlanoIndexador)

                Return Utilitarios.RetornaDataSetJson(dsPropostaVenda)
            Catch ex As Exception
                Return ServerError(ex, "")

            End Try
        End Function

        ''' <summary>
        ''' Only the option, status, approval status, company, project, responsible code and "all"
        ''' flag come from the request. The remaining search arguments are fixed to empty strings,
        ''' "0" and False, so those filters cannot be set through this endpoint.
        ''' </summary>
        <Route("ConsultarProposta")>
        Public Function ConsultarProposta(ByVal request As ConsultarPropostaRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda
            Dim repositorioPropostaVenda As New Repositorio.PropostaVenda

            Try
                Dim ds As DataSet = MetodosGerais.RetornaDataSet(componentePropostas.ConsultarProposta(request.enumopcaocons_prop, request.status, request.status_aprov, request.empresa, request.emp_obra, "", "0", request.cod_resp, request.todos_proposta, "", "", "", False).DefaultView, repositorioPropostaVenda.QuerySource)

                Return Utilitarios.RetornaDataSetJson(ds)
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Deletes a proposal on behalf of the authenticated user and answers with an empty Ok on
        ''' success.
        ''' </summary>
        <Route("ExcluirProposta")>
        Public Function ExcluirProposta(ByVal request As ExcluirPropostaRequest) As IHttpActionResult
            Dim componentePropostas As New GerPropostaVenda
            Dim usuario As String = String.Empty

            Try
                ' The user name is read inside the Try, so a failure to resolve it is reported
                ' through ServerError and the delete is not attempted.
                usuario = AutenticadorHandler.UsuarioAutenticado()
                componentePropostas.ExcluirProposta(request.num_proposta, usuario)
                Return Ok()
            Catch ex As Exception
                Return ServerError(ex, "")
            Finally
                ' Runs on both success and failure. Setting the variable to Nothing only drops
                ' this local reference and does not dispose anything.
                If componentePropostas IsNot Nothing Then componentePropostas = Nothing
            End Try
        End Function

        ''' <summary>
        ''' Answers True when the item query for the given company, status, product, personalization
        ''' and proposal returns at least one row, and False when it returns none.
        ''' </summary>
        <Route("ExisteUnidadeProposta")>
        Public Function ExisteUnidadeProposta(ByVal request As ExisteUnidadePropostaRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda
            Dim repositorioPropostaItens As New Repositorio.PropostaItens
            Dim existeUnid As Boolean = False

            Try
                ' This five-argument ConsultarPropostaItens is a different overload from the
                ' single-argument one the detail endpoints use. Only its RowCount is inspected,
                ' and the rows themselves are discarded.
                With componentePropostas.ConsultarPropostaItens(request.empresa, request.enumstatus_prop, request.produto, request.num_per, request.num_proposta)
                    If .RowCount > 0 Then
                        existeUnid = True
                    End If
                End With
                Return Ok(existeUnid)
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the proposal's unit total as computed by GerPropostaVenda, with no conversion
        ''' here.
        ''' </summary>
        <Route("ConsultarPropostaItensTotalUnidade")>
        Public Function ConsultarPropostaItensTotalUnidade(ByVal request As ConsultarPropostaItensTotalUnidadeRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda

            Try
                Return Ok(componentePropostas.ConsultarPropostaItensTotalUnidade(request.num_proposta))
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the proposal's commission total straight from the component.
        ''' </summary>
        <Route("ConsultarPropostaItensTotalComissao")>
        Public Function ConsultarPropostaItensTotalComissao(ByVal request As ConsultarPropostaItensTotalComissaoRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda

            Try
                Return Ok(componentePropostas.ConsultarPropostaItensTotalComissao(request.num_proposta))
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Returns the direct-commission total, computed separately from the general commission
        ''' total above.
        ''' </summary>
        <Route("ConsultarPropostaItensTotalComissaoDireta")>
        Public Function ConsultarPropostaItensTotalComissaoDireta(ByVal request As ConsultarPropostaItensTotalComissaoDiretaRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda

            Try
                Return Ok(componentePropostas.ConsultarPropostaItensTotalComissaoDireta(request.num_proposta))
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Lists parcel types for the requested filter under the label "TipoParcela", without a
        ''' Try.
        ''' </summary>
        <Route("BuscaTiposParcela")>
        Public Function BuscaTiposParcela(ByVal request As BuscaTiposParcelaRequest) As IHttpActionResult
            Dim componenteParcela As New GerParcelas

            Dim tiposParcela As DataSet = MetodosGerais.RetornaDataSet(componenteParcela.BuscaTiposParcela(request.tipo_filtro).DefaultView, "TipoParcela")
            Return Utilitarios.RetornaDataSetJson(tiposParcela)
        End Function

        <Route("ConsultarParcelasShopping")>
        Public Function ConsultarParcelasShopping(ByVal request As ConsultarParcelasShoppingRequest) As IHttpActionResult
            Dim componenteParcela As New GerParcelas

            ' Uses the same "TipoParcela" label as BuscaTiposParcela, so clients can parse
            ' shopping parcels with the same table name.
            Dim shoppingParcela As DataSet = MetodosGerais.RetornaDataSet(componenteParcela.ConsultarParcelasShopping(request.tipo_contrato).DefaultView, "TipoParcela")
            Return Utilitarios.RetornaDataSetJson(shoppingParcela)
        End Function

        <Route("BuscaTiposVencimento")>
        Public Function BuscaTiposVencimento() As IHttpActionResult
            Dim componenteTipoVenc As New GerTipoVencimento

            Dim tiposVencimento As DataSet = MetodosGerais.RetornaDataSet(componenteTipoVenc.ConsultarTipoVencimentoAtivoPorStatus(enumStatusTipoVenc.Todos).DefaultView, "TipoVencimento")
            Return Utilitarios.RetornaDataSetJson(tiposVencimento)
        End Function

        <Route("BuscaIndicesReajuste")>
        Public Function BuscaIndicesReajuste() As IHttpActionResult
            ' The variable holds a GerIndices despite its name, and it is used only for the index
            ' query below.
            Dim componenteTipoVenc As New GerIndices

            ' Uses the Ambos filter, and the result is labelled "Reajuste".
            Dim indicesPorStatus As DataSet = MetodosGerais.RetornaDataSet(componenteTipoVenc.ConsultarIndicesPorStatus(Talledex.UAU.Comp.EnumStatusAtivoInativoFiltro.Ambos).DefaultView, "Reajuste")

            Return Utilitarios.RetornaDataSetJson(indicesPorStatus)
        End Function

        ''' <summary>
        ''' Returns one due-date type by its code, labelled "TipoVenc" rather than the
        ''' "TipoVencimento" label used by the full listing.
        ''' </summary>
        <Route("ConsultarTipoVencPorChave")>
        Public Function ConsultarTipoVencPorChave(ByVal request As ConsultarTipoVencPorChaveRequest) As IHttpActionResult
            Dim componenteTipoVenc As New GerTipoVencimento

            Dim tipoVencimentoPorChave As DataSet = MetodosGerais.RetornaDataSet(componenteTipoVenc.ConsultarTipoVencimentoPorChave(request.codtipo_venc).DefaultView, "TipoVenc")
            Return Utilitarios.RetornaDataSetJson(tipoVencimentoPorChave)
        End Function

        <Route("ProximaData")>
        Public Function ProximaData(ByVal request As ProximaDataRequest) As IHttpActionResult
            Dim componenteTipoVenc As New GerTipoVencimento

            ' Computes the next date from the start date, due-date type, first-time flag, type
            ' flag, company and project. The last argument is fixed to False and cannot be changed
            ' by the caller.
            Dim dataProxima As DateTime = componenteTipoVenc.ProximaData(request.inicio, request.codtipo_venc, request.iprim_vez, request.b_tipo, request.icod_emp, request.scod_obr, False)
            Return Ok(dataProxima)
        End Function

        <Route("CalculaQuantidadeDeParcelasPorTipoDeVencimento")>
        Public Function CalculaQuantidadeDeParcelasPorTipoDeVencimento(ByVal request As CalculaQuantidadeDeParcelasPorTipoDeVencimentoRequest) As IHttpActionResult
            Dim componenteTipoVenc As New GerTipoVencimento

            ' Returns the parcel count between the two dates for the given frequency as a Double,
            ' exactly as the component computes it, with no rounding here.
            Dim quantidadeParcelas As Double = componenteTipoVenc.CalculaQuantidadeDeParcelasPorTipoDeVencimento(request.empresa, request.obra, request.mdata_inicial, request.mdata_final, request.freq)
            Return Ok(quantidadeParcelas)
        End Function

        <Route("RetornaDataUtil")>
        Public Function RetornaDataUtil(ByVal request As RetornaDataUtilRequest) As IHttpActionResult
            Dim componenteTipoVenc As New GerTipoVencimento

            ' Only the date, type flag and company come from the request. The two trailing
            ' arguments are fixed to an empty string and 0.
            Dim dataUtil As DateTime = componenteTipoVenc.RetornaDataUtil(request.data, request.b_tipo, request.icod_emp, "", 0)
            Return Ok(dataUtil)
        End Function

        <Route("ConsultarPropostaBloco")>
        Public Function ConsultarPropostaBloco(ByVal request As ConsultarPropostaBlocoRequest) As IHttpActionResult
            'inicializa as instancias de entidade
            Dim componentePropostas As New GerPropostaVenda

            Try
                ' Returns the block data of a proposal for the given company and project, labelled
                ' "PropostaBloco".
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(componentePropostas.ConsultarPropostaBloco(request.empresa, request.obra, request.num_proposta).DefaultView, "PropostaBloco"))
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function

        <Route("VerificaPropostaCancelada")>
        Public Function VerificaPropostaCancelada(ByVal request As VerificaPropostaCanceladaRequest) As IHttpActionResult
            Dim componentePropostas As New GerPropostaVenda

            Try
                ' Returns the component's cancellation check for the given company, project and
                ' proposal directly in Ok.
                Return Ok(componentePropostas.VerificaPropostaCancelada(request.empresa, request.obra, request.num_proposta))
            Catch ex As Exception
                Return ServerError(ex, "")
            End Try
        End Function
#End Region

    End Class
End Namespace
