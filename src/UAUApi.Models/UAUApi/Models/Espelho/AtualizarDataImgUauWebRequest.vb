' Identifier triple for a request; empresa is a Short, so values above 32767 cannot bind.
Namespace UAUApi.Models.Espelho
    Public Class AtualizarDataImgUauWebRequest
        Public Property empresa As Short
        Public Property num_produto As Integer
        Public Property num_espelho As Integer
    End Class
End Namespace
