' Maps the ReceberRecebidaParam table onto an abstract entity built on the Talledex.UAU.DAL base
' classes. Typed and string properties read and write the current row, and nested builder classes
' add where, aggregate and join conditions to the entity's Query. ColumnNames, the Parameters
' factory and MyFields use the same column-name strings, so every role refers to a column by one
' literal. Insert, update and delete run ADODB text commands whose SQL is assembled here, with
' Num_rrcp as the identity key read back through SCOPE_IDENTITY. AddNew, Insert and Alter validate
' their input first. Each clause cache must be reset together with the query's parameter lists it
' mirrors.
Option Explicit On
Option Strict On

Imports System
Imports System.Text
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports UAUADODB


Imports System.Runtime.InteropServices

''' <summary>
''' Abstract, so callers work through a derived type. Apart from the base entity, the state lives in
''' lazily built helpers: the where and aggregate clauses, the join proxy, the MyFields slots and
''' the COM column-name object.
''' </summary>
Public MustInherit Class _ReceberRecebidaParam
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' QuerySource is the table name used by LoadAll, LoadByPrimaryKey and the insert and
		' delete SQL. It is also the source passed with each where parameter, so changing it
		' retargets all of them at once.
		Me.QuerySource = "ReceberRecebidaParam"
	End Sub

#Region "Where Clause"
    ''' <summary>
    ''' Builds equality where conditions on the entity's Query. The plain properties cache one
    ''' parameter per column, so reading Where.Num_rrcp twice registers one condition. Read through
    ''' TearOff to register a second condition on the same column, for example both bounds of a
    ''' range.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
		<ComVisible(False)> Partial Public Class TearOffWhereParameter

			''' <summary>
			''' Each property of the tear-off builds a fresh WhereParameter with the Equal operand
			''' and registers it at once with the owning entity's Query under QuerySource. Nothing
			''' is cached, so every read adds another condition.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_rrcp() As WhereParameter
				Get
					' The column name comes from ColumnNames and the typed ADODB parameter from
					' Parameters, which keeps the where text and the bound parameter on the same
					' column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rrcp, Parameters.Num_rrcp, WhereParameter.Operand.Equal)
					' Registration happens inside the getter, so merely reading the property
					' changes the query, even if the caller discards the returned object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataVisao_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataVisao_rrcp, Parameters.DataVisao_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCalculo_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCalculo_rrcp, Parameters.DataCalculo_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property OcultarCustas_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.OcultarCustas_rrcp, Parameters.OcultarCustas_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Antecipacao_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Antecipacao_rrcp, Parameters.Antecipacao_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property StatusPorDataConciliacao_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.StatusPorDataConciliacao_rrcp, Parameters.StatusPorDataConciliacao_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property BuscarParcRecDeVendasCanceladas_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp, Parameters.BuscarParcRecDeVendasCanceladas_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCancelamentoComoDataCalculo_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCancelamentoComoDataCalculo_rrcp, Parameters.DataCancelamentoComoDataCalculo_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NomeTabela_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NomeTabela_rrcp, Parameters.NomeTabela_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rrcp, Parameters.DataCad_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_rrcp() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_rrcp, Parameters.UsrCad_rrcp, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference to the owning clause, used only to reach its entity's Query and
			''' QuerySource.
			''' </summary>
			Private _clause as WhereClause
		End Class
