''' <summary>
''' Plain data holder with three string properties: login, senha and login_ad.
''' </summary>
Public Class AuthCacheModel
    Public Property login() As String
    Public Property senha() As String
    Public Property login_ad() As String
End Class
