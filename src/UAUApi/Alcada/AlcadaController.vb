' Exposes an HTTP endpoint that checks a requested discount against an approval limit for a
' company, project and user, and replies 0 when the check passes or the vlr_perm value otherwise.
Imports System.Web.Http

Imports Route = System.Web.Http.RouteAttribute
Imports RoutePrefix = System.Web.Http.RoutePrefixAttribute
Imports UAUApi.Models

Namespace Alcada
    <RoutePrefix("api/v{version:apiVersion}/Alcada")>
    Public Class AlcadaController
        Inherits ApiController

        <Route("ValidaValorDesconto")>
        Function ValidaValorDesconto(request As Models.Alcada.ValidaValorDescontoRequest) As IHttpActionResult

            Dim oGerAlcada = New TalleDex.UAU.Comp.GerAlcada
            Dim oAlcada = New TalleDex.UAU.Repositorio.Alcada

            Dim vlr_perm As Double

            Dim tp_alcada_comp As TalleDex.UAU.Comp.GerAlcada.EnumTipoValorAlcada = TalleDex.UAU.Comp.GerAlcada.EnumTipoValorAlcada.Valor

            Dim vlr_min_desc As Double = 0

            Dim bVerificaAlcada = False


            ' The Boolean result of ValidaAlcada alone selects the response, with the request
            ' fields passed in this order.
            Select Case oGerAlcada.ValidaAlcada(request.i_empresa, request.sObra, request.slogin_usr, request.tp_alcada, request.dvlr_informado, vlr_perm, tp_alcada_comp, vlr_min_desc, bVerificaAlcada)
                Case True
                    'desconto ok
                    Return Ok(0)

                Case Else
                    ' Returns vlr_perm as it stands after the call; it starts at the Double
                    ' default of 0.
                    Return Ok(vlr_perm)
            End Select


        End Function


    End Class

End Namespace
