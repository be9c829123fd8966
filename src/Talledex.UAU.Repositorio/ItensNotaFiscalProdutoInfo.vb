' Carries one product line of a fiscal invoice as typed values with no behavior of its own. A
' caller fills it in one of two ways. It can use the parameterless constructor and then assign
' properties one at a time, or it can pass every settable value to the long constructor, which
' pushes each argument through the same Overridable setter a caller would use. Each property reads
' and writes one protected field directly, so the fields are the only state and a set value reads
' back exactly as written. Values backed by Nullable fields must be written before they are read,
' and the eight ICMS and IPI totals can only be filled through their protected fields. ColumnNames
' hands out a column-name object that each instance builds once and then reuses.
Imports System


''' <summary>
''' Holds one product line of a fiscal invoice as plain fields and properties. Nothing here
''' computes, validates or cross-checks the tax figures, so every base, rate and amount is exactly
''' what the caller stored. AutoDual makes COM build a dual interface from the public members in
''' declaration order. Adding, removing or reordering properties therefore changes the interface
''' layout that early-bound COM clients were built against.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensNotaFiscalProdutoInfo
	Inherits Talledex.UAU.DAL.Info

    ''' <summary>
    ''' The fields are Protected, so derived classes can write them directly and skip the
    ''' Overridable setters. That is also the only way to put a Nullable field back to Nothing,
    ''' because every property setter takes a non-nullable type.
    ''' </summary>
    Protected _Empresa_infp As Int16
    ''' <summary>
    ''' Int32, unlike the Int16 fields on either side, so this holds values up to 2147483647;
    ''' copying it into an Int16 target throws OverflowException once it passes 32767.
    ''' </summary>
    Protected _NumNf_infp As Int32
    Protected _Num_infp As Int16
    ''' <summary>
    ''' String fields start at Nothing and take whatever the caller gives, with no trimming,
    ''' padding, length limit or format check; a value such as " 123" keeps its leading space.
    ''' </summary>
    Protected _NumProd_infp As String
    Protected _DescrProd_infp As String
    Protected _Unid_infp As String
    ''' <summary>
    ''' Qtde_infp, ValUnit_infp and ValTotProd_infp are three independent fields: storing 3 and 10.5
    ''' in the first two leaves ValTotProd_infp at whatever was stored, 0 after the parameterless
    ''' constructor, rather than 31.5.
    ''' </summary>
    Protected _Qtde_infp As Double
    Protected _ValUnit_infp As Double
    ''' <summary>
    ''' Percentage fields such as this one carry no range check, so negative values or values above
    ''' 100 are stored and returned unchanged.
    ''' </summary>
    Protected _PorcDescProd_infp As Double
    ''' <summary>
    ''' Amounts are held as Double, a binary floating-point type, so sums of cent values can drift.
    ''' For example, 0.1 + 0.2 gives 0.30000000000000004. Comparing a stored total with the sum of
    ''' its parts needs rounding or a tolerance.
    ''' </summary>
    Protected _ValTotProd_infp As Double
    ''' <summary>
    ''' ValIpi_infp is not derived from PorcIPI_Infp, or from PorcReducIPI_infp and ValBaseIPI_infp,
    ''' which are declared further down; all of them hold only what was written.
    ''' </summary>
    Protected _PorcIPI_Infp As Double
    Protected _ValIpi_infp As Double
    ''' <summary>
    ''' Byte is unsigned, so this field holds 0 to 255 only; it is a number, not a Boolean, and any
    ''' value in that range is accepted.
    ''' </summary>
    Protected _IpiIncideICMS_infp As Byte
    Protected _PorcICMS_Infp As Double
    Protected _PorcReduc_Infp As Double
    ''' <summary>
    ''' ValBaseIcms_Infp is not derived from ValTotProd_infp, PorcReduc_Infp or the Frete, Seguro
    ''' and DespAcess values, so a caller that changes any of those must set this base again itself.
    ''' </summary>
    Protected _ValBaseIcms_Infp As Double
    ''' <summary>
    ''' ValIcmsProd_infp is not computed from ValBaseIcms_Infp and PorcICMS_Infp; the stored amount
    ''' can disagree with them and nothing here notices.
    ''' </summary>
    Protected _ValIcmsProd_infp As Double
    Protected _St_infp As String
    Protected _ClassFisc_infp As String
    ''' <summary>
    ''' ValOutras_infp and ValIsenta_infp are kept apart from the base, and nothing checks that the
    ''' base, Outras and Isenta values together add up to any product total.
    ''' </summary>
    Protected _ValOutras_infp As Double
    Protected _ValIsenta_infp As Double
    Protected _NCM_infp As String
    Protected _ExTIPI_infp As String
    Protected _CFOP_infp As String
    ''' <summary>
    ''' Nullable fields start as Nothing, and their getters read .Value without checking HasValue.
    ''' Reading IVA_infp, or any other Nullable-backed property, before it has been given a value
    ''' throws InvalidOperationException.
    ''' </summary>
    Protected _IVA_infp As Nullable(Of Double)
    ''' <summary>
    ''' A plain Boolean, not Nullable, so after the parameterless constructor it reads False, and
    ''' that cannot be told apart from a False that was set on purpose.
    ''' </summary>
    Protected _DebitaIPI_infp As Boolean
    Protected _PorcReducIPI_infp As Double
    Protected _ValBaseIPI_infp As Double
    Protected _ValOutrasIPI_infp As Double
    Protected _ValIsentaIPI_infp As Double
    ''' <summary>
    ''' ValFrete_infp, ValSeguro_infp, ValDespAcess_infp and ValDesconto_infp stand alone; the
    ''' per-group ICMS and IPI values below are not split out from them by this class.
    ''' </summary>
    Protected _ValFrete_infp As Double
    Protected _ValSeguro_infp As Double
    Protected _ValDespAcess_infp As Double
    Protected _ValDesconto_infp As Double
    ''' <summary>
    ''' Each of the Frete, Seguro and DespAcess groups repeats four ICMS values in the order
    ''' ValBase, ValICMS, ValOutras, ValIsenta; the IPI copies of the same pattern come later, after
    ''' the Simples Nacional values.
    ''' </summary>
    Protected _ValBaseICMSFrete_infp As Double
    Protected _ValICMSFrete_infp As Double
    Protected _ValOutrasFrete_infp As Double
    Protected _ValIsentaFrete_infp As Double
    Protected _ValBaseICMSSeguro_infp As Double
    Protected _ValICMSSeguro_infp As Double
    Protected _ValOutrasSeguro_infp As Double
    Protected _ValIsentaSeguro_infp As Double
    Protected _ValBaseICMSDespAcess_infp As Double
    Protected _ValICMSDespAcess_infp As Double
    Protected _ValOutrasDespAcess_infp As Double
    Protected _ValIsentaDespAcess_infp As Double
    ''' <summary>
    ''' The Sub values keep their own base, amount and rate, apart from ValBaseIcms_Infp and
    ''' PorcICMS_Infp, so a change to one set leaves the other as it was.
    ''' </summary>
    Protected _ValBaseICMSSub_infp As Double
    Protected _ValICMSSub_infp As Double
    Protected _PorcICMSSub_infp As Double
    Protected _Tipo_infp As String
    ''' <summary>
    ''' NumSTPis_infp is a Nullable number while STPis_infp further down is a String; the two are
    ''' set separately and nothing keeps them matching. NumSTCofins_infp and STCofins_infp,
    ''' NumCSOSN_infp and CSOSN_infp, and the CBS code pairs follow the same split.
    ''' </summary>
    Protected _NumSTPis_infp As Nullable(Of Int32)
    Protected _NumSTCofins_infp As Nullable(Of Int32)
    ''' <summary>
    ''' The Pis and Cofins debit values are plain Doubles even though their NumST codes above are
    ''' Nullable, so before any set these read 0 while the codes throw.
    ''' </summary>
    Protected _ValBasePisDebito_infp As Double
    Protected _PorcPisDebito_infp As Double
    Protected _ValPisDebito_infp As Double
    Protected _ValBaseCofinsDebito_infp As Double
    Protected _PorcCofinsDebito_infp As Double
    Protected _ValCofinsDebito_infp As Double
    ''' <summary>
    ''' No digit, length or check-digit test is applied; any text, including Nothing, is kept as
    ''' given.
    ''' </summary>
    Protected _CodigoEAN_infp As String
    ''' <summary>
    ''' Nullable(Of Byte): before any set it holds Nothing and the getter throws, and after a set it
    ''' holds 0 to 255, so a stored 0 here is a real value, unlike the 0 a plain Byte field starts
    ''' with.
    ''' </summary>
    Protected _ModalidadeBaseICMS_infp As Nullable(Of Byte)
    Protected _ModalidadeBaseICMSSub_infp As Nullable(Of Byte)
    ''' <summary>
    ''' PorcMargemICMSSub_infp and PorcReducICMSSub_infp are declared apart from the other ICMSSub
    ''' fields, and the full constructor expects them right after ModalidadeBaseICMSSub_infp, not
    ''' next to PorcICMSSub_infp.
    ''' </summary>
    Protected _PorcMargemICMSSub_infp As Double
    Protected _PorcReducICMSSub_infp As Double
    Protected _StIPI_infp As String
    ''' <summary>
    ''' MotivoDesoneracaoICMS_infp is Nullable and throws until set, while ValCMSDesonerado_infp
    ''' further down is a plain Double that reads 0; the class does not tie one to the other.
    ''' </summary>
    Protected _MotivoDesoneracaoICMS_infp As Nullable(Of Byte)
    Protected _STPis_infp As String
    Protected _STCofins_infp As String
    Protected _NumSTIcms_infp As Nullable(Of Int32)
    ''' <summary>
    ''' The four ICMS totals declared here are exposed only through read-only properties, and
    ''' neither constructor assigns them. Only code that can reach the protected field can give them
    ''' a value, and reading any of them throws until that happens.
    ''' </summary>
    Protected _ValTotBaseICMS_infp As Nullable(Of Double)
    Protected _ValTotICMS_infp As Nullable(Of Double)
    Protected _ValTotOutras_infp As Nullable(Of Double)
    Protected _ValTotIsenta_infp As Nullable(Of Double)
    ''' <summary>
    ''' CodNatOper_infp follows the four ICMS totals in field order but comes straight after
    ''' NumSTIcms_infp in the constructor's parameter list, because the totals take no parameters.
    ''' </summary>
    Protected _CodNatOper_infp As String
    Protected _NumSTIpi_infp As Nullable(Of Int32)
    Protected _NumApi_infp As Nullable(Of Int16)
    Protected _CEST_infp As String
    Protected _NumCSOSN_infp As Nullable(Of Int32)
    Protected _CSOSN_infp As String
    Protected _OrigemProduto_infp As Nullable(Of Byte)
    ''' <summary>
    ''' PorcCreditoSimplesNacional_infp and ValCreditoSimplesNacional_infp are independent plain
    ''' Doubles; nothing here applies the rate to any base.
    ''' </summary>
    Protected _PorcCreditoSimplesNacional_infp As Double
    Protected _ValCreditoSimplesNacional_infp As Double
    ''' <summary>
    ''' The IPI copies for Frete, Seguro and DespAcess mirror the ICMS ones declared earlier, four
    ''' values per group in the same ValBase, Val, ValOutras, ValIsenta order, with no link between
    ''' an ICMS value and its IPI counterpart.
    ''' </summary>
    Protected _ValBaseIPIFrete_infp As Double
    Protected _ValIPIFrete_infp As Double
    Protected _ValOutrasIPIFrete_infp As Double
    Protected _ValIsentaIPIFrete_infp As Double
    Protected _ValBaseIPISeguro_infp As Double
    Protected _ValIPISeguro_infp As Double
    Protected _ValOutrasIPISeguro_infp As Double
    Protected _ValIsentaIPISeguro_infp As Double
    Protected _ValBaseIPIDespAcess_infp As Double
    Protected _ValIPIDespAcess_infp As Double
    Protected _ValOutrasIPIDespAcess_infp As Double
    Protected _ValIsentaIPIDespAcess_infp As Double
    ''' <summary>
    ''' These four IPI totals follow the same rule as the ICMS totals: read-only, left at Nothing by
    ''' both constructors, and throwing on read until something with access to the protected field
    ''' assigns it.
    ''' </summary>
    Protected _ValTotBaseIPI_infp As Nullable(Of Double)
    Protected _ValTotIPI_infp As Nullable(Of Double)
    Protected _ValTotOutrasIPI_infp As Nullable(Of Double)
    Protected _ValTotIsentaIPI_infp As Nullable(Of Double)
    ''' <summary>
    ''' NumMscPlc_infp and AnoPlc_infp are Nullable Int16 values while ContaPlc_infp is a String;
    ''' the three are stored independently and none is checked against the others.
    ''' </summary>
    Protected _NumMscPlc_infp As Nullable(Of Int16)
    Protected _AnoPlc_infp As Nullable(Of Int16)
    Protected _ContaPlc_infp As String
    ''' <summary>
    ''' The Inter, UFDest and Diferido rates and amounts are plain Doubles, so before a set they
    ''' read 0, which cannot be told apart from a stored 0.
    ''' </summary>
    Protected _PorcICMSInter_infp As Double
    Protected _PorcICMSUFDest_infp As Double
    Protected _ValBaseICMSUFDest_infp As Double
    Protected _ValICMSUFDest_infp As Double
    Protected _PorcICMSDiferido_infp As Double
    Protected _ValICMSDiferido_infp As Double
    Protected _CodigoTbfi_infp As String
    Protected _ValCMSDesonerado_infp As Double
    Protected _STCBS_infp As String
    Protected _NumSTCBS_infp As Nullable(Of Int32)
    Protected _ClassTribCBS_infp As String
    Protected _NumCTCBS_infp As Nullable(Of Int32)
    ''' <summary>
    ''' Each CBS and IBS rate comes as a nominal field and an Efetiva field, and the PorcentReducao
    ''' values are stored separately; nothing derives the Efetiva rate from the other two, so after
    ''' the parameterless constructor all of them read 0.
    ''' </summary>
    Protected _PorcCBS_infp As Double
    Protected _PorcCBSEfetiva_infp As Double
    Protected _PorcIBSUF_infp As Double
    Protected _PorcIBSUFEfetiva_infp As Double
    Protected _PorcIBSMunicipio_infp As Double
    Protected _PorcIBSMunicipioEfetiva_infp As Double
    ''' <summary>
    ''' ValBaseCBSIBS_infp is the only base field in this group, next to three separate amount
    ''' fields that each hold whatever the caller supplies.
    ''' </summary>
    Protected _ValBaseCBSIBS_infp As Double
    Protected _ValCBS_infp As Double
    Protected _ValIBSUF_infp As Double
    Protected _ValIBSMunicipio_infp As Double
    Protected _PorcentReducaoCBS_infp As Double
    Protected _PorcentReducaoIBS_infp As Double
    ''' <summary>
    ''' The Reg fields repeat the CBS and IBS codes, rates and amounts as a second set, without
    ''' Efetiva rates, reductions or a base of their own; writing one set never changes the other.
    ''' </summary>
    Protected _STCBSReg_infp As String
    Protected _NumSTCBSReg_infp As Nullable(Of Int32)
    Protected _ClassTribCBSReg_infp As String
    Protected _NumCTCBSReg_infp As Nullable(Of Int32)
    Protected _PorcCBSReg_infp As Double
    Protected _PorcIBSUFReg_infp As Double
    Protected _PorcIBSMunicipioReg_infp As Double
    Protected _ValCBSReg_infp As Double
    Protected _ValIBSUFReg_infp As Double
    Protected _ValIBSMunicipioReg_infp As Double

    ''' <summary>
    ''' The parameterless constructor leaves Strings at Nothing (not an empty string), numbers at 0,
    ''' Booleans at False and every Nullable field at Nothing. Set a Nullable-backed property before
    ''' reading it.
    ''' </summary>
    Public Sub New()
    End Sub
    
   ''' <summary>
   ''' Arguments are matched by position only, and most of them are Double or String. Two swapped
   ''' arguments of the same type still compile and silently land under the wrong names, so every
   ''' call site must follow this exact order. Each Nullable-backed value is taken as a plain value,
   ''' so after this constructor all of those fields hold a value (0 when the caller has nothing to
   ''' give), except the eight totals, which are not parameters at all.
   ''' </summary>
   Public Sub New(		ByVal Empresa_infp As Int16,		ByVal NumNf_infp As Int32,		ByVal Num_infp As Int16,		ByVal NumProd_infp As String,		ByVal DescrProd_infp As String,		ByVal Unid_infp As String,		ByVal Qtde_infp As Double,		ByVal ValUnit_infp As Double,		ByVal PorcDescProd_infp As Double,		ByVal ValTotProd_infp As Double,		ByVal PorcIPI_Infp As Double,		ByVal ValIpi_infp As Double,		ByVal IpiIncideICMS_infp As Byte,		ByVal PorcICMS_Infp As Double,		ByVal PorcReduc_Infp As Double,		ByVal ValBaseIcms_Infp As Double,		ByVal ValIcmsProd_infp As Double,		ByVal St_infp As String,		ByVal ClassFisc_infp As String,		ByVal ValOutras_infp As Double,		ByVal ValIsenta_infp As Double,		ByVal NCM_infp As String,		ByVal ExTIPI_infp As String,		ByVal CFOP_infp As String,		ByVal IVA_infp As Double,		ByVal DebitaIPI_infp As Boolean,		ByVal PorcReducIPI_infp As Double,		ByVal ValBaseIPI_infp As Double,		ByVal ValOutrasIPI_infp As Double,		ByVal ValIsentaIPI_infp As Double,		ByVal ValFrete_infp As Double,		ByVal ValSeguro_infp As Double,		ByVal ValDespAcess_infp As Double,		ByVal ValDesconto_infp As Double,		ByVal ValBaseICMSFrete_infp As Double,		ByVal ValICMSFrete_infp As Double,		ByVal ValOutrasFrete_infp As Double,		ByVal ValIsentaFrete_infp As Double,		ByVal ValBaseICMSSeguro_infp As Double,		ByVal ValICMSSeguro_infp As Double,		ByVal ValOutrasSeguro_infp As Double,		ByVal ValIsentaSeguro_infp As Double,		ByVal ValBaseICMSDespAcess_infp As Double,		ByVal ValICMSDespAcess_infp As Double,		ByVal ValOutrasDespAcess_infp As Double,		ByVal ValIsentaDespAcess_infp As Double,		ByVal ValBaseICMSSub_infp As Double,		ByVal ValICMSSub_infp As Double,		ByVal PorcICMSSub_infp As Double,		ByVal Tipo_infp As String,		ByVal NumSTPis_infp As Int32,		ByVal NumSTCofins_infp As Int32,		ByVal ValBasePisDebito_infp As Double,		ByVal PorcPisDebito_infp As Double,		ByVal ValPisDebito_infp As Double,		ByVal ValBaseCofinsDebito_infp As Double,		ByVal PorcCofinsDebito_infp As Double,		ByVal ValCofinsDebito_infp As Double,		ByVal CodigoEAN_infp As String,		ByVal ModalidadeBaseICMS_infp As Byte,		ByVal ModalidadeBaseICMSSub_infp As Byte,		ByVal PorcMargemICMSSub_infp As Double,		ByVal PorcReducICMSSub_infp As Double,		ByVal StIPI_infp As String,		ByVal MotivoDesoneracaoICMS_infp As Byte,		ByVal STPis_infp As String,		ByVal STCofins_infp As String,		ByVal NumSTIcms_infp As Int32,		ByVal CodNatOper_infp As String,		ByVal NumSTIpi_infp As Int32,		ByVal NumApi_infp As Int16,		ByVal CEST_infp As String,		ByVal NumCSOSN_infp As Int32,		ByVal CSOSN_infp As String,		ByVal OrigemProduto_infp As Byte,		ByVal PorcCreditoSimplesNacional_infp As Double,		ByVal ValCreditoSimplesNacional_infp As Double,		ByVal ValBaseIPIFrete_infp As Double,		ByVal ValIPIFrete_infp As Double,		ByVal ValOutrasIPIFrete_infp As Double,		ByVal ValIsentaIPIFrete_infp As Double,		ByVal ValBaseIPISeguro_infp As Double,		ByVal ValIPISeguro_infp As Double,		ByVal ValOutrasIPISeguro_infp As Double,		ByVal ValIsentaIPISeguro_infp As Double,		ByVal ValBaseIPIDespAcess_infp As Double,		ByVal ValIPIDespAcess_infp As Double,		ByVal ValOutrasIPIDespAcess_infp As Double,		ByVal ValIsentaIPIDespAcess_infp As Double,		ByVal NumMscPlc_infp As Int16,		ByVal AnoPlc_infp As Int16,		ByVal ContaPlc_infp As String,		ByVal PorcICMSInter_infp As Double,		ByVal PorcICMSUFDest_infp As Double,		ByVal ValBaseICMSUFDest_infp As Double,		ByVal ValICMSUFDest_infp As Double,		ByVal PorcICMSDiferido_infp As Double,		ByVal ValICMSDiferido_infp As Double,		ByVal CodigoTbfi_infp As String,		ByVal ValCMSDesonerado_infp As Double,		ByVal STCBS_infp As String,		ByVal NumSTCBS_infp As Int32,		ByVal ClassTribCBS_infp As String,		ByVal NumCTCBS_infp As Int32,		ByVal PorcCBS_infp As Double,		ByVal PorcCBSEfetiva_infp As Double,		ByVal PorcIBSUF_infp As Double,		ByVal PorcIBSUFEfetiva_infp As Double,		ByVal PorcIBSMunicipio_infp As Double,		ByVal PorcIBSMunicipioEfetiva_infp As Double,		ByVal ValBaseCBSIBS_infp As Double,		ByVal ValCBS_infp As Double,		ByVal ValIBSUF_infp As Double,		ByVal ValIBSMunicipio_infp As Double,		ByVal PorcentReducaoCBS_infp As Double,		ByVal PorcentReducaoIBS_infp As Double,		ByVal STCBSReg_infp As String,		ByVal NumSTCBSReg_infp As Int32,		ByVal ClassTribCBSReg_infp As String,		ByVal NumCTCBSReg_infp As Int32,		ByVal PorcCBSReg_infp As Double,		ByVal PorcIBSUFReg_infp As Double,		ByVal PorcIBSMunicipioReg_infp As Double,		ByVal ValCBSReg_infp As Double,		ByVal ValIBSUFReg_infp As Double,		ByVal ValIBSMunicipioReg_infp As Double)
 ' Every assignment here goes through an Overridable property, not straight to the field. A
 ' derived class that overrides a setter has that override run inside this constructor, before its
 ' own field initializers and constructor body have run.
 Me.Empresa_infp = Empresa_infp
 ' Assignments run top to bottom, so an overridden setter that reads another property sees the
 ' values assigned above it and defaults for those below. For example, an override of
 ' ValTotProd_infp's setter can read Qtde_infp, but reading NumSTPis_infp there would throw
 ' because that field is still Nothing.
 Me.NumNf_infp = NumNf_infp
 Me.Num_infp = Num_infp
 ' A Nothing argument for any String parameter is stored as Nothing; the constructor does not swap
 ' it for an empty string.
 Me.NumProd_infp = NumProd_infp
 Me.DescrProd_infp = DescrProd_infp
 Me.Unid_infp = Unid_infp
 Me.Qtde_infp = Qtde_infp
 Me.ValUnit_infp = ValUnit_infp
 Me.PorcDescProd_infp = PorcDescProd_infp
 Me.ValTotProd_infp = ValTotProd_infp
 Me.PorcIPI_Infp = PorcIPI_Infp
 Me.ValIpi_infp = ValIpi_infp
 ' A wider value passed for this Byte parameter must convert at the call site, so 256 or -1 fails
 ' there, at compile time or with OverflowException, before the constructor body starts.
 Me.IpiIncideICMS_infp = IpiIncideICMS_infp
 Me.PorcICMS_Infp = PorcICMS_Infp
 Me.PorcReduc_Infp = PorcReduc_Infp
 Me.ValBaseIcms_Infp = ValBaseIcms_Infp
 Me.ValIcmsProd_infp = ValIcmsProd_infp
 Me.St_infp = St_infp
 Me.ClassFisc_infp = ClassFisc_infp
 Me.ValOutras_infp = ValOutras_infp
 Me.ValIsenta_infp = ValIsenta_infp
 Me.NCM_infp = NCM_infp
 Me.ExTIPI_infp = ExTIPI_infp
 Me.CFOP_infp = CFOP_infp
 ' From this line on, IVA_infp always has a value. A caller with no IVA figure still stores 0,
 ' which reads the same as a real zero.
 Me.IVA_infp = IVA_infp
 Me.DebitaIPI_infp = DebitaIPI_infp
 Me.PorcReducIPI_infp = PorcReducIPI_infp
 Me.ValBaseIPI_infp = ValBaseIPI_infp
 Me.ValOutrasIPI_infp = ValOutrasIPI_infp
 Me.ValIsentaIPI_infp = ValIsentaIPI_infp
 Me.ValFrete_infp = ValFrete_infp
 Me.ValSeguro_infp = ValSeguro_infp
 Me.ValDespAcess_infp = ValDespAcess_infp
 Me.ValDesconto_infp = ValDesconto_infp
 Me.ValBaseICMSFrete_infp = ValBaseICMSFrete_infp
 Me.ValICMSFrete_infp = ValICMSFrete_infp
 Me.ValOutrasFrete_infp = ValOutrasFrete_infp
 Me.ValIsentaFrete_infp = ValIsentaFrete_infp
 Me.ValBaseICMSSeguro_infp = ValBaseICMSSeguro_infp
 Me.ValICMSSeguro_infp = ValICMSSeguro_infp
 Me.ValOutrasSeguro_infp = ValOutrasSeguro_infp
 Me.ValIsentaSeguro_infp = ValIsentaSeguro_infp
 Me.ValBaseICMSDespAcess_infp = ValBaseICMSDespAcess_infp
 Me.ValICMSDespAcess_infp = ValICMSDespAcess_infp
 Me.ValOutrasDespAcess_infp = ValOutrasDespAcess_infp
 Me.ValIsentaDespAcess_infp = ValIsentaDespAcess_infp
 Me.ValBaseICMSSub_infp = ValBaseICMSSub_infp
 Me.ValICMSSub_infp = ValICMSSub_infp
 Me.PorcICMSSub_infp = PorcICMSSub_infp
 Me.Tipo_infp = Tipo_infp
 Me.NumSTPis_infp = NumSTPis_infp
 Me.NumSTCofins_infp = NumSTCofins_infp
 Me.ValBasePisDebito_infp = ValBasePisDebito_infp
 Me.PorcPisDebito_infp = PorcPisDebito_infp
 Me.ValPisDebito_infp = ValPisDebito_infp
 Me.ValBaseCofinsDebito_infp = ValBaseCofinsDebito_infp
 Me.PorcCofinsDebito_infp = PorcCofinsDebito_infp
 Me.ValCofinsDebito_infp = ValCofinsDebito_infp
 Me.CodigoEAN_infp = CodigoEAN_infp
 Me.ModalidadeBaseICMS_infp = ModalidadeBaseICMS_infp
 Me.ModalidadeBaseICMSSub_infp = ModalidadeBaseICMSSub_infp
 Me.PorcMargemICMSSub_infp = PorcMargemICMSSub_infp
 Me.PorcReducICMSSub_infp = PorcReducICMSSub_infp
 Me.StIPI_infp = StIPI_infp
 Me.MotivoDesoneracaoICMS_infp = MotivoDesoneracaoICMS_infp
 Me.STPis_infp = STPis_infp
 Me.STCofins_infp = STCofins_infp
 Me.NumSTIcms_infp = NumSTIcms_infp
 Me.CodNatOper_infp = CodNatOper_infp
 Me.NumSTIpi_infp = NumSTIpi_infp
 Me.NumApi_infp = NumApi_infp
 Me.CEST_infp = CEST_infp
 Me.NumCSOSN_infp = NumCSOSN_infp
 Me.CSOSN_infp = CSOSN_infp
 Me.OrigemProduto_infp = OrigemProduto_infp
 Me.PorcCreditoSimplesNacional_infp = PorcCreditoSimplesNacional_infp
 Me.ValCreditoSimplesNacional_infp = ValCreditoSimplesNacional_infp
 Me.ValBaseIPIFrete_infp = ValBaseIPIFrete_infp
 Me.ValIPIFrete_infp = ValIPIFrete_infp
 Me.ValOutrasIPIFrete_infp = ValOutrasIPIFrete_infp
 Me.ValIsentaIPIFrete_infp = ValIsentaIPIFrete_infp
 Me.ValBaseIPISeguro_infp = ValBaseIPISeguro_infp
 Me.ValIPISeguro_infp = ValIPISeguro_infp
 Me.ValOutrasIPISeguro_infp = ValOutrasIPISeguro_infp
 Me.ValIsentaIPISeguro_infp = ValIsentaIPISeguro_infp
 Me.ValBaseIPIDespAcess_infp = ValBaseIPIDespAcess_infp
 Me.ValIPIDespAcess_infp = ValIPIDespAcess_infp
 Me.ValOutrasIPIDespAcess_infp = ValOutrasIPIDespAcess_infp
 Me.ValIsentaIPIDespAcess_infp = ValIsentaIPIDespAcess_infp
 ' NumMscPlc_infp comes straight after ValIsentaIPIDespAcess_infp in the parameter list, although
 ' the four IPI totals sit between them among the fields, so field order and parameter order
 ' differ by four positions from here on.
 Me.NumMscPlc_infp = NumMscPlc_infp
 Me.AnoPlc_infp = AnoPlc_infp
 Me.ContaPlc_infp = ContaPlc_infp
 Me.PorcICMSInter_infp = PorcICMSInter_infp
 Me.PorcICMSUFDest_infp = PorcICMSUFDest_infp
 Me.ValBaseICMSUFDest_infp = ValBaseICMSUFDest_infp
 Me.ValICMSUFDest_infp = ValICMSUFDest_infp
 Me.PorcICMSDiferido_infp = PorcICMSDiferido_infp
 Me.ValICMSDiferido_infp = ValICMSDiferido_infp
 Me.CodigoTbfi_infp = CodigoTbfi_infp
 Me.ValCMSDesonerado_infp = ValCMSDesonerado_infp
 Me.STCBS_infp = STCBS_infp
 Me.NumSTCBS_infp = NumSTCBS_infp
 Me.ClassTribCBS_infp = ClassTribCBS_infp
 Me.NumCTCBS_infp = NumCTCBS_infp
 Me.PorcCBS_infp = PorcCBS_infp
 Me.PorcCBSEfetiva_infp = PorcCBSEfetiva_infp
 Me.PorcIBSUF_infp = PorcIBSUF_infp
 Me.PorcIBSUFEfetiva_infp = PorcIBSUFEfetiva_infp
 Me.PorcIBSMunicipio_infp = PorcIBSMunicipio_infp
 Me.PorcIBSMunicipioEfetiva_infp = PorcIBSMunicipioEfetiva_infp
 Me.ValBaseCBSIBS_infp = ValBaseCBSIBS_infp
 Me.ValCBS_infp = ValCBS_infp
 Me.ValIBSUF_infp = ValIBSUF_infp
 Me.ValIBSMunicipio_infp = ValIBSMunicipio_infp
 Me.PorcentReducaoCBS_infp = PorcentReducaoCBS_infp
 Me.PorcentReducaoIBS_infp = PorcentReducaoIBS_infp
 Me.STCBSReg_infp = STCBSReg_infp
 Me.NumSTCBSReg_infp = NumSTCBSReg_infp
 Me.ClassTribCBSReg_infp = ClassTribCBSReg_infp
 Me.NumCTCBSReg_infp = NumCTCBSReg_infp
 Me.PorcCBSReg_infp = PorcCBSReg_infp
 Me.PorcIBSUFReg_infp = PorcIBSUFReg_infp
 Me.PorcIBSMunicipioReg_infp = PorcIBSMunicipioReg_infp
 Me.ValCBSReg_infp = ValCBSReg_infp
 Me.ValIBSUFReg_infp = ValIBSUFReg_infp
 ' Any exception thrown by an overridden setter before this point ends construction, and the
 ' caller never receives the partly filled object.
 Me.ValIBSMunicipioReg_infp = ValIBSMunicipioReg_infp
    End Sub

   'Declaro todas as propriedades com os respectivos atributos virtual...
   'Por virtual eu quero dizer que esses métodos poderão ser MODIFICADOS...
    Public Overridable Property Empresa_infp() As Int16
    Get
        ' Int16 limits this value to the range -32768 to 32767. The same limit applies to
        ' Num_infp, NumApi_infp, NumMscPlc_infp and AnoPlc_infp, and converting a wider number
        ' outside that range throws OverflowException.
        Return _Empresa_infp
    End Get
    Set(ByVal value As System.Int16)
        ' Setters store the value with no check, event or change flag, so other code only sees a
        ' change when it reads the property again.
        _Empresa_infp = value
    End Set
    End Property
    Public Overridable Property NumNf_infp() As Int32
    Get
        Return _NumNf_infp
    End Get
    Set(ByVal value As System.Int32)
        _NumNf_infp = value
    End Set
    End Property
    Public Overridable Property Num_infp() As Int16
    Get
        Return _Num_infp
    End Get
    Set(ByVal value As System.Int16)
        _Num_infp = value
    End Set
    End Property
    Public Overridable Property NumProd_infp() As String
    Get
        Return _NumProd_infp
    End Get
    Set(ByVal value As System.String)
        ' Strings are immutable, so keeping the caller's reference means nothing the caller does
        ' afterwards can alter the stored text.
        _NumProd_infp = value
    End Set
    End Property
    Public Overridable Property DescrProd_infp() As String
    Get
        Return _DescrProd_infp
    End Get
    Set(ByVal value As System.String)
        _DescrProd_infp = value
    End Set
    End Property
    Public Overridable Property Unid_infp() As String
    Get
        Return _Unid_infp
    End Get
    Set(ByVal value As System.String)
        _Unid_infp = value
    End Set
    End Property
    Public Overridable Property Qtde_infp() As Double
    Get
        Return _Qtde_infp
    End Get
    Set(ByVal value As System.Double)
        ' NaN and infinities are stored as given; Double.NaN never compares equal, even to itself,
        ' so a test such as Qtde_infp = Qtde_infp returns False for it.
        _Qtde_infp = value
    End Set
    End Property
    Public Overridable Property ValUnit_infp() As Double
    Get
        Return _ValUnit_infp
    End Get
    Set(ByVal value As System.Double)
        _ValUnit_infp = value
    End Set
    End Property
    Public Overridable Property PorcDescProd_infp() As Double
    Get
        Return _PorcDescProd_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcDescProd_infp = value
    End Set
    End Property
    Public Overridable Property ValTotProd_infp() As Double
    Get
        Return _ValTotProd_infp
    End Get
    Set(ByVal value As System.Double)
        _ValTotProd_infp = value
    End Set
    End Property
    Public Overridable Property PorcIPI_Infp() As Double
    Get
        Return _PorcIPI_Infp
    End Get
    Set(ByVal value As System.Double)
        _PorcIPI_Infp = value
    End Set
    End Property
    Public Overridable Property ValIpi_infp() As Double
    Get
        Return _ValIpi_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIpi_infp = value
    End Set
    End Property
    Public Overridable Property IpiIncideICMS_infp() As Byte
    Get
        Return _IpiIncideICMS_infp
    End Get
    Set(ByVal value As System.Byte)
        ' Because the property type is Byte, a COM client sees an unsigned one-byte value here; a
        ' .NET caller holding a wider number must convert it, and CByte(300) throws
        ' OverflowException.
        _IpiIncideICMS_infp = value
    End Set
    End Property
    Public Overridable Property PorcICMS_Infp() As Double
    Get
        Return _PorcICMS_Infp
    End Get
    Set(ByVal value As System.Double)
        _PorcICMS_Infp = value
    End Set
    End Property
    Public Overridable Property PorcReduc_Infp() As Double
    Get
        Return _PorcReduc_Infp
    End Get
    Set(ByVal value As System.Double)
        _PorcReduc_Infp = value
    End Set
    End Property
    Public Overridable Property ValBaseIcms_Infp() As Double
    Get
        Return _ValBaseIcms_Infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseIcms_Infp = value
    End Set
    End Property
    Public Overridable Property ValIcmsProd_infp() As Double
    Get
        Return _ValIcmsProd_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIcmsProd_infp = value
    End Set
    End Property
    Public Overridable Property St_infp() As String
    Get
        Return _St_infp
    End Get
    Set(ByVal value As System.String)
        _St_infp = value
    End Set
    End Property
    Public Overridable Property ClassFisc_infp() As String
    Get
        Return _ClassFisc_infp
    End Get
    Set(ByVal value As System.String)
        _ClassFisc_infp = value
    End Set
    End Property
    Public Overridable Property ValOutras_infp() As Double
    Get
        Return _ValOutras_infp
    End Get
    Set(ByVal value As System.Double)
        _ValOutras_infp = value
    End Set
    End Property
    Public Overridable Property ValIsenta_infp() As Double
    Get
        Return _ValIsenta_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIsenta_infp = value
    End Set
    End Property
    Public Overridable Property NCM_infp() As String
    Get
        Return _NCM_infp
    End Get
    Set(ByVal value As System.String)
        _NCM_infp = value
    End Set
    End Property
    Public Overridable Property ExTIPI_infp() As String
    Get
        Return _ExTIPI_infp
    End Get
    Set(ByVal value As System.String)
        _ExTIPI_infp = value
    End Set
    End Property
    Public Overridable Property CFOP_infp() As String
    Get
        Return _CFOP_infp
    End Get
    Set(ByVal value As System.String)
        _CFOP_infp = value
    End Set
    End Property
    Public Overridable Property IVA_infp() As Double
    Get
        ' After any set the field holds a value and this read succeeds. Until then it throws,
        ' which is always the case after the parameterless constructor.
        Return _IVA_infp.Value
    End Get
    Set(ByVal value As System.Double)
        ' The property type is a plain Double, so this setter can never store Nothing. The same
        ' holds for every other Nullable-backed setter. Once a value is stored, only direct access
        ' to the protected field can clear it again.
        _IVA_infp = value
    End Set
    End Property
    Public Overridable Property DebitaIPI_infp() As Boolean
    Get
        Return _DebitaIPI_infp
    End Get
    Set(ByVal value As System.Boolean)
        _DebitaIPI_infp = value
    End Set
    End Property
    Public Overridable Property PorcReducIPI_infp() As Double
    Get
        Return _PorcReducIPI_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcReducIPI_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseIPI_infp() As Double
    Get
        Return _ValBaseIPI_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseIPI_infp = value
    End Set
    End Property
    Public Overridable Property ValOutrasIPI_infp() As Double
    Get
        Return _ValOutrasIPI_infp
    End Get
    Set(ByVal value As System.Double)
        _ValOutrasIPI_infp = value
    End Set
    End Property
    Public Overridable Property ValIsentaIPI_infp() As Double
    Get
        Return _ValIsentaIPI_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIsentaIPI_infp = value
    End Set
    End Property
    Public Overridable Property ValFrete_infp() As Double
    Get
        Return _ValFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValSeguro_infp() As Double
    Get
        Return _ValSeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValSeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValDespAcess_infp() As Double
    Get
        Return _ValDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValDespAcess_infp = value
    End Set
    End Property
    Public Overridable Property ValDesconto_infp() As Double
    Get
        Return _ValDesconto_infp
    End Get
    Set(ByVal value As System.Double)
        ' ValDesconto_infp is independent of PorcDescProd_infp; storing a rate does not fill in an
        ' amount, and the two can disagree.
        _ValDesconto_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseICMSFrete_infp() As Double
    Get
        Return _ValBaseICMSFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseICMSFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValICMSFrete_infp() As Double
    Get
        Return _ValICMSFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValICMSFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValOutrasFrete_infp() As Double
    Get
        Return _ValOutrasFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValOutrasFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValIsentaFrete_infp() As Double
    Get
        Return _ValIsentaFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIsentaFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseICMSSeguro_infp() As Double
    Get
        Return _ValBaseICMSSeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseICMSSeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValICMSSeguro_infp() As Double
    Get
        Return _ValICMSSeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValICMSSeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValOutrasSeguro_infp() As Double
    Get
        Return _ValOutrasSeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValOutrasSeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValIsentaSeguro_infp() As Double
    Get
        Return _ValIsentaSeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIsentaSeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseICMSDespAcess_infp() As Double
    Get
        Return _ValBaseICMSDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseICMSDespAcess_infp = value
    End Set
    End Property
    Public Overridable Property ValICMSDespAcess_infp() As Double
    Get
        Return _ValICMSDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValICMSDespAcess_infp = value
    End Set
    End Property
    Public Overridable Property ValOutrasDespAcess_infp() As Double
    Get
        Return _ValOutrasDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValOutrasDespAcess_infp = value
    End Set
    End Property
    Public Overridable Property ValIsentaDespAcess_infp() As Double
    Get
        Return _ValIsentaDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIsentaDespAcess_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseICMSSub_infp() As Double
    Get
        Return _ValBaseICMSSub_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseICMSSub_infp = value
    End Set
    End Property
    Public Overridable Property ValICMSSub_infp() As Double
    Get
        Return _ValICMSSub_infp
    End Get
    Set(ByVal value As System.Double)
        _ValICMSSub_infp = value
    End Set
    End Property
    Public Overridable Property PorcICMSSub_infp() As Double
    Get
        Return _PorcICMSSub_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcICMSSub_infp = value
    End Set
    End Property
    Public Overridable Property Tipo_infp() As String
    Get
        Return _Tipo_infp
    End Get
    Set(ByVal value As System.String)
        _Tipo_infp = value
    End Set
    End Property
    Public Overridable Property NumSTPis_infp() As Int32
    Get
        ' The same unchecked .Value read is used by several properties: NumSTCofins_infp,
        ' ModalidadeBaseICMS_infp, ModalidadeBaseICMSSub_infp, MotivoDesoneracaoICMS_infp,
        ' NumSTIcms_infp, NumSTIpi_infp, NumApi_infp, NumCSOSN_infp, OrigemProduto_infp,
        ' NumMscPlc_infp, AnoPlc_infp, NumSTCBS_infp, NumCTCBS_infp, NumSTCBSReg_infp and
        ' NumCTCBSReg_infp. Each one throws until it has been set.
        Return _NumSTPis_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        _NumSTPis_infp = value
    End Set
    End Property
    Public Overridable Property NumSTCofins_infp() As Int32
    Get
        ' A COM client reading an unset Nullable-backed property gets a failed call carrying the
        ' HRESULT of InvalidOperationException instead of a value.
        Return _NumSTCofins_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        _NumSTCofins_infp = value
    End Set
    End Property
    Public Overridable Property ValBasePisDebito_infp() As Double
    Get
        Return _ValBasePisDebito_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBasePisDebito_infp = value
    End Set
    End Property
    Public Overridable Property PorcPisDebito_infp() As Double
    Get
        Return _PorcPisDebito_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcPisDebito_infp = value
    End Set
    End Property
    Public Overridable Property ValPisDebito_infp() As Double
    Get
        Return _ValPisDebito_infp
    End Get
    Set(ByVal value As System.Double)
        _ValPisDebito_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseCofinsDebito_infp() As Double
    Get
        Return _ValBaseCofinsDebito_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseCofinsDebito_infp = value
    End Set
    End Property
    Public Overridable Property PorcCofinsDebito_infp() As Double
    Get
        Return _PorcCofinsDebito_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcCofinsDebito_infp = value
    End Set
    End Property
    Public Overridable Property ValCofinsDebito_infp() As Double
    Get
        Return _ValCofinsDebito_infp
    End Get
    Set(ByVal value As System.Double)
        _ValCofinsDebito_infp = value
    End Set
    End Property
    Public Overridable Property CodigoEAN_infp() As String
    Get
        Return _CodigoEAN_infp
    End Get
    Set(ByVal value As System.String)
        ' The text is returned exactly as stored. If it starts with zeros and is converted to a
        ' number, those zeros are lost, so "0123" becomes 123.
        _CodigoEAN_infp = value
    End Set
    End Property
    Public Overridable Property ModalidadeBaseICMS_infp() As Byte
    Get
        Return _ModalidadeBaseICMS_infp.Value
    End Get
    Set(ByVal value As System.Byte)
        _ModalidadeBaseICMS_infp = value
    End Set
    End Property
    Public Overridable Property ModalidadeBaseICMSSub_infp() As Byte
    Get
        Return _ModalidadeBaseICMSSub_infp.Value
    End Get
    Set(ByVal value As System.Byte)
        _ModalidadeBaseICMSSub_infp = value
    End Set
    End Property
    Public Overridable Property PorcMargemICMSSub_infp() As Double
    Get
        Return _PorcMargemICMSSub_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcMargemICMSSub_infp = value
    End Set
    End Property
    Public Overridable Property PorcReducICMSSub_infp() As Double
    Get
        Return _PorcReducICMSSub_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcReducICMSSub_infp = value
    End Set
    End Property
    Public Overridable Property StIPI_infp() As String
    Get
        Return _StIPI_infp
    End Get
    Set(ByVal value As System.String)
        _StIPI_infp = value
    End Set
    End Property
    Public Overridable Property MotivoDesoneracaoICMS_infp() As Byte
    Get
        Return _MotivoDesoneracaoICMS_infp.Value
    End Get
    Set(ByVal value As System.Byte)
        _MotivoDesoneracaoICMS_infp = value
    End Set
    End Property
    Public Overridable Property STPis_infp() As String
    Get
        Return _STPis_infp
    End Get
    Set(ByVal value As System.String)
        _STPis_infp = value
    End Set
    End Property
    Public Overridable Property STCofins_infp() As String
    Get
        Return _STCofins_infp
    End Get
    Set(ByVal value As System.String)
        _STCofins_infp = value
    End Set
    End Property
    Public Overridable Property NumSTIcms_infp() As Int32
    Get
        Return _NumSTIcms_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        _NumSTIcms_infp = value
    End Set
    End Property
    Public Overridable ReadOnly Property ValTotBaseICMS_infp() As Double
    Get
        ' This getter has no fallback for Nothing. Any code that reads it has to be sure the
        ' protected field was filled first, because the full constructor does not fill it.
        Return _ValTotBaseICMS_infp.Value
    End Get
    End Property
    Public Overridable ReadOnly Property ValTotICMS_infp() As Double
    Get
        ' Being ReadOnly and Overridable, this total can only come from the protected field or
        ' from a derived class that overrides the getter; COM clients and other callers can read
        ' it but never write it.
        Return _ValTotICMS_infp.Value
    End Get
    End Property
    Public Overridable ReadOnly Property ValTotOutras_infp() As Double
    Get
        Return _ValTotOutras_infp.Value
    End Get
    End Property
    Public Overridable ReadOnly Property ValTotIsenta_infp() As Double
    Get
        Return _ValTotIsenta_infp.Value
    End Get
    End Property
    Public Overridable Property CodNatOper_infp() As String
    Get
        Return _CodNatOper_infp
    End Get
    Set(ByVal value As System.String)
        _CodNatOper_infp = value
    End Set
    End Property
    Public Overridable Property NumSTIpi_infp() As Int32
    Get
        Return _NumSTIpi_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        _NumSTIpi_infp = value
    End Set
    End Property
    Public Overridable Property NumApi_infp() As Int16
    Get
        Return _NumApi_infp.Value
    End Get
    Set(ByVal value As System.Int16)
        _NumApi_infp = value
    End Set
    End Property
    Public Overridable Property CEST_infp() As String
    Get
        Return _CEST_infp
    End Get
    Set(ByVal value As System.String)
        _CEST_infp = value
    End Set
    End Property
    Public Overridable Property NumCSOSN_infp() As Int32
    Get
        Return _NumCSOSN_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        _NumCSOSN_infp = value
    End Set
    End Property
    Public Overridable Property CSOSN_infp() As String
    Get
        Return _CSOSN_infp
    End Get
    Set(ByVal value As System.String)
        _CSOSN_infp = value
    End Set
    End Property
    Public Overridable Property OrigemProduto_infp() As Byte
    Get
        Return _OrigemProduto_infp.Value
    End Get
    Set(ByVal value As System.Byte)
        _OrigemProduto_infp = value
    End Set
    End Property
    Public Overridable Property PorcCreditoSimplesNacional_infp() As Double
    Get
        Return _PorcCreditoSimplesNacional_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcCreditoSimplesNacional_infp = value
    End Set
    End Property
    Public Overridable Property ValCreditoSimplesNacional_infp() As Double
    Get
        Return _ValCreditoSimplesNacional_infp
    End Get
    Set(ByVal value As System.Double)
        _ValCreditoSimplesNacional_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseIPIFrete_infp() As Double
    Get
        Return _ValBaseIPIFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseIPIFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValIPIFrete_infp() As Double
    Get
        Return _ValIPIFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIPIFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValOutrasIPIFrete_infp() As Double
    Get
        Return _ValOutrasIPIFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValOutrasIPIFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValIsentaIPIFrete_infp() As Double
    Get
        Return _ValIsentaIPIFrete_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIsentaIPIFrete_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseIPISeguro_infp() As Double
    Get
        Return _ValBaseIPISeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseIPISeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValIPISeguro_infp() As Double
    Get
        Return _ValIPISeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIPISeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValOutrasIPISeguro_infp() As Double
    Get
        Return _ValOutrasIPISeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValOutrasIPISeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValIsentaIPISeguro_infp() As Double
    Get
        Return _ValIsentaIPISeguro_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIsentaIPISeguro_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseIPIDespAcess_infp() As Double
    Get
        Return _ValBaseIPIDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseIPIDespAcess_infp = value
    End Set
    End Property
    Public Overridable Property ValIPIDespAcess_infp() As Double
    Get
        Return _ValIPIDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIPIDespAcess_infp = value
    End Set
    End Property
    Public Overridable Property ValOutrasIPIDespAcess_infp() As Double
    Get
        Return _ValOutrasIPIDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValOutrasIPIDespAcess_infp = value
    End Set
    End Property
    Public Overridable Property ValIsentaIPIDespAcess_infp() As Double
    Get
        Return _ValIsentaIPIDespAcess_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIsentaIPIDespAcess_infp = value
    End Set
    End Property
    Public Overridable ReadOnly Property ValTotBaseIPI_infp() As Double
    Get
        ' This getter throws InvalidOperationException while _ValTotBaseIPI_infp is Nothing, and
        ' nothing in this class ever assigns it.
        Return _ValTotBaseIPI_infp.Value
    End Get
    End Property
    Public Overridable ReadOnly Property ValTotIPI_infp() As Double
    Get
        ' The IPI totals are not refreshed when the per-group IPI values change; nothing in this
        ' class adds ValIPIFrete_infp, ValIPISeguro_infp or ValIPIDespAcess_infp into any of them.
        Return _ValTotIPI_infp.Value
    End Get
    End Property
    Public Overridable ReadOnly Property ValTotOutrasIPI_infp() As Double
    Get
        Return _ValTotOutrasIPI_infp.Value
    End Get
    End Property
    Public Overridable ReadOnly Property ValTotIsentaIPI_infp() As Double
    Get
        Return _ValTotIsentaIPI_infp.Value
    End Get
    End Property
    Public Overridable Property NumMscPlc_infp() As Int16
    Get
        ' NumMscPlc_infp and AnoPlc_infp are read from separate Nullable fields, so one can be set
        ' while the other still throws.
        Return _NumMscPlc_infp.Value
    End Get
    Set(ByVal value As System.Int16)
        _NumMscPlc_infp = value
    End Set
    End Property
    Public Overridable Property AnoPlc_infp() As Int16
    Get
        Return _AnoPlc_infp.Value
    End Get
    Set(ByVal value As System.Int16)
        _AnoPlc_infp = value
    End Set
    End Property
    Public Overridable Property ContaPlc_infp() As String
    Get
        Return _ContaPlc_infp
    End Get
    Set(ByVal value As System.String)
        _ContaPlc_infp = value
    End Set
    End Property
    Public Overridable Property PorcICMSInter_infp() As Double
    Get
        Return _PorcICMSInter_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcICMSInter_infp = value
    End Set
    End Property
    Public Overridable Property PorcICMSUFDest_infp() As Double
    Get
        Return _PorcICMSUFDest_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcICMSUFDest_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseICMSUFDest_infp() As Double
    Get
        Return _ValBaseICMSUFDest_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseICMSUFDest_infp = value
    End Set
    End Property
    Public Overridable Property ValICMSUFDest_infp() As Double
    Get
        Return _ValICMSUFDest_infp
    End Get
    Set(ByVal value As System.Double)
        ' Returned as stored and not recomputed from ValBaseICMSUFDest_infp and
        ' PorcICMSUFDest_infp, so a base of 1000 and a rate of 2 still read back whatever amount
        ' was written.
        _ValICMSUFDest_infp = value
    End Set
    End Property
    Public Overridable Property PorcICMSDiferido_infp() As Double
    Get
        Return _PorcICMSDiferido_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcICMSDiferido_infp = value
    End Set
    End Property
    Public Overridable Property ValICMSDiferido_infp() As Double
    Get
        Return _ValICMSDiferido_infp
    End Get
    Set(ByVal value As System.Double)
        ' ValICMSDiferido_infp and PorcICMSDiferido_infp are kept apart as well; no code here
        ' applies the rate to a base.
        _ValICMSDiferido_infp = value
    End Set
    End Property
    Public Overridable Property CodigoTbfi_infp() As String
    Get
        Return _CodigoTbfi_infp
    End Get
    Set(ByVal value As System.String)
        _CodigoTbfi_infp = value
    End Set
    End Property
    Public Overridable Property ValCMSDesonerado_infp() As Double
    Get
        Return _ValCMSDesonerado_infp
    End Get
    Set(ByVal value As System.Double)
        _ValCMSDesonerado_infp = value
    End Set
    End Property
    Public Overridable Property STCBS_infp() As String
    Get
        Return _STCBS_infp
    End Get
    Set(ByVal value As System.String)
        ' STCBS_infp and NumSTCBS_infp are written by different setters, so giving one a value
        ' leaves the other as it was: Nothing for the String and unset for the number.
        _STCBS_infp = value
    End Set
    End Property
    Public Overridable Property NumSTCBS_infp() As Int32
    Get
        Return _NumSTCBS_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        _NumSTCBS_infp = value
    End Set
    End Property
    Public Overridable Property ClassTribCBS_infp() As String
    Get
        Return _ClassTribCBS_infp
    End Get
    Set(ByVal value As System.String)
        _ClassTribCBS_infp = value
    End Set
    End Property
    Public Overridable Property NumCTCBS_infp() As Int32
    Get
        Return _NumCTCBS_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        _NumCTCBS_infp = value
    End Set
    End Property
    Public Overridable Property PorcCBS_infp() As Double
    Get
        Return _PorcCBS_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcCBS_infp = value
    End Set
    End Property
    Public Overridable Property PorcCBSEfetiva_infp() As Double
    Get
        Return _PorcCBSEfetiva_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcCBSEfetiva_infp = value
    End Set
    End Property
    Public Overridable Property PorcIBSUF_infp() As Double
    Get
        Return _PorcIBSUF_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcIBSUF_infp = value
    End Set
    End Property
    Public Overridable Property PorcIBSUFEfetiva_infp() As Double
    Get
        Return _PorcIBSUFEfetiva_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcIBSUFEfetiva_infp = value
    End Set
    End Property
    Public Overridable Property PorcIBSMunicipio_infp() As Double
    Get
        Return _PorcIBSMunicipio_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcIBSMunicipio_infp = value
    End Set
    End Property
    Public Overridable Property PorcIBSMunicipioEfetiva_infp() As Double
    Get
        Return _PorcIBSMunicipioEfetiva_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcIBSMunicipioEfetiva_infp = value
    End Set
    End Property
    Public Overridable Property ValBaseCBSIBS_infp() As Double
    Get
        Return _ValBaseCBSIBS_infp
    End Get
    Set(ByVal value As System.Double)
        _ValBaseCBSIBS_infp = value
    End Set
    End Property
    Public Overridable Property ValCBS_infp() As Double
    Get
        Return _ValCBS_infp
    End Get
    Set(ByVal value As System.Double)
        ' ValCBS_infp is not computed from ValBaseCBSIBS_infp and PorcCBSEfetiva_infp; a base of
        ' 100 with an Efetiva rate of 8 still leaves this at whatever was stored, 0 when nothing
        ' was.
        _ValCBS_infp = value
    End Set
    End Property
    Public Overridable Property ValIBSUF_infp() As Double
    Get
        Return _ValIBSUF_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIBSUF_infp = value
    End Set
    End Property
    Public Overridable Property ValIBSMunicipio_infp() As Double
    Get
        Return _ValIBSMunicipio_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIBSMunicipio_infp = value
    End Set
    End Property
    Public Overridable Property PorcentReducaoCBS_infp() As Double
    Get
        Return _PorcentReducaoCBS_infp
    End Get
    Set(ByVal value As System.Double)
        ' PorcentReducaoCBS_infp has no Reg counterpart, and writing it changes none of the Reg
        ' values.
        _PorcentReducaoCBS_infp = value
    End Set
    End Property
    Public Overridable Property PorcentReducaoIBS_infp() As Double
    Get
        Return _PorcentReducaoIBS_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcentReducaoIBS_infp = value
    End Set
    End Property
    Public Overridable Property STCBSReg_infp() As String
    Get
        Return _STCBSReg_infp
    End Get
    Set(ByVal value As System.String)
        _STCBSReg_infp = value
    End Set
    End Property
    Public Overridable Property NumSTCBSReg_infp() As Int32
    Get
        Return _NumSTCBSReg_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        ' NumSTCBSReg_infp is a separate Nullable from NumSTCBS_infp, so setting the regular code
        ' leaves this one unset and its getter still throws.
        _NumSTCBSReg_infp = value
    End Set
    End Property
    Public Overridable Property ClassTribCBSReg_infp() As String
    Get
        Return _ClassTribCBSReg_infp
    End Get
    Set(ByVal value As System.String)
        _ClassTribCBSReg_infp = value
    End Set
    End Property
    Public Overridable Property NumCTCBSReg_infp() As Int32
    Get
        Return _NumCTCBSReg_infp.Value
    End Get
    Set(ByVal value As System.Int32)
        _NumCTCBSReg_infp = value
    End Set
    End Property
    Public Overridable Property PorcCBSReg_infp() As Double
    Get
        Return _PorcCBSReg_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcCBSReg_infp = value
    End Set
    End Property
    Public Overridable Property PorcIBSUFReg_infp() As Double
    Get
        Return _PorcIBSUFReg_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcIBSUFReg_infp = value
    End Set
    End Property
    Public Overridable Property PorcIBSMunicipioReg_infp() As Double
    Get
        Return _PorcIBSMunicipioReg_infp
    End Get
    Set(ByVal value As System.Double)
        _PorcIBSMunicipioReg_infp = value
    End Set
    End Property
    Public Overridable Property ValCBSReg_infp() As Double
    Get
        Return _ValCBSReg_infp
    End Get
    Set(ByVal value As System.Double)
        _ValCBSReg_infp = value
    End Set
    End Property
    Public Overridable Property ValIBSUFReg_infp() As Double
    Get
        Return _ValIBSUFReg_infp
    End Get
    Set(ByVal value As System.Double)
        _ValIBSUFReg_infp = value
    End Set
    End Property
    Public Overridable Property ValIBSMunicipioReg_infp() As Double
    Get
        Return _ValIBSMunicipioReg_infp
    End Get
    Set(ByVal value As System.Double)
        ' As with the rest of the Reg set, this amount is only ever written by a caller and is not
        ' derived from ValBaseCBSIBS_infp or any Reg rate.
        _ValIBSMunicipioReg_infp = value
    End Set
    End Property

    ''' <summary>
    ''' Returns the database column names for this row type as an
    ''' _ItensNotaFiscalProduto.ItensNotaFiscalProdutoColumnNames object, built only on the first
    ''' call for this instance.
    ''' </summary>
    Public Function ColumnNames() As _ItensNotaFiscalProduto.ItensNotaFiscalProdutoColumnNames
    ' In Visual Basic a Static local inside an instance method is kept once per object, not shared
    ' across all objects. Each ItensNotaFiscalProdutoInfo therefore builds its own column-name
    ' object on its first call and keeps it for as long as the object lives.
    Static columnNamesCache As _ItensNotaFiscalProduto.ItensNotaFiscalProdutoColumnNames
    ' This check takes no lock. Concurrent first calls on the same object may each build a
    ' column-name object, and the last assignment wins; after that, every call returns the stored
    ' one.
    If columnNamesCache Is Nothing Then
        ' The column-name object is created with no arguments and carries nothing from this row's
        ' values. Two instances of this class each get their own, so comparing their results with
        ' Is gives False.
        columnNamesCache = New _ItensNotaFiscalProduto.ItensNotaFiscalProdutoColumnNames
    End If
    ' Assigning to the function name sets the return value. Because the stored object is returned
    ' rather than a new one, every caller on this instance gets the same object.
    ColumnNames  = columnNamesCache
    End Function


End Class
