' Maps one database table, named by QuerySource as "AmbienteTrabFunc", onto a SqlClientEntity.
' Callers read and write the current row through typed properties, or through the s_ string
' properties that treat an empty string as NULL. Nested clause classes build filter, aggregate and
' join parameters on demand and register them with the entity's Query object. INSERT, UPDATE and
' DELETE commands are built from the shared Parameters factories, keyed by NumCapRH_AmbTrF,
' NumExpRFun_AmbTrF and Num_AmbTrF. The AddNew overload taking an Info object, Insert and Alter
' all run the not-null validation before handing the data to the base class.
#Region "Includes"

Imports System
Imports System.Collections.Specialized
Imports System.Data
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

#End Region

''' <summary>
''' Abstract base for the table entity. The constructor fixes QuerySource, and every SQL string,
''' where parameter and join condition below is built against that name. Derived code reaches the
''' nested clause, name and parameter types through this class; the COM column-name wrapper refers
''' to them as AmbienteTrabFunc.ColumnNames.
''' </summary>
Public MustInherit Class _AmbienteTrabFunc
	Inherits SqlClientEntity

#Region "Where Clause"
	''' <summary>
	''' Holds one cached WhereParameter per column. The first read of a column property creates an
	''' Equal condition through TearOff and registers it with the entity's Query. Every later read
	''' returns that same object, so touching Where.Num_AmbTrF twice still adds only one condition,
	''' until WhereClauseReset clears the cache.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

		''' <summary>
		''' The entity is kept so the tear-off can reach its Query and QuerySource when it registers
		''' parameters.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
				
		''' <summary>
		''' The tear-off object is created once and reused, but its properties cache nothing. Each
		''' read of one of them builds and registers a fresh condition. Read a column through
		''' TearOff rather than through the cached property when more than one condition on the same
		''' column is needed.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' First read registers the condition and stores it; later reads skip TearOff and return
		''' the stored parameter without registering again.
		''' </summary>
		Public ReadOnly Property Num_AmbTrF() As WhereParameter 
			Get
				If _Num_AmbTrF_W Is Nothing Then
					_Num_AmbTrF_W = TearOff.Num_AmbTrF
				End If
				Return _Num_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_AmbTrF() As WhereParameter 
			Get
				If _NumCapRH_AmbTrF_W Is Nothing Then
					_NumCapRH_AmbTrF_W = TearOff.NumCapRH_AmbTrF
				End If
				Return _NumCapRH_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_AmbTrF() As WhereParameter 
			Get
				If _NumExpRFun_AmbTrF_W Is Nothing Then
					_NumExpRFun_AmbTrF_W = TearOff.NumExpRFun_AmbTrF
				End If
				Return _NumExpRFun_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property CodAmbTr_AmbTrF() As WhereParameter 
			Get
				If _CodAmbTr_AmbTrF_W Is Nothing Then
					_CodAmbTr_AmbTrF_W = TearOff.CodAmbTr_AmbTrF
				End If
				Return _CodAmbTr_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property EmpObr_AmbTrF() As WhereParameter 
			Get
				If _EmpObr_AmbTrF_W Is Nothing Then
					_EmpObr_AmbTrF_W = TearOff.EmpObr_AmbTrF
				End If
				Return _EmpObr_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property CodObr_AmbTrF() As WhereParameter 
			Get
				If _CodObr_AmbTrF_W Is Nothing Then
					_CodObr_AmbTrF_W = TearOff.CodObr_AmbTrF
				End If
				Return _CodObr_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property DescAtividade_AmbTrF() As WhereParameter 
			Get
				If _DescAtividade_AmbTrF_W Is Nothing Then
					_DescAtividade_AmbTrF_W = TearOff.DescAtividade_AmbTrF
				End If
				Return _DescAtividade_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property AtInat_AmbTrF() As WhereParameter 
			Get
				If _AtInat_AmbTrF_W Is Nothing Then
					_AtInat_AmbTrF_W = TearOff.AtInat_AmbTrF
				End If
				Return _AtInat_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property Anexos_AmbTrF() As WhereParameter 
			Get
				If _Anexos_AmbTrF_W Is Nothing Then
					_Anexos_AmbTrF_W = TearOff.Anexos_AmbTrF
				End If
				Return _Anexos_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_AmbTrF() As WhereParameter 
			Get
				If _DataAlt_AmbTrF_W Is Nothing Then
					_DataAlt_AmbTrF_W = TearOff.DataAlt_AmbTrF
				End If
				Return _DataAlt_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AmbTrF() As WhereParameter 
			Get
				If _UsrAlt_AmbTrF_W Is Nothing Then
					_UsrAlt_AmbTrF_W = TearOff.UsrAlt_AmbTrF
				End If
				Return _UsrAlt_AmbTrF_W
			End Get
		End Property

		''' <summary>
		''' Per-column caches behind the properties above. Each is Nothing until its property is
		''' first read and again after WhereClauseReset; that is what makes the next read register a
		''' new parameter.
		''' </summary>
		Private _Num_AmbTrF_W As WhereParameter = Nothing
		Private _NumCapRH_AmbTrF_W As WhereParameter = Nothing
		Private _NumExpRFun_AmbTrF_W As WhereParameter = Nothing
		Private _CodAmbTr_AmbTrF_W As WhereParameter = Nothing
		Private _EmpObr_AmbTrF_W As WhereParameter = Nothing
		Private _CodObr_AmbTrF_W As WhereParameter = Nothing
		Private _DescAtividade_AmbTrF_W As WhereParameter = Nothing
		Private _AtInat_AmbTrF_W As WhereParameter = Nothing
		Private _Anexos_AmbTrF_W As WhereParameter = Nothing
		Private _DataAlt_AmbTrF_W As WhereParameter = Nothing
		Private _UsrAlt_AmbTrF_W As WhereParameter = Nothing

    ''' <summary>
    ''' Nulling every cache field means the next property read goes back through TearOff and
    ''' registers a new parameter. A column added to this class needs its field cleared here too, or
    ''' its property would keep handing out the old parameter after a reset.
    ''' </summary>
    Public Sub WhereClauseReset()

		_Num_AmbTrF_W = Nothing
		_NumCapRH_AmbTrF_W = Nothing
		_NumExpRFun_AmbTrF_W = Nothing
		_CodAmbTr_AmbTrF_W = Nothing
		_EmpObr_AmbTrF_W = Nothing
		_CodObr_AmbTrF_W = Nothing
		_DescAtividade_AmbTrF_W = Nothing
		_AtInat_AmbTrF_W = Nothing
		_Anexos_AmbTrF_W = Nothing
		_DataAlt_AmbTrF_W = Nothing
		_UsrAlt_AmbTrF_W = Nothing
            ' The Query's where-parameter list is flushed after the caches are cleared, so the
            ' reset touches both the cached objects and the list held by the entity's Query.
            Me._entity.Query.FlushWhereParameters()

    End Sub
    
		''' <summary>
		''' Owning entity. The nested tear-off class reads this private field through
		''' _clause._entity, which a nested type is allowed to do.
		''' </summary>
		Private _entity As BusinessEntity
		''' <summary>
		''' Lazily created by the TearOff property and then kept for the life of this clause.
		''' </summary>
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Factory for where conditions. Each property builds a WhereParameter from the column-name
		''' constant, the matching typed parameter from Parameters and the Equal operand, then adds
		''' it to the entity's Query under QuerySource before returning it.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_AmbTrF() As WhereParameter
				Get
					' Parameters.Num_AmbTrF is a Shared property whose getter calls the factory on
					' each read, so each condition is handed whatever that call returns rather
					' than a field held by this class.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_AmbTrF, Parameters.Num_AmbTrF, WhereParameter.Operand.Equal)
					' QuerySource is passed with the parameter so the condition is tied to this
					' entity's table; the method name is spelled as the Query type declares it.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_AmbTrF, Parameters.NumCapRH_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumExpRFun_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumExpRFun_AmbTrF, Parameters.NumExpRFun_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodAmbTr_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodAmbTr_AmbTrF, Parameters.CodAmbTr_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpObr_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpObr_AmbTrF, Parameters.EmpObr_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodObr_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodObr_AmbTrF, Parameters.CodObr_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescAtividade_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescAtividade_AmbTrF, Parameters.DescAtividade_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AtInat_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AtInat_AmbTrF, Parameters.AtInat_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_AmbTrF, Parameters.Anexos_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_AmbTrF, Parameters.DataAlt_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_AmbTrF() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_AmbTrF, Parameters.UsrAlt_AmbTrF, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause as WhereClause
		End Class
	End Class	
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate counterpart of WhereClause, using the same cache-then-tear-off pattern. Here the
	''' parameters go to Query.AddAggregateParameter, which takes no QuerySource argument.
	''' </summary>
	<ComVisible(False)> _
	Public class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created on first use and reused; like the where tear-off, its properties register a new
		''' aggregate parameter on every read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property 
	
		''' <summary>
		''' The first read registers an aggregate parameter for the column; later reads return the
		''' cached one, so one column yields one aggregate until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Num_AmbTrF() As AggregateParameter 
			Get
				If _Num_AmbTrF_W Is Nothing Then
					_Num_AmbTrF_W = TearOff.Num_AmbTrF
				End If
				Return _Num_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_AmbTrF() As AggregateParameter 
			Get
				If _NumCapRH_AmbTrF_W Is Nothing Then
					_NumCapRH_AmbTrF_W = TearOff.NumCapRH_AmbTrF
				End If
				Return _NumCapRH_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_AmbTrF() As AggregateParameter 
			Get
				If _NumExpRFun_AmbTrF_W Is Nothing Then
					_NumExpRFun_AmbTrF_W = TearOff.NumExpRFun_AmbTrF
				End If
				Return _NumExpRFun_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property CodAmbTr_AmbTrF() As AggregateParameter 
			Get
				If _CodAmbTr_AmbTrF_W Is Nothing Then
					_CodAmbTr_AmbTrF_W = TearOff.CodAmbTr_AmbTrF
				End If
				Return _CodAmbTr_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property EmpObr_AmbTrF() As AggregateParameter 
			Get
				If _EmpObr_AmbTrF_W Is Nothing Then
					_EmpObr_AmbTrF_W = TearOff.EmpObr_AmbTrF
				End If
				Return _EmpObr_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property CodObr_AmbTrF() As AggregateParameter 
			Get
				If _CodObr_AmbTrF_W Is Nothing Then
					_CodObr_AmbTrF_W = TearOff.CodObr_AmbTrF
				End If
				Return _CodObr_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property DescAtividade_AmbTrF() As AggregateParameter 
			Get
				If _DescAtividade_AmbTrF_W Is Nothing Then
					_DescAtividade_AmbTrF_W = TearOff.DescAtividade_AmbTrF
				End If
				Return _DescAtividade_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property AtInat_AmbTrF() As AggregateParameter 
			Get
				If _AtInat_AmbTrF_W Is Nothing Then
					_AtInat_AmbTrF_W = TearOff.AtInat_AmbTrF
				End If
				Return _AtInat_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property Anexos_AmbTrF() As AggregateParameter 
			Get
				If _Anexos_AmbTrF_W Is Nothing Then
					_Anexos_AmbTrF_W = TearOff.Anexos_AmbTrF
				End If
				Return _Anexos_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_AmbTrF() As AggregateParameter 
			Get
				If _DataAlt_AmbTrF_W Is Nothing Then
					_DataAlt_AmbTrF_W = TearOff.DataAlt_AmbTrF
				End If
				Return _DataAlt_AmbTrF_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AmbTrF() As AggregateParameter 
			Get
				If _UsrAlt_AmbTrF_W Is Nothing Then
					_UsrAlt_AmbTrF_W = TearOff.UsrAlt_AmbTrF
				End If
				Return _UsrAlt_AmbTrF_W
			End Get
		End Property

		''' <summary>
		''' Aggregate caches, Nothing until first read. The _W suffix is shared with the where
		''' caches, but these fields hold AggregateParameter objects.
		''' </summary>
		Private _Num_AmbTrF_W As AggregateParameter = Nothing
		Private _NumCapRH_AmbTrF_W As AggregateParameter = Nothing
		Private _NumExpRFun_AmbTrF_W As AggregateParameter = Nothing
		Private _CodAmbTr_AmbTrF_W As AggregateParameter = Nothing
		Private _EmpObr_AmbTrF_W As AggregateParameter = Nothing
		Private _CodObr_AmbTrF_W As AggregateParameter = Nothing
		Private _DescAtividade_AmbTrF_W As AggregateParameter = Nothing
		Private _AtInat_AmbTrF_W As AggregateParameter = Nothing
		Private _Anexos_AmbTrF_W As AggregateParameter = Nothing
		Private _DataAlt_AmbTrF_W As AggregateParameter = Nothing
		Private _UsrAlt_AmbTrF_W As AggregateParameter = Nothing

    ''' <summary>
    ''' Clears every aggregate cache, then flushes the Query's aggregate list. After this call the
    ''' next property read registers a new aggregate through the tear-off.
    ''' </summary>
    Public Sub AggregateClauseReset()

		_Num_AmbTrF_W = Nothing
		_NumCapRH_AmbTrF_W = Nothing
		_NumExpRFun_AmbTrF_W = Nothing
		_CodAmbTr_AmbTrF_W = Nothing
		_EmpObr_AmbTrF_W = Nothing
		_CodObr_AmbTrF_W = Nothing
		_DescAtividade_AmbTrF_W = Nothing
		_AtInat_AmbTrF_W = Nothing
		_Anexos_AmbTrF_W = Nothing
		_DataAlt_AmbTrF_W = Nothing
		_UsrAlt_AmbTrF_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

    End Sub
    
	''' <summary>
	''' Despite the shallower indentation, these fields and the tear-off class below still belong to
	''' AggregateClause, whose End Class comes after the tear-off's.
	''' </summary>
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter

	''' <summary>
	''' Each property creates an AggregateParameter from the column name and its typed parameter,
	''' and adds it to Query. The local is named where, but it holds an aggregate parameter.
	''' </summary>
	<ComVisible(False)> _
    Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		Public ReadOnly Property Num_AmbTrF() As AggregateParameter
			Get
				' No operand is passed here, unlike the where tear-off; the aggregate's settings
				' stay at whatever the AggregateParameter constructor gives it.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_AmbTrF, Parameters.Num_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCapRH_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_AmbTrF, Parameters.NumCapRH_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumExpRFun_AmbTrF, Parameters.NumExpRFun_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodAmbTr_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodAmbTr_AmbTrF, Parameters.CodAmbTr_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property EmpObr_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpObr_AmbTrF, Parameters.EmpObr_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CodObr_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodObr_AmbTrF, Parameters.CodObr_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescAtividade_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescAtividade_AmbTrF, Parameters.DescAtividade_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property AtInat_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AtInat_AmbTrF, Parameters.AtInat_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_AmbTrF, Parameters.Anexos_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_AmbTrF, Parameters.DataAlt_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AmbTrF() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_AmbTrF, Parameters.UsrAlt_AmbTrF)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


        Private _clause as AggregateClause
	End Class
