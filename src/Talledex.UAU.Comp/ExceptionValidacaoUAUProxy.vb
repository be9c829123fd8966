' Builds ExceptionValidacaoUAU instances behind the IExceptionValidacaoUAU interface and returns
' them typed as Exception, so callers can throw them without referencing the concrete type.
Imports Talledex.UAU.Helpers.Sistema

Public Class ExceptionValidacaoUAUProxy
    Implements IExceptionValidacaoUAU

    Public Function NewUauException() As Exception Implements IExceptionValidacaoUAU.NewUauException
        Return New ExceptionValidacaoUAU
    End Function

    Public Sub New()
    End Sub

    Public Function NewUauException(mensagem As String) As Exception Implements IExceptionValidacaoUAU.NewUauException
        Return New ExceptionValidacaoUAU(mensagem)
    End Function

    Public Function NewUauException(mensagem As String, inner As Exception) As Exception Implements IExceptionValidacaoUAU.NewUauException
        ' Without an explicit type, the error kind defaults to EnumErrosUAU.ValidacaoUAU.
        Return New ExceptionValidacaoUAU(mensagem, inner, EnumErrosUAU.ValidacaoUAU)
    End Function

    ''' <summary>
    ''' Define uma nova exceção com parâmetros definidos no Exception do UAU
    ''' </summary>
    Public Function NewUauException(mensagem As String, inner As Exception, tipo As ErrosUAUException) As Exception Implements IExceptionValidacaoUAU.NewUauException
        ' Converts tipo to its string form and parses that as an integer to map it onto
        ' EnumErrosUAU by number; a form that is not an integer makes Integer.Parse throw.
        Return New ExceptionValidacaoUAU(mensagem, inner, CType(Integer.Parse(CStr(tipo)), EnumErrosUAU))
    End Function
End Class
