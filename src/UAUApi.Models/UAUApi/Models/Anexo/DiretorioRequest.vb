' Carries a Caminho string and an Origem held as a Byte, so it only accepts 0 to 255.
Namespace UAUApi.Models.Anexo

    Public Class DiretorioRequest
        Public Property Caminho As String
        Public Property Origem As Byte
    End Class

End Namespace