#End Region	

		Public ReadOnly Property Num_rrcp() As WhereParameter 
			Get
				' The first read delegates to TearOff, which registers the condition. Later reads
				' return the cached object without registering again, until WhereClauseReset
				' clears the slot.
				If _Num_rrcp_W Is Nothing Then
					_Num_rrcp_W = TearOff.Num_rrcp
				End If
				Return _Num_rrcp_W
			End Get
		End Property

		Public ReadOnly Property DataVisao_rrcp() As WhereParameter 
			Get
				If _DataVisao_rrcp_W Is Nothing Then
					_DataVisao_rrcp_W = TearOff.DataVisao_rrcp
				End If
				Return _DataVisao_rrcp_W
			End Get
		End Property

		Public ReadOnly Property DataCalculo_rrcp() As WhereParameter 
			Get
				If _DataCalculo_rrcp_W Is Nothing Then
					_DataCalculo_rrcp_W = TearOff.DataCalculo_rrcp
				End If
				Return _DataCalculo_rrcp_W
			End Get
		End Property

		Public ReadOnly Property OcultarCustas_rrcp() As WhereParameter 
			Get
				If _OcultarCustas_rrcp_W Is Nothing Then
					_OcultarCustas_rrcp_W = TearOff.OcultarCustas_rrcp
				End If
				Return _OcultarCustas_rrcp_W
			End Get
		End Property

		Public ReadOnly Property Antecipacao_rrcp() As WhereParameter 
			Get
				If _Antecipacao_rrcp_W Is Nothing Then
					_Antecipacao_rrcp_W = TearOff.Antecipacao_rrcp
				End If
				Return _Antecipacao_rrcp_W
			End Get
		End Property

		Public ReadOnly Property StatusPorDataConciliacao_rrcp() As WhereParameter 
			Get
				If _StatusPorDataConciliacao_rrcp_W Is Nothing Then
					_StatusPorDataConciliacao_rrcp_W = TearOff.StatusPorDataConciliacao_rrcp
				End If
				Return _StatusPorDataConciliacao_rrcp_W
			End Get
		End Property

		Public ReadOnly Property BuscarParcRecDeVendasCanceladas_rrcp() As WhereParameter 
			Get
				If _BuscarParcRecDeVendasCanceladas_rrcp_W Is Nothing Then
					_BuscarParcRecDeVendasCanceladas_rrcp_W = TearOff.BuscarParcRecDeVendasCanceladas_rrcp
				End If
				Return _BuscarParcRecDeVendasCanceladas_rrcp_W
			End Get
		End Property

		Public ReadOnly Property DataCancelamentoComoDataCalculo_rrcp() As WhereParameter 
			Get
				If _DataCancelamentoComoDataCalculo_rrcp_W Is Nothing Then
					_DataCancelamentoComoDataCalculo_rrcp_W = TearOff.DataCancelamentoComoDataCalculo_rrcp
				End If
				Return _DataCancelamentoComoDataCalculo_rrcp_W
			End Get
		End Property

		Public ReadOnly Property NomeTabela_rrcp() As WhereParameter 
			Get
				If _NomeTabela_rrcp_W Is Nothing Then
					_NomeTabela_rrcp_W = TearOff.NomeTabela_rrcp
				End If
				Return _NomeTabela_rrcp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rrcp() As WhereParameter 
			Get
				If _DataCad_rrcp_W Is Nothing Then
					_DataCad_rrcp_W = TearOff.DataCad_rrcp
				End If
				Return _DataCad_rrcp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_rrcp() As WhereParameter 
			Get
				If _UsrCad_rrcp_W Is Nothing Then
					_UsrCad_rrcp_W = TearOff.UsrCad_rrcp
				End If
				Return _UsrCad_rrcp_W
			End Get
		End Property


		''' <summary>
		''' One cache slot per column. A slot that is not Nothing means its condition is already
		''' registered in the Query.
		''' </summary>
		Private _Num_rrcp_W As WhereParameter = Nothing
		Private _DataVisao_rrcp_W As WhereParameter = Nothing
		Private _DataCalculo_rrcp_W As WhereParameter = Nothing
		Private _OcultarCustas_rrcp_W As WhereParameter = Nothing
		Private _Antecipacao_rrcp_W As WhereParameter = Nothing
		Private _StatusPorDataConciliacao_rrcp_W As WhereParameter = Nothing
		Private _BuscarParcRecDeVendasCanceladas_rrcp_W As WhereParameter = Nothing
		Private _DataCancelamentoComoDataCalculo_rrcp_W As WhereParameter = Nothing
		Private _NomeTabela_rrcp_W As WhereParameter = Nothing
		Private _DataCad_rrcp_W As WhereParameter = Nothing
		Private _UsrCad_rrcp_W As WhereParameter = Nothing

		''' <summary>
		''' Clears every cached slot and flushes the Query's where parameters in one call. Both
		''' halves are needed. Flushing alone would leave cached parameters that no longer belong to
		''' the query, so the next Where read would return a condition that is not applied.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_rrcp_W = Nothing
		_DataVisao_rrcp_W = Nothing
		_DataCalculo_rrcp_W = Nothing
		_OcultarCustas_rrcp_W = Nothing
		_Antecipacao_rrcp_W = Nothing
		_StatusPorDataConciliacao_rrcp_W = Nothing
		_BuscarParcRecDeVendasCanceladas_rrcp_W = Nothing
		_DataCancelamentoComoDataCalculo_rrcp_W = Nothing
		_NomeTabela_rrcp_W = Nothing
		_DataCad_rrcp_W = Nothing
		_UsrCad_rrcp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the conditions; the tear-off reaches it through its
		''' clause reference.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' Created once per clause and then reused. It keeps no per-column state, so one
				' instance serves every column.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	End Class
#End Region	

#Region "Aggregate Clause"
	<ComVisible(False)> Public Partial class AggregateClause

		''' <summary>
		''' Same layout as WhereClause, but for aggregate parameters. Plain properties cache one
		''' parameter per column, TearOff adds a new one on every read, and AggregateClauseReset
		''' clears both the caches and the query's list.
		''' </summary>
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' Built on first use, bound to this clause, and shared by all the cached
					' column properties below.
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

	
#Region "AggregateParameter TearOff's"
	<ComVisible(False)> Partial Public Class TearOffAggregateParameter

		''' <summary>
		''' Each property here builds an AggregateParameter from the column name and parameter
		''' alone, without an operand. It adds the parameter to the Query without the QuerySource
		''' that where parameters carry.
		''' </summary>
		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Num_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rrcp, Parameters.Num_rrcp)
				' Added on every read, so repeated reads through TearOff add repeated aggregate
				' entries for the same column.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property DataVisao_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataVisao_rrcp, Parameters.DataVisao_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property DataCalculo_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCalculo_rrcp, Parameters.DataCalculo_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property OcultarCustas_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.OcultarCustas_rrcp, Parameters.OcultarCustas_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property Antecipacao_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Antecipacao_rrcp, Parameters.Antecipacao_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property StatusPorDataConciliacao_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.StatusPorDataConciliacao_rrcp, Parameters.StatusPorDataConciliacao_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property BuscarParcRecDeVendasCanceladas_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp, Parameters.BuscarParcRecDeVendasCanceladas_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property DataCancelamentoComoDataCalculo_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCancelamentoComoDataCalculo_rrcp, Parameters.DataCancelamentoComoDataCalculo_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property NomeTabela_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NomeTabela_rrcp, Parameters.NomeTabela_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property DataCad_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rrcp, Parameters.DataCad_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property

		Public ReadOnly Property UsrCad_rrcp() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_rrcp, Parameters.UsrCad_rrcp)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where				
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
#End Region	

		''' <summary>
		''' Cached, so repeated reads return and register a single aggregate parameter for the
		''' column.
		''' </summary>
		Public ReadOnly Property Num_rrcp() As AggregateParameter 
			Get
				If _Num_rrcp_W Is Nothing Then
					_Num_rrcp_W = TearOff.Num_rrcp
				End If
				Return _Num_rrcp_W
			End Get
		End Property

		Public ReadOnly Property DataVisao_rrcp() As AggregateParameter 
			Get
				If _DataVisao_rrcp_W Is Nothing Then
					_DataVisao_rrcp_W = TearOff.DataVisao_rrcp
				End If
				Return _DataVisao_rrcp_W
			End Get
		End Property

		Public ReadOnly Property DataCalculo_rrcp() As AggregateParameter 
			Get
				If _DataCalculo_rrcp_W Is Nothing Then
					_DataCalculo_rrcp_W = TearOff.DataCalculo_rrcp
				End If
				Return _DataCalculo_rrcp_W
			End Get
		End Property

		Public ReadOnly Property OcultarCustas_rrcp() As AggregateParameter 
			Get
				If _OcultarCustas_rrcp_W Is Nothing Then
					_OcultarCustas_rrcp_W = TearOff.OcultarCustas_rrcp
				End If
				Return _OcultarCustas_rrcp_W
			End Get
		End Property

		Public ReadOnly Property Antecipacao_rrcp() As AggregateParameter 
			Get
				If _Antecipacao_rrcp_W Is Nothing Then
					_Antecipacao_rrcp_W = TearOff.Antecipacao_rrcp
				End If
				Return _Antecipacao_rrcp_W
			End Get
		End Property

		Public ReadOnly Property StatusPorDataConciliacao_rrcp() As AggregateParameter 
			Get
				If _StatusPorDataConciliacao_rrcp_W Is Nothing Then
					_StatusPorDataConciliacao_rrcp_W = TearOff.StatusPorDataConciliacao_rrcp
				End If
				Return _StatusPorDataConciliacao_rrcp_W
			End Get
		End Property

		Public ReadOnly Property BuscarParcRecDeVendasCanceladas_rrcp() As AggregateParameter 
			Get
				If _BuscarParcRecDeVendasCanceladas_rrcp_W Is Nothing Then
					_BuscarParcRecDeVendasCanceladas_rrcp_W = TearOff.BuscarParcRecDeVendasCanceladas_rrcp
				End If
				Return _BuscarParcRecDeVendasCanceladas_rrcp_W
			End Get
		End Property

		Public ReadOnly Property DataCancelamentoComoDataCalculo_rrcp() As AggregateParameter 
			Get
				If _DataCancelamentoComoDataCalculo_rrcp_W Is Nothing Then
					_DataCancelamentoComoDataCalculo_rrcp_W = TearOff.DataCancelamentoComoDataCalculo_rrcp
				End If
				Return _DataCancelamentoComoDataCalculo_rrcp_W
			End Get
		End Property

		Public ReadOnly Property NomeTabela_rrcp() As AggregateParameter 
			Get
				If _NomeTabela_rrcp_W Is Nothing Then
					_NomeTabela_rrcp_W = TearOff.NomeTabela_rrcp
				End If
				Return _NomeTabela_rrcp_W
			End Get
		End Property

		Public ReadOnly Property DataCad_rrcp() As AggregateParameter 
			Get
				If _DataCad_rrcp_W Is Nothing Then
					_DataCad_rrcp_W = TearOff.DataCad_rrcp
				End If
				Return _DataCad_rrcp_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_rrcp() As AggregateParameter 
			Get
				If _UsrCad_rrcp_W Is Nothing Then
					_UsrCad_rrcp_W = TearOff.UsrCad_rrcp
				End If
				Return _UsrCad_rrcp_W
			End Get
		End Property


		''' <summary>
		''' One slot per column. Once filled, a slot stays filled until AggregateClauseReset, even
		''' if the Query's list is flushed by other means.
		''' </summary>
		Private _Num_rrcp_W As AggregateParameter = Nothing
		Private _DataVisao_rrcp_W As AggregateParameter = Nothing
		Private _DataCalculo_rrcp_W As AggregateParameter = Nothing
		Private _OcultarCustas_rrcp_W As AggregateParameter = Nothing
		Private _Antecipacao_rrcp_W As AggregateParameter = Nothing
		Private _StatusPorDataConciliacao_rrcp_W As AggregateParameter = Nothing
		Private _BuscarParcRecDeVendasCanceladas_rrcp_W As AggregateParameter = Nothing
		Private _DataCancelamentoComoDataCalculo_rrcp_W As AggregateParameter = Nothing
		Private _NomeTabela_rrcp_W As AggregateParameter = Nothing
		Private _DataCad_rrcp_W As AggregateParameter = Nothing
		Private _UsrCad_rrcp_W As AggregateParameter = Nothing

		''' <summary>
		''' Mirrors WhereClauseReset. Emptying the slots and flushing the Query's aggregate list
		''' together keeps the cache and the query in step.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_rrcp_W = Nothing
		_DataVisao_rrcp_W = Nothing
		_DataCalculo_rrcp_W = Nothing
		_OcultarCustas_rrcp_W = Nothing
		_Antecipacao_rrcp_W = Nothing
		_StatusPorDataConciliacao_rrcp_W = Nothing
		_BuscarParcRecDeVendasCanceladas_rrcp_W = Nothing
		_DataCancelamentoComoDataCalculo_rrcp_W = Nothing
		_NomeTabela_rrcp_W = Nothing
		_DataCad_rrcp_W = Nothing
		_UsrCad_rrcp_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class
