' Exposes company lookups as Web API endpoints under the versioned Empresa route prefix, each
' passing request fields to GerEmpresas or GerConfiguracoesUAU and turning the result into an HTTP
' response. Most actions wrap the returned record source into a DataSet through
' MetodosGerais.RetornaDataSet and serialize it with Utilitarios.RetornaDataSetJson, while
' ObterEmpresasAtivas and ConsultarDadosBasicosEmpresasPorFiltro build typed model lists and
' return them with Ok. Exceptions raised inside the Try blocks become ResponseHandler.ServerError
' responses. The actions share no state, and each creates its own manager object per call.
Imports System.Net
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports UAUApi.Models.Empresa

Namespace Empresas
    <RoutePrefix("api/v{version:apiVersion}/Empresa")>
    Public Class EmpresaController
        Inherits ApiController

        ''' <summary>
        ''' Looks up one company by request.num_emp and returns it as JSON in a DataSet whose table
        ''' is named "Empresas".
        ''' </summary>
        <Route("ConsultarEmpresaPorChave")>
        Public Function ConsultarEmpresaPorChave(request As ConsultarEmpresaPorChaveRequest) As IHttpActionResult
            Dim _result As IHttpActionResult
            Dim ger As New GerEmpresas
            Dim empresa As New Talledex.UAU.Repositorio.Empresas

            Try
                ' This replaces the instance created in the declaration, so the result of
                ' ConsultarEmpresaChave is the only one read below.
                empresa = ger.ConsultarEmpresaChave(request.num_emp)

                _result = Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(empresa.DefaultView, "Empresas"))
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex)
            Finally
                ' The Finally block runs on both the success and the error path and only clears
                ' the local references, so it has no effect on _result.
                If ger IsNot Nothing Then
                    ger = Nothing
                End If

                If empresa IsNot Nothing Then
                    empresa = Nothing
                End If
            End Try

            Return _result
        End Function

        ''' <summary>
        ''' Unlike the other actions, this one has no Try block, so an exception from
        ''' ConsultaConfigEmpresa is not turned into a ResponseHandler.ServerError response and goes
        ''' on to the Web API pipeline.
        ''' </summary>
        <Route("ConsultarConfigEmpresa")>
        Public Function ConsultarConfigEmpresa(request As ConsultarConfigEmpresaRequest) As IHttpActionResult
            Dim gcfg As New GerConfiguracoesUAU

            ' The configuration value comes back as a plain string wrapped in a 200 response
            ' rather than as DataSet JSON.
            Return Me.Ok(Of String)(gcfg.ConsultaConfigEmpresa(request.empresa, request.config, ""))
        End Function

        ''' <summary>
        ''' Returns the companies tied to request.usuario_logado as DataSet JSON.
        ''' </summary>
        <Route("ConsultarEmpresasPorUsuario")>
        Public Function ConsultarEmpresasPorUsuario(request As ConsultarEmpresasPorUsuarioRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim empresas As New GerEmpresas
                Dim dsEmpresas As DataSet

                dsEmpresas = MetodosGerais.RetornaDataSet(empresas.ConsultarEmpresasPorUsuario(request.usuario_logado))
                _result = Utilitarios.RetornaDataSetJson(dsEmpresas)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex)
            End Try

            Return _result
        End Function
        ''' <summary>
        ''' Looks up a company by request.codigoEmpresa and returns the DataSet JSON.
        ''' </summary>
        <Route("ConsultarEmpresa")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(String))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarEmpresa(request As ConsultarEmpresaRequest) As IHttpActionResult
            Dim _result As IHttpActionResult
            Dim ger As New GerEmpresas

            Dim empresa_json As DataSet

            Try
                empresa_json = MetodosGerais.RetornaDataSet(ger.ConsultarEmpresa(request.codigoEmpresa))
                _result = Utilitarios.RetornaDataSetJson(empresa_json)

            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex)
            End Try
            Return _result
        End Function
        ''' <summary>
        ''' Takes no request body and returns whatever ObterEmpresas yields, projected into API
        ''' models, without filtering any rows here.
        ''' </summary>
        <Route("ObterEmpresasAtivas")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Empresas", GetType(List(Of UAUApi.Models.Empresa.Empresa)))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ObterEmpresasAtivas() As IHttpActionResult
            Dim _result As IHttpActionResult
            Dim obResultado = New List(Of UAUApi.Models.Empresa.Empresa)
            Dim ger As New GerEmpresas

            Try
                Dim empresas = ger.ObterEmpresas()
                ' Only seven fields are copied into each model. ToList forces the projection
                ' inside the Try, so an error while enumerating is still caught below.
                obResultado = empresas.Select(Function(obj) New UAUApi.Models.Empresa.Empresa() With {
                    .Codigo_emp = obj.Codigo_emp,
                    .Desc_emp = obj.Desc_emp,
                    .CGC_emp = obj.CGC_emp,
                    .IE_emp = obj.IE_emp,
                    .InscrMunic_emp = obj.InscrMunic_emp,
                    .Endereco_emp = obj.Endereco_emp,
                    .Fone_emp = obj.Fone_emp}).ToList

                _result = Me.Ok(Of List(Of UAUApi.Models.Empresa.Empresa))(obResultado)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex)
            Finally
                If ger IsNot Nothing Then ger = Nothing
            End Try
            Return _result
        End Function
        ''' <summary>
        ''' Returns basic company data filtered by code, description, CNPJ and a result limit,
        ''' building one DadosBasicosEmpresa per record.
        ''' </summary>
        <Route("ConsultarDadosBasicosEmpresasPorFiltro")>
        <Integracao>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DadosBasicosEmpresa))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <Swashbuckle.Swagger.Annotations.SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        Public Function ConsultarDadosBasicosEmpresasPorFiltro(request As ConsultarDadosBasicosEmpresasPorFiltroRequest) As IHttpActionResult
            Dim _result As IHttpActionResult
            Dim ger As New GerEmpresas
            Dim LstDadosBasicosEmpresa As New List(Of DadosBasicosEmpresa)
            Dim DadosBasicosEmpresa As DadosBasicosEmpresa
            Dim vrsEmpresas As New Talledex.UAU.Repositorio.Empresas

            ' A missing body is rejected with 400 before the Try, so it never reaches the
            ' repository call.
            If IsNothing(request) Then
                _result = ResponseHandler.BadRequest("A requisição não possui dados.")
                Return _result
            End If

            Try

                ' When Empresa is absent, 0 is substituted so that a value is always passed as the
                ' first filter argument.
                If IsNothing(request.Empresa) Then
                    request.Empresa = 0
                End If

                vrsEmpresas = ger.ConsultarDadosBasicosEmpresasPorFiltro(request.Empresa, request.DescricaoEmpresa, request.Cnpj, request.LimitarRetornoEm)

                ' The repository object exposes the current row through its properties, and its
                ' DefaultView is the underlying recordset. The loop reads fields until EOF, so an
                ' empty result gives an empty list with a 200 response.
                While Not CType(vrsEmpresas.DefaultView, UAUADODB.RecordsetClass).EOF

                    ' Natureza is read by the column name CodNatJur_erh through GetColumn and then
                    ' converted with ToString, while the other fields use typed properties.
                    DadosBasicosEmpresa = New DadosBasicosEmpresa() With {
                        .Codigo = vrsEmpresas.Codigo_emp,
                        .Cnpj = vrsEmpresas.CGC_emp,
                        .RazaoSocial = vrsEmpresas.Desc_emp,
                        .InscricaoMunicipal = vrsEmpresas.InscrMunic_emp,
                        .InscricaoEstadual = vrsEmpresas.IE_emp,
                        .Cep = vrsEmpresas.CEP_emp,
                        .Endereco = vrsEmpresas.Endereco_emp,
                        .Bairro = vrsEmpresas.Setor_emp,
                        .Cidade = vrsEmpresas.Cidade_emp,
                        .Email = vrsEmpresas.Email_emp,
                        .Uf = vrsEmpresas.UF_emp,
                        .Natureza = vrsEmpresas.GetColumn("CodNatJur_erh").ToString
                    }

                    LstDadosBasicosEmpresa.Add(DadosBasicosEmpresa)

                    ' Advancing the cursor is what ends the loop. Without MoveNext, EOF would
                    ' never be reached and the same row would be added again and again.
                    CType(vrsEmpresas.DefaultView, UAUADODB.RecordsetClass).MoveNext()
                End While

                _result = Me.Ok(Of List(Of DadosBasicosEmpresa))(LstDadosBasicosEmpresa)

            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex)
            Finally
                If ger IsNot Nothing Then ger = Nothing

            End Try
            Return _result
        End Function
    End Class
End Namespace
