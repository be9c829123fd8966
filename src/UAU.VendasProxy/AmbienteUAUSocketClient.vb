' Forwards web-server configuration to another process through SocketClient instead of configuring
' locally. ConfigurarAmbienteWebServer packs the connection string, login and role password into a
' ConfigurarAmbienteWebServerModel, sends it, and reads the JSON reply into the nested
' ResultAction, whose Body carries the outcome as text.
Imports UAU.VendasProxy.ParcelasTempProxy
Imports System.Timers
Imports Newtonsoft.Json

Public Class AmbienteUAUSocketClient
    Implements AmbienteUAU

    Public ReadOnly Property VetorPerm As Array Implements AmbienteUAU.VetorPerm
        Get
        End Get
    End Property

    Public ReadOnly Property PermObr As XArray Implements AmbienteUAU.PermObr
        Get
        End Get
    End Property

    Public ReadOnly Property VetTVenc As Array Implements AmbienteUAU.VetTVenc
        Get
        End Get
    End Property

    Public Sub ConfigurarAmbiente(ByRef SessaoUAU As Object, ByRef ModuloUAULocal As IAplicativoUAU, ByRef UAUConection As clsUAUConnection, ByRef Rotinas As RotinasGeral, ByRef BoletoUAULocal As IBoletoUAU) Implements AmbienteUAU.ConfigurarAmbiente

    End Sub

    Public Sub DisposeDll() Implements AmbienteUAU.DisposeDll

    End Sub

    Public Function GEtConexao() As ADODB.Connection Implements AmbienteUAU.GEtConexao

    End Function

    Public Function ConfigurarAmbienteWebServer(strStringConexao As String, usrLoginLocal As String, strSenhaRole As String, ByRef ModuloUAU As IAplicativoUAU, ByRef Rotinas As RotinasGeral, ByRef BoletoUAULocal As IBoletoUAU) As Boolean Implements AmbienteUAU.ConfigurarAmbienteWebServer

        Dim pm As Object = New ConfigurarAmbienteWebServerModel With {.strStringConexao = strStringConexao, .usrLoginLocal = usrLoginLocal, .strSenhaRole = strSenhaRole}

        ' The reply string is deserialized straight into ResultAction; a JSON null reply yields
        ' Nothing, which the next lines handle.
        Dim resultSocket As ResultAction = JsonConvert.DeserializeObject(SocketClient.SendRequest(2, pm, 5), GetType(ResultAction))
        Dim result As Boolean = False
        ' Only Body decides the result, and Success and Message are not read. Nothing, or a Body
        ' other than a case-insensitive "true" or "false", leaves result False. For example, Body
        ' "True" returns True and Body "ok" returns False.
        Boolean.TryParse(If(resultSocket Is Nothing, Nothing, resultSocket.Body), result)
        Return result
    End Function

    Public Function TestaConfigDataENumeroValida() As Boolean Implements AmbienteUAU.TestaConfigDataENumeroValida

    End Function

    Private Class ResultAction
        Public Property Success As Boolean
        Public Property Message As String
        Public Property Body As String
    End Class

End Class