End Class	
#End Region	

#Region "Join Clause"
''' <summary>
''' Wraps one JoinParameter taken from JoinsProxy. Join conditions live in the JoinParameter's
''' JoinConditions dictionary, while the _J caches and the tear-off live only in this wrapper.
''' JoinsProxy hands out a new wrapper on every lookup, so these caches do not carry from one lookup
''' to the next; the dictionary does.
''' </summary>
<ComVisible(False)> _
Public Class JoinClause
	
		''' <summary>
		''' Every member of this wrapper acts on the stored JoinParameter, so two wrappers built
		''' over the same parameter edit the same conditions.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			_joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' The tear-off is built over the JoinParameter itself, not over this wrapper, so it stays
		''' valid after ClearJoinConditions and never needs resetting.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
  			Get
  				If _tearOff Is Nothing Then
  					_tearOff = new TearOffJoinParameter(_joinparameter)
  				End If
  
  				Return _tearOff
  			End Get
		End Property
			
		''' <summary>
		''' Adds a column to the list taken from the joined table, through the JoinParameter's own
		''' method; the name is passed through unchanged.
		''' </summary>
		Public Sub AddResultColumn(ColumnName as string) 
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub	
		
		''' <summary>
		''' Empties that list of joined-table result columns, again by delegating to the
		''' JoinParameter.
		''' </summary>
		Public Sub ClearResultColumn() 
		    _joinparameter.ClearResultColumnFromJoinedTable()
		End Sub	
		
		''' <summary>
		''' Clears the dictionary and every cache together. A cache left set would keep returning a
		''' condition that is no longer in JoinConditions, so a new column property needs its line
		''' here as well.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_AmbTrF_J = Nothing
			_NumCapRH_AmbTrF_J = Nothing
			_NumExpRFun_AmbTrF_J = Nothing
			_CodAmbTr_AmbTrF_J = Nothing
			_EmpObr_AmbTrF_J = Nothing
			_CodObr_AmbTrF_J = Nothing
			_DescAtividade_AmbTrF_J = Nothing
			_AtInat_AmbTrF_J = Nothing
			_Anexos_AmbTrF_J = Nothing
			_DataAlt_AmbTrF_J = Nothing
			_UsrAlt_AmbTrF_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(FromJoinClause as JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			
			Dim JoinColumnName as String
			
			If FromJoinClause Is Nothing Then 
				JoinColumnName = ColumnParameter.Name.Replace("@","")
			Else 
				JoinColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			Dim join as JoinCondition
			' A key that is already present returns the stored condition as it is. The Operand
			' passed to this second call is not applied; change the returned condition to alter
			' it.
			If _joinparameter.JoinConditions.ContainsKey(JoinColumnName) Then
				join = _joinparameter.JoinConditions(JoinColumnName)
			Else
				' A new condition gets an empty third argument and Nothing as its table name,
				' unlike the tear-off conditions, which carry "AmbienteTrabFunc".
				join = new JoinCondition(JoinColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(join)
			End If

			Return join
		End Function
		
		''' <summary>
		''' Cached in this wrapper only; a fresh wrapper from JoinsProxy still gets the same
		''' condition, because the tear-off looks in the dictionary first.
		''' </summary>
		Public ReadOnly Property Num_AmbTrF() As JoinCondition
			Get
				If _Num_AmbTrF_J Is Nothing Then
					_Num_AmbTrF_J = TearOff.Num_AmbTrF
				End If
				Return _Num_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_AmbTrF() As JoinCondition
			Get
				If _NumCapRH_AmbTrF_J Is Nothing Then
					_NumCapRH_AmbTrF_J = TearOff.NumCapRH_AmbTrF
				End If
				Return _NumCapRH_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property NumExpRFun_AmbTrF() As JoinCondition
			Get
				If _NumExpRFun_AmbTrF_J Is Nothing Then
					_NumExpRFun_AmbTrF_J = TearOff.NumExpRFun_AmbTrF
				End If
				Return _NumExpRFun_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property CodAmbTr_AmbTrF() As JoinCondition
			Get
				If _CodAmbTr_AmbTrF_J Is Nothing Then
					_CodAmbTr_AmbTrF_J = TearOff.CodAmbTr_AmbTrF
				End If
				Return _CodAmbTr_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property EmpObr_AmbTrF() As JoinCondition
			Get
				If _EmpObr_AmbTrF_J Is Nothing Then
					_EmpObr_AmbTrF_J = TearOff.EmpObr_AmbTrF
				End If
				Return _EmpObr_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property CodObr_AmbTrF() As JoinCondition
			Get
				If _CodObr_AmbTrF_J Is Nothing Then
					_CodObr_AmbTrF_J = TearOff.CodObr_AmbTrF
				End If
				Return _CodObr_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property DescAtividade_AmbTrF() As JoinCondition
			Get
				If _DescAtividade_AmbTrF_J Is Nothing Then
					_DescAtividade_AmbTrF_J = TearOff.DescAtividade_AmbTrF
				End If
				Return _DescAtividade_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property AtInat_AmbTrF() As JoinCondition
			Get
				If _AtInat_AmbTrF_J Is Nothing Then
					_AtInat_AmbTrF_J = TearOff.AtInat_AmbTrF
				End If
				Return _AtInat_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property Anexos_AmbTrF() As JoinCondition
			Get
				If _Anexos_AmbTrF_J Is Nothing Then
					_Anexos_AmbTrF_J = TearOff.Anexos_AmbTrF
				End If
				Return _Anexos_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_AmbTrF() As JoinCondition
			Get
				If _DataAlt_AmbTrF_J Is Nothing Then
					_DataAlt_AmbTrF_J = TearOff.DataAlt_AmbTrF
				End If
				Return _DataAlt_AmbTrF_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_AmbTrF() As JoinCondition
			Get
				If _UsrAlt_AmbTrF_J Is Nothing Then
					_UsrAlt_AmbTrF_J = TearOff.UsrAlt_AmbTrF
				End If
				Return _UsrAlt_AmbTrF_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper join caches, cleared only by ClearJoinConditions.
		''' </summary>
		Private _Num_AmbTrF_J As JoinCondition = Nothing
		Private _NumCapRH_AmbTrF_J As JoinCondition = Nothing
		Private _NumExpRFun_AmbTrF_J As JoinCondition = Nothing
		Private _CodAmbTr_AmbTrF_J As JoinCondition = Nothing
		Private _EmpObr_AmbTrF_J As JoinCondition = Nothing
		Private _CodObr_AmbTrF_J As JoinCondition = Nothing
		Private _DescAtividade_AmbTrF_J As JoinCondition = Nothing
		Private _AtInat_AmbTrF_J As JoinCondition = Nothing
		Private _Anexos_AmbTrF_J As JoinCondition = Nothing
		Private _DataAlt_AmbTrF_J As JoinCondition = Nothing
		Private _UsrAlt_AmbTrF_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		Private _tearOff as TearOffJoinParameter
		
		''' <summary>
		''' Each property looks up the bare column name in JoinConditions. It returns an existing
		''' entry, or builds an Equal condition tagged with the table name "AmbienteTrabFunc" and
		''' adds it. The lookup key and the ColumnNames constant passed to the constructor are the
		''' same text, the same pairing JoinClause.AddJoinCondition uses when it checks the
		''' dictionary.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_AmbTrF() As JoinCondition
				Get
					' Finding the entry first means repeated reads, even through different
					' JoinClause wrappers, never add a second condition for this column.
					If _clause.JoinConditions.ContainsKey("Num_AmbTrF") Then
						return _clause.JoinConditions("Num_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Num_AmbTrF, Parameters.Num_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumCapRH_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumCapRH_AmbTrF") Then
						return _clause.JoinConditions("NumCapRH_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.NumCapRH_AmbTrF, Parameters.NumCapRH_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property NumExpRFun_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("NumExpRFun_AmbTrF") Then
						return _clause.JoinConditions("NumExpRFun_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.NumExpRFun_AmbTrF, Parameters.NumExpRFun_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodAmbTr_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodAmbTr_AmbTrF") Then
						return _clause.JoinConditions("CodAmbTr_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.CodAmbTr_AmbTrF, Parameters.CodAmbTr_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property EmpObr_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("EmpObr_AmbTrF") Then
						return _clause.JoinConditions("EmpObr_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.EmpObr_AmbTrF, Parameters.EmpObr_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property CodObr_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("CodObr_AmbTrF") Then
						return _clause.JoinConditions("CodObr_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.CodObr_AmbTrF, Parameters.CodObr_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DescAtividade_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DescAtividade_AmbTrF") Then
						return _clause.JoinConditions("DescAtividade_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.DescAtividade_AmbTrF, Parameters.DescAtividade_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property AtInat_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("AtInat_AmbTrF") Then
						return _clause.JoinConditions("AtInat_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.AtInat_AmbTrF, Parameters.AtInat_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property Anexos_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("Anexos_AmbTrF") Then
						return _clause.JoinConditions("Anexos_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.Anexos_AmbTrF, Parameters.Anexos_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property DataAlt_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("DataAlt_AmbTrF") Then
						return _clause.JoinConditions("DataAlt_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.DataAlt_AmbTrF, Parameters.DataAlt_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property

			Public ReadOnly Property UsrAlt_AmbTrF() As JoinCondition
				Get
					If _clause.JoinConditions.ContainsKey("UsrAlt_AmbTrF") Then
						return _clause.JoinConditions("UsrAlt_AmbTrF")
					Else
						Dim where As JoinCondition = new JoinCondition(ColumnNames.UsrAlt_AmbTrF, Parameters.UsrAlt_AmbTrF, "", WhereParameter.Operand.Equal, False, Nothing, "AmbienteTrabFunc")
						_clause.AddJoinCondition(where)
						Return where
					End If
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class	

''' <summary>
''' Indexer over the base join list keyed by JoinedAlias. Each read wraps the stored JoinParameter
''' in a new JoinClause, and an alias that is not present gives Nothing, so callers must test the
''' result before using it.
''' </summary>
<ComVisible(False)> _
Public Class JoinsProxy
    Inherits ListJoinsParameter
    
    Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
        Get
    
            ' Contains is checked first, so the base Item is only read for an alias known to be in
            ' the list.
            If MyBase.Contains(JoinedAlias) Then
                Return New JoinClause(MyBase.Item(joinedAlias))
            Else
                Return Nothing
            End If
        
        End Get
    End Property    
    
End Class

#End Region	
	
	''' <summary>
	''' Loads every row of the table with a plain text command. The parameter dictionary is Nothing
	''' because the statement has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean

    	Dim parameters As ListDictionary = Nothing
    	
		Return Me.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

	''' <summary>
	''' Loads the row or rows matching the three-part key. The argument order, NumCapRH_AmbTrF,
	''' NumExpRFun_AmbTrF, Num_AmbTrF, matches GetPrimaryKeyFields. The dictionary is filled in a
	''' different order, keyed by the Parameters objects, and the values are paired with them there.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_AmbTrF As Integer, ByVal NumExpRFun_AmbTrF As Int16, ByVal Num_AmbTrF As Int16) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		' Stays empty; the whole predicate after WHERE is the text appended from
		' GetWherePrimaryKey two lines later.
		Dim wherePrimaryKey as String = ""
			
		parameters.Add(_AmbienteTrabFunc.Parameters.Num_AmbTrF, Num_AmbTrF)
		parameters.Add(_AmbienteTrabFunc.Parameters.NumCapRH_AmbTrF, NumCapRH_AmbTrF)
		parameters.Add(_AmbienteTrabFunc.Parameters.NumExpRFun_AmbTrF, NumExpRFun_AmbTrF)

		
		' The SQL opens with text that CriaDeclaracaoParametros builds from the same dictionary
		' passed to LoadFromSql, so the SELECT that follows can refer to the key parameters.
		Dim SQL as String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        SQL += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		SQL += Me.GetWherePrimaryKey()
        
		Return Me.LoadFromSql(SQL, parameters, UAUADODB.CommandTypeEnum.adCmdText)

  	End Function 

#Region "ColumnNames COM"
	''' <summary>
	''' Cache for the COM column-name wrapper; ColumnNamesCOM creates it on first call and returns
	''' the same instance afterwards.
	''' </summary>
	Private ab As AmbienteTrabFuncColumnNames
	Public Function ColumnNamesCOM() As AmbienteTrabFuncColumnNames
		If (ab Is Nothing) Then
			ab = New AmbienteTrabFuncColumnNames
		End If
		Return ab
	End Function

	''' <summary>
	''' COM-visible mirror of the ColumnNames constants. Each read-only property returns the
	''' constant of the same name through AmbienteTrabFunc.ColumnNames, so COM callers and .NET
	''' callers see identical column names.
	''' </summary>
	<ComClass()> _
 	Public class AmbienteTrabFuncColumnNames

	   	Public ReadOnly Property Num_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.Num_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property NumCapRH_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.NumCapRH_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property NumExpRFun_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.NumExpRFun_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property CodAmbTr_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.CodAmbTr_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property EmpObr_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.EmpObr_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property CodObr_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.CodObr_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property DescAtividade_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.DescAtividade_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property AtInat_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.AtInat_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property Anexos_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.Anexos_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property DataAlt_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.DataAlt_AmbTrF
		   	End Get
   		End Property

	   	Public ReadOnly Property UsrAlt_AmbTrF() As string
	   		Get
		   		Return AmbienteTrabFunc.ColumnNames.UsrAlt_AmbTrF
		   	End Get
   		End Property
	End Class
#End Region	

	''' <summary>
	''' Column-name constants used by the where, aggregate and join factories and by the
	''' IsColumnNull and SetColumnNull calls. Their text also serves as the dictionary key in
	''' TearOffJoinParameter, so renaming one means changing the matching literal there as well.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Num_AmbTrF As String = "Num_AmbTrF"
		Public Const NumCapRH_AmbTrF As String = "NumCapRH_AmbTrF"
		Public Const NumExpRFun_AmbTrF As String = "NumExpRFun_AmbTrF"
		Public Const CodAmbTr_AmbTrF As String = "CodAmbTr_AmbTrF"
		Public Const EmpObr_AmbTrF As String = "EmpObr_AmbTrF"
		Public Const CodObr_AmbTrF As String = "CodObr_AmbTrF"
		Public Const DescAtividade_AmbTrF As String = "DescAtividade_AmbTrF"
		Public Const AtInat_AmbTrF As String = "AtInat_AmbTrF"
		Public Const Anexos_AmbTrF As String = "Anexos_AmbTrF"
		Public Const DataAlt_AmbTrF As String = "DataAlt_AmbTrF"
		Public Const UsrAlt_AmbTrF As String = "UsrAlt_AmbTrF"

	End Class
    
	''' <summary>
	''' Typed parameter factories. Each Shared getter calls CriaADODBAParameter on every read with
	''' an at-sign-prefixed name, an SqlDbType and a size. Fixed-size types pass 0, and the VarChar
	''' columns pass 30, 5, 999 and 8. GetInsertCommand and AddJoinCondition strip the at sign to
	''' recover the column name, so every name must stay the at sign followed by the exact column
	''' name.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
		
		Public Shared ReadOnly Property Num_AmbTrF As UAUADODB.Parameter
			Get
				' Num_AmbTrF is SmallInt here and Int16 in the typed property below; these types
				' must change together.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_AmbTrF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH_AmbTrF As UAUADODB.Parameter
			Get
				' Int in the database and Integer in the typed property, unlike the two SmallInt
				' key columns.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_AmbTrF", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumExpRFun_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumExpRFun_AmbTrF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodAmbTr_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodAmbTr_AmbTrF", SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property EmpObr_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@EmpObr_AmbTrF", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodObr_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodObr_AmbTrF", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DescAtividade_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescAtividade_AmbTrF", SqlDbType.VarChar, 999)
			End Get
		End Property

		Public Shared ReadOnly Property AtInat_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@AtInat_AmbTrF", SqlDbType.Bit, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_AmbTrF", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_AmbTrF", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_AmbTrF As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_AmbTrF", SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class		

	''' <summary>
	''' Created once per entity and reused, so conditions registered by one caller stay cached for
	''' any later caller until WhereClauseReset runs.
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
	''' Lazily created like Where, and shared the same way until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property
	
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
		Dim strColumns As New StringBuilder()
		Dim strValues As New StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		For Each p As UAUADODB.Parameter In cmd.Parameters
			strColumns.Append("[") 
			strColumns.Append(p.Name.Replace("@","")) 
			strColumns.Append("],") 
			strValues.Append("?,")
		Next p

		' ToString(0, Length - 1) cuts the trailing comma from each list. This relies on the lists
		' being non-empty, which holds because CreateParameters always appends all eleven
		' parameters.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColumns.ToString(0, strColumns.Length - 1), strValues.ToString(0, strValues.Length - 1))
		
    	Return cmd
    	
  	End Function
	
	''' <summary>
	''' Uses the same eleven parameters as the insert; the statement text comes from the base
	''' GetSQLUpdate, which receives the parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
    	Return cmd
    	
  	End Function	
  	
	''' <summary>
	''' Binds only the three key parameters. The text is the parameter prelude from
	''' CriaDeclaracaoParametros followed by a DELETE whose predicate comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim strSql as new StringBuilder()
		Dim cmd as UAUADODB.Command = new UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Num_AmbTrF)
		cmd.Parameters.Append(Parameters.NumCapRH_AmbTrF)
		cmd.Parameters.Append(Parameters.NumExpRFun_AmbTrF)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + Me.GetWherePrimaryKey		
		
    	Return cmd
    	
  	End Function	
  	
	''' <summary>
	''' Fixed parameter order shared by insert and update. The INSERT column list is derived from
	''' this order, so adding a column means adding its Parameters entry here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
	
	
		cmd.Parameters.Append(Parameters.Num_AmbTrF)
		cmd.Parameters.Append(Parameters.NumCapRH_AmbTrF)
		cmd.Parameters.Append(Parameters.NumExpRFun_AmbTrF)
		cmd.Parameters.Append(Parameters.CodAmbTr_AmbTrF)
		cmd.Parameters.Append(Parameters.EmpObr_AmbTrF)
		cmd.Parameters.Append(Parameters.CodObr_AmbTrF)
		cmd.Parameters.Append(Parameters.DescAtividade_AmbTrF)
		cmd.Parameters.Append(Parameters.AtInat_AmbTrF)
		cmd.Parameters.Append(Parameters.Anexos_AmbTrF)
		cmd.Parameters.Append(Parameters.DataAlt_AmbTrF)
		cmd.Parameters.Append(Parameters.UsrAlt_AmbTrF)
	
  	End Sub	
  	
	''' <summary>
	''' Key columns in the order the LoadByPrimaryKey and Delete arguments use.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		Return New String() {"NumCapRH_AmbTrF", "NumExpRFun_AmbTrF", "Num_AmbTrF"}
  	End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. An
	''' Index at or beyond RowCount steps to the last row. For example, with RowCount 5 and Index 7
	''' it makes 4 moves and ends on the last row. Index 0 or below lands on the first row. Index 2
	''' rewinds, makes two moves and lands on the third row.
	''' </summary>
	Public Sub Item(Index as Integer)
		
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			' The loop runs from 0 to RowCount minus 2, which makes RowCount minus 1 moves. When
			' RowCount is 0, any Index of 0 or more takes this branch, the loop does not run and
			' the cursor is only rewound.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i	
			Return
		End If	
		
		If Index <= 0 Then
			Me.Rewind()
			Return
		End If
		
		Me.Rewind()
		For i As Integer = 0 To Index - 1
			Me.MoveNext()
		Next i
		
	End Sub
	
  	''' <summary>
  	''' Created on first read and registered with Query through SetJoins only then. Later reads
  	''' return the same list and do not register it again.
  	''' </summary>
  	Public ReadOnly Property Joins as JoinsProxy
		Get
		
			If (_joins Is Nothing) Then
    			_joins = new JoinsProxy()
    			Me.Query.SetJoins(_joins)
			End If
        
	        Return _joins
    	End Get
  	End Property

  	''' <summary>
  	''' Nothing until the Joins property is first read.
  	''' </summary>
  	Private _joins As JoinsProxy = Nothing	
  	
	Private _whereClause As WhereClause = Nothing
  	Private _aggregateClause as AggregateClause = Nothing
  	
	''' <summary>
	''' One Field slot per column. Each typed property passes its slot to GetField together with the
	''' column name on every read and write.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Private Class MyFields
	
		Public Property Num_AmbTrF as UAUADODB.Field
		Public Property NumCapRH_AmbTrF as UAUADODB.Field
		Public Property NumExpRFun_AmbTrF as UAUADODB.Field
		Public Property CodAmbTr_AmbTrF as UAUADODB.Field
		Public Property EmpObr_AmbTrF as UAUADODB.Field
		Public Property CodObr_AmbTrF as UAUADODB.Field
		Public Property DescAtividade_AmbTrF as UAUADODB.Field
		Public Property AtInat_AmbTrF as UAUADODB.Field
		Public Property Anexos_AmbTrF as UAUADODB.Field
		Public Property DataAlt_AmbTrF as UAUADODB.Field
		Public Property UsrAlt_AmbTrF as UAUADODB.Field
	
	End Class
	
    ''' <summary>
    ''' Fixing QuerySource here gives every SQL string and clause parameter built by this class the
    ''' same table name.
    ''' </summary>
    Public Sub New() 
    	
    	Me.QuerySource = "AmbienteTrabFunc"
    	
    End Sub
    
    Public Overrides Sub AddNew()
    
        MyBase.AddNew()
        
        	
    End Sub
    
    ''' <summary>
    ''' Validation entry point used by AddNew, Insert and Alter; it runs only the not-null checks,
    ''' and the Catch rethrows the exception unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objAmbienteTrabFuncInfo As AmbienteTrabFuncInfo)

        Try
            ValidaDadosNotNull(objAmbienteTrabFuncInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal NumCapRH_AmbTrF As Integer, NumExpRFun_AmbTrF As Int16, Num_AmbTrF As Int16)

        Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checks every required field before throwing, and reports all of them in one
    ''' ExceptionValoresInvalidos. The message is a comma-separated list with a trailing comma. If
    ''' CodAmbTr_AmbTrF and UsrAlt_AmbTrF are both Nothing, the list is
    ''' "CodAmbTr_AmbTrF,UsrAlt_AmbTrF,". Only Nothing counts as missing, so an empty string passes.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAmbienteTrabFuncInfo As AmbienteTrabFuncInfo)

        Dim ListaErros as String = ""

        Try

            If objAmbienteTrabFuncInfo.CodAmbTr_AmbTrF Is Nothing Then
                ListaErros = ListaErros + "CodAmbTr_AmbTrF,"
            End If

            If objAmbienteTrabFuncInfo.CodObr_AmbTrF Is Nothing Then
                ListaErros = ListaErros + "CodObr_AmbTrF,"
            End If

            ' A time-only VB date literal has the date part 1/1/0001, so this compares against the
            ' default Date value. A DataAlt_AmbTrF that was never set is therefore reported as
            ' missing.
            If objAmbienteTrabFuncInfo.DataAlt_AmbTrF = CDate("#12:00:00 AM#") Then
                ListaErros = ListaErros + "DataAlt_AmbTrF,"
            End If

            If objAmbienteTrabFuncInfo.UsrAlt_AmbTrF Is Nothing Then
                ListaErros = ListaErros + "UsrAlt_AmbTrF,"
            End If

			If ListaErros <> ""
				Throw New ExceptionValoresInvalidos("", ListaErros)
			End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

  	
	''' <summary>
	''' Validates the Info object, then writes it into the loaded rows as an update or an insert. If
	''' rows are loaded and FindByPrimaryKey lands on a match, that row is overwritten. If the
	''' search ends at EOF, or nothing is loaded, a new row is added first. The key fields are
	''' written as well, so an existing row keeps the key it was found by.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAmbienteTrabFuncInfo As AmbienteTrabFuncInfo)

        Try
            ValidaDados(objAmbienteTrabFuncInfo)

	        ' With no rows loaded, the key search is skipped and a new row is added directly.
	        If (MyBase.RowCount <> 0) Then
		        MyBase.FindByPrimaryKey(objAmbienteTrabFuncInfo)
		        If MyBase.DefaultView.EOF Then
			        MyBase.AddNew()
		        End If
	        Else
		        MyBase.AddNew()
	        End If        	

            Me.Num_AmbTrF = objAmbienteTrabFuncInfo.Num_AmbTrF
            Me.NumCapRH_AmbTrF = objAmbienteTrabFuncInfo.NumCapRH_AmbTrF
            Me.NumExpRFun_AmbTrF = objAmbienteTrabFuncInfo.NumExpRFun_AmbTrF
            Me.CodAmbTr_AmbTrF = objAmbienteTrabFuncInfo.CodAmbTr_AmbTrF
            Me.EmpObr_AmbTrF = objAmbienteTrabFuncInfo.EmpObr_AmbTrF
            Me.CodObr_AmbTrF = objAmbienteTrabFuncInfo.CodObr_AmbTrF
            ' The two nullable columns carry NULL across through IsColumnNull and SetColumnNull
            ' instead of copying the Info's default value; every other field is copied as it is.
            If objAmbienteTrabFuncInfo.IsColumnNull(objAmbienteTrabFuncInfo.ColumnNames().DescAtividade_AmbTrF) Then
                Me.SetColumnNull(objAmbienteTrabFuncInfo.ColumnNames().DescAtividade_AmbTrF)
            Else
                Me.DescAtividade_AmbTrF = objAmbienteTrabFuncInfo.DescAtividade_AmbTrF
            End If
            Me.AtInat_AmbTrF = objAmbienteTrabFuncInfo.AtInat_AmbTrF
            If objAmbienteTrabFuncInfo.IsColumnNull(objAmbienteTrabFuncInfo.ColumnNames().Anexos_AmbTrF) Then
                Me.SetColumnNull(objAmbienteTrabFuncInfo.ColumnNames().Anexos_AmbTrF)
            Else
                Me.Anexos_AmbTrF = objAmbienteTrabFuncInfo.Anexos_AmbTrF
            End If
            Me.DataAlt_AmbTrF = objAmbienteTrabFuncInfo.DataAlt_AmbTrF
            Me.UsrAlt_AmbTrF = objAmbienteTrabFuncInfo.UsrAlt_AmbTrF

        Catch ex As Exception
            Throw
        End Try
