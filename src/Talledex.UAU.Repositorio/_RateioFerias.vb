' Maps the RateioFerias table onto an ADO recordset held by the base entity, exposing its sixteen
' columns as typed properties of the current row and as string properties that turn the empty
' string into NULL. Queries are built through three clause objects reached from the entity: Where
' and Aggregate register parameters on the entity's Query, and Joins hands a proxy list to that
' Query once. Insert, update and delete commands are assembled from the Parameters factory in the
' single order set by CreateParameters, and the statement markers rely on that order. The
' info-object methods check two required dates, then copy between a RateioFeriasInfo and the
' current row or call the base write methods.
Option Strict Off
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB

''' <summary>
''' Base entity for the RateioFerias table. It is declared MustInherit, so it is used through a
''' derived class such as RateioFerias.
''' </summary>
Public MustInherit Class _RateioFerias
	Inherits SqlClientEntity
	
	''' <summary>
	''' The Field slots read by the typed properties.
	''' </summary>
	Private fields As MyFields = New MyFields()
	
#Region "Constructors"
	''' <summary>
	''' Every statement this class builds reads QuerySource when it runs. Setting it later, for
	''' example in a derived constructor, therefore redirects LoadAll, LoadByPrimaryKey and the
	''' insert and delete commands to that name.
	''' </summary>
	Public Sub New() 
		' QuerySource is put into the SQL text directly. The insert, delete and key load wrap it
		' in brackets; LoadAll does not.
		Me.QuerySource = "RateioFerias"
	End Sub
