' Carries one justificativa string shared by all entries of the Medicoes list.
Namespace UAUApi.Models.Medicao
    Public Class DesaprovarMedicoesContratoRequest
        Public Property Medicoes As List(Of MedicaoRequest)
        Public Property justificativa As String
    End Class
End Namespace