#End Region	

#Region "Fields Collection/Properties"
    ''' <summary>
    ''' Holds one Field slot per column. The entity passes the matching slot, together with the
    ''' column name, to MyBase.GetField on every typed property access. This class only stores what
    ''' it is given.
    ''' </summary>
    Private Class MyFields
  
        Public Property Num_rrcp() As Field

            Get
                Return _Num_rrcp
            End Get
            Set(ByVal value As Field)
                _Num_rrcp = value
            End Set
        End Property
        Private _Num_rrcp As Field

        Public Property DataVisao_rrcp() As Field

            Get
                Return _DataVisao_rrcp
            End Get
            Set(ByVal value As Field)
                _DataVisao_rrcp = value
            End Set
        End Property
        Private _DataVisao_rrcp As Field

        Public Property DataCalculo_rrcp() As Field

            Get
                Return _DataCalculo_rrcp
            End Get
            Set(ByVal value As Field)
                _DataCalculo_rrcp = value
            End Set
        End Property
        Private _DataCalculo_rrcp As Field

        Public Property OcultarCustas_rrcp() As Field

            Get
                Return _OcultarCustas_rrcp
            End Get
            Set(ByVal value As Field)
                _OcultarCustas_rrcp = value
            End Set
        End Property
        Private _OcultarCustas_rrcp As Field

        Public Property Antecipacao_rrcp() As Field

            Get
                Return _Antecipacao_rrcp
            End Get
            Set(ByVal value As Field)
                _Antecipacao_rrcp = value
            End Set
        End Property
        Private _Antecipacao_rrcp As Field

        Public Property StatusPorDataConciliacao_rrcp() As Field

            Get
                Return _StatusPorDataConciliacao_rrcp
            End Get
            Set(ByVal value As Field)
                _StatusPorDataConciliacao_rrcp = value
            End Set
        End Property
        Private _StatusPorDataConciliacao_rrcp As Field

        Public Property BuscarParcRecDeVendasCanceladas_rrcp() As Field

            Get
                Return _BuscarParcRecDeVendasCanceladas_rrcp
            End Get
            Set(ByVal value As Field)
                _BuscarParcRecDeVendasCanceladas_rrcp = value
            End Set
        End Property
        Private _BuscarParcRecDeVendasCanceladas_rrcp As Field

        Public Property DataCancelamentoComoDataCalculo_rrcp() As Field

            Get
                Return _DataCancelamentoComoDataCalculo_rrcp
            End Get
            Set(ByVal value As Field)
                _DataCancelamentoComoDataCalculo_rrcp = value
            End Set
        End Property
        Private _DataCancelamentoComoDataCalculo_rrcp As Field

        Public Property NomeTabela_rrcp() As Field

            Get
                Return _NomeTabela_rrcp
            End Get
            Set(ByVal value As Field)
                _NomeTabela_rrcp = value
            End Set
        End Property
        Private _NomeTabela_rrcp As Field

        Public Property DataCad_rrcp() As Field

            Get
                Return _DataCad_rrcp
            End Get
            Set(ByVal value As Field)
                _DataCad_rrcp = value
            End Set
        End Property
        Private _DataCad_rrcp As Field

        Public Property UsrCad_rrcp() As Field

            Get
                Return _UsrCad_rrcp
            End Get
            Set(ByVal value As Field)
                _UsrCad_rrcp = value
            End Set
        End Property
        Private _UsrCad_rrcp As Field


    End Class
#End Region	

#Region "ColumnNames"
    ''' <summary>
    ''' Each constant equals the table's column name. These strings are the keys for join
    ''' conditions, for IsColumnNull and SetColumnNull, and for GetField, and they name the columns
    ''' of where and aggregate parameters. A renamed column therefore has to change here.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        
        Public Const Num_rrcp As String = "Num_rrcp"
        Public Const DataVisao_rrcp As String = "DataVisao_rrcp"
        Public Const DataCalculo_rrcp As String = "DataCalculo_rrcp"
        Public Const OcultarCustas_rrcp As String = "OcultarCustas_rrcp"
        Public Const Antecipacao_rrcp As String = "Antecipacao_rrcp"
        Public Const StatusPorDataConciliacao_rrcp As String = "StatusPorDataConciliacao_rrcp"
        Public Const BuscarParcRecDeVendasCanceladas_rrcp As String = "BuscarParcRecDeVendasCanceladas_rrcp"
        Public Const DataCancelamentoComoDataCalculo_rrcp As String = "DataCancelamentoComoDataCalculo_rrcp"
        Public Const NomeTabela_rrcp As String = "NomeTabela_rrcp"
        Public Const DataCad_rrcp As String = "DataCad_rrcp"
        Public Const UsrCad_rrcp As String = "UsrCad_rrcp"

    End Class
	
    ''' <summary>
    ''' Repeats ColumnNames as instance properties on a ComClass type. ColumnNames is
    ''' ComVisible(False) and holds only constants, so COM clients reach the names through this
    ''' class, which ColumnNamesCOM hands out.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class ReceberRecebidaParamColumnNames
    
        Public ReadOnly Property Num_rrcp() As string
            Get
                Return ColumnNames.Num_rrcp
            End Get
        End Property
        Public ReadOnly Property DataVisao_rrcp() As string
            Get
                Return ColumnNames.DataVisao_rrcp
            End Get
        End Property
        Public ReadOnly Property DataCalculo_rrcp() As string
            Get
                Return ColumnNames.DataCalculo_rrcp
            End Get
        End Property
        Public ReadOnly Property OcultarCustas_rrcp() As string
            Get
                Return ColumnNames.OcultarCustas_rrcp
            End Get
        End Property
        Public ReadOnly Property Antecipacao_rrcp() As string
            Get
                Return ColumnNames.Antecipacao_rrcp
            End Get
        End Property
        Public ReadOnly Property StatusPorDataConciliacao_rrcp() As string
            Get
                Return ColumnNames.StatusPorDataConciliacao_rrcp
            End Get
        End Property
        Public ReadOnly Property BuscarParcRecDeVendasCanceladas_rrcp() As string
            Get
                Return ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp
            End Get
        End Property
        Public ReadOnly Property DataCancelamentoComoDataCalculo_rrcp() As string
            Get
                Return ColumnNames.DataCancelamentoComoDataCalculo_rrcp
            End Get
        End Property
        Public ReadOnly Property NomeTabela_rrcp() As string
            Get
                Return ColumnNames.NomeTabela_rrcp
            End Get
        End Property
        Public ReadOnly Property DataCad_rrcp() As string
            Get
                Return ColumnNames.DataCad_rrcp
            End Get
        End Property
        Public ReadOnly Property UsrCad_rrcp() As string
            Get
                Return ColumnNames.UsrCad_rrcp
            End Get
        End Property


    End Class
#End Region	

#Region "Properties" 
    ''' <summary>
    ''' Each shared property calls CriaADODBAParameter on every read instead of holding one
    ''' instance. Every name is the column name prefixed with @, and GetInsertCommand and
    ''' AddJoinCondition strip the @ to recover the column. Size 0 is passed for fixed-width types.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        
        Public Shared ReadOnly Property Num_rrcp() As UAUADODB.Parameter
            Get
                ' Int matches the Int32 Num_rrcp property and the identity field named by
                ' GetIdentityField.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_rrcp", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataVisao_rrcp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataVisao_rrcp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCalculo_rrcp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCalculo_rrcp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property OcultarCustas_rrcp() As UAUADODB.Parameter
            Get
                ' Bit is used for the five flag columns, which the entity exposes as Boolean
                ' properties.
                Return UAUADODBUtil.CriaADODBAParameter("@OcultarCustas_rrcp", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Antecipacao_rrcp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Antecipacao_rrcp", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property StatusPorDataConciliacao_rrcp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@StatusPorDataConciliacao_rrcp", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property BuscarParcRecDeVendasCanceladas_rrcp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@BuscarParcRecDeVendasCanceladas_rrcp", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property DataCancelamentoComoDataCalculo_rrcp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCancelamentoComoDataCalculo_rrcp", SqlDbType.Bit, 0)
            End Get
        End Property
        Public Shared ReadOnly Property NomeTabela_rrcp() As UAUADODB.Parameter
            Get
                ' The VarChar columns carry explicit sizes: 50 for NomeTabela_rrcp here and 8 for
                ' UsrCad_rrcp below.
                Return UAUADODBUtil.CriaADODBAParameter("@NomeTabela_rrcp", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property DataCad_rrcp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rrcp", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property UsrCad_rrcp() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rrcp", SqlDbType.VarChar, 8)
            End Get
        End Property

			
    End Class
#End Region	

#Region "Where Clause"
		''' <summary>
		''' Wraps one JoinParameter from the query's join list and adds conditions to it. JoinsProxy
		''' creates a new wrapper on each indexer read, so the cached _J fields live only as long as
		''' the wrapper. The conditions themselves persist in the JoinParameter's JoinConditions
		''' dictionary.
		''' </summary>
		<ComVisible(False)> Public Class JoinClause
			Private _joinparameter as JoinParameter

			Public Sub New(ByVal JParameter as JoinParameter )
				_joinparameter = JParameter
	
			End Sub

			Private _tearOff As TearOffJoinParameter

			Public ReadOnly Property TearOff As TearOffJoinParameter
				Get
					If _tearOff Is Nothing Then
						' The tear-off is bound to the same JoinParameter. It looks up each column
						' key before adding, so it never adds two conditions under one key.
						_tearOff = new TearOffJoinParameter(_joinparameter)
					End If

					Return _tearOff
				End Get
			End Property

			Public Sub AddResultColumn(ColumnName as string)
				
				' Forwards to the JoinParameter, which keeps the list of joined-table columns to
				' return. ClearResultColumn empties that list.
				_joinparameter.AddResultColumnFromJoinedTable(ColumnName)

			End Sub

			Public Sub ClearResultColumn()
				
				_joinparameter.ClearResultColumnFromJoinedTable()

			End Sub

			''' <summary>
			''' Protected, so only derived code can clear. It empties the JoinParameter's dictionary
			''' and the cached properties together. Clearing only the dictionary would leave cached
			''' conditions that are no longer part of the join.
			''' </summary>
			Protected Sub ClearJoinConditions()
				
				_joinparameter.JoinConditions.Clear()
				_Num_rrcp_J = Nothing
				_DataVisao_rrcp_J = Nothing
				_DataCalculo_rrcp_J = Nothing
				_OcultarCustas_rrcp_J = Nothing
				_Antecipacao_rrcp_J = Nothing
				_StatusPorDataConciliacao_rrcp_J = Nothing
				_BuscarParcRecDeVendasCanceladas_rrcp_J = Nothing
				_DataCancelamentoComoDataCalculo_rrcp_J = Nothing
				_NomeTabela_rrcp_J = Nothing
				_DataCad_rrcp_J = Nothing
				_UsrCad_rrcp_J = Nothing

			End Sub

			''' <summary>
			''' Gets or adds a condition keyed by column. With no FromJoinClause,
			''' Parameters.Num_rrcp gives the key Num_rrcp. With a FromJoinClause whose alias is R,
			''' it gives [R].[Num_rrcp]. An existing key is returned unchanged, so a different
			''' Operand on a repeat call has no effect.
			''' </summary>
			Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ColumnParameter as UAUADODB.Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand =  Talledex.UAU.DAL.WhereParameter.Operand.Equal) as JoinCondition
				
				Dim realColumnName as string

				if FromJoinClause is Nothing Then
					' A bare key is the same string the tear-off uses. AddJoinCondition(Nothing,
					' Parameters.Num_rrcp) therefore returns the condition that TearOff.Num_rrcp
					' created, and vice versa.
					realColumnName = ColumnParameter.Name.Replace("@", "")
				Else
					' The alias comes from the other clause's JoinParameter, and both parts are
					' bracketed, so the key reads as a qualified column reference.
					realColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If					

				' The lookup runs before construction, so reusing a key never replaces the
				' parameter or operand stored with the first condition.
				If _joinparameter.JoinConditions.ContainsKey(realColumnName) Then
					return _joinparameter.JoinConditions.Item(realColumnName)
				Else
					' New conditions get an empty string and Nothing in the trailing arguments.
					' The tear-off passes the table name in the last position instead.
					Dim joinCondition as New JoinCondition(realColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
					_joinparameter.AddJoinCondition(joinCondition)
					return joinCondition
				End If

			End Function

			''' <summary>
			''' Caches the tear-off result for this wrapper. Because the tear-off reuses dictionary
			''' entries, a fresh wrapper from Joins still returns the same JoinCondition object.
			''' </summary>
			Public ReadOnly Property Num_rrcp() As JoinCondition
				Get
					If _Num_rrcp_J Is Nothing Then
						_Num_rrcp_J = TearOff.Num_rrcp
					End If
					Return _Num_rrcp_J
				End Get
			End Property

			Public ReadOnly Property DataVisao_rrcp() As JoinCondition
				Get
					If _DataVisao_rrcp_J Is Nothing Then
						_DataVisao_rrcp_J = TearOff.DataVisao_rrcp
					End If
					Return _DataVisao_rrcp_J
				End Get
			End Property

			Public ReadOnly Property DataCalculo_rrcp() As JoinCondition
				Get
					If _DataCalculo_rrcp_J Is Nothing Then
						_DataCalculo_rrcp_J = TearOff.DataCalculo_rrcp
					End If
					Return _DataCalculo_rrcp_J
				End Get
			End Property

			Public ReadOnly Property OcultarCustas_rrcp() As JoinCondition
				Get
					If _OcultarCustas_rrcp_J Is Nothing Then
						_OcultarCustas_rrcp_J = TearOff.OcultarCustas_rrcp
					End If
					Return _OcultarCustas_rrcp_J
				End Get
			End Property

			Public ReadOnly Property Antecipacao_rrcp() As JoinCondition
				Get
					If _Antecipacao_rrcp_J Is Nothing Then
						_Antecipacao_rrcp_J = TearOff.Antecipacao_rrcp
					End If
					Return _Antecipacao_rrcp_J
				End Get
			End Property

			Public ReadOnly Property StatusPorDataConciliacao_rrcp() As JoinCondition
				Get
					If _StatusPorDataConciliacao_rrcp_J Is Nothing Then
						_StatusPorDataConciliacao_rrcp_J = TearOff.StatusPorDataConciliacao_rrcp
					End If
					Return _StatusPorDataConciliacao_rrcp_J
				End Get
			End Property

			Public ReadOnly Property BuscarParcRecDeVendasCanceladas_rrcp() As JoinCondition
				Get
					If _BuscarParcRecDeVendasCanceladas_rrcp_J Is Nothing Then
						_BuscarParcRecDeVendasCanceladas_rrcp_J = TearOff.BuscarParcRecDeVendasCanceladas_rrcp
					End If
					Return _BuscarParcRecDeVendasCanceladas_rrcp_J
				End Get
			End Property

			Public ReadOnly Property DataCancelamentoComoDataCalculo_rrcp() As JoinCondition
				Get
					If _DataCancelamentoComoDataCalculo_rrcp_J Is Nothing Then
						_DataCancelamentoComoDataCalculo_rrcp_J = TearOff.DataCancelamentoComoDataCalculo_rrcp
					End If
					Return _DataCancelamentoComoDataCalculo_rrcp_J
				End Get
			End Property

			Public ReadOnly Property NomeTabela_rrcp() As JoinCondition
				Get
					If _NomeTabela_rrcp_J Is Nothing Then
						_NomeTabela_rrcp_J = TearOff.NomeTabela_rrcp
					End If
					Return _NomeTabela_rrcp_J
				End Get
			End Property

			Public ReadOnly Property DataCad_rrcp() As JoinCondition
				Get
					If _DataCad_rrcp_J Is Nothing Then
						_DataCad_rrcp_J = TearOff.DataCad_rrcp
					End If
					Return _DataCad_rrcp_J
				End Get
			End Property

			Public ReadOnly Property UsrCad_rrcp() As JoinCondition
				Get
					If _UsrCad_rrcp_J Is Nothing Then
						_UsrCad_rrcp_J = TearOff.UsrCad_rrcp
					End If
					Return _UsrCad_rrcp_J
				End Get
			End Property

			''' <summary>
			''' Per-wrapper caches, reset by ClearJoinConditions together with the dictionary.
			''' </summary>
			Private _Num_rrcp_J As JoinCondition = Nothing
			Private _DataVisao_rrcp_J As JoinCondition = Nothing
			Private _DataCalculo_rrcp_J As JoinCondition = Nothing
			Private _OcultarCustas_rrcp_J As JoinCondition = Nothing
			Private _Antecipacao_rrcp_J As JoinCondition = Nothing
			Private _StatusPorDataConciliacao_rrcp_J As JoinCondition = Nothing
			Private _BuscarParcRecDeVendasCanceladas_rrcp_J As JoinCondition = Nothing
			Private _DataCancelamentoComoDataCalculo_rrcp_J As JoinCondition = Nothing
			Private _NomeTabela_rrcp_J As JoinCondition = Nothing
			Private _DataCad_rrcp_J As JoinCondition = Nothing
			Private _UsrCad_rrcp_J As JoinCondition = Nothing


		End Class

#End Region	
#Region "JoinCollection Class"
			''' <summary>
			''' Typed view over the query's join list. The indexer returns Nothing for an unknown
			''' alias. For a known alias it returns a new JoinClause around the stored
			''' JoinParameter.
			''' </summary>
			<ComVisible(False)> Public Class JoinsProxy
			Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

			Default Public Overloads ReadOnly Property Item( ByVal JoinedAlias as string ) As JoinClause

				Get
					' Contains is checked first, so a missing alias yields Nothing instead of a
					' base lookup. Callers must test the result for Nothing before using it.
					if MyBase.Contains(JoinedAlias) Then
						return new JoinClause(MyBase.Item(JoinedAlias))
					Else
						return Nothing
					End If
				End Get

			End Property


		End Class


#End Region	
		

#Region "TearOffJoinParameters"
	Partial Public Class JoinClause 
		<ComVisible(False)>Partial Public Class TearOffJoinParameter

			''' <summary>
			''' Holds the JoinParameter directly rather than the JoinClause, so conditions go
			''' straight into its JoinConditions dictionary.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					' Keyed by the plain column name. A second read returns the stored condition
					' instead of adding a duplicate, even when it comes through a different
					' JoinClause wrapper.
					if _clause.JoinConditions.ContainsKey(ColumnNames.Num_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.Num_rrcp)
					Else
						' New conditions use Equal and pass ReceberRecebidaParam as the last
						' argument, where AddJoinCondition passes Nothing.
						joinCondition = new JoinCondition(ColumnNames.Num_rrcp, Parameters.Num_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						' Added before returning, so the next read by any wrapper over this
						' JoinParameter finds it by key.
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property DataVisao_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.DataVisao_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.DataVisao_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.DataVisao_rrcp, Parameters.DataVisao_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property DataCalculo_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.DataCalculo_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.DataCalculo_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.DataCalculo_rrcp, Parameters.DataCalculo_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property OcultarCustas_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.OcultarCustas_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.OcultarCustas_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.OcultarCustas_rrcp, Parameters.OcultarCustas_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property Antecipacao_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.Antecipacao_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.Antecipacao_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.Antecipacao_rrcp, Parameters.Antecipacao_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property StatusPorDataConciliacao_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.StatusPorDataConciliacao_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.StatusPorDataConciliacao_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.StatusPorDataConciliacao_rrcp, Parameters.StatusPorDataConciliacao_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property BuscarParcRecDeVendasCanceladas_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp, Parameters.BuscarParcRecDeVendasCanceladas_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property DataCancelamentoComoDataCalculo_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.DataCancelamentoComoDataCalculo_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.DataCancelamentoComoDataCalculo_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.DataCancelamentoComoDataCalculo_rrcp, Parameters.DataCancelamentoComoDataCalculo_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property NomeTabela_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.NomeTabela_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.NomeTabela_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.NomeTabela_rrcp, Parameters.NomeTabela_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property DataCad_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.DataCad_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.DataCad_rrcp, Parameters.DataCad_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property

			Public ReadOnly Property UsrCad_rrcp() As JoinCondition
				Get
					Dim joinCondition As JoinCondition

					if _clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_rrcp) Then
						joinCondition = _clause.JoinConditions.Item(ColumnNames.UsrCad_rrcp)
					Else
						joinCondition = new JoinCondition(ColumnNames.UsrCad_rrcp, Parameters.UsrCad_rrcp, "", WhereParameter.Operand.Equal, False, Nothing, "ReceberRecebidaParam")
						_clause.AddJoinCondition(joinCondition)
					End If

					return joinCondition
					
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class
#End Region	
		

#Region "Properties"
		
    ''' <summary>
    ''' Adds an empty row through the base class and fills nothing in. The overload that takes an
    ''' info object is the one that copies values into a row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
   		
        
    End Sub
    
	
		''' <summary>
		''' Loads every row of QuerySource as a plain text command with no parameters, since the
		''' dictionary stays Nothing. It returns whatever LoadFromSql reports.
		''' </summary>
		Public Function LoadAll() As Boolean
    	
			Dim parameters As ListDictionary = Nothing
			

			Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

		End Function

		Public Overridable Function LoadByPrimaryKey(ByVal Num_rrcp As Int32) As Boolean

			Dim parameters As ListDictionary = New ListDictionary()
			Dim wherePrimaryKey as String = ""

			
				parameters.Add(_ReceberRecebidaParam.Parameters.Num_rrcp, Num_rrcp)
				

			Dim sqlQuery as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
			' wherePrimaryKey is still empty here, so this text ends at WHERE. The predicate is
			' appended only when the query is passed to LoadFromSql below, which is why
			' GetWherePrimaryKey runs after this line.
			sqlQuery &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " & wherePrimaryKey

			wherePrimaryKey = MyBase.GetWherePrimaryKey()

			Return MyBase.LoadFromSql(sqlQuery + wherePrimaryKey, parameters, CommandTypeEnum.adCmdText)

		End Function

		Public Function ColumnNamesCOM() As ReceberRecebidaParamColumnNames
			' Created on first call and reused, so COM clients always get the same column-name
			' object for this entity.
			If _cnCOM Is Nothing Then
				_cnCOM = New ReceberRecebidaParamColumnNames()
			End If

			Return _cnCOM
		End Function

		Private _cnCOM As ReceberRecebidaParamColumnNames


#Region "Where Clause"
    
	''' <summary>
	''' One WhereClause per entity, created on first read. Its per-column caches persist across
	''' Where accesses until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
      Get
        If _whereClause Is Nothing Then
          _whereClause = New WhereClause(Me)
        End If
   
        Return _whereClause
      End Get
    End Property
		
	''' <summary>
	''' One AggregateClause per entity, created on first read, with the same cache lifetime as
	''' Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
      Get
        If _aggregateClause Is Nothing Then
          _aggregateClause = New AggregateClause(Me)
        End If
   
        Return _aggregateClause
      End Get
    End Property
	
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing

#End Region	
	
		''' <summary>
		''' Each typed property fetches the column's Field through MyBase.GetField, using the
		''' MyFields slot and the column name, and then converts it with the base Get or Set helper
		''' for its type. The properties are Overridable, and the s_ setters assign through them, so
		''' an override also affects string writes.
		''' </summary>
		Public Overridable Property Num_rrcp As Int32
			Get 
				Return MyBase.GetInteger(MyBase.GetField(fields.Num_rrcp, ColumnNames.Num_rrcp))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger(MyBase.GetField(fields.Num_rrcp, ColumnNames.Num_rrcp), Value)
			End Set
		End Property

		Public Overridable Property DataVisao_rrcp As DateTime
			Get 
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataVisao_rrcp, ColumnNames.DataVisao_rrcp))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataVisao_rrcp, ColumnNames.DataVisao_rrcp), Value)
			End Set
		End Property

		Public Overridable Property DataCalculo_rrcp As DateTime
			Get 
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCalculo_rrcp, ColumnNames.DataCalculo_rrcp))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCalculo_rrcp, ColumnNames.DataCalculo_rrcp), Value)
			End Set
		End Property

		''' <summary>
		''' Boolean flags read and write through GetBoolean and SetBoolean against the Bit columns
		''' declared in Parameters.
		''' </summary>
		Public Overridable Property OcultarCustas_rrcp As Boolean
			Get 
				Return MyBase.GetBoolean(MyBase.GetField(fields.OcultarCustas_rrcp, ColumnNames.OcultarCustas_rrcp))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.OcultarCustas_rrcp, ColumnNames.OcultarCustas_rrcp), Value)
			End Set
		End Property

		Public Overridable Property Antecipacao_rrcp As Boolean
			Get 
				Return MyBase.GetBoolean(MyBase.GetField(fields.Antecipacao_rrcp, ColumnNames.Antecipacao_rrcp))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.Antecipacao_rrcp, ColumnNames.Antecipacao_rrcp), Value)
			End Set
		End Property

		Public Overridable Property StatusPorDataConciliacao_rrcp As Boolean
			Get 
				Return MyBase.GetBoolean(MyBase.GetField(fields.StatusPorDataConciliacao_rrcp, ColumnNames.StatusPorDataConciliacao_rrcp))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.StatusPorDataConciliacao_rrcp, ColumnNames.StatusPorDataConciliacao_rrcp), Value)
			End Set
		End Property

		Public Overridable Property BuscarParcRecDeVendasCanceladas_rrcp As Boolean
			Get 
				Return MyBase.GetBoolean(MyBase.GetField(fields.BuscarParcRecDeVendasCanceladas_rrcp, ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.BuscarParcRecDeVendasCanceladas_rrcp, ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp), Value)
			End Set
		End Property

		Public Overridable Property DataCancelamentoComoDataCalculo_rrcp As Boolean
			Get 
				Return MyBase.GetBoolean(MyBase.GetField(fields.DataCancelamentoComoDataCalculo_rrcp, ColumnNames.DataCancelamentoComoDataCalculo_rrcp))
			End Get
			Set(ByVal Value As Boolean)
				MyBase.SetBoolean(MyBase.GetField(fields.DataCancelamentoComoDataCalculo_rrcp, ColumnNames.DataCancelamentoComoDataCalculo_rrcp), Value)
			End Set
		End Property

		''' <summary>
		''' String columns go through GetString and SetString. No length is checked here, although
		''' the matching parameter is declared with a fixed VarChar size.
		''' </summary>
		Public Overridable Property NomeTabela_rrcp As String
			Get 
				Return MyBase.GetString(MyBase.GetField(fields.NomeTabela_rrcp, ColumnNames.NomeTabela_rrcp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.NomeTabela_rrcp, ColumnNames.NomeTabela_rrcp), Value)
			End Set
		End Property

		Public Overridable Property DataCad_rrcp As DateTime
			Get 
				Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rrcp, ColumnNames.DataCad_rrcp))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rrcp, ColumnNames.DataCad_rrcp), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_rrcp As String
			Get 
				Return MyBase.GetString(MyBase.GetField(fields.UsrCad_rrcp, ColumnNames.UsrCad_rrcp))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString(MyBase.GetField(fields.UsrCad_rrcp, ColumnNames.UsrCad_rrcp), Value)
			End Set
		End Property


	
		''' <summary>
		''' String form of Num_rrcp in which empty text stands for database null in both directions.
		''' A null column reads as empty, and assigning empty sets the column to null. VB's = treats
		''' Nothing as equal to String.Empty, so assigning Nothing also sets the column to null.
		''' </summary>
		Public Overridable Property s_Num_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.Num_rrcp) Then
					Return String.Empty
				Else
					' The null check runs first, so a null column yields empty text without
					' calling the typed conversion.
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_rrcp, ColumnNames.Num_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Num_rrcp)
				Else
 					' The value is parsed by SetIntegerAsString and then assigned through the
 					' overridable Num_rrcp property, not written to the field directly.
 					Me.Num_rrcp = MyBase.SetIntegerAsString(Value)
 				End If
			End Set
		End Property

		''' <summary>
		''' Same empty-means-null rule as s_Num_rrcp. Non-empty text is converted with
		''' SetDateTimeAsString before the typed setter runs.
		''' </summary>
		Public Overridable Property s_DataVisao_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.DataVisao_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataVisao_rrcp, ColumnNames.DataVisao_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataVisao_rrcp)
				Else
 					Me.DataVisao_rrcp = MyBase.SetDateTimeAsString(Value)
 				End If
			End Set
		End Property

		Public Overridable Property s_DataCalculo_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.DataCalculo_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCalculo_rrcp, ColumnNames.DataCalculo_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataCalculo_rrcp)
				Else
 					Me.DataCalculo_rrcp = MyBase.SetDateTimeAsString(Value)
 				End If
			End Set
		End Property

		''' <summary>
		''' For flags, empty text sets the column to null, so a string caller can produce a third
		''' state that the Boolean property alone cannot set.
		''' </summary>
		Public Overridable Property s_OcultarCustas_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.OcultarCustas_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.OcultarCustas_rrcp, ColumnNames.OcultarCustas_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.OcultarCustas_rrcp)
				Else
 					Me.OcultarCustas_rrcp = MyBase.SetBooleanAsString(Value)
 				End If
			End Set
		End Property

		Public Overridable Property s_Antecipacao_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.Antecipacao_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.Antecipacao_rrcp, ColumnNames.Antecipacao_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.Antecipacao_rrcp)
				Else
 					Me.Antecipacao_rrcp = MyBase.SetBooleanAsString(Value)
 				End If
			End Set
		End Property

		Public Overridable Property s_StatusPorDataConciliacao_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.StatusPorDataConciliacao_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.StatusPorDataConciliacao_rrcp, ColumnNames.StatusPorDataConciliacao_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.StatusPorDataConciliacao_rrcp)
				Else
 					Me.StatusPorDataConciliacao_rrcp = MyBase.SetBooleanAsString(Value)
 				End If
			End Set
		End Property

		Public Overridable Property s_BuscarParcRecDeVendasCanceladas_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.BuscarParcRecDeVendasCanceladas_rrcp, ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.BuscarParcRecDeVendasCanceladas_rrcp)
				Else
 					Me.BuscarParcRecDeVendasCanceladas_rrcp = MyBase.SetBooleanAsString(Value)
 				End If
			End Set
		End Property

		Public Overridable Property s_DataCancelamentoComoDataCalculo_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.DataCancelamentoComoDataCalculo_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetBooleanAsString(MyBase.GetField(fields.DataCancelamentoComoDataCalculo_rrcp, ColumnNames.DataCancelamentoComoDataCalculo_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataCancelamentoComoDataCalculo_rrcp)
				Else
 					Me.DataCancelamentoComoDataCalculo_rrcp = MyBase.SetBooleanAsString(Value)
 				End If
			End Set
		End Property

		''' <summary>
		''' Because empty text means null, an empty string cannot be stored through this property.
		''' Assigning "" sets NomeTabela_rrcp to null instead.
		''' </summary>
		Public Overridable Property s_NomeTabela_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.NomeTabela_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.NomeTabela_rrcp, ColumnNames.NomeTabela_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.NomeTabela_rrcp)
				Else
 					Me.NomeTabela_rrcp = MyBase.SetStringAsString(Value)
 				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.DataCad_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rrcp, ColumnNames.DataCad_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_rrcp)
				Else
 					Me.DataCad_rrcp = MyBase.SetDateTimeAsString(Value)
 				End If
			End Set
		End Property

		''' <summary>
		''' The same applies to UsrCad_rrcp: assigning "" here leaves the column null, not an empty
		''' string.
		''' </summary>
		Public Overridable Property s_UsrCad_rrcp As String
			Get 
				If MyBase.IsColumnNull(ColumnNames.UsrCad_rrcp) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_rrcp, ColumnNames.UsrCad_rrcp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_rrcp)
				Else
 					Me.UsrCad_rrcp = MyBase.SetStringAsString(Value)
 				End If
			End Set
		End Property


	
#End Region	

#Region "Fields Property"
    ''' <summary>
    ''' One MyFields per entity instance. Its slots are what the typed properties pass to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
	
#End Region

#Region "Query Property"
    ''' <summary>
    ''' Creates the proxy once and registers it with the Query through SetJoins at that moment.
    ''' Joins added later through the same object are therefore visible to the query, and the
    ''' registration does not repeat on later reads.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
      Get
        If _joins Is Nothing Then
          _joins = New JoinsProxy()        
          MyBase.Query.SetJoins(_joins)   
        End If

        Return _joins
      End Get
    End Property
    Private _joins As JoinsProxy = Nothing

#End Region	

	#Region "Raw Validations"
	''' <summary>
	''' The single validation entry used by AddNew, Insert and Alter. It runs the not-null checks
	''' and rethrows with a bare Throw, which keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados( ByVal objReceberRecebidaParamInfo as ReceberRecebidaParamInfo)
		try
			ValidaDadosNotNull(objReceberRecebidaParamInfo)
		Catch ex as Exception
			Throw
		End Try

	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_rrcp As Int32)
		
	End Sub

