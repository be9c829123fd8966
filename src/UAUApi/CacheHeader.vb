' Action filter that, after the action runs, marks each non-null response as publicly cacheable
' for 60 seconds with must-revalidate.
Imports System.Net.Http.Headers
Imports System.Web.Http.Filters
Public Class CacheHeader
    Inherits ActionFilterAttribute

    Public Overrides Sub OnActionExecuted(actionExecutedContext As HttpActionExecutedContext)
        ' Response is Nothing when the action threw.
        If actionExecutedContext.Response IsNot Nothing Then
            actionExecutedContext.Response.Headers.CacheControl = New CacheControlHeaderValue() With
            {
                .MaxAge = TimeSpan.FromSeconds(60),
                .MustRevalidate = True,
                .[Public] = True
            }
        End If
    End Sub
End Class
