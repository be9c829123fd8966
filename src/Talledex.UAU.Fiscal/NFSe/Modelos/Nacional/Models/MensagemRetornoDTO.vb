Namespace NFSe.Modelos.Nacional.Models
    ''' <summary>
    ''' One message of a national NFS-e reply, as written into the ListaMensagemRetorno of the DTOs.
    ''' </summary>
    Public Class MensagemRetornoDTO
        Public Property Codigo As String
        Public Property Descricao As String
        Public Property Correcao As String
        Public Property Identificador As Integer
    End Class
End Namespace
