' Carries one record as typed values, each held in a Protected backing field behind an Overridable
' property. The values are filled either one by one after the empty constructor, or all at once by
' the 63-parameter constructor, which routes every argument through its property. Sixteen backing
' fields are Nullable while their properties expose plain value types, so those properties throw
' when read before being set; the remaining fields fall back to ordinary .NET defaults.
' ColumnNames hands out a helper object that each instance creates on first use and keeps. The
' class is exposed to COM through an automatically generated dual interface.
Imports System
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual makes the runtime generate a dual COM class interface from the public members, so COM
''' clients can call these properties early- or late-bound. Because that interface follows the
''' member list, adding, removing or reordering public members changes what already compiled COM
''' clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class ProvDescInfo
	Inherits Info
	''' <summary>
	''' Leaves every field at its default: 0 for numeric fields, Nothing for strings, False for
	''' Retencao_PD and DateTime.MinValue for DataCad_PD and InicioValidade_PD. The Nullable fields
	''' hold no value, so their properties throw when read until each is assigned.
	''' </summary>
	Public Sub New()
	End Sub

	''' <summary>
	''' Assigns each argument through its property rather than its field, so a subclass override of
	''' a setter runs during construction, before the subclass's own constructor body. Every setter
	''' stores a present value, so this path leaves no Nullable field empty: passing 0 for
	''' CodEntidade_PD stores 0, and a later read returns 0 instead of throwing.
	''' </summary>
	Public Sub New(CodProvDesc_PD As Short, Descricao_PD As String, Tipo_PD As String, TipoCalculo_PD As Byte, QtdeValor_PD As String, Porcentual_PD As Double, BaseCalculo_PD As Byte, HoraExtraDSR_PD As String, PorcDSR_PD As Double, RAIS_PD As Byte, CategDirf_PD As Byte, Rescisao_PD As Byte, Irrf_PD As String, Inss_PD As String, Fgts_PD As String, DecTerceiro_PD As Byte, Ferias_PD As Byte, PensaoAl_PD As Byte, ContSindical_PD As Byte, BaseAdtoQuinz_PD As Byte, AtInat_PD As Byte, VerbaIrrf_PD As Byte, VerbaDec_PD As Byte, VerbaInss_PD As Byte, Fixo_PD As Byte, ValorLimite_PD As Double, ValorExterno_PD As Double, Instituto_PD As Byte, UsrCad_PD As String, DataCad_PD As DateTime, CodEntidade_PD As Int32, Cap_PD As String, UsrAlt_PD As String, DataAlt_PD As DateTime, Retencao_PD As Boolean, CodTv_PD As String, CodPesFav_PD As Int32, ChequeNominal_PD As String, DiasTrab_PD As Boolean, CodEventoRes_PD As String, CodEventoPonto_PD As String, Anexos_PD As Byte, Salario_PD As Byte, Natureza_PD As String, NumProcINSS_PD As Int32, NumProcIRRF_PD As Int32, NumProcFGTS_PD As Int32, VerbaIrrfPlr_PD As Byte, DiasHoras_PD As String, CodIncINSS_PD As String, CodIncIRRF_PD As String, CodIncFGTS_PD As String, ExtensaoDecisao_PD As Byte, InicioValidade_PD As DateTime, TerminoValidade_PD As DateTime, DiasTrabDescFolha_PD As Byte, DiasTrabDescAdiant_PD As Byte, DiasTrabDescRescisao_PD As Byte, CapEstorno_PD As String, Observacao_PD As String, Alocacao_PD As Byte, AlocacaoDiasTrabDesc_PD As Byte, IncImp_PD As Int32)
		Me.CodProvDesc_PD = CodProvDesc_PD
		Me.Descricao_PD = Descricao_PD
		Me.Tipo_PD = Tipo_PD
		Me.TipoCalculo_PD = TipoCalculo_PD
		Me.QtdeValor_PD = QtdeValor_PD
		Me.Porcentual_PD = Porcentual_PD
		Me.BaseCalculo_PD = BaseCalculo_PD
		Me.HoraExtraDSR_PD = HoraExtraDSR_PD
		Me.PorcDSR_PD = PorcDSR_PD
		Me.RAIS_PD = RAIS_PD
		Me.CategDirf_PD = CategDirf_PD
		Me.Rescisao_PD = Rescisao_PD
		Me.Irrf_PD = Irrf_PD
		Me.Inss_PD = Inss_PD
		Me.Fgts_PD = Fgts_PD
		Me.DecTerceiro_PD = DecTerceiro_PD
		Me.Ferias_PD = Ferias_PD
		Me.PensaoAl_PD = PensaoAl_PD
		Me.ContSindical_PD = ContSindical_PD
		Me.BaseAdtoQuinz_PD = BaseAdtoQuinz_PD
		Me.AtInat_PD = AtInat_PD
		Me.VerbaIrrf_PD = VerbaIrrf_PD
		Me.VerbaDec_PD = VerbaDec_PD
		Me.VerbaInss_PD = VerbaInss_PD
		Me.Fixo_PD = Fixo_PD
		Me.ValorLimite_PD = ValorLimite_PD
		Me.ValorExterno_PD = ValorExterno_PD
		Me.Instituto_PD = Instituto_PD
		Me.UsrCad_PD = UsrCad_PD
		Me.DataCad_PD = DataCad_PD
		Me.CodEntidade_PD = CodEntidade_PD
		Me.Cap_PD = Cap_PD
		Me.UsrAlt_PD = UsrAlt_PD
		Me.DataAlt_PD = DataAlt_PD
		Me.Retencao_PD = Retencao_PD
		Me.CodTv_PD = CodTv_PD
		Me.CodPesFav_PD = CodPesFav_PD
		Me.ChequeNominal_PD = ChequeNominal_PD
		Me.DiasTrab_PD = DiasTrab_PD
		Me.CodEventoRes_PD = CodEventoRes_PD
		Me.CodEventoPonto_PD = CodEventoPonto_PD
		Me.Anexos_PD = Anexos_PD
		Me.Salario_PD = Salario_PD
		Me.Natureza_PD = Natureza_PD
		Me.NumProcINSS_PD = NumProcINSS_PD
		Me.NumProcIRRF_PD = NumProcIRRF_PD
		Me.NumProcFGTS_PD = NumProcFGTS_PD
		Me.VerbaIrrfPlr_PD = VerbaIrrfPlr_PD
		Me.DiasHoras_PD = DiasHoras_PD
		Me.CodIncINSS_PD = CodIncINSS_PD
		Me.CodIncIRRF_PD = CodIncIRRF_PD
		Me.CodIncFGTS_PD = CodIncFGTS_PD
		Me.ExtensaoDecisao_PD = ExtensaoDecisao_PD
		Me.InicioValidade_PD = InicioValidade_PD
		Me.TerminoValidade_PD = TerminoValidade_PD
		Me.DiasTrabDescFolha_PD = DiasTrabDescFolha_PD
		Me.DiasTrabDescAdiant_PD = DiasTrabDescAdiant_PD
		Me.DiasTrabDescRescisao_PD = DiasTrabDescRescisao_PD
		Me.CapEstorno_PD = CapEstorno_PD
		Me.Observacao_PD = Observacao_PD
		Me.Alocacao_PD = Alocacao_PD
		Me.AlocacaoDiasTrabDesc_PD = AlocacaoDiasTrabDesc_PD
		Me.IncImp_PD = IncImp_PD
	End Sub

	''' <summary>
	''' Backing fields are Protected, so a subclass can read or write them directly and bypass any
	''' override of the matching setter.
	''' </summary>
	Protected _CodProvDesc_PD As Short
	Public Overridable Property CodProvDesc_PD() As Short
		Get
			Return _CodProvDesc_PD
		End Get
		Set
			_CodProvDesc_PD = Value
		End Set
	End Property
	''' <summary>
	''' String properties keep whatever reference they are given, including Nothing or an empty
	''' string; nothing here trims the value or checks its length.
	''' </summary>
	Protected _Descricao_PD As String
	Public Overridable Property Descricao_PD() As String
		Get
			Return _Descricao_PD
		End Get
		Set
			_Descricao_PD = Value
		End Set
	End Property
	Protected _Tipo_PD As String
	Public Overridable Property Tipo_PD() As String
		Get
			Return _Tipo_PD
		End Get
		Set
			_Tipo_PD = Value
		End Set
	End Property
	Protected _TipoCalculo_PD As Byte
	Public Overridable Property TipoCalculo_PD() As Byte
		Get
			Return _TipoCalculo_PD
		End Get
		Set
			_TipoCalculo_PD = Value
		End Set
	End Property
	Protected _QtdeValor_PD As String
	Public Overridable Property QtdeValor_PD() As String
		Get
			Return _QtdeValor_PD
		End Get
		Set
			_QtdeValor_PD = Value
		End Set
	End Property
	Protected _Porcentual_PD As Double
	Public Overridable Property Porcentual_PD() As Double
		Get
			Return _Porcentual_PD
		End Get
		Set
			_Porcentual_PD = Value
		End Set
	End Property
	Protected _BaseCalculo_PD As Byte
	Public Overridable Property BaseCalculo_PD() As Byte
		Get
			Return _BaseCalculo_PD
		End Get
		Set
			_BaseCalculo_PD = Value
		End Set
	End Property
	Protected _HoraExtraDSR_PD As String
	Public Overridable Property HoraExtraDSR_PD() As String
		Get
			Return _HoraExtraDSR_PD
		End Get
		Set
			_HoraExtraDSR_PD = Value
		End Set
	End Property
	Protected _PorcDSR_PD As Double
	Public Overridable Property PorcDSR_PD() As Double
		Get
			Return _PorcDSR_PD
		End Get
		Set
			_PorcDSR_PD = Value
		End Set
	End Property
	Protected _RAIS_PD As Byte
	Public Overridable Property RAIS_PD() As Byte
		Get
			Return _RAIS_PD
		End Get
		Set
			_RAIS_PD = Value
		End Set
	End Property
	Protected _CategDirf_PD As Byte
	Public Overridable Property CategDirf_PD() As Byte
		Get
			Return _CategDirf_PD
		End Get
		Set
			_CategDirf_PD = Value
		End Set
	End Property
	Protected _Rescisao_PD As Byte
	Public Overridable Property Rescisao_PD() As Byte
		Get
			Return _Rescisao_PD
		End Get
		Set
			_Rescisao_PD = Value
		End Set
	End Property
	Protected _Irrf_PD As String
	Public Overridable Property Irrf_PD() As String
		Get
			Return _Irrf_PD
		End Get
		Set
			_Irrf_PD = Value
		End Set
	End Property
	Protected _Inss_PD As String
	Public Overridable Property Inss_PD() As String
		Get
			Return _Inss_PD
		End Get
		Set
			_Inss_PD = Value
		End Set
	End Property
	Protected _Fgts_PD As String
	Public Overridable Property Fgts_PD() As String
		Get
			Return _Fgts_PD
		End Get
		Set
			_Fgts_PD = Value
		End Set
	End Property
	Protected _DecTerceiro_PD As Byte
	Public Overridable Property DecTerceiro_PD() As Byte
		Get
			Return _DecTerceiro_PD
		End Get
		Set
			_DecTerceiro_PD = Value
		End Set
	End Property
	Protected _Ferias_PD As Byte
	Public Overridable Property Ferias_PD() As Byte
		Get
			Return _Ferias_PD
		End Get
		Set
			_Ferias_PD = Value
		End Set
	End Property
	Protected _PensaoAl_PD As Byte
	Public Overridable Property PensaoAl_PD() As Byte
		Get
			Return _PensaoAl_PD
		End Get
		Set
			_PensaoAl_PD = Value
		End Set
	End Property
	Protected _ContSindical_PD As Byte
	Public Overridable Property ContSindical_PD() As Byte
		Get
			Return _ContSindical_PD
		End Get
		Set
			_ContSindical_PD = Value
		End Set
	End Property
	Protected _BaseAdtoQuinz_PD As Byte
	Public Overridable Property BaseAdtoQuinz_PD() As Byte
		Get
			Return _BaseAdtoQuinz_PD
		End Get
		Set
			_BaseAdtoQuinz_PD = Value
		End Set
	End Property
	Protected _AtInat_PD As Byte
	Public Overridable Property AtInat_PD() As Byte
		Get
			Return _AtInat_PD
		End Get
		Set
			_AtInat_PD = Value
		End Set
	End Property
	Protected _VerbaIrrf_PD As Byte
	Public Overridable Property VerbaIrrf_PD() As Byte
		Get
			Return _VerbaIrrf_PD
		End Get
		Set
			_VerbaIrrf_PD = Value
		End Set
	End Property
	Protected _VerbaDec_PD As Byte
	Public Overridable Property VerbaDec_PD() As Byte
		Get
			Return _VerbaDec_PD
		End Get
		Set
			_VerbaDec_PD = Value
		End Set
	End Property
	Protected _VerbaInss_PD As Byte
	Public Overridable Property VerbaInss_PD() As Byte
		Get
			Return _VerbaInss_PD
		End Get
		Set
			_VerbaInss_PD = Value
		End Set
	End Property
	Protected _Fixo_PD As Byte
	Public Overridable Property Fixo_PD() As Byte
		Get
			Return _Fixo_PD
		End Get
		Set
			_Fixo_PD = Value
		End Set
	End Property
	Protected _ValorLimite_PD As Double
	Public Overridable Property ValorLimite_PD() As Double
		Get
			Return _ValorLimite_PD
		End Get
		Set
			_ValorLimite_PD = Value
		End Set
	End Property
	Protected _ValorExterno_PD As Double
	Public Overridable Property ValorExterno_PD() As Double
		Get
			Return _ValorExterno_PD
		End Get
		Set
			_ValorExterno_PD = Value
		End Set
	End Property
	Protected _Instituto_PD As Byte
	Public Overridable Property Instituto_PD() As Byte
		Get
			Return _Instituto_PD
		End Get
		Set
			_Instituto_PD = Value
		End Set
	End Property
	Protected _UsrCad_PD As String
	Public Overridable Property UsrCad_PD() As String
		Get
			Return _UsrCad_PD
		End Get
		Set
			_UsrCad_PD = Value
		End Set
	End Property
	''' <summary>
	''' Plain DateTime: when it is never set, a read returns DateTime.MinValue instead of failing,
	''' unlike DataAlt_PD below.
	''' </summary>
	Protected _DataCad_PD As System.DateTime
	Public Overridable Property DataCad_PD() As System.DateTime
		Get
			Return _DataCad_PD
		End Get
		Set
			_DataCad_PD = Value
		End Set
	End Property
	''' <summary>
	''' First of the Nullable backing fields that sit behind non-nullable properties; because the
	''' field is Protected, a subclass can also put Nothing here directly.
	''' </summary>
	Protected _CodEntidade_PD As System.Nullable(Of Int32)
	Public Overridable Property CodEntidade_PD() As Int32
		Get
			' CType on an empty Nullable(Of Int32) throws InvalidOperationException, so reading
			' this after the parameterless constructor fails until a value is set. Once a value is
			' set it comes back unchanged; for example, setting 42 reads back as 42.
			Return CType(_CodEntidade_PD,Int32)
		End Get
		Set
			' Value converts to a Nullable that holds a value, so this setter can never clear the
			' field back to empty.
			_CodEntidade_PD = Value
		End Set
	End Property
	Protected _Cap_PD As String
	Public Overridable Property Cap_PD() As String
		Get
			Return _Cap_PD
		End Get
		Set
			_Cap_PD = Value
		End Set
	End Property
	Protected _UsrAlt_PD As String
	Public Overridable Property UsrAlt_PD() As String
		Get
			Return _UsrAlt_PD
		End Get
		Set
			_UsrAlt_PD = Value
		End Set
	End Property
	''' <summary>
	''' Same empty-until-set rule as CodEntidade_PD, applied to a DateTime: an unset DataAlt_PD
	''' throws on read, while DataCad_PD gives DateTime.MinValue.
	''' </summary>
	Protected _DataAlt_PD As System.Nullable(Of System.DateTime)
	Public Overridable Property DataAlt_PD() As System.DateTime
		Get
			Return CType(_DataAlt_PD,System.DateTime)
		End Get
		Set
			_DataAlt_PD = Value
		End Set
	End Property
	Protected _Retencao_PD As Boolean
	Public Overridable Property Retencao_PD() As Boolean
		Get
			Return _Retencao_PD
		End Get
		Set
			_Retencao_PD = Value
		End Set
	End Property
	Protected _CodTv_PD As String
	Public Overridable Property CodTv_PD() As String
		Get
			Return _CodTv_PD
		End Get
		Set
			_CodTv_PD = Value
		End Set
	End Property
	Protected _CodPesFav_PD As System.Nullable(Of Int32)
	Public Overridable Property CodPesFav_PD() As Int32
		Get
			Return CType(_CodPesFav_PD,Int32)
		End Get
		Set
			_CodPesFav_PD = Value
		End Set
	End Property
	Protected _ChequeNominal_PD As String
	Public Overridable Property ChequeNominal_PD() As String
		Get
			Return _ChequeNominal_PD
		End Get
		Set
			_ChequeNominal_PD = Value
		End Set
	End Property
	''' <summary>
	''' Nullable Boolean: it throws on read while unset, whereas Retencao_PD above reads False. Code
	''' that tests DiasTrab_PD must make sure it was assigned first.
	''' </summary>
	Protected _DiasTrab_PD As System.Nullable(Of Boolean)
	Public Overridable Property DiasTrab_PD() As Boolean
		Get
			Return CType(_DiasTrab_PD,Boolean)
		End Get
		Set
			_DiasTrab_PD = Value
		End Set
	End Property
	Protected _CodEventoRes_PD As String
	Public Overridable Property CodEventoRes_PD() As String
		Get
			Return _CodEventoRes_PD
		End Get
		Set
			_CodEventoRes_PD = Value
		End Set
	End Property
	Protected _CodEventoPonto_PD As String
	Public Overridable Property CodEventoPonto_PD() As String
		Get
			Return _CodEventoPonto_PD
		End Get
		Set
			_CodEventoPonto_PD = Value
		End Set
	End Property
	''' <summary>
	''' Byte properties hold 0 to 255. A larger Integer from a caller fails in the conversion before
	''' the setter runs; for example, 300 raises OverflowException under VB's default overflow
	''' checking.
	''' </summary>
	Protected _Anexos_PD As System.Nullable(Of Byte)
	Public Overridable Property Anexos_PD() As Byte
		Get
			Return CType(_Anexos_PD,Byte)
		End Get
		Set
			_Anexos_PD = Value
		End Set
	End Property
	Protected _Salario_PD As Byte
	Public Overridable Property Salario_PD() As Byte
		Get
			Return _Salario_PD
		End Get
		Set
			_Salario_PD = Value
		End Set
	End Property
	Protected _Natureza_PD As String
	Public Overridable Property Natureza_PD() As String
		Get
			Return _Natureza_PD
		End Get
		Set
			_Natureza_PD = Value
		End Set
	End Property
	Protected _NumProcINSS_PD As System.Nullable(Of Int32)
	Public Overridable Property NumProcINSS_PD() As Int32
		Get
			Return CType(_NumProcINSS_PD,Int32)
		End Get
		Set
			_NumProcINSS_PD = Value
		End Set
	End Property
	Protected _NumProcIRRF_PD As System.Nullable(Of Int32)
	Public Overridable Property NumProcIRRF_PD() As Int32
		Get
			Return CType(_NumProcIRRF_PD,Int32)
		End Get
		Set
			_NumProcIRRF_PD = Value
		End Set
	End Property
	Protected _NumProcFGTS_PD As System.Nullable(Of Int32)
	Public Overridable Property NumProcFGTS_PD() As Int32
		Get
			Return CType(_NumProcFGTS_PD,Int32)
		End Get
		Set
			_NumProcFGTS_PD = Value
		End Set
	End Property
	Protected _VerbaIrrfPlr_PD As Byte
	Public Overridable Property VerbaIrrfPlr_PD() As Byte
		Get
			Return _VerbaIrrfPlr_PD
		End Get
		Set
			_VerbaIrrfPlr_PD = Value
		End Set
	End Property
	Protected _DiasHoras_PD As String
	Public Overridable Property DiasHoras_PD() As String
		Get
			Return _DiasHoras_PD
		End Get
		Set
			_DiasHoras_PD = Value
		End Set
	End Property
	Protected _CodIncINSS_PD As String
	Public Overridable Property CodIncINSS_PD() As String
		Get
			Return _CodIncINSS_PD
		End Get
		Set
			_CodIncINSS_PD = Value
		End Set
	End Property
	Protected _CodIncIRRF_PD As String
	Public Overridable Property CodIncIRRF_PD() As String
		Get
			Return _CodIncIRRF_PD
		End Get
		Set
			_CodIncIRRF_PD = Value
		End Set
	End Property
	Protected _CodIncFGTS_PD As String
	Public Overridable Property CodIncFGTS_PD() As String
		Get
			Return _CodIncFGTS_PD
		End Get
		Set
			_CodIncFGTS_PD = Value
		End Set
	End Property
	''' <summary>
	''' ExtensaoDecisao_PD and Anexos_PD are Nullable Bytes, while Salario_PD and VerbaIrrfPlr_PD
	''' are plain Bytes. Only the first two throw when read unset; the plain ones read 0.
	''' </summary>
	Protected _ExtensaoDecisao_PD As System.Nullable(Of Byte)
	Public Overridable Property ExtensaoDecisao_PD() As Byte
		Get
			Return CType(_ExtensaoDecisao_PD,Byte)
		End Get
		Set
			_ExtensaoDecisao_PD = Value
		End Set
	End Property
	''' <summary>
	''' InicioValidade_PD is a plain DateTime but TerminoValidade_PD below is Nullable. An unset
	''' start therefore reads as DateTime.MinValue, while an unset end throws on read.
	''' </summary>
	Protected _InicioValidade_PD As System.DateTime
	Public Overridable Property InicioValidade_PD() As System.DateTime
		Get
			Return _InicioValidade_PD
		End Get
		Set
			_InicioValidade_PD = Value
		End Set
	End Property
	Protected _TerminoValidade_PD As System.Nullable(Of System.DateTime)
	Public Overridable Property TerminoValidade_PD() As System.DateTime
		Get
			Return CType(_TerminoValidade_PD,System.DateTime)
		End Get
		Set
			_TerminoValidade_PD = Value
		End Set
	End Property
	''' <summary>
	''' The three DiasTrabDesc fields and the two Alocacao fields further down follow the same
	''' Nullable Byte pattern. They throw on read while unset, and once set they return the stored 0
	''' to 255 value.
	''' </summary>
	Protected _DiasTrabDescFolha_PD As System.Nullable(Of Byte)
	Public Overridable Property DiasTrabDescFolha_PD() As Byte
		Get
			Return CType(_DiasTrabDescFolha_PD,Byte)
		End Get
		Set
			_DiasTrabDescFolha_PD = Value
		End Set
	End Property
	Protected _DiasTrabDescAdiant_PD As System.Nullable(Of Byte)
	Public Overridable Property DiasTrabDescAdiant_PD() As Byte
		Get
			Return CType(_DiasTrabDescAdiant_PD,Byte)
		End Get
		Set
			_DiasTrabDescAdiant_PD = Value
		End Set
	End Property
	Protected _DiasTrabDescRescisao_PD As System.Nullable(Of Byte)
	Public Overridable Property DiasTrabDescRescisao_PD() As Byte
		Get
			Return CType(_DiasTrabDescRescisao_PD,Byte)
		End Get
		Set
			_DiasTrabDescRescisao_PD = Value
		End Set
	End Property
	Protected _CapEstorno_PD As String
	Public Overridable Property CapEstorno_PD() As String
		Get
			Return _CapEstorno_PD
		End Get
		Set
			_CapEstorno_PD = Value
		End Set
	End Property
	Protected _Observacao_PD As String
	Public Overridable Property Observacao_PD() As String
		Get
			Return _Observacao_PD
		End Get
		Set
			_Observacao_PD = Value
		End Set
	End Property
	Protected _Alocacao_PD As System.Nullable(Of Byte)
	Public Overridable Property Alocacao_PD() As Byte
		Get
			Return CType(_Alocacao_PD,Byte)
		End Get
		Set
			_Alocacao_PD = Value
		End Set
	End Property
	Protected _AlocacaoDiasTrabDesc_PD As System.Nullable(Of Byte)
	Public Overridable Property AlocacaoDiasTrabDesc_PD() As Byte
		Get
			Return CType(_AlocacaoDiasTrabDesc_PD,Byte)
		End Get
		Set
			_AlocacaoDiasTrabDesc_PD = Value
		End Set
	End Property
	''' <summary>
	''' IncImp_PD is both the last constructor parameter and the last Nullable field; like the
	''' others, its getter throws while the field is unset.
	''' </summary>
	Protected _IncImp_PD As System.Nullable(Of Int32)
	Public Overridable Property IncImp_PD() As Int32
		Get
			Return CType(_IncImp_PD,Int32)
		End Get
		Set
			_IncImp_PD = Value
		End Set
	End Property

	''' <summary>
	''' Holds the cached column-name helper for this instance. It is Private, so subclasses reach it
	''' only through ColumnNames.
	''' </summary>
	Private _columnNames As _ProvDesc.ProvDescColumnNames

	''' <summary>
	''' Creates the helper on the first call and returns that same object on every later call for
	''' this instance, so repeated calls don't allocate. Each ProvDescInfo instance gets its own
	''' helper.
	''' </summary>
	Public Overloads Function ColumnNames() As _ProvDesc.ProvDescColumnNames
		' A Nothing check is the only guard on creation, so the helper is built once per instance
		' and never rebuilt.
		If(_columnNames Is Nothing) Then
			_columnNames = New _ProvDesc.ProvDescColumnNames()
		End If
		Return _columnNames
	End Function
End Class
