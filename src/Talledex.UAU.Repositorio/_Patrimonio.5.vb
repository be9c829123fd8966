' Describes one database table for the data-access layer as three nested parts of this entity
' class, which inherits SqlClientEntity: column-name constants, a private set of UAUADODB.Field
' slots, and a WhereClause builder. ColumnNames gives each column its name as a string constant
' whose value matches the identifier, so callers can name columns without typing string literals.
' MyFields stores and hands back Field references that other code assigns, and reads or writes no
' data itself. WhereClause is built around a BusinessEntity and hands out one WhereParameter per
' column. Each parameter is created on first read through a single shared TearOffWhereParameter
' and then cached, so repeated reads of a column return the same parameter object.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _Patrimonio
	Inherits SqlClientEntity

#Region "ColumnNames class"
	''' <summary>
	''' Hidden from COM, so COM clients see no type for these names. .NET callers read them as Const
	''' strings, which the compiler copies into each calling assembly, so changing a value here only
	''' reaches other assemblies once they are recompiled.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
		''' <summary>
		''' Each constant's value is exactly its identifier. Renaming a column means changing both
		''' the name and the string; if the two differ, the code still compiles but uses the string
		''' value as the column name.
		''' </summary>
		Public Const Num_Pat As String = "Num_Pat"
		Public Const Empresa_Pat As String = "Empresa_Pat"
		Public Const Obra_Pat As String = "Obra_Pat"
		Public Const NumProc_Pat As String = "NumProc_Pat"
		Public Const CodIns_Pat As String = "CodIns_Pat"
		Public Const CodPat_Pat As String = "CodPat_Pat"
		Public Const DataAquis_Pat As String = "DataAquis_Pat"
		Public Const PrecoLoc_Pat As String = "PrecoLoc_Pat"
		Public Const CodDeprec_Pat As String = "CodDeprec_Pat"
		Public Const TempoMinLoc_Pat As String = "TempoMinLoc_Pat"
		Public Const Status_Pat As String = "Status_Pat"
		Public Const Anexos_Pat As String = "Anexos_Pat"
		Public Const UsrFurt_Pat As String = "UsrFurt_Pat"
		Public Const DataCadFurt_Pat As String = "DataCadFurt_Pat"
		Public Const ObsFurt_Pat As String = "ObsFurt_Pat"
		Public Const CodMarca_Pat As String = "CodMarca_Pat"
		Public Const CapDep_Pat As String = "CapDep_Pat"
		Public Const DataVenda_Pat As String = "DataVenda_Pat"
		Public Const DataDescarte_Pat As String = "DataDescarte_Pat"
		Public Const UsrVenda_Pat As String = "UsrVenda_Pat"
		Public Const UsrDescarte_Pat As String = "UsrDescarte_Pat"
		Public Const CodLocArm_Pat As String = "CodLocArm_Pat"
		Public Const Complemento_Pat As String = "Complemento_Pat"
		Public Const CodEstCons_Pat As String = "CodEstCons_Pat"
		Public Const ValPrecoUnit_Pat As String = "ValPrecoUnit_Pat"
		Public Const CapFinal_Pat As String = "CapFinal_Pat"
		''' <summary>
		''' Unlike the other constants, this one and ItemEssencial_pat end in a lowercase pat. The
		''' string is kept exactly as written, so any case-sensitive comparison of column names must
		''' use this spelling.
		''' </summary>
		Public Const IndUtilizacaoBem_pat As String = "IndUtilizacaoBem_pat"
		Public Const PrecoLocImprodutivo_Pat As String = "PrecoLocImprodutivo_Pat"
		Public Const NumVen_Pat As String = "NumVen_Pat"
		Public Const ValorVen_Pat As String = "ValorVen_Pat"
		Public Const DataAlt_Pat As String = "DataAlt_Pat"
		Public Const UsrAlt_Pat As String = "UsrAlt_Pat"
		Public Const AprovDesap_Pat As String = "AprovDesap_Pat"
		Public Const DataAprov_Pat As String = "DataAprov_Pat"
		Public Const UsrAprov_Pat As String = "UsrAprov_Pat"
		Public Const Peso_Pat As String = "Peso_Pat"
		Public Const Altura_Pat As String = "Altura_Pat"
		Public Const Largura_Pat As String = "Largura_Pat"
		Public Const Depreciar_Pat As String = "Depreciar_Pat"
		Public Const NumMscPlc_Pat As String = "NumMscPlc_Pat"
		Public Const AnoPlc_Pat As String = "AnoPlc_Pat"
		Public Const ContaPlc_Pat As String = "ContaPlc_Pat"
		''' <summary>
		''' The matching MyFields and WhereClause members use the same lowercase suffix, so lookups
		''' by member name must match it exactly.
		''' </summary>
		Public Const ItemEssencial_pat As String = "ItemEssencial_pat"

	End Class
