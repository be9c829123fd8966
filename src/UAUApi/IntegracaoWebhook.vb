' Declares no members, so it behaves exactly like the base ActionFilterAttribute.
Imports System.Web.Http.Filters

Public Class IntegracaoWebhook
    Inherits ActionFilterAttribute

End Class
