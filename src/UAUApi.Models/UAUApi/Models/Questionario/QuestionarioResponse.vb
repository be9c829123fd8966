' These response models hold a questionnaire and its questions. QuestionarioPadrao carries the
' header data: number, dates, user, title, identifier, validation and saved flags. It holds its
' questions in Perguntas_Quest. Each Pergunta keeps its position, answer type, object type, column
' count and answers.
Namespace UAUApi.Models.Questionario
Public Class Pergunta
    Public Property Num_PergForm As Short
    Public Property NumForm_PergForm As Short
    Public Property Descr_PergForm As String
    Public Property TipoResp_PergForm As Byte
    Public Property TipoObjeto_PergForm As Byte
    Public Property NumColunas_PergForm As Byte
    Public Property Ordem_PergForm As Short
    ''' <summary>
    ''' Nothing here ties this count to the length of Respostas_PergForm. Keep the two consistent
    ''' when filling them.
    ''' </summary>
    Public Property QtdeRespostas_PergForm As Integer
    ''' <summary>
    ''' Starts as an empty array, so a question built without answers never has a null list.
    ''' </summary>
    Public Property Respostas_PergForm As Resposta() = {}
End Class
Public Class QuestionarioPadrao
    Public Property NumForm_Quest As Short
    Public Property DataCad_Quest As DateTime
    Public Property UsrCad_Quest As String
    Public Property Identificador_Quest As String
    Public Property DataAplica_Quest As DateTime
    Public Property Novo_Quest As Boolean
    Public Property TituloFormulario_Quest As String
    Public Property Titulo_Quest As String
    Public Property MensRetorno As String
    Public Property QuestionarioValidado As Boolean
    Public Property UsuarioAtual As String
    ''' <summary>
    ''' Starts as an empty list, so questions can be added without first creating the list.
    ''' </summary>
    Public Property Perguntas_Quest As List(Of Pergunta) = New List(Of Pergunta)
    Public Property ConstanteChave As String
    Public Property Empresa As String
    Public Property questionarioGravado As Boolean
End Class
End Namespace
