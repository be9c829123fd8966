' Request payload pairing raw file bytes and a file name with a terreno code and user.
Namespace UAUApi.Models.Terreno
Public Class VincularArquivoAoTerrenoRequest
    Public Property arquivo As Byte()
    Public Property nome_arquivo As String
    Public Property codigo_terreno As String
    Public Property usuario As String
End Class
End Namespace
