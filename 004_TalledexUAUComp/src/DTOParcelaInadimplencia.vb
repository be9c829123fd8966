''' <summary>
''' Instalment row carrying credit-bureau registration fields; not serialized with JsonProperty, so
''' property names are the member names.
''' </summary>
Public Class DTOParcelaInadimplencia

    Public Property Acao As String

    Public Property ValorPago As Double

    Public Property Empresa_prc As Integer
    Public Property Obra_Prc As String
    Public Property NumVend_prc As Integer
    Public Property Cliente_CVen As Integer
    Public Property Cod_pes As Integer
    Public Property Nome_pes As String
    Public Property Data_Prc() As Date
    Public Property Valor_Prc() As Double
    Public Property Tipo_Prc() As String
    Public Property NumParc_Prc() As Integer
    Public Property NumParcGer_Prc() As Integer
    Public Property Desc_emp As String
    Public Property Descr_obr As String
    Public Property DataCad_spc As Date
    Public Property UsrCad_spc As String
    ''' <summary>
    ''' Narrow types: Short, SByte (-128 to 127) and Byte (0 to 255); wider values overflow on
    ''' assignment.
    ''' </summary>
    Public Property EnviadoPara_spc() As Short
    ''' <summary>
    ''' Date is not nullable, so an unset date holds Date.MinValue rather than Nothing.
    ''' </summary>
    Public Property DataBaixa_spc() As Date
    Public Property UsrBaixa_spc As String
    Public Property DataInclusao_spc() As Date
    Public Property UsrInclusao_spc As String
    Public Property Data_Ven() As Date
    Public Property Num_spc() As Integer
    Public Property Status_spc() As SByte
    Public Property StatusCobranca_Ven As String
    Public Property Tipo_CVen() As Integer
    Public Property NovoIdContrato_spc() As Byte
    Public Property DiasDeAtraso As Integer
    Public Property ChaveOrdenar As String
    Public Property RegraUtilizada As Integer

End Class