#End Region

#Region "Not Null Validate"
    ''' <summary>
    ''' Collects every missing required field before throwing, so one exception names all of them. A
    ''' date counts as missing when it equals CDate(Nothing), the DateTime default 1/1/0001. A
    ''' string counts as missing only when it is Nothing, so empty text passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull( ByVal objReceberRecebidaParamInfo as ReceberRecebidaParamInfo)
        Dim strCamposNull As String = ""
		Try
				' With DataVisao_rrcp and UsrCad_rrcp missing, the list becomes
				' DataVisao_rrcp,UsrCad_rrcp, including the trailing comma. Num_rrcp and the flag
				' columns are not checked.
				If objReceberRecebidaParamInfo.DataVisao_rrcp = Cdate(Nothing) Then
					strCamposNull &= "DataVisao_rrcp" & ","
				End If

				If objReceberRecebidaParamInfo.DataCalculo_rrcp = Cdate(Nothing) Then
					strCamposNull &= "DataCalculo_rrcp" & ","
				End If

				If objReceberRecebidaParamInfo.NomeTabela_rrcp Is Nothing Then
					strCamposNull &= "NomeTabela_rrcp" & ","
				End If

				If objReceberRecebidaParamInfo.DataCad_rrcp = Cdate(Nothing) Then
					strCamposNull &= "DataCad_rrcp" & ","
				End If

				If objReceberRecebidaParamInfo.UsrCad_rrcp Is Nothing Then
					strCamposNull &= "UsrCad_rrcp" & ","
				End If


			' An empty list means every check passed. Otherwise ExceptionValoresInvalidos receives
			' the comma-separated names as its second argument.
			If strCamposNull<> "" Then
				Throw New ExceptionValoresInvalidos("", strCamposNull)
			End If

		Catch ex As Exception
			Throw 
		End Try
			
	End Sub
