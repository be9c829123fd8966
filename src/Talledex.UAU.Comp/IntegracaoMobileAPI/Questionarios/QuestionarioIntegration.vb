' Serves questionnaires to the mobile API and saves the ones it sends back. On read, it pulls the
' questionnaire header, the form, its questions, the option values and the saved answers from the
' repository as separate queries. It then fills each question from those lists and nests
' everything in one QuestionarioDTO. On write, it deserializes a JSON QuestionarioDTO and maps it,
' with its questions and answers, onto QuestionarioPadrao, Pergunta and Resposta objects.
' GerQuestionario persists that graph, and the outcome is read back from the MensRetorno text.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Questionarios
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Questionarios.DTO
Imports System.Runtime.CompilerServices
Imports Newtonsoft.Json

Namespace IntegracaoMobileAPI.Questionarios
Public Class QuestionarioIntegration

#Region "Métodos Públicos"

    ''' <summary>
    ''' Builds the full questionnaire for one form and identifier. The header comes back even when
    ''' no saved questionnaire exists, in which case only the identifier and form number are filled.
    ''' </summary>
    Public Function RetornarQuestionario(formularioID As Integer, identificador As String) As QuestionarioDTO

        Try
            Dim questionario As QuestionarioDTO = CarregarDadosQuestionario(formularioID, identificador)
            Dim formulario As FormularioDTO = BuscarFormularioPorID(formularioID)
            Dim perguntas As List(Of PerguntaDTO) = ListarPerguntasFormulario(formularioID)

            Dim respostas = ListarRespostasQuestionario(identificador, formularioID)
            Dim valoresPergunta = ListarValoresPerguntasPorFormulario(formularioID)

            ' Every question gets the same form-wide lists of option values and answers, so any
            ' matching of values and answers to a question happens inside LoadData. Iterations run
            ' concurrently in no set order, and ForEach returns only after all of them finish, so
            ' the questions are complete before they are attached below.
            Parallel.ForEach(perguntas, Sub(p) p.LoadData(valoresPergunta, respostas))
            formulario.Perguntas = perguntas
            questionario.Formulario = formulario

            Return questionario

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Expects infoQuestionario to hold a serialized QuestionarioDTO whose Formulario and Perguntas
    ''' are present, otherwise the mapping below throws. The result starts as successful and is only
    ''' downgraded afterwards.
    ''' </summary>
    Public Function GravarQuestionario(infoQuestionario As String, empresa As Integer, novoQuest As Boolean) As ResultadoExecucao

        Try
            Dim responseRequest As New ResultadoExecucao With {.Sucesso = True}
            Dim questionario As QuestionarioDTO = JsonConvert.DeserializeObject(Of QuestionarioDTO)(infoQuestionario)

            ' The questionnaire identifier fills both ConstanteChave and Identificador_Quest, and
            ' the DTO user fills both the creator and the current user.
            Dim perguntasQuestionario As New QuestionarioPadrao With {
                .ConstanteChave = questionario.Identificador,
                .Identificador_Quest = questionario.Identificador,
                .NumForm_Quest = questionario.NumeroFormulario,
                .UsrCad_Quest = questionario.Usuario,
                .Novo_Quest = novoQuest,
                .Empresa = empresa,
                .DataAplica_Quest = questionario.DataAplicacao,
                .UsuarioAtual = questionario.Usuario
}

            ' The questionnaire's user is stamped as the creator of every answer in every
            ' question.
            perguntasQuestionario.Perguntas_Quest = questionario.Formulario.Perguntas.Select(Function(x) ConverterPerguntaQuestionario(x, questionario.Usuario)).ToList()

            Dim gerenciadorQuestionario As New GerQuestionario
            gerenciadorQuestionario.GravarQuestionario(perguntasQuestionario, novoQuest)

            ' Success is judged by a case-sensitive text match, so a message without the lowercase
            ' word "sucesso" marks the result as failed and is passed back as the error message.
            If Not perguntasQuestionario.MensRetorno.Contains("sucesso") Then
                responseRequest.Sucesso = False
                responseRequest.AddMensagem(perguntasQuestionario.MensRetorno)
            End If

            Return responseRequest

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#Region "Métodos Privados"

    ''' <summary>
    ''' Looks up the saved questionnaire by identifier and form number. The creator and application
    ''' date are copied only when a row was found, so a new questionnaire keeps those fields at
    ''' their defaults.
    ''' </summary>
    Private Function CarregarDadosQuestionario(formularioID As Integer, identificador As String) As QuestionarioDTO

        Try
            Dim repositorio As New Repositorio.Questionario
            repositorio.LoadByPrimaryKey(identificador, formularioID)

            Dim answers = New QuestionarioDTO With {
                    .Identificador = identificador,
                    .NumeroFormulario = formularioID
                }

            If repositorio.RowCount > 0 Then
                answers.Usuario = repositorio.UsrCad_Quest
                answers.DataAplicacao = repositorio.DataAplica_Quest
            End If

            Return answers

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The column aliases give each column the name of the FormularioDTO property it fills.
    ''' ConvertTo returns a single form object for the one form number.
    ''' </summary>
    Private Function BuscarFormularioPorID(formularioID As Integer) As FormularioDTO

        Try
            Dim repositorio As New Repositorio.Questionario
            Dim sql = $"SELECT Num_Form          AS NumeroFormulario,
                                   Descr_Form        AS TituloFormulario,
                                   AtInat_form       AS Situacao,
                                   RespObrigat_Form  AS RespostaObrigatorias
                            FROM   Formulario
                            WHERE  Num_Form = {formularioID}"
            Return repositorio.ConvertTo(Of FormularioDTO)(sql)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fetches every question of the form. There is no ORDER BY, so rows come back in whatever
    ''' order the database gives, with OrdemPergunta returned alongside.
    ''' </summary>
    Private Function ListarPerguntasFormulario(formularioID As Integer) As List(Of PerguntaDTO)

        Try
            Dim repositorio As New Repositorio.Questionario
            Dim sql = "SELECT Num_PergForm         AS NumeroPergunta,
                                   NumForm_PergForm     AS CodigoFormulario,
                                   Descr_PergForm       AS Pergunta,
                                   TipoResp_PergForm    AS TipoResposta,
                                   TipoObjeto_PergForm  AS TipoObjeto,
                                   NumColunas_PergForm  AS NumeroColunas,
                                   Ordem_PergForm       AS OrdemPergunta
                            FROM   PergFormulario
                            WHERE  NumForm_PergForm = " & formularioID

            Return repositorio.ToList(Of PerguntaDTO)(sql)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Option values for all questions of the form come back in one list, sorted by their display
    ''' order, so options keep that order wherever they are grouped per question.
    ''' </summary>
    Private Function ListarValoresPerguntasPorFormulario(formularioID As Integer) As List(Of ValorPerguntaDTO)

        Try
            Dim repositorio As New Repositorio.Questionario
            Dim sql = $"SELECT Num_ValResp             AS CodigoOpcao,
                                    NumForm_ValResp         AS CodigoFormulario,
                                    NumPerg_ValResp         AS NumeroPergunta,
                                    Resp_ValResp            AS ValorOpcao,
                                    ComObs_ValResp          AS SePossuiObservacao,
                                    Ordem_ValResp           AS OrdemOpcao,
                                    ObsObrigatorio_ValResp  AS SeObservacaoObrigatoria,
                                    Peso_ValResp            AS PesoOpcao
                             FROM   ValoresResp
                             WHERE  NumForm_ValResp = {formularioID}
                             ORDER BY
                                    Ordem_ValResp"

            Return repositorio.ToList(Of ValorPerguntaDTO)(sql)

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Answers are filtered by both form number and questionnaire identifier. A null identifier
    ''' becomes an empty string, and single quotes are doubled so the value stays inside the SQL
    ''' string literal.
    ''' </summary>
    Private Function ListarRespostasQuestionario(identificador As String, formulario As Integer) As List(Of RespostaDTO)

        Dim reposotorio As New Repositorio.Questionario
        Dim identificadorSeguro As String = If(identificador, String.Empty).Replace("'", "''")
        Dim sql As String =
                    $"SELECT NumPergForm_Resp  AS NumeroPergunta,
                                NumForm_Resp      AS CodigoFormulario,
                                IdentQuest_Resp   AS Identificador,
                                NumValResp_Resp   AS NumeroValorResposta,
                                Observ_Resp       AS Observacao,
                                Num_Resp          AS NumeroResposta,
                                Peso_Resp         AS PesoResposta
                         FROM   RespostasQuest
                         WHERE  NumForm_Resp = {formulario}
                                AND IdentQuest_Resp = '{identificadorSeguro}'"
        Return reposotorio.ToList(Of RespostaDTO)(sql)
    End Function

    ''' <summary>
    ''' Maps an API question onto the repository's Pergunta. QtdeRespostas_PergForm is the number of
    ''' answers the DTO carries, so a question sent with three answers records 3. Respostas must not
    ''' be null.
    ''' </summary>
    Private Function ConverterPerguntaQuestionario(pergunta As PerguntaDTO, usuario As String) As Pergunta

        Return New Pergunta With {
             .Descr_PergForm = pergunta.Pergunta,
             .NumColunas_PergForm = pergunta.NumeroColunas,
             .NumForm_PergForm = pergunta.CodigoFormulario,
             .Num_PergForm = pergunta.NumeroPergunta,
             .Ordem_PergForm = pergunta.OrdemPergunta,
             .TipoObjeto_PergForm = pergunta.TipoObjeto,
             .TipoResp_PergForm = pergunta.TipoResposta,
             .QtdeRespostas_PergForm = pergunta.Respostas.Count,
             .Respostas_PergForm = pergunta.Respostas.Select(Function(x) ConverterRespostaQuestionario(x, usuario)).ToList()
        }
    End Function

    ''' <summary>
    ''' Each answer is stamped with the local time of conversion and flagged as answered.
    ''' TemObservacao_Resp is True only when an observation text is non-empty.
    ''' </summary>
    Private Function ConverterRespostaQuestionario(x As RespostaDTO, usuario As String) As Resposta

        Return New Resposta With {
                    .DataCad_Resp = Date.Now,
                    .IdentQuest_Resp = x.Identificador,
                    .NumForm_Resp = x.CodigoFormulario,
                    .NumPergForm_Resp = x.NumeroPergunta,
                    .Observ_Resp = x.Observacao,
                    .Peso_Resp = x.PesoResposta,
                    .NumValResp_Resp = x.NumeroValorResposta,
                    .Num_Resp = x.NumeroResposta,
                    .TemObservacao_Resp = Not String.IsNullOrEmpty(x.Observacao),
                    .UsrCad_Resp = usuario,
                    .ItemRespondido_Resp = True
            }

    End Function

#End Region

End Class
End Namespace
