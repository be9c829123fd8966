' Groups the values used to look up a questionnaire identifier, all strings except NumeroFVS, an
' Integer that defaults to 0 when unset.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.FVS

    Public Class RetornaIdentificadorQuestRequest

        Public Property Usuario As String
        Public Property CodServ As String
        Public Property CodEmpresa As String
        Public Property CodObra As String
        Public Property CodContrato As String
        Public Property CodAcompanhamento As String
        Public Property QuestionarioSelecionado As String
        Public Property NumeroFVS As Integer

    End Class

End Namespace
