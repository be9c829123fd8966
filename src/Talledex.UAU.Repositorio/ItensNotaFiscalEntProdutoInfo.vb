' Holds the values of one record as a flat set of fields, each exposed through an Overridable
' property that stores and returns exactly what it is given, with no calculation or cross-field
' check. Data enters in one of two ways. Either the setters are called one by one after the
' parameterless constructor, or the positional constructor passes every argument through the
' matching setter. Fields declared as Nullable start empty and their getters throw until a value
' is stored, so a caller must set those before reading them. ColumnNames hands out one column-name
' object per instance, created on its first call and reused afterwards.
Option Explicit On
Imports Talledex.UAU.DAL

#Region "ItensNotaFiscalEntProdutoInfo"
''' <summary>
''' AutoDual publishes a dual COM interface generated from the public members in declaration
''' order. Adding, removing or reordering public members shifts that layout for COM clients
''' bound early against it.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ItensNotaFiscalEntProdutoInfo
    Inherits Info
#Region "Membros"
#Region "Declarações de membros protegidos"

    ''' <summary>
    ''' The fields are Protected, so a derived class can read or write the raw values directly
    ''' and bypass the Overridable properties. That includes the total fields that have no
    ''' public setter.
    ''' </summary>
    Protected _Empresa_infep As Short
    ''' <summary>
    ''' Integer fields here accept any value from -2147483648 to 2147483647, including 0 and
    ''' negatives. Neither the setter nor the constructor rejects any of them, and nothing tracks
    ''' uniqueness across instances, so two objects may carry the same number.
    ''' </summary>
    Protected _NumNfe_infep As Integer
    ''' <summary>
    ''' Nothing in this class links this number to _NumNfe_infep or _Empresa_infep. Each of the
    ''' three is stored on its own, so any combination, repeated ones included, can be held at once.
    ''' </summary>
    Protected _Num_infep As Integer
    ''' <summary>
    ''' String fields start as Nothing, not as an empty string. In VB, comparing Nothing with ""
    ''' using = gives True, but calling a member such as .Length or .Trim on the value read back
    ''' throws NullReferenceException, so callers that use string methods have to test for Nothing
    ''' first.
    ''' </summary>
    Protected _NumProd_infep As String
    ''' <summary>
    ''' No length limit or character check is applied, so a description of any size, or one with
    ''' leading and trailing spaces, is kept exactly as given.
    ''' </summary>
    Protected _DescrProd_infep As String
    Protected _Unid_infep As String
    ''' <summary>
    ''' Quantities, prices, rates and amounts are Double. Decimal fractions such as 0.1 have no
    ''' exact binary form, so two amounts computed by different routes may differ in the last
    ''' digits unless they are rounded before comparison.
    ''' </summary>
    Protected _Qtde_infep As Double
    ''' <summary>
    ''' _ValUnit_infep and _Qtde_infep are not combined anywhere in this class. For example, Qtde 3
    ''' and ValUnit 10.5 do not cause 31.5 to appear in _ValTotProd_infep; that total holds only
    ''' what was passed to its own setter or constructor argument.
    ''' </summary>
    Protected _ValUnit_infep As Double
    ''' <summary>
    ''' Percent fields carry no implied scale. The class neither divides by 100 nor checks a range,
    ''' so a rate stored as 12 comes back as 12 and one stored as 0.12 comes back as 0.12. Negative
    ''' values and values over 100 are accepted as well.
    ''' </summary>
    Protected _PorcDescProd_infep As Double
    ''' <summary>
    ''' Since _PorcDescProd_infep is not applied here, changing the discount rate after construction
    ''' leaves this total as it was. A caller that changes quantity, price or rate has to store a
    ''' new total itself if the values are to agree.
    ''' </summary>
    Protected _ValTotProd_infep As Double
    Protected _PorcIPI_Infep As Double
    ''' <summary>
    ''' This amount is not recomputed from _PorcIPI_Infep or _ValBaseIPI_infep. For instance, rate
    ''' 10 and base 200 still leave 0 here after the parameterless constructor until the amount
    ''' itself is set.
    ''' </summary>
    Protected _ValIpi_infep As Double
    ''' <summary>
    ''' This is a Byte, not a Boolean, so it can hold any value from 0 to 255, and the class does
    ''' not limit it to 0 and 1. For a stored 2, a test written as = 1 gives False while a test
    ''' written as &lt;&gt; 0 gives True.
    ''' </summary>
    Protected _IpiIncideICMS_infep As Byte
    Protected _PorcICMS_Infep As Double
    Protected _PorcReduc_Infep As Double
    ''' <summary>
    ''' The base is stored as given and is not derived from the product total and _PorcReduc_Infep.
    ''' A reduction rate set afterwards leaves the stored base unchanged.
    ''' </summary>
    Protected _ValBaseIcms_Infep As Double
    Protected _ValIcmsProd_infep As Double
    ''' <summary>
    ''' _St_infep is a String, while _NumSTIcms_infep further down holds a number under a related
    ''' name. The two are stored separately and nothing keeps them in step, so setting one leaves
    ''' the other at its previous value.
    ''' </summary>
    Protected _St_infep As String
    Protected _ClassFisc_infep As String
    ''' <summary>
    ''' _ValOutras_infep and _ValIsenta_infep are independent of the totals _ValTotOutras_infep and
    ''' _ValTotIsenta_infep below. No code in this class sums item values into those totals or
    ''' compares them.
    ''' </summary>
    Protected _ValOutras_infep As Double
    Protected _ValIsenta_infep As Double
    ''' <summary>
    ''' _NCM_infep and _CFOP_infep are held as strings. Their text, leading zeros included, is kept
    ''' as given, with no format or length check.
    ''' </summary>
    Protected _NCM_infep As String
    Protected _CFOP_infep As String
    ''' <summary>
    ''' Unlike _IpiIncideICMS_infep, this flag is a Boolean and can only be True or False. It starts
    ''' False, so after the parameterless constructor it reads False rather than throwing.
    ''' </summary>
    Protected _CreditaIPI_infep As Boolean
    Protected _PorcReducIPI_infep As Double
    Protected _ValBaseIPI_infep As Double
    Protected _ValOutrasIPI_infep As Double
    Protected _ValIsentaIPI_infep As Double
    ''' <summary>
    ''' _ValFrete_infep, _ValSeguro_infep and _ValDespAcess_infep each have four ICMS fields below
    ''' (the ValBase, Val, ValOutras and ValIsenta forms) and four IPI fields further down;
    ''' _ValDesconto_infep has none. No field is derived from another. Setting _ValFrete_infep to
    ''' 100 leaves _ValBaseICMSFrete_infep and _ValBaseIPIFrete_infep at whatever they held.
    ''' </summary>
    Protected _ValFrete_infep As Double
    Protected _ValSeguro_infep As Double
    Protected _ValDespAcess_infep As Double
    ''' <summary>
    ''' _ValDesconto_infep and _PorcDescProd_infep are separate stores. A rate of 5 on a total of
    ''' 200 does not put 10 here, and a value stored here does not change the rate.
    ''' </summary>
    Protected _ValDesconto_infep As Double
    ''' <summary>
    ''' The class never checks that the four parts of a group add up to anything. A group with base
    ''' 80, Outras 20 and Isenta 0 against a charge of 90 is held without complaint.
    ''' </summary>
    Protected _ValBaseICMSFrete_infep As Double
    Protected _ValICMSFrete_infep As Double
    Protected _ValOutrasFrete_infep As Double
    Protected _ValIsentaFrete_infep As Double
    Protected _ValBaseICMSSeguro_infep As Double
    Protected _ValICMSSeguro_infep As Double
    Protected _ValOutrasSeguro_infep As Double
    Protected _ValIsentaSeguro_infep As Double
    Protected _ValBaseICMSDespAcess_infep As Double
    Protected _ValICMSDespAcess_infep As Double
    Protected _ValOutrasDespAcess_infep As Double
    Protected _ValIsentaDespAcess_infep As Double
    ''' <summary>
    ''' These Sub fields, together with _PorcMargemICMSSub_infep, _PorcReducICMSSub_infep and
    ''' _ModalidadeBaseICMSSub_infep further down, form another group in which none is filled from
    ''' the others.
    ''' </summary>
    Protected _ValBaseICMSSub_infep As Double
    Protected _ValICMSSub_infep As Double
    Protected _PorcICMSSub_infep As Double
    Protected _Tipo_infep As String
    ''' <summary>
    ''' Fields typed Nullable(Of ...) start with no value. Their property getters unwrap them
    ''' with .Value and throw until a value has been stored. The plain Double fields start at 0
    ''' and never throw on read.
    ''' </summary>
    Protected _NumSTPis_infep As System.Nullable(Of Integer)
    Protected _NumSTCofins_infep As System.Nullable(Of Integer)
    ''' <summary>
    ''' The PIS and COFINS credit fields are plain Double, unlike the nullable _NumSTPis_infep and
    ''' _NumSTCofins_infep above. After the parameterless constructor they read 0, so a stored 0
    ''' cannot be told apart from one that was never set.
    ''' </summary>
    Protected _ValBasePisCredito_infep As Double
    Protected _PorcPisCredito_infep As Double
    ''' <summary>
    ''' For example, base 1000 and rate 1.65 do not produce 16.5 here; _ValPisCredito_infep holds
    ''' only what its setter or constructor argument gave it.
    ''' </summary>
    Protected _ValPisCredito_infep As Double
    Protected _ValBaseCofinsCredito_infep As Double
    Protected _PorcCofinsCredito_infep As Double
    Protected _ValCofinsCredito_infep As Double
    Protected _NaturezaCredito_infep As String
    ''' <summary>
    ''' _STPis_infep and _STCofins_infep are strings held next to their numeric partners
    ''' _NumSTPis_infep and _NumSTCofins_infep. The same split appears for StIPI/NumSTIpi and
    ''' CSOSN/NumCSOSN. In each pair the two halves are independent, and the numeric half throws on
    ''' read while empty even when the string half is filled.
    ''' </summary>
    Protected _STPis_infep As String
    Protected _STCofins_infep As String
    ''' <summary>
    ''' Unlike the ICMS amounts, which are plain Double, this number is nullable. It throws on read
    ''' until it is assigned by its setter or by the full constructor.
    ''' </summary>
    Protected _NumSTIcms_infep As System.Nullable(Of Integer)
    ''' <summary>
    ''' The constructor assigns none of these four totals. The last two also have no public
    ''' setter.
    ''' </summary>
    Protected _ValTotBaseICMS_infep As System.Nullable(Of Double)
    ''' <summary>
    ''' Because the totals are Nullable(Of Double), an empty total can be told apart from a total of
    ''' 0, which the plain Double item fields cannot do. The cost is that reading any of them before
    ''' it holds a value throws.
    ''' </summary>
    Protected _ValTotICMS_infep As System.Nullable(Of Double)
    Protected _ValTotOutras_infep As System.Nullable(Of Double)
    Protected _ValTotIsenta_infep As System.Nullable(Of Double)
    ''' <summary>
    ''' Being a String, the code keeps leading zeros and any other characters exactly as given.
    ''' "0012" stays "0012", where a numeric field would hold 12.
    ''' </summary>
    Protected _CodigoEAN_infep As String
    Protected _ModalidadeBaseICMS_infep As System.Nullable(Of Byte)
    Protected _ModalidadeBaseICMSSub_infep As System.Nullable(Of Byte)
    Protected _PorcMargemICMSSub_infep As Double
    Protected _PorcReducICMSSub_infep As Double
    Protected _StIPI_infep As String
    Protected _MotivoDesoneracaoICMS_infep As System.Nullable(Of Byte)
    Protected _CodNatOper_infep As String
    Protected _NumSTIpi_infep As System.Nullable(Of Integer)
    ''' <summary>
    ''' _NumApi_infep is a nullable Short, so its setter takes values from -32768 to 32767 and its
    ''' getter throws while the field is empty.
    ''' </summary>
    Protected _NumApi_infep As System.Nullable(Of Short)
    Protected _CEST_infep As String
    Protected _NumCSOSN_infep As System.Nullable(Of Integer)
    Protected _CSOSN_infep As String
    Protected _OrigemProduto_infep As System.Nullable(Of Byte)
    ''' <summary>
    ''' _PorcCreditoSimplesNacional_infep and _ValCreditoSimplesNacional_infep are plain Double and
    ''' read 0 until set. The amount is not derived from the rate, so a rate of 2 on a total of 500
    ''' leaves the amount at whatever was stored, not 10.
    ''' </summary>
    Protected _PorcCreditoSimplesNacional_infep As Double
    Protected _ValCreditoSimplesNacional_infep As Double
    ''' <summary>
    ''' These IPI groups match the ICMS groups for the same charges above but are stored in separate
    ''' fields. A charge can therefore carry ICMS parts and IPI parts that differ, or that are zero
    ''' on one side only.
    ''' </summary>
    Protected _ValBaseIPIFrete_infep As Double
    Protected _ValIPIFrete_infep As Double
    Protected _ValOutrasIPIFrete_infep As Double
    Protected _ValIsentaIPIFrete_infep As Double
    Protected _ValBaseIPISeguro_infep As Double
    Protected _ValIPISeguro_infep As Double
    Protected _ValOutrasIPISeguro_infep As Double
    Protected _ValIsentaIPISeguro_infep As Double
    Protected _ValBaseIPIDespAcess_infep As Double
    Protected _ValIPIDespAcess_infep As Double
    Protected _ValOutrasIPIDespAcess_infep As Double
    Protected _ValIsentaIPIDespAcess_infep As Double
    ''' <summary>
    ''' These four IPI totals mirror the ICMS totals above. The constructor sets none of them,
    ''' and the last two have no public setter.
    ''' </summary>
    Protected _ValTotBaseIPI_infep As System.Nullable(Of Double)
    Protected _ValTotIPI_infep As System.Nullable(Of Double)
    Protected _ValTotOutrasIPI_infep As System.Nullable(Of Double)
    Protected _ValTotIsentaIPI_infep As System.Nullable(Of Double)
    ''' <summary>
    ''' _NumMscPlc_infep, _AnoPlc_infep and _ContaPlc_infep are stored independently. The two Short
    ''' fields are nullable and throw on read while empty. _ContaPlc_infep is a String that starts
    ''' as Nothing and reads back without error.
    ''' </summary>
    Protected _NumMscPlc_infep As System.Nullable(Of Short)
    Protected _AnoPlc_infep As System.Nullable(Of Short)
    Protected _ContaPlc_infep As String
    ''' <summary>
    ''' The strings _STCBS_infep and _ClassTribCBS_infep sit next to the nullable numbers
    ''' _NumSTCBS_infep and _NumCTCBS_infep. Each is set on its own, and only the numbers throw when
    ''' read empty.
    ''' </summary>
    Protected _STCBS_infep As String
    Protected _NumSTCBS_infep As System.Nullable(Of Integer)
    Protected _ClassTribCBS_infep As String
    Protected _NumCTCBS_infep As System.Nullable(Of Integer)
    ''' <summary>
    ''' Each rate has an Efetiva companion, and both are stored as given. Neither is computed from
    ''' the other or from _PorcentReducaoCBS_infep and _PorcentReducaoIBS_infep below. For example,
    ''' a rate of 10 with a reduction of 40 does not put 6 into _PorcCBSEfetiva_infep.
    ''' </summary>
    Protected _PorcCBS_infep As Double
    Protected _PorcCBSEfetiva_infep As Double
    Protected _PorcIBSUF_infep As Double
    Protected _PorcIBSUFEfetiva_infep As Double
    Protected _PorcIBSMunicipio_infep As Double
    Protected _PorcIBSMunicipioEfetiva_infep As Double
    ''' <summary>
    ''' _ValBaseCBSIBS_infep is a single base named for both the CBS and the IBS amounts that
    ''' follow, yet none of those amounts is computed from it. Base 1000 with _PorcIBSUF_infep 1
    ''' still leaves _ValIBSUF_infep at its stored value.
    ''' </summary>
    Protected _ValBaseCBSIBS_infep As Double
    Protected _ValCBS_infep As Double
    Protected _ValIBSUF_infep As Double
    Protected _ValIBSMunicipio_infep As Double
    Protected _PorcentReducaoCBS_infep As Double
    Protected _PorcentReducaoIBS_infep As Double

