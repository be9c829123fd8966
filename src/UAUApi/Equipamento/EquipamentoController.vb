' Exposes equipment and asset (Patrimonio) lookups and updates as Web API actions. Every action
' creates a fresh GerEquipamento and passes request fields to it. Most lookups wrap the result's
' DefaultView in a DataSet under a fixed table name with MetodosGerais.RetornaDataSet and
' serialize it with Utilitarios.RetornaDataSetJson. The two Info actions instead call GetInfoData
' and map the data to a model through Utilitarios.ConvertModelOrInfo. Any exception becomes
' ResponseHandler.ServerError, while business failures from writes come back as Ok with a message,
' and the two fuel-type writes share the private helper that turns a posted DataSet into
' TipoCombustivelInfo objects.
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports UAUApi.Models.Equipamento

Namespace Equipamento
    ''' <summary>
    ''' The version placeholder becomes part of every route, so a call looks like
    ''' api/v1/Equipamento/ConsultarEquipamentoPorCodigoEquipamento.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/Equipamento")>
    Public Class EquipamentoController
        Inherits ApiController

#Region "Métodos Get"

        ''' <summary>
        ''' No verb attribute is present and the action names do not start with an HTTP verb, so Web
        ''' API conventions accept these actions as POST, with the complex request object bound from
        ''' the body.
        ''' </summary>
        <Route("ConsultarTipoCombustivelPorCodigoEquipamento")>
        Function ConsultarTipoCombustivelPorCodigoEquipamento(request As ConsultarTipoCombustivelPorCodigoEquipamentoRequest) As IHttpActionResult

            Try
                ' The table is named CombEquipamento, the same name
                ' PreencherListaObjetosTipoCombustivelInfo reads from posted DataSets, so this
                ' output has the shape that helper expects.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerEquipamento().ConsultarCombEquipamentoPorCodigoEquipamento(request.codigo_equipamento, request.relacionartipo_combustivel).DefaultView(), "CombEquipamento"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarInfoPatrimonioEquipamentoPorCodigoEquipamento")>
        Function ConsultarInfoPatrimonioEquipamentoPorCodigoEquipamento(request As ConsultarInfoPatrimonioEquipamentoPorCodigoEquipamentoRequest) As IHttpActionResult

            Try
                Dim dados As GerEquipamento = New GerEquipamento()
                ' The relacionar flag comes from the request here, whereas the DataSet action for
                ' the same query always passes True.
                Dim consultarPatrimonioEquipamentoPorCodigoEquipamento As _Patrimonio = dados.ConsultarPatrimonioEquipamentoPorCodigoEquipamento(request.codigo_equipamento, request.relacionar_equipamento)
                Dim listaPatrimonio = consultarPatrimonioEquipamentoPorCodigoEquipamento.GetInfoData()
                ' The returned object is turned into plain info data first, and only then mapped
                ' onto the Patrimonio API model.
                Return Ok(Utilitarios.ConvertModelOrInfo(Of Models.Equipamento.Patrimonio)(listaPatrimonio, Nothing))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonio")>
        Function ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonio(request As ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonioRequest) As IHttpActionResult

            Try
                Dim dados As GerEquipamento = New GerEquipamento()

                ' A null or empty descricao switches to the empresa-and-obra query with True, so
                ' descricao = "" gives the same result as the
                ' ConsultarPatrimonioEquipamentoPorEmpresaEObra action.
                If Not String.IsNullOrEmpty(request.descricao) Then
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(dados.ConsultarPatrimonioEquipamentoPorEmpresaObraEDescricaoPatrimonio(request.codigo_empresa, request.codigo_obra, request.descricao).DefaultView(), "Patrimonio"))
                Else
                    Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(dados.ConsultarPatrimonioEquipamentoPorEmpresaEObra(request.codigo_empresa, request.codigo_obra, True).DefaultView(), "Patrimonio"))
                End If

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarPatrimonioPorEmpresaObraEDescricao")>
        Function ConsultarPatrimonioPorEmpresaObraEDescricao(request As ConsultarPatrimonioPorEmpresaObraEDescricaoRequest) As IHttpActionResult

            Try
                ' Unlike the action above, descricao is forwarded unchecked, so null and empty
                ' values reach GerEquipamento as they are.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerEquipamento().ConsultarPatrimonioPorEmpresaObraEDescricaoPatrimonio(request.codigo_empresa, request.codigo_obra,
                    request.descricao).DefaultView(), "Patrimonio"))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarPatrimonioEquipamentoPorEmpresaEObra")>
        Function ConsultarPatrimonioEquipamentoPorEmpresaEObra(request As ConsultarPatrimonioEquipamentoPorEmpresaEObraRequest) As IHttpActionResult

            Try
                ' The third argument is fixed at True for every call through this route.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerEquipamento().ConsultarPatrimonioEquipamentoPorEmpresaEObra(request.codigo_empresa, request.codigo_obra, True).DefaultView(), "Patrimonio"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarPatrimonioEquipamentoPorCodigoEquipamento")>
        Function ConsultarPatrimonioEquipamentoPorCodigoEquipamento(request As ConsultarPatrimonioEquipamentoPorCodigoEquipamentoRequest) As IHttpActionResult

            Try
                ' The flag is fixed at True, whereas the Info variant takes it from
                ' request.relacionar_equipamento.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerEquipamento().ConsultarPatrimonioEquipamentoPorCodigoEquipamento(request.codigo_equipamento, True).DefaultView(), "Patrimonio"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarEquipamentoPorCodigoEquipamento")>
        Function ConsultarEquipamentoPorCodigoEquipamento(request As ConsultarEquipamentoPorCodigoEquipamentoRequest) As IHttpActionResult

            Try
                ' The same GerEquipamento method backs
                ' ConsultarInfoEquipamentoPorCodigoEquipamento; this route returns its DefaultView
                ' as DataSet JSON, not as a typed model.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerEquipamento().ConsultarEquipamentoPorCodigoEquipamento(request.codigo_equipamento).DefaultView(), "Equipamento"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarInfoEquipamentoPorCodigoEquipamento")>
        Function ConsultarInfoEquipamentoPorCodigoEquipamento(request As ConsultarInfoEquipamentoPorCodigoEquipamentoRequest) As IHttpActionResult

            Try
                Dim dados As GerEquipamento = New GerEquipamento()
                Dim consultarEquipamentoPorCodigoEquipamento As _Equipamento = dados.ConsultarEquipamentoPorCodigoEquipamento(request.codigo_equipamento)
                Dim listaEquipamento = consultarEquipamentoPorCodigoEquipamento.GetInfoData()
                ' The target type is given with a Global-qualified name, so it resolves from the
                ' root namespace rather than relative to the enclosing Equipamento namespace.
                Return Ok(Utilitarios.ConvertModelOrInfo(Of Global.UAUApi.Models.Equipamento.Equipamento)(listaEquipamento, Nothing))

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonio")>
        Function ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonio(request As ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonioRequest) As IHttpActionResult

            Try
                ' CShort narrows codigo_empresa, so a value outside the Short range, such as
                ' 40000, raises an exception that the catch reports as a server error.
                Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(New GerEquipamento().ConsultarPatrimonioEquipamentoPorEmpresaObraCodigoEDescricaoPatrimonio(CShort(request.codigo_empresa), request.codigo_obra, request.codigo_patrimonio, request.descricao_patrimonio).DefaultView(), "Patrimonio"))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

