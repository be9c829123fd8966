' Maps the columns of one database table to names, field holders and filter parameters for an
' entity built on SqlClientEntity; the class is MustInherit, so it is used through a derived
' class. ColumnNames gives each column name as a string constant whose value equals its
' identifier. MyFields is a private holder with one UAUADODB.Field slot per column, read and
' written through plain properties. WhereClause is built around a BusinessEntity and hands out a
' WhereParameter for each column property it exposes. Each one is taken from a single shared
' TearOffWhereParameter on first use and cached in its own slot, so repeated reads of a column's
' filter return the same object.
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL


	
Partial Public MustInherit Class _SetViabilidade
	Inherits SqlClientEntity
		
	#Region "ColumnNames"
	''' <summary>
	''' Instances of the class represents the database COLUMNS.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class ColumnNames
	
		''' <summary>
		''' Each constant's value is the column name spelled exactly as its identifier, so code can
		''' refer to a column as ColumnNames.Num_Set instead of a string literal; because these are
		''' Const, their values are compiled into calling code, so a changed value only takes effect
		''' there after that code is rebuilt.
		''' </summary>
		Public Const Num_Set As String = "Num_Set"
		Public Const NumContEmpree_Set As String = "NumContEmpree_Set"
		Public Const CodEmpree_Set As String = "CodEmpree_Set"
		Public Const Emp_Set As String = "Emp_Set"
		Public Const Status_Set As String = "Status_Set"
		Public Const DataCad_Set As String = "DataCad_Set"
		Public Const UsrCad_Set As String = "UsrCad_Set"
		Public Const DataAprov_Set As String = "DataAprov_Set"
		Public Const UsrAprov_Set As String = "UsrAprov_Set"
		Public Const DtInicio_Set As String = "DtInicio_Set"
		Public Const DtFim_Set As String = "DtFim_Set"
		Public Const Anexos_Set As String = "Anexos_Set"
		''' <summary>
		''' The value ends in lowercase set, unlike every other constant here; VB resolves the
		''' identifier PorcPerm_Set regardless of case, but the string itself keeps this casing
		''' wherever it is compared or sent.
		''' </summary>
		Public Const PorcPerm_set As String = "PorcPerm_set"
		Public Const VGV_Set As String = "VGV_Set"
		Public Const VGVLiq_Set As String = "VGVLiq_Set"
		Public Const Tir_Set As String = "Tir_Set"
		Public Const MTir_Set As String = "MTir_Set"
		Public Const TxAtratividade_Set As String = "TxAtratividade_Set"
		Public Const TxReinvestimento_Set As String = "TxReinvestimento_Set"
		Public Const MargemLiq_Set As String = "MargemLiq_Set"
		Public Const ExpMax_Set As String = "ExpMax_Set"
		Public Const VPL_Set As String = "VPL_Set"
		Public Const PayBack_Set As String = "PayBack_Set"
		Public Const PayBackMes_Set As String = "PayBackMes_Set"
		Public Const ValMargemLiq_Set As String = "ValMargemLiq_Set"
		Public Const TirAno_Set As String = "TirAno_Set"
		Public Const MTirAno_Set As String = "MTirAno_Set"
		Public Const MargemLiqCustoTotal_Set As String = "MargemLiqCustoTotal_Set"
		Public Const MargemLiqVGVLiq_Set As String = "MargemLiqVGVLiq_Set"
		Public Const TxFinanciamento_Set As String = "TxFinanciamento_Set"
		Public Const TxInadimplencia_Set As String = "TxInadimplencia_Set"
		Public Const NumMesRecup_Set As String = "NumMesRecup_Set"
		Public Const CategRecInad_Set As String = "CategRecInad_Set"
		Public Const CategDespInad_Set As String = "CategDespInad_Set"
		Public Const ModVendaInad_Set As String = "ModVendaInad_Set"
		Public Const CategPermuta_Set As String = "CategPermuta_Set"
		Public Const BasCalcPermuta_Set As String = "BasCalcPermuta_Set"
		Public Const LimitePermuta_Set As String = "LimitePermuta_Set"
		Public Const MesInicioPermuta_Set As String = "MesInicioPermuta_Set"
		Public Const InicioPermPayBack_Set As String = "InicioPermPayBack_Set"
		Public Const NumParcPermuta_Set As String = "NumParcPermuta_Set"
		Public Const BCalcPermInicioPagto_Set As String = "BCalcPermInicioPagto_Set"
		Public Const TaxaAdmPerFisica_Set As String = "TaxaAdmPerFisica_Set"
		Public Const CategPerFisica_Set As String = "CategPerFisica_Set"
		''' <summary>
		''' The MyFields slots and the WhereClause cache fields below list the columns in this same
		''' order; keeping the three lists aligned when a column is added or removed keeps each
		''' name, field and filter slot in step.
		''' </summary>
		Public Const CategAdmPerFisica_Set As String = "CategAdmPerFisica_Set"

	End class
	#End Region	

	#Region "MyFields"
	''' <summary>
	''' Private to _SetViabilidade, so only code inside that class can create or read it; it stores
	''' one field reference per column and does no work of its own.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Each slot starts as Nothing and keeps whatever Field was last assigned through its
		''' property; MyFields itself never assigns them, so reading a property before it has been
		''' set returns Nothing.
		''' </summary>
		Private _Num_Set As UAUADODB.Field
		Private _NumContEmpree_Set As UAUADODB.Field
		Private _CodEmpree_Set As UAUADODB.Field
		Private _Emp_Set As UAUADODB.Field
		Private _Status_Set As UAUADODB.Field
		Private _DataCad_Set As UAUADODB.Field
		Private _UsrCad_Set As UAUADODB.Field
		Private _DataAprov_Set As UAUADODB.Field
		Private _UsrAprov_Set As UAUADODB.Field
		Private _DtInicio_Set As UAUADODB.Field
		Private _DtFim_Set As UAUADODB.Field
		Private _Anexos_Set As UAUADODB.Field
		Private _PorcPerm_set As UAUADODB.Field
		Private _VGV_Set As UAUADODB.Field
		Private _VGVLiq_Set As UAUADODB.Field
		Private _Tir_Set As UAUADODB.Field
		Private _MTir_Set As UAUADODB.Field
		Private _TxAtratividade_Set As UAUADODB.Field
		Private _TxReinvestimento_Set As UAUADODB.Field
		Private _MargemLiq_Set As UAUADODB.Field
		Private _ExpMax_Set As UAUADODB.Field
		Private _VPL_Set As UAUADODB.Field
		Private _PayBack_Set As UAUADODB.Field
		Private _PayBackMes_Set As UAUADODB.Field
		Private _ValMargemLiq_Set As UAUADODB.Field
		Private _TirAno_Set As UAUADODB.Field
		Private _MTirAno_Set As UAUADODB.Field
		Private _MargemLiqCustoTotal_Set As UAUADODB.Field
		Private _MargemLiqVGVLiq_Set As UAUADODB.Field
		Private _TxFinanciamento_Set As UAUADODB.Field
		Private _TxInadimplencia_Set As UAUADODB.Field
		Private _NumMesRecup_Set As UAUADODB.Field
		Private _CategRecInad_Set As UAUADODB.Field
		Private _CategDespInad_Set As UAUADODB.Field
		Private _ModVendaInad_Set As UAUADODB.Field
		Private _CategPermuta_Set As UAUADODB.Field
		Private _BasCalcPermuta_Set As UAUADODB.Field
		Private _LimitePermuta_Set As UAUADODB.Field
		Private _MesInicioPermuta_Set As UAUADODB.Field
		Private _InicioPermPayBack_Set As UAUADODB.Field
		Private _NumParcPermuta_Set As UAUADODB.Field
		Private _BCalcPermInicioPagto_Set As UAUADODB.Field
		Private _TaxaAdmPerFisica_Set As UAUADODB.Field
		Private _CategPerFisica_Set As UAUADODB.Field
		Private _CategAdmPerFisica_Set As UAUADODB.Field

		''' <summary>
		''' Plain pass-through: the getter returns the stored reference and the setter replaces it
		''' without validation, so assigning Nothing empties the slot; every property in MyFields
		''' follows this same shape for its own column.
		''' </summary>
		Public Property Num_Set() As UAUADODB.Field
			Get
				Return _Num_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				' No change notification or dirty flag is raised on assignment, so anything that
				' needs to know a field was replaced has to track that outside this class.
				_Num_Set = Value
			End Set
		End Property

		Public Property NumContEmpree_Set() As UAUADODB.Field
			Get
				Return _NumContEmpree_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumContEmpree_Set = Value
			End Set
		End Property

		Public Property CodEmpree_Set() As UAUADODB.Field
			Get
				Return _CodEmpree_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodEmpree_Set = Value
			End Set
		End Property

		Public Property Emp_Set() As UAUADODB.Field
			Get
				Return _Emp_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Emp_Set = Value
			End Set
		End Property

		Public Property Status_Set() As UAUADODB.Field
			Get
				Return _Status_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Status_Set = Value
			End Set
		End Property

		Public Property DataCad_Set() As UAUADODB.Field
			Get
				Return _DataCad_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_Set = Value
			End Set
		End Property

		Public Property UsrCad_Set() As UAUADODB.Field
			Get
				Return _UsrCad_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_Set = Value
			End Set
		End Property

		Public Property DataAprov_Set() As UAUADODB.Field
			Get
				Return _DataAprov_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAprov_Set = Value
			End Set
		End Property

		Public Property UsrAprov_Set() As UAUADODB.Field
			Get
				Return _UsrAprov_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAprov_Set = Value
			End Set
		End Property

		Public Property DtInicio_Set() As UAUADODB.Field
			Get
				Return _DtInicio_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtInicio_Set = Value
			End Set
		End Property

		Public Property DtFim_Set() As UAUADODB.Field
			Get
				Return _DtFim_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DtFim_Set = Value
			End Set
		End Property

		Public Property Anexos_Set() As UAUADODB.Field
			Get
				Return _Anexos_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_Set = Value
			End Set
		End Property

		Public Property PorcPerm_set() As UAUADODB.Field
			Get
				Return _PorcPerm_set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PorcPerm_set = Value
			End Set
		End Property

		Public Property VGV_Set() As UAUADODB.Field
			Get
				Return _VGV_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_VGV_Set = Value
			End Set
		End Property

		Public Property VGVLiq_Set() As UAUADODB.Field
			Get
				Return _VGVLiq_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_VGVLiq_Set = Value
			End Set
		End Property

		Public Property Tir_Set() As UAUADODB.Field
			Get
				Return _Tir_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Tir_Set = Value
			End Set
		End Property

		Public Property MTir_Set() As UAUADODB.Field
			Get
				Return _MTir_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_MTir_Set = Value
			End Set
		End Property

		Public Property TxAtratividade_Set() As UAUADODB.Field
			Get
				Return _TxAtratividade_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TxAtratividade_Set = Value
			End Set
		End Property

		Public Property TxReinvestimento_Set() As UAUADODB.Field
			Get
				Return _TxReinvestimento_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TxReinvestimento_Set = Value
			End Set
		End Property

		Public Property MargemLiq_Set() As UAUADODB.Field
			Get
				Return _MargemLiq_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_MargemLiq_Set = Value
			End Set
		End Property

		Public Property ExpMax_Set() As UAUADODB.Field
			Get
				Return _ExpMax_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ExpMax_Set = Value
			End Set
		End Property

		Public Property VPL_Set() As UAUADODB.Field
			Get
				Return _VPL_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_VPL_Set = Value
			End Set
		End Property

		Public Property PayBack_Set() As UAUADODB.Field
			Get
				Return _PayBack_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PayBack_Set = Value
			End Set
		End Property

		Public Property PayBackMes_Set() As UAUADODB.Field
			Get
				Return _PayBackMes_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PayBackMes_Set = Value
			End Set
		End Property

		Public Property ValMargemLiq_Set() As UAUADODB.Field
			Get
				Return _ValMargemLiq_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValMargemLiq_Set = Value
			End Set
		End Property

		Public Property TirAno_Set() As UAUADODB.Field
			Get
				Return _TirAno_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TirAno_Set = Value
			End Set
		End Property

		Public Property MTirAno_Set() As UAUADODB.Field
			Get
				Return _MTirAno_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_MTirAno_Set = Value
			End Set
		End Property

		Public Property MargemLiqCustoTotal_Set() As UAUADODB.Field
			Get
				Return _MargemLiqCustoTotal_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_MargemLiqCustoTotal_Set = Value
			End Set
		End Property

		Public Property MargemLiqVGVLiq_Set() As UAUADODB.Field
			Get
				Return _MargemLiqVGVLiq_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_MargemLiqVGVLiq_Set = Value
			End Set
		End Property

		Public Property TxFinanciamento_Set() As UAUADODB.Field
			Get
				Return _TxFinanciamento_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TxFinanciamento_Set = Value
			End Set
		End Property

		Public Property TxInadimplencia_Set() As UAUADODB.Field
			Get
				Return _TxInadimplencia_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TxInadimplencia_Set = Value
			End Set
		End Property

		Public Property NumMesRecup_Set() As UAUADODB.Field
			Get
				Return _NumMesRecup_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumMesRecup_Set = Value
			End Set
		End Property

		Public Property CategRecInad_Set() As UAUADODB.Field
			Get
				Return _CategRecInad_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CategRecInad_Set = Value
			End Set
		End Property

		Public Property CategDespInad_Set() As UAUADODB.Field
			Get
				Return _CategDespInad_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CategDespInad_Set = Value
			End Set
		End Property

		Public Property ModVendaInad_Set() As UAUADODB.Field
			Get
				Return _ModVendaInad_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ModVendaInad_Set = Value
			End Set
		End Property

		Public Property CategPermuta_Set() As UAUADODB.Field
			Get
				Return _CategPermuta_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CategPermuta_Set = Value
			End Set
		End Property

		Public Property BasCalcPermuta_Set() As UAUADODB.Field
			Get
				Return _BasCalcPermuta_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_BasCalcPermuta_Set = Value
			End Set
		End Property

		Public Property LimitePermuta_Set() As UAUADODB.Field
			Get
				Return _LimitePermuta_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_LimitePermuta_Set = Value
			End Set
		End Property

		Public Property MesInicioPermuta_Set() As UAUADODB.Field
			Get
				Return _MesInicioPermuta_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_MesInicioPermuta_Set = Value
			End Set
		End Property

		Public Property InicioPermPayBack_Set() As UAUADODB.Field
			Get
				Return _InicioPermPayBack_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_InicioPermPayBack_Set = Value
			End Set
		End Property

		Public Property NumParcPermuta_Set() As UAUADODB.Field
			Get
				Return _NumParcPermuta_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumParcPermuta_Set = Value
			End Set
		End Property

		Public Property BCalcPermInicioPagto_Set() As UAUADODB.Field
			Get
				Return _BCalcPermInicioPagto_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_BCalcPermInicioPagto_Set = Value
			End Set
		End Property

		Public Property TaxaAdmPerFisica_Set() As UAUADODB.Field
			Get
				Return _TaxaAdmPerFisica_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TaxaAdmPerFisica_Set = Value
			End Set
		End Property

		Public Property CategPerFisica_Set() As UAUADODB.Field
			Get
				Return _CategPerFisica_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CategPerFisica_Set = Value
			End Set
		End Property

		Public Property CategAdmPerFisica_Set() As UAUADODB.Field
			Get
				Return _CategAdmPerFisica_Set
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CategAdmPerFisica_Set = Value
			End Set
		End Property

	End Class
	#End Region
	
	#Region "WhereClause"
	''' <summary>
	''' Instance of class provides an interface for the logical specification of SQL WHERE 
    ''' clauses filtering SETerror or to be updated from the database.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)> _
	Partial Public class WhereClause

		''' <summary>
		''' Only stores the entity; no TearOffWhereParameter or WhereParameter is created here, so
		''' the per-column objects appear only when their properties are first read.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first read and then reused, so every column property below draws its
		''' WhereParameter from one TearOffWhereParameter constructed with this WhereClause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' The Nothing test makes creation lazy: a WhereClause whose column properties are
				' never read never builds a TearOffWhereParameter.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				' Returning the stored instance means all column properties of one WhereClause,
				' and any caller reading TearOff directly, work with the same
				' TearOffWhereParameter.
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Worked case: the first read finds _Num_Set_W empty, reads TearOff (creating it if this
		''' is the first column touched), takes its Num_Set and stores it; a second read finds the
		''' slot filled and returns that same object without touching TearOff again. The other
		''' column properties below repeat this pattern with their own slot.
		''' </summary>
		Public ReadOnly Property [Num_Set]() As WhereParameter
			Get
				If _Num_Set_W Is Nothing Then
					' Once cached here, whatever TearOff.Num_Set would return on later calls is no
					' longer consulted by this WhereClause, and conditions set on the returned
					' parameter persist across reads because the same object comes back each time.
					_Num_Set_W = TearOff.Num_Set
				End If
				Return _Num_Set_W
			End Get
		End Property

		Public ReadOnly Property [NumContEmpree_Set]() As WhereParameter
			Get
				If _NumContEmpree_Set_W Is Nothing Then
					_NumContEmpree_Set_W = TearOff.NumContEmpree_Set
				End If
				Return _NumContEmpree_Set_W
			End Get
		End Property

		Public ReadOnly Property [CodEmpree_Set]() As WhereParameter
			Get
				If _CodEmpree_Set_W Is Nothing Then
					_CodEmpree_Set_W = TearOff.CodEmpree_Set
				End If
				Return _CodEmpree_Set_W
			End Get
		End Property

		Public ReadOnly Property [Emp_Set]() As WhereParameter
			Get
				If _Emp_Set_W Is Nothing Then
					_Emp_Set_W = TearOff.Emp_Set
				End If
				Return _Emp_Set_W
			End Get
		End Property

		Public ReadOnly Property [Status_Set]() As WhereParameter
			Get
				If _Status_Set_W Is Nothing Then
					_Status_Set_W = TearOff.Status_Set
				End If
				Return _Status_Set_W
			End Get
		End Property

		Public ReadOnly Property [DataCad_Set]() As WhereParameter
			Get
				If _DataCad_Set_W Is Nothing Then
					_DataCad_Set_W = TearOff.DataCad_Set
				End If
				Return _DataCad_Set_W
			End Get
		End Property

		Public ReadOnly Property [UsrCad_Set]() As WhereParameter
			Get
				If _UsrCad_Set_W Is Nothing Then
					_UsrCad_Set_W = TearOff.UsrCad_Set
				End If
				Return _UsrCad_Set_W
			End Get
		End Property

		Public ReadOnly Property [DataAprov_Set]() As WhereParameter
			Get
				If _DataAprov_Set_W Is Nothing Then
					_DataAprov_Set_W = TearOff.DataAprov_Set
				End If
				Return _DataAprov_Set_W
			End Get
		End Property

		Public ReadOnly Property [UsrAprov_Set]() As WhereParameter
			Get
				If _UsrAprov_Set_W Is Nothing Then
					_UsrAprov_Set_W = TearOff.UsrAprov_Set
				End If
				Return _UsrAprov_Set_W
			End Get
		End Property

		Public ReadOnly Property [DtInicio_Set]() As WhereParameter
			Get
				If _DtInicio_Set_W Is Nothing Then
					_DtInicio_Set_W = TearOff.DtInicio_Set
				End If
				Return _DtInicio_Set_W
			End Get
		End Property

		Public ReadOnly Property [DtFim_Set]() As WhereParameter
			Get
				If _DtFim_Set_W Is Nothing Then
					_DtFim_Set_W = TearOff.DtFim_Set
				End If
				Return _DtFim_Set_W
			End Get
		End Property

		Public ReadOnly Property [Anexos_Set]() As WhereParameter
			Get
				If _Anexos_Set_W Is Nothing Then
					_Anexos_Set_W = TearOff.Anexos_Set
				End If
				Return _Anexos_Set_W
			End Get
		End Property

		''' <summary>
		''' Same lazy pattern as the others; the property and its cache slot keep the lowercase set
		''' of the matching column constant.
		''' </summary>
		Public ReadOnly Property [PorcPerm_set]() As WhereParameter
			Get
				If _PorcPerm_set_W Is Nothing Then
					_PorcPerm_set_W = TearOff.PorcPerm_set
				End If
				Return _PorcPerm_set_W
			End Get
		End Property

	#Region "WhereParameter TearOff's"
		''' <summary>
		''' The one TearOffWhereParameter behind every column property of this WhereClause; it stays
		''' Nothing until TearOff is first read and this class never resets it afterward.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

	#End Region

		''' <summary>
		''' One cache slot per column, in ColumnNames order; each slot that backs a column property
		''' above stays Nothing until that property is first read, after which the property returns
		''' the stored WhereParameter.
		''' </summary>
		Private _Num_Set_W As WhereParameter = Nothing
		Private _NumContEmpree_Set_W As WhereParameter = Nothing
		Private _CodEmpree_Set_W As WhereParameter = Nothing
		Private _Emp_Set_W As WhereParameter = Nothing
		Private _Status_Set_W As WhereParameter = Nothing
		Private _DataCad_Set_W As WhereParameter = Nothing
		Private _UsrCad_Set_W As WhereParameter = Nothing
		Private _DataAprov_Set_W As WhereParameter = Nothing
		Private _UsrAprov_Set_W As WhereParameter = Nothing
		Private _DtInicio_Set_W As WhereParameter = Nothing
		Private _DtFim_Set_W As WhereParameter = Nothing
		Private _Anexos_Set_W As WhereParameter = Nothing
		Private _PorcPerm_set_W As WhereParameter = Nothing
		Private _VGV_Set_W As WhereParameter = Nothing
		Private _VGVLiq_Set_W As WhereParameter = Nothing
		Private _Tir_Set_W As WhereParameter = Nothing
		Private _MTir_Set_W As WhereParameter = Nothing
		Private _TxAtratividade_Set_W As WhereParameter = Nothing
		Private _TxReinvestimento_Set_W As WhereParameter = Nothing
		Private _MargemLiq_Set_W As WhereParameter = Nothing
		Private _ExpMax_Set_W As WhereParameter = Nothing
		Private _VPL_Set_W As WhereParameter = Nothing
		Private _PayBack_Set_W As WhereParameter = Nothing
		Private _PayBackMes_Set_W As WhereParameter = Nothing
		Private _ValMargemLiq_Set_W As WhereParameter = Nothing
		Private _TirAno_Set_W As WhereParameter = Nothing
		Private _MTirAno_Set_W As WhereParameter = Nothing
		Private _MargemLiqCustoTotal_Set_W As WhereParameter = Nothing
		Private _MargemLiqVGVLiq_Set_W As WhereParameter = Nothing
		Private _TxFinanciamento_Set_W As WhereParameter = Nothing
		Private _TxInadimplencia_Set_W As WhereParameter = Nothing
		Private _NumMesRecup_Set_W As WhereParameter = Nothing
		Private _CategRecInad_Set_W As WhereParameter = Nothing
		Private _CategDespInad_Set_W As WhereParameter = Nothing
		Private _ModVendaInad_Set_W As WhereParameter = Nothing
		Private _CategPermuta_Set_W As WhereParameter = Nothing
		Private _BasCalcPermuta_Set_W As WhereParameter = Nothing
		Private _LimitePermuta_Set_W As WhereParameter = Nothing
		Private _MesInicioPermuta_Set_W As WhereParameter = Nothing
		Private _InicioPermPayBack_Set_W As WhereParameter = Nothing
		Private _NumParcPermuta_Set_W As WhereParameter = Nothing
		Private _BCalcPermInicioPagto_Set_W As WhereParameter = Nothing
		Private _TaxaAdmPerFisica_Set_W As WhereParameter = Nothing
		Private _CategPerFisica_Set_W As WhereParameter = Nothing
		Private _CategAdmPerFisica_Set_W As WhereParameter = Nothing

		''' <summary>
		''' Holds the entity passed to the constructor, which is stored unchecked and may therefore
		''' be Nothing; this class never reassigns it.
		''' </summary>
		Private _entity As BusinessEntity
	End Class	

	#End Region	
	
End Class
