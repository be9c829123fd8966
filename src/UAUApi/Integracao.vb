' Action filter attribute with only an empty constructor and no overridden hooks.
Imports System.Web.Http
Imports System.Web.Http.Filters

Public Class Integracao
    Inherits ActionFilterAttribute

    Public Sub New()
    End Sub

End Class