#End Region

#End Region

#Region "ItensNotaFiscalEntProdutoInfo"

    ''' <summary>
    ''' This constructor leaves every field at its default: numbers at 0, Boolean at False,
    ''' strings at Nothing and nullable fields empty. Until they are set, every property backed
    ''' by a nullable field throws InvalidOperationException on read.
    ''' </summary>
    Public Sub New()
        ' Only the base class constructor runs here and nothing in this class is assigned, so
        ' every value reaches the object later through the setters.
        MyBase.New()
    End Sub

    ''' <summary>
    ''' This constructor has over a hundred positional parameters of repeating types, mostly
    ''' Double. Swapping two neighbours still compiles and silently stores each value in the
    ''' other's field, so calling it with named arguments keeps the mapping visible. It does not
    ''' take ValTotBaseICMS, ValTotICMS, ValTotOutras, ValTotIsenta or their four IPI
    ''' counterparts, and those eight fields stay empty afterwards.
    ''' </summary>
    Public Sub New(
                   ByVal Empresa_infep As Short,
                   ByVal NumNfe_infep As Integer,
                   ByVal Num_infep As Integer,
                   ByVal NumProd_infep As String,
                   ByVal DescrProd_infep As String,
                   ByVal Unid_infep As String,
                   ByVal Qtde_infep As Double,
                   ByVal ValUnit_infep As Double,
                   ByVal PorcDescProd_infep As Double,
                   ByVal ValTotProd_infep As Double,
                   ByVal PorcIPI_Infep As Double,
                   ByVal ValIpi_infep As Double,
                   ByVal IpiIncideICMS_infep As Byte,
                   ByVal PorcICMS_Infep As Double,
                   ByVal PorcReduc_Infep As Double,
                   ByVal ValBaseIcms_Infep As Double,
                   ByVal ValIcmsProd_infep As Double,
                   ByVal St_infep As String,
                   ByVal ClassFisc_infep As String,
                   ByVal ValOutras_infep As Double,
                   ByVal ValIsenta_infep As Double,
                   ByVal NCM_infep As String,
                   ByVal CFOP_infep As String,
                   ByVal CreditaIPI_infep As Boolean,
                   ByVal PorcReducIPI_infep As Double,
                   ByVal ValBaseIPI_infep As Double,
                   ByVal ValOutrasIPI_infep As Double,
                   ByVal ValIsentaIPI_infep As Double,
                   ByVal ValFrete_infep As Double,
                   ByVal ValSeguro_infep As Double,
                   ByVal ValDespAcess_infep As Double,
                   ByVal ValDesconto_infep As Double,
                   ByVal ValBaseICMSFrete_infep As Double,
                   ByVal ValICMSFrete_infep As Double,
                   ByVal ValOutrasFrete_infep As Double,
                   ByVal ValIsentaFrete_infep As Double,
                   ByVal ValBaseICMSSeguro_infep As Double,
                   ByVal ValICMSSeguro_infep As Double,
                   ByVal ValOutrasSeguro_infep As Double,
                   ByVal ValIsentaSeguro_infep As Double,
                   ByVal ValBaseICMSDespAcess_infep As Double,
                   ByVal ValICMSDespAcess_infep As Double,
                   ByVal ValOutrasDespAcess_infep As Double,
                   ByVal ValIsentaDespAcess_infep As Double,
                   ByVal ValBaseICMSSub_infep As Double,
                   ByVal ValICMSSub_infep As Double,
                   ByVal PorcICMSSub_infep As Double,
                   ByVal Tipo_infep As String,
                   ByVal NumSTPis_infep As Integer,
                   ByVal NumSTCofins_infep As Integer,
                   ByVal ValBasePisCredito_infep As Double,
                   ByVal PorcPisCredito_infep As Double,
                   ByVal ValPisCredito_infep As Double,
                   ByVal ValBaseCofinsCredito_infep As Double,
                   ByVal PorcCofinsCredito_infep As Double,
                   ByVal ValCofinsCredito_infep As Double,
                   ByVal NaturezaCredito_infep As String,
                   ByVal STPis_infep As String,
                   ByVal STCofins_infep As String,
                   ByVal NumSTIcms_infep As Integer,
                   ByVal CodigoEAN_infep As String,
                   ByVal ModalidadeBaseICMS_infep As Byte,
                   ByVal ModalidadeBaseICMSSub_infep As Byte,
                   ByVal PorcMargemICMSSub_infep As Double,
                   ByVal PorcReducICMSSub_infep As Double,
                   ByVal StIPI_infep As String,
                   ByVal MotivoDesoneracaoICMS_infep As Byte,
                   ByVal CodNatOper_infep As String,
                   ByVal NumSTIpi_infep As Integer,
                   ByVal NumApi_infep As Short,
                   ByVal CEST_infep As String,
                   ByVal NumCSOSN_infep As Integer,
                   ByVal CSOSN_infep As String,
                   ByVal OrigemProduto_infep As Byte,
                   ByVal PorcCreditoSimplesNacional_infep As Double,
                   ByVal ValCreditoSimplesNacional_infep As Double,
                   ByVal ValBaseIPIFrete_infep As Double,
                   ByVal ValIPIFrete_infep As Double,
                   ByVal ValOutrasIPIFrete_infep As Double,
                   ByVal ValIsentaIPIFrete_infep As Double,
                   ByVal ValBaseIPISeguro_infep As Double,
                   ByVal ValIPISeguro_infep As Double,
                   ByVal ValOutrasIPISeguro_infep As Double,
                   ByVal ValIsentaIPISeguro_infep As Double,
                   ByVal ValBaseIPIDespAcess_infep As Double,
                   ByVal ValIPIDespAcess_infep As Double,
                   ByVal ValOutrasIPIDespAcess_infep As Double,
                   ByVal ValIsentaIPIDespAcess_infep As Double,
                   ByVal NumMscPlc_infep As Short,
                   ByVal AnoPlc_infep As Short,
                   ByVal ContaPlc_infep As String,
                   ByVal STCBS_infep As String,
                   ByVal NumSTCBS_infep As Integer,
                   ByVal ClassTribCBS_infep As String,
                   ByVal NumCTCBS_infep As Integer,
                   ByVal PorcCBS_infep As Double,
                   ByVal PorcCBSEfetiva_infep As Double,
                   ByVal PorcIBSUF_infep As Double,
                   ByVal PorcIBSUFEfetiva_infep As Double,
                   ByVal PorcIBSMunicipio_infep As Double,
                   ByVal PorcIBSMunicipioEfetiva_infep As Double,
                   ByVal ValBaseCBSIBS_infep As Double,
                   ByVal ValCBS_infep As Double,
                   ByVal ValIBSUF_infep As Double,
                   ByVal ValIBSMunicipio_infep As Double,
                   ByVal PorcentReducaoCBS_infep As Double,
                   ByVal PorcentReducaoIBS_infep As Double
                  )
        ' Base-class construction completes before any field of this class is assigned.
        MyBase.New()

        ' Me. is required because every parameter has the same name as its property. Without
        ' it, each line would assign the parameter to itself and leave the field at its
        ' default. These assignments go through the Overridable properties, so a derived
        ' class's setter override runs here, before the derived constructor body has run.
        Me.Empresa_infep = Empresa_infep
        ' Arguments are assigned in the order of the parameter list. Because each setter is
        ' Overridable, a derived override that reads another property during this sequence sees
        ' that property's default if its assignment comes later. It throws if that property is
        ' backed by a nullable field not yet assigned.
        Me.NumNfe_infep = NumNfe_infep
        Me.Num_infep = Num_infep
        Me.NumProd_infep = NumProd_infep
        Me.DescrProd_infep = DescrProd_infep
        Me.Unid_infep = Unid_infep
        ' Quantity, unit price and product total are copied one after another with no arithmetic.
        ' The constructor keeps whatever total the caller passes, even if it differs from quantity
        ' times unit price.
        Me.Qtde_infep = Qtde_infep
        Me.ValUnit_infep = ValUnit_infep
        Me.PorcDescProd_infep = PorcDescProd_infep
        Me.ValTotProd_infep = ValTotProd_infep
        Me.PorcIPI_Infep = PorcIPI_Infep
        Me.ValIpi_infep = ValIpi_infep
        ' A Byte parameter cannot carry more than 255. A caller with a wider value must convert it
        ' first, and VB conversions such as CByte throw OverflowException when the value is
        ' outside 0 to 255.
        Me.IpiIncideICMS_infep = IpiIncideICMS_infep
        Me.PorcICMS_Infep = PorcICMS_Infep
        Me.PorcReduc_Infep = PorcReduc_Infep
        Me.ValBaseIcms_Infep = ValBaseIcms_Infep
        Me.ValIcmsProd_infep = ValIcmsProd_infep
        Me.St_infep = St_infep
        Me.ClassFisc_infep = ClassFisc_infep
        Me.ValOutras_infep = ValOutras_infep
        Me.ValIsenta_infep = ValIsenta_infep
        Me.NCM_infep = NCM_infep
        Me.CFOP_infep = CFOP_infep
        Me.CreditaIPI_infep = CreditaIPI_infep
        Me.PorcReducIPI_infep = PorcReducIPI_infep
        Me.ValBaseIPI_infep = ValBaseIPI_infep
        Me.ValOutrasIPI_infep = ValOutrasIPI_infep
        Me.ValIsentaIPI_infep = ValIsentaIPI_infep
        Me.ValFrete_infep = ValFrete_infep
        Me.ValSeguro_infep = ValSeguro_infep
        Me.ValDespAcess_infep = ValDespAcess_infep
        Me.ValDesconto_infep = ValDesconto_infep
        Me.ValBaseICMSFrete_infep = ValBaseICMSFrete_infep
        Me.ValICMSFrete_infep = ValICMSFrete_infep
        Me.ValOutrasFrete_infep = ValOutrasFrete_infep
        Me.ValIsentaFrete_infep = ValIsentaFrete_infep
        Me.ValBaseICMSSeguro_infep = ValBaseICMSSeguro_infep
        Me.ValICMSSeguro_infep = ValICMSSeguro_infep
        Me.ValOutrasSeguro_infep = ValOutrasSeguro_infep
        Me.ValIsentaSeguro_infep = ValIsentaSeguro_infep
        Me.ValBaseICMSDespAcess_infep = ValBaseICMSDespAcess_infep
        Me.ValICMSDespAcess_infep = ValICMSDespAcess_infep
        Me.ValOutrasDespAcess_infep = ValOutrasDespAcess_infep
        Me.ValIsentaDespAcess_infep = ValIsentaDespAcess_infep
        Me.ValBaseICMSSub_infep = ValBaseICMSSub_infep
        Me.ValICMSSub_infep = ValICMSSub_infep
        Me.PorcICMSSub_infep = PorcICMSSub_infep
        Me.Tipo_infep = Tipo_infep
        ' The parameter is a plain Integer and converts implicitly to the nullable field.
        ' After this constructor every nullable field it assigns holds a value, and a caller
        ' has no way to pass "no value"; 0 is stored as 0.
        Me.NumSTPis_infep = NumSTPis_infep
        Me.NumSTCofins_infep = NumSTCofins_infep
        Me.ValBasePisCredito_infep = ValBasePisCredito_infep
        Me.PorcPisCredito_infep = PorcPisCredito_infep
        Me.ValPisCredito_infep = ValPisCredito_infep
        Me.ValBaseCofinsCredito_infep = ValBaseCofinsCredito_infep
        Me.PorcCofinsCredito_infep = PorcCofinsCredito_infep
        Me.ValCofinsCredito_infep = ValCofinsCredito_infep
        Me.NaturezaCredito_infep = NaturezaCredito_infep
        Me.STPis_infep = STPis_infep
        Me.STCofins_infep = STCofins_infep
        ' After this line _NumSTIcms_infep holds a value, so NumSTIcms_infep reads without
        ' throwing.
        Me.NumSTIcms_infep = NumSTIcms_infep
        Me.CodigoEAN_infep = CodigoEAN_infep
        ' The Byte argument widens to Nullable(Of Byte) here. A 0 passed by the caller is stored
        ' as a real 0 and read back as 0, not treated as empty.
        Me.ModalidadeBaseICMS_infep = ModalidadeBaseICMS_infep
        Me.ModalidadeBaseICMSSub_infep = ModalidadeBaseICMSSub_infep
        Me.PorcMargemICMSSub_infep = PorcMargemICMSSub_infep
        Me.PorcReducICMSSub_infep = PorcReducICMSSub_infep
        Me.StIPI_infep = StIPI_infep
        Me.MotivoDesoneracaoICMS_infep = MotivoDesoneracaoICMS_infep
        Me.CodNatOper_infep = CodNatOper_infep
        Me.NumSTIpi_infep = NumSTIpi_infep
        ' The Short argument converts to Nullable(Of Short). After this line NumApi_infep reads
        ' back the value passed.
        Me.NumApi_infep = NumApi_infep
        Me.CEST_infep = CEST_infep
        Me.NumCSOSN_infep = NumCSOSN_infep
        Me.CSOSN_infep = CSOSN_infep
        Me.OrigemProduto_infep = OrigemProduto_infep
        Me.PorcCreditoSimplesNacional_infep = PorcCreditoSimplesNacional_infep
        Me.ValCreditoSimplesNacional_infep = ValCreditoSimplesNacional_infep
        Me.ValBaseIPIFrete_infep = ValBaseIPIFrete_infep
        Me.ValIPIFrete_infep = ValIPIFrete_infep
        Me.ValOutrasIPIFrete_infep = ValOutrasIPIFrete_infep
        Me.ValIsentaIPIFrete_infep = ValIsentaIPIFrete_infep
        Me.ValBaseIPISeguro_infep = ValBaseIPISeguro_infep
        Me.ValIPISeguro_infep = ValIPISeguro_infep
        Me.ValOutrasIPISeguro_infep = ValOutrasIPISeguro_infep
        Me.ValIsentaIPISeguro_infep = ValIsentaIPISeguro_infep
        Me.ValBaseIPIDespAcess_infep = ValBaseIPIDespAcess_infep
        Me.ValIPIDespAcess_infep = ValIPIDespAcess_infep
        Me.ValOutrasIPIDespAcess_infep = ValOutrasIPIDespAcess_infep
        Me.ValIsentaIPIDespAcess_infep = ValIsentaIPIDespAcess_infep
        ' Both Plc numbers arrive as Short and are stored as present values, so after the full
        ' constructor neither NumMscPlc_infep nor AnoPlc_infep throws on read.
        Me.NumMscPlc_infep = NumMscPlc_infep
        Me.AnoPlc_infep = AnoPlc_infep
        Me.ContaPlc_infep = ContaPlc_infep
        Me.STCBS_infep = STCBS_infep
        ' Once these lines run, NumSTCBS_infep and NumCTCBS_infep hold values, even if the caller
        ' passed 0.
        Me.NumSTCBS_infep = NumSTCBS_infep
        Me.ClassTribCBS_infep = ClassTribCBS_infep
        Me.NumCTCBS_infep = NumCTCBS_infep
        Me.PorcCBS_infep = PorcCBS_infep
        Me.PorcCBSEfetiva_infep = PorcCBSEfetiva_infep
        Me.PorcIBSUF_infep = PorcIBSUF_infep
        Me.PorcIBSUFEfetiva_infep = PorcIBSUFEfetiva_infep
        Me.PorcIBSMunicipio_infep = PorcIBSMunicipio_infep
        Me.PorcIBSMunicipioEfetiva_infep = PorcIBSMunicipioEfetiva_infep
        Me.ValBaseCBSIBS_infep = ValBaseCBSIBS_infep
        Me.ValCBS_infep = ValCBS_infep
        Me.ValIBSUF_infep = ValIBSUF_infep
        Me.ValIBSMunicipio_infep = ValIBSMunicipio_infep
        Me.PorcentReducaoCBS_infep = PorcentReducaoCBS_infep
        ' Any derived class's constructor body runs only after this last assignment, so a derived
        ' class can overwrite any value stored here.
        Me.PorcentReducaoIBS_infep = PorcentReducaoIBS_infep

    End Sub

