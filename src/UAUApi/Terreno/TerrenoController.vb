' Serves HTTP endpoints over Terreno records, their OfertaTerreno proposals, coordinates and
' linked files, giving each operation to a fresh Comp.GerTerreno or Comp.GerCoordTerreno instance
' per call. Query endpoints share one path: the manager returns a recordset object,
' UAUADODBUtil.PreencherComRecordset copies its DefaultView into a named DataSet table, and
' Utilitarios.RetornaDataSetJson turns that into the response. Write endpoints map request fields
' onto repository Info objects, call the manager and answer with a flag, a number or a code. Each
' action catches any exception and returns ResponseHandler.ServerError.
Imports System.Web.Http
Imports Talledex.UAU
Imports UAUApi.Models.Terreno

Namespace Terreno
<RoutePrefix("api/v{version:apiVersion}/Terreno")>
Public Class TerrenoController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' Maps info_proposta onto an OfertaTerrenoInfo and passes it with usuario_logado to the
    ''' manager. The manager's message is stored on the request object, while the response body is
    ''' only the Sucesso flag.
    ''' </summary>
    <System.Web.Http.Route("ExcluirPropostaDoTerreno")>
    Public Function ExcluirPropostaDoTerreno(request As ExcluirPropostaDoTerrenoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao = gerTerreno.ExcluirPropostaDoTerreno(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.OfertaTerrenoInfo)(request.info_proposta, Nothing), request.usuario_logado)
            request.mensagem_retorno = resultadoExecucao.Mensagem
            Return Ok(resultadoExecucao.Sucesso)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("GravarPropostaDoTerreno")>
    Public Function GravarPropostaDoTerreno(request As GravarPropostaDoTerrenoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao = gerTerreno.GravarPropostaDoTerreno(Utilitarios.ConvertModelOrInfo(Of Talledex.UAU.Repositorio.OfertaTerrenoInfo)(request.info_proposta, Nothing), request.usuario_logado)
            request.mensagem_retorno = resultadoExecucao.Mensagem

            ' On success a non-empty Mensagem is read as the proposal number, so Mensagem "7" sets
            ' num_of to 7. Text that is not numeric or lies outside the Int16 range makes
            ' Convert.ToInt16 throw, and the catch returns a server error. On failure num_of keeps
            ' whatever the client sent.
            If (resultadoExecucao.Sucesso = True) AndAlso (resultadoExecucao.Mensagem <> "") Then
                request.info_proposta.num_of = Convert.ToInt16(resultadoExecucao.Mensagem)
            End If

            ' Unless an exception occurs, the response is num_of whether or not the save
            ' succeeded; the failure text is only on request.mensagem_retorno.
            Return Ok(request.info_proposta.num_of)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ConsultarPropostaTerrenoPorChave")>
    Public Function ConsultarPropostaTerrenoPorChave(request As ConsultarPropostaTerrenoPorChaveRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            ' The proposal is looked up by the pair codigo_terreno and numero_proposta, and its
            ' DefaultView fills a DataSet table named OfertaTerreno.
            Dim ofertaTerrenoRegistro As Repositorio.OfertaTerreno = gerTerreno.ConsultarPropostaPorChave(request.codigo_terreno, request.numero_proposta)
            Dim ds As New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, ofertaTerrenoRegistro.DefaultView, "OfertaTerreno")
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ConsultarInfoPropostaTerrenoPorChave")>
    Public Function ConsultarInfoPropostaTerrenoPorChave(request As ConsultarInfoPropostaTerrenoPorChaveRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            Dim ofertaTerrenoRegistro As Repositorio.OfertaTerreno
            Dim ofertaTerrenoInfo As New Repositorio.OfertaTerrenoInfo
            ofertaTerrenoRegistro = gerTerreno.ConsultarPropostaPorChave(request.codigo_terreno, request.numero_proposta)
            ' Only a found row replaces the blank OfertaTerrenoInfo created above. With no match
            ' the endpoint still answers Ok, using a model built from that blank info rather than
            ' an error.
            If (ofertaTerrenoRegistro.RowCount > 0) Then
                ofertaTerrenoInfo = ofertaTerrenoRegistro.GetInfoData
            End If

            Return Ok(Utilitarios.ConvertModelOrInfo(Of UAUApi.Models.Terreno.OfertaTerreno)(ofertaTerrenoInfo, Nothing))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ValidarPropostaAprovada")>
    Public Function ValidarPropostaAprovada(request As ValidarPropostaAprovadaRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            ' A numero_proposta of zero or below is passed as Nothing: 3 is passed as 3, while 0
            ' or -1 becomes Nothing. IIf evaluates both arguments before choosing, and the
            ' response carries only Sucesso.
            Dim resultadoExecucao As Talledex.UAU.Comp.ResultadoExecucao = gerTerreno.ValidarPropostaAprovada(request.codigo_terreno, IIf(request.numero_proposta > 0, request.numero_proposta, Nothing))
            request.mensagem_retorno = resultadoExecucao.Mensagem
            Return Ok(resultadoExecucao.Sucesso)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ConsultarDesmembramentosPorCodigoTerrenoOrigem")>
    Public Function ConsultarDesmembramentosPorCodigoTerrenoOrigem(request As ConsultarDesmembramentosPorCodigoTerrenoOrigemRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            Dim terrenosDesmembradosRegistro As Repositorio.Terreno
            terrenosDesmembradosRegistro = gerTerreno.ConsultarTerrenoDesmembrado(request.codigoterreno_orig)
            Dim ds As New DataSet
            ' Split plots come back under a table named Terreno, the same table name the other
            ' Terreno lookups use, so clients read them the same way.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, terrenosDesmembradosRegistro.DefaultView, "Terreno")
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ConsultarCoordendasPorCodigoTerreno")>
    Public Function ConsultarCoordendasPorCodigoTerreno(request As ConsultarCoordendasPorCodigoTerrenoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerCoordenadasTerreno As New Talledex.UAU.Comp.GerCoordTerreno
            Dim coordenadasRegistro As Repositorio.CoordenadasTerreno
            ' Coordinates come from GerCoordTerreno rather than GerTerreno and are returned in a
            ' table named CoordenadasTerreno.
            coordenadasRegistro = gerCoordenadasTerreno.ConsultarCoordenadas(request.codigo_terreno)
            Dim ds As New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, coordenadasRegistro.DefaultView, "CoordenadasTerreno")
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ConsultarArquivosVinculadosAoTerrenoPorCodigoTerr")>
    Public Function ConsultarArquivosVinculadosAoTerrenoPorCodigoTerr(request As ConsultarArquivosVinculadosAoTerrenoPorCodigoTerrRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            Dim terrenoRegistro As Repositorio.ArquivoVinculado
            terrenoRegistro = gerTerreno.ConsultarArquivosVinculadosAoTerrenoPorCodigoTerr(request.codigo_terreno)
            Dim ds As New DataSet
            ' The rows are ArquivoVinculado records, but the DataSet table is named Terreno, so
            ' clients find them under that key in the JSON.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, terrenoRegistro.DefaultView, "Terreno")
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("VincularArquivoAoTerreno")>
    Public Function VincularArquivoAoTerreno(request As VincularArquivoAoTerrenoRequest) As System.Web.Http.IHttpActionResult
        Dim _resultadoExecucao As String
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            _resultadoExecucao = gerTerreno.VincularArquivosAoTerrenoUAUWeb(request.arquivo, request.nome_arquivo, request.codigo_terreno, request.usuario)
            ' This branch and the final Return both send the same string. A Nothing or empty value
            ' from the manager falls through to the last line and is still returned with Ok.
            If (Not String.IsNullOrEmpty(_resultadoExecucao)) Then
                Return Ok(_resultadoExecucao)
            End If
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
        Return Ok(_resultadoExecucao)
    End Function

    <System.Web.Http.Route("ConsultarTerrenoPorCodigoAgenciador")>
    Public Function ConsultarTerrenoPorCodigoAgenciador(request As ConsultarTerrenoPorCodigoAgenciadorRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            Dim terrenoRegistro As Repositorio.Terreno
            terrenoRegistro = gerTerreno.ConsultarTerrenoPorCodigoAgenciador(request.codigo_agenciador)
            Dim ds As New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, terrenoRegistro.DefaultView, "Terreno")
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ExisteTerrenoComEsteCodigo")>
    Public Function ExisteTerrenoComEsteCodigo(request As ExisteTerrenoComEsteCodigoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim ger_terren As Comp.GerTerreno = New Comp.GerTerreno
            Dim RecordsetTerreno As Repositorio.Terreno
            RecordsetTerreno = ger_terren.ConsultarTerrenoPorChave(request.codigo_terreno)

            ' Existence is decided by row count alone: zero rows gives False and any other count
            ' gives True, and no field of the row is inspected.
            If (RecordsetTerreno.RowCount = 0) Then
                Return Ok(False)
            End If

            Return Ok(True)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ConsultarTerrenoPorCodigo")>
    Public Function ConsultarTerrenoPorCodigo(request As ConsultarTerrenoPorCodigoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            Dim terrenoRegistro As Repositorio.Terreno
            ' Uses the same ConsultarTerrenoPorChave lookup as ExisteTerrenoComEsteCodigo but
            ' returns the rows instead of a flag.
            terrenoRegistro = gerTerreno.ConsultarTerrenoPorChave(request.codigo_terreno)
            Dim ds As New DataSet
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, terrenoRegistro.DefaultView, "Terreno")
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    <System.Web.Http.Route("ConsultarPropostaPorCodigoTerreno")>
    Public Function ConsultarPropostaPorCodigoTerreno(request As ConsultarPropostaPorCodigoTerrenoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerTerreno As New Talledex.UAU.Comp.GerTerreno
            Dim terrenoRegistro As Repositorio.OfertaTerreno
            terrenoRegistro = gerTerreno.ConsultarPropostaDoTerreno(request.codigo_terreno)
            Dim ds As New DataSet
            ' Proposals are returned under a table named Terreno, not OfertaTerreno as in
            ' ConsultarPropostaTerrenoPorChave, so clients read the two endpoints under different
            ' keys.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(ds, terrenoRegistro.DefaultView, "Terreno")
            Return Utilitarios.RetornaDataSetJson(ds)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Builds a TerrenoInfo from flat request fields and gathers the coordinate pairs into a
    ''' CoordTerreno list. It then saves everything in one GravarTerreno call together with the user
    ''' login.
    ''' </summary>
    <System.Web.Http.Route("GravarTerreno")>
    Public Function GravarTerreno(request As GravarTerrenoRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim terrenoInfo As New Repositorio.TerrenoInfo
            With terrenoInfo
                ' Empty text fields are stored as database nulls through SetColumnNull rather than
                ' as empty strings. VB string equality treats Nothing as equal to "", so a missing
                ' value takes the null path too.
                If (request.cod_terreno = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.Codigo_Terr)
                Else
                    terrenoInfo.Codigo_Terr = request.cod_terreno
                End If
                terrenoInfo.Descricao_Terr = request.desc_terreno

                If (request.cod_zoneamento = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.Zona_Terr)
                Else
                    terrenoInfo.Zona_Terr = request.cod_zoneamento
                End If
                ' Zero or negative numbers follow two conventions. This coefficient and the
                ' street, district and workflow numbers become null, while areas, counts and
                ' values are stored as 0. A coef_zoneamento of -2 becomes null, but an area_app of
                ' -2 becomes 0.
                If (request.coef_zoneamento <= 0) Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.CoefZona_Terr)
                Else
                    terrenoInfo.CoefZona_Terr = request.coef_zoneamento
                End If
                terrenoInfo.TipoArea_Terr = request.tipo_area
                terrenoInfo.Area_Terr = request.area_total
                If (request.unidarea_total = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.UnidArea_Terr)
                Else
                    terrenoInfo.UnidArea_Terr = request.unidarea_total
                End If

                If (request.area_privativa <= 0) Then
                    terrenoInfo.AreaUtil_Terr = 0
                Else
                    terrenoInfo.AreaUtil_Terr = request.area_privativa
                End If
                If (request.area_app <= 0) Then
                    terrenoInfo.AreaAPP_Terr = 0
                Else
                    terrenoInfo.AreaAPP_Terr = request.area_app
                End If
                If (request.tammin_lote <= 0) Then
                    terrenoInfo.AreaLote_Terr = 0
                Else
                    terrenoInfo.AreaLote_Terr = request.tammin_lote
                End If
                If (request.unidtammin_lote = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.UnidLote_Terr)
                Else
                    terrenoInfo.UnidLote_Terr = request.unidtammin_lote
                End If
                If (request.qtde_lote <= 0) Then
                    terrenoInfo.QtdeLote_Terr = 0
                Else
                    terrenoInfo.QtdeLote_Terr = request.qtde_lote
                End If
                If (request.valormedio_lote <= 0) Then
                    terrenoInfo.ValorLote_Terr = 0
                Else
                    terrenoInfo.ValorLote_Terr = request.valormedio_lote
                End If
                If (request.num_habitantes <= 0) Then
                    terrenoInfo.QtdeHabitante_Terr = 0
                Else
                    terrenoInfo.QtdeHabitante_Terr = request.num_habitantes
                End If
                If (request.rendaper_capita <= 0) Then
                    terrenoInfo.RendaPerCapta_Terr = 0
                Else
                    terrenoInfo.RendaPerCapta_Terr = request.rendaper_capita
                End If

                If (request.num_logradouro <= 0) Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.NumLogr_Terr)
                Else
                    terrenoInfo.NumLogr_Terr = request.num_logradouro
                End If
                If (request.numendereco_logr = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.NumEnd_Terr)
                Else
                    terrenoInfo.NumEnd_Terr = request.numendereco_logr
                End If
                If (request.num_bairro <= 0) Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.NumBrr_Terr)
                Else
                    terrenoInfo.NumBrr_Terr = request.num_bairro
                End If
                If (request.referencia = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.ReferEnd_Terr)
                Else
                    terrenoInfo.ReferEnd_Terr = request.referencia
                End If

                If (request.infraestrutura_local = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.InfraEstrutura_Terr)
                Else
                    terrenoInfo.InfraEstrutura_Terr = request.infraestrutura_local
                End If
                ' A missing or non-positive responsible person is written as -1 rather than null
                ' or 0, so this column always receives a value.
                If (request.cod_responsavel <= 0) Then
                    terrenoInfo.CodPesCorretor_Terr = -1
                Else
                    terrenoInfo.CodPesCorretor_Terr = request.cod_responsavel
                End If
                If (request.numvt_wf <= 0) Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.Numvtwf_Terr)
                Else
                    terrenoInfo.Numvtwf_Terr = request.numvt_wf
                End If
                terrenoInfo.Anexos_Terr = request.anexo
                If (request.valor_vg_v <= 0) Then
                    terrenoInfo.ValorVGV_Terr = 0
                Else
                    terrenoInfo.ValorVGV_Terr = request.valor_vg_v
                End If

                If (request.codigo_categ = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.CodCateg_Terr)
                Else
                    terrenoInfo.CodCateg_Terr = request.codigo_categ
                End If
                If (request.area_saldo <= 0) Then
                    terrenoInfo.AreaSaldo_Terr = 0
                Else
                    terrenoInfo.AreaSaldo_Terr = request.area_saldo
                End If
                terrenoInfo.StatusArea_Terr = request.status_area

                If (request.codigo_origem = "") Then
                    terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.CodOrigem_Terr)
                Else
                    terrenoInfo.CodOrigem_Terr = request.codigo_origem
                End If
                terrenoInfo.Observacao_Terr = request.descdetalhada_terreno
                terrenoInfo.OrigemCad_Terr = request.origem_cad
            End With

            Dim coordTerreno As New Talledex.UAU.Comp.CoordTerreno
            Dim coordenadasTerrenoInfo As Repositorio.CoordenadasTerrenoInfo
            ' Each coordinate is a pair indexed 0 for latitude and 1 for longitude. Two entries
            ' add two CoordenadasTerrenoInfo objects in the order received, and an empty list adds
            ' none.
            For i As Integer = 0 To request.coordenadas.Count() - 1
                coordenadasTerrenoInfo = New Repositorio.CoordenadasTerrenoInfo()
                coordenadasTerrenoInfo.Latitude_CoorTerr = request.coordenadas(i)(0)
                coordenadasTerrenoInfo.Longitude_CoorTerr = request.coordenadas(i)(1)
                coordTerreno.AdicionarCoordenadaNaLista(coordenadasTerrenoInfo)
            Next

            ' The address fields are set after the With block but still before the save, so they
            ' are part of the info passed to GravarTerreno.
            If (request.endereco = "") Then
                terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.Ender_Terr)
            Else
                terrenoInfo.Ender_Terr = request.endereco
            End If

            If (request.bairro = "") Then
                terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.Setor_Terr)
            Else
                terrenoInfo.Setor_Terr = request.bairro
            End If
            If (request.cidade = "") Then
                terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.Cidade_Terr)
            Else
                terrenoInfo.Cidade_Terr = request.cidade
            End If

            If (request.u_f = "") Then
                terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.Uf_Terr)
            Else
                terrenoInfo.Uf_Terr = request.u_f
            End If

            ' The CEP check uses IsNullOrEmpty, which gives the same outcome for strings as the =
            ' "" comparisons on the other address fields.
            If (String.IsNullOrEmpty(request.cep)) Then
                terrenoInfo.SetColumnNull(terrenoInfo.ColumnNames.Cep_Terr)
            Else
                terrenoInfo.Cep_Terr = request.cep
            End If

            Dim ger_terren As Comp.GerTerreno = New Comp.GerTerreno
            Dim resultadoExecucao As New Comp.ResultadoExecucao
            resultadoExecucao = ger_terren.GravarTerreno(terrenoInfo, request.login_usuario, coordTerreno, True)
            ' A failed save does not change the response status. Its message is put on
            ' request.msg_retorno and the action still answers Ok with the code below.
            If (resultadoExecucao.Sucesso = False) Then
                request.msg_retorno = resultadoExecucao.Mensagem
            End If

            ' The code is read from terrenoInfo after the save, so it is whatever Codigo_Terr
            ' holds at that point, including the client's own code when one was sent.
            Return Ok(terrenoInfo.Codigo_Terr)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
End Class
End Namespace
