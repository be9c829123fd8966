''' <summary>
''' Sales environment of one user: the sales workspace (reached through the socket clients of
''' VendasWorkSpaceProxy) with the application and bank-slip answers it reports through.
''' </summary>
Public Class AmbienteDllVendas
    Implements IDisposable

    Public ReadOnly Property Usuario As String
    Public ReadOnly Property WebServer As Boolean
    Public ReadOnly Property VendasWorkspace As ParcelasTempProxy.VendasWorkSpace
    Public ReadOnly Property ModuloUAU As AplicativoFunctions
    Public ReadOnly Property BoletoUAU As BoletoFunctions

    Public Sub New(usuario As String, webServer As Boolean)
        Me.Usuario = usuario
        Me.WebServer = webServer
        ModuloUAU = New AplicativoFunctions()
        BoletoUAU = New BoletoFunctions()
        VendasWorkspace = New VendasWorkSpaceProxy()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        _VendasWorkspace = Nothing
        _ModuloUAU = Nothing
        _BoletoUAU = Nothing
    End Sub

End Class
