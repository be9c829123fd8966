' Holds two public string fields, Status and DetalheStatus, not properties.
Namespace UAUApi.Models
    Public Class StatusCalculoContasReceberCalc
        Public Status As String
        Public DetalheStatus As String
    End Class
End Namespace
