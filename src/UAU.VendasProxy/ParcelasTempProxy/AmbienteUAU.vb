' Declares the contract that prepares the environment for parcel work. It can start from an
' existing session or from a connection string and login, and it returns the application, routines
' and boleto objects through ByRef parameters. It then exposes the resulting arrays, an ADODB
' connection and a DisposeDll teardown.
Imports UAU.VendasProxy.ParcelasTempProxy

Namespace ParcelasTempProxy
    Public Interface AmbienteUAU
        Sub ConfigurarAmbiente(ByRef SessaoUAU As Object, ByRef ModuloUAULocal As IAplicativoUAU, ByRef UAUConection As clsUAUConnection, ByRef Rotinas As RotinasGeral, ByRef BoletoUAULocal As IBoletoUAU)
        ReadOnly Property VetTVenc As Array
        ReadOnly Property VetorPerm As Array
        ReadOnly Property PermObr As XArray
        Sub DisposeDll()
        Function GEtConexao() As ADODB.Connection
        Function ConfigurarAmbienteWebServer(ByVal strStringConexao As String,
                                             ByVal usrLoginLocal As String, ByVal strSenhaRole As String,
                                             ByRef ModuloUAU As IAplicativoUAU, ByRef Rotinas As RotinasGeral, ByRef BoletoUAULocal As IBoletoUAU) As Boolean
        Function TestaConfigDataENumeroValida() As Boolean
    End Interface
End Namespace
