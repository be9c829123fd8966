''' <summary>
''' Holds an Empresa/Obra pair plus UsrCadastro and DtCadastro, serialized by Newtonsoft.Json under
''' identical JSON names.
''' </summary>
Public Class DTOEmpreendimentoOperador
    <Newtonsoft.Json.JsonProperty("Empresa")>
    Public Property Empresa As String
    <Newtonsoft.Json.JsonProperty("Obra")>
    Public Property Obra As String
    <Newtonsoft.Json.JsonProperty("UsrCadastro")>
    Public Property UsrCadastro As String
    <Newtonsoft.Json.JsonProperty("DtCadastro")>
    Public Property DtCadastro As DateTime

End Class
