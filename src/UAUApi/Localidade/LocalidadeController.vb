' Web API endpoints that look up locality data (cities, federative units, postal codes,
' neighbourhoods, nations and nationalities) by handing each request to a fresh GerLocalidade
' instance. Most actions turn the component's DefaultView into a DataSet, either by filling a new
' DataSet through UAUADODBUtil.PreencherComRecordset or in one step through
' MetodosGerais.RetornaDataSet, and send it back with Utilitarios.RetornaDataSetJson.
' ConsultarNacao passes the component's result straight to Ok. ConsultarLocalidadePorCEP
' normalises and checks the postal code first, then maps each returned row into a typed
' LocalidadeResponse. Each action builds its own component and catches every exception into
' ResponseHandler.ServerError, so no state is kept between requests.
Imports System.Data.OleDb
Imports System.Net
Imports System.Text.RegularExpressions
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.GerLocalidade
Imports Talledex.UAU.Repositorio
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models
Imports UAUApi.Models.Localidade

Namespace Localidade

    ''' <summary>
    ''' The prefix carries an API version segment, so each action below is reached as
    ''' api/v{version}/Localidade/{route}.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Localidade")>
    Public Class LocalidadeController
        Inherits ApiController

        ''' <summary>
        ''' Returned both when the request body is Nothing and when its Cep is Nothing or empty, so
        ''' the caller cannot tell those two cases apart.
        ''' </summary>
        Private Const MENSAGEM_CEP_VAZIO As String = "O parâmetro CEP deve ser preenchido."
        ''' <summary>
        ''' Checked only after every non-digit has been removed, so punctuation in the input never
        ''' counts toward the eight.
        ''' </summary>
        Private Const MENSAGEM_CEP_TAMANHO As String = "O CEP deve conter 8 dígitos."

        <Route("ConsultarCidades")>
        Public Function ConsultarCidades(request As ConsultarCidadesRequest) As IHttpActionResult

            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As New Cidades
                Dim Ds1 = New DataSet


                ' State, city and nation are forwarded exactly as received, with no checks, so any
                ' filtering rule for empty values belongs to the component.
                resultado = gerLocal.ConsultarCidades(request.estado, request.cidade, request.nacao)

                ' PreencherComRecordset reads the object as an ADO Recordset and copies its rows
                ' into a table named "Cidades".
                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds1, resultado.DefaultView, "Cidades")

                ' The table name given to PreencherComRecordset above is the name of the single
                ' table inside Ds1 that gets serialised here.
                Return Utilitarios.RetornaDataSetJson(Ds1)
            Catch ex As Exception
                ' Any exception from the component, the recordset copy or the serialisation ends
                ' here; the second argument is always an empty string in this controller.
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarNaturalidades")>
        Public Function ConsultarNaturalidades(request As ConsultarNaturalidadesRequest) As IHttpActionResult
            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As Cidades


                ' Calls the ConsultarCidades overload that takes only an active/inactive filter;
                ' ConvertModelOrInfo turns request.enumat_inat into
                ' GerLocalidade.EnumAtInatCidade, with Nothing as its second argument.
                resultado = gerLocal.ConsultarCidades(Utilitarios.ConvertModelOrInfo(Of GerLocalidade.EnumAtInatCidade)(request.enumat_inat, Nothing))

                ' The result is a city object, yet the table is named "Nacionalidades"; a caller
                ' reading the JSON by table name must use that name.
                Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(resultado.DefaultView, "Nacionalidades"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarUnidadeFederativa")>
        Public Function ConsultarUnidadeFederativa(request As ConsultarUnidadeFederativaRequest) As IHttpActionResult
            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As New CadastroUF
                Dim Ds1 = New DataSet

                ' Filters by state alone; the table is named "CadastroUF" for the JSON.
                resultado = gerLocal.ConsultarCadastroUF(request.estado)

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds1, resultado.DefaultView, "CadastroUF")

                Return Utilitarios.RetornaDataSetJson(Ds1)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarCEP")>
        Public Function ConsultarCEP(request As ConsultarCEPRequest) As IHttpActionResult
            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As New Bairro
                Dim Ds1 = New DataSet

                ' Uses the same component call as ConsultarLocalidadePorCEP but passes every
                ' request filter and False as the final flag, where that action passes True.
                resultado = gerLocal.ConsultarCEP(request.cep, request.logr, request.bairro, request.cidade, request.estado, False)

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds1, resultado.DefaultView, "Bairro")

                Return Utilitarios.RetornaDataSetJson(Ds1)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function
        <Route("ConsultarNacao")>
        Public Function ConsultarNacao(request As ConsultarNacaoRequest) As IHttpActionResult
            Try

                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                ' Unlike the other actions, no DataSet is built: the returned object goes to Ok as
                ' is and is serialised by the configured Web API formatter.
                Return Ok(gerLocal.ConsultarNacao(request.tipo_busca, request.cod_busca))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        <Route("ConsultarNacionalidades")>
        Public Function ConsultarNacionalidades() As IHttpActionResult
            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As Nacao

                resultado = gerLocal.ConsultarNacionalidades()

                Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(resultado.DefaultView, "Nacionalidades"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarBairro")>
        Public Function ConsultarBairro(request As ConsultarBairroRequest) As IHttpActionResult
            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As New Bairro
                Dim Ds1 = New DataSet

                ' Only the city number comes from the request; the second argument is fixed at 0.
                resultado = gerLocal.ConsultarBairroPorCidade(request.num_cid, 0)

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds1, resultado.DefaultView, "Bairro")

                Return Utilitarios.RetornaDataSetJson(Ds1)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function


        <Route("ConsultarUfImovel")>
        Public Function ConsultarUfImovel(request As ConsultarUfImovelRequest) As IHttpActionResult
            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As Cidades

                ' Queries federative units by property type, but the table is named "Cidades" in
                ' the response.
                resultado = gerLocal.ConsultarCadastroUFImovel(request.tipo_imovel)

                Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(resultado.DefaultView, "Cidades"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarCidadesUfImovel")>
        Public Function ConsultarCidadesUfImovel(request As ConsultarCidadesUfImovelRequest) As IHttpActionResult
            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As Cidades

                ' Narrows the property-type query to one state.
                resultado = gerLocal.ConsultarCidadesUFImovel(request.estado, request.tipo_imovel)

                Return Utilitarios.RetornaDataSetJson(Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(resultado.DefaultView, "Cidades"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarBairroUfImovel")>
        Public Function ConsultarBairroUfImovel(request As ConsultarBairroUfImovelRequest) As IHttpActionResult
            Try
                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As Bairro

                ' Neighbourhoods for one city number, filtered by property type.
                resultado = gerLocal.ConsultarBairroUFImovel(request.num_cid, request.tipo_imovel)

                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(resultado.DefaultView, "Bairro"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        <Route("ConsultarLocalidadePorCEP")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Description:="Requisição realizada com sucesso.", Type:=GetType(LocalidadeResponse))>
        <SwaggerResponse(HttpStatusCode.BadRequest, Description:=" - Não foi possível realizar sua requisição.", Type:=GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Description:="Ocorreu um erro ao processar sua requisição.", Type:=GetType(ResponseHandler))>
        Public Function ConsultarLocalidadePorCEP(request As ConsultarSomenteCEPRequest) As IHttpActionResult
            Try

                ' A request that is Nothing (for example a missing body) gets the same message as
                ' an empty CEP.
                If IsNothing(request) Then
                    Return ResponseHandler.BadRequest(MENSAGEM_CEP_VAZIO, "")
                End If

                If String.IsNullOrEmpty(request.Cep) Then
                    Return ResponseHandler.BadRequest(MENSAGEM_CEP_VAZIO, "")
                End If

                ' Removes every character that is not a digit, for example "74.000-120" becomes
                ' "74000120" (8 digits, accepted), while "7400-012" becomes "7400012" (7 digits,
                ' rejected below).
                request.Cep = Regex.Replace(request.Cep, "[^\d]", "")

                If request.Cep.Length <> 8 Then
                    Return ResponseHandler.BadRequest(MENSAGEM_CEP_TAMANHO, "")
                End If

                Dim gerLocal As New Talledex.UAU.Comp.GerLocalidade
                Dim resultado As New Bairro
                Dim Ds1 = New DataSet
                Dim lista As New List(Of LocalidadeResponse)
                ' Only the normalised CEP is sent; street, neighbourhood, city and state are empty
                ' strings and the final flag is True.
                resultado = gerLocal.ConsultarCEP(request.Cep, "", "", "", "", True)

                Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(Ds1, resultado.DefaultView, "Bairro")

                ' Tables(0) is the "Bairro" table just filled; with no rows the loop is skipped
                ' and the caller gets an empty list with status 200.
                For Index = 0 To Ds1.Tables(0).Rows.Count - 1
                    Dim dados As New LocalidadeResponse
                    ' Text fields go through ToString, so a DBNull becomes an empty string; the
                    ' three code fields are assigned as raw column objects and depend on
                    ' late-bound conversion to the property types. A column missing from the
                    ' result makes the DataRow indexer throw, which ends in ServerError.
                    dados.CEP = Ds1.Tables(0).Rows(Index)("CEP_Logr").ToString()
                    dados.CodigoLogradouro = Ds1.Tables(0).Rows(Index)("Num_logr")
                    dados.DescricaoLogradouro = Ds1.Tables(0).Rows(Index)("Desc_Logr").ToString()
                    dados.Bairro = Ds1.Tables(0).Rows(Index)("Desc_brr").ToString()
                    dados.Cidade = Ds1.Tables(0).Rows(Index)("Desc_cid").ToString()
                    dados.UF = Ds1.Tables(0).Rows(Index)("DescUF_cid").ToString()
                    dados.CodigoCidade = Ds1.Tables(0).Rows(Index)("Num_cid")
                    dados.CodigoBairro = Ds1.Tables(0).Rows(Index)("NumBrr_logBrr")
                    lista.Add(dados)
                Next
                ' Returns the mapped list; the raw DataSet is not exposed by this action.
                Return Ok(lista)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

    End Class
End Namespace
