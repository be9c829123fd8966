' Groups three nested data classes under CotacaoIntegracao. The outer class has no members of its
' own, so callers refer to them as CotacaoIntegracao.AprovacaoConfirmacaoSimulacao and so on. None
' of the classes holds logic or validation, and they share no state.
Namespace UAUApi.Models.Cotacao
    Public Class CotacaoIntegracao
        Public Class AprovacaoConfirmacaoSimulacao
            Public Property nomeUsuario As String
            Public Property dataAprovacao As Date
        End Class

        ''' <summary>
        ''' The numeric fields use mixed widths: codigoEmpresa and tipoCotacao are Short,
        ''' aprovacaoSeqUsuario is Byte, numeroCotacao and numeroSimulacao are Integer, and every
        ''' money value is Double, so sums here can carry binary rounding error.
        ''' </summary>
        Public Class CotacoesConfirmacaoPendente
            Public Property codigoEmpresa As Short
            Public Property descEmpresa As String
            Public Property codigoObra As String
            Public Property descObra As String
            Public Property numeroCotacao As Integer
            Public Property descCotacao As String
            Public Property numeroSimulacao As Integer
            Public Property tipoCotacao As Short
            Public Property descTipoCotacao As String
            Public Property subTotal As Double
            Public Property valorDesconto As Double
            Public Property valorTransporte As Double
            Public Property valorTotal As Double
            Public Property valorDifAliqICMS As Double
            Public Property totalDifAliqICMS As Double
            Public Property dataVencimento As Date
            ''' <summary>
            ''' As a Byte, this can only hold values from 0 to 255.
            ''' </summary>
            Public Property aprovacaoSeqUsuario As Byte
            ''' <summary>
            ''' casaDecPreco and casaDecQtde are plain Integers, and nothing in this class limits
            ''' them or applies them to the Double values.
            ''' </summary>
            Public Property casaDecPreco As Integer
            Public Property casaDecQtde As Integer
            Public Property titleQuotation As String
        End Class

        Public Class JustificativaPadraoAprovacao
            Public Property codigoJustificativa As Integer
            Public Property descJustificativa As String
            Public Property descTipo As String
        End Class
    End Class
End Namespace
