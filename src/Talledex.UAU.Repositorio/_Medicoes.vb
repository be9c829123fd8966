' Maps the Medicoes table onto an entity built on SqlClientEntity. Typed and string properties
' read and write the current row's columns through the base class's field helpers, while nested
' builders collect query conditions. Where, Aggregate and Joins are created lazily on first use
' and register what they build with the entity's shared Query object, so reading a column property
' on them is what adds a condition. The Parameters factory names each parameter '@' plus the
' column name and feeds both the builders and the insert, update and delete commands, whose SQL
' text is derived from the parameter list. The Info-based methods validate, then copy values
' between a MedicoesInfo object and the current row, locating rows by the three-part key.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so rows are handled through a derived class; Delete constructs one such
''' type, Medicoes, directly. QuerySource, set in the constructor, names the table that every SQL
''' string in this class is built against.
''' </summary>
Public MustInherit Class _Medicoes
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes its slot and its column name to
	''' GetField, so every accessor for a given column goes through the same slot.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Backing store for ColumnNamesCOM. It stays Nothing until the first call, after which the
	''' same MedicoesColumnNames instance is returned every time.
	''' </summary>
	Private acx As MedicoesColumnNames

#Region "Where Clause"
	''' <summary>
	''' Builds equality filters for this entity. The first read of a column property creates a
	''' WhereParameter and registers it with the entity's Query. Later reads return the cached
	''' instance, so the condition is not added twice. To put a second condition on the same column,
	''' go through TearOff, which registers a new parameter on every read.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Uncached counterpart of the WhereClause properties. Each property read constructs a
		''' WhereParameter with Operand.Equal, appends it to the Query of the clause's entity under
		''' QuerySource, and returns it. Two reads of the same property therefore yield two
		''' independent conditions.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause so each property can reach its private _entity; a nested
			''' class may read private members of the type that contains it.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_med() As WhereParameter
				Get
					' ColumnNames supplies the column text and Parameters supplies a newly built
					' '@Empresa_med' parameter of SmallInt type; the operand given at construction
					' is Equal.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_med, Parameters.Empresa_med, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely evaluating this property,
					' even in a debugger watch, adds a condition to the query.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_med, Parameters.Contrato_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_med, Parameters.Cod_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Acres_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Acres_med, Parameters.Acres_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_med, Parameters.Desc_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_med, Parameters.Valor_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCriacao_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DtCriacao_med, Parameters.DtCriacao_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Quem_med, Parameters.Quem_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_med, Parameters.Obs_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_med, Parameters.Status_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAprov_med, Parameters.UsrAprov_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAprov_med, Parameters.DataAprov_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ultima_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Ultima_med, Parameters.Ultima_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_med, Parameters.Anexos_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExcedente_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorExcedente_med, Parameters.ValorExcedente_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescVinc_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescVinc_med, Parameters.DescVinc_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReajuste_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataReajuste_med, Parameters.DataReajuste_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CalcAprov_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CalcAprov_med, Parameters.CalcAprov_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPes_med, Parameters.CodPes_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCid_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCid_med, Parameters.NumCid_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodServicoNFSe_med() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodServicoNFSe_med, Parameters.CodServicoNFSe_med, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Set once in the constructor and never replaced, so every condition this helper
			''' creates goes to the same entity's Query.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		''' <summary>
		''' Lazy accessor: the first read fetches TearOff.Empresa_med, which registers the
		''' condition, and stores it in _Empresa_med_W. Every later read returns that same object
		''' until WhereClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_med() As WhereParameter
			Get
				If _Empresa_med_W Is Nothing Then
					_Empresa_med_W = TearOff.Empresa_med
				End If
				Return _Empresa_med_W
			End Get
		End Property

		Public ReadOnly Property Contrato_med() As WhereParameter
			Get
				If _Contrato_med_W Is Nothing Then
					_Contrato_med_W = TearOff.Contrato_med
				End If
				Return _Contrato_med_W
			End Get
		End Property

		''' <summary>
		''' Reading Empresa_med, Contrato_med and Cod_med on this cached clause adds one equality
		''' condition for each of the three key columns, which together filter by the full key.
		''' </summary>
		Public ReadOnly Property Cod_med() As WhereParameter
			Get
				If _Cod_med_W Is Nothing Then
					_Cod_med_W = TearOff.Cod_med
				End If
				Return _Cod_med_W
			End Get
		End Property

		Public ReadOnly Property Acres_med() As WhereParameter
			Get
				If _Acres_med_W Is Nothing Then
					_Acres_med_W = TearOff.Acres_med
				End If
				Return _Acres_med_W
			End Get
		End Property

		Public ReadOnly Property Desc_med() As WhereParameter
			Get
				If _Desc_med_W Is Nothing Then
					_Desc_med_W = TearOff.Desc_med
				End If
				Return _Desc_med_W
			End Get
		End Property

		Public ReadOnly Property Valor_med() As WhereParameter
			Get
				If _Valor_med_W Is Nothing Then
					_Valor_med_W = TearOff.Valor_med
				End If
				Return _Valor_med_W
			End Get
		End Property

		Public ReadOnly Property DtCriacao_med() As WhereParameter
			Get
				If _DtCriacao_med_W Is Nothing Then
					_DtCriacao_med_W = TearOff.DtCriacao_med
				End If
				Return _DtCriacao_med_W
			End Get
		End Property

		Public ReadOnly Property Quem_med() As WhereParameter
			Get
				If _Quem_med_W Is Nothing Then
					_Quem_med_W = TearOff.Quem_med
				End If
				Return _Quem_med_W
			End Get
		End Property

		Public ReadOnly Property Obs_med() As WhereParameter
			Get
				If _Obs_med_W Is Nothing Then
					_Obs_med_W = TearOff.Obs_med
				End If
				Return _Obs_med_W
			End Get
		End Property

		Public ReadOnly Property Status_med() As WhereParameter
			Get
				If _Status_med_W Is Nothing Then
					_Status_med_W = TearOff.Status_med
				End If
				Return _Status_med_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_med() As WhereParameter
			Get
				If _UsrAprov_med_W Is Nothing Then
					_UsrAprov_med_W = TearOff.UsrAprov_med
				End If
				Return _UsrAprov_med_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_med() As WhereParameter
			Get
				If _DataAprov_med_W Is Nothing Then
					_DataAprov_med_W = TearOff.DataAprov_med
				End If
				Return _DataAprov_med_W
			End Get
		End Property

		Public ReadOnly Property Ultima_med() As WhereParameter
			Get
				If _Ultima_med_W Is Nothing Then
					_Ultima_med_W = TearOff.Ultima_med
				End If
				Return _Ultima_med_W
			End Get
		End Property

		Public ReadOnly Property Anexos_med() As WhereParameter
			Get
				If _Anexos_med_W Is Nothing Then
					_Anexos_med_W = TearOff.Anexos_med
				End If
				Return _Anexos_med_W
			End Get
		End Property

		Public ReadOnly Property ValorExcedente_med() As WhereParameter
			Get
				If _ValorExcedente_med_W Is Nothing Then
					_ValorExcedente_med_W = TearOff.ValorExcedente_med
				End If
				Return _ValorExcedente_med_W
			End Get
		End Property

		Public ReadOnly Property DescVinc_med() As WhereParameter
			Get
				If _DescVinc_med_W Is Nothing Then
					_DescVinc_med_W = TearOff.DescVinc_med
				End If
				Return _DescVinc_med_W
			End Get
		End Property

		Public ReadOnly Property DataReajuste_med() As WhereParameter
			Get
				If _DataReajuste_med_W Is Nothing Then
					_DataReajuste_med_W = TearOff.DataReajuste_med
				End If
				Return _DataReajuste_med_W
			End Get
		End Property

		Public ReadOnly Property CalcAprov_med() As WhereParameter
			Get
				If _CalcAprov_med_W Is Nothing Then
					_CalcAprov_med_W = TearOff.CalcAprov_med
				End If
				Return _CalcAprov_med_W
			End Get
		End Property

		Public ReadOnly Property CodPes_med() As WhereParameter
			Get
				If _CodPes_med_W Is Nothing Then
					_CodPes_med_W = TearOff.CodPes_med
				End If
				Return _CodPes_med_W
			End Get
		End Property

		Public ReadOnly Property NumCid_med() As WhereParameter
			Get
				If _NumCid_med_W Is Nothing Then
					_NumCid_med_W = TearOff.NumCid_med
				End If
				Return _NumCid_med_W
			End Get
		End Property

		Public ReadOnly Property CodServicoNFSe_med() As WhereParameter
			Get
				If _CodServicoNFSe_med_W Is Nothing Then
					_CodServicoNFSe_med_W = TearOff.CodServicoNFSe_med
				End If
				Return _CodServicoNFSe_med_W
			End Get
		End Property

		''' <summary>
		''' Caches for the cached column properties, one per column. Nothing means the column's
		''' condition has not been registered since construction or since the last reset.
		''' </summary>
		Private _Empresa_med_W As WhereParameter = Nothing
		Private _Contrato_med_W As WhereParameter = Nothing
		Private _Cod_med_W As WhereParameter = Nothing
		Private _Acres_med_W As WhereParameter = Nothing
		Private _Desc_med_W As WhereParameter = Nothing
		Private _Valor_med_W As WhereParameter = Nothing
		Private _DtCriacao_med_W As WhereParameter = Nothing
		Private _Quem_med_W As WhereParameter = Nothing
		Private _Obs_med_W As WhereParameter = Nothing
		Private _Status_med_W As WhereParameter = Nothing
		Private _UsrAprov_med_W As WhereParameter = Nothing
		Private _DataAprov_med_W As WhereParameter = Nothing
		Private _Ultima_med_W As WhereParameter = Nothing
		Private _Anexos_med_W As WhereParameter = Nothing
		Private _ValorExcedente_med_W As WhereParameter = Nothing
		Private _DescVinc_med_W As WhereParameter = Nothing
		Private _DataReajuste_med_W As WhereParameter = Nothing
		Private _CalcAprov_med_W As WhereParameter = Nothing
		Private _CodPes_med_W As WhereParameter = Nothing
		Private _NumCid_med_W As WhereParameter = Nothing
		Private _CodServicoNFSe_med_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached parameter and then flushes the Query's where list, keeping the cache
		''' and the query in step. The next property read then registers a fresh condition instead
		''' of returning one created before the flush.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_med_W = Nothing
			_Contrato_med_W = Nothing
			_Cod_med_W = Nothing
			_Acres_med_W = Nothing
			_Desc_med_W = Nothing
			_Valor_med_W = Nothing
			_DtCriacao_med_W = Nothing
			_Quem_med_W = Nothing
			_Obs_med_W = Nothing
			_Status_med_W = Nothing
			_UsrAprov_med_W = Nothing
			_DataAprov_med_W = Nothing
			_Ultima_med_W = Nothing
			_Anexos_med_W = Nothing
			_ValorExcedente_med_W = Nothing
			_DescVinc_med_W = Nothing
			_DataReajuste_med_W = Nothing
			_CalcAprov_med_W = Nothing
			_CodPes_med_W = Nothing
			_NumCid_med_W = Nothing
			_CodServicoNFSe_med_W = Nothing
			' This reset leaves the AggregateClause caches alone; that clause has its own
			' AggregateClauseReset.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		Private _entity As BusinessEntity
		''' <summary>
		''' The entity passed here is the one whose Query receives every condition; the outer Where
		''' property passes Me.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created on first use and then reused, so all TearOff reads share one helper bound to
		''' this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. The cached properties register one
	''' AggregateParameter per column, TearOff registers a new one on every read, and
	''' AggregateClauseReset clears both the caches and the Query's aggregate list.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

#Region "Aggregate TearOff's"
		''' <summary>
		''' Each property read builds an AggregateParameter from the column name and a newly built
		''' Parameters entry, then adds it to the entity's Query. Unlike the where tear-off, it
		''' passes no QuerySource and no operand.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_med, Parameters.Empresa_med)
					' Registered through AddAggregateParameter before being returned, so the
					' caller receives an object the query already holds.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_med, Parameters.Contrato_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cod_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_med, Parameters.Cod_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Acres_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Acres_med, Parameters.Acres_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_med, Parameters.Desc_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_med, Parameters.Valor_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DtCriacao_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DtCriacao_med, Parameters.DtCriacao_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Quem_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Quem_med, Parameters.Quem_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obs_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_med, Parameters.Obs_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_med, Parameters.Status_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAprov_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAprov_med, Parameters.UsrAprov_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAprov_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAprov_med, Parameters.DataAprov_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Ultima_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ultima_med, Parameters.Ultima_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_med, Parameters.Anexos_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorExcedente_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorExcedente_med, Parameters.ValorExcedente_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescVinc_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescVinc_med, Parameters.DescVinc_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataReajuste_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataReajuste_med, Parameters.DataReajuste_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CalcAprov_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CalcAprov_med, Parameters.CalcAprov_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPes_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_med, Parameters.CodPes_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCid_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCid_med, Parameters.NumCid_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodServicoNFSe_med() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodServicoNFSe_med, Parameters.CodServicoNFSe_med)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Set once by the constructor from the AggregateClause that created this helper.
			''' </summary>
			Private _clause As AggregateClause
		End Class
