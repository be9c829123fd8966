' EnviarEventoRequestResponse takes the JSON reply to an event request, with the event XML and any
' errors. EnviarEventoRequestResponseDTO is its XML form, which leaves out empty parts.
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Enum
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Models
Imports Talledex.UAU.Fiscal.NFSe.Modelos.Nacional.Models.JsonConverters
Imports Newtonsoft.Json

Namespace NFSe.Modelos.Nacional.Models
    Class EnviarEventoRequestResponse
        Public Property TipoAmbiente As TipoAmbienteTransmissao
        Public Property VersaoAplicativo As String
        Public Property DataHoraProcessamento As DateTime
        Public Property EventoXmlGZipB64 As String

        ''' <summary>
        ''' Singular in name but a collection: the converter wraps one error object into a list and
        ''' keeps an array as it is.
        ''' </summary>
        <JsonConverter(GetType(SingleOrArrayConverter))>
        Public Property Erro As IEnumerable(Of MensagemItem)
    End Class

    <Xml.Serialization.XmlRoot("EnviarEventoRequestResponse")>
    Public Class EnviarEventoRequestResponseDTO
        ''' <summary>
        ''' Situacao has no ShouldSerialize method, so it is written in every output, unlike the two
        ''' members below.
        ''' </summary>
        Public Property Situacao As StatusProcessamento
        Public Property CodigoEvento As String
        <Xml.Serialization.XmlArray("ListaMensagemRetorno")>
        <Xml.Serialization.XmlArrayItem("MensagemRetorno")>
        Public Property ListaMensagemRetorno As List(Of MensagemRetornoDTO)

        Public Function ShouldSerializeListaMensagemRetorno() As Boolean
            Return ListaMensagemRetorno IsNot Nothing AndAlso ListaMensagemRetorno.Count > 0
        End Function

        ''' <summary>
        ''' Drops the CodigoEvento element when the value is Nothing or an empty string.
        ''' </summary>
        Public Function ShouldSerializeCodigoEvento() As Boolean
            Return Not String.IsNullOrEmpty(CodigoEvento)
        End Function

    End Class
End Namespace
