' Both shapes use public fields rather than properties. One holds the values that identify a
' process and its confirmation flag; the other adds mensagemInconsistencia per entry.
Namespace UAUApi.Models.ProcessoPagamento
    Public Class parametrosProcessoPagamento
        Public codigoEmpresaValue As Integer
        Public codigoObraValue As String
        Public numeroParcelaValue As Integer
        Public numeroProcessoValue As Integer
        Public confirmarAprovacaoValue As Boolean
        Public codigoDepartamentoValue As String
    End Class

    ''' <summary>
    ''' Serializable opts its fields into .NET runtime serialization. Unlike
    ''' parametrosProcessoPagamento, it has no numeroParcelaValue or codigoDepartamentoValue.
    ''' </summary>
    <Serializable()>
    Public Class retornoProcQueNaoForamConfirmados
        Public codigoEmpresaValue As Integer
        Public codigoObraValue As String
        Public numeroProcessoValue As Integer
        Public confirmarAprovacaoValue As Boolean
        Public mensagemInconsistencia As String
    End Class
End Namespace
