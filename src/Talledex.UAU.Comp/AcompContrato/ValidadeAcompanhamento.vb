' Carries the outcome of a validation: a validity flag, a message and an optional return value,
' plus an action type, a display flag and a code. AutoDual exposes all its members to COM clients.
Imports Talledex.UAU.Repositorio
Imports System.Runtime.InteropServices

Namespace AcompContrato
    <ClassInterface(ClassInterfaceType.AutoDual)>
    Public Class ValidadeAcompanhamento
        Public Property AcompValido As Boolean
        Public Property MensValidacao As String
        Public Property ValorRetorno As Object
        Public Property TipoAcaoRegistro As Enumeradores.AcaoRegistro
        Public Property ExibeMensNoForm As Boolean
        Public Property CodAec As Integer

        Public Sub New()

        End Sub

        ''' <summary>
        ''' TipoAcaoRegistro, ExibeMensNoForm and CodAec are not set here and keep their defaults
        ''' until assigned.
        ''' </summary>
        Public Sub New(ByVal acompanhamentoValido As Boolean, ByVal mensagem As String, Optional ByVal valorRet As Object = Nothing)
            Me.AcompValido = acompanhamentoValido
            Me.MensValidacao = mensagem
            Me.ValorRetorno = valorRet
        End Sub
    End Class
End Namespace
