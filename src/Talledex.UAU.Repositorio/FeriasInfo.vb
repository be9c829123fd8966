' Carries one record's many values as a COM-visible data object, with one Protected backing field
' per value and one overridable property over each field. The long constructor takes every value
' as a plain type and assigns each one through its property, so after it runs every field,
' Nullable ones included, holds a value. Most fields are plain Double, Boolean, Date, Short or
' String, and some are Nullable while their properties still use the plain type, so those wrap on
' write and unwrap on read. ColumnNames lazily builds a column-name object once per instance and
' reuses it afterwards.
Imports Talledex.UAU.DAL
Imports System
Imports System.Runtime.InteropServices
Imports _Ferias

''' <summary>
''' AutoDual exposes the public properties and ColumnNames to COM clients through a generated dual
''' interface, for both early and late binding.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(ClassInterfaceType.AutoDual)> _
Public Class FeriasInfo
Inherits Info


#Region " Campos "
''' <summary>
''' Fields are Protected, so a derived class can read or write them directly, skipping the property
''' setters, which is the only way to put a Nullable field back to "no value".
''' </summary>
Protected _Empresa_Fer As Short
Protected _Obra_Fer As String
''' <summary>
''' Plain Date fields start at the Date type's default value, not at no value, so reading them
''' before assignment never fails.
''' </summary>
Protected _DataInicio_Fer As Date
Protected _DataTermino_Fer As Date
''' <summary>
''' Plain Double fields start at 0 and plain Boolean fields at False after the parameterless
''' constructor.
''' </summary>
Protected _Valor_Fer As Double
Protected _ValAbono_Fer As Double
Protected _ValAbonoParc_Fer As Double
Protected _ValIrrf_Fer As Double
Protected _ValInss_Fer As Double
Protected _ValAdiantamento_Fer As Double
Protected _ValAdiantDecTer_Fer As Double
Protected _ValAdicional_Fer As Double
Protected _ValSalBase_Fer As Double
Protected _PorcIrrf_Fer As Double
Protected _PorcInss_Fer As Double
Protected _QtdeDias_Fer As Double
''' <summary>
''' First Nullable field of the record; it stays without a value until its property or the
''' constructor assigns one.
''' </summary>
Protected _QtdeFaltas_Fer As Nullable(Of Double)
Protected _FeriasDefinit_Fer As Boolean
Protected _ValTotalDesc_Fer As Double
Protected _ValAssiduidade_Fer As Double
Protected _ValFerDobro_Fer As Double
Protected _ValAbonoDobro_Fer As Double
Protected _ValMedias_Fer As Double
Protected _QtdeDiasCol_Fer As Double
Protected _MediaHoraExtra_Fer As Boolean
Protected _ValGratificacao_Fer As Double
Protected _ValLicencaRemun_Fer As Double
Protected _DataPgto_Fer As Date
Protected _UsrCad_Fer As String
Protected _DataCad_Fer As Date
Protected _NumFer_Fer As Short
Protected _NumCapRH_Fer As Integer
Protected _DataAnoAq_Fer As Date
Protected _Coletiva_Fer As Boolean
''' <summary>
''' Nullable Int32 behind a plain Int32 property; reading that property before assignment throws
''' InvalidOperationException.
''' </summary>
Protected _NumProc_Fer As Nullable(Of Int32)
Protected _DescVerbaFixa_Fer As Boolean
Protected _CalcDsrHxAdicNot_Fer As Boolean
Protected _CalcSobPerAquisitivo_Fer As Boolean
''' <summary>
''' Nullable Short field, set only through the Short property EmpresaProc_Fer or directly by a
''' derived class.
''' </summary>
Protected _EmpresaProc_Fer As Nullable(Of Short)
Protected _ObraProc_Fer As String
Protected _ValTribFgtsD_Fer As Nullable(Of Double)
Protected _ValFgtsD_Fer As Nullable(Of Double)
Protected _LicencaRemunerada_Fer As Boolean
Protected _CAP_Fer As String
Protected _ValTribIrrf_Fer As Nullable(Of Double)
Protected _AbonoAntesDepois_Fer As Boolean
Protected _QtdeDiasAbono_Fer As Nullable(Of Double)
Protected _AvosInteiroFracionado_Fer As Boolean
Protected _FeriasConvencao_Fer As Boolean
''' <summary>
''' Nullable start and end dates, unlike the plain DataInicio_Fer and DataTermino_Fer fields above,
''' which always read as a date.
''' </summary>
Protected _DataIniFerias_Fer As Nullable(Of Date)
Protected _DataFimFerias_Fer As Nullable(Of Date)
Protected _CodCargo_Fer As String
Protected _NumFunc_Fer As Nullable(Of Int32)
Protected _CodDep_Fer As String
''' <summary>
''' Nullable Boolean, so before assignment it is neither True nor False and reading its Boolean
''' property throws.
''' </summary>
Protected _MediasHoraExtraSeparada_Fer As Nullable(Of Boolean)
Protected _Observacao_Fer As String
Protected _QtdeDiasLicRemunerada_Fer As Nullable(Of Double)
''' <summary>
''' Nullable Byte, so once set it holds 0 to 255; the Byte property cannot receive anything outside
''' that range.
''' </summary>
Protected _QtdeDiasNConsiderados_fer As Nullable(Of Byte)
Protected _AbonoDasFaltas_fer As Nullable(Of Boolean)
Protected _DobroParcial_fer As Nullable(Of Boolean)
Protected _CalculoUmTerco_Fer As Boolean
Protected _NumFerSemUmTerco_Fer As Nullable(Of Short)
Protected _RemuneracaoUmTerco_Fer As Nullable(Of Boolean)
Protected _BaseBrutaIRRF_Fer As Nullable(Of Double)
Protected _VlrDedIRRFPensao_Fer As Nullable(Of Double)
Protected _VlrDedIRRFDependente_Fer As Nullable(Of Double)
''' <summary>
''' Nullable Byte, exposed below as a plain Byte property.
''' </summary>
Protected _IndicaCalculoIRRF_Fer As Nullable(Of Byte)
''' <summary>
''' Last field, a plain Date, so it reads as the Date default until set.
''' </summary>
Protected _DataPrevistaPgto_Fer As Date

#End Region

#Region " Construtores "

''' <summary>
''' Leaves each field at its type default: 0, False, the default Date, Nothing for strings and no
''' value for every Nullable field.
''' </summary>
Public Sub New()

End Sub

''' <summary>
''' Every parameter is a plain type, so a caller must give a concrete value even for fields stored
''' as Nullable. Arguments are positional and many share the Double or Boolean type, so swapping two
''' neighbours still compiles and silently stores values in the wrong fields.
''' </summary>
Public Sub New(ByVal Empresa_Fer As Short, _
               ByVal Obra_Fer As String, _
               ByVal DataInicio_Fer As Date, _
               ByVal DataTermino_Fer As Date, _
               ByVal Valor_Fer As Double, _
               ByVal ValAbono_Fer As Double, _
               ByVal ValAbonoParc_Fer As Double, _
               ByVal ValIrrf_Fer As Double, _
               ByVal ValInss_Fer As Double, _
               ByVal ValAdiantamento_Fer As Double, _
               ByVal ValAdiantDecTer_Fer As Double, _
               ByVal ValAdicional_Fer As Double, _
               ByVal ValSalBase_Fer As Double, _
               ByVal PorcIrrf_Fer As Double, _
               ByVal PorcInss_Fer As Double, _
               ByVal QtdeDias_Fer As Double, _
               ByVal QtdeFaltas_Fer As Double, _
               ByVal FeriasDefinit_Fer As Boolean, _
               ByVal ValTotalDesc_Fer As Double, _
               ByVal ValAssiduidade_Fer As Double, _
               ByVal ValFerDobro_Fer As Double, _
               ByVal ValAbonoDobro_Fer As Double, _
               ByVal ValMedias_Fer As Double, _
               ByVal QtdeDiasCol_Fer As Double, _
               ByVal MediaHoraExtra_Fer As Boolean, _
               ByVal ValGratificacao_Fer As Double, _
               ByVal ValLicencaRemun_Fer As Double, _
               ByVal DataPgto_Fer As Date, _
               ByVal UsrCad_Fer As String, _
               ByVal DataCad_Fer As Date, _
               ByVal NumFer_Fer As Short, _
               ByVal NumCapRH_Fer As Integer, _
               ByVal DataAnoAq_Fer As Date, _
               ByVal Coletiva_Fer As Boolean, _
               ByVal NumProc_Fer As Integer, _
               ByVal DescVerbaFixa_Fer As Boolean, _
               ByVal CalcDsrHxAdicNot_Fer As Boolean, _
               ByVal CalcSobPerAquisitivo_Fer As Boolean, _
               ByVal EmpresaProc_Fer As Short, _
               ByVal ObraProc_Fer As String, _
               ByVal ValTribFgtsD_Fer As Double, _
               ByVal ValFgtsD_Fer As Double, _
               ByVal LicencaRemunerada_Fer As Boolean, _
               ByVal CAP_Fer As String, _
               ByVal ValTribIrrf_Fer As Double, _
               ByVal AbonoAntesDepois_Fer As Boolean, _
               ByVal QtdeDiasAbono_Fer As Double, _
               ByVal AvosInteiroFracionado_Fer As Boolean, _
               ByVal FeriasConvencao_Fer As Boolean, _
               ByVal DataIniFerias_Fer As Date, _
               ByVal DataFimFerias_Fer As Date, _
               ByVal CodCargo_Fer As String, _
               ByVal NumFunc_Fer As Integer, _
               ByVal CodDep_Fer As String, _
               ByVal MediasHoraExtraSeparada_Fer As Boolean, _
               ByVal Observacao_Fer As String, _
               ByVal QtdeDiasLicRemunerada_Fer As Double, _
               ByVal QtdeDiasNConsiderados_fer As Byte, _
               ByVal AbonoDasFaltas_fer As Boolean, _
               ByVal DobroParcial_fer As Boolean, _
               ByVal CalculoUmTerco_Fer As Boolean, _
               ByVal NumFerSemUmTerco_Fer As Short, _
               ByVal RemuneracaoUmTerco_Fer As Boolean, _
               ByVal BaseBrutaIRRF_Fer As Double, _
               ByVal VlrDedIRRFPensao_Fer As Double, _
               ByVal VlrDedIRRFDependente_Fer As Double, _
               ByVal IndicaCalculoIRRF_Fer As Byte, _
               ByVal DataPrevistaPgto_Fer As Date)
    ' Assignments go through the Overridable properties, so any overriding setter in a derived
    ' class runs here, before the constructor finishes.
    Me.Empresa_Fer = Empresa_Fer
    Me.Obra_Fer = Obra_Fer
    Me.DataInicio_Fer = DataInicio_Fer
    Me.DataTermino_Fer = DataTermino_Fer
    Me.Valor_Fer = Valor_Fer
    Me.ValAbono_Fer = ValAbono_Fer
    Me.ValAbonoParc_Fer = ValAbonoParc_Fer
    Me.ValIrrf_Fer = ValIrrf_Fer
    Me.ValInss_Fer = ValInss_Fer
    Me.ValAdiantamento_Fer = ValAdiantamento_Fer
    Me.ValAdiantDecTer_Fer = ValAdiantDecTer_Fer
    Me.ValAdicional_Fer = ValAdicional_Fer
    Me.ValSalBase_Fer = ValSalBase_Fer
    Me.PorcIrrf_Fer = PorcIrrf_Fer
    Me.PorcInss_Fer = PorcInss_Fer
    Me.QtdeDias_Fer = QtdeDias_Fer
    ' The Double argument becomes a Nullable with a value, so after the full constructor
    ' QtdeFaltas_Fer can always be read; for example, passing 2 makes it read back 2.
    Me.QtdeFaltas_Fer = QtdeFaltas_Fer
    Me.FeriasDefinit_Fer = FeriasDefinit_Fer
    Me.ValTotalDesc_Fer = ValTotalDesc_Fer
    Me.ValAssiduidade_Fer = ValAssiduidade_Fer
    Me.ValFerDobro_Fer = ValFerDobro_Fer
    Me.ValAbonoDobro_Fer = ValAbonoDobro_Fer
    Me.ValMedias_Fer = ValMedias_Fer
    Me.QtdeDiasCol_Fer = QtdeDiasCol_Fer
    Me.MediaHoraExtra_Fer = MediaHoraExtra_Fer
    Me.ValGratificacao_Fer = ValGratificacao_Fer
    Me.ValLicencaRemun_Fer = ValLicencaRemun_Fer
    Me.DataPgto_Fer = DataPgto_Fer
    Me.UsrCad_Fer = UsrCad_Fer
    Me.DataCad_Fer = DataCad_Fer
    Me.NumFer_Fer = NumFer_Fer
    Me.NumCapRH_Fer = NumCapRH_Fer
    Me.DataAnoAq_Fer = DataAnoAq_Fer
    Me.Coletiva_Fer = Coletiva_Fer
    ' Wraps the Integer argument into the Nullable NumProc field, so passing 0 stores 0 as a real
    ' value, not as "no value".
    Me.NumProc_Fer = NumProc_Fer
    Me.DescVerbaFixa_Fer = DescVerbaFixa_Fer
    Me.CalcDsrHxAdicNot_Fer = CalcDsrHxAdicNot_Fer
    Me.CalcSobPerAquisitivo_Fer = CalcSobPerAquisitivo_Fer
    Me.EmpresaProc_Fer = EmpresaProc_Fer
    Me.ObraProc_Fer = ObraProc_Fer
    Me.ValTribFgtsD_Fer = ValTribFgtsD_Fer
    Me.ValFgtsD_Fer = ValFgtsD_Fer
    Me.LicencaRemunerada_Fer = LicencaRemunerada_Fer
    Me.CAP_Fer = CAP_Fer
    Me.ValTribIrrf_Fer = ValTribIrrf_Fer
    Me.AbonoAntesDepois_Fer = AbonoAntesDepois_Fer
    Me.QtdeDiasAbono_Fer = QtdeDiasAbono_Fer
    Me.AvosInteiroFracionado_Fer = AvosInteiroFracionado_Fer
    Me.FeriasConvencao_Fer = FeriasConvencao_Fer
    Me.DataIniFerias_Fer = DataIniFerias_Fer
    Me.DataFimFerias_Fer = DataFimFerias_Fer
    Me.CodCargo_Fer = CodCargo_Fer
    Me.NumFunc_Fer = NumFunc_Fer
    Me.CodDep_Fer = CodDep_Fer
    Me.MediasHoraExtraSeparada_Fer = MediasHoraExtraSeparada_Fer
    Me.Observacao_Fer = Observacao_Fer
    Me.QtdeDiasLicRemunerada_Fer = QtdeDiasLicRemunerada_Fer
    ' The Byte argument sets the Nullable Byte field, giving it a value in the 0 to 255 range.
    Me.QtdeDiasNConsiderados_fer = QtdeDiasNConsiderados_fer
    Me.AbonoDasFaltas_fer = AbonoDasFaltas_fer
    Me.DobroParcial_fer = DobroParcial_fer
    Me.CalculoUmTerco_Fer = CalculoUmTerco_Fer
    Me.NumFerSemUmTerco_Fer = NumFerSemUmTerco_Fer
    Me.RemuneracaoUmTerco_Fer = RemuneracaoUmTerco_Fer
    Me.BaseBrutaIRRF_Fer = BaseBrutaIRRF_Fer
    Me.VlrDedIRRFPensao_Fer = VlrDedIRRFPensao_Fer
    Me.VlrDedIRRFDependente_Fer = VlrDedIRRFDependente_Fer
    Me.IndicaCalculoIRRF_Fer = IndicaCalculoIRRF_Fer
    ' Last assignment; after it every Nullable field set by this constructor has a value.
    Me.DataPrevistaPgto_Fer = DataPrevistaPgto_Fer
