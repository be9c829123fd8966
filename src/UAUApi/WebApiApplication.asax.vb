' Configures Web API and FluentValidation at startup, then stores each request's client IP on the
' logging object. The IP is the last X-Forwarded-For entry, or the connection's remote address
' when that header is missing or empty.
Imports System.Web.Http
Imports FluentValidation.WebApi

Public Class WebApiApplication
    Inherits System.Web.HttpApplication

    Protected Sub Application_Start()
        GlobalConfiguration.Configure(AddressOf WebApiConfig.Register)
        FluentValidationModelValidatorProvider.Configure(Web.Http.GlobalConfiguration.Configuration)
    End Sub

    Sub Application_BeginRequest(sender As Object, e As EventArgs)
        LoggingHandler.LoggingController().ipCliente = GetIPAddress()
    End Sub

    Private Shared Function GetIPAddress() As String
        Dim context As System.Web.HttpContext = System.Web.HttpContext.Current
        Dim sIPAddress As String = context.Request.ServerVariables("HTTP_X_FORWARDED_FOR")

        If String.IsNullOrEmpty(sIPAddress) Then
            Return context.Request.ServerVariables("REMOTE_ADDR")
        Else
            Dim ipArray As String() = sIPAddress.Split(New [Char]() {","c})
            Try
                Return ipArray(ipArray.Length - 1)
            Catch ex As Exception
                Return ipArray(0)
            End Try
        End If
    End Function
End Class
