''' <summary>
''' Names six kinds of operation and maps each one, through RetornaTabelaPelaOperacao, to the
''' table-name string it uses. The function is an instance member, so callers need an object of this
''' class to call it.
''' </summary>
<ComClass()>
Public Class EnumeradoresSemaforoProUau

    Public Enum OperacaoSemaforoProUau
        GravaContasReceberReajustado = 0
        GeracaoRemessaCobranca = 1
        GeracaoRemessaCancelamentoBoleto = 2
        ProcessamentoRetornoCobranca = 3
        MapaDeLucroImobiliario = 4
        ProcessamentoContabil = 5

    End Enum


    ''' <summary>
    ''' Returns a fixed name per operation. For example, GeracaoRemessaCobranca (1) gives
    ''' "SemafaroGeracaoRemessaCobranca".
    ''' </summary>
    Function RetornaTabelaPelaOperacao(Operacao As OperacaoSemaforoProUau) As String
        Select Case Operacao
            Case OperacaoSemaforoProUau.GravaContasReceberReajustado
                Return "SemafaroProUAU"
            Case OperacaoSemaforoProUau.GeracaoRemessaCobranca
                Return "SemafaroGeracaoRemessaCobranca"
            Case OperacaoSemaforoProUau.GeracaoRemessaCancelamentoBoleto
                Return "SemafaroGeracaoRemessaCancelamentoBoleto"
            Case OperacaoSemaforoProUau.ProcessamentoRetornoCobranca
                Return "SemafaroProcessamentoRetornoCobranca"
            Case OperacaoSemaforoProUau.ProcessamentoContabil
                Return "SemafaroProcessamentoContabil"
            ' MapaDeLucroImobiliario (4), and any integer cast to the enum that matches no member,
            ' land here. They get the same table as GravaContasReceberReajustado.
            Case Else
                Return "SemafaroProUAU"
        End Select
    End Function

End Class