End Sub

#End Region

#Region " Propriedades "

''' <summary>
''' Simple pass-through over a plain Short field; reading it never fails.
''' </summary>
Public Overridable Property Empresa_Fer() As Short
    Get
        Return Me._Empresa_Fer
    End Get
    Set(ByVal Value As Short)
        Me._Empresa_Fer = Value
    End Set
End Property

Public Overridable Property Obra_Fer() As String
    Get
        Return Me._Obra_Fer
    End Get
    Set(ByVal Value As String)
        Me._Obra_Fer = Value
    End Set
End Property

Public Overridable Property DataInicio_Fer() As Date
    Get
        Return Me._DataInicio_Fer
    End Get
    Set(ByVal Value As Date)
        Me._DataInicio_Fer = Value
    End Set
End Property

Public Overridable Property DataTermino_Fer() As Date
    Get
        Return Me._DataTermino_Fer
    End Get
    Set(ByVal Value As Date)
        Me._DataTermino_Fer = Value
    End Set
End Property

Public Overridable Property Valor_Fer() As Double
    Get
        Return Me._Valor_Fer
    End Get
    Set(ByVal Value As Double)
        Me._Valor_Fer = Value
    End Set
End Property

Public Overridable Property ValAbono_Fer() As Double
    Get
        Return Me._ValAbono_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValAbono_Fer = Value
    End Set
End Property

Public Overridable Property ValAbonoParc_Fer() As Double
    Get
        Return Me._ValAbonoParc_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValAbonoParc_Fer = Value
    End Set
End Property

Public Overridable Property ValIrrf_Fer() As Double
    Get
        Return Me._ValIrrf_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValIrrf_Fer = Value
    End Set
End Property

Public Overridable Property ValInss_Fer() As Double
    Get
        Return Me._ValInss_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValInss_Fer = Value
    End Set
End Property

Public Overridable Property ValAdiantamento_Fer() As Double
    Get
        Return Me._ValAdiantamento_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValAdiantamento_Fer = Value
    End Set
End Property

Public Overridable Property ValAdiantDecTer_Fer() As Double
    Get
        Return Me._ValAdiantDecTer_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValAdiantDecTer_Fer = Value
    End Set
End Property

Public Overridable Property ValAdicional_Fer() As Double
    Get
        Return Me._ValAdicional_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValAdicional_Fer = Value
    End Set
End Property

Public Overridable Property ValSalBase_Fer() As Double
    Get
        Return Me._ValSalBase_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValSalBase_Fer = Value
    End Set
End Property

Public Overridable Property PorcIrrf_Fer() As Double
    Get
        Return Me._PorcIrrf_Fer
    End Get
    Set(ByVal Value As Double)
        Me._PorcIrrf_Fer = Value
    End Set
End Property

Public Overridable Property PorcInss_Fer() As Double
    Get
        Return Me._PorcInss_Fer
    End Get
    Set(ByVal Value As Double)
        Me._PorcInss_Fer = Value
    End Set
End Property

Public Overridable Property QtdeDias_Fer() As Double
    Get
        Return Me._QtdeDias_Fer
    End Get
    Set(ByVal Value As Double)
        Me._QtdeDias_Fer = Value
    End Set
End Property

''' <summary>
''' Reads a Nullable Double as a plain Double. After New() this throws InvalidOperationException;
''' after the full constructor or an assignment such as 1.5 it returns that number.
''' </summary>
Public Overridable Property QtdeFaltas_Fer() As Double
    Get
        ' VB unwraps the Nullable here, and the unwrap throws when the field has no value.
        Return Me._QtdeFaltas_Fer
    End Get
    Set(ByVal Value As Double)
        ' Stores the Double wrapped as a Nullable with a value, so this property can never clear
        ' the field.
        Me._QtdeFaltas_Fer = Value
    End Set
End Property

Public Overridable Property FeriasDefinit_Fer() As Boolean
    Get
        Return Me._FeriasDefinit_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._FeriasDefinit_Fer = Value
    End Set
End Property

Public Overridable Property ValTotalDesc_Fer() As Double
    Get
        Return Me._ValTotalDesc_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValTotalDesc_Fer = Value
    End Set
End Property

Public Overridable Property ValAssiduidade_Fer() As Double
    Get
        Return Me._ValAssiduidade_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValAssiduidade_Fer = Value
    End Set
End Property

Public Overridable Property ValFerDobro_Fer() As Double
    Get
        Return Me._ValFerDobro_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValFerDobro_Fer = Value
    End Set
End Property

Public Overridable Property ValAbonoDobro_Fer() As Double
    Get
        Return Me._ValAbonoDobro_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValAbonoDobro_Fer = Value
    End Set
End Property

Public Overridable Property ValMedias_Fer() As Double
    Get
        Return Me._ValMedias_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValMedias_Fer = Value
    End Set
End Property

Public Overridable Property QtdeDiasCol_Fer() As Double
    Get
        Return Me._QtdeDiasCol_Fer
    End Get
    Set(ByVal Value As Double)
        Me._QtdeDiasCol_Fer = Value
    End Set
End Property

Public Overridable Property MediaHoraExtra_Fer() As Boolean
    Get
        Return Me._MediaHoraExtra_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._MediaHoraExtra_Fer = Value
    End Set
End Property

Public Overridable Property ValGratificacao_Fer() As Double
    Get
        Return Me._ValGratificacao_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValGratificacao_Fer = Value
    End Set
End Property

Public Overridable Property ValLicencaRemun_Fer() As Double
    Get
        Return Me._ValLicencaRemun_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValLicencaRemun_Fer = Value
    End Set
End Property

Public Overridable Property DataPgto_Fer() As Date
    Get
        Return Me._DataPgto_Fer
    End Get
    Set(ByVal Value As Date)
        Me._DataPgto_Fer = Value
    End Set
End Property

Public Overridable Property UsrCad_Fer() As String
    Get
        Return Me._UsrCad_Fer
    End Get
    Set(ByVal Value As String)
        Me._UsrCad_Fer = Value
    End Set
End Property

Public Overridable Property DataCad_Fer() As Date
    Get
        Return Me._DataCad_Fer
    End Get
    Set(ByVal Value As Date)
        Me._DataCad_Fer = Value
    End Set
End Property

Public Overridable Property NumFer_Fer() As Short
    Get
        Return Me._NumFer_Fer
    End Get
    Set(ByVal Value As Short)
        Me._NumFer_Fer = Value
    End Set
End Property

Public Overridable Property NumCapRH_Fer() As Integer
    Get
        Return Me._NumCapRH_Fer
    End Get
    Set(ByVal Value As Integer)
        Me._NumCapRH_Fer = Value
    End Set
End Property

Public Overridable Property DataAnoAq_Fer() As Date
    Get
        Return Me._DataAnoAq_Fer
    End Get
    Set(ByVal Value As Date)
        Me._DataAnoAq_Fer = Value
    End Set
End Property

Public Overridable Property Coletiva_Fer() As Boolean
    Get
        Return Me._Coletiva_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._Coletiva_Fer = Value
    End Set
End Property

''' <summary>
''' Plain Int32 view of the Nullable NumProc field; reading before assignment throws, and assigning
''' 0 stores a real 0.
''' </summary>
Public Overridable Property NumProc_Fer() As Int32
    Get
        Return Me._NumProc_Fer
    End Get
    Set(ByVal Value As Int32)
        Me._NumProc_Fer = Value
    End Set
End Property


Public Overridable Property DescVerbaFixa_Fer() As Boolean
    Get
        Return Me._DescVerbaFixa_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._DescVerbaFixa_Fer = Value
    End Set
End Property

Public Overridable Property CalcDsrHxAdicNot_Fer() As Boolean
    Get
        Return Me._CalcDsrHxAdicNot_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._CalcDsrHxAdicNot_Fer = Value
    End Set
End Property

Public Overridable Property CalcSobPerAquisitivo_Fer() As Boolean
    Get
        Return Me._CalcSobPerAquisitivo_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._CalcSobPerAquisitivo_Fer = Value
    End Set
End Property

''' <summary>
''' Reading unwraps the Nullable Short and throws if nothing was assigned; setting always stores a
''' value.
''' </summary>
Public Overridable Property EmpresaProc_Fer() As Short
    Get
        Return Me._EmpresaProc_Fer
    End Get
    Set(ByVal Value As Short)
        Me._EmpresaProc_Fer = Value
    End Set
End Property

Public Overridable Property ObraProc_Fer() As String
    Get
        Return Me._ObraProc_Fer
    End Get
    Set(ByVal Value As String)
        Me._ObraProc_Fer = Value
    End Set
End Property

''' <summary>
''' Backed by a Nullable Double, so it throws on read until assigned, unlike the plain Double
''' properties above.
''' </summary>
Public Overridable Property ValTribFgtsD_Fer() As Double
    Get
        Return Me._ValTribFgtsD_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValTribFgtsD_Fer = Value
    End Set
End Property

''' <summary>
''' Same Nullable Double rule: assign before reading, and once assigned the value stays set.
''' </summary>
Public Overridable Property ValFgtsD_Fer() As Double
    Get
        Return Me._ValFgtsD_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValFgtsD_Fer = Value
    End Set
