' Serves offline payment slips through GerBoletoOffLine: one action stores a load of reprinted
' slips and returns only the manager's message text, the other fetches the slip load for a
' reference date and returns the root element of the resulting XML document. Exceptions in either
' action become ResponseHandler.ServerError.
Imports System.Web.Http
Imports UAUApi.Models.BoletoOffline
Imports Swashbuckle.Swagger.Annotations
Imports UAUApi.Infraestrutura._ApiController
Imports UAUApi.Infraestrutura
Imports Talledex.UAU.Comp

Namespace BoletoOffline
''' <summary>
''' Actions here are reached under api/v{version}/BoletoOffline.
''' </summary>
<RoutePrefix("api/v{version:apiVersion}/BoletoOffline")>
Public Class BoletoOfflineController
    Inherits System.Web.Http.ApiController

    ''' <summary>
    ''' AtualizaDadosBoletosReimpressos
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <Route("AtualizaDadosBoletosReimpressos")>
    Function AtualizaDadosBoletosReimpressos(request As AtualizaDadosBoletosReimpressosRequest) As IHttpActionResult
        Dim gerBoleto As New GerBoletoOffLine
        Try
            ' Only Mensagem is returned, not Sucesso, so the caller must judge the outcome from
            ' the text.
            Return Ok(gerBoleto.SalvaDadosDoXML(request.cargade_boletos).Mensagem)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Obtem carga de boletos
    ''' </summary>
    ''' <param name="request"></param>
    ''' <returns></returns>
    <Route("ObtemCargaDeBoletos")>
    Function ObtemCargaDeBoletos(request As ObtemCargaDeBoletosRequest) As IHttpActionResult
        Dim gerBoleto As New GerBoletoOffLine
        Dim retornoDoXML As New Xml.XmlDocument
        Try
            ' The XmlDocument created above is replaced by the one the manager returns.
            retornoDoXML = gerBoleto.ObtenhaCargaDeBoletosDoServidor(request.data_referencia)
            ' If the returned document has no root, DocumentElement is Nothing and the 200 body is
            ' null.
            Return Ok(retornoDoXML.DocumentElement)
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

End Class


End Namespace
