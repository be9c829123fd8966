' Exposes one endpoint that records an inconsistency log entry: the request's logi model is
' converted by ConvertModelOrInfo into a LogInconsistenciaInfo and given to GerLogInconsistencia,
' answering 200 with no body on success or a server error on any exception.
Imports System.Web.Http
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports UAUApi.Models.LogInconsistencia

Namespace LogInconsistencia
    <RoutePrefix("api/v{version:apiVersion}/LogInconsistencia")>
    Public Class LogInconsistenciaController
        Inherits ApiController

        <Route("GravarLogInconsistencia")>
        Public Function GravarLogInconsistencia(request As GravarLogInconsistenciaRequest) As IHttpActionResult

            Dim gerLog As New GerLogInconsistencia

            Try

                gerLog.GravarLogInconsistencia(Utilitarios.ConvertModelOrInfo(Of Repositorio.LogInconsistenciaInfo)(request.logi, Nothing))
                Return Ok()

            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")

            Finally
                ' Runs on both the success and the error path, after the return value has been
                ' set.
                gerLog = Nothing
            End Try

        End Function

    End Class
End Namespace
