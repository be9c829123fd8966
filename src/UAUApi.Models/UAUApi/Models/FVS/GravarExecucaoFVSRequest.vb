' Carries one FVS execution together with a list of questionnaire strings to record.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.FVS

    Public Class GravarExecucaoFVSRequest

        Public Property Execucao As ExecucaoFVS
        Public Property Questionarios As List(Of String)

    End Class

End Namespace
