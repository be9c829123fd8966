' Holds the outcome of a follow-up validation: a validity flag, a message, a return value of any
' type, the AcaoRegistro action and the ExibeMensNoForm flag.
Imports UAUApi.Models.AcompContratos.Enum

Namespace UAUApi.Models.AcompContratos
    Public Class ValidadeAcompanhamento
        Public Property AcompValido As Boolean
        Public Property MensValidacao As String
        Public Property ValorRetorno As Object
        Public Property TipoAcaoRegistro As AcaoRegistro
        Public Property ExibeMensNoForm As Boolean


        Public Sub New()

        End Sub

        ''' <summary>
        ''' Leaves TipoAcaoRegistro at the enum's default value and ExibeMensNoForm at False.
        ''' </summary>
        Public Sub New(ByVal acompanhamentoValido As Boolean, ByVal mensagem As String, ByVal valorRet As Object)
            AcompValido = acompanhamentoValido
            MensValidacao = mensagem
            ValorRetorno = valorRet
        End Sub

    End Class

End Namespace
