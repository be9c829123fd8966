Imports System.Linq
Imports Talledex.UAU.Repositorio

Namespace Questionarios
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class QuestionarioPadrao
    Inherits QuestionarioInfo

    Public Property Novo_Quest As Boolean
    Public Property TituloFormulario_Quest As String
    Public Property Titulo_Quest As String
    Public Property MensRetorno As String
    Public Property QuestionarioValidado As Boolean
    Public Property UsuarioAtual As String
    Public Property Perguntas_Quest As List(Of Pergunta)
    Public Property ConstanteChave As String
    Public Property Empresa As String
    Public Property questionarioGravado As Boolean

    Public Sub New()
    End Sub

    Public Sub New(ByVal numForm As Short, ByVal identQuest As String, ByVal tituloFormulario As String, ByVal titulo As String, ByVal usuarioCadastro As String, ByVal dataCadastro As DateTime, ByVal dataAplicacao As DateTime, ByVal perguntasQuest As List(Of Pergunta), ByVal usuarioAtualInformado As String, ByVal constChave As String, ByVal emp As String)
        ' Only this constructor marks the questionnaire as new. The parameterless one leaves
        ' Novo_Quest False and Perguntas_Quest Nothing.
        Novo_Quest = True
        NumForm_Quest = numForm
        Identificador_Quest = identQuest
        TituloFormulario_Quest = tituloFormulario
        Titulo_Quest = titulo
        UsrCad_Quest = usuarioCadastro
        DataCad_Quest = dataCadastro
        DataAplica_Quest = dataAplicacao
        Perguntas_Quest = perguntasQuest
        UsuarioAtual = usuarioAtualInformado
        ConstanteChave = constChave
        Empresa = emp
    End Sub

    ''' <summary>
    ''' Função para retornar uma array com a lista de perguntas
    ''' </summary>
    ''' <returns>devolve uma array com a lista de pergunta</returns>
    Function ObterArrayPergunta() As Pergunta()
        Try
            ' Returns Nothing, not an empty array, when there is no question list.
            ObterArrayPergunta = Nothing

            If Perguntas_Quest IsNot Nothing Then
                Return Perguntas_Quest.ToArray()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável para somar o peso de todas as perguntas dentro de um formulário
    ''' Caso o peso seja zero o formulário não será considerado um questionário.
    ''' </summary>
    Function SomarPesoPerguntaPorFormulario() As Double
        Try
            Dim listaR As New List(Of Resposta)
            Dim valor As Double = 0.0

            If Perguntas_Quest IsNot Nothing Then
                For Each item In Perguntas_Quest
                    ' A question whose Respostas_PergForm is Nothing adds no answers and
                    ' counts as zero.
                    If item.Respostas_PergForm IsNot Nothing Then
                        listaR.AddRange(item.Respostas_PergForm)
                    End If
                Next

                If listaR.Count > 0 Then
                    ' Sums answer weights across all questions. Two questions with answers
                    ' weighing 1 and 2, and 3, give 6. The result is 0 with no questions or no
                    ' answers.
                    valor = (From listR In listaR Select listR).Sum(Function(x) x.Peso_Resp)
                End If
            End If

            Return valor

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Método responsável por verificar se o questionários contém peso para cada resposta.
    ''' </summary>
    Function VerificarQuestionarioComPesoRespostas() As Boolean
        Try
            Dim listaR As New List(Of Resposta)
            Dim listaRespostaComPeso As New List(Of Resposta)

            Dim valido As Boolean = False

            ' Unlike SomarPesoPerguntaPorFormulario, Perguntas_Quest is not checked for Nothing, so
            ' a questionnaire without a question list throws NullReferenceException here.
            For Each item In Perguntas_Quest
                If item.Respostas_PergForm IsNot Nothing Then
                    listaR.AddRange(item.Respostas_PergForm)
                End If
            Next

            If listaR.Count > 0 Then
                ' Valid as soon as one answer has a non-zero weight, including a negative one.
                listaRespostaComPeso.AddRange(From listR In listaR Where listR.Peso_Resp <> 0 Select listR)

                If listaRespostaComPeso.Count > 0 Then
                    valido = True
                End If
            End If

            Return valido
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class

End Namespace
