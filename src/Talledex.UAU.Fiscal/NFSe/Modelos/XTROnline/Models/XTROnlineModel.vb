' Shapes the JSON body exchanged for a service invoice: credentials, note identification, period,
' the service taker's registration and address, tax and deduction amounts, and a list of line
' items. JsonProperty attributes fix every wire name. Dates and booleans go through custom
' converters instead of Json.NET defaults. Userid and token are always mandatory. Id, nr_nota,
' nrrps and motivo_canc carry no JsonRequired, so XTROnlineContractResolver can make them
' mandatory per request. ParaSalvarArquivo turns the current model into an XTROnlineModelDTO.
Imports Newtonsoft.Json
Imports Talledex.UAU.Fiscal.NFSe.Modelos.XTROnline.Models.Converters
Namespace NFSe.Modelos.XTROnline.Models

    Public Class XTROnlineModel

        ''' <summary>
        ''' JsonRequired equals Required.Always, so reading JSON without this key raises a
        ''' JsonSerializationException. For Token, writing it while it is Nothing also raises one.
        ''' </summary>
        <JsonProperty("userid"), JsonRequired>
        Public Property Userid As Integer
        <JsonProperty("token"), JsonRequired>
        Public Property Token As String
        ''' <summary>
        ''' An unset Integer is still written as 0. Required.Always from the resolver therefore only
        ''' catches a missing "id" when reading, not an id that was never assigned.
        ''' </summary>
        <JsonProperty("id")>
        Public Property Id As Integer
        <JsonProperty("nr_nota")>
        Public Property Nr_nota As Integer
        <JsonProperty("ano")>
        Public Property Ano As Integer
        <JsonProperty("mes")>
        Public Property Mes As Integer
        ''' <summary>
        ''' Read and written through DateToStringConverter rather than Json.NET's built-in date
        ''' handling, so the wire format depends on that converter.
        ''' </summary>
        <JsonProperty("data_emissao"), JsonConverter(GetType(DateToStringConverter))>
        Public Property Data_emissao As Date
        ''' <summary>
        ''' Amounts are Decimal, so values such as 150.75 keep their exact decimal digits instead of
        ''' picking up binary floating-point rounding.
        ''' </summary>
        <JsonProperty("valor_nota")>
        Public Property Valor_nota As Decimal
        <JsonProperty("obs")>
        Public Property Obs As String
        <JsonProperty("cod_issqn")>
        Public Property Cod_issqn As Integer
        <JsonProperty("cod_cnae")>
        Public Property Cod_cnae As String
        <JsonProperty("modalidade")>
        Public Property Modalidade As Integer
        <JsonProperty("nrrps")>
        Public Property Nrrps As Integer
        <JsonProperty("nrnotasub")>
        Public Property Nrnotasub As Integer
        <JsonProperty("local")>
        Public Property Local As String
        <JsonProperty("nome_tomador")>
        Public Property Nome_tomador As String
        <JsonProperty("tinscricao")>
        Public Property Tinscricao As String
        <JsonProperty("tcnpjcpf")>
        Public Property Tcnpjcpf As String
        <JsonProperty("tlogradouro")>
        Public Property Tlogradouro As String
        <JsonProperty("tnumero")>
        Public Property Tnumero As String
        <JsonProperty("tbairro")>
        Public Property Tbairro As String
        <JsonProperty("tcidade")>
        Public Property Tcidade As String
        <JsonProperty("tuf")>
        Public Property Tuf As String
        <JsonProperty("tcep")>
        Public Property Tcep As String
        <JsonProperty("tcomplemento")>
        Public Property Tcomplemento As String
        <JsonProperty("tfone")>
        Public Property Tfone As String
        <JsonProperty("temail")>
        Public Property Temail As String
        <JsonProperty("valor_base")>
        Public Property Valor_base As Decimal
        <JsonProperty("valor_desc")>
        Public Property Valor_desc As Decimal
        <JsonProperty("valor_desci")>
        Public Property Valor_desci As Decimal
        <JsonProperty("aliquota_iss")>
        Public Property Aliquota_iss As Decimal
        <JsonProperty("valor_iss")>
        Public Property Valor_iss As Decimal
        <JsonProperty("valor_outros")>
        Public Property Valor_outros As Decimal
        <JsonProperty("valor_inss")>
        Public Property Valor_inss As Decimal
        <JsonProperty("valor_ir")>
        Public Property Valor_ir As Decimal
        <JsonProperty("valor_pis")>
        Public Property Valor_pis As Decimal
        <JsonProperty("valor_cofins")>
        Public Property Valor_cofins As Decimal
        <JsonProperty("valor_csll")>
        Public Property Valor_csll As Decimal
        <JsonProperty("valor_materiais")>
        Public Property Valor_materiais As Decimal
        <JsonProperty("codigo_obra")>
        Public Property Codigo_obra As String
        <JsonProperty("nr_art")>
        Public Property Nr_art As String
        ''' <summary>
        ''' Has no JsonRequired attribute, so whether it is mandatory is left to the resolver's
        ''' requireMotivoCanc flag.
        ''' </summary>
        <JsonProperty("motivo_canc")>
        Public Property Motivo_canc As String

        ''' <summary>
        ''' Each XTROnlineItem becomes one element of the "itens" array, in list order.
        ''' </summary>
        <JsonProperty("itens")>
        Public Property Itens As List(Of XTROnlineItem)

        ''' <summary>
        ''' Passes Me to the DTO constructor, so the DTO reflects the model's state at the moment of
        ''' the call.
        ''' </summary>
        Public Function ParaSalvarArquivo() As XTROnlineModelDTO
            Return New XTROnlineModelDTO(Me)
        End Function
    End Class

    ''' <summary>
    ''' One line of the note, with its sequence number, description, total value and a taxable flag.
    ''' </summary>
    Public Class XTROnlineItem

        <JsonProperty("item")>
        Public Property Item As Integer
        <JsonProperty("descricao")>
        Public Property Descricao As String
        <JsonProperty("valor_total")>
        Public Property Valor_total As Decimal
        ''' <summary>
        ''' Tributavel goes through BoolToStringConverter instead of being written as a JSON true or
        ''' false literal.
        ''' </summary>
        <JsonProperty("tributavel"), JsonConverter(GetType(BoolToStringConverter))>
        Public Property Tributavel As Boolean

    End Class


End Namespace
