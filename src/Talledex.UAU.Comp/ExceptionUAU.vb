Imports System.Web.Services.Protocols

''' <summary>
''' __[13026]
''' </summary>
''' <remarks></remarks>
Public Class ExceptionUAUcomp
    Inherits ApplicationException

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub

    Public Sub New(ByVal message As String, ByVal inner As Exception)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>
''' exception para indicar que os valores informado não são validos
''' </summary>
''' <remarks></remarks>
Public Class ExceptionValoresInvalidos
    Inherits ExceptionUAUcomp

    ''' <summary>
    ''' Every message from this type starts with this text.
    ''' </summary>
    Const strMensagem As String = "Os valores informados não são válidos! "

    Public Sub New()
        MyBase.New(strMensagem)
    End Sub

    Public Sub New(ByVal ComplementoMessage As String, ByVal strCamposInvalidos As String)
        ' For example, ("Revise.", "Data") gives the prefix, a line break, "Revise. Campos com
        ' valores inválidos : Data" and a closing CRLF.
        MyBase.New(strMensagem & Environment.NewLine & ComplementoMessage + " Campos com valores inválidos : " & strCamposInvalidos & vbCrLf)
    End Sub
End Class

''' <summary>
''' __[76704] Classe Exceções de Validação do UAU
''' </summary>
''' <remarks></remarks>
Public Class ExceptionValidacaoUAU
    Inherits System.ApplicationException
    Public Sub New()
        MyBase.New("ExceptionValidaçãoUAU foi disparada.")
    End Sub

    ''' <summary>
    ''' __[76704] Must use New (mensagem As String, Inner As Exception, Optional eNumTipoErroUau As EnumErrosUAU = EnumErrosUAU.ValidacaoUAU) instead with the enumerated objects.
    ''' </summary>
    ''' <param name="mensagem">Texto explicativo do motivo da exceção</param>
    ''' <remarks></remarks>
    Public Sub New(mensagem As String)
        ' Same as the full constructor with no inner exception and the ValidacaoUAU code.
        Me.New(mensagem, Nothing, EnumErrosUAU.ValidacaoUAU)
    End Sub

    ''' <summary>
    ''' __[76704] Cria uma instância da classe Exceções de Validação do UAU
    ''' </summary>
    ''' <param name="mensagem">Texto explicativo do motivo da exceção</param>
    ''' <param name="innerException">Excessão original em caso de captura e relançamento</param>
    ''' <param name="eNumTipoErroUau">Numero de identificação típica da exceção (EnumErrosUAU)</param>
    ''' <remarks></remarks>
    Public Sub New(mensagem As String, innerException As System.Exception, Optional eNumTipoErroUau As EnumErrosUAU = EnumErrosUAU.ValidacaoUAU)
        MyBase.New(mensagem, innerException)
        ' The EnumErrosUAU code travels in HResult, so callers can tell error kinds apart
        ' without parsing the message.
        Me.HResult = eNumTipoErroUau
    End Sub
End Class

''' <summary>
''' __[76704] Classe para padronizar as exceções do registro
''' </summary>
''' <remarks></remarks>
Public Class ExceptionRegistroUauFactory
    Public Enum enumTipoError
        ErroChaveDigitada
    End Enum

    ''' <summary>
    ''' The parameter is Object, so excep.message is late-bound. An argument without a message
    ''' member fails at run time instead of at compile time.
    ''' </summary>
    Public Shared Function CreateExceptionRegistro(ByVal excep As Object) As ExceptionValidacaoUAU
        If TypeOf excep Is SoapException Then
            Dim soapExcep As New Talledex.UAU.Comp.SoapExceptionWrapper.SoapExceptionHelper(excep)
            ' A SOAP fault without a recognised type falls through to the raw message at the
            ' end.
            If Not IsNothing(soapExcep.ExceptionType) Then
                Select Case soapExcep.ExceptionType
                    Case Talledex.UAU.Comp.SoapExceptionWrapper.EnumExceptionType.CustomException
                        ' Adds a line break after every "!". For example, "Campo vazio! Valor
                        ' alto!" shows each sentence on its own line.
                        Dim strMensagem As String = soapExcep.Message.Replace("!", "!" + vbCrLf)
                        Return New ExceptionValidacaoUAU(strMensagem)
                    Case Talledex.UAU.Comp.SoapExceptionWrapper.EnumExceptionType.SecurityException
                        ' Security faults keep their message exactly as received.
                        Return New ExceptionValidacaoUAU(soapExcep.Message)
                    Case Else
                        Return New ExceptionValidacaoUAU(excep.message)
                End Select
            End If
        End If
        ' Non-SOAP errors pass their own message through unchanged.
        Return New ExceptionValidacaoUAU(excep.message)
    End Function

    ''' <summary>
    ''' Turns a known error code into a fixed message and keeps Inner as the cause.
    ''' </summary>
    Public Shared Function CreateExceptionRegistro(ByVal TipoErro As enumTipoError, _
                                                   Optional ByVal Inner As System.Exception = Nothing) As ExceptionValidacaoUAU

        Dim strMens As String = ""
        Select Case TipoErro
            Case enumTipoError.ErroChaveDigitada
                strMens = "A chave informada é inválida."
        End Select

        ' An empty text means no Case matched, so codes with no mapping get the generic "Erro
        ' inesperado".
        If Not strMens = "" Then
            Return New ExceptionValidacaoUAU(strMens, Inner, EnumErrosUAU.ValidacaoUAU)
        End If
        Return New ExceptionValidacaoUAU("Erro inesperado", Inner, EnumErrosUAU.ValidacaoUAU)
    End Function
End Class
