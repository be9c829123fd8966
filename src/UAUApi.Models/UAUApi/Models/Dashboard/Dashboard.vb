' Request bodies for dashboard calls, each a bare property holder; CarregarDadosDashboardRequest
' pairs num_dash with numdash_modelo.
Namespace UAUApi.Models.Dashboard

    Public Class ConsultarDashboardPorNumeroDoDashboardRequest

        Public Property num_dash As Integer

    End Class

    Public Class ExecutarQueryDashboardRequest

        Public Property query As String

    End Class

    Public Class CarregarDadosDashboardRequest

        Public Property num_dash As Integer
        Public Property numdash_modelo As Integer

    End Class


End Namespace