End Property


Public Overridable Property LicencaRemunerada_Fer() As Boolean
    Get
        Return Me._LicencaRemunerada_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._LicencaRemunerada_Fer = Value
    End Set
End Property

Public Overridable Property CAP_Fer() As String
    Get
        Return Me._CAP_Fer
    End Get
    Set(ByVal Value As String)
        Me._CAP_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Double; the getter's unwrap fails when the field has no value.
''' </summary>
Public Overridable Property ValTribIrrf_Fer() As Double
    Get
        Return Me._ValTribIrrf_Fer
    End Get
    Set(ByVal Value As Double)
        Me._ValTribIrrf_Fer = Value
    End Set
End Property

Public Overridable Property AbonoAntesDepois_Fer() As Boolean
    Get
        Return Me._AbonoAntesDepois_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._AbonoAntesDepois_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Double; after New() this needs an assignment before it can be read.
''' </summary>
Public Overridable Property QtdeDiasAbono_Fer() As Double
    Get
        Return Me._QtdeDiasAbono_Fer
    End Get
    Set(ByVal Value As Double)
        Me._QtdeDiasAbono_Fer = Value
    End Set
End Property

Public Overridable Property AvosInteiroFracionado_Fer() As Boolean
    Get
        Return Me._AvosInteiroFracionado_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._AvosInteiroFracionado_Fer = Value
    End Set