#End Region

#Region "Métodos Post"

        <Route("VincularArquivoAoEquipamento")>
        Function VincularArquivoAoEquipamento(request As VincularArquivoAoEquipamentoRequest) As IHttpActionResult

            Dim msgRetorno As String
            Try
                ' The file content, its name, the equipment code and the user go straight to
                ' GerEquipamento, and the string it returns is the response body.
                msgRetorno = New GerEquipamento().VincularArquivosAoEquipamentoUAUWeb(request.arquivo, request.nome_arquivo, request.codigo_equipamento, request.usuario)
                If Not String.IsNullOrEmpty(msgRetorno) Then
                    Return Ok(msgRetorno)
                End If
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
            Return Ok(msgRetorno)

        End Function

        <Route("VincularOuDesvincularTipoCombustivelAoEquipamento")>
        Function VincularOuDesvincularTipoCombustivelAoEquipamento(request As VincularOuDesvincularTipoCombustivelAoEquipamentoRequest) As IHttpActionResult

            Try
                Dim dados As GerEquipamento = New GerEquipamento()
                ' The posted fuel types are converted before the call, and each row becomes an
                ' active entry stamped with request.usuario.
                Dim listaTipoCombustivel = PreencherListaObjetosTipoCombustivelInfo(request.datasettipo_combustivel(), request.usuario)

                ' No result is inspected, so the client sees an empty Ok unless GerEquipamento
                ' throws.
                dados.VincularOuDesvincularTipoCombustivelAoEquipamento(request.codigo_equipamento, listaTipoCombustivel)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("ExcluirEquipamento")>
        Function ExcluirEquipamento(request As ExcluirEquipamentoRequest) As IHttpActionResult

            Dim execucao As ResultadoExecucao
            Try
                execucao = New ResultadoExecucao()
                Dim dados As GerEquipamento = New GerEquipamento()
                Dim infoEquipamento = New EquipamentoInfo()

                ' Only the equipment number is set on the info object, and the user goes to
                ' ExcluirEquipamento as a separate argument.
                infoEquipamento.NumPat_Equ = request.codigo_equipamento
                execucao = dados.ExcluirEquipamento(infoEquipamento, request.usuario)

                ' A failed deletion still answers HTTP 200 and carries ResultadoExecucao.Mensagem,
                ' while success carries an empty string, so clients must read the body to tell
                ' them apart.
                If Not execucao.Sucesso Then
                    Return Ok(execucao.Mensagem)
                End If

                Return Ok(String.Empty)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("DesfazerVinculoTipoCombustivelComEquipamento")>
        Function DesfazerVinculoTipoCombustivelComEquipamento(request As DesfazerVinculoTipoCombustivelComEquipamentoRequest) As IHttpActionResult

            Try
                Dim dados As GerEquipamento = New GerEquipamento()

                ' The fuel-type code comes first and the equipment code second, the reverse of the
                ' order in the request name.
                dados.DesfazerVinculoTipoCombustivelCombEquipamento(request.codigotipo_combustivel, request.codigo_equipamento)

                Return Ok()
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

        <Route("GravarDadosEquipamento")>
        Function GravarDadosEquipamento(request As GravarDadosEquipamentoRequest) As IHttpActionResult

            Try
                Dim execucao As ResultadoExecucao = New ResultadoExecucao()
                Dim dados As GerEquipamento = New GerEquipamento()
                Dim resultadoTipoCombustivel As List(Of TipoCombustivelInfo) = New List(Of TipoCombustivelInfo)

                ' The fuel entries are stamped with usralt_equ from the equipment payload, not
                ' with a separate user field.
                resultadoTipoCombustivel = PreencherListaObjetosTipoCombustivelInfo(request.datasettipo_combustivel(), request.info_equipamento.usralt_equ)

                ' The request model is mapped to EquipamentoInfo and saved in one call together
                ' with the fuel list, and the outcome is reported the same way as in
                ' ExcluirEquipamento.
                execucao = dados.GravarDadosEquipamento(Utilitarios.ConvertModelOrInfo(Of EquipamentoInfo)(request.info_equipamento, Nothing), resultadoTipoCombustivel)

                If Not execucao.Sucesso Then
                    Return Ok(execucao.Mensagem)
                End If

                Return Ok(String.Empty)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try

        End Function

