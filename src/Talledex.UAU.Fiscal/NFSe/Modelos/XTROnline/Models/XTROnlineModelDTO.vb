' Builds the JSON request body for the XTROnline webservice from an XTROnlineModel. The copying
' constructor transfers the invoice, tomador, tax value and item fields one to one. Userid and
' Token are set to a fixed value and are never read from the model, so the credentials sent are
' whatever is assigned to those two properties before serialization. Newtonsoft.Json writes each
' property under the lower-case name given in its JsonProperty attribute.
Imports Newtonsoft.Json

Namespace NFSe.Modelos.XTROnline.Models
''' <summary>
''' DTO para envio ao WebService. Token é SENSÍVEL - não loggar.
''' </summary>
Public Class XTROnlineModelDTO
    ''' <summary>
    ''' Leaves every field at its default: Userid and Token keep the initializer value, numbers are
    ''' 0, and strings and Itens are Nothing.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' If modelo is Nothing, a NullReferenceException is thrown at the first model access, after
    ''' Userid and Token have already been assigned.
    ''' </summary>
    Public Sub New(modelo As XTROnlineModel)
        ' Repeats the property initializers explicitly; nothing is read from the model for these
        ' two fields.
        Userid = "****"
        Token = "****"

        Id = modelo.Id
        Nr_nota = modelo.Nr_nota
        Ano = modelo.Ano
        Mes = modelo.Mes
        Data_emissao = modelo.Data_emissao
        Valor_nota = modelo.Valor_nota
        Obs = modelo.Obs
        Cod_issqn = modelo.Cod_issqn
        Cod_cnae = modelo.Cod_cnae
        Modalidade = modelo.Modalidade
        Nrrps = modelo.Nrrps
        Nrnotasub = modelo.Nrnotasub
        Local = modelo.Local
        Nome_tomador = modelo.Nome_tomador
        Tinscricao = modelo.Tinscricao
        Tcnpjcpf = modelo.Tcnpjcpf
        Tlogradouro = modelo.Tlogradouro
        Tnumero = modelo.Tnumero
        Tbairro = modelo.Tbairro
        Tcidade = modelo.Tcidade
        Tuf = modelo.Tuf
        Tcep = modelo.Tcep
        Tcomplemento = modelo.Tcomplemento
        Tfone = modelo.Tfone
        Temail = modelo.Temail
        Valor_base = modelo.Valor_base
        Valor_desc = modelo.Valor_desc
        Valor_desci = modelo.Valor_desci
        Aliquota_iss = modelo.Aliquota_iss
        Valor_iss = modelo.Valor_iss
        Valor_outros = modelo.Valor_outros
        Valor_inss = modelo.Valor_inss
        Valor_ir = modelo.Valor_ir
        Valor_pis = modelo.Valor_pis
        Valor_cofins = modelo.Valor_cofins
        Valor_csll = modelo.Valor_csll
        Valor_materiais = modelo.Valor_materiais
        Codigo_obra = modelo.Codigo_obra
        Nr_art = modelo.Nr_art
        Motivo_canc = modelo.Motivo_canc
        ' Copies the list reference, not its contents, so items later added to or changed in the
        ' model's list also appear when the DTO is serialized.
        Itens = modelo.Itens
    End Sub
    ''' <summary>
    ''' Userid and Token are serialized as they stand; unless the account's values are assigned
    ''' after construction, the initializer value is what gets sent.
    ''' </summary>
    <JsonProperty("userid")>
    Public Property Userid As String = "****"

    <JsonProperty("token")>
    Public Property Token As String = "****"

    <JsonProperty("id")>
    Public Property Id As Integer

    <JsonProperty("nr_nota")>
    Public Property Nr_nota As Integer

    <JsonProperty("ano")>
    Public Property Ano As Integer

    <JsonProperty("mes")>
    Public Property Mes As Integer

    ''' <summary>
    ''' The date is written through DateToStringConverter instead of Newtonsoft's default date
    ''' format, so that converter defines the wire format.
    ''' </summary>
    <JsonProperty("data_emissao")>
    <JsonConverter(GetType(Converters.DateToStringConverter))>
    Public Property Data_emissao As Date

    ''' <summary>
    ''' Monetary and rate fields are Decimal, so they serialize as exact decimal numbers with no
    ''' binary floating-point rounding.
    ''' </summary>
    <JsonProperty("valor_nota")>
    Public Property Valor_nota As Decimal

    <JsonProperty("obs")>
    Public Property Obs As String

    <JsonProperty("cod_issqn")>
    Public Property Cod_issqn As Integer

    ''' <summary>
    ''' Cod_issqn is numeric, but Cod_cnae is a string, so CNAE codes keep any leading zeros or
    ''' punctuation.
    ''' </summary>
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

    ''' <summary>
    ''' The T-prefixed fields are all strings, so document numbers, CEP and phone keep leading zeros
    ''' and formatting exactly as the model holds them.
    ''' </summary>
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

    <JsonProperty("motivo_canc")>
    Public Property Motivo_canc As String

    ''' <summary>
    ''' With Newtonsoft's default settings, an Itens value of Nothing is written as JSON null rather
    ''' than omitted.
    ''' </summary>
    <JsonProperty("itens")>
    Public Property Itens As List(Of XTROnlineItem)
End Class
End Namespace