#End Region
	
	
	
	''' <summary>
	''' This only delegates to the base. The AddNew overload that takes an info object calls
	''' MyBase.AddNew directly, so an override of this method in a derived class is not reached from
	''' there.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' The text carries no parameter dictionary, unlike LoadByPrimaryKey. The Boolean result is
	''' passed back from LoadFromSql unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		' Loads every row with no filter.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	
	End Function
	
	''' <summary>
	''' Overridable, so a derived entity can replace the key lookup. The integer key is bound as a
	''' parameter rather than written into the SQL text, and the result is whatever LoadFromSql
	''' reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_RatFer As Integer) As Boolean
		
		Dim parms As ListDictionary = New ListDictionary()
		Dim wpPK As String = ""
		' Parameters.Num_RatFer builds a new parameter object on each read. This one therefore
		' belongs to parms alone and is not shared with any command built later by this entity.
		parms.Add(Parameters.Num_RatFer, Num_RatFer)
		
		' parms holds only Num_RatFer. The text built from it goes in front of the SELECT, and the
		' same dictionary is passed to LoadFromSql so the value is bound there.
		Dim SQLCmd As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)		
		' At this point wpPk is still the empty string, so the text ends in "WHERE ". The key
		' condition is added only in the return statement below. Moving the assignment of wpPk
		' above this line would put the condition in twice.
		SQLCmd = SQLCmd + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wpPk
		
		wpPk = Me.GetWherePrimaryKey()
		
		' SQLCmd ends in "WHERE ", so appending the key condition here completes the statement.
		Return MyBase.LoadFromSql(SQLCmd + wpPk, parms)
	End Function
	
	
	#Region "Where Clause"
	
    ''' <summary>
    ''' Builds WHERE conditions on the entity's Query. Each column property creates one parameter
    ''' and reuses it. TearOff makes a new parameter on every read, which allows two conditions on
    ''' one column, such as a lower and an upper bound.
    ''' </summary>
    <ComVisible(False)> _
    Public Class WhereClause

        ''' <summary>
        ''' The clause keeps the entity, not its Query, and reads entity.Query on every access.
        ''' Conditions therefore land in whatever Query the entity holds at that moment.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' The tear-off object holds only a reference back to this clause, so one instance can be
		''' reused. Its properties, not the object itself, create a new parameter on each read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Hidden from COM. Its properties are the only place in this file where WhereParameter
		''' objects are created, and the cached properties of WhereClause get theirs through it.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
		
	
			Public ReadOnly Property Num_RatFer() As WhereParameter
				Get
					' Every read of this property registers another parameter with the query, so
					' reading it twice adds two conditions.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_RatFer, Parameters.Num_RatFer, WhereParameter.Operand.Equal)
					' The condition is registered under QuerySource before it is returned, so it
					' is part of the query even if the caller discards the returned object. Equal
					' is the operand given at creation.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_RatFer() As WhereParameter
				Get
					' Same pattern as Num_RatFer. The parameter is SmallInt, matching the Short
					' type of the Empresa_RatFer property.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_RatFer, Parameters.Empresa_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_RatFer() As WhereParameter
				Get
					' The parameter is VarChar with length 5, the size declared in
					' Parameters.Obra_RatFer, so the compared value is bound with that size.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_RatFer, Parameters.Obra_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_RatFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_RatFer, Parameters.NumCapRH_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFer_RatFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumFer_RatFer, Parameters.NumFer_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAq_RatFer() As WhereParameter
				Get
					' Bound as DateTime. An equality test compares the full date and time, so a
					' value that differs only in the time of day does not match.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAnoAq_RatFer, Parameters.DataAnoAq_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoProcesso_RatFer() As WhereParameter
				Get
					' Bound as Bit, so the value compared against this column is a Boolean.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoProcesso_RatFer, Parameters.TipoProcesso_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_RatFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_RatFer, Parameters.NumProc_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorProcesso_RatFer() As WhereParameter
				Get
					' This parameter comes from the precision-and-scale overload, as
					' ValorTribIrrf_RatFer and Porcentual_RatFer do. The other columns use the
					' SqlDbType overload.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorProcesso_RatFer, Parameters.ValorProcesso_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porcentual_RatFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Porcentual_RatFer, Parameters.Porcentual_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrevistaPgto_RatFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPrevistaPgto_RatFer, Parameters.DataPrevistaPgto_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_RatFer() As WhereParameter
				Get
					' DataPgto_RatFer can be NULL in the table (AddNew writes NULL for it). An
					' Equal condition never matches a NULL column in SQL, so rows without a
					' payment date fall outside this condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataPgto_RatFer, Parameters.DataPgto_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChequeNominal_RatFer() As WhereParameter
				Get
					' VarChar of length 150, the widest text parameter in this entity.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ChequeNominal_RatFer, Parameters.ChequeNominal_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_RatFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodTv_RatFer, Parameters.CodTv_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribIrrf_RatFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorTribIrrf_RatFer, Parameters.ValorTribIrrf_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesFav_RatFer() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPesFav_RatFer, Parameters.CodPesFav_RatFer, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference set once in the constructor. Every property reaches the entity's
			''' Query and QuerySource through it.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Created on first read and then reused, so repeated reads refer to one condition.
		''' </summary>
		Public ReadOnly Property Num_RatFer() As WhereParameter 
			Get
				If _Num_RatFer_W Is Nothing Then
					' The first read goes through TearOff and so also registers the condition with
					' the query. Later reads return the stored object and add nothing.
					_Num_RatFer_W = TearOff.Num_RatFer
				End If
				Return _Num_RatFer_W
			End Get
		End Property

		Public ReadOnly Property Empresa_RatFer() As WhereParameter 
			Get
				If _Empresa_RatFer_W Is Nothing Then
					' Same caching as Num_RatFer. Reading Where.Empresa_RatFer three times
					' registers one condition, while reading Where.TearOff.Empresa_RatFer three
					' times registers three.
					_Empresa_RatFer_W = TearOff.Empresa_RatFer
				End If
				Return _Empresa_RatFer_W
			End Get
		End Property

		Public ReadOnly Property Obra_RatFer() As WhereParameter 
			Get
				If _Obra_RatFer_W Is Nothing Then
					_Obra_RatFer_W = TearOff.Obra_RatFer
				End If
				Return _Obra_RatFer_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_RatFer() As WhereParameter 
			Get
				If _NumCapRH_RatFer_W Is Nothing Then
					_NumCapRH_RatFer_W = TearOff.NumCapRH_RatFer
				End If
				Return _NumCapRH_RatFer_W
			End Get
		End Property

		Public ReadOnly Property NumFer_RatFer() As WhereParameter 
			Get
				If _NumFer_RatFer_W Is Nothing Then
					_NumFer_RatFer_W = TearOff.NumFer_RatFer
				End If
				Return _NumFer_RatFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_RatFer() As WhereParameter 
			Get
				If _DataAnoAq_RatFer_W Is Nothing Then
					_DataAnoAq_RatFer_W = TearOff.DataAnoAq_RatFer
				End If
				Return _DataAnoAq_RatFer_W
			End Get
		End Property

		Public ReadOnly Property TipoProcesso_RatFer() As WhereParameter 
			Get
				If _TipoProcesso_RatFer_W Is Nothing Then
					_TipoProcesso_RatFer_W = TearOff.TipoProcesso_RatFer
				End If
				Return _TipoProcesso_RatFer_W
			End Get
		End Property

		Public ReadOnly Property NumProc_RatFer() As WhereParameter 
			Get
				If _NumProc_RatFer_W Is Nothing Then
					_NumProc_RatFer_W = TearOff.NumProc_RatFer
				End If
				Return _NumProc_RatFer_W
			End Get
		End Property

		Public ReadOnly Property ValorProcesso_RatFer() As WhereParameter 
			Get
				If _ValorProcesso_RatFer_W Is Nothing Then
					_ValorProcesso_RatFer_W = TearOff.ValorProcesso_RatFer
				End If
				Return _ValorProcesso_RatFer_W
			End Get
		End Property

		Public ReadOnly Property Porcentual_RatFer() As WhereParameter 
			Get
				If _Porcentual_RatFer_W Is Nothing Then
					_Porcentual_RatFer_W = TearOff.Porcentual_RatFer
				End If
				Return _Porcentual_RatFer_W
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_RatFer() As WhereParameter 
			Get
				If _DataPrevistaPgto_RatFer_W Is Nothing Then
					_DataPrevistaPgto_RatFer_W = TearOff.DataPrevistaPgto_RatFer
				End If
				Return _DataPrevistaPgto_RatFer_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_RatFer() As WhereParameter 
			Get
				If _DataPgto_RatFer_W Is Nothing Then
					_DataPgto_RatFer_W = TearOff.DataPgto_RatFer
				End If
				Return _DataPgto_RatFer_W
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_RatFer() As WhereParameter 
			Get
				If _ChequeNominal_RatFer_W Is Nothing Then
					_ChequeNominal_RatFer_W = TearOff.ChequeNominal_RatFer
				End If
				Return _ChequeNominal_RatFer_W
			End Get
		End Property

		Public ReadOnly Property CodTv_RatFer() As WhereParameter 
			Get
				If _CodTv_RatFer_W Is Nothing Then
					_CodTv_RatFer_W = TearOff.CodTv_RatFer
				End If
				Return _CodTv_RatFer_W
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrf_RatFer() As WhereParameter 
			Get
				If _ValorTribIrrf_RatFer_W Is Nothing Then
					_ValorTribIrrf_RatFer_W = TearOff.ValorTribIrrf_RatFer
				End If
				Return _ValorTribIrrf_RatFer_W
			End Get
		End Property

		Public ReadOnly Property CodPesFav_RatFer() As WhereParameter 
			Get
				If _CodPesFav_RatFer_W Is Nothing Then
					_CodPesFav_RatFer_W = TearOff.CodPesFav_RatFer
				End If
				Return _CodPesFav_RatFer_W
			End Get
		End Property

		''' <summary>
		''' There is one slot per column, sixteen in all. Nothing means that no condition has been
		''' created through the cached property. WhereClauseReset returns every slot to Nothing.
		''' </summary>
		Private _Num_RatFer_W As WhereParameter = Nothing
		Private _Empresa_RatFer_W As WhereParameter = Nothing
		Private _Obra_RatFer_W As WhereParameter = Nothing
		Private _NumCapRH_RatFer_W As WhereParameter = Nothing
		Private _NumFer_RatFer_W As WhereParameter = Nothing
		Private _DataAnoAq_RatFer_W As WhereParameter = Nothing
		Private _TipoProcesso_RatFer_W As WhereParameter = Nothing
		Private _NumProc_RatFer_W As WhereParameter = Nothing
		Private _ValorProcesso_RatFer_W As WhereParameter = Nothing
		Private _Porcentual_RatFer_W As WhereParameter = Nothing
		Private _DataPrevistaPgto_RatFer_W As WhereParameter = Nothing
		Private _DataPgto_RatFer_W As WhereParameter = Nothing
		Private _ChequeNominal_RatFer_W As WhereParameter = Nothing
		Private _CodTv_RatFer_W As WhereParameter = Nothing
		Private _ValorTribIrrf_RatFer_W As WhereParameter = Nothing
		Private _CodPesFav_RatFer_W As WhereParameter = Nothing


		''' <summary>
		''' Clears the cached parameters and flushes the query's list together. Flushing alone would
		''' leave cached parameters that are no longer registered. Clearing the cache alone would
		''' leave the old conditions in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			' Each slot is cleared so that the next read of its property creates and registers a
			' new condition, instead of returning one the flush below removes from the query.
			_Num_RatFer_W = Nothing
			_Empresa_RatFer_W = Nothing
			_Obra_RatFer_W = Nothing
			_NumCapRH_RatFer_W = Nothing
			_NumFer_RatFer_W = Nothing
			_DataAnoAq_RatFer_W = Nothing
			_TipoProcesso_RatFer_W = Nothing
			_NumProc_RatFer_W = Nothing
			_ValorProcesso_RatFer_W = Nothing
			_Porcentual_RatFer_W = Nothing
			_DataPrevistaPgto_RatFer_W = Nothing
			_DataPgto_RatFer_W = Nothing
			_ChequeNominal_RatFer_W = Nothing
			_CodTv_RatFer_W = Nothing
			_ValorTribIrrf_RatFer_W = Nothing
			_CodPesFav_RatFer_W = Nothing
			' Conditions added only through TearOff have no slot here, so this flush is the only
			' thing that drops them from the query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The owning entity, used for Query and QuerySource. It is never replaced after
		''' construction.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Created lazily by the TearOff property and kept for the life of the clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' One clause per entity, created on first use and kept for the entity's lifetime.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            ' Nothing in this class replaces or resets the clause when rows are loaded, so its
            ' conditions stay until WhereClauseReset is called.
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
    ''' Follows the WhereClause pattern for aggregate parameters: each column property caches one
    ''' parameter, and TearOff adds a new one on every read.
    ''' </summary>
    <ComVisible(False)> _
    Public Class AggregateClause

        ''' <summary>
        ''' Like WhereClause, it keeps the entity and reads its Query on each access instead of
        ''' storing the Query.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off holds only this clause, so a single instance is enough however
					' many aggregates are added through it.
					_tearOff = new TearOffAggregateParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
		
			Public ReadOnly Property Num_RatFer() As AggregateParameter
				Get
					' Every read registers another aggregate parameter with the query.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_RatFer, Parameters.Num_RatFer)
					' The aggregate is registered without a table name, unlike the WHERE
					' tear-offs, which pass QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Empresa_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_RatFer, Parameters.Empresa_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_RatFer, Parameters.Obra_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_RatFer, Parameters.NumCapRH_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumFer_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumFer_RatFer, Parameters.NumFer_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAnoAq_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAnoAq_RatFer, Parameters.DataAnoAq_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoProcesso_RatFer() As AggregateParameter
				Get
					' Same pattern as the other aggregate tear-offs. Each read adds a new
					' AggregateParameter, so two reads give two aggregates over the Bit column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoProcesso_RatFer, Parameters.TipoProcesso_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProc_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_RatFer, Parameters.NumProc_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorProcesso_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorProcesso_RatFer, Parameters.ValorProcesso_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Porcentual_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Porcentual_RatFer, Parameters.Porcentual_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPrevistaPgto_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPrevistaPgto_RatFer, Parameters.DataPrevistaPgto_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataPgto_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataPgto_RatFer, Parameters.DataPgto_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ChequeNominal_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ChequeNominal_RatFer, Parameters.ChequeNominal_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodTv_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodTv_RatFer, Parameters.CodTv_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorTribIrrf_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorTribIrrf_RatFer, Parameters.ValorTribIrrf_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodPesFav_RatFer() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPesFav_RatFer, Parameters.CodPesFav_RatFer)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			''' <summary>
			''' Back-reference to the owning aggregate clause, used only to reach its entity's
			''' Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property Num_RatFer() As AggregateParameter 
			Get
				If _Num_RatFer_W Is Nothing Then
					' The first read registers the aggregate through TearOff. Later reads return
					' the same object without adding another.
					_Num_RatFer_W = TearOff.Num_RatFer
				End If
				Return _Num_RatFer_W
			End Get
		End Property

		Public ReadOnly Property Empresa_RatFer() As AggregateParameter 
			Get
				If _Empresa_RatFer_W Is Nothing Then
					_Empresa_RatFer_W = TearOff.Empresa_RatFer
				End If
				Return _Empresa_RatFer_W
			End Get
		End Property

		Public ReadOnly Property Obra_RatFer() As AggregateParameter 
			Get
				If _Obra_RatFer_W Is Nothing Then
					_Obra_RatFer_W = TearOff.Obra_RatFer
				End If
				Return _Obra_RatFer_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_RatFer() As AggregateParameter 
			Get
				If _NumCapRH_RatFer_W Is Nothing Then
					_NumCapRH_RatFer_W = TearOff.NumCapRH_RatFer
				End If
				Return _NumCapRH_RatFer_W
			End Get
		End Property

		Public ReadOnly Property NumFer_RatFer() As AggregateParameter 
			Get
				If _NumFer_RatFer_W Is Nothing Then
					_NumFer_RatFer_W = TearOff.NumFer_RatFer
				End If
				Return _NumFer_RatFer_W
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_RatFer() As AggregateParameter 
			Get
				If _DataAnoAq_RatFer_W Is Nothing Then
					_DataAnoAq_RatFer_W = TearOff.DataAnoAq_RatFer
				End If
				Return _DataAnoAq_RatFer_W
			End Get
		End Property

		Public ReadOnly Property TipoProcesso_RatFer() As AggregateParameter 
			Get
				If _TipoProcesso_RatFer_W Is Nothing Then
					_TipoProcesso_RatFer_W = TearOff.TipoProcesso_RatFer
				End If
				Return _TipoProcesso_RatFer_W
			End Get
		End Property

		Public ReadOnly Property NumProc_RatFer() As AggregateParameter 
			Get
				If _NumProc_RatFer_W Is Nothing Then
					_NumProc_RatFer_W = TearOff.NumProc_RatFer
				End If
				Return _NumProc_RatFer_W
			End Get
		End Property

		Public ReadOnly Property ValorProcesso_RatFer() As AggregateParameter 
			Get
				If _ValorProcesso_RatFer_W Is Nothing Then
					_ValorProcesso_RatFer_W = TearOff.ValorProcesso_RatFer
				End If
				Return _ValorProcesso_RatFer_W
			End Get
		End Property

		Public ReadOnly Property Porcentual_RatFer() As AggregateParameter 
			Get
				If _Porcentual_RatFer_W Is Nothing Then
					_Porcentual_RatFer_W = TearOff.Porcentual_RatFer
				End If
				Return _Porcentual_RatFer_W
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_RatFer() As AggregateParameter 
			Get
				If _DataPrevistaPgto_RatFer_W Is Nothing Then
					_DataPrevistaPgto_RatFer_W = TearOff.DataPrevistaPgto_RatFer
				End If
				Return _DataPrevistaPgto_RatFer_W
			End Get
		End Property

		Public ReadOnly Property DataPgto_RatFer() As AggregateParameter 
			Get
				If _DataPgto_RatFer_W Is Nothing Then
					_DataPgto_RatFer_W = TearOff.DataPgto_RatFer
				End If
				Return _DataPgto_RatFer_W
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_RatFer() As AggregateParameter 
			Get
				If _ChequeNominal_RatFer_W Is Nothing Then
					_ChequeNominal_RatFer_W = TearOff.ChequeNominal_RatFer
				End If
				Return _ChequeNominal_RatFer_W
			End Get
		End Property

		Public ReadOnly Property CodTv_RatFer() As AggregateParameter 
			Get
				If _CodTv_RatFer_W Is Nothing Then
					_CodTv_RatFer_W = TearOff.CodTv_RatFer
				End If
				Return _CodTv_RatFer_W
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrf_RatFer() As AggregateParameter 
			Get
				If _ValorTribIrrf_RatFer_W Is Nothing Then
					_ValorTribIrrf_RatFer_W = TearOff.ValorTribIrrf_RatFer
				End If
				Return _ValorTribIrrf_RatFer_W
			End Get
		End Property

		Public ReadOnly Property CodPesFav_RatFer() As AggregateParameter 
			Get
				If _CodPesFav_RatFer_W Is Nothing Then
					_CodPesFav_RatFer_W = TearOff.CodPesFav_RatFer
				End If
				Return _CodPesFav_RatFer_W
			End Get
		End Property

		''' <summary>
		''' Cache slots of the aggregate clause. They have the same names as the WHERE slots but
		''' belong to a different class and hold AggregateParameter objects, so resetting one clause
		''' leaves the other untouched.
		''' </summary>
		Private _Num_RatFer_W As AggregateParameter = Nothing
		Private _Empresa_RatFer_W As AggregateParameter = Nothing
		Private _Obra_RatFer_W As AggregateParameter = Nothing
		Private _NumCapRH_RatFer_W As AggregateParameter = Nothing
		Private _NumFer_RatFer_W As AggregateParameter = Nothing
		Private _DataAnoAq_RatFer_W As AggregateParameter = Nothing
		Private _TipoProcesso_RatFer_W As AggregateParameter = Nothing
		Private _NumProc_RatFer_W As AggregateParameter = Nothing
		Private _ValorProcesso_RatFer_W As AggregateParameter = Nothing
		Private _Porcentual_RatFer_W As AggregateParameter = Nothing
		Private _DataPrevistaPgto_RatFer_W As AggregateParameter = Nothing
		Private _DataPgto_RatFer_W As AggregateParameter = Nothing
		Private _ChequeNominal_RatFer_W As AggregateParameter = Nothing
		Private _CodTv_RatFer_W As AggregateParameter = Nothing
		Private _ValorTribIrrf_RatFer_W As AggregateParameter = Nothing
		Private _CodPesFav_RatFer_W As AggregateParameter = Nothing


		''' <summary>
		''' Like WhereClauseReset, clears the cache and flushes the query's aggregate list together,
		''' so no cached parameter outlives its registration.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_RatFer_W = Nothing
		_Empresa_RatFer_W = Nothing
		_Obra_RatFer_W = Nothing
		_NumCapRH_RatFer_W = Nothing
		_NumFer_RatFer_W = Nothing
		_DataAnoAq_RatFer_W = Nothing
		_TipoProcesso_RatFer_W = Nothing
		_NumProc_RatFer_W = Nothing
		_ValorProcesso_RatFer_W = Nothing
		_Porcentual_RatFer_W = Nothing
		_DataPrevistaPgto_RatFer_W = Nothing
		_DataPgto_RatFer_W = Nothing
		_ChequeNominal_RatFer_W = Nothing
		_CodTv_RatFer_W = Nothing
		_ValorTribIrrf_RatFer_W = Nothing
		_CodPesFav_RatFer_W = Nothing
			' Aggregates added only through TearOff have no slot here, and this flush is what
			' removes them from the query.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' One aggregate clause per entity, created on first use.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Created with Me, so it registers on the same entity's Query that the Where clause
            ' uses. Both kinds of parameters are added to that one Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
	
            Return _aggregateClause
        End Get
    End Property
	
    Private _aggregateClause As AggregateClause = Nothing
    #End Region	
	
	''' <summary>
	''' Builds a new command on each call, with its own parameter objects from CreateParameters. Two
	''' inserts therefore share no parameter state.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		' CommandClass is the creatable interop class behind the Command interface. No connection
		' is set on the command here.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

		' The two builders grow in step. One gets a bracketed column name and the other a "?"
		' marker for every parameter that passes the key test below.
		Dim strDeclaracaoParametro As StringBuilder = New StringBuilder
		Dim strValor As StringBuilder = New StringBuilder

		' adCmdText tells ADO to treat CommandText as SQL text rather than as a table or stored
		' procedure name.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		' The loop below and the markers in the statement both depend on the fixed order set by
		' CreateParameters.
		CreateParameters(cmd)

		' CreateParameters appends sixteen parameters and fifteen pass the key test. Both lists
		' end with fifteen entries, and the finished statement has sixteen markers, one for each
		' parameter.
		For Each objParameter As UAUADODB.Parameter In cmd.Parameters
				' The identity column stays out of the column list because the database assigns
				' it. Every other parameter becomes a bracketed column named after the parameter
				' with "@" removed; for example, "@Obra_RatFer" gives [Obra_RatFer].
				If (objParameter.Name <> Parameters.Num_RatFer.Name) Then
					strDeclaracaoParametro.Append("[")
					' Removing "@" relies on each parameter name being the column name with that
					' prefix. A parameter named any other way would produce a column that does not
					' exist.
					strDeclaracaoParametro.Append(objParameter.Name.Replace("@", ""))
					strDeclaracaoParametro.Append("],")
					' ADO markers are positional, so the n-th "?" in this list binds the n-th
					' parameter in the collection, counting from Empresa_RatFer.
					strValor.Append("?,")
				End If
		Next	

		Dim colunaParametro As UAUADODB.Parameter = New UAUADODB.ParameterClass()

		' The key is marked as output so that the identity assigned by SELECT ? = SCOPE_IDENTITY()
		' comes back in this parameter. SCOPE_IDENTITY returns the identity made in the same
		' scope, so identities created by triggers on other tables do not replace it.
		cmd.Parameters(Parameters.Num_RatFer.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput

    	' Parameters bind to the "?" markers by position. The VALUES list has one marker for each
    	' parameter except Num_RatFer, and the marker after SCOPE_IDENTITY() takes Num_RatFer,
    	' which CreateParameters appends last. With the fifteen data columns the text reads INSERT
    	' INTO [RateioFerias] ([Empresa_RatFer],...,[CodPesFav_RatFer]) VALUES (?,...,?)  SELECT ?
    	' = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the trailing comma of each list, so at
    	' least one column must be listed; an empty builder would ask for a length of -1.
    	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, strDeclaracaoParametro.ToString(0, strDeclaracaoParametro.Length - 1), strValor.ToString(0, strValor.Length - 1), "?" })

		Return cmd

	End Function
	
	''' <summary>
	''' Uses the same parameter set and order as the insert, with Num_RatFer included and last.
	''' GetSQLUpdate builds the text from that collection, so the order set in CreateParameters
	''' applies here too.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		' A new command is built per call, as for the insert. Because Parameters builds fresh
		' objects, the output direction set on the insert's key parameter does not carry over
		' here.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		' The text is produced by the base class from the collection, so all sixteen parameters
		' must already be in place before this call.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd
	
	End Function	
	
	''' <summary>
	''' Only the key parameter is appended, so the delete binds just Num_RatFer. The declaration
	''' text is written first and the DELETE statement follows it.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strWhere As StringBuilder = new StringBuilder

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		' Text command, like the insert. Here the key parameter is the only member of the
		' collection.
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		' The single parameter here matches the single column that GetPrimaryKeyFields returns.
		cmd.Parameters.Append(Parameters.Num_RatFer)
    	' The declaration text is generated from the same collection that is sent, so it covers
    	' exactly the key parameter. The same helper takes a dictionary in LoadByPrimaryKey, and
    	' in both places its text comes before the statement.
    	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The table name is bracketed as in the insert. The key condition text comes from the base
		' class.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

    	Return cmd
	End Function

	''' <summary>
	''' The order here is the binding order for the insert and update commands. Num_RatFer must stay
	''' last, because the insert leaves it out of the column list and binds it to the final marker.
	''' A new column needs its parameter added before Num_RatFer.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
	
		' Empresa_RatFer is appended first, so it becomes the first column and the first marker of
		' the insert.
		cmd.Parameters.Append(Parameters.Empresa_RatFer)
		
		cmd.Parameters.Append(Parameters.Obra_RatFer)
		
		cmd.Parameters.Append(Parameters.NumCapRH_RatFer)
		
		cmd.Parameters.Append(Parameters.NumFer_RatFer)
		
		cmd.Parameters.Append(Parameters.DataAnoAq_RatFer)
		
		cmd.Parameters.Append(Parameters.TipoProcesso_RatFer)
		
		cmd.Parameters.Append(Parameters.NumProc_RatFer)
		
		cmd.Parameters.Append(Parameters.ValorProcesso_RatFer)
		
		' Porcentual_RatFer sits between the two 18,6 doubles in the binding order. Moving any
		' line here moves its marker in the insert as well.
		cmd.Parameters.Append(Parameters.Porcentual_RatFer)
		
		cmd.Parameters.Append(Parameters.DataPrevistaPgto_RatFer)
		
		cmd.Parameters.Append(Parameters.DataPgto_RatFer)
		
		cmd.Parameters.Append(Parameters.ChequeNominal_RatFer)
		
		cmd.Parameters.Append(Parameters.CodTv_RatFer)
		
		cmd.Parameters.Append(Parameters.ValorTribIrrf_RatFer)
		
		cmd.Parameters.Append(Parameters.CodPesFav_RatFer)
		
		' Because this parameter is last, the insert's final "?" after SCOPE_IDENTITY() lines up
		' with it once the fifteen VALUES markers are used.
		cmd.Parameters.Append(Parameters.Num_RatFer)
	
	End Sub
	
	''' <summary>
	''' The key is the single identity column, the same one GetIdentityField names.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A new array is built on each call, so a caller that changes it does not affect later
		' calls. The single key column is the identity column.
		Return New String() {ColumnNames.Num_RatFer}
	End Function

	Protected Overrides Function GetIdentityField() As String
		' This is a literal rather than ColumnNames.Num_RatFer, and the two must name the same
		' column.
		Return "Num_RatFer"
	End Function
		
	#Region "OLD METHODS FOR BACKWARD COMPATIBILITY"
	
	''' <summary>
	''' Moves the cursor by stepping from the first row, so the cost grows with Index. If Index is
	''' at or beyond RowCount, the loop takes RowCount - 1 steps and ends on the last row. If Index
	''' is zero or negative, the cursor stays on the first row. With RowCount 3, Index 2 lands on
	''' the third row and Index 5 ends on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' Comparing with RowCount before stepping keeps MoveNext from running past the last row.
		If Index >= Me.RowCount Then
			Dim contador As Integer
			Me.Rewind()
			' With RowCount 0, Index 0 takes this branch and the range 0 To -2 is empty, so only
			' Rewind runs.
			For contador = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next 
		Else
			If Index > 0 Then
				Me.Rewind()
				' Each step starts from the first row. Index 1 makes one MoveNext and lands on the
				' second row, and Index 2 makes two.
				For contador As Integer = 0 To Index - 1
					Me.MoveNext()
				Next 
			Else
				Me.Rewind()
			End If
		End If
	End Sub
	
	#End Region	
	
	#Region "Helper Methods"
	
	''' <summary>
	''' The single validation entry point. AddNew, Insert and Alter call it before any row or
	''' command is touched.
	''' </summary>
	Private Sub ValidaDados(ByVal objRateioFeriasInfo As RateioFeriasInfo)
		' The Try only rethrows. Any exception from the check reaches the caller of AddNew, Insert
		' or Alter unchanged.
		Try
			ValidaDadosNotNull(objRateioFeriasInfo)
		Catch ex As Exception
			' Throw with no operand rethrows the same exception with its stack trace, so callers
			' see the exception raised by ValidaDadosNotNull.
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Num_RatFer As Integer)
	End Sub
	
	''' <summary>
	''' Checks only the two required dates of the transfer object. The other columns, including
	''' DataPgto_RatFer, are not checked here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objRateioFeriasInfo As RateioFeriasInfo)
		' Both dates are checked before anything is thrown, so one exception lists every missing
		' field. Each name is followed by a comma, for example
		' "DataAnoAq_RatFer,DataPrevistaPgto_RatFer,".
		Dim strCamposInvalidos As String = ""
		Try
			' A date equal to the value CDate makes of the midnight literal counts as not filled.
			' Only an exact match fails; any other date or time passes.
			If Date.Compare(objRateioFeriasInfo.DataAnoAq_RatFer, CDate("#12:00:00 AM#")) = 0 Then
				strCamposInvalidos += "DataAnoAq_RatFer,"
			End If
			If Date.Compare(objRateioFeriasInfo.DataPrevistaPgto_RatFer, CDate("#12:00:00 AM#")) = 0 Then
				strCamposInvalidos += "DataPrevistaPgto_RatFer,"
			End If
			' The list keeps its trailing comma. Only a non-empty list throws, so a record with
			' both dates set passes without a sound.
			If strCamposInvalidos <> "" Then
				' The first argument is an empty string and the accumulated field list is the
				' second.
				Throw New ExceptionValoresInvalidos("", strCamposInvalidos)
			End If
		Catch ex As Exception
			' The exception is rethrown as it is, as in the other wrappers, so the exception type
			' from the check is preserved.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validation runs first, so invalid input neither moves the cursor nor adds a row. When rows
	''' are loaded, FindByPrimaryKey looks for the info object's key. A matching row is overwritten
	''' in place; if none matches, a new row is added. When no rows are loaded, a new row is always
	''' added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objRateioFeriasInfo As RateioFeriasInfo)
		Try
			ValidaDados(objRateioFeriasInfo)
			' FindByPrimaryKey searches the loaded rows, so it is called only when some are
			' loaded.
			If MyBase.RowCount <> 0 Then
				' The key searched for is the info object's Num_RatFer. AddNew never writes that
				' key into the row itself.
				MyBase.FindByPrimaryKey(objRateioFeriasInfo)
				' EOF after the search means no row matched, so a new row is added. Otherwise the
				' found row stays current and is overwritten below.
				If CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			
			' Num_RatFer is never copied, so the identity is left to the database. Columns that
			' the info object marks as null are written as NULL; the others are copied unchanged.
			If objRateioFeriasInfo.IsColumnNull(objRateioFeriasInfo.ColumnNames().Empresa_RatFer) Then
				' The column names come from the info object's ColumnNames, so they must match
				' this entity's names for SetColumnNull to find the column.
				MyBase.SetColumnNull(objRateioFeriasInfo.ColumnNames().Empresa_RatFer)
			Else
				Me.Empresa_RatFer = objRateioFeriasInfo.Empresa_RatFer
			End If
			If objRateioFeriasInfo.IsColumnNull(objRateioFeriasInfo.ColumnNames().Obra_RatFer) Then
				' The same null rule as Empresa_RatFer: a null on the info side becomes NULL in
				' the row, so s_Obra_RatFer then reads as an empty string.
				MyBase.SetColumnNull(objRateioFeriasInfo.ColumnNames().Obra_RatFer)
			Else
				Me.Obra_RatFer = objRateioFeriasInfo.Obra_RatFer
			End If
			' These columns are copied without a null check. The two dates among them have already
			' passed the required-date check.
			Me.NumCapRH_RatFer = objRateioFeriasInfo.NumCapRH_RatFer
			Me.NumFer_RatFer = objRateioFeriasInfo.NumFer_RatFer
			Me.DataAnoAq_RatFer = objRateioFeriasInfo.DataAnoAq_RatFer
			Me.TipoProcesso_RatFer = objRateioFeriasInfo.TipoProcesso_RatFer
			If objRateioFeriasInfo.IsColumnNull(objRateioFeriasInfo.ColumnNames().NumProc_RatFer) Then
				MyBase.SetColumnNull(objRateioFeriasInfo.ColumnNames().NumProc_RatFer)
			Else
				Me.NumProc_RatFer = objRateioFeriasInfo.NumProc_RatFer
			End If
			' As in the block above, ValorProcesso_RatFer, Porcentual_RatFer and
			' DataPrevistaPgto_RatFer are copied whatever IsColumnNull would report for them.
			Me.ValorProcesso_RatFer = objRateioFeriasInfo.ValorProcesso_RatFer
			Me.Porcentual_RatFer = objRateioFeriasInfo.Porcentual_RatFer
			Me.DataPrevistaPgto_RatFer = objRateioFeriasInfo.DataPrevistaPgto_RatFer
			' DataPgto_RatFer is optional, unlike the two checked dates, so a null on the info
			' side becomes NULL here rather than a default date.
			If objRateioFeriasInfo.IsColumnNull(objRateioFeriasInfo.ColumnNames().DataPgto_RatFer) Then
				MyBase.SetColumnNull(objRateioFeriasInfo.ColumnNames().DataPgto_RatFer)
			Else
				Me.DataPgto_RatFer = objRateioFeriasInfo.DataPgto_RatFer
			End If
			If objRateioFeriasInfo.IsColumnNull(objRateioFeriasInfo.ColumnNames().ChequeNominal_RatFer) Then
				MyBase.SetColumnNull(objRateioFeriasInfo.ColumnNames().ChequeNominal_RatFer)
			Else
				Me.ChequeNominal_RatFer = objRateioFeriasInfo.ChequeNominal_RatFer
			End If
			If objRateioFeriasInfo.IsColumnNull(objRateioFeriasInfo.ColumnNames().CodTv_RatFer) Then
				MyBase.SetColumnNull(objRateioFeriasInfo.ColumnNames().CodTv_RatFer)
			Else
				Me.CodTv_RatFer = objRateioFeriasInfo.CodTv_RatFer
			End If
			If objRateioFeriasInfo.IsColumnNull(objRateioFeriasInfo.ColumnNames().ValorTribIrrf_RatFer) Then
				MyBase.SetColumnNull(objRateioFeriasInfo.ColumnNames().ValorTribIrrf_RatFer)
			Else
				Me.ValorTribIrrf_RatFer = objRateioFeriasInfo.ValorTribIrrf_RatFer
			End If
			If objRateioFeriasInfo.IsColumnNull(objRateioFeriasInfo.ColumnNames().CodPesFav_RatFer) Then
				MyBase.SetColumnNull(objRateioFeriasInfo.ColumnNames().CodPesFav_RatFer)
			Else
				Me.CodPesFav_RatFer = objRateioFeriasInfo.CodPesFav_RatFer
			End If
		Catch ex As Exception
			' Validation failures and recordset errors both reach the caller unchanged. Any fields
			' already set on a newly added row stay set.
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Returns the info object's Num_RatFer as it stands after MyBase.Insert. The insert command
	''' carries the new identity back in its output parameter.
	''' </summary>
	Public Overloads Function Insert(ByVal objRateioFeriasInfo As RateioFeriasInfo) As Integer
		Try
			' Validation runs before the base insert, so a missing required date throws before any
			' command is built or sent.
			ValidaDados(objRateioFeriasInfo)
			MyBase.Insert(objRateioFeriasInfo)
			Return objRateioFeriasInfo.Num_RatFer
		Catch ex As Exception
			Throw
		End Try
	End Function
	
	Public Overloads Sub Alter(ByVal objRateioFeriasInfo As RateioFeriasInfo)
		Try
			' Runs the same required-date check as Insert before the base update.
			ValidaDados(objRateioFeriasInfo)
			' The base update is reached only when validation passes. A failing check leaves the
			' database untouched.
			MyBase.Alter(objRateioFeriasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Sets only the key on the info object, because the delete command binds nothing else.
	''' </summary>
	Public Overloads Sub Delete(ByVal Num_RatFer As Integer)
		Try
			ValidaDELETE(Num_RatFer)
			' Only the key is set and the dates keep their defaults. No required-date check runs
			' on this path, since it calls ValidaDELETE and not ValidaDados.
			Dim objRateioFeriasInfo As RateioFeriasInfo = New RateioFeriasInfo()
			objRateioFeriasInfo.Num_RatFer = Num_RatFer
			' This calls the info overload below, so the loaded row with this key is also removed
			' locally.
			Delete(objRateioFeriasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' After the database delete, the matching row in the loaded set is also removed so the local
	''' view agrees. Position and filter are saved before the search and restored after it. When no
	''' rows are loaded, the local step is skipped.
	''' </summary>
	Public Overloads Sub Delete(ByVal objRateioFeriasInfo As RateioFeriasInfo)
		Dim objRateioFerias As RateioFerias = New RateioFerias()
		Try
			ValidaDELETE(objRateioFeriasInfo.Num_RatFer)
			' The database delete runs first. If it throws, the loaded rows and the cursor are
			' left as they were.
			MyBase.Delete(objRateioFeriasInfo)
			If MyBase.RowCount <> 0 Then
				' Saved because FindByPrimaryKey moves the cursor.
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh info object carrying only the key is used, so the search matches on
				' Num_RatFer alone.
				Dim objChaveInfo As RateioFeriasInfo = New RateioFeriasInfo()
				objChaveInfo.Num_RatFer = objRateioFeriasInfo.Num_RatFer
				MyBase.FindByPrimaryKey(objChaveInfo)
				If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF Then
					' adAffectCurrent limits both the delete and the accept to the row just found.
					CType(Me.DefaultView, UAUADODB.RecordsetClass).Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' This runs whether or not a row was found, so the caller's position and filter
				' come back either way.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Public Function GetInfoData() As RateioFeriasInfo
		' A new info object is built on each call. The caller owns it, and changes made to it do
		' not reach the recordset.
		Dim objRateioFeriasInfo As RateioFeriasInfo = New RateioFeriasInfo()
		' The condition is false when the recordset is at BOF or EOF, that is, when it has no
		' current row. In that case the info object comes back with its defaults.
		If Not CType(Me.DefaultView, UAUADODB.RecordsetClass).EOF AndAlso Not CType(Me.DefaultView, UAUADODB.RecordsetClass).BOF Then
			' The key is copied without a null check, through the typed Integer property.
			objRateioFeriasInfo.Num_RatFer = Me.Num_RatFer
			' For a null column the info member keeps its default instead of being read through
			' the typed property.
			If Not MyBase.IsColumnNull("Empresa_RatFer") Then
				objRateioFeriasInfo.Empresa_RatFer = Me.Empresa_RatFer
			End If
			If Not MyBase.IsColumnNull("Obra_RatFer") Then
				objRateioFeriasInfo.Obra_RatFer = Me.Obra_RatFer
			End If
			' These columns are read without a null check.
			objRateioFeriasInfo.NumCapRH_RatFer = Me.NumCapRH_RatFer
			objRateioFeriasInfo.NumFer_RatFer = Me.NumFer_RatFer
			objRateioFeriasInfo.DataAnoAq_RatFer = Me.DataAnoAq_RatFer
			objRateioFeriasInfo.TipoProcesso_RatFer = Me.TipoProcesso_RatFer
			If Not MyBase.IsColumnNull("NumProc_RatFer") Then
				objRateioFeriasInfo.NumProc_RatFer = Me.NumProc_RatFer
			End If
			objRateioFeriasInfo.ValorProcesso_RatFer = Me.ValorProcesso_RatFer
			objRateioFeriasInfo.Porcentual_RatFer = Me.Porcentual_RatFer
			objRateioFeriasInfo.DataPrevistaPgto_RatFer = Me.DataPrevistaPgto_RatFer
			If Not MyBase.IsColumnNull("DataPgto_RatFer") Then
				objRateioFeriasInfo.DataPgto_RatFer = Me.DataPgto_RatFer
			End If
			If Not MyBase.IsColumnNull("ChequeNominal_RatFer") Then
				objRateioFeriasInfo.ChequeNominal_RatFer = Me.ChequeNominal_RatFer
			End If
			If Not MyBase.IsColumnNull("CodTv_RatFer") Then
				objRateioFeriasInfo.CodTv_RatFer = Me.CodTv_RatFer
			End If
			If Not MyBase.IsColumnNull("ValorTribIrrf_RatFer") Then
				objRateioFeriasInfo.ValorTribIrrf_RatFer = Me.ValorTribIrrf_RatFer
			End If
			If Not MyBase.IsColumnNull("CodPesFav_RatFer") Then
				objRateioFeriasInfo.CodPesFav_RatFer = Me.CodPesFav_RatFer
			End If
		End If
		Return objRateioFeriasInfo
	End Function
	
	#End Region	
	
    ''' <summary>
    ''' Created once and handed to the query on first read. Later reads return the same list, so
    ''' joins added through it stay attached to the query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' SetJoins runs only once, when the proxy is created. Joins added later reach the
                ' query through this same object.
                Me.Query.SetJoins(_joins)
            End If			
            
            Return _joins
        End Get
    End Property
	
    Private _joins As JoinsProxy = Nothing
	
	#Region "Where Clause"
    ''' <summary>
    ''' Wraps one JoinParameter. Conditions live in that JoinParameter, keyed by field name, so
    ''' asking twice for the same field returns the stored condition instead of adding another.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the one held in the proxy list, so conditions added here stay with
        ''' the join after this wrapper is dropped.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
	
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Built on the JoinParameter, not on this clause, so the tear-off reads and
					' writes the same JoinConditions dictionary as AddJoinCondition.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' VB identifiers are not case-sensitive, so columnName here is the ColumnName
			' parameter. The name goes straight to the JoinParameter.
			Me._joinparameter.AddResultColumnFromJoinedTable(columnName)
		End Sub 
		
		Public Sub ClearResultColumn()
			' Only the result columns are cleared. The join conditions and this clause's cached
			' conditions are left as they are.
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub 


		''' <summary>
		''' The dictionary and all sixteen cache slots are cleared together, so no cached condition
		''' refers to one the join no longer holds. Because the method is Protected, only derived
		''' classes can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()        
			Me._joinparameter.JoinConditions.Clear()
			Me._Num_RatFer_J = Nothing
			Me._Empresa_RatFer_J = Nothing
			Me._Obra_RatFer_J = Nothing
			Me._NumCapRH_RatFer_J = Nothing
			Me._NumFer_RatFer_J = Nothing
			Me._DataAnoAq_RatFer_J = Nothing
			Me._TipoProcesso_RatFer_J = Nothing
			Me._NumProc_RatFer_J = Nothing
			Me._ValorProcesso_RatFer_J = Nothing
			Me._Porcentual_RatFer_J = Nothing
			Me._DataPrevistaPgto_RatFer_J = Nothing
			Me._DataPgto_RatFer_J = Nothing
			Me._ChequeNominal_RatFer_J = Nothing
			Me._CodTv_RatFer_J = Nothing
			Me._ValorTribIrrf_RatFer_J = Nothing
			Me._CodPesFav_RatFer_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
		
			Dim jc As JoinCondition
			Dim fieldName As string
			if FromJoinClause Is Nothing Then
				' This bare key is the same one the tear-offs look up. AddJoinCondition(Nothing,
				' Parameters.Num_RatFer) and TearOff.Num_RatFer therefore return one shared
				' condition, whichever runs first.
				fieldName = ColumnParameter.Name.Replace("@", "")
			Else
				fieldName = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' An existing condition is returned as it is, so the Operand argument takes effect
			' only when the key is new.
			if Me._joinparameter.JoinConditions.ContainsKey(fieldName) Then
				jc = Me._joinparameter.JoinConditions(fieldName)
			Else 
				' The table name argument is Nothing here, while the tear-offs pass
				' "RateioFerias".
				jc = New JoinCondition(fieldName, ColumnParameter, "", Operand, False, Nothing, Nothing)            
				Me._joinparameter.AddJoinCondition(jc)
			End If	
		
			Return jc
		End Function

		Public ReadOnly Property Num_RatFer() As JoinCondition 
			Get
				If _Num_RatFer_J Is Nothing Then
					' The first read goes through TearOff, which itself finds or creates the
					' condition in the dictionary. The slot only saves that lookup on later reads.
					_Num_RatFer_J = TearOff.Num_RatFer
				End If
				Return _Num_RatFer_J
			End Get
		End Property

		Public ReadOnly Property Empresa_RatFer() As JoinCondition 
			Get
				If _Empresa_RatFer_J Is Nothing Then
					_Empresa_RatFer_J = TearOff.Empresa_RatFer
				End If
				Return _Empresa_RatFer_J
			End Get
		End Property

		Public ReadOnly Property Obra_RatFer() As JoinCondition 
			Get
				If _Obra_RatFer_J Is Nothing Then
					_Obra_RatFer_J = TearOff.Obra_RatFer
				End If
				Return _Obra_RatFer_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_RatFer() As JoinCondition 
			Get
				If _NumCapRH_RatFer_J Is Nothing Then
					_NumCapRH_RatFer_J = TearOff.NumCapRH_RatFer
				End If
				Return _NumCapRH_RatFer_J
			End Get
		End Property

		Public ReadOnly Property NumFer_RatFer() As JoinCondition 
			Get
				If _NumFer_RatFer_J Is Nothing Then
					_NumFer_RatFer_J = TearOff.NumFer_RatFer
				End If
				Return _NumFer_RatFer_J
			End Get
		End Property

		Public ReadOnly Property DataAnoAq_RatFer() As JoinCondition 
			Get
				If _DataAnoAq_RatFer_J Is Nothing Then
					_DataAnoAq_RatFer_J = TearOff.DataAnoAq_RatFer
				End If
				Return _DataAnoAq_RatFer_J
			End Get
		End Property

		Public ReadOnly Property TipoProcesso_RatFer() As JoinCondition 
			Get
				If _TipoProcesso_RatFer_J Is Nothing Then
					_TipoProcesso_RatFer_J = TearOff.TipoProcesso_RatFer
				End If
				Return _TipoProcesso_RatFer_J
			End Get
		End Property

		Public ReadOnly Property NumProc_RatFer() As JoinCondition 
			Get
				If _NumProc_RatFer_J Is Nothing Then
					_NumProc_RatFer_J = TearOff.NumProc_RatFer
				End If
				Return _NumProc_RatFer_J
			End Get
		End Property

		Public ReadOnly Property ValorProcesso_RatFer() As JoinCondition 
			Get
				If _ValorProcesso_RatFer_J Is Nothing Then
					_ValorProcesso_RatFer_J = TearOff.ValorProcesso_RatFer
				End If
				Return _ValorProcesso_RatFer_J
			End Get
		End Property

		Public ReadOnly Property Porcentual_RatFer() As JoinCondition 
			Get
				If _Porcentual_RatFer_J Is Nothing Then
					_Porcentual_RatFer_J = TearOff.Porcentual_RatFer
				End If
				Return _Porcentual_RatFer_J
			End Get
		End Property

		Public ReadOnly Property DataPrevistaPgto_RatFer() As JoinCondition 
			Get
				If _DataPrevistaPgto_RatFer_J Is Nothing Then
					_DataPrevistaPgto_RatFer_J = TearOff.DataPrevistaPgto_RatFer
				End If
				Return _DataPrevistaPgto_RatFer_J
			End Get
		End Property

		Public ReadOnly Property DataPgto_RatFer() As JoinCondition 
			Get
				If _DataPgto_RatFer_J Is Nothing Then
					_DataPgto_RatFer_J = TearOff.DataPgto_RatFer
				End If
				Return _DataPgto_RatFer_J
			End Get
		End Property

		Public ReadOnly Property ChequeNominal_RatFer() As JoinCondition 
			Get
				If _ChequeNominal_RatFer_J Is Nothing Then
					_ChequeNominal_RatFer_J = TearOff.ChequeNominal_RatFer
				End If
				Return _ChequeNominal_RatFer_J
			End Get
		End Property

		Public ReadOnly Property CodTv_RatFer() As JoinCondition 
			Get
				If _CodTv_RatFer_J Is Nothing Then
					_CodTv_RatFer_J = TearOff.CodTv_RatFer
				End If
				Return _CodTv_RatFer_J
			End Get
		End Property

		Public ReadOnly Property ValorTribIrrf_RatFer() As JoinCondition 
			Get
				If _ValorTribIrrf_RatFer_J Is Nothing Then
					_ValorTribIrrf_RatFer_J = TearOff.ValorTribIrrf_RatFer
				End If
				Return _ValorTribIrrf_RatFer_J
			End Get
		End Property

		Public ReadOnly Property CodPesFav_RatFer() As JoinCondition 
			Get
				If _CodPesFav_RatFer_J Is Nothing Then
					_CodPesFav_RatFer_J = TearOff.CodPesFav_RatFer
				End If
				Return _CodPesFav_RatFer_J
			End Get
		End Property

		''' <summary>
		''' Cache slots for this clause. Because JoinsProxy builds a new JoinClause on each indexer
		''' read, they start empty every time, while the dictionary keeps the conditions.
		''' </summary>
		Private _Num_RatFer_J As JoinCondition = Nothing
		Private _Empresa_RatFer_J As JoinCondition = Nothing
		Private _Obra_RatFer_J As JoinCondition = Nothing
		Private _NumCapRH_RatFer_J As JoinCondition = Nothing
		Private _NumFer_RatFer_J As JoinCondition = Nothing
		Private _DataAnoAq_RatFer_J As JoinCondition = Nothing
		Private _TipoProcesso_RatFer_J As JoinCondition = Nothing
		Private _NumProc_RatFer_J As JoinCondition = Nothing
		Private _ValorProcesso_RatFer_J As JoinCondition = Nothing
		Private _Porcentual_RatFer_J As JoinCondition = Nothing
		Private _DataPrevistaPgto_RatFer_J As JoinCondition = Nothing
		Private _DataPgto_RatFer_J As JoinCondition = Nothing
		Private _ChequeNominal_RatFer_J As JoinCondition = Nothing
		Private _CodTv_RatFer_J As JoinCondition = Nothing
		Private _ValorTribIrrf_RatFer_J As JoinCondition = Nothing
		Private _CodPesFav_RatFer_J As JoinCondition = Nothing
		
		''' <summary>
		''' The shared join whose JoinConditions dictionary holds every condition this clause hands
		''' out.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Created lazily by the TearOff property and bound to the same JoinParameter.
		''' </summary>
		Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Join tear-offs, unlike the WHERE ones, never add duplicates. They look up the bare
        ''' column name first and create a condition only when none is stored.
        ''' </summary>
        <ComVisible(False)> _
        Public Class TearOffJoinParameter

            ''' <summary>
            ''' Receives the JoinParameter itself. Its JoinConditions dictionary is the only state
            ''' this tear-off uses.
            ''' </summary>
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Num_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    ' The lookup key is a literal, while the created condition uses
                    ' ColumnNames.Num_RatFer. The two strings are equal, so the next lookup finds
                    ' the condition.
                    If Me._clause.JoinConditions.ContainsKey("Num_RatFer") Then
                        where = Me._clause.JoinConditions("Num_RatFer")
                    Else
                        ' New conditions are tagged with the table name "RateioFerias". The lookup
                        ' key above must match the ColumnNames constant used here.
                        where = New JoinCondition(ColumnNames.Num_RatFer, Parameters.Num_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        ' The condition is added through the JoinParameter, and the ContainsKey
                        ' test above relies on it being stored under the bare column name.
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Empresa_RatFer") Then
                        where = Me._clause.JoinConditions("Empresa_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.Empresa_RatFer, Parameters.Empresa_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Obra_RatFer") Then
                        where = Me._clause.JoinConditions("Obra_RatFer")
                    Else
                        ' Same find-or-create pattern. A second read of Obra_RatFer returns the
                        ' condition stored by the first instead of adding another.
                        where = New JoinCondition(ColumnNames.Obra_RatFer, Parameters.Obra_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumCapRH_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumCapRH_RatFer") Then
                        where = Me._clause.JoinConditions("NumCapRH_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.NumCapRH_RatFer, Parameters.NumCapRH_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumFer_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumFer_RatFer") Then
                        where = Me._clause.JoinConditions("NumFer_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.NumFer_RatFer, Parameters.NumFer_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAnoAq_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataAnoAq_RatFer") Then
                        where = Me._clause.JoinConditions("DataAnoAq_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.DataAnoAq_RatFer, Parameters.DataAnoAq_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoProcesso_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("TipoProcesso_RatFer") Then
                        where = Me._clause.JoinConditions("TipoProcesso_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.TipoProcesso_RatFer, Parameters.TipoProcesso_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("NumProc_RatFer") Then
                        where = Me._clause.JoinConditions("NumProc_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.NumProc_RatFer, Parameters.NumProc_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorProcesso_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValorProcesso_RatFer") Then
                        where = Me._clause.JoinConditions("ValorProcesso_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.ValorProcesso_RatFer, Parameters.ValorProcesso_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Porcentual_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("Porcentual_RatFer") Then
                        where = Me._clause.JoinConditions("Porcentual_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.Porcentual_RatFer, Parameters.Porcentual_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPrevistaPgto_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataPrevistaPgto_RatFer") Then
                        where = Me._clause.JoinConditions("DataPrevistaPgto_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.DataPrevistaPgto_RatFer, Parameters.DataPrevistaPgto_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataPgto_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("DataPgto_RatFer") Then
                        where = Me._clause.JoinConditions("DataPgto_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.DataPgto_RatFer, Parameters.DataPgto_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ChequeNominal_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ChequeNominal_RatFer") Then
                        where = Me._clause.JoinConditions("ChequeNominal_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.ChequeNominal_RatFer, Parameters.ChequeNominal_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodTv_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodTv_RatFer") Then
                        where = Me._clause.JoinConditions("CodTv_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.CodTv_RatFer, Parameters.CodTv_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValorTribIrrf_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("ValorTribIrrf_RatFer") Then
                        where = Me._clause.JoinConditions("ValorTribIrrf_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.ValorTribIrrf_RatFer, Parameters.ValorTribIrrf_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property CodPesFav_RatFer() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If Me._clause.JoinConditions.ContainsKey("CodPesFav_RatFer") Then
                        where = Me._clause.JoinConditions("CodPesFav_RatFer")
                    Else
                        where = New JoinCondition(ColumnNames.CodPesFav_RatFer, Parameters.CodPesFav_RatFer, "", WhereParameter.Operand.Equal, False, Nothing, "RateioFerias")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The join whose dictionary is searched and extended. It is set once in the
            ''' constructor.
            ''' </summary>
            Private _clause as JoinParameter

        End Class

    End Class
	#End Region	

    ''' <summary>
    ''' A list of joins that hands out JoinClause wrappers by alias. The Joins property gives the
    ''' query this object once.
    ''' </summary>
    <ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns Nothing for an alias that is not in the list, so callers must check before use.
        ''' A new JoinClause is built on every read, so its cached conditions do not carry over. The
        ''' conditions themselves stay in the JoinParameter and are found again by key.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The alias is checked first, so an unknown alias gives Nothing instead of
                ' whatever the base indexer does for a missing key.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

	#Region "Properties"
	
	''' <summary>
	''' The typed properties read and write through the base helpers without a null check. The s_
	''' properties below are the ones that show or set NULL.
	''' </summary>
	Public Overridable Property Num_RatFer() As Integer
		Get
			' This reads the current row, so the recordset must be on a row. GetInfoData checks
			' BOF and EOF before it reads these properties.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_RatFer, "Num_RatFer"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_RatFer, "Num_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property Empresa_RatFer() As Short
		Get
			' Short, like the SmallInt parameter for this column.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_RatFer, "Empresa_RatFer"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_RatFer, "Empresa_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property Obra_RatFer() As String
		Get
			' The plain string form. s_Obra_RatFer is the form that maps an empty string to NULL.
			Return MyBase.GetString(MyBase.GetField(fields.Obra_RatFer, "Obra_RatFer"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_RatFer, "Obra_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property NumCapRH_RatFer() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_RatFer, "NumCapRH_RatFer"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_RatFer, "NumCapRH_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property NumFer_RatFer() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumFer_RatFer, "NumFer_RatFer"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumFer_RatFer, "NumFer_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property DataAnoAq_RatFer() As DateTime
		Get
			' DateTime on the current row. ValidaDadosNotNull checks this column on the info
			' object, not here.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAnoAq_RatFer, "DataAnoAq_RatFer"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAnoAq_RatFer, "DataAnoAq_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property TipoProcesso_RatFer() As Boolean
		Get
			' Boolean, matching the Bit parameter.
			Return MyBase.GetBoolean(MyBase.GetField(fields.TipoProcesso_RatFer, "TipoProcesso_RatFer"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TipoProcesso_RatFer, "TipoProcesso_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property NumProc_RatFer() As Integer
		Get
			' NumProc_RatFer is one of the columns that AddNew and GetInfoData treat as nullable.
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_RatFer, "NumProc_RatFer"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProc_RatFer, "NumProc_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property ValorProcesso_RatFer() As Double
		Get
			' Double, matching the adDouble parameter with precision 18 and scale 6.
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorProcesso_RatFer, "ValorProcesso_RatFer"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorProcesso_RatFer, "ValorProcesso_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property Porcentual_RatFer() As Double
		Get
			' Double. Its parameter is declared with precision 8 and scale 5.
			Return MyBase.GetDouble(MyBase.GetField(fields.Porcentual_RatFer, "Porcentual_RatFer"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.Porcentual_RatFer, "Porcentual_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property DataPrevistaPgto_RatFer() As DateTime
		Get
			' A required date, checked on the info object before Insert, Alter and AddNew.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatFer, "DataPrevistaPgto_RatFer"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPrevistaPgto_RatFer, "DataPrevistaPgto_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property DataPgto_RatFer() As DateTime
		Get
			' An optional date. AddNew writes NULL for it when the info object marks it as null.
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataPgto_RatFer, "DataPgto_RatFer"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataPgto_RatFer, "DataPgto_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property ChequeNominal_RatFer() As String
		Get
			' Up to 150 characters, according to the parameter definition.
			Return MyBase.GetString(MyBase.GetField(fields.ChequeNominal_RatFer, "ChequeNominal_RatFer"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ChequeNominal_RatFer, "ChequeNominal_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property CodTv_RatFer() As String
		Get
			' Up to 5 characters, according to the parameter definition.
			Return MyBase.GetString(MyBase.GetField(fields.CodTv_RatFer, "CodTv_RatFer"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodTv_RatFer, "CodTv_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property ValorTribIrrf_RatFer() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValorTribIrrf_RatFer, "ValorTribIrrf_RatFer"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValorTribIrrf_RatFer, "ValorTribIrrf_RatFer"), Value)
		End Set
	End Property

	Public Overridable Property CodPesFav_RatFer() As Integer
		Get
			' Integer. AddNew and GetInfoData both treat this column as nullable.
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesFav_RatFer, "CodPesFav_RatFer"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPesFav_RatFer, "CodPesFav_RatFer"), Value)
		End Set
	End Property

	''' <summary>
	''' A null column reads as an empty string, and an empty string writes NULL. In VB, comparing
	''' Nothing with String.Empty gives True, so assigning Nothing also writes NULL. Any other text
	''' is converted by the base helper and then stored through the typed property.
	''' </summary>
	Public Overridable Property s_Num_RatFer() As String
		Get
			If MyBase.IsColumnNull("Num_RatFer") Then
				Return String.Empty
			Else
				' The text form is produced by the base helper from the same Field slot that the
				' typed property uses.
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_RatFer, "Num_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_RatFer")
			Else
				' Setting the identity through text changes the loaded row only. The insert still
				' leaves Num_RatFer out of its column list.
				Me.Num_RatFer = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Empresa_RatFer() As String
		Get
			If MyBase.IsColumnNull("Empresa_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_RatFer, "Empresa_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_RatFer")
			Else
				' The base helper turns the text into a Short before the typed setter stores it.
				Me.Empresa_RatFer = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Because the empty string means NULL, an empty text value can never be stored through this
	''' property; it always becomes NULL.
	''' </summary>
	Public Overridable Property s_Obra_RatFer() As String
		Get
			If MyBase.IsColumnNull("Obra_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_RatFer, "Obra_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_RatFer")
			Else
				Me.Obra_RatFer = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH_RatFer() As String
		Get
			If MyBase.IsColumnNull("NumCapRH_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_RatFer, "NumCapRH_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCapRH_RatFer")
			Else
				' Converted by SetIntegerAsString and then written through NumCapRH_RatFer, the
				' same path as a direct assignment.
				Me.NumCapRH_RatFer = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumFer_RatFer() As String
		Get
			If MyBase.IsColumnNull("NumFer_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumFer_RatFer, "NumFer_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumFer_RatFer")
			Else
				Me.NumFer_RatFer = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAnoAq_RatFer() As String
		Get
			If MyBase.IsColumnNull("DataAnoAq_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAnoAq_RatFer, "DataAnoAq_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataAnoAq_RatFer")
			Else
				' Parsing of the date text is left to SetDateTimeAsString. An empty string clears
				' this required column instead of parsing.
				Me.DataAnoAq_RatFer = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text goes through SetBooleanAsString before it is stored in the bit column.
	''' </summary>
	Public Overridable Property s_TipoProcesso_RatFer() As String
		Get
			If MyBase.IsColumnNull("TipoProcesso_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TipoProcesso_RatFer, "TipoProcesso_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("TipoProcesso_RatFer")
			Else
				Me.TipoProcesso_RatFer = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProc_RatFer() As String
		Get
			If MyBase.IsColumnNull("NumProc_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_RatFer, "NumProc_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumProc_RatFer")
			Else
				Me.NumProc_RatFer = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorProcesso_RatFer() As String
		Get
			If MyBase.IsColumnNull("ValorProcesso_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProcesso_RatFer, "ValorProcesso_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorProcesso_RatFer")
			Else
				' Converted by SetDoubleAsString before it is stored, so the text must be a number
				' the helper accepts.
				Me.ValorProcesso_RatFer = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Porcentual_RatFer() As String
		Get
			If MyBase.IsColumnNull("Porcentual_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Porcentual_RatFer, "Porcentual_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Porcentual_RatFer")
			Else
				Me.Porcentual_RatFer = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPrevistaPgto_RatFer() As String
		Get
			If MyBase.IsColumnNull("DataPrevistaPgto_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPrevistaPgto_RatFer, "DataPrevistaPgto_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataPrevistaPgto_RatFer")
			Else
				Me.DataPrevistaPgto_RatFer = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataPgto_RatFer() As String
		Get
			If MyBase.IsColumnNull("DataPgto_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataPgto_RatFer, "DataPgto_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataPgto_RatFer")
			Else
				' An empty string writes NULL here, the same result AddNew gives when the info
				' object marks DataPgto_RatFer as null.
				Me.DataPgto_RatFer = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ChequeNominal_RatFer() As String
		Get
			If MyBase.IsColumnNull("ChequeNominal_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ChequeNominal_RatFer, "ChequeNominal_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ChequeNominal_RatFer")
			Else
				Me.ChequeNominal_RatFer = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodTv_RatFer() As String
		Get
			If MyBase.IsColumnNull("CodTv_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodTv_RatFer, "CodTv_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodTv_RatFer")
			Else
				' Any non-empty text is stored through CodTv_RatFer, whose parameter allows 5
				' characters.
				Me.CodTv_RatFer = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ValorTribIrrf_RatFer() As String
		Get
			If MyBase.IsColumnNull("ValorTribIrrf_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorTribIrrf_RatFer, "ValorTribIrrf_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ValorTribIrrf_RatFer")
			Else
				Me.ValorTribIrrf_RatFer = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodPesFav_RatFer() As String
		Get
			If MyBase.IsColumnNull("CodPesFav_RatFer") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesFav_RatFer, "CodPesFav_RatFer"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodPesFav_RatFer")
			Else
				' The text is turned into an Integer and stored through the typed setter.
				Me.CodPesFav_RatFer = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	
	#End Region	
	
    ''' <summary>
    ''' A COM-visible copy of the names in ColumnNames, whose constants are hidden from COM. The two
    ''' lists must stay identical.
    ''' </summary>
    <ComClass()> _
    Public Class RateioFeriasColumnNames
	
        ''' <summary>
        ''' Returns the literal, not the ColumnNames constant, so the two lists are kept equal by
        ''' hand.
        ''' </summary>
        Public ReadOnly Property Num_RatFer() As String
            Get
                Return "Num_RatFer"
            End Get
        End Property

        Public ReadOnly Property Empresa_RatFer() As String
            Get
                Return "Empresa_RatFer"
            End Get
        End Property

        Public ReadOnly Property Obra_RatFer() As String
            Get
                Return "Obra_RatFer"
            End Get
        End Property

        Public ReadOnly Property NumCapRH_RatFer() As String
            Get
                Return "NumCapRH_RatFer"
            End Get
        End Property

        Public ReadOnly Property NumFer_RatFer() As String
            Get
                Return "NumFer_RatFer"
            End Get
        End Property

        Public ReadOnly Property DataAnoAq_RatFer() As String
            Get
                Return "DataAnoAq_RatFer"
            End Get
        End Property

        Public ReadOnly Property TipoProcesso_RatFer() As String
            Get
                Return "TipoProcesso_RatFer"
            End Get
        End Property

        Public ReadOnly Property NumProc_RatFer() As String
            Get
                Return "NumProc_RatFer"
            End Get
        End Property

        Public ReadOnly Property ValorProcesso_RatFer() As String
            Get
                Return "ValorProcesso_RatFer"
            End Get
        End Property

        Public ReadOnly Property Porcentual_RatFer() As String
            Get
                Return "Porcentual_RatFer"
            End Get
        End Property

        Public ReadOnly Property DataPrevistaPgto_RatFer() As String
            Get
                Return "DataPrevistaPgto_RatFer"
            End Get
        End Property

        Public ReadOnly Property DataPgto_RatFer() As String
            Get
                Return "DataPgto_RatFer"
            End Get
        End Property

        Public ReadOnly Property ChequeNominal_RatFer() As String
            Get
                Return "ChequeNominal_RatFer"
            End Get
        End Property

        Public ReadOnly Property CodTv_RatFer() As String
            Get
                Return "CodTv_RatFer"
            End Get
        End Property

        Public ReadOnly Property ValorTribIrrf_RatFer() As String
            Get
                Return "ValorTribIrrf_RatFer"
            End Get
        End Property

        Public ReadOnly Property CodPesFav_RatFer() As String
            Get
                Return "CodPesFav_RatFer"
            End Get
        End Property

	End Class
	
	''' <summary>
	''' Created by ColumnNamesCOM on its first call and then kept for the entity's lifetime.
	''' </summary>
	Private _columnNames As RateioFeriasColumnNames
	
	''' <summary>
	''' Created on first call and then reused for this entity.
	''' </summary>
	Public Function ColumnNamesCOM() As RateioFeriasColumnNames
	
		If _columnNames Is Nothing Then 
			_columnNames = New RateioFeriasColumnNames()
		End If
		Return _columnNames
	
	End Function
	
	''' <summary>
	''' These names must equal the parameter names without "@" and the keys used by the join
	''' tear-offs. A change here has to be made in all three places.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	
        ''' <summary>
        ''' Const values are copied into the code that uses them at compile time, so another
        ''' assembly picks up a change here only when it is rebuilt.
        ''' </summary>
        Public Const Num_RatFer As String = "Num_RatFer"
        Public Const Empresa_RatFer As String = "Empresa_RatFer"
        Public Const Obra_RatFer As String = "Obra_RatFer"
        Public Const NumCapRH_RatFer As String = "NumCapRH_RatFer"
        Public Const NumFer_RatFer As String = "NumFer_RatFer"
        Public Const DataAnoAq_RatFer As String = "DataAnoAq_RatFer"
        Public Const TipoProcesso_RatFer As String = "TipoProcesso_RatFer"
        Public Const NumProc_RatFer As String = "NumProc_RatFer"
        Public Const ValorProcesso_RatFer As String = "ValorProcesso_RatFer"
        Public Const Porcentual_RatFer As String = "Porcentual_RatFer"
        Public Const DataPrevistaPgto_RatFer As String = "DataPrevistaPgto_RatFer"
        Public Const DataPgto_RatFer As String = "DataPgto_RatFer"
        Public Const ChequeNominal_RatFer As String = "ChequeNominal_RatFer"
        Public Const CodTv_RatFer As String = "CodTv_RatFer"
        Public Const ValorTribIrrf_RatFer As String = "ValorTribIrrf_RatFer"
        Public Const CodPesFav_RatFer As String = "CodPesFav_RatFer"
	
	End Class
	
	''' <summary>
	''' Holds one ADO Field reference per column. Each typed property passes its slot to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields
	
		''' <summary>
		''' Each slot starts as Nothing and is read and written only through its property. The typed
		''' properties pass it to GetField with the column name.
		''' </summary>
		Private _Num_RatFer As UAUADODB.Field
		Private _Empresa_RatFer As UAUADODB.Field
		Private _Obra_RatFer As UAUADODB.Field
		Private _NumCapRH_RatFer As UAUADODB.Field
		Private _NumFer_RatFer As UAUADODB.Field
		Private _DataAnoAq_RatFer As UAUADODB.Field
		Private _TipoProcesso_RatFer As UAUADODB.Field
		Private _NumProc_RatFer As UAUADODB.Field
		Private _ValorProcesso_RatFer As UAUADODB.Field
		Private _Porcentual_RatFer As UAUADODB.Field
		Private _DataPrevistaPgto_RatFer As UAUADODB.Field
		Private _DataPgto_RatFer As UAUADODB.Field
		Private _ChequeNominal_RatFer As UAUADODB.Field
		Private _CodTv_RatFer As UAUADODB.Field
		Private _ValorTribIrrf_RatFer As UAUADODB.Field
		Private _CodPesFav_RatFer As UAUADODB.Field
		
		''' <summary>
		''' A plain pass-through. Any value stored here comes from outside MyFields, because the
		''' class computes nothing itself.
		''' </summary>
		Public Property Num_RatFer() As UAUADODB.Field
			Get
				Return _Num_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_RatFer = Value
			End Set
		End Property
		
		Public Property Empresa_RatFer() As UAUADODB.Field
			Get
				Return _Empresa_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_RatFer = Value
			End Set
		End Property
		
		Public Property Obra_RatFer() As UAUADODB.Field
			Get
				Return _Obra_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_RatFer = Value
			End Set
		End Property
		
		Public Property NumCapRH_RatFer() As UAUADODB.Field
			Get
				Return _NumCapRH_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCapRH_RatFer = Value
			End Set
		End Property
		
		Public Property NumFer_RatFer() As UAUADODB.Field
			Get
				Return _NumFer_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumFer_RatFer = Value
			End Set
		End Property
		
		Public Property DataAnoAq_RatFer() As UAUADODB.Field
			Get
				Return _DataAnoAq_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAnoAq_RatFer = Value
			End Set
		End Property
		
		Public Property TipoProcesso_RatFer() As UAUADODB.Field
			Get
				Return _TipoProcesso_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_TipoProcesso_RatFer = Value
			End Set
		End Property
		
		Public Property NumProc_RatFer() As UAUADODB.Field
			Get
				Return _NumProc_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc_RatFer = Value
			End Set
		End Property
		
		Public Property ValorProcesso_RatFer() As UAUADODB.Field
			Get
				Return _ValorProcesso_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorProcesso_RatFer = Value
			End Set
		End Property
		
		Public Property Porcentual_RatFer() As UAUADODB.Field
			Get
				Return _Porcentual_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Porcentual_RatFer = Value
			End Set
		End Property
		
		Public Property DataPrevistaPgto_RatFer() As UAUADODB.Field
			Get
				Return _DataPrevistaPgto_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataPrevistaPgto_RatFer = Value
			End Set
		End Property
		
		Public Property DataPgto_RatFer() As UAUADODB.Field
			Get
				Return _DataPgto_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataPgto_RatFer = Value
			End Set
		End Property
		
		Public Property ChequeNominal_RatFer() As UAUADODB.Field
			Get
				Return _ChequeNominal_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ChequeNominal_RatFer = Value
			End Set
		End Property
		
		Public Property CodTv_RatFer() As UAUADODB.Field
			Get
				Return _CodTv_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodTv_RatFer = Value
			End Set
		End Property
		
		Public Property ValorTribIrrf_RatFer() As UAUADODB.Field
			Get
				Return _ValorTribIrrf_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorTribIrrf_RatFer = Value
			End Set
		End Property
		
		Public Property CodPesFav_RatFer() As UAUADODB.Field
			Get
				Return _CodPesFav_RatFer
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodPesFav_RatFer = Value
			End Set
		End Property
	
	End Class
	
	''' <summary>
	''' Each parameter name is "@" followed by the exact column name. The insert gets its column
	''' names by removing "@", so these names must stay in step with ColumnNames. Nothing is cached
	''' here: every property read calls CriaADODBAParameter again.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters 
	
		Public Shared ReadOnly Property Num_RatFer() As UAUADODB.Parameter
			Get
				' Int with size 0, like the other fixed-size types here. Only the VarChar
				' parameters give a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_RatFer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_RatFer() As UAUADODB.Parameter
			Get
				' SmallInt matches the Short type of the Empresa_RatFer property. NumFer_RatFer
				' uses the same pairing.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_RatFer", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_RatFer() As UAUADODB.Parameter
			Get
				' Length 5, the same as CodTv_RatFer. ChequeNominal_RatFer allows 150.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_RatFer", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH_RatFer() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_RatFer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumFer_RatFer() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumFer_RatFer", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAnoAq_RatFer() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAnoAq_RatFer", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoProcesso_RatFer() As UAUADODB.Parameter
			Get
				' Bit, matching the Boolean TipoProcesso_RatFer property and its string form.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoProcesso_RatFer", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumProc_RatFer() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProc_RatFer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		''' <summary>
		''' Unlike the SqlDbType parameters, this one passes an ADO DataTypeEnum with precision and
		''' scale, so it uses a four-argument overload of CriaADODBAParameter.
		''' </summary>
		Public Shared ReadOnly Property ValorProcesso_RatFer() As UAUADODB.Parameter
			Get
				' Precision 18 with scale 6 leaves twelve digits before the point;
				' ValorTribIrrf_RatFer uses the same size.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorProcesso_RatFer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Porcentual_RatFer() As UAUADODB.Parameter
			Get
				' Declared with precision 8 and scale 5, which leaves three digits before the
				' point, for example 100.00000.
				Return UAUADODBUtil.CriaADODBAParameter("@Porcentual_RatFer", UAUADODB.DataTypeEnum.adDouble, 8, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataPrevistaPgto_RatFer() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataPrevistaPgto_RatFer", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataPgto_RatFer() As UAUADODB.Parameter
			Get
				' DateTime like the two required dates. This column alone among the three is
				' written as NULL when the info object marks it null.
				Return UAUADODBUtil.CriaADODBAParameter("@DataPgto_RatFer", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ChequeNominal_RatFer() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ChequeNominal_RatFer", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property CodTv_RatFer() As UAUADODB.Parameter
			Get
				' VarChar of length 5, the same size as Obra_RatFer.
				Return UAUADODBUtil.CriaADODBAParameter("@CodTv_RatFer", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property ValorTribIrrf_RatFer() As UAUADODB.Parameter
			Get
				' Same type and size as ValorProcesso_RatFer, built through the same overload.
				Return UAUADODBUtil.CriaADODBAParameter("@ValorTribIrrf_RatFer", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property CodPesFav_RatFer() As UAUADODB.Parameter
			Get
				' Int with size 0. CodPesFav_RatFer is the last data column and is appended just
				' before the key in CreateParameters.
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesFav_RatFer", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

	End Class
End Class
