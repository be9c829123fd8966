' Carries one record of 36 values as a data object deriving from Info, with one Protected field
' and one Overridable property per value and no logic beyond storing and returning them. Values
' arrive either through the 36-argument constructor, which fills every field through the property
' setters, or through the parameterless constructor followed by separate property assignments. The
' second path is where the Nullable fields matter, because their getters unwrap the stored value
' and an unassigned one throws instead of yielding a default. No property depends on another, so
' assignment order does not matter. ColumnNames returns a DecimoTerceiroColumnNames object kept
' per record.
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual exposes members to COM by position, so any change to the public member list breaks
''' compiled COM callers.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DecimoTerceiroInfo
    Inherits Info

    ''' <summary>
    ''' Fields are Protected, so derived classes can write them directly and bypass the Overridable
    ''' setters.
    ''' </summary>
    Protected _NumCapRH_DTer As Integer
    ''' <summary>
    ''' Like the planned payment date, this is a plain DateTime, so an unset record reads
    ''' DateTime.MinValue here rather than throwing.
    ''' </summary>
    Protected _DataFolha_DTer As DateTime
    ''' <summary>
    ''' Short holds only -32768 to 32767, and the constructor's Short parameter forces callers to
    ''' convert before the call, so an out-of-range number fails in the caller's conversion rather
    ''' than here.
    ''' </summary>
    Protected _Empresa_DTer As Short
    ''' <summary>
    ''' Unassigned String fields read Nothing, so code consuming any String property of this record
    ''' must handle Nothing.
    ''' </summary>
    Protected _Obra_DTer As String
    ''' <summary>
    ''' Amounts are Double, so sums carry binary rounding: 0.1 + 0.2 gives 0.30000000000000004, not
    ''' 0.3.
    ''' </summary>
    Protected _ValBruto_DTer As Double
    Protected _ValProvento_DTer As Double
    Protected _ValDesconto_DTer As Double
    ''' <summary>
    ''' The net amount is stored, not derived: nothing here keeps ValLiquido_DTer tied to
    ''' ValBruto_DTer, ValProvento_DTer or ValDesconto_DTer, so a caller changing one of them must
    ''' recompute the others itself.
    ''' </summary>
    Protected _ValLiquido_DTer As Double
    Protected _ValFgts_DTer As Double
    Protected _ValTribFgts_Dter As Double
    Protected _ValTribInss_Dter As Double
    Protected _ValTribIrrf_Dter As Double
    ''' <summary>
    ''' No range check is made on these rates or on any other Double, so negative values, NaN or
    ''' infinity are stored exactly as given.
    ''' </summary>
    Protected _PorcAliqIrrf_Dter As Double
    Protected _PorcAliqInss_Dter As Double
    Protected _ValDepIrrf_Dter As Double
    Protected _QtdeHExtra_Dter As Double
    Protected _ValRemuneracao_Dter As Double
    ''' <summary>
    ''' A Short count keeps whole numbers only, while QtdeHExtra_Dter is a Double and keeps
    ''' fractions.
    ''' </summary>
    Protected _QtdeRemuneracao_Dter As Short
    Protected _UsrCad_Dter As String
    ''' <summary>
    ''' The record stamps no user or time itself; DataCad_Dter holds only what the caller assigns.
    ''' </summary>
    Protected _DataCad_Dter As DateTime
    ''' <summary>
    ''' Eight fields here are Nullable: NumProc, LancManual, EmpresaProc, DataPgto, NumFunc,
    ''' BaseBrutaIRRF, VlrDedIRRFPensao and IndicaCalculoIRRF. Their getters read .Value, so each
    ''' must be set before it is read or it throws InvalidOperationException.
    ''' </summary>
    Protected _NumProc_Dter As Nullable(Of Int32)
    Protected _LancManual_DTer As Nullable(Of Boolean)
    Protected _EmpresaProc_Dter As Nullable(Of Int16)
    ''' <summary>
    ''' ObraProc_Dter is a String, so unlike EmpresaProc_Dter it reads Nothing when unset instead of
    ''' throwing.
    ''' </summary>
    Protected _ObraProc_Dter As String
    Protected _DataPgto_Dter As Nullable(Of DateTime)
    Protected _CAP_Dter As String
    ''' <summary>
    ''' The planned payment date is plain DateTime and reads DateTime.MinValue when unset.
    ''' DataPgto_Dter instead throws when unset.
    ''' </summary>
    Protected _DataPrevistaPgto_Dter As DateTime
    Protected _ValSalBase_DTer As Double
    ''' <summary>
    ''' A plain Boolean defaults to False, while LancManual_DTer has no default and throws until
    ''' assigned.
    ''' </summary>
    Protected _DescontaFaltas_DTer As Boolean
    Protected _CodCargo_DTer As String
    Protected _NumFunc_DTer As Nullable(Of Int32)
    Protected _CodDep_DTer As String
    ''' <summary>
    ''' A Byte, not a Boolean: any value from 0 to 255 is kept, and nothing here limits it to 0 or
    ''' 1.
    ''' </summary>
    Protected _Reintegrado_DTer As Byte
    Protected _BaseBrutaIRRF_Dter As Nullable(Of Double)
    Protected _VlrDedIRRFPensao_Dter As Nullable(Of Double)
    Protected _IndicaCalculoIRRF_Dter As Nullable(Of Byte)

    ''' <summary>
    ''' Leaves the eight Nullable fields without a value, numeric fields at zero,
    ''' DescontaFaltas_DTer False and String fields Nothing, so only properties that have been
    ''' assigned should be read.
    ''' </summary>
    Sub New()
    End Sub


    ''' <summary>
    ''' This constructor takes non-nullable types for the nullable columns, so afterwards every
    ''' field holds a value. Passing 0 for NumProc_Dter stores 0, not Nothing.
    ''' </summary>
    Sub New(ByVal NumCapRH_DTer As Integer, ByVal DataFolha_DTer As DateTime, ByVal Empresa_DTer As Short, ByVal Obra_DTer As String, ByVal ValBruto_DTer As Double, _
		ByVal ValProvento_DTer As Double, ByVal ValDesconto_DTer As Double, ByVal ValLiquido_DTer As Double, ByVal ValFgts_DTer As Double, ByVal ValTribFgts_Dter As Double, _
        ByVal ValTribInss_Dter As Double, ByVal ValTribIrrf_Dter As Double, ByVal PorcAliqIrrf_Dter As Double, ByVal PorcAliqInss_Dter As Double, ByVal ValDepIrrf_Dter As Double, _
        ByVal QtdeHExtra_Dter As Double, ByVal ValRemuneracao_Dter As Double, ByVal QtdeRemuneracao_Dter As Short, ByVal UsrCad_Dter As String, ByVal DataCad_Dter As DateTime, _
        ByVal NumProc_Dter As Integer, ByVal LancManual_DTer As Boolean, ByVal EmpresaProc_Dter As Short, ByVal ObraProc_Dter As String, ByVal DataPgto_Dter As DateTime, _
        ByVal CAP_Dter As String, ByVal DataPrevistaPgto_Dter As DateTime, ByVal ValSalBase_DTer As Double, ByVal DescontaFaltas_DTer As Boolean, ByVal CodCargo_DTer As String, _
        ByVal NumFunc_DTer As Integer, ByVal CodDep_DTer As String, ByVal Reintegrado_DTer As Byte, ByVal BaseBrutaIRRF_Dter As Double, ByVal VlrDedIRRFPensao_Dter As Double, _
        ByVal IndicaCalculoIRRF_Dter As Byte)
        ' Me. is required because parameters shadow the properties. Each assignment goes through
        ' an Overridable setter, so derived overrides run before construction ends.
        Me.NumCapRH_DTer = NumCapRH_DTer
        Me.DataFolha_DTer = DataFolha_DTer
        Me.Empresa_DTer = Empresa_DTer
        Me.Obra_DTer = Obra_DTer
        Me.ValBruto_DTer = ValBruto_DTer
        Me.ValProvento_DTer = ValProvento_DTer
        Me.ValDesconto_DTer = ValDesconto_DTer
        Me.ValLiquido_DTer = ValLiquido_DTer
        Me.ValFgts_DTer = ValFgts_DTer
        Me.ValTribFgts_Dter = ValTribFgts_Dter
        Me.ValTribInss_Dter = ValTribInss_Dter
        Me.ValTribIrrf_Dter = ValTribIrrf_Dter
        Me.PorcAliqIrrf_Dter = PorcAliqIrrf_Dter
        Me.PorcAliqInss_Dter = PorcAliqInss_Dter
        Me.ValDepIrrf_Dter = ValDepIrrf_Dter
        Me.QtdeHExtra_Dter = QtdeHExtra_Dter
        Me.ValRemuneracao_Dter = ValRemuneracao_Dter
        Me.QtdeRemuneracao_Dter = QtdeRemuneracao_Dter
        Me.UsrCad_Dter = UsrCad_Dter
        Me.DataCad_Dter = DataCad_Dter
        Me.NumProc_Dter = NumProc_Dter
        Me.LancManual_DTer = LancManual_DTer
        Me.EmpresaProc_Dter = EmpresaProc_Dter
        Me.ObraProc_Dter = ObraProc_Dter
        ' The parameter is a plain DateTime, so a caller without a payment date must still pass
        ' one; whatever is passed, DateTime.MinValue included, becomes a real value and the getter
        ' returns it without throwing.
        Me.DataPgto_Dter = DataPgto_Dter
        Me.CAP_Dter = CAP_Dter
        Me.DataPrevistaPgto_Dter = DataPrevistaPgto_Dter
        Me.ValSalBase_DTer = ValSalBase_DTer
        Me.DescontaFaltas_DTer = DescontaFaltas_DTer
        Me.CodCargo_DTer = CodCargo_DTer
        Me.NumFunc_DTer = NumFunc_DTer
        Me.CodDep_DTer = CodDep_DTer
        Me.Reintegrado_DTer = Reintegrado_DTer
        Me.BaseBrutaIRRF_Dter = BaseBrutaIRRF_Dter
        Me.VlrDedIRRFPensao_Dter = VlrDedIRRFPensao_Dter
        ' After this last assignment every Nullable field has a value, so no getter on a record
        ' built this way throws.
        Me.IndicaCalculoIRRF_Dter = IndicaCalculoIRRF_Dter
    End Sub

	Public Overridable Property NumCapRH_DTer() As Integer
		Get
			Return _NumCapRH_DTer
		End Get
		Set
			' Setters store without validation; any check a derived class needs lives only in its
			' override.
			_NumCapRH_DTer = Value
		End Set
	End Property

	Public Overridable Property DataFolha_DTer() As DateTime
		Get
			Return _DataFolha_DTer
		End Get
		Set
			_DataFolha_DTer = Value
		End Set
	End Property

	Public Overridable Property Empresa_DTer() As Short
		Get
			Return _Empresa_DTer
		End Get
		Set
			_Empresa_DTer = Value
		End Set
	End Property

	Public Overridable Property Obra_DTer() As String
		Get
			Return _Obra_DTer
		End Get
		Set
			_Obra_DTer = Value
		End Set
	End Property

	Public Overridable Property ValBruto_DTer() As Double
		Get
			Return _ValBruto_DTer
		End Get
		Set
			_ValBruto_DTer = Value
		End Set
	End Property

	Public Overridable Property ValProvento_DTer() As Double
		Get
			Return _ValProvento_DTer
		End Get
		Set
			_ValProvento_DTer = Value
		End Set
	End Property

	Public Overridable Property ValDesconto_DTer() As Double
		Get
			Return _ValDesconto_DTer
		End Get
		Set
			_ValDesconto_DTer = Value
		End Set
	End Property

	Public Overridable Property ValLiquido_DTer() As Double
		Get
			Return _ValLiquido_DTer
		End Get
		Set
			_ValLiquido_DTer = Value
		End Set
	End Property

	Public Overridable Property ValFgts_DTer() As Double
		Get
			Return _ValFgts_DTer
		End Get
		Set
			_ValFgts_DTer = Value
		End Set
	End Property

	Public Overridable Property ValTribFgts_Dter() As Double
		Get
			Return _ValTribFgts_Dter
		End Get
		Set
			_ValTribFgts_Dter = Value
		End Set
	End Property

	Public Overridable Property ValTribInss_Dter() As Double
		Get
			Return _ValTribInss_Dter
		End Get
		Set
			_ValTribInss_Dter = Value
		End Set
	End Property

	Public Overridable Property ValTribIrrf_Dter() As Double
		Get
			Return _ValTribIrrf_Dter
		End Get
		Set
			_ValTribIrrf_Dter = Value
		End Set
	End Property

	Public Overridable Property PorcAliqIrrf_Dter() As Double
		Get
			Return _PorcAliqIrrf_Dter
		End Get
		Set
			_PorcAliqIrrf_Dter = Value
		End Set
	End Property

	Public Overridable Property PorcAliqInss_Dter() As Double
		Get
			Return _PorcAliqInss_Dter
		End Get
		Set
			_PorcAliqInss_Dter = Value
		End Set
	End Property

	Public Overridable Property ValDepIrrf_Dter() As Double
		Get
			Return _ValDepIrrf_Dter
		End Get
		Set
			_ValDepIrrf_Dter = Value
		End Set
	End Property

	Public Overridable Property QtdeHExtra_Dter() As Double
		Get
			Return _QtdeHExtra_Dter
		End Get
		Set
			_QtdeHExtra_Dter = Value
		End Set
	End Property

	Public Overridable Property ValRemuneracao_Dter() As Double
		Get
			Return _ValRemuneracao_Dter
		End Get
		Set
			_ValRemuneracao_Dter = Value
		End Set
	End Property

	Public Overridable Property QtdeRemuneracao_Dter() As Short
		Get
			Return _QtdeRemuneracao_Dter
		End Get
		Set
			_QtdeRemuneracao_Dter = Value
		End Set
	End Property

	Public Overridable Property UsrCad_Dter() As String
		Get
			Return _UsrCad_Dter
		End Get
		Set
			_UsrCad_Dter = Value
		End Set
	End Property

	Public Overridable Property DataCad_Dter() As DateTime
		Get
			Return _DataCad_Dter
		End Get
		Set
			_DataCad_Dter = Value
		End Set
	End Property

	Public Overridable Property NumProc_Dter() As Integer
		Get
			' Throws InvalidOperationException on a record built with the parameterless
			' constructor and never assigned.
			Return _NumProc_Dter.Value
		End Get
		Set
			' The setter takes a plain Integer, so it can never put the field back to Nothing.
			_NumProc_Dter = Value
		End Set
	End Property

	Public Overridable Property LancManual_DTer() As Boolean
		Get
			Return _LancManual_DTer.Value
		End Get
		Set
			' Once set, LancManual_DTer reads True or False, never the unset state; the exception
			' can return only if code with access to the Protected field assigns Nothing to it.
			_LancManual_DTer = Value
		End Set
	End Property

	Public Overridable Property EmpresaProc_Dter() As Short
		Get
			Return _EmpresaProc_Dter.Value
		End Get
		Set
			_EmpresaProc_Dter = Value
		End Set
	End Property

	Public Overridable Property ObraProc_Dter() As String
		Get
			Return _ObraProc_Dter
		End Get
		Set
			_ObraProc_Dter = Value
		End Set
	End Property

	Public Overridable Property DataPgto_Dter() As DateTime
		Get
			' The property type is DateTime, not Nullable, so outside code cannot test whether a
			' payment date exists; only this class and derived classes can check
			' _DataPgto_Dter.HasValue before reading.
			Return _DataPgto_Dter.Value
		End Get
		Set
			_DataPgto_Dter = Value
		End Set
	End Property

	Public Overridable Property CAP_Dter() As String
		Get
			Return _CAP_Dter
		End Get
		Set
			_CAP_Dter = Value
		End Set
	End Property

	Public Overridable Property DataPrevistaPgto_Dter() As DateTime
		Get
			' On an unset record this returns DateTime.MinValue, so callers comparing dates get a
			' date earlier than any real one rather than an error.
			Return _DataPrevistaPgto_Dter
		End Get
		Set
			_DataPrevistaPgto_Dter = Value
		End Set
	End Property

	Public Overridable Property ValSalBase_DTer() As Double
		Get
			Return _ValSalBase_DTer
		End Get
		Set
			_ValSalBase_DTer = Value
		End Set
	End Property

	Public Overridable Property DescontaFaltas_DTer() As Boolean
		Get
			Return _DescontaFaltas_DTer
		End Get
		Set
			_DescontaFaltas_DTer = Value
		End Set
	End Property

	Public Overridable Property CodCargo_DTer() As String
		Get
			Return _CodCargo_DTer
		End Get
		Set
			_CodCargo_DTer = Value
		End Set
	End Property

	Public Overridable Property NumFunc_DTer() As Integer
		Get
			' Same unwrap as NumProc_Dter: reading before any assignment throws
			' InvalidOperationException.
			Return _NumFunc_DTer.Value
		End Get
		Set
			_NumFunc_DTer = Value
		End Set
	End Property

	Public Overridable Property CodDep_DTer() As String
		Get
			Return _CodDep_DTer
		End Get
		Set
			_CodDep_DTer = Value
		End Set
	End Property

	Public Overridable Property Reintegrado_DTer() As Byte
		Get
			Return _Reintegrado_DTer
		End Get
		Set
			_Reintegrado_DTer = Value
		End Set
	End Property

	Public Overridable Property BaseBrutaIRRF_Dter() As Double
		Get
			' Inside the object an unset base differs from 0.0, but the Double property type hides
			' that difference: outside code sees either a number or an exception.
			Return _BaseBrutaIRRF_Dter.Value
		End Get
		Set
			_BaseBrutaIRRF_Dter = Value
		End Set
	End Property

	Public Overridable Property VlrDedIRRFPensao_Dter() As Double
		Get
			Return _VlrDedIRRFPensao_Dter.Value
		End Get
		Set
			_VlrDedIRRFPensao_Dter = Value
		End Set
	End Property

	Public Overridable Property IndicaCalculoIRRF_Dter() As Byte
		Get
			' Unset throws like the other Nullable getters; once set, any Byte from 0 to 255 is
			' returned as stored.
			Return _IndicaCalculoIRRF_Dter.Value
		End Get
		Set
			_IndicaCalculoIRRF_Dter = Value
		End Set
	End Property

	Public Function ColumnNames() As _DecimoTerceiro.DecimoTerceiroColumnNames
		' Per-object Static local: one column-name object per record, built on the first call.
		Static columns As _DecimoTerceiro.DecimoTerceiroColumnNames
		' Nothing is the only signal of the first call; the created object lives as long as the
		' record, since the Static local is stored with the instance.
		If columns Is Nothing Then
			columns = New _DecimoTerceiro.DecimoTerceiroColumnNames()
		End If
		Return columns
	End Function
End Class
