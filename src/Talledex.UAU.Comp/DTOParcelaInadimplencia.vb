''' <summary>
''' Holds one instalment record as plain read-write properties. The parameterless constructor leaves
''' every value at its type default for callers to fill, while the second constructor copies an
''' IParcelaEmAtrasoDTO and turns its nullable dates into plain Date values. That copy never sets
''' EnviadoPara_spc, DataInclusao_spc, UsrInclusao_spc or StatusCobranca_Ven, so they keep their
''' defaults until assigned.
''' </summary>
Public Class DTOParcelaInadimplencia

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Copies the instalment the inadimplência service returned, field by field as
    ''' InadimplenciaProxy does; usuario stands for UsrCad_spc when the instalment brings none.
    ''' </summary>
    Public Sub New(usuario As String, parcela As Talledex.UAU.Dal.Interfaces.Dto.IParcelaEmAtrasoDTO)
        Me.Acao = parcela.Acao
        Me.ValorPago = parcela.ValorPago
        Me.Empresa_prc = parcela.Empresa_prc
        Me.Obra_Prc = parcela.Obra_Prc
        Me.NumVend_prc = parcela.NumVend_prc
        Me.Cliente_CVen = parcela.Cliente_CVen
        ' Cod_pes is filled from Cliente_CVen as well, so right after the copy both properties
        ' hold the same number.
        Me.Cod_pes = parcela.Cliente_CVen
        Me.Nome_pes = parcela.Nome_pes
        Me.Data_Prc = parcela.Data_Prc
        Me.Valor_Prc = parcela.Valor_Prc
        Me.Tipo_Prc = parcela.Tipo_Prc
        Me.NumParc_Prc = parcela.NumParc_Prc
        Me.NumParcGer_Prc = parcela.NumParcGer_Prc
        Me.Descr_obr = parcela.Descr_obr
        Me.Desc_emp = parcela.Desc_emp
        Me.Data_Ven = parcela.Data_Ven
        Me.Tipo_CVen = parcela.Tipo_Cven
        Me.DiasDeAtraso = parcela.DiasDeAtraso
        ' ChaveOrdenar receives the source's Chave value under a different name.
        Me.ChaveOrdenar = parcela.Chave
        Me.RegraUtilizada = parcela.RegraUtilizada
        ' When the source date is Nothing the property keeps Date's default of 1 January 0001, so
        ' readers cannot tell a missing date from that value; DataBaixa_spc below works the same
        ' way.
        If parcela.DataCad_spc.HasValue Then Me.DataCad_spc = parcela.DataCad_spc.Value
        Me.UsrCad_spc = If(parcela.UsrCad_spc, usuario)
        If parcela.DataBaixa_spc.HasValue Then Me.DataBaixa_spc = parcela.DataBaixa_spc.Value
        Me.UsrBaixa_spc = parcela.UsrBaixa_spc
        Me.Status_spc = parcela.Status_spc
        Me.Num_spc = parcela.Num_spc
        Me.NovoIdContrato_spc = parcela.NovoIdContrato_spc
    End Sub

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
    Public Property EnviadoPara_spc() As Short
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
