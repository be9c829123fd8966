Imports System.Web.Http
Imports UAUApi.Models.RelatorioContabil
Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL


Namespace RelatorioContabil
    ''' <summary>
    ''' Relatório de Contabilidade
    ''' </summary>
    ''' <remarks>
    ''' Desenvolvimento Geral projeto DMSTDC-586
    ''' </remarks>
    <RoutePrefix("api/v{version:apiVersion}/RelatorioContabil")>
    Public Class RelatorioContabilController
        Inherits System.Web.Http.ApiController


        ''' <summary>
        ''' Desenvolvimento novo Filtro e Parametro Relatorio TTCOBCONT 1A COMEC - Novo Filtro por Mascara projeto DMSTDC-587
        ''' </summary>
        ''' <param name="request"> {int ano_fiscal,
        ''' string usuario } </param>
        ''' <returns>DataSet Json 8500-Mascaras</returns>
        ''' <remarks> Não Usado</remarks>
        <Route("ConsultarMascaraPorEmpresa")>
        Public Function ConsultarMascaraPorEmpresa(request As ConsultarMascaraPorEmpresaRequest) As IHttpActionResult
            ' Like every action in this class, this one has no verb attribute, so it is POST only.
            ' GerContabil is built before the Try, so an exception from its constructor bypasses
            ' ResponseHandler.ServerError. The same holds in every action here.
            Dim oBanco As GerContabil = New GerContabil()
            Try
                ' The result must be a BusinessEntity, or CType throws and the error returns
                ' through ServerError. Only its DefaultView is passed on. The False flag is fixed,
                ' and empresas goes through unconverted.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(CType(oBanco.ConsultarMascaraPorEmpresa(request.ano_fiscal, request.usuario, False, request.empresas), BusinessEntity).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Desenvolvimento novo Filtro e Parametro Relatorio TTCOBCONT 1A COMEC - Novo Filtro por Mascara projeto DMSTDC-587
        ''' </summary>
        ''' <param name="request"> {int ano_fiscal,
        ''' string usuario} </param>
        ''' <returns>DataSet Json 8500-Mascaras</returns>
        ''' <remarks> Usado</remarks>
        <Route("ConsultarMascaraPorPeriodo")>
        Public Function ConsultarMascaraPorPeriodo(request As ConsultarMascaraPorPeriodoRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                ' This has the same shape as ConsultarMascaraPorEmpresa but without empresas. The
                ' False flag is fixed and cannot be set by callers.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(CType(oBanco.ConsultarMascaraPorPeriodo(request.ano_fiscal, request.usuario, False), BusinessEntity).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Novo filtro mascara usado no restomodo somente mascara no relatório BALTO Projeto DMSTDC-588
        ''' </summary>
        ''' <param name="request"> {int ano_fiscal,
        ''' string usuario} </param>
        ''' <returns>Consulta somente o campo mascara do 8500, Dataset Json</returns>
        ''' <remarks> usado</remarks>
        <Route("ConsultarMascaraComVinculoPorPeriodo")>
        Public Function ConsultarMascaraComVinculoPorPeriodo(request As ConsultarMascaraComVinculoPorPeriodoRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(CType(oBanco.ConsultarMascaraComVinculoPorPeriodo(request.ano_fiscal, request.usuario, False), BusinessEntity).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Usado pela Tela de DRE DMSTDC-35 PORTAL GESTOR DE OBRAS COMENTADO QDO TIVER ALTERAÇÃO USA A BAIXO
        ''' </summary>
        ''' <param name="request">{ int ano_fiscal,
        ''' string usuario,
        ''' int numero_mascara}</param>
        ''' <returns>Consulta somente o campo mascara(mascara) do 8500 = numero_mascara , Dataset Json</returns>
        ''' <remarks> usado/comentado não usado</remarks>
        <Route("ConsultarMascaraComVinculoPorPeriodoEMascara")>
        Public Function ConsultarMascaraComVinculoPorPeriodoEMascara(request As ConsultarMascaraComVinculoPorPeriodoEMascaraRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                ' This calls the same GerContabil method as ConsultarMascaraComVinculoPorPeriodo.
                ' Adding numero_mascara as a fourth argument is the only difference between the
                ' two actions.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(CType(oBanco.ConsultarMascaraComVinculoPorPeriodo(request.ano_fiscal, request.usuario, False, request.numero_mascara), BusinessEntity).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Novo Filtro por Empresa no Relatorio BALTO Projeto DMSTDC-589 usado para verificar quais empresas tem amarração 
        ''' </summary>
        ''' <param name="request">{int ano_fiscal,
        ''' string usuario}</param>
        ''' <returns>Consultar somente o campo (empresa) da tabela 8500, Dataset Json</returns>
        ''' <remarks> Usado</remarks>
        <Route("ConsultarEmpresasPorPeriodo")>
        Public Function ConsultarEmpresasPorPeriodo(request As ConsultarEmpresasPorPeriodoRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(CType(oBanco.ConsultarEmpresasPorPeriodo(request.ano_fiscal, request.usuario), BusinessEntity).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        ''' <summary>
        ''' Consulta as empresas cadastradas com ano_fiscal ,mascara = numero_mascara  Projeto DMSTDC-36 tela DRE ,usado pelo web componente empresas
        ''' </summary>
        ''' <param name="request">{int ano_fiscal,
        ''' string usuario,
        ''' int numero_mascara}</param>
        ''' <returns> Consulta somente o campo empresa do 8500 = empresas , Dataset Json</returns>
        ''' <remarks>Usado se tiver alteração usa a próxima abaixo</remarks>
        <Route("ConsultarEmpresasPorPeriodoEMascara")>
        Public Function ConsultarEmpresasPorPeriodoEMascara(request As ConsultarEmpresasPorPeriodoEMascaraRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                ' numero_mascara passes through CInt, so it must convert to an Integer. A value
                ' that cannot be converted throws and comes back through ServerError.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(CType(oBanco.ConsultarEmpresasPorPeriodoEMascara(request.ano_fiscal,
                                                                                                                           request.usuario, CInt(request.numero_mascara)), BusinessEntity).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Consulta as empresas cadastradas com ano_fiscal , Projeto DMSTDC-591 tela DRE ,usado pelo web componente empresas
        ''' </summary>
        ''' <param name="request"> { int ano_fiscal,
        ''' string usuario, 
        ''' string empresas} 
        ''' </param>
        ''' <returns>Consulta somente o campo empresa do 8500, ou empresa = empresas Dataset Json</returns>
        ''' <remarks>Usado - Relatorio Balto projeto dmstdc-591 e dmstdc-592 </remarks>
        <Route("ConsultarEmpresasPorPeriodoEEmpresa")>
        Public Function ConsultarEmpresasPorPeriodoEEmpresa(request As ConsultarEmpresasPorPeriodoEEmpresaRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                ' This calls ConsultarEmpresasPorPeriodo, the method behind the
                ' ConsultarEmpresasPorPeriodo action, with empresas added as a third argument: the
                ' string of several companies, each passed through CInt, so each must convert to
                ' Integer, or the call ends in ServerError.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(CType(oBanco.ConsultarEmpresasPorPeriodo(request.ano_fiscal,
                                                                                                                           request.usuario, String.Join(",", request.empresas.Split(","c).Select(Function(empresa) CInt(empresa)))), BusinessEntity).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Consulta responsáveis por empresa DMSTDC 39
        ''' </summary>
        ''' <param name="request">{int empresa}</param>
        ''' <returns>Consulta os resposáveis (8535), responsável, cargo, codigo do cargo .Dataset Json</returns>
        ''' <remarks>Usado na DRE tela</remarks>
        <Route("ConsultarResponsaveisPorAssinarPelaEmpresa")>
        Public Function ConsultarResponsaveisPorAssinarPelaEmpresa(request As ConsultarResponsaveisPorAssinarPelaEmpresaRequest) As IHttpActionResult
            Dim oResponsaveis As GerEmpresas = New GerEmpresas()
            Try
                ' empresa goes through CInt before the call, and a value that cannot be converted
                ' ends in ServerError. The data comes from GerEmpresas rather than GerContabil.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(CType(oResponsaveis.ConsultarResponsaveisPorAssinarPelaEmpresa(CInt(request.empresa)), BusinessEntity).DefaultView))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Consulta grupo DRE tabela _8062  DMSTDC-70
        ''' </summary>
        <Route("ConsultarGrupoDRE")>
        Public Function ConsultarGrupoDRE(request As ConsultarGrupoDRERequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                Dim dtDados As DataSet
                ' Unlike the mask and company actions, the result goes straight to RetornaDataSet,
                ' with no cast to BusinessEntity and no DefaultView. The two trailing string
                ' arguments are fixed here, so callers cannot set them.
                dtDados = MetodosGerais.RetornaDataSet(oBanco.ConsultarGrupoDRE(request.ano_fiscal, request.numero_mascara, request.empresas, request.tipo_fechamento, request.tipo_lancamento, request.buscar_agrupadores, request.mes, "", ""))
                Return Utilitarios.RetornaDataSetJson(dtDados)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Usada e descrição dos grupos na tela não usada 2,3,4 DMSTDC
        ''' </summary>
        ''' <param name="request">(int ano_fiscal,
        ''' int numero_mascara)</param>
        ''' <returns>(grupo, descrição) Dataset Json</returns>
        <Route("ConsultarDescricaoGrupos")>
        Public Function ConsultarDescricaoGrupos(request As ConsultarDescricaoGruposRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                ' The third argument is always -1. Callers choose only ano_fiscal and
                ' numero_mascara.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(oBanco.ConsultarDescricaoGrupos(request.ano_fiscal, request.numero_mascara, -1)))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' projeto DMSTDC 2ºcomentada e implementado projeto em 584
        ''' </summary>
        ''' <remarks>anterior usado na DRE mudado1581data set no servidor</remarks>
        <Route("ConsultarDadosBalancoPatrimonial")>
        Public Function ConsultarDadosBalancoPatrimonial(request As ConsultarDadosBalancoPatrimonialRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            ' igeraRateioObra stays 0. It is passed together with two fixed False flags, so only
            ' the request fields can change this query.
            Dim igeraRateioObra As Integer = 0
            Try
                Dim dtDados As DataSet
                dtDados = MetodosGerais.RetornaDataSet(oBanco.ConsultarDadosBalancoPatrimonial(request.ano_fiscal, request.numero_mascara, request.empresas, request.tipo_fechamento, request.configura_manual, request.grupo,
                                                                             request.tipo_lancamento, request.mes, "", request.mostrarcontascomsaldo_zerado, request.mostrarsaldo_anterior, False, False, igeraRateioObra))
                Return Utilitarios.RetornaDataSetJson(dtDados)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Consulta para apresentar se o balanço foi feito para iniciar o combo de lançamento na tela DRE verifica na BALANC_CTB
        ''' </summary>
        ''' <param name="request">{int ano_fiscal,
        ''' int numero_mascara}</param>
        ''' <returns>Retorna se existe o balanço (True/false)</returns>
        ''' <remarks>Usado na DRE DMSTDC-35</remarks>
        <Route("ExisteBalancoNoPeriodo")>
        Public Function ExisteBalancoNoPeriodo(request As ExisteBalancoNoPeriodoRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                Dim dBalanco As Boolean = False
                ' The Boolean is returned through Ok, so the response body is a bare JSON true or
                ' false rather than a DataSet.
                dBalanco = oBanco.ExisteBalancoNoPeriodo(request.ano_fiscal, request.numero_mascara)
                Return Me.Ok(dBalanco)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Mander Fazer é igual a ValidarValorDoBalanco  porem se for usado este tem que ver estrutura que não é possivel agora
        ''' </summary>
        ''' <param name="request">(int ano_fiscal,
        ''' int numero_mascara,
        ''' string empresas,
        ''' string tipo_balanco)</param>
        ''' <returns>Grupo , conta da 8033 e valor  DataSetJson</returns>
        ''' <remarks>Usado TELA DRE DMSTDC-35 outra tela baixo </remarks>
        <Route("ConsultarBalanco")>
        Public Function ConsultarBalanco(request As ConsultarBalancoRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                Dim dtDados As DataSet
                ' Only ano_fiscal and numero_mascara reach GerContabil. Any other request fields a
                ' client sends have no effect on this call.
                dtDados = MetodosGerais.RetornaDataSet(oBanco.ConsultarBalanco(request.ano_fiscal, request.numero_mascara))
                Return Utilitarios.RetornaDataSetJson(dtDados)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function


        ''' <summary>
        ''' Usado verifica se o balanço está com soma dos valores correto DRE DMSTDC-36
        ''' </summary>
        ''' <param name="request">{int ano_fiscal,
        ''' int numero_mascara,
        ''' string empresas,
        ''' decimal mes,
        ''' int tipode_balanco}</param>
        ''' <returns>ValidacaoBalanco string ex: "ATIVO  2842575522.00        PASSIVO  6118674576.00"</returns>
        ''' <remarks> Usado na DRE tela surgiu do anterior ConsultarBalanco</remarks>
        <Route("ValidarValorDoBalanco")>
        Public Function ValidarValorDoBalanco(request As ValidarValorDoBalancoRequest) As IHttpActionResult
            Dim oBanco As GerContabil = New GerContabil()
            Try
                Dim resultadoBalanco As String

                ' Five request fields are passed in order, and mes and tipode_balanco go through
                ' unconverted.
                resultadoBalanco = oBanco.ValidarValorDoBalanco(request.ano_fiscal, request.numero_mascara, request.empresas, request.mes, request.tipode_balanco)

                ' The string is sent as produced, for example "ATIVO  2842575522.00        PASSIVO
                ' 6118674576.00". Any change to its layout in GerContabil changes this response.
                Return Me.Ok(resultadoBalanco)

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function
    End Class
End Namespace