End Property

Public Overridable Property FeriasConvencao_Fer() As Boolean
    Get
        Return Me._FeriasConvencao_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._FeriasConvencao_Fer = Value
    End Set
End Property

''' <summary>
''' Returns the Nullable date as a plain Date, so it throws when unset rather than yielding the Date
''' default.
''' </summary>
Public Overridable Property DataIniFerias_Fer() As Date
    Get
        Return Me._DataIniFerias_Fer
    End Get
    Set(ByVal Value As Date)
        Me._DataIniFerias_Fer = Value
    End Set
End Property

''' <summary>
''' Same rule as DataIniFerias_Fer: read only after a value has been stored.
''' </summary>
Public Overridable Property DataFimFerias_Fer() As Date
    Get
        Return Me._DataFimFerias_Fer
    End Get
    Set(ByVal Value As Date)
        Me._DataFimFerias_Fer = Value
    End Set
End Property

Public Overridable Property CodCargo_Fer() As String
    Get
        Return Me._CodCargo_Fer
    End Get
    Set(ByVal Value As String)
        Me._CodCargo_Fer = Value
    End Set
End Property

''' <summary>
''' Plain Int32 over a Nullable field; unset means a throw on read, not 0.
''' </summary>
Public Overridable Property NumFunc_Fer() As Int32
    Get
        Return Me._NumFunc_Fer
    End Get
    Set(ByVal Value As Int32)
        Me._NumFunc_Fer = Value
    End Set
