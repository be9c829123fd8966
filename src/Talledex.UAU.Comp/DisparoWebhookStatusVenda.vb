''' <summary>
''' Holds what one "status_venda" send needs, so the send can run on its own task.
''' </summary>
Public Class DisparoWebhookStatusVenda

    Public clientCore As Talledex.UAU.Interfaces.Infra.Webhook.IWebhookServicesClientCore
    Public dtVenda As System.Data.DataTable

    Public Sub ChamarClientCoreWebhookPS()
        clientCore.Emitir("status_venda", dtVenda)
    End Sub

End Class