#End Region

		''' <summary>
		''' The first read registers through TearOff and caches the result in _Empresa_med_W.
		''' Repeated reads return the same AggregateParameter until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Empresa_med() As AggregateParameter
			Get
				If _Empresa_med_W Is Nothing Then
					_Empresa_med_W = TearOff.Empresa_med
				End If
				Return _Empresa_med_W
			End Get
		End Property

		Public ReadOnly Property Contrato_med() As AggregateParameter
			Get
				If _Contrato_med_W Is Nothing Then
					_Contrato_med_W = TearOff.Contrato_med
				End If
				Return _Contrato_med_W
			End Get
		End Property

		Public ReadOnly Property Cod_med() As AggregateParameter
			Get
				If _Cod_med_W Is Nothing Then
					_Cod_med_W = TearOff.Cod_med
				End If
				Return _Cod_med_W
			End Get
		End Property

		Public ReadOnly Property Acres_med() As AggregateParameter
			Get
				If _Acres_med_W Is Nothing Then
					_Acres_med_W = TearOff.Acres_med
				End If
				Return _Acres_med_W
			End Get
		End Property

		Public ReadOnly Property Desc_med() As AggregateParameter
			Get
				If _Desc_med_W Is Nothing Then
					_Desc_med_W = TearOff.Desc_med
				End If
				Return _Desc_med_W
			End Get
		End Property

		Public ReadOnly Property Valor_med() As AggregateParameter
			Get
				If _Valor_med_W Is Nothing Then
					_Valor_med_W = TearOff.Valor_med
				End If
				Return _Valor_med_W
			End Get
		End Property

		Public ReadOnly Property DtCriacao_med() As AggregateParameter
			Get
				If _DtCriacao_med_W Is Nothing Then
					_DtCriacao_med_W = TearOff.DtCriacao_med
				End If
				Return _DtCriacao_med_W
			End Get
		End Property

		Public ReadOnly Property Quem_med() As AggregateParameter
			Get
				If _Quem_med_W Is Nothing Then
					_Quem_med_W = TearOff.Quem_med
				End If
				Return _Quem_med_W
			End Get
		End Property

		Public ReadOnly Property Obs_med() As AggregateParameter
			Get
				If _Obs_med_W Is Nothing Then
					_Obs_med_W = TearOff.Obs_med
				End If
				Return _Obs_med_W
			End Get
		End Property

		Public ReadOnly Property Status_med() As AggregateParameter
			Get
				If _Status_med_W Is Nothing Then
					_Status_med_W = TearOff.Status_med
				End If
				Return _Status_med_W
			End Get
		End Property

		Public ReadOnly Property UsrAprov_med() As AggregateParameter
			Get
				If _UsrAprov_med_W Is Nothing Then
					_UsrAprov_med_W = TearOff.UsrAprov_med
				End If
				Return _UsrAprov_med_W
			End Get
		End Property

		Public ReadOnly Property DataAprov_med() As AggregateParameter
			Get
				If _DataAprov_med_W Is Nothing Then
					_DataAprov_med_W = TearOff.DataAprov_med
				End If
				Return _DataAprov_med_W
			End Get
		End Property

		Public ReadOnly Property Ultima_med() As AggregateParameter
			Get
				If _Ultima_med_W Is Nothing Then
					_Ultima_med_W = TearOff.Ultima_med
				End If
				Return _Ultima_med_W
			End Get
		End Property

		Public ReadOnly Property Anexos_med() As AggregateParameter
			Get
				If _Anexos_med_W Is Nothing Then
					_Anexos_med_W = TearOff.Anexos_med
				End If
				Return _Anexos_med_W
			End Get
		End Property

		Public ReadOnly Property ValorExcedente_med() As AggregateParameter
			Get
				If _ValorExcedente_med_W Is Nothing Then
					_ValorExcedente_med_W = TearOff.ValorExcedente_med
				End If
				Return _ValorExcedente_med_W
			End Get
		End Property

		Public ReadOnly Property DescVinc_med() As AggregateParameter
			Get
				If _DescVinc_med_W Is Nothing Then
					_DescVinc_med_W = TearOff.DescVinc_med
				End If
				Return _DescVinc_med_W
			End Get
		End Property

		Public ReadOnly Property DataReajuste_med() As AggregateParameter
			Get
				If _DataReajuste_med_W Is Nothing Then
					_DataReajuste_med_W = TearOff.DataReajuste_med
				End If
				Return _DataReajuste_med_W
			End Get
		End Property

		Public ReadOnly Property CalcAprov_med() As AggregateParameter
			Get
				If _CalcAprov_med_W Is Nothing Then
					_CalcAprov_med_W = TearOff.CalcAprov_med
				End If
				Return _CalcAprov_med_W
			End Get
		End Property

		Public ReadOnly Property CodPes_med() As AggregateParameter
			Get
				If _CodPes_med_W Is Nothing Then
					_CodPes_med_W = TearOff.CodPes_med
				End If
				Return _CodPes_med_W
			End Get
		End Property

		Public ReadOnly Property NumCid_med() As AggregateParameter
			Get
				If _NumCid_med_W Is Nothing Then
					_NumCid_med_W = TearOff.NumCid_med
				End If
				Return _NumCid_med_W
			End Get
		End Property

		Public ReadOnly Property CodServicoNFSe_med() As AggregateParameter
			Get
				If _CodServicoNFSe_med_W Is Nothing Then
					_CodServicoNFSe_med_W = TearOff.CodServicoNFSe_med
				End If
				Return _CodServicoNFSe_med_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches that are separate from the same-named fields in WhereClause, so
		''' resetting one clause leaves the other's caches intact.
		''' </summary>
		Private _Empresa_med_W As AggregateParameter = Nothing
		Private _Contrato_med_W As AggregateParameter = Nothing
		Private _Cod_med_W As AggregateParameter = Nothing
		Private _Acres_med_W As AggregateParameter = Nothing
		Private _Desc_med_W As AggregateParameter = Nothing
		Private _Valor_med_W As AggregateParameter = Nothing
		Private _DtCriacao_med_W As AggregateParameter = Nothing
		Private _Quem_med_W As AggregateParameter = Nothing
		Private _Obs_med_W As AggregateParameter = Nothing
		Private _Status_med_W As AggregateParameter = Nothing
		Private _UsrAprov_med_W As AggregateParameter = Nothing
		Private _DataAprov_med_W As AggregateParameter = Nothing
		Private _Ultima_med_W As AggregateParameter = Nothing
		Private _Anexos_med_W As AggregateParameter = Nothing
		Private _ValorExcedente_med_W As AggregateParameter = Nothing
		Private _DescVinc_med_W As AggregateParameter = Nothing
		Private _DataReajuste_med_W As AggregateParameter = Nothing
		Private _CalcAprov_med_W As AggregateParameter = Nothing
		Private _CodPes_med_W As AggregateParameter = Nothing
		Private _NumCid_med_W As AggregateParameter = Nothing
		Private _CodServicoNFSe_med_W As AggregateParameter = Nothing

		''' <summary>
		''' Nulls all 21 caches, then calls FlushAggregateParameters on the entity's Query. A later
		''' read of a column property then registers a new aggregate instead of reusing one from
		''' before the flush.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Empresa_med_W = Nothing
			_Contrato_med_W = Nothing
			_Cod_med_W = Nothing
			_Acres_med_W = Nothing
			_Desc_med_W = Nothing
			_Valor_med_W = Nothing
			_DtCriacao_med_W = Nothing
			_Quem_med_W = Nothing
			_Obs_med_W = Nothing
			_Status_med_W = Nothing
			_UsrAprov_med_W = Nothing
			_DataAprov_med_W = Nothing
			_Ultima_med_W = Nothing
			_Anexos_med_W = Nothing
			_ValorExcedente_med_W = Nothing
			_DescVinc_med_W = Nothing
			_DataReajuste_med_W = Nothing
			_CalcAprov_med_W = Nothing
			_CodPes_med_W = Nothing
			_NumCid_med_W = Nothing
			_CodServicoNFSe_med_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		''' <summary>
		''' The entity whose Query collects the aggregates; the outer Aggregate property sets it to
		''' Me.
		''' </summary>
		Private _entity As BusinessEntity
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Created lazily and shared by all cached properties of this clause.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class

#End Region

	''' <summary>
	''' QuerySource is set before any query or command is built. LoadAll, LoadByPrimaryKey, the
	''' where tear-off and the insert and delete commands all read it, so a derived class that
	''' changes it redirects all of them.
	''' </summary>
	Public Sub New()
		MyBase.New()
		Me.QuerySource = "Medicoes"
	End Sub

	''' <summary>
	''' Only forwards to the base implementation; the overload taking a MedicoesInfo further down is
	''' the one that fills in column values.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' Selects every row and column of the table named by QuerySource; the Boolean returned is
		' whatever LoadFromSql returns.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' The arguments are ordered Cod_med, Contrato_med, Empresa_med, but the parameters are added
	''' to the dictionary in the reverse order, Empresa_med first. ListDictionary enumerates in
	''' insertion order, so the declaration text follows Empresa, Contrato, Cod.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Cod_med As Integer, Contrato_med As Integer, Empresa_med As Short) As Boolean
		Dim parms As New ListDictionary()
		Dim strWhere As String = ""
		' Each key is a Parameter object from the Parameters factory and each value is the
		' matching argument; Empresa_med is a Short so it fits the SmallInt parameter type.
		parms.Add(Parameters.Empresa_med, Empresa_med)
		parms.Add(Parameters.Contrato_med, Contrato_med)
		parms.Add(Parameters.Cod_med, Cod_med)
		' The declaration text built from the dictionary is placed before the SELECT, so the
		' parameters it declares are in scope for the WHERE condition that follows.
		Dim strSQL As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' strWhere is still empty here, so strSQL ends with 'WHERE '. The key condition enters the
		' statement only through the concatenation passed to LoadFromSql below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' Filled from the base class after the SELECT text is built. The order of these two lines
		' does not change the result, because the final statement is strSQL & strWhere.
		strWhere = MyBase.GetWherePrimaryKey()
		' Runs as plain text (adCmdText), with the dictionary's values supplied alongside the SQL.
		Return MyBase.LoadFromSql(strSQL & strWhere, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Returns one shared, COM-visible MedicoesColumnNames object, created on the first call.
	''' ColumnNames itself is hidden from COM, so this is how COM callers get the column strings.
	''' </summary>
	Public Function ColumnNamesCOM() As MedicoesColumnNames
		If (acx Is Nothing) Then
			acx = New MedicoesColumnNames()
		End If
		Return acx
	End Function

#Region "Parameters"
	''' <summary>
	''' Factory of ADO parameters, one per column. Each getter calls CriaADODBAParameter on every
	''' read instead of caching, and names the parameter '@' followed by the column constant.
	''' GetInsertCommand and AddJoinCondition later strip the '@' to recover the column name.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_med As Parameter
			Get
				' SmallInt matches the Short type of the Empresa_med property and of the
				' Empresa_med arguments to LoadByPrimaryKey and Delete.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Empresa_med, SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_med As Parameter
			Get
				' Int parameter behind the Integer Contrato_med property, the second of the key
				' parameters in append order.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Contrato_med, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cod_med As Parameter
			Get
				' Int, matching the Integer Cod_med property; it is the third key parameter that
				' GetDeleteCommand appends.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Cod_med, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Acres_med As Parameter
			Get
				' The double-valued columns call the overload that takes
				' UAUADODB.DataTypeEnum.adDouble plus two numeric arguments. The other columns
				' pass a SqlDbType and a single size argument.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Acres_med, UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Desc_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Desc_med, UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Valor_med, UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DtCriacao_med As Parameter
			Get
				' DateTime with a third argument of 0, like every fixed-size type here. The
				' DateTime properties DtCriacao_med, DataAprov_med and DataReajuste_med all use
				' this form.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.DtCriacao_med, SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Quem_med As Parameter
			Get
				' VarChar parameters pass a non-zero third argument per column: 50 here, 2000 for
				' Obs_med, 8 for UsrAprov_med and 10 for CodServicoNFSe_med. Fixed-size types pass
				' 0.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Quem_med, SqlDbType.VarChar, 50)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Obs_med, SqlDbType.VarChar, 2000)
			End Get
		End Property

		Public Shared ReadOnly Property Status_med As Parameter
			Get
				' TinyInt, matching the Byte Status_med property; Ultima_med and Anexos_med use
				' the same type.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Status_med, SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAprov_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.UsrAprov_med, SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAprov_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.DataAprov_med, SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ultima_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Ultima_med, SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.Anexos_med, SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ValorExcedente_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.ValorExcedente_med, UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DescVinc_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.DescVinc_med, UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property DataReajuste_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.DataReajuste_med, SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CalcAprov_med As Parameter
			Get
				' Bit, matching the Boolean CalcAprov_med property.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CalcAprov_med, SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodPes_med As Parameter
			Get
				' Int, like NumCid_med below, matching the Integer properties of the same names.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CodPes_med, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCid_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.NumCid_med, SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodServicoNFSe_med As Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@" + ColumnNames.CodServicoNFSe_med, SqlDbType.VarChar, 10)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	''' <summary>
	''' Compile-time constants naming each column. They serve as the column arguments throughout and
	''' as the text after '@' in parameter names. The join tear-off also spells them out as string
	''' literals, which must stay equal to these values.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames

		Public Const Empresa_med As String = "Empresa_med"
		Public Const Contrato_med As String = "Contrato_med"
		Public Const Cod_med As String = "Cod_med"
		Public Const Acres_med As String = "Acres_med"
		Public Const Desc_med As String = "Desc_med"
		Public Const Valor_med As String = "Valor_med"
		Public Const DtCriacao_med As String = "DtCriacao_med"
		Public Const Quem_med As String = "Quem_med"
		Public Const Obs_med As String = "Obs_med"
		Public Const Status_med As String = "Status_med"
		Public Const UsrAprov_med As String = "UsrAprov_med"
		Public Const DataAprov_med As String = "DataAprov_med"
		Public Const Ultima_med As String = "Ultima_med"
		Public Const Anexos_med As String = "Anexos_med"
		Public Const ValorExcedente_med As String = "ValorExcedente_med"
		Public Const DescVinc_med As String = "DescVinc_med"
		Public Const DataReajuste_med As String = "DataReajuste_med"
		Public Const CalcAprov_med As String = "CalcAprov_med"
		Public Const CodPes_med As String = "CodPes_med"
		Public Const NumCid_med As String = "NumCid_med"
		Public Const CodServicoNFSe_med As String = "CodServicoNFSe_med"
	End Class

	''' <summary>
	''' COM class that exposes the same strings as instance properties, because constants on a
	''' COM-hidden class are not reachable from COM; each property returns the matching constant.
	''' </summary>
	<ComClass()>
	Public Class MedicoesColumnNames

#Region "Property Group Members"

		Public ReadOnly Property Empresa_med As String
			Get
				' Returns the constant directly, so the value can never differ from
				' ColumnNames.Empresa_med.
				Return ColumnNames.Empresa_med
			End Get
		End Property

		Public ReadOnly Property Contrato_med As String
			Get
				Return ColumnNames.Contrato_med
			End Get
		End Property

		Public ReadOnly Property Cod_med As String
			Get
				Return ColumnNames.Cod_med
			End Get
		End Property

		Public ReadOnly Property Acres_med As String
			Get
				Return ColumnNames.Acres_med
			End Get
		End Property

		Public ReadOnly Property Desc_med As String
			Get
				Return ColumnNames.Desc_med
			End Get
		End Property

		Public ReadOnly Property Valor_med As String
			Get
				Return ColumnNames.Valor_med
			End Get
		End Property

		Public ReadOnly Property DtCriacao_med As String
			Get
				Return ColumnNames.DtCriacao_med
			End Get
		End Property

		Public ReadOnly Property Quem_med As String
			Get
				Return ColumnNames.Quem_med
			End Get
		End Property

		Public ReadOnly Property Obs_med As String
			Get
				Return ColumnNames.Obs_med
			End Get
		End Property

		Public ReadOnly Property Status_med As String
			Get
				Return ColumnNames.Status_med
			End Get
		End Property

		Public ReadOnly Property UsrAprov_med As String
			Get
				Return ColumnNames.UsrAprov_med
			End Get
		End Property

		Public ReadOnly Property DataAprov_med As String
			Get
				Return ColumnNames.DataAprov_med
			End Get
		End Property

		Public ReadOnly Property Ultima_med As String
			Get
				Return ColumnNames.Ultima_med
			End Get
		End Property

		Public ReadOnly Property Anexos_med As String
			Get
				Return ColumnNames.Anexos_med
			End Get
		End Property

		Public ReadOnly Property ValorExcedente_med As String
			Get
				Return ColumnNames.ValorExcedente_med
			End Get
		End Property

		Public ReadOnly Property DescVinc_med As String
			Get
				Return ColumnNames.DescVinc_med
			End Get
		End Property

		Public ReadOnly Property DataReajuste_med As String
			Get
				Return ColumnNames.DataReajuste_med
			End Get
		End Property

		Public ReadOnly Property CalcAprov_med As String
			Get
				Return ColumnNames.CalcAprov_med
			End Get
		End Property

		Public ReadOnly Property CodPes_med As String
			Get
				Return ColumnNames.CodPes_med
			End Get
		End Property

		Public ReadOnly Property NumCid_med As String
			Get
				Return ColumnNames.NumCid_med
			End Get
		End Property

		Public ReadOnly Property CodServicoNFSe_med As String
			Get
				Return ColumnNames.CodServicoNFSe_med
			End Get
		End Property

#End Region
	End Class
#End Region

#Region "Fields"
	''' <summary>
	''' Private holder of one Field reference per column. The single outer fields instance is what
	''' every typed property hands to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_med As Field
		Public Property Contrato_med As Field
		Public Property Cod_med As Field
		Public Property Acres_med As Field
		Public Property Desc_med As Field
		Public Property Valor_med As Field
		Public Property DtCriacao_med As Field
		Public Property Quem_med As Field
		Public Property Obs_med As Field
		Public Property Status_med As Field
		Public Property UsrAprov_med As Field
		Public Property DataAprov_med As Field
		Public Property Ultima_med As Field
		Public Property Anexos_med As Field
		Public Property ValorExcedente_med As Field
		Public Property DescVinc_med As Field
		Public Property DataReajuste_med As Field
		Public Property CalcAprov_med As Field
		Public Property CodPes_med As Field
		Public Property NumCid_med As Field
		Public Property CodServicoNFSe_med As Field
	End Class