End Property

Public Overridable Property CodDep_Fer() As String
    Get
        Return Me._CodDep_Fer
    End Get
    Set(ByVal Value As String)
        Me._CodDep_Fer = Value
    End Set
End Property

''' <summary>
''' Boolean view of a Nullable Boolean; when unset the getter throws rather than returning False.
''' </summary>
Public Overridable Property MediasHoraExtraSeparada_Fer() As Boolean
    Get
        Return Me._MediasHoraExtraSeparada_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._MediasHoraExtraSeparada_Fer = Value
    End Set
End Property

Public Overridable Property Observacao_Fer() As String
    Get
        Return Me._Observacao_Fer
    End Get
    Set(ByVal Value As String)
        Me._Observacao_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Double: unset reads throw, and set values read back unchanged.
''' </summary>
Public Overridable Property QtdeDiasLicRemunerada_Fer() As Double
    Get
        Return Me._QtdeDiasLicRemunerada_Fer
    End Get
    Set(ByVal Value As Double)
        Me._QtdeDiasLicRemunerada_Fer = Value
    End Set
End Property


''' <summary>
''' Unwraps a Nullable Byte; the setter accepts only 0 to 255 because of the Byte type.
''' </summary>
Public Overridable Property QtdeDiasNConsiderados_fer() As Byte
    Get
        Return Me._QtdeDiasNConsiderados_fer
    End Get
    Set(ByVal Value As Byte)
        Me._QtdeDiasNConsiderados_fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Boolean; assigning False stores a real False, which is different from the unset
''' state that throws on read.
''' </summary>
Public Overridable Property AbonoDasFaltas_fer() As Boolean
    Get
        Return Me._AbonoDasFaltas_fer
    End Get
    Set(ByVal Value As Boolean)
        Me._AbonoDasFaltas_fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Boolean with the same unset-throws rule.
''' </summary>
Public Overridable Property DobroParcial_fer() As Boolean
    Get
        Return Me._DobroParcial_fer
    End Get
    Set(ByVal Value As Boolean)
        Me._DobroParcial_fer = Value
    End Set
