' E-mail payload types: DadosEmail carries the sender, recipient and blind-copy lists, subject,
' body, integer-coded options and an attachment as raw bytes, while EmailDestinatario describes
' each address.
Namespace UAUApi.Models.PedidoCompra

    Public Class DadosEmail

        Public Property selectedRemetente As EmailDestinatario
        ''' <summary>
        ''' Both lists start as Nothing, so callers must assign a list before adding recipients.
        ''' </summary>
        Public Property selectedDestinatarios As List(Of EmailDestinatario)
        Public Property AssuntoEmail As String
        Public Property CorpoEmail As String
        Public Property ConfirmacaoLeitura As Integer
        Public Property ConfirmacaoEntrega As Integer
        Public Property AdicionarCopiaOculta As Integer
        Public Property selectedCopiaOculta As List(Of EmailDestinatario)
        Public Property AnexoNoCorpoEmail As Integer
        Public Property FormatoAnexo As Integer
        Public Property NomeAnexo As String
        Public Property RelComVinculos As Integer
        Public Property RetornoEmail As String
        ''' <summary>
        ''' Holds the attachment content as a byte array and stays Nothing until one is assigned.
        ''' </summary>
        Public Property AnexoByteArray As Byte()

    End Class

    Public Class EmailDestinatario

        Public Property nome As String
        Public Property email As String
        Public Property identificador As String
        Public Property tipo As String

    End Class
End Namespace