#End Region

#Region "Properties"

	''' <summary>
	''' Typed accessors read and write the current row. Each resolves the column's Field through
	''' GetField, using the MyFields slot and the column name, then converts it with the base helper
	''' for the matching type (Short here, for SmallInt).
	''' </summary>
	Public Overridable Property [Empresa_med] As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_med, ColumnNames.Empresa_med))
		End Get
		Set(ByVal value As Short)
			' Writing goes through the same GetField lookup as reading, so the getter and the
			' setter of a property always address the same Field.
			MyBase.SetShort(MyBase.GetField(fields.Empresa_med, ColumnNames.Empresa_med), value)
		End Set
	End Property

	Public Overridable Property [Contrato_med] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_med, ColumnNames.Contrato_med))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_med, ColumnNames.Contrato_med), value)
		End Set
	End Property

	Public Overridable Property [Cod_med] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_med, ColumnNames.Cod_med))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_med, ColumnNames.Cod_med), value)
		End Set
	End Property

	''' <summary>
	''' Double columns use GetDouble and SetDouble. Desc_med, Valor_med, ValorExcedente_med and
	''' DescVinc_med follow the same pattern.
	''' </summary>
	Public Overridable Property [Acres_med] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Acres_med, ColumnNames.Acres_med))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Acres_med, ColumnNames.Acres_med), value)
		End Set
	End Property

	Public Overridable Property [Desc_med] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Desc_med, ColumnNames.Desc_med))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Desc_med, ColumnNames.Desc_med), value)
		End Set
	End Property

	Public Overridable Property [Valor_med] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Valor_med, ColumnNames.Valor_med))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Valor_med, ColumnNames.Valor_med), value)
		End Set
	End Property

	''' <summary>
	''' DateTime columns use GetDateTime and SetDateTime; DataAprov_med and DataReajuste_med follow
	''' the same pattern.
	''' </summary>
	Public Overridable Property [DtCriacao_med] As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DtCriacao_med, ColumnNames.DtCriacao_med))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DtCriacao_med, ColumnNames.DtCriacao_med), value)
		End Set
	End Property

	''' <summary>
	''' String columns map to the VarChar parameters, whose declared lengths are set in Parameters,
	''' not here.
	''' </summary>
	Public Overridable Property [Quem_med] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Quem_med, ColumnNames.Quem_med))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Quem_med, ColumnNames.Quem_med), value)
		End Set
	End Property

	Public Overridable Property [Obs_med] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obs_med, ColumnNames.Obs_med))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.Obs_med, ColumnNames.Obs_med), value)
		End Set
	End Property

	''' <summary>
	''' Byte restricts values to 0 through 255. Converting a larger number into this property raises
	''' an overflow before SetByte is reached.
	''' </summary>
	Public Overridable Property [Status_med] As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Status_med, ColumnNames.Status_med))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Status_med, ColumnNames.Status_med), value)
		End Set
	End Property

	Public Overridable Property [UsrAprov_med] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAprov_med, ColumnNames.UsrAprov_med))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAprov_med, ColumnNames.UsrAprov_med), value)
		End Set
	End Property

	Public Overridable Property [DataAprov_med] As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAprov_med, ColumnNames.DataAprov_med))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAprov_med, ColumnNames.DataAprov_med), value)
		End Set
	End Property

	Public Overridable Property [Ultima_med] As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Ultima_med, ColumnNames.Ultima_med))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Ultima_med, ColumnNames.Ultima_med), value)
		End Set
	End Property

	Public Overridable Property [Anexos_med] As [Byte]
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_med, ColumnNames.Anexos_med))
		End Get
		Set(ByVal value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Anexos_med, ColumnNames.Anexos_med), value)
		End Set
	End Property

	Public Overridable Property [ValorExcedente_med] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorExcedente_med, ColumnNames.ValorExcedente_med))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorExcedente_med, ColumnNames.ValorExcedente_med), value)
		End Set
	End Property

	Public Overridable Property [DescVinc_med] As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.DescVinc_med, ColumnNames.DescVinc_med))
		End Get
		Set(ByVal value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.DescVinc_med, ColumnNames.DescVinc_med), value)
		End Set
	End Property

	Public Overridable Property [DataReajuste_med] As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataReajuste_med, ColumnNames.DataReajuste_med))
		End Get
		Set(ByVal value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataReajuste_med, ColumnNames.DataReajuste_med), value)
		End Set
	End Property

	''' <summary>
	''' Boolean over a Bit column; AddNew and GetInfoData both copy it without a null check.
	''' </summary>
	Public Overridable Property [CalcAprov_med] As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.CalcAprov_med, ColumnNames.CalcAprov_med))
		End Get
		Set(ByVal value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.CalcAprov_med, ColumnNames.CalcAprov_med), value)
		End Set
	End Property

	Public Overridable Property [CodPes_med] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_med, ColumnNames.CodPes_med))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_med, ColumnNames.CodPes_med), value)
		End Set
	End Property

	Public Overridable Property [NumCid_med] As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCid_med, ColumnNames.NumCid_med))
		End Get
		Set(ByVal value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCid_med, ColumnNames.NumCid_med), value)
		End Set
	End Property

	Public Overridable Property [CodServicoNFSe_med] As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodServicoNFSe_med, ColumnNames.CodServicoNFSe_med))
		End Get
		Set(ByVal value As String)
			MyBase.SetString(MyBase.GetField(fields.CodServicoNFSe_med, ColumnNames.CodServicoNFSe_med), value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' String view of the column. A NULL column reads as String.Empty, and assigning String.Empty
	''' stores NULL. Because VB's = operator treats Nothing and "" as equal, assigning Nothing also
	''' sets NULL. Any other text goes through SetShortAsString and then the typed Empresa_med
	''' setter.
	''' </summary>
	Public Overridable Property s_Empresa_med As String
		Get
			' Checked first so that GetShortAsString is only reached for a non-NULL column.
			' Callers of this getter cannot tell a NULL from an empty value.
			If MyBase.IsColumnNull(ColumnNames.Empresa_med) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_med, ColumnNames.Empresa_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_med)
			Else
				' Assigns through Me.[Empresa_med] rather than the base setter, so an override of
				' that Overridable property in a derived class stays in the path.
				Me.[Empresa_med] = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_med) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_med, ColumnNames.Contrato_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_med)
			Else
				Me.[Contrato_med] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cod_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Cod_med) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_med, ColumnNames.Cod_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Cod_med)
			Else
				Me.[Cod_med] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Acres_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Acres_med) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Acres_med, ColumnNames.Acres_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Acres_med)
			Else
				Me.[Acres_med] = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Desc_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Desc_med) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Desc_med, ColumnNames.Desc_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Desc_med)
			Else
				Me.[Desc_med] = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Valor_med) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_med, ColumnNames.Valor_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Valor_med)
			Else
				Me.[Valor_med] = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DtCriacao_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DtCriacao_med) Then
				Return String.Empty
			Else
				' Date text comes from GetDateTimeAsString. A NULL DtCriacao_med reads as "", and
				' writing "" back restores NULL, so empty and NULL round-trip as the same thing.
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DtCriacao_med, ColumnNames.DtCriacao_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DtCriacao_med)
			Else
				Me.[DtCriacao_med] = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns the conversion helpers are GetStringAsString and SetStringAsString, but
	''' the empty-means-NULL rule still applies before they are used.
	''' </summary>
	Public Overridable Property s_Quem_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Quem_med) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Quem_med, ColumnNames.Quem_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Quem_med)
			Else
				Me.[Quem_med] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obs_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obs_med) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obs_med, ColumnNames.Obs_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obs_med)
			Else
				Me.[Obs_med] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Example: setting "3" passes the text to SetByteAsString and stores the result through the
	''' Byte Status_med property. Setting "" nulls the column, and reading a NULL returns "".
	''' </summary>
	Public Overridable Property s_Status_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Status_med) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Status_med, ColumnNames.Status_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Status_med)
			Else
				Me.[Status_med] = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAprov_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.UsrAprov_med) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAprov_med, ColumnNames.UsrAprov_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.UsrAprov_med)
			Else
				Me.[UsrAprov_med] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAprov_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataAprov_med) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAprov_med, ColumnNames.DataAprov_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataAprov_med)
			Else
				Me.[DataAprov_med] = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Ultima_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Ultima_med) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Ultima_med, ColumnNames.Ultima_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Ultima_med)
			Else
				Me.[Ultima_med] = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_med) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_med, ColumnNames.Anexos_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_med)
			Else
				Me.[Anexos_med] = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorExcedente_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ValorExcedente_med) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorExcedente_med, ColumnNames.ValorExcedente_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ValorExcedente_med)
			Else
				Me.[ValorExcedente_med] = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DescVinc_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DescVinc_med) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.DescVinc_med, ColumnNames.DescVinc_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DescVinc_med)
			Else
				Me.[DescVinc_med] = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataReajuste_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataReajuste_med) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataReajuste_med, ColumnNames.DataReajuste_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.DataReajuste_med)
			Else
				Me.[DataReajuste_med] = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Boolean text goes through GetBooleanAsString and SetBooleanAsString; an empty string still
	''' means NULL here, not False.
	''' </summary>
	Public Overridable Property s_CalcAprov_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CalcAprov_med) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CalcAprov_med, ColumnNames.CalcAprov_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CalcAprov_med)
			Else
				Me.[CalcAprov_med] = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPes_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodPes_med) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_med, ColumnNames.CodPes_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodPes_med)
			Else
				Me.[CodPes_med] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCid_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCid_med) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCid_med, ColumnNames.NumCid_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumCid_med)
			Else
				Me.[NumCid_med] = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' VarChar column. Assigning "" stores NULL rather than an empty string, so an empty service
	''' code cannot be written through this property.
	''' </summary>
	Public Overridable Property s_CodServicoNFSe_med As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodServicoNFSe_med) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodServicoNFSe_med, ColumnNames.CodServicoNFSe_med))
			End If
		End Get
		Set(ByVal value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodServicoNFSe_med)
			Else
				Me.[CodServicoNFSe_med] = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause"

	''' <summary>
	''' Created on the first read with this entity and reused afterwards, so conditions added
	''' through earlier reads stay in the same clause and its caches.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing

#End Region

#Region "Aggregate Clause"

	''' <summary>
	''' Same lazy pattern as Where, holding one AggregateClause per entity instance.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

#End Region

#Region "Fill Collection"
	''' <summary>
	''' Builds a positional INSERT over every parameter that CreateParameters appends. The column
	''' list comes from each parameter name without '@', and one '?' placeholder is written per
	''' parameter, so values bind in the order the parameters were appended.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim Campos As New StringBuilder
		Dim ValorCampos As New StringBuilder

		' Each call returns a new CommandClass in text mode, so commands are never shared between
		' operations.
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		For Each p As Parameter In cmd.Parameters
			Campos.Append("[")
			' Replace removes every '@' in the name; for example '@Cod_med' becomes 'Cod_med',
			' which is then wrapped as [Cod_med].
			Campos.Append(p.Name.Replace("@", ""))
			Campos.Append("],")
			ValorCampos.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With 21 appended parameters this
		' yields 21 bracketed columns and 21 comma-separated question marks. The trim relies on at
		' least one parameter having been appended.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, Campos.ToString(0, Campos.Length - 1), ValorCampos.ToString(0, ValorCampos.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Update uses the full parameter list; the SQL text is produced by the base GetSQLUpdate.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		' The text is built after the parameters are appended, because it is derived from that
		' collection.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Only the three key parameters are appended, in the order Empresa_med, Contrato_med, Cod_med.
	''' The declaration text derived from them comes first, followed by the DELETE, whose condition
	''' is the base class's primary-key clause.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim strSQL As New StringBuilder
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Key parameters are appended directly rather than through CreateParameters, so a delete
		' carries only the key values.
		cmd.Parameters.Append(Parameters.Empresa_med)
		cmd.Parameters.Append(Parameters.Contrato_med)
		cmd.Parameters.Append(Parameters.Cod_med)
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' Appends one newly built parameter per column in a fixed order that starts with the three key
	''' columns. The insert placeholders and the update text both depend on this list, so a column
	''' missing here is not written by either command.
	''' </summary>
	Private Sub CreateParameters(cmd As Command)

		cmd.Parameters.Append(Parameters.Empresa_med)
		cmd.Parameters.Append(Parameters.Contrato_med)
		cmd.Parameters.Append(Parameters.Cod_med)
		cmd.Parameters.Append(Parameters.Acres_med)
		cmd.Parameters.Append(Parameters.Desc_med)
		cmd.Parameters.Append(Parameters.Valor_med)
		cmd.Parameters.Append(Parameters.DtCriacao_med)
		cmd.Parameters.Append(Parameters.Quem_med)
		cmd.Parameters.Append(Parameters.Obs_med)
		cmd.Parameters.Append(Parameters.Status_med)
		cmd.Parameters.Append(Parameters.UsrAprov_med)
		cmd.Parameters.Append(Parameters.DataAprov_med)
		cmd.Parameters.Append(Parameters.Ultima_med)
		cmd.Parameters.Append(Parameters.Anexos_med)
		cmd.Parameters.Append(Parameters.ValorExcedente_med)
		cmd.Parameters.Append(Parameters.DescVinc_med)
		cmd.Parameters.Append(Parameters.DataReajuste_med)
		cmd.Parameters.Append(Parameters.CalcAprov_med)
		cmd.Parameters.Append(Parameters.CodPes_med)
		cmd.Parameters.Append(Parameters.NumCid_med)
		cmd.Parameters.Append(Parameters.CodServicoNFSe_med)
	End Sub

	''' <summary>
	''' Lists the key columns as Cod_med, Contrato_med, Empresa_med, the same order as the arguments
	''' of LoadByPrimaryKey and Delete. The parameter lists above start with Empresa_med instead.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {
			ColumnNames.Cod_med,
			ColumnNames.Contrato_med,
			ColumnNames.Empresa_med
		}
	End Function

#End Region

#Region "Item Index do Recordset"

	''' <summary>
	''' Positions the recordset on the zero-based row Index by rewinding and stepping forward, so
	''' the cost grows with Index. Out-of-range indexes are clamped to the first or last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		' An Index at or past RowCount steps RowCount - 1 times from the first row, which ends
		' on the last row.
		If Index >= Me.RowCount Then
			Dim loopIndex As Integer
			MyBase.Rewind()
			' With RowCount 0 the upper bound is -2, so the loop body never runs and only the
			' Rewind takes effect; with RowCount 1 the loop also runs zero times.
			For loopIndex = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub
		End If

		' Zero and negative indexes both land on the first row.
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If

		' For example, Index 3 rewinds and then calls MoveNext three times (loopIndex2 from 0 to
		' 2), ending on the fourth row.
		MyBase.Rewind()
		Dim loopIndex2 As Integer
		For loopIndex2 = 0 To Index - 1
			MyBase.MoveNext()
		Next

	End Sub

