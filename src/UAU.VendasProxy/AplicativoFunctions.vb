''' <summary>
''' Answers the application interface of the sales workspace without showing anything: alerts are
''' chained into MensagensAlerta, errors reported through ValidaErros are kept in Erros for the
''' caller to throw, and permissions are granted.
''' </summary>
Public Class AplicativoFunctions
    Implements ParcelasTempProxy.IAplicativoUAU

    ''' <summary>The last error reported by the workspace, or Nothing.</summary>
    Public Property Erros As Exception

    ''' <summary>The alerts of the workspace, one per line, or an empty string.</summary>
    Public Property MensagensAlerta As String = ""

    Public Property MensPerm As String Implements ParcelasTempProxy.IAplicativoUAU.MensPerm

    Public Sub FecharUAU() Implements ParcelasTempProxy.IAplicativoUAU.FecharUAU
    End Sub

    Public Sub SetPrompt(ByRef intTipo As Short, ByRef strTexto As String) Implements ParcelasTempProxy.IAplicativoUAU.SetPrompt
    End Sub

    Public Sub Porcent(dblXPos As Double) Implements ParcelasTempProxy.IAplicativoUAU.Porcent
    End Sub

    Public Sub SetarFocoTelaLog() Implements ParcelasTempProxy.IAplicativoUAU.SetarFocoTelaLog
    End Sub

    Public Sub Alerta(strMsg As String, Optional lngIcone As Integer = 0) Implements ParcelasTempProxy.IAplicativoUAU.Alerta
        MensagensAlerta &= If(MensagensAlerta = "", "", vbNewLine) & strMsg
    End Sub

    ''' <summary>
    ''' Keeps the error as Erros, with the previous one as its inner exception, and returns its number.
    ''' </summary>
    Public Function ValidaErros(intErro As Object, strOrigem As String, Optional ByRef rsTab As Object = Nothing) As Double Implements ParcelasTempProxy.IAplicativoUAU.ValidaErros
        Dim mensagem As String = If(TypeOf intErro Is Exception, DirectCast(intErro, Exception).Message, CStr(intErro))
        Erros = New Exception(strOrigem & ": " & mensagem, Erros)
        Return If(IsNumeric(intErro), CDbl(intErro), 0)
    End Function

    Public Function ValidaPerm(intPermissao As Short, intOperacaoUsuario As Short, strObra As String, strPrg As String, Optional strEmpVenda As String = Nothing) As Short Implements ParcelasTempProxy.IAplicativoUAU.ValidaPerm
        Return -1
    End Function

    ''' <summary>True when the workspace has reported an error (Erros is set).</summary>
    Public ReadOnly Property OcorreuErros As Boolean
        Get
            Return Erros IsNot Nothing
        End Get
    End Property

End Class