#End Region

#Region "MyFields class"
	''' <summary>
	''' Private to the entity, so only the entity's own code can fill or read these slots. There is
	''' one property per ColumnNames constant, in the same order, which keeps the two lists easy to
	''' compare when a column is added or removed.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' Each slot holds Nothing until some code assigns a Field, so a reader must allow for
		''' Nothing before using the Field it gets back.
		''' </summary>
		Private _Num_Pat As UAUADODB.Field
		Private _Empresa_Pat As UAUADODB.Field
		Private _Obra_Pat As UAUADODB.Field
		Private _NumProc_Pat As UAUADODB.Field
		Private _CodIns_Pat As UAUADODB.Field
		Private _CodPat_Pat As UAUADODB.Field
		Private _DataAquis_Pat As UAUADODB.Field
		Private _PrecoLoc_Pat As UAUADODB.Field
		Private _CodDeprec_Pat As UAUADODB.Field
		Private _TempoMinLoc_Pat As UAUADODB.Field
		Private _Status_Pat As UAUADODB.Field
		Private _Anexos_Pat As UAUADODB.Field
		Private _UsrFurt_Pat As UAUADODB.Field
		Private _DataCadFurt_Pat As UAUADODB.Field
		Private _ObsFurt_Pat As UAUADODB.Field
		Private _CodMarca_Pat As UAUADODB.Field
		Private _CapDep_Pat As UAUADODB.Field
		Private _DataVenda_Pat As UAUADODB.Field
		Private _DataDescarte_Pat As UAUADODB.Field
		Private _UsrVenda_Pat As UAUADODB.Field
		Private _UsrDescarte_Pat As UAUADODB.Field
		Private _CodLocArm_Pat As UAUADODB.Field
		Private _Complemento_Pat As UAUADODB.Field
		Private _CodEstCons_Pat As UAUADODB.Field
		Private _ValPrecoUnit_Pat As UAUADODB.Field
		Private _CapFinal_Pat As UAUADODB.Field
		Private _IndUtilizacaoBem_pat As UAUADODB.Field
		Private _PrecoLocImprodutivo_Pat As UAUADODB.Field
		Private _NumVen_Pat As UAUADODB.Field
		Private _ValorVen_Pat As UAUADODB.Field
		Private _DataAlt_Pat As UAUADODB.Field
		Private _UsrAlt_Pat As UAUADODB.Field
		Private _AprovDesap_Pat As UAUADODB.Field
		Private _DataAprov_Pat As UAUADODB.Field
		Private _UsrAprov_Pat As UAUADODB.Field
		Private _Peso_Pat As UAUADODB.Field
		Private _Altura_Pat As UAUADODB.Field
		Private _Largura_Pat As UAUADODB.Field
		Private _Depreciar_Pat As UAUADODB.Field
		Private _NumMscPlc_Pat As UAUADODB.Field
		Private _AnoPlc_Pat As UAUADODB.Field
		Private _ContaPlc_Pat As UAUADODB.Field
		Private _ItemEssencial_pat As UAUADODB.Field

		''' <summary>
		''' A plain pass-through property: the getter returns the stored reference and the setter
		''' replaces it with no check or notification. Two readers therefore share the same Field
		''' object, and assigning Nothing simply empties the slot.
		''' </summary>
		Public Property Num_Pat() As UAUADODB.Field
			Get
				Return _Num_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_Pat = Value
			End Set
		End Property

		Public Property Empresa_Pat() As UAUADODB.Field
			Get
				Return _Empresa_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_Pat = Value
			End Set
		End Property

		Public Property Obra_Pat() As UAUADODB.Field
			Get
				Return _Obra_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_Pat = Value
			End Set
		End Property

		Public Property NumProc_Pat() As UAUADODB.Field
			Get
				Return _NumProc_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc_Pat = Value
			End Set
		End Property

		Public Property CodIns_Pat() As UAUADODB.Field
			Get
				Return _CodIns_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodIns_Pat = Value
			End Set
		End Property

		Public Property CodPat_Pat() As UAUADODB.Field
			Get
				Return _CodPat_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodPat_Pat = Value
			End Set
		End Property

		Public Property DataAquis_Pat() As UAUADODB.Field
			Get
				Return _DataAquis_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAquis_Pat = Value
			End Set
		End Property

		''' <summary>
		''' The property works like every other slot here: the value is whatever Field was last
		''' assigned, and nothing ties it to the ColumnNames string of the same name except the
		''' caller's own assignment.
		''' </summary>
		Public Property PrecoLoc_Pat() As UAUADODB.Field
			Get
				Return _PrecoLoc_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PrecoLoc_Pat = Value
			End Set
		End Property

		Public Property CodDeprec_Pat() As UAUADODB.Field
			Get
				Return _CodDeprec_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodDeprec_Pat = Value
			End Set
		End Property

		Public Property TempoMinLoc_Pat() As UAUADODB.Field
			Get
				Return _TempoMinLoc_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TempoMinLoc_Pat = Value
			End Set
		End Property

		Public Property Status_Pat() As UAUADODB.Field
			Get
				Return _Status_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Status_Pat = Value
			End Set
		End Property

		Public Property Anexos_Pat() As UAUADODB.Field
			Get
				Return _Anexos_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Anexos_Pat = Value
			End Set
		End Property

		Public Property UsrFurt_Pat() As UAUADODB.Field
			Get
				Return _UsrFurt_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrFurt_Pat = Value
			End Set
		End Property

		Public Property DataCadFurt_Pat() As UAUADODB.Field
			Get
				Return _DataCadFurt_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCadFurt_Pat = Value
			End Set
		End Property

		Public Property ObsFurt_Pat() As UAUADODB.Field
			Get
				Return _ObsFurt_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ObsFurt_Pat = Value
			End Set
		End Property

		Public Property CodMarca_Pat() As UAUADODB.Field
			Get
				Return _CodMarca_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodMarca_Pat = Value
			End Set
		End Property

		Public Property CapDep_Pat() As UAUADODB.Field
			Get
				Return _CapDep_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapDep_Pat = Value
			End Set
		End Property

		Public Property DataVenda_Pat() As UAUADODB.Field
			Get
				Return _DataVenda_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataVenda_Pat = Value
			End Set
		End Property

		Public Property DataDescarte_Pat() As UAUADODB.Field
			Get
				Return _DataDescarte_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataDescarte_Pat = Value
			End Set
		End Property

		Public Property UsrVenda_Pat() As UAUADODB.Field
			Get
				Return _UsrVenda_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrVenda_Pat = Value
			End Set
		End Property

		Public Property UsrDescarte_Pat() As UAUADODB.Field
			Get
				Return _UsrDescarte_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrDescarte_Pat = Value
			End Set
		End Property

		Public Property CodLocArm_Pat() As UAUADODB.Field
			Get
				Return _CodLocArm_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodLocArm_Pat = Value
			End Set
		End Property

		Public Property Complemento_Pat() As UAUADODB.Field
			Get
				Return _Complemento_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Complemento_Pat = Value
			End Set
		End Property

		Public Property CodEstCons_Pat() As UAUADODB.Field
			Get
				Return _CodEstCons_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodEstCons_Pat = Value
			End Set
		End Property

		Public Property ValPrecoUnit_Pat() As UAUADODB.Field
			Get
				Return _ValPrecoUnit_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValPrecoUnit_Pat = Value
			End Set
		End Property

		Public Property CapFinal_Pat() As UAUADODB.Field
			Get
				Return _CapFinal_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CapFinal_Pat = Value
			End Set
		End Property

		Public Property IndUtilizacaoBem_pat() As UAUADODB.Field
			Get
				Return _IndUtilizacaoBem_pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_IndUtilizacaoBem_pat = Value
			End Set
		End Property

		Public Property PrecoLocImprodutivo_Pat() As UAUADODB.Field
			Get
				Return _PrecoLocImprodutivo_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_PrecoLocImprodutivo_Pat = Value
			End Set
		End Property

		Public Property NumVen_Pat() As UAUADODB.Field
			Get
				Return _NumVen_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumVen_Pat = Value
			End Set
		End Property

		Public Property ValorVen_Pat() As UAUADODB.Field
			Get
				Return _ValorVen_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorVen_Pat = Value
			End Set
		End Property

		Public Property DataAlt_Pat() As UAUADODB.Field
			Get
				Return _DataAlt_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAlt_Pat = Value
			End Set
		End Property

		Public Property UsrAlt_Pat() As UAUADODB.Field
			Get
				Return _UsrAlt_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_Pat = Value
			End Set
		End Property

		Public Property AprovDesap_Pat() As UAUADODB.Field
			Get
				Return _AprovDesap_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AprovDesap_Pat = Value
			End Set
		End Property

		Public Property DataAprov_Pat() As UAUADODB.Field
			Get
				Return _DataAprov_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAprov_Pat = Value
			End Set
		End Property

		Public Property UsrAprov_Pat() As UAUADODB.Field
			Get
				Return _UsrAprov_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAprov_Pat = Value
			End Set
		End Property

		Public Property Peso_Pat() As UAUADODB.Field
			Get
				Return _Peso_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Peso_Pat = Value
			End Set
		End Property

		Public Property Altura_Pat() As UAUADODB.Field
			Get
				Return _Altura_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Altura_Pat = Value
			End Set
		End Property

		Public Property Largura_Pat() As UAUADODB.Field
			Get
				Return _Largura_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Largura_Pat = Value
			End Set
		End Property

		Public Property Depreciar_Pat() As UAUADODB.Field
			Get
				Return _Depreciar_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Depreciar_Pat = Value
			End Set
		End Property

		Public Property NumMscPlc_Pat() As UAUADODB.Field
			Get
				Return _NumMscPlc_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumMscPlc_Pat = Value
			End Set
		End Property

		Public Property AnoPlc_Pat() As UAUADODB.Field
			Get
				Return _AnoPlc_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_AnoPlc_Pat = Value
			End Set
		End Property

		Public Property ContaPlc_Pat() As UAUADODB.Field
			Get
				Return _ContaPlc_Pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ContaPlc_Pat = Value
			End Set
		End Property

		''' <summary>
		''' This is the last slot. A new column needs a constant, a field and a property here, plus
		''' a cache field and getter in WhereClause, all with the same spelling.
		''' </summary>
		Public Property ItemEssencial_pat() As UAUADODB.Field
			Get
				Return _ItemEssencial_pat
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ItemEssencial_pat = Value
			End Set
		End Property

	End Class