#End Region
	
#Region "Insert Overloads"
    ''' <summary>
    ''' Writes into the loaded rows. When rows exist, it searches for the info's key with
    ''' FindByPrimaryKey and adds a row only when the view ends at EOF; with no rows it always adds
    ''' one. The ten non-key columns are then written to the current row, so a found row is
    ''' overwritten in memory. Num_rrcp, the identity field, is not assigned.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objReceberRecebidaParamInfo as ReceberRecebidaParamInfo)
        Try
			ValidaDados(objReceberRecebidaParamInfo)

            If MyBase.RowCount <> 0 Then
                MyBase.FindByPrimaryKey(objReceberRecebidaParamInfo)

                ' EOF after the search means no loaded row matched the key.
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
			
			' Validation has already run by this point, so these assignments receive non-default
			' dates and non-Nothing strings.
			Me.DataVisao_rrcp = objReceberRecebidaParamInfo.DataVisao_rrcp 
			Me.DataCalculo_rrcp = objReceberRecebidaParamInfo.DataCalculo_rrcp 
			Me.OcultarCustas_rrcp = objReceberRecebidaParamInfo.OcultarCustas_rrcp 
			Me.Antecipacao_rrcp = objReceberRecebidaParamInfo.Antecipacao_rrcp 
			Me.StatusPorDataConciliacao_rrcp = objReceberRecebidaParamInfo.StatusPorDataConciliacao_rrcp 
			Me.BuscarParcRecDeVendasCanceladas_rrcp = objReceberRecebidaParamInfo.BuscarParcRecDeVendasCanceladas_rrcp 
			Me.DataCancelamentoComoDataCalculo_rrcp = objReceberRecebidaParamInfo.DataCancelamentoComoDataCalculo_rrcp 
			Me.NomeTabela_rrcp = objReceberRecebidaParamInfo.NomeTabela_rrcp 
			Me.DataCad_rrcp = objReceberRecebidaParamInfo.DataCad_rrcp 
			Me.UsrCad_rrcp = objReceberRecebidaParamInfo.UsrCad_rrcp 

        Catch ex As Exception
            Throw 
        End Try
    End Sub
    ''' <summary>
    ''' Validates, passes the info to the base Insert, and returns the info's Num_rrcp as it stands
    ''' afterwards. This method does not set Num_rrcp itself, so the returned value is whatever the
    ''' base Insert leaves in the info.
    ''' </summary>
    Public Function Insert(ByVal objReceberRecebidaParamInfo as ReceberRecebidaParamInfo) As Int32

        Try
			ValidaDados(objReceberRecebidaParamInfo)

			MyBase.Insert(objReceberRecebidaParamInfo)

			Return objReceberRecebidaParamInfo.Num_rrcp

        Catch ex As Exception
            Throw 
        End Try
    End Function
