Namespace Venda
<System.Web.Http.RoutePrefix("api/v{version:apiVersion}/Venda")>
Partial Public Class VendaController

    ''' <summary>
    ''' Sales calculation for the authenticated user. The caller owns the returned instance and must dispose it.
    ''' </summary>
    Friend Function CriarInstanciaCalculoVendas() As UAU.VendasProxy.CalculoVendas
        Return New UAU.VendasProxy.CalculoVendas(New UAU.VendasProxy.AmbienteDllVendas(AutenticadorHandler.UsuarioAutenticado.ToUpper, True))
    End Function

    ''' <summary>
    ''' Sales contract filler for the authenticated user.
    ''' </summary>
    Friend Function CriarInstanciaContratoVenda() As UAU.VendasProxy.ContratoVenda
        Return New UAU.VendasProxy.ContratoVenda(New UAU.VendasProxy.AmbienteDllVendas(AutenticadorHandler.UsuarioAutenticado.ToUpper, True))
    End Function

    ''' <summary>
    ''' Joins the message of the exception and of each inner exception, one per line.
    ''' </summary>
    Private Function MontarMensagemExceptionValidacaoUAU(ByVal eUau As Exception) As String
        Dim exceptionInterna As Exception = eUau
        Dim strMensagem As String = exceptionInterna.Message
        While exceptionInterna.InnerException IsNot Nothing
            exceptionInterna = exceptionInterna.InnerException
            strMensagem &= vbNewLine & exceptionInterna.Message
        End While
        Return strMensagem
    End Function

End Class
End Namespace
