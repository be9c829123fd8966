' Builds equality filters for the SQL query of a `_CAT` entity and keeps the entity's `Num_cat`
' field in a `MyFields` holder. `WhereClause` is constructed with the owning `BusinessEntity`.
' Each column property gives back one `WhereParameter` per column and caches it, so repeated reads
' do not add more filters. The uncached work is done by `TearOffWhereParameter`, which builds a
' parameter and registers it with the entity's `Query` on every read. `WhereClauseReset` clears
' the caches and flushes the query's where list together, so a later read registers a fresh
' parameter.
Imports System
Imports System.Data
Imports System.Data.SqlClient

Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _CAT
	Inherits SqlClientEntity


#Region "Where Clause"
    <System.Runtime.InteropServices.ComVisible(False)> _
    Partial Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so that each property can reach the clause's entity, and
			''' through it the entity's `Query` and `QuerySource`.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read registers a new filter: reading this property twice leaves two
			''' `NumCapRH_cat` entries in the query. To get a single shared filter, use
			''' `WhereClause.NumCapRH_cat`, which caches the result.
			''' </summary>
			Public ReadOnly Property NumCapRH_cat() As WhereParameter
				Get
					' Pairs the column name with its definition from `Parameters` and starts with
					' the Equal operand. The string must match the column name the query expects.
					Dim where As WhereParameter = New WhereParameter("NumCapRH_cat", Parameters.NumCapRH_cat, WhereParameter.Operand.Equal)
					' Registers the filter with the entity's query against its `QuerySource`
					' before returning it, so the caller gets back the same object it passed in.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraAcidente_cat() As WhereParameter
				Get
					' Follows the same build, register and return steps as `NumCapRH_cat`. Each
					' read adds one more `HoraAcidente_cat` filter.
					Dim where As WhereParameter = New WhereParameter("HoraAcidente_cat", Parameters.HoraAcidente_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraTrabAntes_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HoraTrabAntes_cat", Parameters.HoraTrabAntes_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoAcidente_cat() As WhereParameter
				Get
					' The `TipoAcidente_cat` and `Tipo_cat` filters are separate columns with
					' separate parameter definitions; a filter on one does not affect the other.
					Dim where As WhereParameter = New WhereParameter("TipoAcidente_cat", Parameters.TipoAcidente_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Tipo_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tipo_cat", Parameters.Tipo_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodGerAcid_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodGerAcid_cat", Parameters.CodGerAcid_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoGerAcid_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoGerAcid_cat", Parameters.TipoGerAcid_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndObito_cat() As WhereParameter
				Get
					' Works exactly like the other tear-off properties: an Equal filter on
					' `IndObito_cat`, registered on every read.
					Dim where As WhereParameter = New WhereParameter("IndObito_cat", Parameters.IndObito_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndComunicPolicia_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("IndComunicPolicia_cat", Parameters.IndComunicPolicia_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoLocalAcid_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("TipoLocalAcid_cat", Parameters.TipoLocalAcid_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescLocalAcid_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("DescLocalAcid_cat", Parameters.DescLocalAcid_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumBrrLocalAcid_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumBrrLocalAcid_cat", Parameters.NumBrrLocalAcid_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumLogrLocalAcid_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumLogrLocalAcid_cat", Parameters.NumLogrLocalAcid_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAtendAtestado_cat() As WhereParameter
				Get
					' A date column filtered with the same Equal operand as the others. Any other
					' comparison has to be set on the returned parameter.
					Dim where As WhereParameter = New WhereParameter("DataAtendAtestado_cat", Parameters.DataAtendAtestado_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property HoraAtendAtestado_cat() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("HoraAtendAtestado_cat", Parameters.HoraAtendAtestado_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property IndInternacao_cat() As WhereParameter
				Get
					' Last tear-off property here; it follows the same uncached register-on-read
					' pattern as the rest.
					Dim where As WhereParameter = New WhereParameter("IndInternacao_cat", Parameters.IndInternacao_cat, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference set once in the constructor and never reassigned. Every property
			''' dereferences `_clause._entity`, so the clause must have been built with a non-null
			''' entity.
			''' </summary>
			Private _clause As WhereClause
		End Class

#End Region	

		''' <summary>
		''' Creates the tear-off on first use and reuses it after that. It is safe to keep across
		''' `WhereClauseReset` because it holds only the back-reference to this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Checks for Nothing so the tear-off is built lazily; `WhereClauseReset` does not
				' clear it.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Caches the tear-off result. The first read finds `_NumCapRH_cat_W` is Nothing, calls
		''' `TearOff.NumCapRH_cat` (which registers one filter) and stores it; later reads return
		''' that stored object, so the query still holds one entry.
		''' </summary>
		Public ReadOnly Property NumCapRH_cat() As WhereParameter 
			Get
				' Nothing means no filter has been created since construction or the last
				' `WhereClauseReset`.
				If _NumCapRH_cat_W Is Nothing Then
					_NumCapRH_cat_W = TearOff.NumCapRH_cat
				End If
				Return _NumCapRH_cat_W
			End Get
		End Property

		Public ReadOnly Property HoraAcidente_cat() As WhereParameter 
			Get
				If _HoraAcidente_cat_W Is Nothing Then
					_HoraAcidente_cat_W = TearOff.HoraAcidente_cat
				End If
				Return _HoraAcidente_cat_W
			End Get
		End Property

		Public ReadOnly Property HoraTrabAntes_cat() As WhereParameter 
			Get
				If _HoraTrabAntes_cat_W Is Nothing Then
					_HoraTrabAntes_cat_W = TearOff.HoraTrabAntes_cat
				End If
				Return _HoraTrabAntes_cat_W
			End Get
		End Property

		Public ReadOnly Property TipoAcidente_cat() As WhereParameter 
			Get
				If _TipoAcidente_cat_W Is Nothing Then
					_TipoAcidente_cat_W = TearOff.TipoAcidente_cat
				End If
				Return _TipoAcidente_cat_W
			End Get
		End Property

		''' <summary>
		''' Cached the same way as `NumCapRH_cat`; at most one `Tipo_cat` filter is registered
		''' between resets.
		''' </summary>
		Public ReadOnly Property Tipo_cat() As WhereParameter 
			Get
				If _Tipo_cat_W Is Nothing Then
					_Tipo_cat_W = TearOff.Tipo_cat
				End If
				Return _Tipo_cat_W
			End Get
		End Property

		Public ReadOnly Property CodGerAcid_cat() As WhereParameter 
			Get
				If _CodGerAcid_cat_W Is Nothing Then
					_CodGerAcid_cat_W = TearOff.CodGerAcid_cat
				End If
				Return _CodGerAcid_cat_W
			End Get
		End Property

		Public ReadOnly Property TipoGerAcid_cat() As WhereParameter 
			Get
				If _TipoGerAcid_cat_W Is Nothing Then
					_TipoGerAcid_cat_W = TearOff.TipoGerAcid_cat
				End If
				Return _TipoGerAcid_cat_W
			End Get
		End Property

		Public ReadOnly Property IndObito_cat() As WhereParameter 
			Get
				If _IndObito_cat_W Is Nothing Then
					_IndObito_cat_W = TearOff.IndObito_cat
				End If
				Return _IndObito_cat_W
			End Get
		End Property

		Public ReadOnly Property IndComunicPolicia_cat() As WhereParameter 
			Get
				If _IndComunicPolicia_cat_W Is Nothing Then
					_IndComunicPolicia_cat_W = TearOff.IndComunicPolicia_cat
				End If
				Return _IndComunicPolicia_cat_W
			End Get
		End Property

		Public ReadOnly Property TipoLocalAcid_cat() As WhereParameter 
			Get
				If _TipoLocalAcid_cat_W Is Nothing Then
					_TipoLocalAcid_cat_W = TearOff.TipoLocalAcid_cat
				End If
				Return _TipoLocalAcid_cat_W
			End Get
		End Property

		Public ReadOnly Property DescLocalAcid_cat() As WhereParameter 
			Get
				If _DescLocalAcid_cat_W Is Nothing Then
					_DescLocalAcid_cat_W = TearOff.DescLocalAcid_cat
				End If
				Return _DescLocalAcid_cat_W
			End Get
		End Property

		Public ReadOnly Property NumBrrLocalAcid_cat() As WhereParameter 
			Get
				If _NumBrrLocalAcid_cat_W Is Nothing Then
					_NumBrrLocalAcid_cat_W = TearOff.NumBrrLocalAcid_cat
				End If
				Return _NumBrrLocalAcid_cat_W
			End Get
		End Property

		Public ReadOnly Property NumLogrLocalAcid_cat() As WhereParameter 
			Get
				If _NumLogrLocalAcid_cat_W Is Nothing Then
					_NumLogrLocalAcid_cat_W = TearOff.NumLogrLocalAcid_cat
				End If
				Return _NumLogrLocalAcid_cat_W
			End Get
		End Property

		Public ReadOnly Property DataAtendAtestado_cat() As WhereParameter 
			Get
				If _DataAtendAtestado_cat_W Is Nothing Then
					_DataAtendAtestado_cat_W = TearOff.DataAtendAtestado_cat
				End If
				Return _DataAtendAtestado_cat_W
			End Get
		End Property

		Public ReadOnly Property HoraAtendAtestado_cat() As WhereParameter 
			Get
				If _HoraAtendAtestado_cat_W Is Nothing Then
					_HoraAtendAtestado_cat_W = TearOff.HoraAtendAtestado_cat
				End If
				Return _HoraAtendAtestado_cat_W
			End Get
		End Property

		Public ReadOnly Property IndInternacao_cat() As WhereParameter 
			Get
				If _IndInternacao_cat_W Is Nothing Then
					_IndInternacao_cat_W = TearOff.IndInternacao_cat
				End If
				Return _IndInternacao_cat_W
			End Get
		End Property

		''' <summary>
		''' From `DurTratamento_cat` onward the properties depend on tear-off members of the same
		''' names, and they use the same first-read-registers caching.
		''' </summary>
		Public ReadOnly Property DurTratamento_cat() As WhereParameter 
			Get
				If _DurTratamento_cat_W Is Nothing Then
					_DurTratamento_cat_W = TearOff.DurTratamento_cat
				End If
				Return _DurTratamento_cat_W
			End Get
		End Property

		Public ReadOnly Property IndAfastamento_cat() As WhereParameter 
			Get
				If _IndAfastamento_cat_W Is Nothing Then
					_IndAfastamento_cat_W = TearOff.IndAfastamento_cat
				End If
				Return _IndAfastamento_cat_W
			End Get
		End Property

		Public ReadOnly Property DiagProvavel_cat() As WhereParameter 
			Get
				If _DiagProvavel_cat_W Is Nothing Then
					_DiagProvavel_cat_W = TearOff.DiagProvavel_cat
				End If
				Return _DiagProvavel_cat_W
			End Get
		End Property

		Public ReadOnly Property CodCID_cat() As WhereParameter 
			Get
				If _CodCID_cat_W Is Nothing Then
					_CodCID_cat_W = TearOff.CodCID_cat
				End If
				Return _CodCID_cat_W
			End Get
		End Property

		''' <summary>
		''' Two reads return the same `CRMMedico_cat` parameter object. The second read neither
		''' builds nor registers anything.
		''' </summary>
		Public ReadOnly Property CRMMedico_cat() As WhereParameter 
			Get
				If _CRMMedico_cat_W Is Nothing Then
					_CRMMedico_cat_W = TearOff.CRMMedico_cat
				End If
				Return _CRMMedico_cat_W
			End Get
		End Property

		Public ReadOnly Property UFMedico_cat() As WhereParameter 
			Get
				If _UFMedico_cat_W Is Nothing Then
					_UFMedico_cat_W = TearOff.UFMedico_cat
				End If
				Return _UFMedico_cat_W
			End Get
		End Property

		Public ReadOnly Property Observacao_cat() As WhereParameter 
			Get
				If _Observacao_cat_W Is Nothing Then
					_Observacao_cat_W = TearOff.Observacao_cat
				End If
				Return _Observacao_cat_W
			End Get
		End Property

		Public ReadOnly Property NumCatOrigem_cat() As WhereParameter 
			Get
				If _NumCatOrigem_cat_W Is Nothing Then
					_NumCatOrigem_cat_W = TearOff.NumCatOrigem_cat
				End If
				Return _NumCatOrigem_cat_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_cat() As WhereParameter 
			Get
				If _DataAlt_cat_W Is Nothing Then
					_DataAlt_cat_W = TearOff.DataAlt_cat
				End If
				Return _DataAlt_cat_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_cat() As WhereParameter 
			Get
				If _UsrAlt_cat_W Is Nothing Then
					_UsrAlt_cat_W = TearOff.UsrAlt_cat
				End If
				Return _UsrAlt_cat_W
			End Get
		End Property

		''' <summary>
		''' The capital C in `DataAcidente_Cat` must match the name used on the tear-off, and the
		''' backing field uses the same spelling.
		''' </summary>
		Public ReadOnly Property DataAcidente_Cat() As WhereParameter 
			Get
				If _DataAcidente_Cat_W Is Nothing Then
					_DataAcidente_Cat_W = TearOff.DataAcidente_Cat
				End If
				Return _DataAcidente_Cat_W
			End Get
		End Property

		Public ReadOnly Property NumEnd_cat() As WhereParameter 
			Get
				If _NumEnd_cat_W Is Nothing Then
					_NumEnd_cat_W = TearOff.NumEnd_cat
				End If
				Return _NumEnd_cat_W
			End Get
		End Property

		Public ReadOnly Property Anexos_cat() As WhereParameter 
			Get
				If _Anexos_cat_W Is Nothing Then
					_Anexos_cat_W = TearOff.Anexos_cat
				End If
				Return _Anexos_cat_W
			End Get
		End Property

		Public ReadOnly Property CodLesao_cat() As WhereParameter 
			Get
				If _CodLesao_cat_W Is Nothing Then
					_CodLesao_cat_W = TearOff.CodLesao_cat
				End If
				Return _CodLesao_cat_W
			End Get
		End Property

		Public ReadOnly Property TipoLesao_cat() As WhereParameter 
			Get
				If _TipoLesao_cat_W Is Nothing Then
					_TipoLesao_cat_W = TearOff.TipoLesao_cat
				End If
				Return _TipoLesao_cat_W
			End Get
		End Property

		Public ReadOnly Property CatEmitida_cat() As WhereParameter 
			Get
				If _CatEmitida_cat_W Is Nothing Then
					_CatEmitida_cat_W = TearOff.CatEmitida_cat
				End If
				Return _CatEmitida_cat_W
			End Get
		End Property

		Public ReadOnly Property ObservEmitente_cat() As WhereParameter 
			Get
				If _ObservEmitente_cat_W Is Nothing Then
					_ObservEmitente_cat_W = TearOff.ObservEmitente_cat
				End If
				Return _ObservEmitente_cat_W
			End Get
		End Property

		Public ReadOnly Property DescCompLesao_cat() As WhereParameter 
			Get
				If _DescCompLesao_cat_W Is Nothing Then
					_DescCompLesao_cat_W = TearOff.DescCompLesao_cat
				End If
				Return _DescCompLesao_cat_W
			End Get
		End Property

		Public ReadOnly Property DataObito_cat() As WhereParameter 
			Get
				If _DataObito_cat_W Is Nothing Then
					_DataObito_cat_W = TearOff.DataObito_cat
				End If
				Return _DataObito_cat_W
			End Get
		End Property

		Public ReadOnly Property EmpLocAcid_cat() As WhereParameter 
			Get
				If _EmpLocAcid_cat_W Is Nothing Then
					_EmpLocAcid_cat_W = TearOff.EmpLocAcid_cat
				End If
				Return _EmpLocAcid_cat_W
			End Get
		End Property

		''' <summary>
		''' The `_Cat`-suffixed filters such as `CodParteAtingida_Cat` are cached and registered
		''' exactly like the `_cat` ones.
		''' </summary>
		Public ReadOnly Property CodParteAtingida_Cat() As WhereParameter 
			Get
				If _CodParteAtingida_Cat_W Is Nothing Then
					_CodParteAtingida_Cat_W = TearOff.CodParteAtingida_Cat
				End If
				Return _CodParteAtingida_Cat_W
			End Get
		End Property

		Public ReadOnly Property TipoTabParteAtingida_Cat() As WhereParameter 
			Get
				If _TipoTabParteAtingida_Cat_W Is Nothing Then
					_TipoTabParteAtingida_Cat_W = TearOff.TipoTabParteAtingida_Cat
				End If
				Return _TipoTabParteAtingida_Cat_W
			End Get
		End Property

		Public ReadOnly Property Lateralidade_cat() As WhereParameter 
			Get
				If _Lateralidade_cat_W Is Nothing Then
					_Lateralidade_cat_W = TearOff.Lateralidade_cat
				End If
				Return _Lateralidade_cat_W
			End Get
		End Property

		Public ReadOnly Property CodAgenteCausador_Cat() As WhereParameter 
			Get
				If _CodAgenteCausador_Cat_W Is Nothing Then
					_CodAgenteCausador_Cat_W = TearOff.CodAgenteCausador_Cat
				End If
				Return _CodAgenteCausador_Cat_W
			End Get
		End Property

		Public ReadOnly Property TipoTabAgenteCausador_Cat() As WhereParameter 
			Get
				If _TipoTabAgenteCausador_Cat_W Is Nothing Then
					_TipoTabAgenteCausador_Cat_W = TearOff.TipoTabAgenteCausador_Cat
				End If
				Return _TipoTabAgenteCausador_Cat_W
			End Get
		End Property

		Public ReadOnly Property DscLograd_cat() As WhereParameter 
			Get
				If _DscLograd_cat_W Is Nothing Then
					_DscLograd_cat_W = TearOff.DscLograd_cat
				End If
				Return _DscLograd_cat_W
			End Get
		End Property

		Public ReadOnly Property CodPais_Cat() As WhereParameter 
			Get
				If _CodPais_Cat_W Is Nothing Then
					_CodPais_Cat_W = TearOff.CodPais_Cat
				End If
				Return _CodPais_Cat_W
			End Get
		End Property

		Public ReadOnly Property TipoTabPais_Cat() As WhereParameter 
			Get
				If _TipoTabPais_Cat_W Is Nothing Then
					_TipoTabPais_Cat_W = TearOff.TipoTabPais_Cat
				End If
				Return _TipoTabPais_Cat_W
			End Get
		End Property

		Public ReadOnly Property CodPostal_cat() As WhereParameter 
			Get
				If _CodPostal_cat_W Is Nothing Then
					_CodPostal_cat_W = TearOff.CodPostal_cat
				End If
				Return _CodPostal_cat_W
			End Get
		End Property

		Public ReadOnly Property ObraLocAcid_Cat() As WhereParameter 
			Get
				If _ObraLocAcid_Cat_W Is Nothing Then
					_ObraLocAcid_Cat_W = TearOff.ObraLocAcid_Cat
				End If
				Return _ObraLocAcid_Cat_W
			End Get
		End Property

		Public ReadOnly Property DataReferencia_cat() As WhereParameter 
			Get
				If _DataReferencia_cat_W Is Nothing Then
					_DataReferencia_cat_W = TearOff.DataReferencia_cat
				End If
				Return _DataReferencia_cat_W
			End Get
		End Property

		''' <summary>
		''' Last cached filter. Like the others, its first read after a reset registers a new
		''' `Num_cat` filter with the query.
		''' </summary>
		Public ReadOnly Property Num_cat() As WhereParameter 
			Get
				If _Num_cat_W Is Nothing Then
					_Num_cat_W = TearOff.Num_cat
				End If
				Return _Num_cat_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column-filter property. Each is Nothing until its property is first
		''' read and goes back to Nothing only through `WhereClauseReset`.
		''' </summary>
		Private _NumCapRH_cat_W As WhereParameter = Nothing
		Private _HoraAcidente_cat_W As WhereParameter = Nothing
		Private _HoraTrabAntes_cat_W As WhereParameter = Nothing
		Private _TipoAcidente_cat_W As WhereParameter = Nothing
		Private _Tipo_cat_W As WhereParameter = Nothing
		Private _CodGerAcid_cat_W As WhereParameter = Nothing
		Private _TipoGerAcid_cat_W As WhereParameter = Nothing
		Private _IndObito_cat_W As WhereParameter = Nothing
		Private _IndComunicPolicia_cat_W As WhereParameter = Nothing
		Private _TipoLocalAcid_cat_W As WhereParameter = Nothing
		Private _DescLocalAcid_cat_W As WhereParameter = Nothing
		Private _NumBrrLocalAcid_cat_W As WhereParameter = Nothing
		Private _NumLogrLocalAcid_cat_W As WhereParameter = Nothing
		Private _DataAtendAtestado_cat_W As WhereParameter = Nothing
		Private _HoraAtendAtestado_cat_W As WhereParameter = Nothing
		Private _IndInternacao_cat_W As WhereParameter = Nothing
		Private _DurTratamento_cat_W As WhereParameter = Nothing
		Private _IndAfastamento_cat_W As WhereParameter = Nothing
		Private _DiagProvavel_cat_W As WhereParameter = Nothing
		Private _CodCID_cat_W As WhereParameter = Nothing
		Private _CRMMedico_cat_W As WhereParameter = Nothing
		Private _UFMedico_cat_W As WhereParameter = Nothing
		Private _Observacao_cat_W As WhereParameter = Nothing
		Private _NumCatOrigem_cat_W As WhereParameter = Nothing
		Private _DataAlt_cat_W As WhereParameter = Nothing
		Private _UsrAlt_cat_W As WhereParameter = Nothing
		Private _DataAcidente_Cat_W As WhereParameter = Nothing
		Private _NumEnd_cat_W As WhereParameter = Nothing
		Private _Anexos_cat_W As WhereParameter = Nothing
		Private _CodLesao_cat_W As WhereParameter = Nothing
		Private _TipoLesao_cat_W As WhereParameter = Nothing
		Private _CatEmitida_cat_W As WhereParameter = Nothing
		Private _ObservEmitente_cat_W As WhereParameter = Nothing
		Private _DescCompLesao_cat_W As WhereParameter = Nothing
		Private _DataObito_cat_W As WhereParameter = Nothing
		Private _EmpLocAcid_cat_W As WhereParameter = Nothing
		Private _CodParteAtingida_Cat_W As WhereParameter = Nothing
		Private _TipoTabParteAtingida_Cat_W As WhereParameter = Nothing
		Private _Lateralidade_cat_W As WhereParameter = Nothing
		Private _CodAgenteCausador_Cat_W As WhereParameter = Nothing
		Private _TipoTabAgenteCausador_Cat_W As WhereParameter = Nothing
		Private _DscLograd_cat_W As WhereParameter = Nothing
		Private _CodPais_Cat_W As WhereParameter = Nothing
		Private _TipoTabPais_Cat_W As WhereParameter = Nothing
		Private _CodPostal_cat_W As WhereParameter = Nothing
		Private _ObraLocAcid_Cat_W As WhereParameter = Nothing
		Private _DataReferencia_cat_W As WhereParameter = Nothing
		Private _Num_cat_W As WhereParameter = Nothing
	
		''' <summary>
		''' Clears every cached filter, then flushes the query's registered where parameters, so the
		''' caches and the query start empty together. Example: read `NumCapRH_cat`, call this, then
		''' read `NumCapRH_cat` again, and the query holds one new filter rather than two.
		''' </summary>
		Public Sub WhereClauseReset()

		' Each cache field listed in the field block must also be cleared here. A field left out
		' would keep returning a parameter the query no longer holds after the flush.
		_NumCapRH_cat_W = Nothing
		_HoraAcidente_cat_W = Nothing
		_HoraTrabAntes_cat_W = Nothing
		_TipoAcidente_cat_W = Nothing
		_Tipo_cat_W = Nothing
		_CodGerAcid_cat_W = Nothing
		_TipoGerAcid_cat_W = Nothing
		_IndObito_cat_W = Nothing
		_IndComunicPolicia_cat_W = Nothing
		_TipoLocalAcid_cat_W = Nothing
		_DescLocalAcid_cat_W = Nothing
		_NumBrrLocalAcid_cat_W = Nothing
		_NumLogrLocalAcid_cat_W = Nothing
		_DataAtendAtestado_cat_W = Nothing
		_HoraAtendAtestado_cat_W = Nothing
		_IndInternacao_cat_W = Nothing
		_DurTratamento_cat_W = Nothing
		_IndAfastamento_cat_W = Nothing
		_DiagProvavel_cat_W = Nothing
		_CodCID_cat_W = Nothing
		_CRMMedico_cat_W = Nothing
		_UFMedico_cat_W = Nothing
		_Observacao_cat_W = Nothing
		_NumCatOrigem_cat_W = Nothing
		_DataAlt_cat_W = Nothing
		_UsrAlt_cat_W = Nothing
		_DataAcidente_Cat_W = Nothing
		_NumEnd_cat_W = Nothing
		_Anexos_cat_W = Nothing
		_CodLesao_cat_W = Nothing
		_TipoLesao_cat_W = Nothing
		_CatEmitida_cat_W = Nothing
		_ObservEmitente_cat_W = Nothing
		_DescCompLesao_cat_W = Nothing
		_DataObito_cat_W = Nothing
		_EmpLocAcid_cat_W = Nothing
		_CodParteAtingida_Cat_W = Nothing
		_TipoTabParteAtingida_Cat_W = Nothing
		_Lateralidade_cat_W = Nothing
		_CodAgenteCausador_Cat_W = Nothing
		_TipoTabAgenteCausador_Cat_W = Nothing
		_DscLograd_cat_W = Nothing
		_CodPais_Cat_W = Nothing
		_TipoTabPais_Cat_W = Nothing
		_CodPostal_cat_W = Nothing
		_ObraLocAcid_Cat_W = Nothing
		_DataReferencia_cat_W = Nothing
		_Num_cat_W = Nothing

			' Runs after the caches are cleared. Flushing the query alone would leave the
			' properties returning parameters that are no longer registered.
			Me._entity.Query.FlushWhereParameters()
		End Sub
	
		''' <summary>
		''' The entity is stored for later use, and every filter read and every reset goes through
		''' its `Query`.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Owning entity, whose `Query` and `QuerySource` receive every registered filter. The
		''' tear-off also reads it through its back-reference to this clause.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Lazily created tear-off, built by the `TearOff` property and kept for the life of the
		''' clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class	
#End Region	

	Partial Private Class MyFields
        ''' <summary>
        ''' Plain accessor pair for the `Num_cat` field object. The getter returns whatever was last
        ''' stored, and Nothing if nothing has been set.
        ''' </summary>
        Public Property Num_cat() As UAUADODB.Field 
            Get 
                Return Me._Num_cat 
            End Get
            Set(ByVal value As UAUADODB.Field) 
				' Stores the reference as given, with no check for Nothing.
				Me._Num_cat = value
            End Set
        End Property
	End Class
End Class
