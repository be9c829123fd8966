' Exposes HTTP endpoints for reading the event log. One action lists the keys defined by
' ListaDeChavesLogEventos. The other takes a key and a date range, and it handles only the "venda"
' key, compared without regard to case. For that key it reads events through GerEventos and
' rebuilds each one as a sale record by parsing its key text. A missing request or key, or an
' unsupported key, returns 400, and exceptions inside the query return 500.
Imports System.Net
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Models.Eventos
Imports Talledex.UAU.Repositorio

Namespace Eventos
    <System.Web.Http.RoutePrefix("api/v{version:apiVersion}/Eventos")>
    Public Class EventosController
        Inherits ApiController

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of ConsultarChavesLogDeEventosResponse)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Route("ConsultarChavesLogDeEventos")>
        Public Function ConsultarChavesLogDeEventos() As IHttpActionResult
            Dim ListaDeChavesLogEventos As New Comp.Eventos.ListaDeChavesLogEventos
            Dim response As New List(Of ConsultarChavesLogDeEventosResponse)
            Try
                ' Each key is wrapped in its own response object, keeping the order of Chaves.
                For Each chave In ListaDeChavesLogEventos.Chaves
                    Dim logEventosResponse As New ConsultarChavesLogDeEventosResponse With {.Chave = chave}
                    response.Add(logEventosResponse)
                Next
                Return Ok(response)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            End Try
        End Function

        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(List(Of ConsultarLogEventosResponse)))>
        <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
        <Route("ConsultarLogEventos")>
        Public Function ConsultarLogEventos(request As ConsultarLogEventosRequest) As IHttpActionResult
            Dim GerEventos = New Comp.GerEventos
            ' Starts as an empty list and is only filled by the "venda" case.
            Dim response As New List(Of ConsultarLogEventosVendaResponse)

            ' Checked before the Try, so a missing body or key gives a 400 rather than an
            ' exception.
            If IsNothing(request) OrElse IsNothing(request.Chave) Then
                Return ResponseHandler.BadRequest("Os dados estão inconsistentes.")
            End If

            Try
                ' ToLower makes "Venda" and "VENDA" match the same case.
                Select Case request.Chave.ToLower
                    Case "venda"
                        Dim dbResponse As List(Of EventosInfo) = GerEventos.ConsultarLogEventos(request.Chave.ToLower, request.DataInicial, request.DataFinal)
                        response = (From evento In dbResponse
                                    Select New ConsultarLogEventosVendaResponse With {
                                        .Empresa = Split(evento.Chave_ev.Replace("Venda : ", ""), "-")(2),
                                        .Obra = Split(evento.Chave_ev.Replace("Venda : ", ""), "-")(1),
                                        .Venda = Split(evento.Chave_ev.Replace("Venda : ", ""), "-")(0),
                                        .DataHora = CDate(evento.Data_ev.Year & "-" & evento.Data_ev.Month & "-" & evento.Data_ev.Day & " " & evento.Hora_ev.Hour & ":" & evento.Hora_ev.Minute & ":" & evento.Hora_ev.Second),
                                        .Descricao = If(evento.Descricao_ev, ""),
                                        .Objeto = evento.Objeto_ev,
                                        .Origem = evento.Origem_ev,
                                        .TipoEvento = evento.Evento_ev,
                                        .Usuario = evento.Usuario_ev
                                    }).ToList
                    Case Else
                        ' Uses ApiController.BadRequest, so this 400 body differs from the
                        ' ResponseHandler format of the other errors.
                        Return BadRequest("Chave indisponível.")
                End Select

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex)
            Finally
                ' Finally runs on every path, including the returns inside the Try and the Catch.
                GerEventos = Nothing
            End Try

            ' Reached only after the "venda" case, because every other path has already returned.
            Return Ok(response)
        End Function

    End Class
End Namespace
