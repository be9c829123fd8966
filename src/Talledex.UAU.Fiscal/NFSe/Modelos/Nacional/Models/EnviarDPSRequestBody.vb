' JSON body for EnviarDPS; its one property is written under the lower-camel name dpsXmlGZipB64.
Imports Newtonsoft.Json

Namespace NFSe.Modelos.Nacional.Models
    Class EnviarDPSRequestBody

        <JsonProperty("dpsXmlGZipB64")>
        Public Property DpsXmlGZipB64 As String

    End Class
End Namespace
