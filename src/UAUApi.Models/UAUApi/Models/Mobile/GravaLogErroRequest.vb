Namespace UAUApi.Models.Mobile
''' <summary>
''' Error log sent by the mobile app to Mobile/GravaLogErro.
''' </summary>
Public Class GravaLogErroRequest
    Public Property descricao As String
    Public Property classe As String
    Public Property metodo As String
    Public Property os As String
    Public Property aplicativo As String
    Public Property versao As String
    Public Property atividade As String
End Class
End Namespace
