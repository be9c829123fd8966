' Two RelDemonstrativoIRPF queries are sent through SocketClient.SendRequest with 4 as the last
' argument, using request codes 0 and 1. Each reply is deserialized into
' SocketClient.ResultAction, and its Body is returned unchanged as an Object.
Imports UAU.VendasProxy.ParcelasTempProxy
Imports Newtonsoft.Json
Imports UAU.Infra.WcfHelpers

Public Class RelDemonstrativoIRPFSocketClient
    Implements RelDemonstrativoIRPF

    Public Function ConsultarValoresPagosIRPF(ByVal strVendaObraEmpresa As String, ByVal dtmDataVisao As Date, Optional ByVal strTiposParcelas As String = "") As Object Implements RelDemonstrativoIRPF.ConsultarValoresPagosIRPF
        ' CStr formats the date as text in the current culture's format, and VB leaves out the
        ' time part when it is midnight. The service therefore receives the date as a string, not
        ' as a Date.
        Dim requestModel As New ParcelasTempModels.Models.RelDemonstrativo.ConsultarValoresPagosIRPFModel With {
            .obras = strVendaObraEmpresa,
            .DataVisao = CStr(dtmDataVisao),
            .TiposParcelas = strTiposParcelas
        }
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(0, requestModel, 4), String), GetType(SocketClient.ResultAction))
        ' A failed reply throws with the service's message, and Nothing comes back only
        ' when the reply deserializes to Nothing.
        If resultJson Is Nothing Then Return Nothing
        If Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson.Message))
        Return resultJson.Body
    End Function

    Public Function MontaDadosParcelaRecebida(ByVal CodigoEmpresaObraVenda As String, ByVal intAnoBase As Short, Optional ByVal strTiposParcelas As String = "") As Object Implements RelDemonstrativoIRPF.MontaDadosParcelaRecebida
        ' anoBase is sent as the raw Short year, and the reply is handled exactly as in
        ' ConsultarValoresPagosIRPF.
        Dim requestModel As New ParcelasTempModels.Models.RelDemonstrativo.MontaDadosParcelaRecebidaModel With {
            .obras = CodigoEmpresaObraVenda,
            .anoBase = intAnoBase,
            .TiposParcelas = strTiposParcelas
        }
        Dim resultJson As Object = JsonConvert.DeserializeObject(CType(SocketClient.SendRequest(1, requestModel, 4), String), GetType(SocketClient.ResultAction))
        ' As above, a failed reply throws instead of returning its Body to the caller.
        If resultJson Is Nothing Then Return Nothing
        If Not resultJson.Success Then Throw New Exception(String.Format("Error: {0}", resultJson.Message))
        Return resultJson.Body
    End Function

End Class
