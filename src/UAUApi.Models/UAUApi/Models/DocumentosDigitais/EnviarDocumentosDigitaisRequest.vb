' Request to send documents, pairing required lists of people and documents with an optional
' message and a system code.
Imports System.ComponentModel.DataAnnotations

Namespace UAUApi.Models.DocumentosDigitais
    Public Class EnviarDocumentosDigitaisRequest

        Public Sub New()
            ' Starts the message as an empty string, so it is not Nothing unless a caller sets it
            ' so.
            Mensagem = String.Empty
        End Sub
        <Required>
        Public Property ListaDePessoas As List(Of PessoasEvelopeRequest)
        <Required>
        Public Property ListaDeDocumentos As List(Of DocumentoEnvelopeRequest)

        Public Property Mensagem As String
        <Required>
        Public Property CodigoDoSistema As Integer

    End Class
End Namespace