#End Region

#Region "Propriedades"

    ''' <summary>
    ''' Every property in this region is Overridable and does no validation, trimming or
    ''' rounding. The setter stores exactly what it receives and the getter returns it
    ''' unchanged, apart from the .Value unwrapping on nullable fields.
    ''' </summary>
    Public Overridable Property Empresa_infep() As Short
        Get
            ' Empresa_infep is a Short, so its range is -32768 to 32767. Callers holding a wider
            ' type must convert before calling the setter.
            Return Me._Empresa_infep
        End Get
        Set(ByVal Value As Short)
            Me._Empresa_infep = Value
        End Set
    End Property

    Public Overridable Property NumNfe_infep() As Integer
        Get
            Return Me._NumNfe_infep
        End Get
        Set(ByVal Value As Integer)
            Me._NumNfe_infep = Value
        End Set
    End Property

    Public Overridable Property Num_infep() As Integer
        Get
            Return Me._Num_infep
        End Get
        Set(ByVal Value As Integer)
            Me._Num_infep = Value
        End Set
    End Property

    Public Overridable Property NumProd_infep() As String
        Get
            ' The getter returns the stored string reference. Strings are immutable, so a caller
            ' cannot change the stored text through the returned value; it can only replace it
            ' through the setter.
            Return Me._NumProd_infep
        End Get
        Set(ByVal Value As String)
            Me._NumProd_infep = Value
        End Set
    End Property

    Public Overridable Property DescrProd_infep() As String
        Get
            Return Me._DescrProd_infep
        End Get
        Set(ByVal Value As String)
            Me._DescrProd_infep = Value
        End Set
    End Property

    Public Overridable Property Unid_infep() As String
        Get
            Return Me._Unid_infep
        End Get
        Set(ByVal Value As String)
            Me._Unid_infep = Value
        End Set
    End Property

    Public Overridable Property Qtde_infep() As Double
        Get
            Return Me._Qtde_infep
        End Get
        Set(ByVal Value As Double)
            ' The setter accepts any Double, including negatives, Double.NaN and infinities. A
            ' stored NaN compares unequal even to itself, so a check such as Qtde_infep =
            ' Qtde_infep is False for it.
            Me._Qtde_infep = Value
        End Set
    End Property

    Public Overridable Property ValUnit_infep() As Double
        Get
            Return Me._ValUnit_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValUnit_infep = Value
        End Set
    End Property

    Public Overridable Property PorcDescProd_infep() As Double
        Get
            Return Me._PorcDescProd_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcDescProd_infep = Value
        End Set
    End Property

    Public Overridable Property ValTotProd_infep() As Double
        Get
            Return Me._ValTotProd_infep
        End Get
        Set(ByVal Value As Double)
            ' Reading this returns the stored total, never a value recomputed from Qtde_infep and
            ' ValUnit_infep.
            Me._ValTotProd_infep = Value
        End Set
    End Property

    Public Overridable Property PorcIPI_Infep() As Double
        Get
            Return Me._PorcIPI_Infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcIPI_Infep = Value
        End Set
    End Property

    Public Overridable Property ValIpi_infep() As Double
        Get
            Return Me._ValIpi_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIpi_infep = Value
        End Set
    End Property

    Public Overridable Property IpiIncideICMS_infep() As Byte
        Get
            Return Me._IpiIncideICMS_infep
        End Get
        Set(ByVal Value As Byte)
            ' The setter stores any Byte from 0 to 255, so reading back 2 is possible if 2 was
            ' stored.
            Me._IpiIncideICMS_infep = Value
        End Set
    End Property

    Public Overridable Property PorcICMS_Infep() As Double
        Get
            Return Me._PorcICMS_Infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcICMS_Infep = Value
        End Set
    End Property

    Public Overridable Property PorcReduc_Infep() As Double
        Get
            Return Me._PorcReduc_Infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcReduc_Infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseIcms_Infep() As Double
        Get
            Return Me._ValBaseIcms_Infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseIcms_Infep = Value
        End Set
    End Property

    Public Overridable Property ValIcmsProd_infep() As Double
        Get
            Return Me._ValIcmsProd_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIcmsProd_infep = Value
        End Set
    End Property

    Public Overridable Property St_infep() As String
        Get
            Return Me._St_infep
        End Get
        Set(ByVal Value As String)
            Me._St_infep = Value
        End Set
    End Property

    Public Overridable Property ClassFisc_infep() As String
        Get
            Return Me._ClassFisc_infep
        End Get
        Set(ByVal Value As String)
            Me._ClassFisc_infep = Value
        End Set
    End Property

    Public Overridable Property ValOutras_infep() As Double
        Get
            Return Me._ValOutras_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValOutras_infep = Value
        End Set
    End Property

    Public Overridable Property ValIsenta_infep() As Double
        Get
            Return Me._ValIsenta_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIsenta_infep = Value
        End Set
    End Property

    Public Overridable Property NCM_infep() As String
        Get
            Return Me._NCM_infep
        End Get
        Set(ByVal Value As String)
            Me._NCM_infep = Value
        End Set
    End Property

    Public Overridable Property CFOP_infep() As String
        Get
            Return Me._CFOP_infep
        End Get
        Set(ByVal Value As String)
            Me._CFOP_infep = Value
        End Set
    End Property

    Public Overridable Property CreditaIPI_infep() As Boolean
        Get
            ' This reads False until set, because Boolean fields default to False and this one is
            ' not nullable.
            Return Me._CreditaIPI_infep
        End Get
        Set(ByVal Value As Boolean)
            Me._CreditaIPI_infep = Value
        End Set
    End Property

    Public Overridable Property PorcReducIPI_infep() As Double
        Get
            Return Me._PorcReducIPI_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcReducIPI_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseIPI_infep() As Double
        Get
            Return Me._ValBaseIPI_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseIPI_infep = Value
        End Set
    End Property

    Public Overridable Property ValOutrasIPI_infep() As Double
        Get
            Return Me._ValOutrasIPI_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValOutrasIPI_infep = Value
        End Set
    End Property

    Public Overridable Property ValIsentaIPI_infep() As Double
        Get
            Return Me._ValIsentaIPI_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIsentaIPI_infep = Value
        End Set
    End Property

    Public Overridable Property ValFrete_infep() As Double
        Get
            Return Me._ValFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValSeguro_infep() As Double
        Get
            Return Me._ValSeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValSeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValDespAcess_infep() As Double
        Get
            Return Me._ValDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValDespAcess_infep = Value
        End Set
    End Property

    Public Overridable Property ValDesconto_infep() As Double
        Get
            Return Me._ValDesconto_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValDesconto_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseICMSFrete_infep() As Double
        Get
            Return Me._ValBaseICMSFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseICMSFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValICMSFrete_infep() As Double
        Get
            Return Me._ValICMSFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValICMSFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValOutrasFrete_infep() As Double
        Get
            Return Me._ValOutrasFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValOutrasFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValIsentaFrete_infep() As Double
        Get
            Return Me._ValIsentaFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIsentaFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseICMSSeguro_infep() As Double
        Get
            Return Me._ValBaseICMSSeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseICMSSeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValICMSSeguro_infep() As Double
        Get
            Return Me._ValICMSSeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValICMSSeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValOutrasSeguro_infep() As Double
        Get
            Return Me._ValOutrasSeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValOutrasSeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValIsentaSeguro_infep() As Double
        Get
            Return Me._ValIsentaSeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIsentaSeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseICMSDespAcess_infep() As Double
        Get
            Return Me._ValBaseICMSDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseICMSDespAcess_infep = Value
        End Set
    End Property

    Public Overridable Property ValICMSDespAcess_infep() As Double
        Get
            Return Me._ValICMSDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValICMSDespAcess_infep = Value
        End Set
    End Property

    Public Overridable Property ValOutrasDespAcess_infep() As Double
        Get
            Return Me._ValOutrasDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValOutrasDespAcess_infep = Value
        End Set
    End Property

    Public Overridable Property ValIsentaDespAcess_infep() As Double
        Get
            Return Me._ValIsentaDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIsentaDespAcess_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseICMSSub_infep() As Double
        Get
            Return Me._ValBaseICMSSub_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseICMSSub_infep = Value
        End Set
    End Property

    Public Overridable Property ValICMSSub_infep() As Double
        Get
            Return Me._ValICMSSub_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValICMSSub_infep = Value
        End Set
    End Property

    Public Overridable Property PorcICMSSub_infep() As Double
        Get
            Return Me._PorcICMSSub_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcICMSSub_infep = Value
        End Set
    End Property

    Public Overridable Property Tipo_infep() As String
        Get
            Return Me._Tipo_infep
        End Get
        Set(ByVal Value As String)
            Me._Tipo_infep = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter unwraps the field with .Value. It throws InvalidOperationException while the
    ''' field holds no value, as it does after the parameterless constructor until this setter
    ''' is called. The setter can only store a value, never clear it back to empty.
    ''' </summary>
    Public Overridable Property NumSTPis_infep() As Integer
        Get
            Return Me._NumSTPis_infep.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumSTPis_infep = Value
        End Set
    End Property

    Public Overridable Property NumSTCofins_infep() As Integer
        Get
            ' Like NumSTPis_infep, this getter throws InvalidOperationException while empty.
            ' Nothing in this class exposes HasValue publicly. Outside code that cannot be sure
            ' the setter ran has to catch the exception, while a derived class can test
            ' _NumSTCofins_infep.HasValue directly. A COM client calling the getter receives a
            ' failure HRESULT instead of a value.
            Return Me._NumSTCofins_infep.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumSTCofins_infep = Value
        End Set
    End Property

    Public Overridable Property ValBasePisCredito_infep() As Double
        Get
            ' Unlike the nullable numbers around it, this getter and the other credit getters
            ' never throw; they return 0 when nothing was stored.
            Return Me._ValBasePisCredito_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBasePisCredito_infep = Value
        End Set
    End Property

    Public Overridable Property PorcPisCredito_infep() As Double
        Get
            Return Me._PorcPisCredito_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcPisCredito_infep = Value
        End Set
    End Property

    Public Overridable Property ValPisCredito_infep() As Double
        Get
            Return Me._ValPisCredito_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValPisCredito_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseCofinsCredito_infep() As Double
        Get
            Return Me._ValBaseCofinsCredito_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseCofinsCredito_infep = Value
        End Set
    End Property

    Public Overridable Property PorcCofinsCredito_infep() As Double
        Get
            Return Me._PorcCofinsCredito_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcCofinsCredito_infep = Value
        End Set
    End Property

    Public Overridable Property ValCofinsCredito_infep() As Double
        Get
            Return Me._ValCofinsCredito_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValCofinsCredito_infep = Value
        End Set
    End Property

    Public Overridable Property NaturezaCredito_infep() As String
        Get
            Return Me._NaturezaCredito_infep
        End Get
        Set(ByVal Value As String)
            Me._NaturezaCredito_infep = Value
        End Set
    End Property

    Public Overridable Property STPis_infep() As String
        Get
            Return Me._STPis_infep
        End Get
        Set(ByVal Value As String)
            Me._STPis_infep = Value
        End Set
    End Property

    Public Overridable Property STCofins_infep() As String
        Get
            Return Me._STCofins_infep
        End Get
        Set(ByVal Value As String)
            Me._STCofins_infep = Value
        End Set
    End Property

    Public Overridable Property NumSTIcms_infep() As Integer
        Get
            ' This throws while _NumSTIcms_infep is empty, which is its state after the
            ' parameterless constructor. After the full constructor it holds the argument given.
            Return Me._NumSTIcms_infep.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumSTIcms_infep = Value
        End Set
    End Property

    ''' <summary>
    ''' Neither constructor takes this total. It stays empty after both constructors, and
    ''' reading it before the setter runs throws InvalidOperationException.
    ''' </summary>
    Public Overridable Property ValTotBaseICMS_infep() As Double
        Get
            Return Me._ValTotBaseICMS_infep.Value
        End Get
        Set(ByVal Value As Double)
            ' Any Double stored here, 0 included, makes the field hold a value, and from then on
            ' the getter returns it. This property offers no way to make the field empty again.
            Me._ValTotBaseICMS_infep = Value
        End Set
    End Property

    ''' <summary>
    ''' Like ValTotBaseICMS_infep, this is never set by a constructor and throws on read until
    ''' assigned through the setter.
    ''' </summary>
    Public Overridable Property ValTotICMS_infep() As Double
        Get
            Return Me._ValTotICMS_infep.Value
        End Get
        Set(ByVal Value As Double)
            ' Setting ValTotICMS_infep does not touch ValTotBaseICMS_infep, so each total must be
            ' assigned on its own before it is read.
            Me._ValTotICMS_infep = Value
        End Set
    End Property

    ''' <summary>
    ''' This property has no setter, and neither constructor assigns _ValTotOutras_infep, so on
    ''' an instance of this class the getter throws InvalidOperationException. The only way to
    ''' give it a value is for a derived class to write the protected field first.
    ''' </summary>
    Public Overridable ReadOnly Property ValTotOutras_infep() As Double
        Get
            Return Me._ValTotOutras_infep.Value
        End Get
    End Property

    ''' <summary>
    ''' There is no setter and no constructor assignment, so _ValTotIsenta_infep stays empty.
    ''' Reading this property throws InvalidOperationException unless a derived class has
    ''' written the protected field.
    ''' </summary>
    Public Overridable ReadOnly Property ValTotIsenta_infep() As Double
        Get
            Return Me._ValTotIsenta_infep.Value
        End Get
    End Property

    Public Overridable Property CodigoEAN_infep() As String
        Get
            Return Me._CodigoEAN_infep
        End Get
        Set(ByVal Value As String)
            ' The setter keeps Nothing, an empty string and any other text as given, and none is
            ' turned into another.
            Me._CodigoEAN_infep = Value
        End Set
    End Property

    ''' <summary>
    ''' The Byte-typed nullable properties (this one, ModalidadeBaseICMSSub,
    ''' MotivoDesoneracaoICMS and OrigemProduto) accept only 0 to 255 through the setter. Like
    ''' the other nullable-backed properties, they throw on read while empty.
    ''' </summary>
    Public Overridable Property ModalidadeBaseICMS_infep() As Byte
        Get
            Return Me._ModalidadeBaseICMS_infep.Value
        End Get
        Set(ByVal Value As Byte)
            Me._ModalidadeBaseICMS_infep = Value
        End Set
    End Property

    Public Overridable Property ModalidadeBaseICMSSub_infep() As Byte
        Get
            ' ModalidadeBaseICMSSub_infep is independent of ModalidadeBaseICMS_infep. Setting one
            ' leaves the other empty if it was empty.
            Return Me._ModalidadeBaseICMSSub_infep.Value
        End Get
        Set(ByVal Value As Byte)
            Me._ModalidadeBaseICMSSub_infep = Value
        End Set
    End Property

    Public Overridable Property PorcMargemICMSSub_infep() As Double
        Get
            Return Me._PorcMargemICMSSub_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcMargemICMSSub_infep = Value
        End Set
    End Property

    Public Overridable Property PorcReducICMSSub_infep() As Double
        Get
            Return Me._PorcReducICMSSub_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcReducICMSSub_infep = Value
        End Set
    End Property

    Public Overridable Property StIPI_infep() As String
        Get
            Return Me._StIPI_infep
        End Get
        Set(ByVal Value As String)
            Me._StIPI_infep = Value
        End Set
    End Property

    Public Overridable Property MotivoDesoneracaoICMS_infep() As Byte
        Get
            Return Me._MotivoDesoneracaoICMS_infep.Value
        End Get
        Set(ByVal Value As Byte)
            Me._MotivoDesoneracaoICMS_infep = Value
        End Set
    End Property

    Public Overridable Property CodNatOper_infep() As String
        Get
            Return Me._CodNatOper_infep
        End Get
        Set(ByVal Value As String)
            Me._CodNatOper_infep = Value
        End Set
    End Property

    Public Overridable Property NumSTIpi_infep() As Integer
        Get
            ' NumSTIpi_infep throws on read while empty, and filling StIPI_infep does not give it
            ' a value.
            Return Me._NumSTIpi_infep.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumSTIpi_infep = Value
        End Set
    End Property

    Public Overridable Property NumApi_infep() As Short
        Get
            ' The getter returns the stored Short with no conversion and throws while the field is
            ' empty.
            Return Me._NumApi_infep.Value
        End Get
        Set(ByVal Value As Short)
            Me._NumApi_infep = Value
        End Set
    End Property

    Public Overridable Property CEST_infep() As String
        Get
            Return Me._CEST_infep
        End Get
        Set(ByVal Value As String)
            Me._CEST_infep = Value
        End Set
    End Property

    Public Overridable Property NumCSOSN_infep() As Integer
        Get
            ' Filling CSOSN_infep does not fill this number. After the parameterless constructor
            ' this getter throws until its own setter runs, even if the string is set.
            Return Me._NumCSOSN_infep.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumCSOSN_infep = Value
        End Set
    End Property

    Public Overridable Property CSOSN_infep() As String
        Get
            Return Me._CSOSN_infep
        End Get
        Set(ByVal Value As String)
            Me._CSOSN_infep = Value
        End Set
    End Property

    Public Overridable Property OrigemProduto_infep() As Byte
        Get
            ' OrigemProduto_infep throws while empty. After the full constructor it holds the Byte
            ' passed, 0 included.
            Return Me._OrigemProduto_infep.Value
        End Get
        Set(ByVal Value As Byte)
            Me._OrigemProduto_infep = Value
        End Set
    End Property

    Public Overridable Property PorcCreditoSimplesNacional_infep() As Double
        Get
            Return Me._PorcCreditoSimplesNacional_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcCreditoSimplesNacional_infep = Value
        End Set
    End Property

    Public Overridable Property ValCreditoSimplesNacional_infep() As Double
        Get
            Return Me._ValCreditoSimplesNacional_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValCreditoSimplesNacional_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseIPIFrete_infep() As Double
        Get
            Return Me._ValBaseIPIFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseIPIFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValIPIFrete_infep() As Double
        Get
            Return Me._ValIPIFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIPIFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValOutrasIPIFrete_infep() As Double
        Get
            Return Me._ValOutrasIPIFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValOutrasIPIFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValIsentaIPIFrete_infep() As Double
        Get
            Return Me._ValIsentaIPIFrete_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIsentaIPIFrete_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseIPISeguro_infep() As Double
        Get
            Return Me._ValBaseIPISeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseIPISeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValIPISeguro_infep() As Double
        Get
            Return Me._ValIPISeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIPISeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValOutrasIPISeguro_infep() As Double
        Get
            Return Me._ValOutrasIPISeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValOutrasIPISeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValIsentaIPISeguro_infep() As Double
        Get
            Return Me._ValIsentaIPISeguro_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIsentaIPISeguro_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseIPIDespAcess_infep() As Double
        Get
            Return Me._ValBaseIPIDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseIPIDespAcess_infep = Value
        End Set
    End Property

    Public Overridable Property ValIPIDespAcess_infep() As Double
        Get
            Return Me._ValIPIDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIPIDespAcess_infep = Value
        End Set
    End Property

    Public Overridable Property ValOutrasIPIDespAcess_infep() As Double
        Get
            Return Me._ValOutrasIPIDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValOutrasIPIDespAcess_infep = Value
        End Set
    End Property

    Public Overridable Property ValIsentaIPIDespAcess_infep() As Double
        Get
            Return Me._ValIsentaIPIDespAcess_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIsentaIPIDespAcess_infep = Value
        End Set
    End Property

    ''' <summary>
    ''' The full constructor does not take this IPI total, so it must be assigned explicitly
    ''' before the getter is used, or .Value throws InvalidOperationException.
    ''' </summary>
    Public Overridable Property ValTotBaseIPI_infep() As Double
        Get
            Return Me._ValTotBaseIPI_infep.Value
        End Get
        Set(ByVal Value As Double)
            Me._ValTotBaseIPI_infep = Value
        End Set
    End Property

    ''' <summary>
    ''' This is also absent from the full constructor. It throws on read until the setter has
    ''' run.
    ''' </summary>
    Public Overridable Property ValTotIPI_infep() As Double
        Get
            Return Me._ValTotIPI_infep.Value
        End Get
        Set(ByVal Value As Double)
            ' Setting ValTotIPI_infep leaves ValTotBaseIPI_infep as it was, so both must be
            ' assigned separately before either is read.
            Me._ValTotIPI_infep = Value
        End Set
    End Property

    ''' <summary>
    ''' This follows the same rule as ValTotOutras_infep. There is no setter and no constructor
    ''' assignment, so reading it throws InvalidOperationException unless a derived class has
    ''' set _ValTotOutrasIPI_infep.
    ''' </summary>
    Public Overridable ReadOnly Property ValTotOutrasIPI_infep() As Double
        Get
            Return Me._ValTotOutrasIPI_infep.Value
        End Get
    End Property

    ''' <summary>
    ''' Reading this throws InvalidOperationException unless a derived class has set
    ''' _ValTotIsentaIPI_infep, because nothing else in the class assigns it.
    ''' </summary>
    Public Overridable ReadOnly Property ValTotIsentaIPI_infep() As Double
        Get
            Return Me._ValTotIsentaIPI_infep.Value
        End Get
    End Property

    ''' <summary>
    ''' NumMscPlc_infep and AnoPlc_infep are Short over nullable fields. Values must fit -32768
    ''' to 32767 before reaching the setter, and the getter throws while the field is empty.
    ''' </summary>
    Public Overridable Property NumMscPlc_infep() As Short
        Get
            Return Me._NumMscPlc_infep.Value
        End Get
        Set(ByVal Value As Short)
            Me._NumMscPlc_infep = Value
        End Set
    End Property

    Public Overridable Property AnoPlc_infep() As Short
        Get
            Return Me._AnoPlc_infep.Value
        End Get
        Set(ByVal Value As Short)
            Me._AnoPlc_infep = Value
        End Set
    End Property

    Public Overridable Property ContaPlc_infep() As String
        Get
            Return Me._ContaPlc_infep
        End Get
        Set(ByVal Value As String)
            Me._ContaPlc_infep = Value
        End Set
    End Property

    Public Overridable Property STCBS_infep() As String
        Get
            Return Me._STCBS_infep
        End Get
        Set(ByVal Value As String)
            Me._STCBS_infep = Value
        End Set
    End Property

    Public Overridable Property NumSTCBS_infep() As Integer
        Get
            ' NumSTCBS_infep throws while empty, and a filled STCBS_infep does not change that.
            Return Me._NumSTCBS_infep.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumSTCBS_infep = Value
        End Set
    End Property

    Public Overridable Property ClassTribCBS_infep() As String
        Get
            Return Me._ClassTribCBS_infep
        End Get
        Set(ByVal Value As String)
            Me._ClassTribCBS_infep = Value
        End Set
    End Property

    Public Overridable Property NumCTCBS_infep() As Integer
        Get
            ' NumCTCBS_infep throws while empty, and a filled ClassTribCBS_infep does not change
            ' that.
            Return Me._NumCTCBS_infep.Value
        End Get
        Set(ByVal Value As Integer)
            Me._NumCTCBS_infep = Value
        End Set
    End Property

    Public Overridable Property PorcCBS_infep() As Double
        Get
            Return Me._PorcCBS_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcCBS_infep = Value
        End Set
    End Property

    Public Overridable Property PorcCBSEfetiva_infep() As Double
        Get
            Return Me._PorcCBSEfetiva_infep
        End Get
        Set(ByVal Value As Double)
            ' PorcCBSEfetiva_infep returns exactly what was stored. It is not recomputed when
            ' PorcCBS_infep or PorcentReducaoCBS_infep changes.
            Me._PorcCBSEfetiva_infep = Value
        End Set
    End Property

    Public Overridable Property PorcIBSUF_infep() As Double
        Get
            Return Me._PorcIBSUF_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcIBSUF_infep = Value
        End Set
    End Property

    Public Overridable Property PorcIBSUFEfetiva_infep() As Double
        Get
            Return Me._PorcIBSUFEfetiva_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcIBSUFEfetiva_infep = Value
        End Set
    End Property

    Public Overridable Property PorcIBSMunicipio_infep() As Double
        Get
            Return Me._PorcIBSMunicipio_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcIBSMunicipio_infep = Value
        End Set
    End Property

    Public Overridable Property PorcIBSMunicipioEfetiva_infep() As Double
        Get
            Return Me._PorcIBSMunicipioEfetiva_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcIBSMunicipioEfetiva_infep = Value
        End Set
    End Property

    Public Overridable Property ValBaseCBSIBS_infep() As Double
        Get
            Return Me._ValBaseCBSIBS_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValBaseCBSIBS_infep = Value
        End Set
    End Property

    Public Overridable Property ValCBS_infep() As Double
        Get
            Return Me._ValCBS_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValCBS_infep = Value
        End Set
    End Property

    Public Overridable Property ValIBSUF_infep() As Double
        Get
            Return Me._ValIBSUF_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIBSUF_infep = Value
        End Set
    End Property

    Public Overridable Property ValIBSMunicipio_infep() As Double
        Get
            Return Me._ValIBSMunicipio_infep
        End Get
        Set(ByVal Value As Double)
            Me._ValIBSMunicipio_infep = Value
        End Set
    End Property

    Public Overridable Property PorcentReducaoCBS_infep() As Double
        Get
            Return Me._PorcentReducaoCBS_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcentReducaoCBS_infep = Value
        End Set
    End Property

    Public Overridable Property PorcentReducaoIBS_infep() As Double
        Get
            Return Me._PorcentReducaoIBS_infep
        End Get
        Set(ByVal Value As Double)
            Me._PorcentReducaoIBS_infep = Value
        End Set
    End Property

#End Region

#Region "Métodos Qualificadores de Acesso"
    ''' <summary>
    ''' The return type is the column-name class for this table's repository. It is exposed as a
    ''' method rather than a property, and the object is created lazily on the first call.
    ''' </summary>
    Public Function ColumnNames() As _
    Talledex.UAU.Repositorio._ItensNotaFiscalEntProduto.ItensNotaFiscalEntProdutoColumnNames
        ' A Static local in an instance method keeps its value between calls on the same
        ' object. Each instance has its own copy, so the column-name object is created at most
        ' once per instance rather than once for the whole class.
        Static _ColumnNames _
         As Talledex.UAU.Repositorio._ItensNotaFiscalEntProduto.ItensNotaFiscalEntProdutoColumnNames

        ' Only the first call on an instance creates the object. Later calls return that same
        ' object rather than a new one.
        If (_ColumnNames Is Nothing) Then
            ' This runs only on the first call for an instance and builds the object with its
            ' parameterless constructor.
            _ColumnNames = _
             New Talledex.UAU.Repositorio._ItensNotaFiscalEntProduto. _
             ItensNotaFiscalEntProdutoColumnNames()
        End If

        ' Every call on the same instance returns the same reference, so any state the returned
        ' object carries is shared by all callers of that instance. A second instance of this
        ' class gets its own object.
        Return _ColumnNames
    End Function
#End Region

End Class
#End Region
