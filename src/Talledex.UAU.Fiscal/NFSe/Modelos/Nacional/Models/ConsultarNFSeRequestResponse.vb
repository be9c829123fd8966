' Holds two shapes for an NFS-e lookup. ConsultarNFSeRequestResponse takes the API reply, with one
' Erro item and the note in NfseXmlGZipB64. ConsultarNFSeRequestResponseDTO is the XML-rooted form
' that carries a situation, return messages and notes.
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Models
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Enum
Imports System.Xml.Serialization

Namespace NFSe.Modelos.Nacional.Models
    Class ConsultarNFSeRequestResponse

        ''' <summary>
        ''' A plain Int32 here, while the DPS and event replies type the same field as
        ''' TipoAmbienteTransmissao.
        ''' </summary>
        Public Property TipoAmbiente As Int32
        Public Property VersaoAplicativo As String
        Public Property DataHoraProcessamento As DateTime
        Public Property ChaveAcesso As String
        Public Property NfseXmlGZipB64 As String
        Public Property Erro As MensagemItem

    End Class


    <XmlRoot("ConsultarNFSeRequestResponse")>
    Public Class ConsultarNFSeRequestResponseDTO
        Public Property Situacao As StatusProcessamento
        Public Property ListaMensagemRetorno As List(Of MensagemRetornoDTO)
        Public Property ListaNfse As List(Of NfseDTO)

    End Class
End Namespace