#End Region

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Partial Public Class WhereClause

		''' <summary>
		''' One cache slot per column, each Nothing until that column's property is first read. A
		''' slot still holding Nothing means no WhereParameter has been fetched for that column
		''' through this clause.
		''' </summary>
		Private _Num_Pat_W As WhereParameter = Nothing
		Private _Empresa_Pat_W As WhereParameter = Nothing
		Private _Obra_Pat_W As WhereParameter = Nothing
		Private _NumProc_Pat_W As WhereParameter = Nothing
		Private _CodIns_Pat_W As WhereParameter = Nothing
		Private _CodPat_Pat_W As WhereParameter = Nothing
		Private _DataAquis_Pat_W As WhereParameter = Nothing
		Private _PrecoLoc_Pat_W As WhereParameter = Nothing
		Private _CodDeprec_Pat_W As WhereParameter = Nothing
		Private _TempoMinLoc_Pat_W As WhereParameter = Nothing
		Private _Status_Pat_W As WhereParameter = Nothing
		Private _Anexos_Pat_W As WhereParameter = Nothing
		Private _UsrFurt_Pat_W As WhereParameter = Nothing
		Private _DataCadFurt_Pat_W As WhereParameter = Nothing
		Private _ObsFurt_Pat_W As WhereParameter = Nothing
		Private _CodMarca_Pat_W As WhereParameter = Nothing
		Private _CapDep_Pat_W As WhereParameter = Nothing
		Private _DataVenda_Pat_W As WhereParameter = Nothing
		Private _DataDescarte_Pat_W As WhereParameter = Nothing
		Private _UsrVenda_Pat_W As WhereParameter = Nothing
		Private _UsrDescarte_Pat_W As WhereParameter = Nothing
		Private _CodLocArm_Pat_W As WhereParameter = Nothing
		Private _Complemento_Pat_W As WhereParameter = Nothing
		Private _CodEstCons_Pat_W As WhereParameter = Nothing
		Private _ValPrecoUnit_Pat_W As WhereParameter = Nothing
		Private _CapFinal_Pat_W As WhereParameter = Nothing
		Private _IndUtilizacaoBem_pat_W As WhereParameter = Nothing
		Private _PrecoLocImprodutivo_Pat_W As WhereParameter = Nothing
		Private _NumVen_Pat_W As WhereParameter = Nothing
		Private _ValorVen_Pat_W As WhereParameter = Nothing
		Private _DataAlt_Pat_W As WhereParameter = Nothing
		Private _UsrAlt_Pat_W As WhereParameter = Nothing
		Private _AprovDesap_Pat_W As WhereParameter = Nothing
		Private _DataAprov_Pat_W As WhereParameter = Nothing
		Private _UsrAprov_Pat_W As WhereParameter = Nothing
		Private _Peso_Pat_W As WhereParameter = Nothing
		Private _Altura_Pat_W As WhereParameter = Nothing
		Private _Largura_Pat_W As WhereParameter = Nothing
		Private _Depreciar_Pat_W As WhereParameter = Nothing
		Private _NumMscPlc_Pat_W As WhereParameter = Nothing
		Private _AnoPlc_Pat_W As WhereParameter = Nothing
		Private _ContaPlc_Pat_W As WhereParameter = Nothing
		Private _ItemEssencial_pat_W As WhereParameter = Nothing

		''' <summary>
		''' The entity given at construction, kept for the clause's whole lifetime. This class never
		''' replaces it.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Built at most once per WhereClause by the TearOff property. Every column getter takes
		''' its parameter through that one instance.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Only stores the entity. The tear-off and the column parameters are created later, on
		''' demand, so building a clause allocates none of them up front.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Lazy getter: the first read creates a TearOffWhereParameter, passing this clause to it,
		''' and later reads return that same object. All column parameters therefore come from one
		''' tear-off tied to this clause.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				' Creating the tear-off here rather than in the constructor defers the allocation
				' until some column parameter is first requested.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read fetches the parameter from TearOff and caches it, and later reads return
		''' the cached object. Any state set on the returned parameter is still there on the next
		''' read, because the same instance comes back.
		''' </summary>
		Public ReadOnly Property Num_Pat() As WhereParameter
			Get
				' Example: on the first Num_Pat read the slot is Nothing, so TearOff.Num_Pat is
				' read (creating the tear-off if needed) and stored. A second read skips this
				' branch and returns the stored parameter.
				If _Num_Pat_W Is Nothing Then
					_Num_Pat_W = TearOff.Num_Pat
				End If
				Return _Num_Pat_W
			End Get
		End Property

		''' <summary>
		''' Each column has its own slot, so reading Empresa_Pat fills only _Empresa_Pat_W and
		''' leaves every other column's slot as it was.
		''' </summary>
		Public ReadOnly Property Empresa_Pat() As WhereParameter
			Get
				If _Empresa_Pat_W Is Nothing Then
					_Empresa_Pat_W = TearOff.Empresa_Pat
				End If
				Return _Empresa_Pat_W
			End Get
		End Property

		Public ReadOnly Property Obra_Pat() As WhereParameter
			Get
				If _Obra_Pat_W Is Nothing Then
					_Obra_Pat_W = TearOff.Obra_Pat
				End If
				Return _Obra_Pat_W
			End Get
		End Property

		Public ReadOnly Property NumProc_Pat() As WhereParameter
			Get
				If _NumProc_Pat_W Is Nothing Then
					_NumProc_Pat_W = TearOff.NumProc_Pat
				End If
				Return _NumProc_Pat_W
			End Get
		End Property

		Public ReadOnly Property CodIns_Pat() As WhereParameter
			Get
				If _CodIns_Pat_W Is Nothing Then
					_CodIns_Pat_W = TearOff.CodIns_Pat
				End If
				Return _CodIns_Pat_W
			End Get
		End Property

		Public ReadOnly Property CodPat_Pat() As WhereParameter
			Get
				If _CodPat_Pat_W Is Nothing Then
					' The getter goes through the TearOff property, not the _tearOff field, so the
					' tear-off always exists before its CodPat_Pat member is read.
					_CodPat_Pat_W = TearOff.CodPat_Pat
				End If
				Return _CodPat_Pat_W
			End Get
		End Property

		Public ReadOnly Property DataAquis_Pat() As WhereParameter
			Get
				If _DataAquis_Pat_W Is Nothing Then
					_DataAquis_Pat_W = TearOff.DataAquis_Pat
				End If
				Return _DataAquis_Pat_W
			End Get
		End Property

		Public ReadOnly Property PrecoLoc_Pat() As WhereParameter
			Get
				If _PrecoLoc_Pat_W Is Nothing Then
					_PrecoLoc_Pat_W = TearOff.PrecoLoc_Pat
				End If
				Return _PrecoLoc_Pat_W
			End Get
		End Property

		Public ReadOnly Property CodDeprec_Pat() As WhereParameter
			Get
				If _CodDeprec_Pat_W Is Nothing Then
					_CodDeprec_Pat_W = TearOff.CodDeprec_Pat
				End If
				Return _CodDeprec_Pat_W
			End Get
		End Property

		Public ReadOnly Property TempoMinLoc_Pat() As WhereParameter
			Get
				If _TempoMinLoc_Pat_W Is Nothing Then
					_TempoMinLoc_Pat_W = TearOff.TempoMinLoc_Pat
				End If
				Return _TempoMinLoc_Pat_W
			End Get
		End Property

		''' <summary>
		''' Reading order across columns does not matter: whichever column is read first triggers
		''' creation of the tear-off, and the rest reuse it.
		''' </summary>
		Public ReadOnly Property Status_Pat() As WhereParameter
			Get
				If _Status_Pat_W Is Nothing Then
					_Status_Pat_W = TearOff.Status_Pat
				End If
				Return _Status_Pat_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Pat() As WhereParameter
			Get
				If _Anexos_Pat_W Is Nothing Then
					_Anexos_Pat_W = TearOff.Anexos_Pat
				End If
				Return _Anexos_Pat_W
			End Get
		End Property

		Public ReadOnly Property UsrFurt_Pat() As WhereParameter
			Get
				If _UsrFurt_Pat_W Is Nothing Then
					_UsrFurt_Pat_W = TearOff.UsrFurt_Pat
				End If
				Return _UsrFurt_Pat_W
			End Get
		End Property

		Public ReadOnly Property DataCadFurt_Pat() As WhereParameter
			Get
				If _DataCadFurt_Pat_W Is Nothing Then
					_DataCadFurt_Pat_W = TearOff.DataCadFurt_Pat
				End If
				Return _DataCadFurt_Pat_W
			End Get
		End Property

		''' <summary>
		''' The check-then-assign runs at most once per clause for this column. After that the
		''' branch is skipped and TearOff is not consulted again for ObsFurt_Pat.
		''' </summary>
		Public ReadOnly Property ObsFurt_Pat() As WhereParameter
			Get
				If _ObsFurt_Pat_W Is Nothing Then
					_ObsFurt_Pat_W = TearOff.ObsFurt_Pat
				End If
				Return _ObsFurt_Pat_W
			End Get
		End Property

		Public ReadOnly Property CodMarca_Pat() As WhereParameter
			Get
				If _CodMarca_Pat_W Is Nothing Then
					_CodMarca_Pat_W = TearOff.CodMarca_Pat
				End If
				Return _CodMarca_Pat_W
			End Get
		End Property

		''' <summary>
		''' Because of the cache, TearOff.CapDep_Pat is read at most once per clause through this
		''' property, whatever that member returns on later reads of its own.
		''' </summary>
		Public ReadOnly Property CapDep_Pat() As WhereParameter
			Get
				If _CapDep_Pat_W Is Nothing Then
					_CapDep_Pat_W = TearOff.CapDep_Pat
				End If
				Return _CapDep_Pat_W
			End Get
		End Property

	End Class
#End Region

End Class