#End Region

#Region "Update"
    ''' <summary>
    ''' Validates and then delegates to the base Alter. A failed validation throws before any update
    ''' is attempted.
    ''' </summary>
    Public Sub Alter(ByVal objReceberRecebidaParamInfo as ReceberRecebidaParamInfo)
        Try
			ValidaDados(objReceberRecebidaParamInfo)

            MyBase.Alter(objReceberRecebidaParamInfo)
			
        Catch ex As Exception
            Throw 
        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Wraps the key in a new info object with only Num_rrcp set and calls the info overload. Both
    ''' paths therefore share the in-memory cleanup.
    ''' </summary>
    Public Sub Delete(ByVal Num_rrcp As Int32)
        Try
			ValidaDELETE(Num_rrcp)

            Dim objReceberRecebidaParamInfo As New ReceberRecebidaParamInfo()

				objReceberRecebidaParamInfo.Num_rrcp = Num_rrcp
      
			Me.Delete(objReceberRecebidaParamInfo)

        Catch ex As Exception
            Throw 
        End Try
    End Sub
	
    ''' <summary>
    ''' Deletes through the base first, then removes the matching row from the loaded rows so the
    ''' in-memory view agrees. Only the argument's Num_rrcp is used to find that row.
    ''' </summary>
    Public Sub Delete(ByVal objReceberRecebidaParamInfo as ReceberRecebidaParamInfo)
        Dim objReceberRecebidaParam As New ReceberRecebidaParam()
        Try
			ValidaDELETE(objReceberRecebidaParamInfo.Num_rrcp)

            MyBase.Delete(objReceberRecebidaParamInfo)
            If MyBase.RowCount <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor. They are
				' restored afterwards, so the caller's current row and filter survive the cleanup.
				MyBase.ArmazenarPosicaoEFiltro()
	
                Dim objFilter As New ReceberRecebidaParamInfo()
				
				objFilter.Num_rrcp = objReceberRecebidaParamInfo.Num_rrcp

                ' The filter info carries only the key, so the search matches on Num_rrcp alone.
                MyBase.FindByPrimaryKey(objFilter) 

                ' EOF here means the row was not among the loaded rows, so nothing is removed
                ' locally.
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete()
                    Me.AcceptChanges()
                End If

                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw 
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Copies the current row into a new info object, the reverse direction of the AddNew overload.
    ''' </summary>
    Public Function GetInfoData() As ReceberRecebidaParamInfo
     
        Dim objReceberRecebidaParamInfo As New ReceberRecebidaParamInfo()

        ' A blank info is returned when the view is at EOF or BOF, which happens when it has no
        ' current row. A blank info has Num_rrcp 0 and default dates, so it fails
        ' ValidaDadosNotNull if passed on.
        If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
            'Beffore First ou EOF , não carrega
            Return objReceberRecebidaParamInfo
        End If

    
		' Unlike AddNew, this copies Num_rrcp too, so the result can be passed to Delete to target
		' the same row.
		objReceberRecebidaParamInfo.Num_rrcp = Me.Num_rrcp 

		objReceberRecebidaParamInfo.DataVisao_rrcp = Me.DataVisao_rrcp 

		objReceberRecebidaParamInfo.DataCalculo_rrcp = Me.DataCalculo_rrcp 

		objReceberRecebidaParamInfo.OcultarCustas_rrcp = Me.OcultarCustas_rrcp 

		objReceberRecebidaParamInfo.Antecipacao_rrcp = Me.Antecipacao_rrcp 

		objReceberRecebidaParamInfo.StatusPorDataConciliacao_rrcp = Me.StatusPorDataConciliacao_rrcp 

		objReceberRecebidaParamInfo.BuscarParcRecDeVendasCanceladas_rrcp = Me.BuscarParcRecDeVendasCanceladas_rrcp 

		objReceberRecebidaParamInfo.DataCancelamentoComoDataCalculo_rrcp = Me.DataCancelamentoComoDataCalculo_rrcp 

		objReceberRecebidaParamInfo.NomeTabela_rrcp = Me.NomeTabela_rrcp 

		objReceberRecebidaParamInfo.DataCad_rrcp = Me.DataCad_rrcp 

		objReceberRecebidaParamInfo.UsrCad_rrcp = Me.UsrCad_rrcp 


        Return objReceberRecebidaParamInfo

    End Function

#Region "GetSQL" 
		Protected Overrides Function GetInsertCommand() As Command
			Dim cmd As Command

			Dim sqlColum As StringBuilder = New StringBuilder()
			Dim sqlParam As StringBuilder = New StringBuilder()

			cmd = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)

			' With the ten non-key parameters, the column list runs from [DataVisao_rrcp] to
			' [UsrCad_rrcp] with ten matching ? markers. Each entry ends in a comma, which the
			' ToString calls below drop.
			for each prm as Parameter in cmd.Parameters
				if prm.Name <> Parameters.Num_rrcp.Name Then
					sqlColum.Append("[")
					sqlColum.Append(prm.Name.Replace("@",""))
					sqlColum.Append("],")

					sqlParam.Append("?,")
				End If
			next
			Dim prmIdentity as new ParameterClass()
			' Marked as output, so the value selected by SCOPE_IDENTITY() comes back in this
			' parameter after execution.
			cmd.Parameters(Parameters.Num_rrcp.Name).Direction = ParameterDirectionEnum.adParamOutput

			' ToString(0, Length - 1) trims the final comma from each list. The fourth format item
			' is a literal ?, which produces SELECT ? = SCOPE_IDENTITY() after the VALUES list.
			cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & 
                " SELECT {3} = SCOPE_IDENTITY()  ", new object() {Me.QuerySource,  _
                sqlColum.ToString(0, sqlColum.Length - 1), sqlParam.ToString(0, sqlParam.Length - 1) , "?"})

			Return cmd

		End Function

		''' <summary>
		''' Uses the same parameter set and order as the insert. The SQL text comes from the base
		''' GetSQLUpdate, built from that collection, so a column added to CreateParameters reaches
		''' the update as well.
		''' </summary>
		Protected Overrides Function GetUpdateCommand() As Command
			Dim cmd As Command
		
			cmd = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			CreateParameters(cmd)

			cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

			Return cmd

		End Function

		Protected Overrides Function GetDeleteCommand() As Command
			Dim cmd As Command
			Dim sql As System.Text.StringBuilder = new System.Text.StringBuilder()

			cmd = New CommandClass()
			cmd.CommandType = CommandTypeEnum.adCmdText

			cmd.Parameters.Append(Parameters.Num_rrcp)
			cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

			cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

			Return cmd

		End Function

		''' <summary>
		''' Order matters here. The ten data columns come first and Num_rrcp last, which matches the
		''' placeholder order GetInsertCommand builds and its trailing identity ?. A new column must
		''' be appended before Num_rrcp.
		''' </summary>
		Private Sub CreateParameters(ByVal cmd as Command)
		
			cmd.Parameters.Append(Parameters.DataVisao_rrcp)
			cmd.Parameters.Append(Parameters.DataCalculo_rrcp)
			cmd.Parameters.Append(Parameters.OcultarCustas_rrcp)
			cmd.Parameters.Append(Parameters.Antecipacao_rrcp)
			cmd.Parameters.Append(Parameters.StatusPorDataConciliacao_rrcp)
			cmd.Parameters.Append(Parameters.BuscarParcRecDeVendasCanceladas_rrcp)
			cmd.Parameters.Append(Parameters.DataCancelamentoComoDataCalculo_rrcp)
			cmd.Parameters.Append(Parameters.NomeTabela_rrcp)
			cmd.Parameters.Append(Parameters.DataCad_rrcp)
			cmd.Parameters.Append(Parameters.UsrCad_rrcp)
			cmd.Parameters.Append(Parameters.Num_rrcp)	

		End Sub

#End Region
	
#Region "Internal Mapping Methods"
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Dim fields As String() = { "Num_rrcp" } 
        Return fields
    End Function

    ''' <summary>
    ''' Num_rrcp is both the key and the identity. That is why the insert leaves it out of the
    ''' column list and reads it back.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
         Return "Num_rrcp"
    End Function
#End Region

#Region "Linked List Methods"

    
        ''' <summary>
        ''' Moves the cursor by rewinding and stepping forward, so the cost grows with Index. Index
        ''' 3 on five rows rewinds, then moves three times and lands on the fourth row. Index 0 or
        ''' any negative value stays on the first row. An Index at or beyond RowCount steps once per
        ''' row after the first, ending on the last row.
        ''' </summary>
        Public Sub Item(ByVal Index As Integer)
            ' With no rows, RowCount is 0, so every Index of 0 or more takes this branch. The loop
            ' then runs from 0 to -2, executes nothing, and leaves only the rewind.
            If Index >= MyBase.RowCount Then
                MyBase.Rewind()

                For i As Integer = 0 To MyBase.RowCount - 2
                    MyBase.MoveNext()
                Next
            Else

                If Index <= 0 Then
                    MyBase.Rewind()
                Else
                    MyBase.Rewind()

                    For i As Integer = 0 To Index - 1
                        MyBase.MoveNext()
                    Next
                End If
            End If
        End Sub

#End Region	

End Class