End Property

Public Overridable Property CalculoUmTerco_Fer() As Boolean
    Get
        Return Me._CalculoUmTerco_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._CalculoUmTerco_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Short; the getter throws until a value is stored.
''' </summary>
Public Overridable Property NumFerSemUmTerco_Fer() As Short
    Get
        Return Me._NumFerSemUmTerco_Fer
    End Get
    Set(ByVal Value As Short)
        Me._NumFerSemUmTerco_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Boolean with the same unset-throws rule.
''' </summary>
Public Overridable Property RemuneracaoUmTerco_Fer() As Boolean
    Get
        Return Me._RemuneracaoUmTerco_Fer
    End Get
    Set(ByVal Value As Boolean)
        Me._RemuneracaoUmTerco_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Double; read only after the constructor or a setter has given it a value.
''' </summary>
Public Overridable Property BaseBrutaIRRF_Fer() As Double
    Get
        Return Me._BaseBrutaIRRF_Fer
    End Get
    Set(ByVal Value As Double)
        Me._BaseBrutaIRRF_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Double with the same unset-throws rule.
''' </summary>
Public Overridable Property VlrDedIRRFPensao_Fer() As Double
    Get
        Return Me._VlrDedIRRFPensao_Fer
    End Get
    Set(ByVal Value As Double)
        Me._VlrDedIRRFPensao_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Double with the same unset-throws rule.
