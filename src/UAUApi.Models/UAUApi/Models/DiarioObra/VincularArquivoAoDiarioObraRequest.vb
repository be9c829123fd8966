' Carries raw bytes in arquivo alongside nome_arquivo, an Integer num_diario and usuario, all
' within one request object.
Namespace UAUApi.Models.DiarioObra
Public Class VincularArquivoAoDiarioObraRequest
    Public Property arquivo() As Byte()
    Public Property nome_arquivo() As String
    Public Property num_diario() As Integer
    Public Property usuario() As String
End Class
End Namespace