#End Region

#Region "Métodos Privados"

        ''' <summary>
        ''' Preencher a lista de TipoCombustivelInfo para associar ao equipamento
        ''' </summary>
        Private Function PreencherListaObjetosTipoCombustivelInfo(dataSetTipoCombustivel As DataSet, usuarioLogado As String) As List(Of TipoCombustivelInfo)
            ' If the DataSet or its CombEquipamento table is missing, reading Rows throws, and the
            ' bare Throw passes that exception up with its stack trace to the calling action's
            ' catch.
            Try
                Dim listaTipoCombustivel = New List(Of TipoCombustivelInfo)

                ' A table with zero rows yields an empty list rather than Nothing, so callers
                ' always receive a list.
                If dataSetTipoCombustivel.Tables("CombEquipamento").Rows.Count > 0 Then
                    Dim tipoCombustivelInfo As TipoCombustivelInfo
                    For Each linha As DataRow In dataSetTipoCombustivel.Tables("CombEquipamento").Rows
                        tipoCombustivelInfo = New TipoCombustivelInfo()

                        ' CStr throws on a DBNull cell, so a posted row with an empty Codigo_TComb
                        ' or Descricao_TComb fails the whole request.
                        tipoCombustivelInfo.Codigo_TComb = CStr(linha("Codigo_TComb"))
                        tipoCombustivelInfo.Descricao_TComb = CStr(linha("Descricao_TComb"))
                        ' Every entry is marked active whatever the posted row contains, and only
                        ' the code and description columns are read from it.
                        tipoCombustivelInfo.AtInat_TComb = True
                        tipoCombustivelInfo.UsrAlt_TComb = usuarioLogado

                        listaTipoCombustivel.Add(tipoCombustivelInfo)
                    Next
                End If

                Return listaTipoCombustivel

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
