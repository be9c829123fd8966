''' <summary>
''' Holds what one project ("obra") webhook send needs, so the send can run on its own task.
''' Evento names the subscription, "insert_obra" or "update_obra" as the caller sets it.
''' </summary>
Public Class WebhookClasses

    Public ServicesClientCore As Talledex.UAU.Interfaces.Infra.Webhook.IWebhookServicesClientCore
    Public LinhaObra As System.Data.DataTable
    Public Evento As String

    Public Sub ComecarInvocarBelterioDesenvolvimentoWebhook()
        ServicesClientCore.Emitir(Evento, LinhaObra)
    End Sub

End Class
