' JSON body that EnviarEvento posts; its one property is written as
' pedidoRegistroEventoXmlGZipB64.
Imports Newtonsoft.Json

Namespace NFSe.Modelos.Nacional.Models
    Class EnviarEventoRequestBody

        <JsonProperty("pedidoRegistroEventoXmlGZipB64")>
        Public Property PedidoRegistroEventoXmlGZipB64 As String

    End Class
End Namespace
