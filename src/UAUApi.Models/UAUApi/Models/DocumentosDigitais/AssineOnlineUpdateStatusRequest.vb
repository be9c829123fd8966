' Carries a workflow id with its previous and current status codes, all plain integers.
Namespace UAUApi.Models.DocumentosDigitais
    Public Class AssineOnlineUpdateStatusRequest

        Public Property idworkflow As Integer
        Public Property lastStatus As Integer
        Public Property actualStatus As Integer

    End Class
End Namespace
