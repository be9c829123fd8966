' Unvalidated request shapes: an empresa and obra pair, and a single empresaObra string.
Namespace UAUApi.Models.Obras
    Public Class ObrasRequest
        Public Property empresa As Short
        Public Property obra As String
    End Class

    Public Class MesesAbertosPorObraRequest
        Public Property empresaObra As String
    End Class

End Namespace
