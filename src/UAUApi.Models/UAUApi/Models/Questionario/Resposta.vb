' One answer to a questionnaire question: its text, whether it takes and holds a note, which form
' and question it belongs to, the answer value, and who registered it and when. Every member is a
' plain property that keeps its type's default until set.
Namespace UAUApi.Models.Questionario
Public Class Resposta
    Public Property Descricao_Resp As String
    Public Property TemObservacao_Resp As Boolean
    Public Property ItemRespondido_Resp As Boolean
    Public Property IndiceControleObservacao_Resp As Integer
    ''' <summary>
    ''' Form and question numbers are Int16, matching num_form in the other questionnaire requests.
    ''' </summary>
    Public Property NumPergForm_Resp As Int16
    Public Property NumForm_Resp As Int16
    Public Property Observ_Resp As String
    Public Property IdentQuest_Resp As String
    Public Property NumValResp_Resp As Integer
    Public Property UsrCad_Resp As String
    Public Property DataCad_Resp As DateTime
    Public Property Num_Resp As Integer
End Class
End Namespace
