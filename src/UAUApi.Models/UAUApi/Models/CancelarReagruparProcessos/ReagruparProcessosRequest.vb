' Holds two string payloads and a date-time for a process regrouping request.
Namespace UAUApi.Models.CancelarReagruparProcessos


    Public Class ReagruparProcessosRequest


        Public Property dados_processos As String
        Public Property dados_parcelas As String
        Public Property data_entrega As DateTime

    End Class

End Namespace
