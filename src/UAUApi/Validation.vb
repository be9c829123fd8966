' Action filter that, before the action runs, sets the response to ResponseHandler's bad-request
' message when model binding left ModelState invalid, which keeps the action from running.
Imports System.Web.Http.Controllers
Imports System.Web.Http.Filters
Public Class Validation
    Inherits ActionFilterAttribute

    Public Overrides Sub OnActionExecuting(ActionContext As HttpActionContext)
        Try
            If Not ActionContext.ModelState.IsValid Then
                ActionContext.Response = ResponseHandler.BadRequest(ActionContext.ModelState).Message
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
