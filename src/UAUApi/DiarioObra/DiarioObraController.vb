' Exposes versioned HTTP endpoints for construction diaries, the catalogue of occurrences and the
' links between diaries and occurrences. Each endpoint is a thin mapping from a request model onto
' one GerDiarioObra call. Every action builds its own GerDiarioObra, so nothing is shared between
' requests. Each body sits in a Try whose Catch turns any exception into
' ResponseHandler.ServerError. The success shape depends on the call: an execution result through
' OkResultadoExecusao, a data set through Utilitarios.RetornaDataSetJson, a plain value, or
' Ok(True) once the call returns without throwing.
Imports System.Web.Http
Imports UAUApi.Models.DiarioObra
Imports Talledex.UAU.Comp

Namespace DiarioObra
    ''' <summary>
    ''' The {version:apiVersion} segment carries the requested API version, so for version 1 a route
    ''' below is reached as api/v1/DiarioObra/GravarDiarioObra.
    ''' </summary>
    <RoutePrefix("api/v{version:apiVersion}/DiarioObra")>
    Public Class DiarioObraController
        Inherits ApiController

        <Route("GravarDiarioObra")>
        Public Function GravarDiarioObra(request As GravarDiarioObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diario As New Talledex.UAU.Repositorio.DiarioObraInfo
                Dim vResultado As New Talledex.UAU.Comp.ResultadoExecucao
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

                ' Only these five fields are copied; every other DiarioObraInfo member keeps its
                ' default, and no check is made here on the values before GravarDiarioObra.
                diario.Empresa_dob = request.empresa
                diario.Obra_dob = request.obra
                diario.Data_dob = request.data_diario
                diario.Status_dob = request.status_diario
                diario.UsrCad_dob = request.usuario_cad

                vResultado = diarioObra.GravarDiarioObra(diario)

                ' The ResultadoExecucao is handed to OkResultadoExecusao exactly as returned; only
                ' thrown exceptions reach the ServerError branch.
                _result = ResponseHandler.OkResultadoExecusao(vResultado, "")
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("AtualizarDiarioObra")>
        Public Function AtualizarDiarioObra(request As AtualizarDiarioObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioRetorno As Talledex.UAU.Repositorio.DiarioObraInfo
                Dim vResultado As New Talledex.UAU.Comp.ResultadoExecucao
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

                diarioObra.ConsultarDiarioObraPelaChave(request.numero)

                ' The diary is loaded by its number and only its status is replaced, so the other
                ' fields passed to AtualizarDiarioObra are those read from storage.
                diarioRetorno = diarioObra.ConsultarDiarioObraPelaChave(request.numero)

                diarioRetorno.Status_dob = request.status_diario


                ' The acting user comes from AutenticadorHandler, not from a field of the request
                ' as in GravarDiarioObra.
                vResultado = diarioObra.AtualizarDiarioObra(diarioRetorno, AutenticadorHandler.UsuarioAutenticado())

                _result = ResponseHandler.OkResultadoExecusao(vResultado, "")
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("ExcluirDiarioObra")>
        Public Function ExcluirDiarioObra(request As ExcluirDiarioObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra
                Dim VResultado As New Talledex.UAU.Comp.ResultadoExecucao

                ' The diary is deleted by its number alone, under the authenticated user.
                VResultado = diarioObra.ExcluirDiarioObra(request.numero, AutenticadorHandler.UsuarioAutenticado())

                _result = ResponseHandler.OkResultadoExecusao(VResultado, "")
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("ConsultarDadosDiariosDeObra")>
        Public Function ConsultarDadosDiariosDeObra(request As ConsultarDadosDiariosDeObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult
            Dim lstrCodigoDiario As String = String.Empty

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra
                Dim diarioObraDataSet As DataSet

                ' The returned source is run by RetornaDataSet as CommandType.Text with Nothing
                ' for its parameters, filtered by the company, obra and status given.
                Dim source = diarioObra.RetornarConsultaDiarioObra(request.codigo_empresa, request.codigo_obra, request.status)

                diarioObraDataSet = Talledex.UAU.Comp.MetodosGerais.RetornaDataSet(source, Nothing, CommandType.Text)

                _result = Utilitarios.RetornaDataSetJson(diarioObraDataSet)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("RetornarNumeroDiario")>
        Public Function RetornarNumeroDiario(request As RetornarNumeroDiarioRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarios As New Talledex.UAU.Comp.GerDiarioObra
                Dim numeroDiario As Integer

                ' The diary number for this company, obra and date is returned as a bare integer
                ' in the response body.
                numeroDiario = diarios.ConsultarNumeroDiarioObra(request.codigo_empresa, request.codigo_obra, request.data_diario)

                _result = Ok(numeroDiario)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("VincularArquivoAoDiarioObra")>
        Public Function VincularArquivoAoDiarioObra(request As VincularArquivoAoDiarioObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Dim configuracoesUAU As New Talledex.UAU.Comp.GerConfiguracoesUAU
            Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

            Try
                ' The file content, its name, the diary number and the user all come from the
                ' request, and the response is an empty 200 once this call returns.
                diarioObra.VincularArquivosAoDiarioObraUAUWeb(request.arquivo, request.nome_arquivo, request.num_diario, request.usuario)

                _result = Ok()
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            Finally
                diarioObra = Nothing
            End Try

            Return _result
        End Function

        <Route("GravarOcorrenciaObra")>
        Public Function GravarOcorrenciaObra(request As GravarOcorrenciaObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim ocorrencia As New Talledex.UAU.Repositorio.OcorrenciasObraInfo
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra


                ' Only the description is set, so Num_ocob and every other field of the new
                ' occurrence keep their defaults when passed to GravarOcorrenciaObra.
                ocorrencia.Descricao_ocob = request.descricao

                diarioObra.GravarOcorrenciaObra(ocorrencia)

                ' Ok(True) only means the call returned without throwing; nothing from
                ' GravarOcorrenciaObra is read back.
                _result = Ok(True)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("AtualizarOcorrenciaObra")>
        Public Function AtualizarOcorrenciaObra(request As AtualizarOcorrenciaObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim ocorrencia As New Talledex.UAU.Repositorio.OcorrenciasObraInfo
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

                ' Num_ocob carries the number of the occurrence to update, sent along with the new
                ' description.
                ocorrencia.Num_ocob = request.num_oco
                ocorrencia.Descricao_ocob = request.descricao

                diarioObra.AtualizarOcorrenciaObra(ocorrencia)

                _result = Ok(True)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("ExcluirOcorrenciaObra")>
        Public Function ExcluirOcorrenciaObra(request As ExcluirOcorrenciaObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

                diarioObra.ExcluirOcorrenciaObra(request.numero_oco)

                _result = Ok(True)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("ConsultarOcorrenciasGeral")>
        Public Function ConsultarOcorrenciasGeral() As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra
                Dim servico As Talledex.UAU.Repositorio._OcorrenciasObra

                ' The column name Num_ocob is handed to ConsultarOcorrenciasCadastradasGeral, and
                ' the returned _OcorrenciasObra is serialised through its GetDataSet.
                servico = diarioObra.ConsultarOcorrenciasCadastradasGeral("Num_ocob")

                _result = Utilitarios.RetornaDataSetJson(servico.GetDataSet())
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("ConsultarOcorrenciaObraChave")>
        Public Function ConsultarOcorrenciaObraChave(request As ConsultarOcorrenciaObraChaveRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra
                Dim servico As Talledex.UAU.Repositorio._OcorrenciasObra

                servico = diarioObra.ConsultarOcorrenciasObraPelaChave(request.num_oco)

                _result = Utilitarios.RetornaDataSetJson(servico.GetDataSet())
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("GravarOcorrenciaDiarioObra")>
        Public Function GravarOcorrenciaDiarioObra(request As GravarOcorrenciaDiarioObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim ocorrencia As New Talledex.UAU.Repositorio.OcorrenciaDiarioObraInfo
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

                ' The diary number and occurrence number pair the two records, and the motivo is
                ' stored with the link.
                ocorrencia.NumDiario_odo = request.numero_diario
                ocorrencia.NumOco_odo = request.numero_oco
                ocorrencia.Motivo_odo = request.motivo

                diarioObra.GravarOcorrenciaDiarioObra(ocorrencia)

                _result = Ok(True)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("ConsultarOcorrenciaDiarioObra")>
        Public Function ConsultarOcorrenciaDiarioObra(request As ConsultarOcorrenciaDiarioObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra
                Dim servico As Talledex.UAU.Repositorio._OcorrenciaDiarioObra

                servico = diarioObra.ConsultarOcorrenciaDiarioObra(request.numero)

                _result = Utilitarios.RetornaDataSetJson(servico.GetDataSet())
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("VerificarExisteOcorrenciaDiario")>
        Public Function VerificarExisteOcorrenciaDiario(request As VerificarExisteOcorrenciaDiarioRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

                ' The component's answer for this diary and occurrence pair is returned directly
                ' as the response body.
                _result = Ok(diarioObra.VerificarExisteOcorrenciaDiario(request.numero_diario, request.numero_oco))
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("ExcluirOcorrenciaDiarioObra")>
        Public Function ExcluirOcorrenciaDiarioObra(request As ExcluirOcorrenciaDiarioObraRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

                ' Both the diary and the occurrence numbers are passed, unlike
                ' ExcluirTodasOcorrenciasDiario, which calls the same method with the diary number
                ' alone.
                diarioObra.ExcluirOcorrenciaDiarioObra(request.numero_diario, request.numero_oco)

                _result = Ok(True)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

        <Route("ExcluirTodasOcorrenciasDiario")>
        Public Function ExcluirTodasOcorrenciasDiario(request As ExcluirTodasOcorrenciasDiarioRequest) As IHttpActionResult
            Dim _result As IHttpActionResult

            Try
                Dim diarioObra As New Talledex.UAU.Comp.GerDiarioObra

                ' This is the same GerDiarioObra method as in ExcluirOcorrenciaDiarioObra, but it
                ' is called with only the diary number.
                diarioObra.ExcluirOcorrenciaDiarioObra(request.numero_diario)

                _result = Ok(True)
            Catch ex As Exception
                _result = ResponseHandler.ServerError(ex, "")
            End Try

            Return _result
        End Function

    End Class
End Namespace