''' </summary>
Public Overridable Property VlrDedIRRFDependente_Fer() As Double
    Get
        Return Me._VlrDedIRRFDependente_Fer
    End Get
    Set(ByVal Value As Double)
        Me._VlrDedIRRFDependente_Fer = Value
    End Set
End Property

''' <summary>
''' Nullable-backed Byte; reading before assignment throws, and once set it holds 0 to 255.
''' </summary>
Public Overridable Property IndicaCalculoIRRF_Fer() As Byte
    Get
        Return Me._IndicaCalculoIRRF_Fer
    End Get
    Set(ByVal Value As Byte)
        Me._IndicaCalculoIRRF_Fer = Value
    End Set
End Property

''' <summary>
''' Pass-through over a plain Date field, so reading it never fails.
''' </summary>
Public Overridable Property DataPrevistaPgto_Fer() As Date
    Get
        Return Me._DataPrevistaPgto_Fer
    End Get
    Set(ByVal Value As Date)
        Me._DataPrevistaPgto_Fer = Value
    End Set
End Property


#End Region

#Region " ColumnNames "

''' <summary>
''' Returns this instance's column-name object, building it on the first call and returning the same
''' reference on every later call.
''' </summary>
Public Function ColumnNames() As FeriasColumnNames
    ' A Static local in an instance method lives as long as the object, with one copy per
    ' FeriasInfo instance, so objects do not share it.
    Static colunas As FeriasColumnNames
    ' Nothing here means this is the first call on this instance.
    If colunas Is Nothing Then
        colunas = New FeriasColumnNames()
    End If
    Return colunas
End Function

#End Region

End Class
