' QuestionarioDTO links one applied questionnaire (identifier, date, user) to a FormularioDTO,
' which owns its PerguntaDTO list. Each question then holds its own options and answers. LoadData
' fills these per-question lists from flat lists by matching NumeroPergunta, so that number must
' be set before the call.
Namespace IntegracaoMobileAPI.Questionarios.DTO

    Public Class FormularioDTO

        Public Property NumeroFormulario As Integer
        Public Property TituloFormulario As String
        Public Property Situacao As Byte
        Public Property RespostaObrigatorias As Byte
        ''' <summary>
        ''' The initializer gives an empty list, so callers can Add questions without a Nothing
        ''' check.
        ''' </summary>
        Public Property Perguntas As List(Of PerguntaDTO) = New List(Of PerguntaDTO)

    End Class

    Public Class PerguntaDTO

        Public Property CodigoFormulario As Integer
        Public Property NumeroPergunta As Integer
        Public Property Pergunta As String
        Public Property TipoResposta As Byte
        Public Property TipoObjeto As Byte
        Public Property NumeroColunas As Byte
        Public Property OrdemPergunta As Byte
        Public Property ValoresPergunta As List(Of ValorPerguntaDTO) = New List(Of ValorPerguntaDTO)
        Public Property Respostas As List(Of RespostaDTO) = New List(Of RespostaDTO)

        ''' <summary>
        ''' Matches on NumeroPergunta only. For example, with question 3 and options numbered 1, 3,
        ''' 3, two options are kept. Each filter has its own Try, so if one input list is Nothing,
        ''' only that property falls back to empty.
        ''' </summary>
        Friend Sub LoadData(opcoesPerguntas As List(Of ValorPerguntaDTO), respostas As List(Of RespostaDTO))
            Try
                ValoresPergunta = opcoesPerguntas.FindAll(Function(v) v.NumeroPergunta = NumeroPergunta)
            Catch ex As Exception
                ValoresPergunta = New List(Of ValorPerguntaDTO)
            End Try

            Try
                ' Me. is required because VB is case-insensitive, so the parameter respostas hides
                ' the Respostas property.
                Me.Respostas = respostas.FindAll(Function(r) r.NumeroPergunta = NumeroPergunta)
            Catch ex As Exception
                Me.Respostas = New List(Of RespostaDTO)
            End Try

        End Sub
    End Class

    Public Class ValorPerguntaDTO

        Public Property CodigoFormulario As Integer
        Public Property NumeroPergunta As Integer
        Public Property CodigoOpcao As Integer
        Public Property ValorOpcao As String
        Public Property SePossuiObservacao As Boolean
        Public Property SeObservacaoObrigatoria As Boolean
        Public Property OrdemOpcao As Byte
        Public Property PesoOpcao As Double

    End Class

    Public Class RespostaDTO
        Public Property CodigoFormulario As Integer
        Public Property NumeroPergunta As Integer
        Public Property Identificador As String
        Public Property NumeroValorResposta As Integer
        Public Property Observacao As String
        Public Property NumeroResposta As Integer
        Public Property PesoResposta As Double
    End Class


    Public Class QuestionarioDTO

        Public Property Identificador As String
        Public Property NumeroFormulario As Integer
        Public Property DataAplicacao As DateTime
        Public Property Usuario As String
        Public Property Formulario As FormularioDTO

    End Class

End Namespace