#End Region

#Region "Join dos Registros"

	''' <summary>
	''' The JoinsProxy is created and handed to Query.SetJoins only on the first read. Later reads
	''' return the same object, so the query keeps a single joins list for this entity.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				Me.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Adds an alias-based indexer over the inherited join list that wraps the stored JoinParameter
	''' in a JoinClause.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an unknown alias. For a known alias a new JoinClause is built on
		''' every call, so its cached conditions do not carry over between lookups. The tear-off
		''' still finds earlier conditions, because it looks them up by column name in the shared
		''' JoinConditions.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property

	End Class

	''' <summary>
	''' Wraps one JoinParameter and offers per-column join conditions on it. All lasting state lives
	''' in the wrapped parameter; the _J fields only cache what this wrapper has already returned.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause

		Private _joinparameter As JoinParameter

		''' <summary>
		''' Holds the JoinParameter taken from the proxy's list. No condition is added until a
		''' column property or AddJoinCondition is used.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' One tear-off per JoinClause, bound to the same JoinParameter and created on first
		''' access.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes the name straight to the join parameter; this method makes no check that the
		''' column exists.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Clears only the result columns taken from the joined table; join conditions are cleared
		''' separately by ClearJoinConditions.
		''' </summary>
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and sets the cached fields of this JoinClause back to
		''' Nothing.
		''' </summary>
		Protected Sub ClearJoinConditions()
			' The dictionary is emptied first. Clearing only the caches would leave the conditions
			' in the join, and later reads would find them again through the tear-off.
			_joinparameter.JoinConditions.Clear()
			_Empresa_med_J = Nothing
			_Contrato_med_J = Nothing
			_Cod_med_J = Nothing
			_Acres_med_J = Nothing
			_Desc_med_J = Nothing
			_Valor_med_J = Nothing
			_DtCriacao_med_J = Nothing
			_Quem_med_J = Nothing
			_Obs_med_J = Nothing
			_Status_med_J = Nothing
			_UsrAprov_med_J = Nothing
			_DataAprov_med_J = Nothing
			_Ultima_med_J = Nothing
			_Anexos_med_J = Nothing
			_ValorExcedente_med_J = Nothing
			_DescVinc_med_J = Nothing
			_DataReajuste_med_J = Nothing
			_CalcAprov_med_J = Nothing
			_CodPes_med_J = Nothing
			_NumCid_med_J = Nothing
			_CodServicoNFSe_med_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim ColumnName As String

			If (FromJoinClause Is Nothing) Then
				ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim jc As JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(ColumnName) Then
				jc = _joinparameter.JoinConditions(ColumnName)
			Else
				' Created with an empty string, Operand, False and two Nothing arguments. Unlike
				' the tear-off version, the last argument here is Nothing rather than 'Medicoes'.
				jc = New JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function

		''' <summary>
		''' Cached per wrapper: the first read delegates to TearOff.Empresa_med, which finds or adds
		''' the condition. ClearJoinConditions empties both the dictionary and this cache.
		''' </summary>
		Public ReadOnly Property Empresa_med() As JoinCondition
			Get
				If _Empresa_med_J Is Nothing Then
					_Empresa_med_J = TearOff.Empresa_med
				End If
				Return _Empresa_med_J
			End Get
		End Property

		Public ReadOnly Property Contrato_med() As JoinCondition
			Get
				If _Contrato_med_J Is Nothing Then
					_Contrato_med_J = TearOff.Contrato_med
				End If
				Return _Contrato_med_J
			End Get
		End Property

		Public ReadOnly Property Cod_med() As JoinCondition
			Get
				If _Cod_med_J Is Nothing Then
					_Cod_med_J = TearOff.Cod_med
				End If
				Return _Cod_med_J
			End Get
		End Property

		Public ReadOnly Property Acres_med() As JoinCondition
			Get
				If _Acres_med_J Is Nothing Then
					_Acres_med_J = TearOff.Acres_med
				End If
				Return _Acres_med_J
			End Get
		End Property

		Public ReadOnly Property Desc_med() As JoinCondition
			Get
				If _Desc_med_J Is Nothing Then
					_Desc_med_J = TearOff.Desc_med
				End If
				Return _Desc_med_J
			End Get
		End Property

		Public ReadOnly Property Valor_med() As JoinCondition
			Get
				If _Valor_med_J Is Nothing Then
					_Valor_med_J = TearOff.Valor_med
				End If
				Return _Valor_med_J
			End Get
		End Property

		Public ReadOnly Property DtCriacao_med() As JoinCondition
			Get
				If _DtCriacao_med_J Is Nothing Then
					_DtCriacao_med_J = TearOff.DtCriacao_med
				End If
				Return _DtCriacao_med_J
			End Get
		End Property

		Public ReadOnly Property Quem_med() As JoinCondition
			Get
				If _Quem_med_J Is Nothing Then
					_Quem_med_J = TearOff.Quem_med
				End If
				Return _Quem_med_J
			End Get
		End Property

		Public ReadOnly Property Obs_med() As JoinCondition
			Get
				If _Obs_med_J Is Nothing Then
					_Obs_med_J = TearOff.Obs_med
				End If
				Return _Obs_med_J
			End Get
		End Property

		Public ReadOnly Property Status_med() As JoinCondition
			Get
				If _Status_med_J Is Nothing Then
					_Status_med_J = TearOff.Status_med
				End If
				Return _Status_med_J
			End Get
		End Property

		Public ReadOnly Property UsrAprov_med() As JoinCondition
			Get
				If _UsrAprov_med_J Is Nothing Then
					_UsrAprov_med_J = TearOff.UsrAprov_med
				End If
				Return _UsrAprov_med_J
			End Get
		End Property

		Public ReadOnly Property DataAprov_med() As JoinCondition
			Get
				If _DataAprov_med_J Is Nothing Then
					_DataAprov_med_J = TearOff.DataAprov_med
				End If
				Return _DataAprov_med_J
			End Get
		End Property

		Public ReadOnly Property Ultima_med() As JoinCondition
			Get
				If _Ultima_med_J Is Nothing Then
					_Ultima_med_J = TearOff.Ultima_med
				End If
				Return _Ultima_med_J
			End Get
		End Property

		Public ReadOnly Property Anexos_med() As JoinCondition
			Get
				If _Anexos_med_J Is Nothing Then
					_Anexos_med_J = TearOff.Anexos_med
				End If
				Return _Anexos_med_J
			End Get
		End Property

		Public ReadOnly Property ValorExcedente_med() As JoinCondition
			Get
				If _ValorExcedente_med_J Is Nothing Then
					_ValorExcedente_med_J = TearOff.ValorExcedente_med
				End If
				Return _ValorExcedente_med_J
			End Get
		End Property

		Public ReadOnly Property DescVinc_med() As JoinCondition
			Get
				If _DescVinc_med_J Is Nothing Then
					_DescVinc_med_J = TearOff.DescVinc_med
				End If
				Return _DescVinc_med_J
			End Get
		End Property

		Public ReadOnly Property DataReajuste_med() As JoinCondition
			Get
				If _DataReajuste_med_J Is Nothing Then
					_DataReajuste_med_J = TearOff.DataReajuste_med
				End If
				Return _DataReajuste_med_J
			End Get
		End Property

		Public ReadOnly Property CalcAprov_med() As JoinCondition
			Get
				If _CalcAprov_med_J Is Nothing Then
					_CalcAprov_med_J = TearOff.CalcAprov_med
				End If
				Return _CalcAprov_med_J
			End Get
		End Property

		Public ReadOnly Property CodPes_med() As JoinCondition
			Get
				If _CodPes_med_J Is Nothing Then
					_CodPes_med_J = TearOff.CodPes_med
				End If
				Return _CodPes_med_J
			End Get
		End Property

		Public ReadOnly Property NumCid_med() As JoinCondition
			Get
				If _NumCid_med_J Is Nothing Then
					_NumCid_med_J = TearOff.NumCid_med
				End If
				Return _NumCid_med_J
			End Get
		End Property

		Public ReadOnly Property CodServicoNFSe_med() As JoinCondition
			Get
				If _CodServicoNFSe_med_J Is Nothing Then
					_CodServicoNFSe_med_J = TearOff.CodServicoNFSe_med
				End If
				Return _CodServicoNFSe_med_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches of join conditions; a fresh JoinClause from JoinsProxy starts with
		''' all of them Nothing.
		''' </summary>
		Private _Empresa_med_J As JoinCondition = Nothing
		Private _Contrato_med_J As JoinCondition = Nothing
		Private _Cod_med_J As JoinCondition = Nothing
		Private _Acres_med_J As JoinCondition = Nothing
		Private _Desc_med_J As JoinCondition = Nothing
		Private _Valor_med_J As JoinCondition = Nothing
		Private _DtCriacao_med_J As JoinCondition = Nothing
		Private _Quem_med_J As JoinCondition = Nothing
		Private _Obs_med_J As JoinCondition = Nothing
		Private _Status_med_J As JoinCondition = Nothing
		Private _UsrAprov_med_J As JoinCondition = Nothing
		Private _DataAprov_med_J As JoinCondition = Nothing
		Private _Ultima_med_J As JoinCondition = Nothing
		Private _Anexos_med_J As JoinCondition = Nothing
		Private _ValorExcedente_med_J As JoinCondition = Nothing
		Private _DescVinc_med_J As JoinCondition = Nothing
		Private _DataReajuste_med_J As JoinCondition = Nothing
		Private _CalcAprov_med_J As JoinCondition = Nothing
		Private _CodPes_med_J As JoinCondition = Nothing
		Private _NumCid_med_J As JoinCondition = Nothing
		Private _CodServicoNFSe_med_J As JoinCondition = Nothing

		''' <summary>
		''' Each property looks up its condition by the bare column name in the wrapped
		''' JoinParameter and creates it only when missing, so repeated reads return one condition
		''' per column. These keys match the ones AddJoinCondition makes when called without a
		''' FromJoinClause, so both routes share entries.
		''' </summary>
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					' The key is a literal that must equal ColumnNames.Empresa_med, the same text
					' the '@' parameter name is built from.
					If _clause.JoinConditions.ContainsKey("Empresa_med") Then
						jc = _clause.JoinConditions("Empresa_med")
					Else
						' New conditions use Equal, the column's parameter from Parameters, and
						' 'Medicoes' as the final argument. The remaining arguments are the same
						' empty string, False and Nothing that AddJoinCondition passes.
						jc = New JoinCondition("Empresa_med", Parameters.Empresa_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Contrato_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Contrato_med") Then
						jc = _clause.JoinConditions("Contrato_med")
					Else
						jc = New JoinCondition("Contrato_med", Parameters.Contrato_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Cod_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Cod_med") Then
						jc = _clause.JoinConditions("Cod_med")
					Else
						jc = New JoinCondition("Cod_med", Parameters.Cod_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Acres_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Acres_med") Then
						jc = _clause.JoinConditions("Acres_med")
					Else
						jc = New JoinCondition("Acres_med", Parameters.Acres_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Desc_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Desc_med") Then
						jc = _clause.JoinConditions("Desc_med")
					Else
						jc = New JoinCondition("Desc_med", Parameters.Desc_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Valor_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Valor_med") Then
						jc = _clause.JoinConditions("Valor_med")
					Else
						jc = New JoinCondition("Valor_med", Parameters.Valor_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DtCriacao_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DtCriacao_med") Then
						jc = _clause.JoinConditions("DtCriacao_med")
					Else
						jc = New JoinCondition("DtCriacao_med", Parameters.DtCriacao_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Quem_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Quem_med") Then
						jc = _clause.JoinConditions("Quem_med")
					Else
						jc = New JoinCondition("Quem_med", Parameters.Quem_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Obs_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Obs_med") Then
						jc = _clause.JoinConditions("Obs_med")
					Else
						jc = New JoinCondition("Obs_med", Parameters.Obs_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Status_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Status_med") Then
						jc = _clause.JoinConditions("Status_med")
					Else
						jc = New JoinCondition("Status_med", Parameters.Status_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property UsrAprov_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("UsrAprov_med") Then
						jc = _clause.JoinConditions("UsrAprov_med")
					Else
						jc = New JoinCondition("UsrAprov_med", Parameters.UsrAprov_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataAprov_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataAprov_med") Then
						jc = _clause.JoinConditions("DataAprov_med")
					Else
						jc = New JoinCondition("DataAprov_med", Parameters.DataAprov_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Ultima_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Ultima_med") Then
						jc = _clause.JoinConditions("Ultima_med")
					Else
						jc = New JoinCondition("Ultima_med", Parameters.Ultima_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Anexos_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("Anexos_med") Then
						jc = _clause.JoinConditions("Anexos_med")
					Else
						jc = New JoinCondition("Anexos_med", Parameters.Anexos_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property ValorExcedente_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValorExcedente_med") Then
						jc = _clause.JoinConditions("ValorExcedente_med")
					Else
						jc = New JoinCondition("ValorExcedente_med", Parameters.ValorExcedente_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DescVinc_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DescVinc_med") Then
						jc = _clause.JoinConditions("DescVinc_med")
					Else
						jc = New JoinCondition("DescVinc_med", Parameters.DescVinc_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property DataReajuste_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("DataReajuste_med") Then
						jc = _clause.JoinConditions("DataReajuste_med")
					Else
						jc = New JoinCondition("DataReajuste_med", Parameters.DataReajuste_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CalcAprov_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("CalcAprov_med") Then
						jc = _clause.JoinConditions("CalcAprov_med")
					Else
						jc = New JoinCondition("CalcAprov_med", Parameters.CalcAprov_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodPes_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodPes_med") Then
						jc = _clause.JoinConditions("CodPes_med")
					Else
						jc = New JoinCondition("CodPes_med", Parameters.CodPes_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumCid_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumCid_med") Then
						jc = _clause.JoinConditions("NumCid_med")
					Else
						jc = New JoinCondition("NumCid_med", Parameters.NumCid_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodServicoNFSe_med() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey("CodServicoNFSe_med") Then
						jc = _clause.JoinConditions("CodServicoNFSe_med")
					Else
						jc = New JoinCondition("CodServicoNFSe_med", Parameters.CodServicoNFSe_med, "", WhereParameter.Operand.Equal, False, Nothing, "Medicoes")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			''' <summary>
			''' The join parameter this helper edits; it is shared with the JoinClause that created
			''' the helper.
			''' </summary>
			Private _clause As JoinParameter
		End Class

	End Class

#End Region

#Region "Entity Methods"

	''' <summary>
	''' Called first by AddNew, Insert and Alter. Any exception from the checks propagates
	''' unchanged, because Throw without an argument rethrows and keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objMedicoesInfo As MedicoesInfo)
		Try

			ValidaDadosNotNull(objMedicoesInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Cod_med As Integer, ByVal Contrato_med As Integer, ByVal Empresa_med As Short)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objMedicoesInfo As MedicoesInfo)
		Dim MensagemErro As String = ""

		Try

			If MensagemErro <> "" Then
				Throw New ExceptionValoresInvalidos("", MensagemErro)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Inserts or updates in the loaded recordset. When rows are loaded, FindByPrimaryKey positions
	''' on a matching row, and a new row is added only if the search ends at EOF; with nothing
	''' loaded, a row is always added. Columns are then written to whichever row is current, so a
	''' match is overwritten in place.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objMedicoesInfo As MedicoesInfo)

		Try
			ValidaDados(objMedicoesInfo)

			If MyBase.RowCount <> 0 Then

				' The info object itself is passed as the search key.
				MyBase.FindByPrimaryKey(objMedicoesInfo)

				' EOF after the search means no loaded row had this key.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				MyBase.AddNew()
			End If

			' The key columns are copied without a null check, unlike most of the columns below.
			Me.Empresa_med = objMedicoesInfo.Empresa_med
			Me.Contrato_med = objMedicoesInfo.Contrato_med
			Me.Cod_med = objMedicoesInfo.Cod_med
			' For nullable columns, a NULL on the info object is mirrored with SetColumnNull
			' instead of copying a default value. Acres_med shows the pattern that repeats for the
			' other columns.
			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().Acres_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().Acres_med)
			Else
				Me.Acres_med = objMedicoesInfo.Acres_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().Desc_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().Desc_med)
			Else
				Me.Desc_med = objMedicoesInfo.Desc_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().Valor_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().Valor_med)
			Else
				Me.Valor_med = objMedicoesInfo.Valor_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().DtCriacao_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().DtCriacao_med)
			Else
				Me.DtCriacao_med = objMedicoesInfo.DtCriacao_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().Quem_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().Quem_med)
			Else
				Me.Quem_med = objMedicoesInfo.Quem_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().Obs_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().Obs_med)
			Else
				Me.Obs_med = objMedicoesInfo.Obs_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().Status_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().Status_med)
			Else
				Me.Status_med = objMedicoesInfo.Status_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().UsrAprov_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().UsrAprov_med)
			Else
				Me.UsrAprov_med = objMedicoesInfo.UsrAprov_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().DataAprov_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().DataAprov_med)
			Else
				Me.DataAprov_med = objMedicoesInfo.DataAprov_med
			End If

			' Ultima_med is copied directly with no null test, as is CalcAprov_med further down;
			' GetInfoData treats both the same way.
			Me.Ultima_med = objMedicoesInfo.Ultima_med
			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().Anexos_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().Anexos_med)
			Else
				Me.Anexos_med = objMedicoesInfo.Anexos_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().ValorExcedente_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().ValorExcedente_med)
			Else
				Me.ValorExcedente_med = objMedicoesInfo.ValorExcedente_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().DescVinc_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().DescVinc_med)
			Else
				Me.DescVinc_med = objMedicoesInfo.DescVinc_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().DataReajuste_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().DataReajuste_med)
			Else
				Me.DataReajuste_med = objMedicoesInfo.DataReajuste_med
			End If

			Me.CalcAprov_med = objMedicoesInfo.CalcAprov_med
			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().CodPes_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().CodPes_med)
			Else
				Me.CodPes_med = objMedicoesInfo.CodPes_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().NumCid_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().NumCid_med)
			Else
				Me.NumCid_med = objMedicoesInfo.NumCid_med
			End If

			If objMedicoesInfo.IsColumnNull(objMedicoesInfo.ColumnNames().CodServicoNFSe_med) Then
				Me.SetColumnNull(objMedicoesInfo.ColumnNames().CodServicoNFSe_med)
			Else
				Me.CodServicoNFSe_med = objMedicoesInfo.CodServicoNFSe_med
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objMedicoesInfo As MedicoesInfo)

		Try

			ValidaDados(objMedicoesInfo)
			' Runs only if validation did not throw; the info object is handed to the base Insert
			' as given.
			MyBase.Insert(objMedicoesInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same validation as Insert before delegating to the base Alter; if validation throws, the
	''' base Alter is not called.
	''' </summary>
	Public Sub Alter(ByVal objMedicoesInfo As MedicoesInfo)
		Try
			ValidaDados(objMedicoesInfo)
			MyBase.Alter(objMedicoesInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Overload taking only the key. It builds an info object holding just Empresa_med,
	''' Contrato_med and Cod_med and forwards it to the Info overload, which runs ValidaDELETE a
	''' second time.
	''' </summary>
	Public Sub Delete(ByVal Cod_med As Integer, ByVal Contrato_med As Integer, ByVal Empresa_med As Short)
		Try
			ValidaDELETE(Cod_med, Contrato_med, Empresa_med)

			Dim objMedicoesInfo As New MedicoesInfo()
			objMedicoesInfo.Empresa_med = Empresa_med
			objMedicoesInfo.Contrato_med = Contrato_med
			objMedicoesInfo.Cod_med = Cod_med
			' Me.Delete resolves to the Info overload because the argument is a MedicoesInfo.
			Me.Delete(objMedicoesInfo)
		Catch e As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Deletes through the base class and then, if rows are loaded, removes the same key from the
	''' local recordset. Position and filter are stored, the row is located by key, deleted and
	''' accepted on the current record, and the saved position and filter are restored.
	''' </summary>
	Public Sub Delete(ByVal objMedicoesInfo As MedicoesInfo)
		Dim Parametro As New Medicoes
		Dim ObjInfoNew As MedicoesInfo

		Try

			' Checks the key values before anything is deleted.
			ValidaDELETE(objMedicoesInfo.Cod_med, objMedicoesInfo.Contrato_med, objMedicoesInfo.Empresa_med)

			MyBase.Delete(objMedicoesInfo)

			' The local clean-up runs only when the recordset holds rows; with none loaded, only
			' the base delete happens.
			If MyBase.RowCount <> 0 Then
				MyBase.ArmazenarPosicaoEFiltro()

				' The search uses a new info object holding only the three key values copied from
				' the argument.
				ObjInfoNew = New MedicoesInfo()

				ObjInfoNew.Empresa_med = objMedicoesInfo.Empresa_med
				ObjInfoNew.Contrato_med = objMedicoesInfo.Contrato_med
				ObjInfoNew.Cod_med = objMedicoesInfo.Cod_med
				MyBase.FindByPrimaryKey(ObjInfoNew)

				' When the key is not among the loaded rows, EOF is reached and nothing is removed
				' locally; the restore still runs.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Both the delete and AcceptChanges act only on the current record
					' (adAffectCurrent), leaving the state of other rows as it was.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If

				' Runs whenever rows were loaded, pairing with ArmazenarPosicaoEFiltro above. An
				' exception between the two propagates without the restore being run.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch e As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Copies the current row into a new info object. EOF or BOF means there is no current row;
	''' in that case an info object with nothing assigned is returned instead of reading a row.
	''' </summary>
	Public Function GetInfoData() As MedicoesInfo
		Dim objMedicoesInfo As New MedicoesInfo()

		If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
			Return objMedicoesInfo
		End If

		' The key columns are copied without a null test, matching AddNew.
		objMedicoesInfo.Empresa_med = Me.Empresa_med
		objMedicoesInfo.Contrato_med = Me.Contrato_med
		objMedicoesInfo.Cod_med = Me.Cod_med
		' For a NULL column, the info property is left unassigned.
		If Not Me.IsColumnNull("Acres_med") Then
			objMedicoesInfo.Acres_med = Me.Acres_med
		End If

		If Not Me.IsColumnNull("Desc_med") Then
			objMedicoesInfo.Desc_med = Me.Desc_med
		End If

		If Not Me.IsColumnNull("Valor_med") Then
			objMedicoesInfo.Valor_med = Me.Valor_med
		End If

		If Not Me.IsColumnNull("DtCriacao_med") Then
			objMedicoesInfo.DtCriacao_med = Me.DtCriacao_med
		End If

		If Not Me.IsColumnNull("Quem_med") Then
			objMedicoesInfo.Quem_med = Me.Quem_med
		End If

		If Not Me.IsColumnNull("Obs_med") Then
			objMedicoesInfo.Obs_med = Me.Obs_med
		End If

		If Not Me.IsColumnNull("Status_med") Then
			objMedicoesInfo.Status_med = Me.Status_med
		End If

		If Not Me.IsColumnNull("UsrAprov_med") Then
			objMedicoesInfo.UsrAprov_med = Me.UsrAprov_med
		End If

		If Not Me.IsColumnNull("DataAprov_med") Then
			objMedicoesInfo.DataAprov_med = Me.DataAprov_med
		End If

		' Ultima_med and, further down, CalcAprov_med are always copied, mirroring AddNew, which
		' writes them back without a null test.
		objMedicoesInfo.Ultima_med = Me.Ultima_med
		If Not Me.IsColumnNull("Anexos_med") Then
			objMedicoesInfo.Anexos_med = Me.Anexos_med
		End If

		If Not Me.IsColumnNull("ValorExcedente_med") Then
			objMedicoesInfo.ValorExcedente_med = Me.ValorExcedente_med
		End If

		If Not Me.IsColumnNull("DescVinc_med") Then
			objMedicoesInfo.DescVinc_med = Me.DescVinc_med
		End If

		If Not Me.IsColumnNull("DataReajuste_med") Then
			objMedicoesInfo.DataReajuste_med = Me.DataReajuste_med
		End If

		objMedicoesInfo.CalcAprov_med = Me.CalcAprov_med
		If Not Me.IsColumnNull("CodPes_med") Then
			objMedicoesInfo.CodPes_med = Me.CodPes_med
		End If

		If Not Me.IsColumnNull("NumCid_med") Then
			objMedicoesInfo.NumCid_med = Me.NumCid_med
		End If

		If Not Me.IsColumnNull("CodServicoNFSe_med") Then
			objMedicoesInfo.CodServicoNFSe_med = Me.CodServicoNFSe_med
		End If

		Return objMedicoesInfo
	End Function

#End Region

End Class
