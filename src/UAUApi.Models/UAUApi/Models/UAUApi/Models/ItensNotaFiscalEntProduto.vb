' Holds one item line of an incoming invoice as a plain property bag with no logic. Every member
' is a read-write auto-property, and nothing here is computed, validated or cross-checked. Nothing
' depends on the order in which properties are set. Each total, base and tax amount keeps exactly
' the value the caller assigns, so keeping the figures consistent is the job of the code that
' fills or reads the object.
Namespace UAUApi.Models.UAUApi.Models


Public Class ItensNotaFiscalEntProduto

    ''' <summary>
    ''' The empty constructor leaves every property at its type default: zero for numeric members,
    ''' False for CreditaIPI and Nothing for strings. An instance can therefore be created first and
    ''' filled afterwards.
    ''' </summary>
    Public Sub New()
    End Sub
    Public Property Empresa As Short
    Public Property NumeroProduto As String
    Public Property Numero As Integer
    Public Property NumItem As String
    Public Property DescricaoProduto As String
    Public Property Unidade As String
    Public Property Quantidade As Decimal
    Public Property ValorUnitario As Decimal
    Public Property PorcentagemDescricaoProduto As Decimal
    ''' <summary>
    ''' ValorTotalProduto is not derived from Quantidade and ValorUnitario: with Quantidade 3 and
    ''' ValorUnitario 10 it still reads 0 until assigned, and no discount percentage is applied to
    ''' it either.
    ''' </summary>
    Public Property ValorTotalProduto As Decimal
    Public Property PorcentagemIPI As Decimal
    Public Property ValorIPI As Decimal
    ''' <summary>
    ''' IPIIncideICMS is a Byte rather than a Boolean, so it can hold any value from 0 to 255, and
    ''' nothing in the class limits which of those values are stored.
    ''' </summary>
    Public Property IPIIncideICMS As Byte
    Public Property PorcentagemICMS As Decimal
    Public Property PorcentagemReducao As Decimal
    Public Property ValorBaseICMS As Decimal
    Public Property ValorICMSProduto As Decimal
    Public Property SituacaoTributaria As String
    Public Property ClassificacaoFiscal As String
    Public Property ValorOutras As Decimal
    Public Property ValorIsenta As Decimal
    Public Property NCM As String
    Public Property CFOP As String
    Public Property CreditaIPI As Boolean
    Public Property PorcentagemReducaoIPI As Decimal
    Public Property ValorBaseIPI As Decimal
    Public Property ValorOutrasIPI As Decimal
    Public Property ValorIsentaIPI As Decimal
    Public Property ValorFrete As Decimal
    Public Property ValorSeguro As Decimal
    Public Property ValorDespesaAcesso As Decimal
    Public Property ValorDesconto As Decimal
    Public Property ValorBaseICMSFrete As Decimal
    Public Property ValorICMSFrete As Decimal
    Public Property ValorOutrasFrete As Decimal
    Public Property ValorIsentaFrete As Decimal
    Public Property ValorBaseICMSSeguro As Decimal
    Public Property ValorICMSSeguro As Decimal
    Public Property ValorOutrasSeguro As Decimal
    Public Property ValorIsentaSeguro As Decimal
    Public Property ValorBaseICMSDespesaAcesso As Decimal
    Public Property ValorICMSDespesaAcesso As Decimal
    Public Property ValorOutrasDespesaAcesso As Decimal
    Public Property ValorIsentaDespesaAcesso As Decimal
    Public Property ValorBaseICMSSub As Decimal
    Public Property ValorICMSSub As Decimal
    Public Property PorcentagemICMSSub As Decimal
    Public Property Tipo As String
    ''' <summary>
    ''' NumSTPis and NumSTIcms are Integer while STCofins is a String, so code that maps these
    ''' fields must convert each one according to its own type.
    ''' </summary>
    Public Property NumSTPis As Integer
    Public Property STCofins As String
    Public Property NumSTIcms As Integer
    ''' <summary>
    ''' The ValTot totals from here on are Double, while the per-item amounts above are Decimal.
    ''' Moving values between the two needs a conversion, which may round.
    ''' </summary>
    Public Property ValTotBaseICMS As Double
    Public Property ValTotICMS As Double
    Public Property ValTotOutras As Double
    Public Property ValTotIsenta As Double
    Public Property CodigoEAN As String

    ''' <summary>
    ''' This Byte code and the ones below accept any value from 0 to 255 without any check.
    ''' </summary>
    Public Property ModalidadeBaseICMS_infep As Byte
    Public Property ModalidadeBaseICMSSub_infep As Byte
    Public Property PorcMargemICMSSub_infep As Double
    Public Property PorcReducICMSSub_infep As Double
    Public Property StIPI_infep As String
    Public Property MotivoDesoneracaoICMS_infep As Byte
    Public Property CodNatOper_infep As String
    Public Property NumSTIpi_infep As Integer
    Public Property NumeroAPI As Short
    Public Property CEST As String
    Public Property NumCSOSN As Integer
    Public Property CSOSN As String
    Public Property OrigemProduto As Byte
    Public Property PorcentagemCreditoSimplesNacional As Double
    Public Property ValorCreditoSimplesNacional As Double

    ' Base e Valor de IPI sobre Frete / Seguro / Despesas de Acesso
    Public Property ValorBaseIPIFrete As Double
    ''' <summary>
    ''' These freight, insurance and access-expense IPI amounts are not added into ValorTotalIPI or
    ''' the other totals further down, because each total is stored on its own.
    ''' </summary>
    Public Property ValorIPIFrete As Double
    Public Property ValorOutrasIPIFrete As Double
    Public Property ValorIsentaIPIFrete As Double

    Public Property ValorBaseIPISeguro As Double
    Public Property ValorIPISeguro As Double
    Public Property ValorOutrasIPISeguro As Double
    Public Property ValorIsentaIPISeguro As Double

    Public Property ValorBaseIPIDespesaAcesso As Double
    Public Property ValorIPIDespesaAcesso As Double
    Public Property ValorOutrasIPIDespesasAcesso As Double
    Public Property ValorIsentaIPIDespesaAcesso As Double

    ' Totais de IPI
    Public Property ValorTotalBaseIPI As Double
    Public Property ValorTotalIPI As Double
    Public Property ValorTotalOutrasIPI As Double
    Public Property ValorTotalIsentaIPI As Double

    ' Plano de Contas Contabil
    Public Property NumMscPlc As Short
    ''' <summary>
    ''' NumMscPlc, AnoPlc and ContaPlc are kept exactly as given, with no account lookup and no year
    ''' check.
    ''' </summary>
    Public Property AnoPlc As Short
    Public Property ContaPlc As String

    ''' <summary>
    ''' The CBS and IBS percentages and amounts are independent Doubles. ValCBS_infep is not
    ''' calculated from ValBaseCBSIBS_infep and PorcCBS_infep: a base of 100 with a rate of 0.9
    ''' still leaves ValCBS_infep at 0 until it is assigned.
    ''' </summary>
    Public Property STCBS_infep As String
    Public Property ClassTribCBS_infep As String
    Public Property PorcentReducaoCBS_infep As Double
    Public Property PorcentReducaoIBS_infep As Double
    Public Property PorcCBS_infep As Double
    Public Property PorcCBSEfetiva_infep As Double
    Public Property PorcIBSUF_infep As Double
    Public Property PorcIBSUFEfetiva_infep As Double
    Public Property PorcIBSMunicipio_infep As Double
    Public Property PorcIBSMunicipioEfetiva_infep As Double
    Public Property ValBaseCBSIBS_infep As Double
    Public Property ValCBS_infep As Double
    Public Property ValIBSUF_infep As Double
    Public Property ValIBSMunicipio_infep As Double

End Class

End Namespace