End Sub

	''' <summary>
	''' Validates the data, then hands the Info object to the base Insert; the rows loaded in this
	''' entity are not updated here.
	''' </summary>
	Public Sub Insert(ByVal objAmbienteTrabFuncInfo As AmbienteTrabFuncInfo)
	
        Try
            ValidaDados(objAmbienteTrabFuncInfo)
	        MyBase.Insert(objAmbienteTrabFuncInfo)
			'insert eftuado. Nada mais deve acontecer

        Catch ex As Exception
            Throw
        End Try
End Sub

	''' <summary>
	''' Same validation as Insert, then delegates the change to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objAmbienteTrabFuncInfo As AmbienteTrabFuncInfo)

        Try
            ValidaDados(objAmbienteTrabFuncInfo)
        	MyBase.Alter(objAmbienteTrabFuncInfo)
        Catch ex As Exception
            Throw
        End Try
End Sub
	
	''' <summary>
	''' Builds an Info object holding only the three key fields, then calls the Info overload; its
	''' other fields keep their defaults, and only the key is needed for the delete.
	''' </summary>
	Public Sub Delete(ByVal NumCapRH_AmbTrF As Integer, ByVal NumExpRFun_AmbTrF As Int16, ByVal Num_AmbTrF As Int16)
		Try
			ValidaDELETE(NumCapRH_AmbTrF, NumExpRFun_AmbTrF, Num_AmbTrF)
			Dim objAmbienteTrabFuncInfo as New AmbienteTrabFuncInfo()
			objAmbienteTrabFuncInfo.Num_AmbTrF = Num_AmbTrF
			objAmbienteTrabFuncInfo.NumCapRH_AmbTrF = NumCapRH_AmbTrF
			objAmbienteTrabFuncInfo.NumExpRFun_AmbTrF = NumExpRFun_AmbTrF
			Delete(objAmbienteTrabFuncInfo)
		Catch ex As Exception
  			Throw 			
		End Try
	End Sub
	
	''' <summary>
	''' Deletes through the base class, then removes the same key from the loaded rows if any are
	''' present. The position and filter are saved, a key-only filter object is searched, and a
	''' found row is deleted and accepted. The position and filter are then restored, so the
	''' caller's cursor state stays as it was.
	''' </summary>
	Public Sub Delete(ByVal objAmbienteTrabFuncInfo As AmbienteTrabFuncInfo)
		Dim objAmbienteTrabFunc as New AmbienteTrabFunc()
		Try
			ValidaDELETE(objAmbienteTrabFuncInfo.NumCapRH_AmbTrF, objAmbienteTrabFuncInfo.NumExpRFun_AmbTrF, objAmbienteTrabFuncInfo.Num_AmbTrF)
			MyBase.Delete(objAmbienteTrabFuncInfo)
			' With no rows loaded there is nothing to remove from the local set, so the search and
			' the position save are skipped.
			If (MyBase.RowCount <> 0) Then
				MyBase.ArmazenarPosicaoEFiltro()
				
				Dim filtro As New AmbienteTrabFuncInfo()

				filtro.Num_AmbTrF = objAmbienteTrabFuncInfo.Num_AmbTrF 
				filtro.NumCapRH_AmbTrF = objAmbienteTrabFuncInfo.NumCapRH_AmbTrF 
				filtro.NumExpRFun_AmbTrF = objAmbienteTrabFuncInfo.NumExpRFun_AmbTrF

				MyBase.FindByPrimaryKey(filtro)
				' At EOF the key was not among the loaded rows, and only the position and filter
				' restore runs.
				If Not MyBase.DefaultView.EOF Then
					MyBase.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
					
				MyBase.RestaurarPosicaoFiltro()
			End If
			
		Catch ex As Exception
  			Throw 			
		End Try
	End Sub
	
	Public Function GetInfoData() As AmbienteTrabFuncInfo
		Dim objAmbienteTrabFuncInfo as New AmbienteTrabFuncInfo()
		' The condition is false when the view is at BOF or EOF, where there is no current
		' row. Then an Info with default values is returned.
		If Not (MyBase.DefaultView.EOF) AndAlso Not (MyBase.DefaultView.BOF) Then
			objAmbienteTrabFuncInfo.Num_AmbTrF = Me.Num_AmbTrF
			objAmbienteTrabFuncInfo.NumCapRH_AmbTrF = Me.NumCapRH_AmbTrF
			objAmbienteTrabFuncInfo.NumExpRFun_AmbTrF = Me.NumExpRFun_AmbTrF
			objAmbienteTrabFuncInfo.CodAmbTr_AmbTrF = Me.CodAmbTr_AmbTrF
			objAmbienteTrabFuncInfo.EmpObr_AmbTrF = Me.EmpObr_AmbTrF
			objAmbienteTrabFuncInfo.CodObr_AmbTrF = Me.CodObr_AmbTrF
			' A NULL in a nullable column leaves the Info field at its default instead of reading
			' the column.
			If Not Me.IsColumnNull("DescAtividade_AmbTrF") Then
			objAmbienteTrabFuncInfo.DescAtividade_AmbTrF = Me.DescAtividade_AmbTrF
			End If
			objAmbienteTrabFuncInfo.AtInat_AmbTrF = Me.AtInat_AmbTrF
			If Not Me.IsColumnNull("Anexos_AmbTrF") Then
			objAmbienteTrabFuncInfo.Anexos_AmbTrF = Me.Anexos_AmbTrF
			End If
			objAmbienteTrabFuncInfo.DataAlt_AmbTrF = Me.DataAlt_AmbTrF
			objAmbienteTrabFuncInfo.UsrAlt_AmbTrF = Me.UsrAlt_AmbTrF
		End If
		Return objAmbienteTrabFuncInfo
	End Function

	
	''' <summary>
	''' String view of the column. NULL reads as an empty string, and assigning an empty string
	''' stores NULL. So s_X = "" followed by a read of s_X gives "", and IsColumnNull(X) is then
	''' true.
	''' </summary>
	Public Overridable Property s_Num_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.Num_AmbTrF) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(Me.fields.Num_AmbTrF, "Num_AmbTrF"))
        	End If
		End Get
		Set
			' VB string equality treats Nothing as an empty string, so assigning Nothing also sets
			' the column to NULL.
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.Num_AmbTrF)        		
			Else
        		' A non-empty value is converted by SetShortAsString and stored through the typed
        		' Num_AmbTrF setter below.
        		Me.Num_AmbTrF = Me.SetShortAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.NumCapRH_AmbTrF) Then
				Return String.Empty
			Else
				' NumCapRH_AmbTrF goes through the Integer helpers, matching its Int parameter,
				' while the other numeric keys use the Short helpers.
				Return Me.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_AmbTrF, "NumCapRH_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.NumCapRH_AmbTrF)        		
			Else
        		Me.NumCapRH_AmbTrF = Me.SetIntegerAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_NumExpRFun_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.NumExpRFun_AmbTrF) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(Me.fields.NumExpRFun_AmbTrF, "NumExpRFun_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.NumExpRFun_AmbTrF)        		
			Else
        		Me.NumExpRFun_AmbTrF = Me.SetShortAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_CodAmbTr_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.CodAmbTr_AmbTrF) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.CodAmbTr_AmbTrF, "CodAmbTr_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.CodAmbTr_AmbTrF)        		
			Else
        		Me.CodAmbTr_AmbTrF = Me.SetStringAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_EmpObr_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.EmpObr_AmbTrF) Then
				Return String.Empty
			Else
				Return Me.GetShortAsString(MyBase.GetField(Me.fields.EmpObr_AmbTrF, "EmpObr_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.EmpObr_AmbTrF)        		
			Else
        		Me.EmpObr_AmbTrF = Me.SetShortAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_CodObr_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.CodObr_AmbTrF) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.CodObr_AmbTrF, "CodObr_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.CodObr_AmbTrF)        		
			Else
        		Me.CodObr_AmbTrF = Me.SetStringAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_DescAtividade_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.DescAtividade_AmbTrF) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.DescAtividade_AmbTrF, "DescAtividade_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.DescAtividade_AmbTrF)        		
			Else
        		Me.DescAtividade_AmbTrF = Me.SetStringAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_AtInat_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.AtInat_AmbTrF) Then
				Return String.Empty
			Else
				' The Bit column goes through the Boolean string helpers; the text accepted on set
				' is whatever SetBooleanAsString parses.
				Return Me.GetBooleanAsString(MyBase.GetField(Me.fields.AtInat_AmbTrF, "AtInat_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.AtInat_AmbTrF)        		
			Else
        		Me.AtInat_AmbTrF = Me.SetBooleanAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_Anexos_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.Anexos_AmbTrF) Then
				Return String.Empty
			Else
				' The TinyInt column goes through the Byte helpers, matching the Byte typed
				' property.
				Return Me.GetByteAsString(MyBase.GetField(Me.fields.Anexos_AmbTrF, "Anexos_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.Anexos_AmbTrF)        		
			Else
        		Me.Anexos_AmbTrF = Me.SetByteAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.DataAlt_AmbTrF) Then
				Return String.Empty
			Else
				' The date column is formatted and parsed by the DateTime string helpers.
				Return Me.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_AmbTrF, "DataAlt_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.DataAlt_AmbTrF)        		
			Else
        		Me.DataAlt_AmbTrF = Me.SetDateTimeAsString(value)
        	End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_AmbTrF As String
		Get
			If Me.IsColumnNull(AmbienteTrabFunc.ColumnNames.UsrAlt_AmbTrF) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_AmbTrF, "UsrAlt_AmbTrF"))
        	End If
		End Get
		Set
			If (String.Empty = value) Then
				Me.SetColumnNull(AmbienteTrabFunc.ColumnNames.UsrAlt_AmbTrF)        		
			Else
        		Me.UsrAlt_AmbTrF = Me.SetStringAsString(value)
        	End If
		End Set
	End Property


	''' <summary>
	''' The typed accessors read and write the current row through the base Get and Set helpers,
	''' with CLR types matching Parameters. SmallInt maps to Int16, Int to Integer, Bit to Boolean,
	''' TinyInt to Byte and DateTime to Date. They do not test for NULL themselves; GetInfoData and
	''' the s_ properties call IsColumnNull first.
	''' </summary>
	Public Overridable Property Num_AmbTrF AS Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Num_AmbTrF, "Num_AmbTrF"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.Num_AmbTrF, "Num_AmbTrF"), Value)
		End Set
	End Property

	Public Overridable Property NumCapRH_AmbTrF AS Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_AmbTrF, "NumCapRH_AmbTrF"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_AmbTrF, "NumCapRH_AmbTrF"), Value)
		End Set
	End Property

	Public Overridable Property NumExpRFun_AmbTrF AS Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.NumExpRFun_AmbTrF, "NumExpRFun_AmbTrF"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.NumExpRFun_AmbTrF, "NumExpRFun_AmbTrF"), Value)
		End Set
	End Property

	Public Overridable Property CodAmbTr_AmbTrF AS String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodAmbTr_AmbTrF, "CodAmbTr_AmbTrF"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodAmbTr_AmbTrF, "CodAmbTr_AmbTrF"), Value)
		End Set
	End Property

	Public Overridable Property EmpObr_AmbTrF AS Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.EmpObr_AmbTrF, "EmpObr_AmbTrF"))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(Me.fields.EmpObr_AmbTrF, "EmpObr_AmbTrF"), Value)
		End Set
	End Property

	Public Overridable Property CodObr_AmbTrF AS String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodObr_AmbTrF, "CodObr_AmbTrF"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CodObr_AmbTrF, "CodObr_AmbTrF"), Value)
		End Set
	End Property

	''' <summary>
	''' DescAtividade_AmbTrF is one of the two columns that AddNew and GetInfoData treat as
	''' nullable, so callers usually test IsColumnNull before reading it.
	''' </summary>
	Public Overridable Property DescAtividade_AmbTrF AS String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.DescAtividade_AmbTrF, "DescAtividade_AmbTrF"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.DescAtividade_AmbTrF, "DescAtividade_AmbTrF"), Value)
		End Set
	End Property

	Public Overridable Property AtInat_AmbTrF AS Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.AtInat_AmbTrF, "AtInat_AmbTrF"))
		End Get
		Set
			MyBase.SetBoolean(MyBase.GetField(Me.fields.AtInat_AmbTrF, "AtInat_AmbTrF"), Value)
		End Set
	End Property

	''' <summary>
	''' The other nullable column handled by AddNew and GetInfoData; the Byte type matches its
	''' TinyInt parameter.
	''' </summary>
	Public Overridable Property Anexos_AmbTrF AS Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_AmbTrF, "Anexos_AmbTrF"))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_AmbTrF, "Anexos_AmbTrF"), Value)
		End Set
	End Property

	''' <summary>
	''' The not-null check treats the default Date value as unset, so the value written here must
	''' differ from it to pass ValidaDados.
	''' </summary>
	Public Overridable Property DataAlt_AmbTrF AS Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_AmbTrF, "DataAlt_AmbTrF"))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_AmbTrF, "DataAlt_AmbTrF"), Value)
		End Set
	End Property

	Public Overridable Property UsrAlt_AmbTrF AS String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_AmbTrF, "UsrAlt_AmbTrF"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_AmbTrF, "UsrAlt_AmbTrF"), Value)
		End Set
	End Property

End Class
