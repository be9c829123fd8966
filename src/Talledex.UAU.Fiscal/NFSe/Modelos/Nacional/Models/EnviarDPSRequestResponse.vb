' EnviarDPSRequestResponse receives the JSON reply that EnviarDPS deserializes.
' EnviarDPSRequestResponseDTO is an XML form whose lists are written only when they have content.
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Enum
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Models
Imports System.Xml.Serialization
Imports Newtonsoft.Json
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Models.JsonConverters

Namespace NFSe.Modelos.Nacional.Models

    Class EnviarDPSRequestResponse
        Public Property TipoAmbiente As TipoAmbienteTransmissao
        Public Property VersaoAplicativo As String
        Public Property DataHoraProcessamento As DateTime
        Public Property IdDps As String
        Public Property ChaveAcesso As String
        Public Property NfseXmlGZipB64 As String

        ''' <summary>
        ''' SingleOrArrayConverter lets Alertas and Erros accept either a JSON array or one bare
        ''' object, which becomes a one-item list; a JSON null leaves Nothing.
        ''' </summary>
        <JsonConverter(GetType(SingleOrArrayConverter))>
        Public Property Alertas As IEnumerable(Of MensagemItem)

        <JsonConverter(GetType(SingleOrArrayConverter))>
        Public Property Erros As IEnumerable(Of MensagemItem)

    End Class


    <XmlRoot("EnviarDPSRequestResponse")>
    Public Class EnviarDPSRequestResponseDTO
        <XmlArray("ListaMensagemRetorno")>
        <XmlArrayItem("MensagemRetorno")>
        Public Property ListaMensagemRetorno As List(Of MensagemRetornoDTO)

        <XmlArray("ListaNfse")>
        <XmlArrayItem("CompNfse")>
        Public Property ListaNfse As List(Of NfseDTO)

        ''' <summary>
        ''' XmlSerializer finds ShouldSerialize plus the property name by convention. Returning
        ''' False for Nothing or for a zero count drops the ListaMensagemRetorno element instead of
        ''' writing it empty.
        ''' </summary>
        Public Function ShouldSerializeListaMensagemRetorno() As Boolean
            Return ListaMensagemRetorno IsNot Nothing AndAlso ListaMensagemRetorno.Count > 0
        End Function

        Public Function ShouldSerializeListaNfse() As Boolean
            Return ListaNfse IsNot Nothing AndAlso ListaNfse.Count > 0
        End Function
    End Class


End Namespace
