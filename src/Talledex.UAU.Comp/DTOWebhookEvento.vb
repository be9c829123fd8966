''' <summary>
''' DTO representando um registro da junção entre webhooks e eventos
''' DTO representing a record from the join between webhooks and events
''' </summary>
Friend Class DTOWebhookEvento
    Implements Interfaces.Infra.Webhook.IDTOWebhook
    ''' <summary>
    ''' Each property implements the IDTOWebhook member of the same name, so renaming or retyping
    ''' one requires the interface to change too. Because the class is Friend, other assemblies
    ''' reach these values only through IDTOWebhook.
    ''' </summary>
    Public Property Codigo_whook As Integer Implements Interfaces.Infra.Webhook.IDTOWebhook.Codigo_whook
    Public Property Nome_whook As String Implements Interfaces.Infra.Webhook.IDTOWebhook.Nome_whook
    Public Property Url_whook As String Implements Interfaces.Infra.Webhook.IDTOWebhook.Url_whook
    Public Property Hmacsecret_whook As String Implements Interfaces.Infra.Webhook.IDTOWebhook.Hmacsecret_whook
    Public Property DataCriacao_whook As Date Implements Interfaces.Infra.Webhook.IDTOWebhook.DataCriacao_whook
    Public Property UsuarioCriacao_whook As String Implements Interfaces.Infra.Webhook.IDTOWebhook.UsuarioCriacao_whook
    ''' <summary>
    ''' Date? lets it stay Nothing, unlike DataCriacao_whook, which always holds a Date.
    ''' </summary>
    Public Property DataAlteracao_whook As Date? Implements Interfaces.Infra.Webhook.IDTOWebhook.DataAlteracao_whook
    Public Property UsuarioAlteracao_whook As String Implements Interfaces.Infra.Webhook.IDTOWebhook.UsuarioAlteracao_whook
    Public Property CodigoEvento_whook As Integer Implements Interfaces.Infra.Webhook.IDTOWebhook.CodigoEvento_whook
    ''' <summary>
    ''' The _ewk members hold the event side of the joined record.
    ''' </summary>
    Public Property Evento_ewk As String Implements Interfaces.Infra.Webhook.IDTOWebhook.Evento_ewk
    Public Property Descricao_ewk As String Implements Interfaces.Infra.Webhook.IDTOWebhook.Descricao_ewk
End Class
