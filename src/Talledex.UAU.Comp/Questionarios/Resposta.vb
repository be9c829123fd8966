' Holds one answer option of a questionnaire question. The persisted fields, including the weight
' that QuestionarioPadrao sums, are set through the base RespostasQuestInfo constructor. This
' class adds the description, the observation flag, the answered flag and an observation control
' index.
Imports Talledex.UAU.Repositorio

Namespace Questionarios
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class Resposta
    Inherits RespostasQuestInfo

    Public Property Descricao_Resp As String
    Public Property TemObservacao_Resp As Boolean
    Public Property ItemRespondido_Resp As Boolean
    Public Property IndiceControleObservacao_Resp As Integer

    Public Sub New()
    End Sub

    Public Sub New(ByVal numeroValResp As Integer, ByVal numForm As Short, ByVal numPerg As Short, ByVal identQuest As String, ByVal descricao As String, ByVal temObservacao As Boolean, ByVal itemRespondido As Boolean, ByVal observacao As String, ByVal indiceControleObs As Integer, ByVal usuario As String, ByVal dataCadastro As DateTime, ByVal numeroUltimaResposta As Integer, ByVal pesoResposta As Double)
        ' The arguments go to the base constructor by position, and its order differs from this
        ' one's: the question number comes before the form number, and the observation text comes
        ' third. Reordering either list silently mixes up the fields.
        MyBase.New(numPerg, numForm, observacao, identQuest, numeroValResp, usuario, dataCadastro, numeroUltimaResposta, pesoResposta)
        Descricao_Resp = descricao
        TemObservacao_Resp = temObservacao
        ItemRespondido_Resp = itemRespondido
        IndiceControleObservacao_Resp = indiceControleObs
    End Sub

End Class
End Namespace
