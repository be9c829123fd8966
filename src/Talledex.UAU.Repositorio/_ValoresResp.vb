' Maps one table, ValoresResp, to a data-access entity built on SqlClientEntity. Typed properties
' read and write the row under the recordset cursor. The nested Where, Aggregate and Join clause
' objects add conditions to the entity's shared Query object for dynamic queries. LoadAll and
' LoadByPrimaryKey build SQL text and pass it to LoadFromSql, while GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand take their parameters from the Parameters factory. The
' methods that take a ValoresRespInfo copy values between that object and the current row, and
' Delete also removes the matching local row. Properties, parameters, join keys and the primary
' key all meet on the ColumnNames constants, so a column rename must be made there and in
' Parameters together.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Every instance property acts on whichever row the recordset cursor points at. Callers must
''' position the cursor first, through LoadByPrimaryKey, Item or FindByPrimaryKey. Reading at BOF or
''' EOF is left to the base-class getters.
''' </summary>
Public MustInherit Class _ValoresResp
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, all starting as Nothing. Each typed property passes its
	''' slot, together with the column name, to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' Sets the table name used by LoadAll, LoadByPrimaryKey, the three command builders and
		' every where parameter. It is set in the constructor so it is in place before any of
		' those run.
		Me.QuerySource = "ValoresResp"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class only. The overload that takes a ValoresRespInfo
	''' further down decides whether a new row is needed and then fills it.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#Region "Where Clause"
''' <summary>
''' Builds equality conditions for this entity's Query. The first read of each column property
''' creates a WhereParameter and registers it, and later reads return that same object. Conditions
''' therefore accumulate on the shared Query until WhereClauseReset clears them.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
   Public Class WhereClause

	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
		Me._entity = entity
	End Sub

	''' <summary>
	''' Created once per clause on first use. Its properties register a fresh parameter on every
	''' read, so reading TearOff.Peso_ValResp twice adds two separate conditions on that column. The
	''' cached properties of WhereClause cannot do that.
	''' </summary>
	Public ReadOnly Property TearOff() As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffWhereParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

#Region "TearOff's"
	''' <summary>
	''' Each property builds a new WhereParameter from the ColumnNames constant and a new Parameters
	''' object, with the Equal operand. It adds the parameter to the owning entity's Query before
	''' returning it, so the returned object is already part of the next query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property Num_ValResp() As WhereParameter
			Get
				' The parameter carries both the bare column name and the "@"-prefixed typed
				' parameter from Parameters, so the column and its value type stay paired.
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Num_ValResp, Parameters.Num_ValResp, WhereParameter.Operand.Equal)
				' Registering under QuerySource attaches the condition to this entity's table,
				' ValoresResp, within the Query.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumForm_ValResp() As WhereParameter
			Get
				' Same pattern as the other properties: a new parameter object is made and
				' registered with the Query on every read.
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumForm_ValResp, Parameters.NumForm_ValResp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property NumPerg_ValResp() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumPerg_ValResp, Parameters.NumPerg_ValResp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Resp_ValResp() As WhereParameter
			Get
				' Resp_ValResp is the only text column. Its parameter is a VarChar of size 30, so
				' a compared value longer than 30 characters does not fit the declared size.
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Resp_ValResp, Parameters.Resp_ValResp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ComObs_ValResp() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ComObs_ValResp, Parameters.ComObs_ValResp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Ordem_ValResp() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Ordem_ValResp, Parameters.Ordem_ValResp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property ObsObrigatorio_ValResp() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.ObsObrigatorio_ValResp, Parameters.ObsObrigatorio_ValResp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Peso_ValResp() As WhereParameter
			Get
				' Peso_ValResp is the only Double column. Its parameter comes from the separate
				' adDouble call in Parameters.
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Peso_ValResp, Parameters.Peso_ValResp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property

		Public ReadOnly Property Anexos_ValResp() As WhereParameter
			Get
				Dim parametro As WhereParameter = New WhereParameter(ColumnNames.Anexos_ValResp, Parameters.Anexos_ValResp, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
				Return parametro
			End Get
		End Property


		''' <summary>
		''' Back-reference to the owning WhereClause. The properties reach the entity's Query
		''' through it.
		''' </summary>
		Private _clause as WhereClause
	End Class
	#End Region	

	''' <summary>
	''' Cached accessor. The first read goes through TearOff and registers one condition, and later
	''' reads return the same object without adding another. WhereClauseReset empties this cache.
	''' </summary>
	Public ReadOnly Property Num_ValResp() As WhereParameter 
		Get
			If _Num_ValResp_W Is Nothing Then
				_Num_ValResp_W = TearOff.Num_ValResp
			End If
			Return _Num_ValResp_W
		End Get
	End Property

	''' <summary>
	''' Same lazy caching as Num_ValResp, keyed on NumForm_ValResp.
	''' </summary>
	Public ReadOnly Property NumForm_ValResp() As WhereParameter 
		Get
			If _NumForm_ValResp_W Is Nothing Then
				_NumForm_ValResp_W = TearOff.NumForm_ValResp
			End If
			Return _NumForm_ValResp_W
		End Get
	End Property

	Public ReadOnly Property NumPerg_ValResp() As WhereParameter 
		Get
			If _NumPerg_ValResp_W Is Nothing Then
				_NumPerg_ValResp_W = TearOff.NumPerg_ValResp
			End If
			Return _NumPerg_ValResp_W
		End Get
	End Property

	Public ReadOnly Property Resp_ValResp() As WhereParameter 
		Get
			If _Resp_ValResp_W Is Nothing Then
				_Resp_ValResp_W = TearOff.Resp_ValResp
			End If
			Return _Resp_ValResp_W
		End Get
	End Property

	Public ReadOnly Property ComObs_ValResp() As WhereParameter 
		Get
			If _ComObs_ValResp_W Is Nothing Then
				_ComObs_ValResp_W = TearOff.ComObs_ValResp
			End If
			Return _ComObs_ValResp_W
		End Get
	End Property

	Public ReadOnly Property Ordem_ValResp() As WhereParameter 
		Get
			If _Ordem_ValResp_W Is Nothing Then
				_Ordem_ValResp_W = TearOff.Ordem_ValResp
			End If
			Return _Ordem_ValResp_W
		End Get
	End Property

	''' <summary>
	''' Same lazy caching. Reading this property, even only to inspect it, registers a condition on
	''' ObsObrigatorio_ValResp in the Query.
	''' </summary>
	Public ReadOnly Property ObsObrigatorio_ValResp() As WhereParameter 
		Get
			If _ObsObrigatorio_ValResp_W Is Nothing Then
				_ObsObrigatorio_ValResp_W = TearOff.ObsObrigatorio_ValResp
			End If
			Return _ObsObrigatorio_ValResp_W
		End Get
	End Property

	Public ReadOnly Property Peso_ValResp() As WhereParameter 
		Get
			If _Peso_ValResp_W Is Nothing Then
				_Peso_ValResp_W = TearOff.Peso_ValResp
			End If
			Return _Peso_ValResp_W
		End Get
	End Property

	Public ReadOnly Property Anexos_ValResp() As WhereParameter 
		Get
			If _Anexos_ValResp_W Is Nothing Then
				_Anexos_ValResp_W = TearOff.Anexos_ValResp
			End If
			Return _Anexos_ValResp_W
		End Get
	End Property

	''' <summary>
	''' Per-column cache slots. A Nothing slot means no condition has been registered through the
	''' cached property since the last reset.
	''' </summary>
	Private _Num_ValResp_W As WhereParameter = Nothing
	Private _NumForm_ValResp_W As WhereParameter = Nothing
	Private _NumPerg_ValResp_W As WhereParameter = Nothing
	Private _Resp_ValResp_W As WhereParameter = Nothing
	Private _ComObs_ValResp_W As WhereParameter = Nothing
	Private _Ordem_ValResp_W As WhereParameter = Nothing
	Private _ObsObrigatorio_ValResp_W As WhereParameter = Nothing
	Private _Peso_ValResp_W As WhereParameter = Nothing
	Private _Anexos_ValResp_W As WhereParameter = Nothing

	''' <summary>
	''' Clears the cache slots and the Query's where list together. Flushing only the Query would
	''' leave cached properties returning parameters that are no longer registered. Clearing only
	''' the cache would leave the old conditions in force on the next load.
	''' </summary>
	Public Sub WhereClauseReset()

	_Num_ValResp_W = Nothing
	_NumForm_ValResp_W = Nothing
	_NumPerg_ValResp_W = Nothing
	_Resp_ValResp_W = Nothing
	_ComObs_ValResp_W = Nothing
	_Ordem_ValResp_W = Nothing
	_ObsObrigatorio_ValResp_W = Nothing
	_Peso_ValResp_W = Nothing
	_Anexos_ValResp_W = Nothing
		' Empties the where list of the shared Query. This also discards conditions added directly
		' through TearOff.
		Me._entity.Query.FlushWhereParameters()

	End Sub

	''' <summary>
	''' The entity whose Query receives the conditions. It is set once by the constructor.
	''' </summary>
	Private _entity As Talledex.UAU.DAL.BusinessEntity
	Private _tearOff As TearOffWhereParameter
   End Class	

	''' <summary>
	''' Lazily creates one WhereClause per entity. Its cache and registered conditions persist
	''' across loads until WhereClauseReset is called.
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
''' Aggregate counterpart of WhereClause, with the same lazy cache and TearOff structure. Parameters
''' go to AddAggregateParameter, which, unlike AddWhereParemeter, is not given the query source.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)> _
   Public Class AggregateClause

       Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
           Me._entity = entity
       End Sub

	''' <summary>
	''' Created once per clause on first use. Like the where version, its properties add a new
	''' aggregate parameter on every read.
	''' </summary>
	Public ReadOnly Property TearOff() As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = New TearOffAggregateParameter(Me)
			End If
			Return _tearOff
		End Get
	End Property

#Region "TearOff's"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

	Public ReadOnly Property Num_ValResp() As AggregateParameter
		Get
			' An AggregateParameter takes the column name and typed parameter but no operand. The
			' kind of aggregate is not set here.
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Num_ValResp, Parameters.Num_ValResp)
			' Adds the parameter to the Query's aggregate list at once, so the returned object is
			' already part of the next query.
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property

	Public ReadOnly Property NumForm_ValResp() As AggregateParameter
		Get
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumForm_ValResp, Parameters.NumForm_ValResp)
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property

	Public ReadOnly Property NumPerg_ValResp() As AggregateParameter
		Get
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumPerg_ValResp, Parameters.NumPerg_ValResp)
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property

	Public ReadOnly Property Resp_ValResp() As AggregateParameter
		Get
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Resp_ValResp, Parameters.Resp_ValResp)
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property

	Public ReadOnly Property ComObs_ValResp() As AggregateParameter
		Get
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ComObs_ValResp, Parameters.ComObs_ValResp)
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property

	Public ReadOnly Property Ordem_ValResp() As AggregateParameter
		Get
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Ordem_ValResp, Parameters.Ordem_ValResp)
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property

	Public ReadOnly Property ObsObrigatorio_ValResp() As AggregateParameter
		Get
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.ObsObrigatorio_ValResp, Parameters.ObsObrigatorio_ValResp)
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property

	Public ReadOnly Property Peso_ValResp() As AggregateParameter
		Get
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Peso_ValResp, Parameters.Peso_ValResp)
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property

	Public ReadOnly Property Anexos_ValResp() As AggregateParameter
		Get
			Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_ValResp, Parameters.Anexos_ValResp)
			Me._clause._entity.Query.AddAggregateParameter(parametro)
			Return parametro
		End Get
	End Property


		''' <summary>
		''' Back-reference to the owning AggregateClause. The properties reach the entity's Query
		''' through it.
		''' </summary>
		Private _clause as AggregateClause
	End Class
	#End Region	

	''' <summary>
	''' Cached accessor. Only the first read registers an aggregate, and AggregateClauseReset
	''' empties the cache.
	''' </summary>
	Public ReadOnly Property Num_ValResp() As AggregateParameter 
		Get
			If _Num_ValResp_W Is Nothing Then
				_Num_ValResp_W = TearOff.Num_ValResp
			End If
			Return _Num_ValResp_W
		End Get
	End Property

	Public ReadOnly Property NumForm_ValResp() As AggregateParameter 
		Get
			If _NumForm_ValResp_W Is Nothing Then
				_NumForm_ValResp_W = TearOff.NumForm_ValResp
			End If
			Return _NumForm_ValResp_W
		End Get
	End Property

	Public ReadOnly Property NumPerg_ValResp() As AggregateParameter 
		Get
			If _NumPerg_ValResp_W Is Nothing Then
				_NumPerg_ValResp_W = TearOff.NumPerg_ValResp
			End If
			Return _NumPerg_ValResp_W
		End Get
	End Property

	Public ReadOnly Property Resp_ValResp() As AggregateParameter 
		Get
			If _Resp_ValResp_W Is Nothing Then
				_Resp_ValResp_W = TearOff.Resp_ValResp
			End If
			Return _Resp_ValResp_W
		End Get
	End Property

	Public ReadOnly Property ComObs_ValResp() As AggregateParameter 
		Get
			If _ComObs_ValResp_W Is Nothing Then
				_ComObs_ValResp_W = TearOff.ComObs_ValResp
			End If
			Return _ComObs_ValResp_W
		End Get
	End Property

	Public ReadOnly Property Ordem_ValResp() As AggregateParameter 
		Get
			If _Ordem_ValResp_W Is Nothing Then
				_Ordem_ValResp_W = TearOff.Ordem_ValResp
			End If
			Return _Ordem_ValResp_W
		End Get
	End Property

	Public ReadOnly Property ObsObrigatorio_ValResp() As AggregateParameter 
		Get
			If _ObsObrigatorio_ValResp_W Is Nothing Then
				_ObsObrigatorio_ValResp_W = TearOff.ObsObrigatorio_ValResp
			End If
			Return _ObsObrigatorio_ValResp_W
		End Get
	End Property

	Public ReadOnly Property Peso_ValResp() As AggregateParameter 
		Get
			If _Peso_ValResp_W Is Nothing Then
				_Peso_ValResp_W = TearOff.Peso_ValResp
			End If
			Return _Peso_ValResp_W
		End Get
	End Property

	Public ReadOnly Property Anexos_ValResp() As AggregateParameter 
		Get
			If _Anexos_ValResp_W Is Nothing Then
				_Anexos_ValResp_W = TearOff.Anexos_ValResp
			End If
			Return _Anexos_ValResp_W
		End Get
	End Property

	''' <summary>
	''' Per-column aggregate cache slots. A Nothing slot means the column has not been registered
	''' through the cached property since the last reset.
	''' </summary>
	Private _Num_ValResp_W As AggregateParameter = Nothing
	Private _NumForm_ValResp_W As AggregateParameter = Nothing
	Private _NumPerg_ValResp_W As AggregateParameter = Nothing
	Private _Resp_ValResp_W As AggregateParameter = Nothing
	Private _ComObs_ValResp_W As AggregateParameter = Nothing
	Private _Ordem_ValResp_W As AggregateParameter = Nothing
	Private _ObsObrigatorio_ValResp_W As AggregateParameter = Nothing
	Private _Peso_ValResp_W As AggregateParameter = Nothing
	Private _Anexos_ValResp_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears both the cache and the Query's aggregate list, for the same reason WhereClauseReset
	''' clears both sides.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_ValResp_W = Nothing
	_NumForm_ValResp_W = Nothing
	_NumPerg_ValResp_W = Nothing
	_Resp_ValResp_W = Nothing
	_ComObs_ValResp_W = Nothing
	_Ordem_ValResp_W = Nothing
	_ObsObrigatorio_ValResp_W = Nothing
	_Peso_ValResp_W = Nothing
	_Anexos_ValResp_W = Nothing
	' Flushing here also drops aggregates added directly through TearOff.
	Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As Talledex.UAU.DAL.BusinessEntity
	Private _tearOff As TearOffAggregateParameter
   End Class	

	''' <summary>
	''' One AggregateClause per entity, created on first access and kept for the entity's lifetime.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing			
#End Region	

#Region "Fields Methods"	


	''' <summary>
	''' Reads the current row through GetField and GetInteger. The Integer type matches the Int
	''' parameter declared for this column in Parameters.
	''' </summary>
	Public Overridable Property Num_ValResp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ValResp, ColumnNames.Num_ValResp))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Num_ValResp, ColumnNames.Num_ValResp), Value)
		End Set
	End Property

	''' <summary>
	''' NumForm_ValResp and NumPerg_ValResp are Short, matching their SmallInt parameters. Assigning
	''' a value outside the Short range fails on the Integer-to-Short conversion before SetShort is
	''' reached.
	''' </summary>
	Public Overridable Property NumForm_ValResp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumForm_ValResp, ColumnNames.NumForm_ValResp))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.NumForm_ValResp, ColumnNames.NumForm_ValResp), Value)
		End Set
	End Property

	Public Overridable Property NumPerg_ValResp As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumPerg_ValResp, ColumnNames.NumPerg_ValResp))
		End Get
		Set
			MyBase.SetShort(MyBase.GetField(fields.NumPerg_ValResp, ColumnNames.NumPerg_ValResp), Value)
		End Set
	End Property

	''' <summary>
	''' Text column. Its insert and update parameter is a VarChar of size 30.
	''' </summary>
	Public Overridable Property Resp_ValResp As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Resp_ValResp, ColumnNames.Resp_ValResp))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Resp_ValResp, ColumnNames.Resp_ValResp), Value)
		End Set
	End Property

	''' <summary>
	''' ComObs_ValResp, ObsObrigatorio_ValResp and Anexos_ValResp are Byte properties matching
	''' TinyInt parameters, so their range is 0 to 255.
	''' </summary>
	Public Overridable Property ComObs_ValResp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ComObs_ValResp, ColumnNames.ComObs_ValResp))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.ComObs_ValResp, ColumnNames.ComObs_ValResp), Value)
		End Set
	End Property

	Public Overridable Property Ordem_ValResp As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Ordem_ValResp, ColumnNames.Ordem_ValResp))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Ordem_ValResp, ColumnNames.Ordem_ValResp), Value)
		End Set
	End Property

	Public Overridable Property ObsObrigatorio_ValResp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.ObsObrigatorio_ValResp, ColumnNames.ObsObrigatorio_ValResp))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.ObsObrigatorio_ValResp, ColumnNames.ObsObrigatorio_ValResp), Value)
		End Set
	End Property

	''' <summary>
	''' Double property. Its parameter is created with adDouble and the numbers 18 and 6 rather than
	''' a SqlDbType.
	''' </summary>
	Public Overridable Property Peso_ValResp As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.Peso_ValResp, ColumnNames.Peso_ValResp))
		End Get
		Set
			MyBase.SetDouble(MyBase.GetField(fields.Peso_ValResp, ColumnNames.Peso_ValResp), Value)
		End Set
	End Property

	Public Overridable Property Anexos_ValResp As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_ValResp, ColumnNames.Anexos_ValResp))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.Anexos_ValResp, ColumnNames.Anexos_ValResp), Value)
		End Set
	End Property


	#Region "String Properties"

		''' <summary>
		''' String view of the column. A null column reads as an empty string instead of going
		''' through GetIntegerAsString. Setting an empty string makes the column null. Any other
		''' text is converted by SetIntegerAsString and stored through Num_ValResp, so "42" stores
		''' 42.
		''' </summary>
		Public Overridable Property s_Num_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ValResp, ColumnNames.Num_ValResp))
			End Get
			Set
				' In Visual Basic an empty string compares equal to Nothing, so assigning either
				' value sets the column to null.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Num_ValResp)
				Else
					' Assigning through Num_ValResp, not the field directly, sends the converted
					' value down the same SetInteger path as a typed assignment.
					Me.Num_ValResp = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_NumForm_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.NumForm_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumForm_ValResp, ColumnNames.NumForm_ValResp))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumForm_ValResp)
				Else
					' The converted value is assigned to a Short property, so text parsing to a
					' number outside the Short range fails at that assignment.
					Me.NumForm_ValResp = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_NumPerg_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.NumPerg_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPerg_ValResp, ColumnNames.NumPerg_ValResp))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.NumPerg_ValResp)
				Else
					Me.NumPerg_ValResp = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property
		
		''' <summary>
		''' Because an empty string means null here, an empty Resp_ValResp cannot be stored through
		''' this property. Assign Resp_ValResp directly when an empty string, rather than null, is
		''' wanted.
		''' </summary>
		Public Overridable Property s_Resp_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.Resp_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Resp_ValResp, ColumnNames.Resp_ValResp))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Resp_ValResp)
				Else
					Me.Resp_ValResp = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_ComObs_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.ComObs_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ComObs_ValResp, ColumnNames.ComObs_ValResp))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ComObs_ValResp)
				Else
					Me.ComObs_ValResp = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_Ordem_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.Ordem_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Ordem_ValResp, ColumnNames.Ordem_ValResp))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Ordem_ValResp)
				Else
					Me.Ordem_ValResp = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property
		
		Public Overridable Property s_ObsObrigatorio_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.ObsObrigatorio_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.ObsObrigatorio_ValResp, ColumnNames.ObsObrigatorio_ValResp))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.ObsObrigatorio_ValResp)
				Else
					Me.ObsObrigatorio_ValResp = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		
		''' <summary>
		''' A null Peso_ValResp reads back as an empty string, not as zero. Callers that parse this
		''' text must handle the empty case.
		''' </summary>
		Public Overridable Property s_Peso_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.Peso_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Peso_ValResp, ColumnNames.Peso_ValResp))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Peso_ValResp)
				Else
					Me.Peso_ValResp = MyBase.SetDoubleAsString(value)
				End If
			End Set
		End Property
		
		''' <summary>
		''' Anexos_ValResp is one of the two columns whose null state AddNew and GetInfoData carry
		''' across. Its string view follows the same rule: an empty string means null.
		''' </summary>
		Public Overridable Property s_Anexos_ValResp As String
			Get
				If Me.IsColumnNull(ColumnNames.Anexos_ValResp) Then
					Return String.Empty
				End If
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_ValResp, ColumnNames.Anexos_ValResp))
			End Get
			Set
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Anexos_ValResp)
				Else
					Me.Anexos_ValResp = MyBase.SetByteAsString(value)
				End If
			End Set
		End Property
		
	#End Region  'String Properties

#End Region


#Region "Validations Save/Delete"
#End Region

#Region "Basic Query Loader"
	''' <summary>
	''' Loads every row of the table into the recordset. The statement has no parameters, so Nothing
	''' is passed as the list. The Boolean comes straight from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim listaParametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, listaParametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The three arguments form the composite key. They are added to the list in the order Num,
	''' NumForm, NumPerg, the same order CreateParameters and GetDeleteCommand use, not the order of
	''' the signature.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumForm_ValResp As Int16, ByVal NumPerg_ValResp As Int16, ByVal Num_ValResp As Int32) As Boolean

		Dim listaParametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey as String = ""
		listaParametros.Add(_ValoresResp.Parameters.Num_ValResp, Num_ValResp)
		listaParametros.Add(_ValoresResp.Parameters.NumForm_ValResp, NumForm_ValResp)
		listaParametros.Add(_ValoresResp.Parameters.NumPerg_ValResp, NumPerg_ValResp)
		' The SQL starts with a prefix built from the parameter list by CriaDeclaracaoParametros,
		' before the SELECT.
		Dim sql as String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		' wherePrimaryKey is still empty here, so sql ends with "WHERE ". The key condition from
		' GetWherePrimaryKey is appended only in the LoadFromSql call below.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		
		wherePrimaryKey = Me.GetWherePrimaryKey()
		' The condition text from GetWherePrimaryKey and the parameters in listaParametros must
		' refer to the same names, or the query will not bind.
		Return MyBase.LoadFromSql(sql & wherePrimaryKey, listaParametros, CommandTypeEnum.adCmdText)

	End Function

#End Region

#Region "Query Logic"
	''' <summary>
	''' Builds a positional INSERT from the parameters made by CreateParameters. With the nine
	''' parameters the text becomes "INSERT INTO [ValoresResp] ([Num_ValResp],...,[Anexos_ValResp])
	''' VALUES (?,?,?,?,?,?,?,?,?)". Values therefore bind in parameter order.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim icmd As Command = New CommandClass()
		Dim ParameterNames As StringBuilder = New StringBuilder()
		Dim ParametersList As StringBuilder = New StringBuilder()
		icmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters( icmd )

		Dim p As Parameter
		For Each p IN icmd.Parameters

			ParameterNames.Append("[")
			' The column name comes from the parameter name with "@" removed, so each parameter in
			' Parameters must be named "@" plus its column name.
			ParameterNames.Append( p.Name.Replace("@","") )
			ParameterNames.Append("],")
			ParametersList.Append("?,")

		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. CreateParameters always
		' appends nine parameters, so neither builder is empty when trimmed.
		icmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ParameterNames.ToString(0, ParameterNames.Length - 1), ParametersList.ToString(0, ParametersList.Length - 1))
		Return icmd

	End Function

	''' <summary>
	''' Gives the base GetSQLUpdate all nine parameters, key columns included, and uses the text it
	''' returns as the command.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim ucmd As Command = New CommandClass()
		ucmd.CommandType = CommandTypeEnum.adCmdText

		Me.CreateParameters( ucmd )

		ucmd.CommandText = Me.GetSQLUpdate(ucmd.Parameters)

		Return ucmd

	End Function

	''' <summary>
	''' Only the three key parameters are appended, in the same Num, NumForm, NumPerg order used
	''' elsewhere, before the prefix and the WHERE condition are built from them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim dcmd As Command = New CommandClass()

		dcmd.CommandType = CommandTypeEnum.adCmdText

		dcmd.Parameters.Append(_ValoresResp.Parameters.Num_ValResp)
		dcmd.Parameters.Append(_ValoresResp.Parameters.NumForm_ValResp)
		dcmd.Parameters.Append(_ValoresResp.Parameters.NumPerg_ValResp)
		' The prefix is built from the command's parameters after the three appends, so it covers
		' exactly the key parameters.
		dcmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(dcmd)

		dcmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		Return dcmd

	End Function

	''' <summary>
	''' The append order here fixes the column order and binding order of the INSERT. Reordering
	''' these lines changes which value lands in which "?" placeholder.
	''' </summary>
	Private Sub CreateParameters (ByVal cmd As Command )

		cmd.Parameters.Append(_ValoresResp.Parameters.Num_ValResp)
		cmd.Parameters.Append(_ValoresResp.Parameters.NumForm_ValResp)
		cmd.Parameters.Append(_ValoresResp.Parameters.NumPerg_ValResp)
		cmd.Parameters.Append(_ValoresResp.Parameters.Resp_ValResp)
		cmd.Parameters.Append(_ValoresResp.Parameters.ComObs_ValResp)
		cmd.Parameters.Append(_ValoresResp.Parameters.Ordem_ValResp)
		cmd.Parameters.Append(_ValoresResp.Parameters.ObsObrigatorio_ValResp)
		cmd.Parameters.Append(_ValoresResp.Parameters.Peso_ValResp)
		cmd.Parameters.Append(_ValoresResp.Parameters.Anexos_ValResp)

	End Sub	

	''' <summary>
	''' Key columns listed as NumForm, NumPerg, Num. The array is declared with upper bound 2, so it
	''' holds three entries.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim primaryKeyHolder(2) As String
		primaryKeyHolder(0) = ColumnNames.NumForm_ValResp
		primaryKeyHolder(1) = ColumnNames.NumPerg_ValResp
		primaryKeyHolder(2) = ColumnNames.Num_ValResp
		Return primaryKeyHolder
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward Index
	''' times; for example, Index 2 on a five-row set rewinds and calls MoveNext twice to land
	''' on the third row. An Index of zero or less stays on the first row, and an Index at or
	''' beyond RowCount steps once per row after the first, leaving the cursor on the last
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
		 ' With RowCount 0 every Index takes this branch, since Index of 0 or more is at least 0.
		 ' The loop then runs from 0 to -2 and does not execute, so only Rewind happens.
		 If Index >= Me.RowCount Then
               Me.Rewind()
               For i As Integer = 0 To Me.RowCount - 2
                   Me.MoveNext()
               Next
           Else If Index <= 0 Then
               Me.Rewind()
           Else	
               Me.Rewind()
               For i As Integer = 0 To Index - 1
                   Me.MoveNext()
               Next
           End If
	End Sub

	''' <summary>
	''' Wraps one JoinParameter from the Joins list. The JoinsProxy indexer builds a new JoinClause
	''' on every read, so the cached fields below live only as long as one wrapper. Join conditions
	''' themselves are stored in JoinParameter.JoinConditions and survive across wrappers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The TearOff wraps the same JoinParameter. It looks each column up in JoinConditions
		''' before creating one, so repeated reads never add a duplicate.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Passes straight through to the JoinParameter, which receives the column name to include
		''' from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached ones together. Clearing only the dictionary
		''' would leave the cached properties returning conditions that are no longer part of the
		''' join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_ValResp_J = Nothing
			_NumForm_ValResp_J = Nothing
			_NumPerg_ValResp_J = Nothing
			_Resp_ValResp_J = Nothing
			_ComObs_ValResp_J = Nothing
			_Ordem_ValResp_J = Nothing
			_ObsObrigatorio_ValResp_J = Nothing
			_Peso_ValResp_J = Nothing
			_Anexos_ValResp_J = Nothing
		End Sub

		''' <summary>
		''' The condition's dictionary key depends on FromJoinClause. With Nothing,
		''' Parameters.Peso_ValResp gives "Peso_ValResp". With a clause whose alias is "V", it gives
		''' "[V].[Peso_ValResp]". An existing key returns the stored condition unchanged, so a
		''' different Operand on a second call is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim nomeColuna As String
			If FromJoinClause Is Nothing Then
				' The unqualified key equals the ColumnNames constant the TearOff properties use,
				' so both paths share one condition for that column.
				nomeColuna = ColumnParameter.Name.Replace("@", "")
			Else
				nomeColuna = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			If _joinparameter.JoinConditions.ContainsKey(nomeColuna) = True Then
				condicao = _joinparameter.JoinConditions(nomeColuna)
			Else
				' The last argument here is Nothing, where the TearOff properties pass the table
				' name "ValoresResp".
				condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condicao)
			End If
			Return condicao
		End Function

		''' <summary>
		''' Cached per JoinClause instance. A new wrapper from Joins(alias) starts with an empty
		''' cache, but the TearOff lookup still finds the stored condition.
		''' </summary>
		Public ReadOnly Property Num_ValResp() As JoinCondition
			Get
				If _Num_ValResp_J Is Nothing Then
					_Num_ValResp_J = TearOff.Num_ValResp
				End If
				Return _Num_ValResp_J
			End Get
		End Property

		Public ReadOnly Property NumForm_ValResp() As JoinCondition
			Get
				If _NumForm_ValResp_J Is Nothing Then
					_NumForm_ValResp_J = TearOff.NumForm_ValResp
				End If
				Return _NumForm_ValResp_J
			End Get
		End Property

		Public ReadOnly Property NumPerg_ValResp() As JoinCondition
			Get
				If _NumPerg_ValResp_J Is Nothing Then
					_NumPerg_ValResp_J = TearOff.NumPerg_ValResp
				End If
				Return _NumPerg_ValResp_J
			End Get
		End Property

		Public ReadOnly Property Resp_ValResp() As JoinCondition
			Get
				If _Resp_ValResp_J Is Nothing Then
					_Resp_ValResp_J = TearOff.Resp_ValResp
				End If
				Return _Resp_ValResp_J
			End Get
		End Property

		Public ReadOnly Property ComObs_ValResp() As JoinCondition
			Get
				If _ComObs_ValResp_J Is Nothing Then
					_ComObs_ValResp_J = TearOff.ComObs_ValResp
				End If
				Return _ComObs_ValResp_J
			End Get
		End Property

		Public ReadOnly Property Ordem_ValResp() As JoinCondition
			Get
				If _Ordem_ValResp_J Is Nothing Then
					_Ordem_ValResp_J = TearOff.Ordem_ValResp
				End If
				Return _Ordem_ValResp_J
			End Get
		End Property

		Public ReadOnly Property ObsObrigatorio_ValResp() As JoinCondition
			Get
				If _ObsObrigatorio_ValResp_J Is Nothing Then
					_ObsObrigatorio_ValResp_J = TearOff.ObsObrigatorio_ValResp
				End If
				Return _ObsObrigatorio_ValResp_J
			End Get
		End Property

		Public ReadOnly Property Peso_ValResp() As JoinCondition
			Get
				If _Peso_ValResp_J Is Nothing Then
					_Peso_ValResp_J = TearOff.Peso_ValResp
				End If
				Return _Peso_ValResp_J
			End Get
		End Property

		Public ReadOnly Property Anexos_ValResp() As JoinCondition
			Get
				If _Anexos_ValResp_J Is Nothing Then
					_Anexos_ValResp_J = TearOff.Anexos_ValResp
				End If
				Return _Anexos_ValResp_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper cache of join conditions. ClearJoinConditions resets these slots together
		''' with the stored conditions.
		''' </summary>
		Private _Num_ValResp_J As JoinCondition = Nothing
		Private _NumForm_ValResp_J As JoinCondition = Nothing
		Private _NumPerg_ValResp_J As JoinCondition = Nothing
		Private _Resp_ValResp_J As JoinCondition = Nothing
		Private _ComObs_ValResp_J As JoinCondition = Nothing
		Private _Ordem_ValResp_J As JoinCondition = Nothing
		Private _ObsObrigatorio_ValResp_J As JoinCondition = Nothing
		Private _Peso_ValResp_J As JoinCondition = Nothing
		Private _Anexos_ValResp_J As JoinCondition = Nothing
		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property returns the condition stored under the column's name if there is one.
		''' Otherwise it creates an Equal condition tagged with the table name and adds it to the
		''' JoinParameter.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Num_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					' The lookup makes repeated reads, from any wrapper over the same
					' JoinParameter, return one condition per column.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.Num_ValResp)
					Else
						' The operand is always Equal for conditions created here.
						' AddJoinCondition is the route that accepts another operand.
						condicao = New JoinCondition(ColumnNames.Num_ValResp, Parameters.Num_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumForm_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumForm_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.NumForm_ValResp)
					Else
						condicao = New JoinCondition(ColumnNames.NumForm_ValResp, Parameters.NumForm_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumPerg_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumPerg_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.NumPerg_ValResp)
					Else
						condicao = New JoinCondition(ColumnNames.NumPerg_ValResp, Parameters.NumPerg_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Resp_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Resp_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.Resp_ValResp)
					Else
						condicao = New JoinCondition(ColumnNames.Resp_ValResp, Parameters.Resp_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ComObs_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ComObs_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.ComObs_ValResp)
					Else
						condicao = New JoinCondition(ColumnNames.ComObs_ValResp, Parameters.ComObs_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Ordem_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Ordem_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.Ordem_ValResp)
					Else
						condicao = New JoinCondition(ColumnNames.Ordem_ValResp, Parameters.Ordem_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ObsObrigatorio_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.ObsObrigatorio_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.ObsObrigatorio_ValResp)
					Else
						condicao = New JoinCondition(ColumnNames.ObsObrigatorio_ValResp, Parameters.ObsObrigatorio_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Peso_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Peso_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.Peso_ValResp)
					Else
						condicao = New JoinCondition(ColumnNames.Peso_ValResp, Parameters.Peso_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Anexos_ValResp() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ValResp) = True Then
						condicao = _clause.JoinConditions(ColumnNames.Anexos_ValResp)
					Else
						condicao = New JoinCondition(ColumnNames.Anexos_ValResp, Parameters.Anexos_ValResp, "", WhereParameter.Operand.Equal, False, Nothing, "ValoresResp")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			''' <summary>
			''' The shared JoinParameter whose JoinConditions dictionary holds the conditions for
			''' every wrapper built over it.
			''' </summary>
			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
	End Class

	''' <summary>
	''' The proxy is created on first access and handed to Query.SetJoins at once, so the entity and
	''' its Query work on the same list. Later reads return that same instance.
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

	<System.Diagnostics.CodeAnalysis.SuppressMessageAttribute("Microsoft.Naming", "CA1710")>
	<System.Runtime.InteropServices.ComVisible(false)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

#Region "Special"

		''' <summary>
		''' Returns Nothing for an alias not in the list rather than throwing, so callers must check
		''' the result. A found alias gets a new JoinClause over the stored JoinParameter.
		''' </summary>
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) = True Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

#End Region

	End Class
#End Region

#Region "Style Methods"

   ''' <summary>
   ''' Validation entry point for the Info-based methods. The bare Throw rethrows with the original
   ''' stack trace intact.
   ''' </summary>
   Private Sub ValidaDados(ByVal objValoresRespInfo As ValoresRespInfo)
       Try
           ValidaDadosNotNull(objValoresRespInfo)
       Catch ex As Exception
           Throw
       End Try

   End Sub

   Private Sub ValidaDELETE(ByVal NumForm_ValResp As Short, ByVal NumPerg_ValResp As Short, ByVal Num_ValResp As Integer)
   End Sub

   Private Sub ValidaDadosNotNull(ByVal objValoresRespInfo As ValoresRespInfo)
       Dim MSG As String = ""
       Try
           If MSG <> "" Then
               Throw New Talledex.UAU.Repositorio.ExceptionValoresInvalidos("", MSG)
           End If
       Catch ex As Exception
           Throw
       End Try
   End Sub

   ''' <summary>
   ''' Upsert into the local recordset. An empty recordset always gets a new row. Otherwise
   ''' FindByPrimaryKey moves to the row matching the Info's key, and only an EOF result adds a new
   ''' one. A matching row is overwritten by the assignments below.
   ''' </summary>
   Public Overloads Sub AddNew(ByVal objValoresRespInfo As ValoresRespInfo)
	Try
		'valida os dados
		ValidaDados(objValoresRespInfo)
		'Obtem a informação 
		If (Me.RowCount = 0) Then
			' With no rows there is nothing to search, so the FindByPrimaryKey step is skipped.
			MyBase.AddNew()
		Else
			Me.FindByPrimaryKey(objValoresRespInfo)
			' EOF after the search means no row has this key. On a match the cursor stays on that
			' row, and the fields below replace its values.
			If (Me.DefaultView.EOF = True) Then
				MyBase.AddNew()
			End If
		End If

		'regras de negocio
		Num_ValResp = objValoresRespInfo.Num_ValResp
		' The key columns are copied first, so a newly added row carries its full key before the
		' other values.
		NumForm_ValResp = objValoresRespInfo.NumForm_ValResp
		NumPerg_ValResp = objValoresRespInfo.NumPerg_ValResp
		' Resp_ValResp and Anexos_ValResp are the only columns whose null state is copied. The
		' other columns take the Info's value as it stands, even when the Info never set it.
		If objValoresRespInfo.IsColumnNull(objValoresRespInfo.ColumnNames().Resp_ValResp) Then
			Me.SetColumnNull(objValoresRespInfo.ColumnNames().Resp_ValResp)
		Else
			Resp_ValResp = objValoresRespInfo.Resp_ValResp
		End If
		ComObs_ValResp = objValoresRespInfo.ComObs_ValResp
		Ordem_ValResp = objValoresRespInfo.Ordem_ValResp
		ObsObrigatorio_ValResp = objValoresRespInfo.ObsObrigatorio_ValResp
		Peso_ValResp = objValoresRespInfo.Peso_ValResp
		If objValoresRespInfo.IsColumnNull(objValoresRespInfo.ColumnNames().Anexos_ValResp) Then
			Me.SetColumnNull(objValoresRespInfo.ColumnNames().Anexos_ValResp)
		Else
			Anexos_ValResp = objValoresRespInfo.Anexos_ValResp
		End If

	Catch ex As Exception
		Throw
	End Try
   End Sub

   ''' <summary>
   ''' Validation runs before the base Insert, so a validation exception stops the save before the
   ''' database is touched.
   ''' </summary>
   Public Sub Insert(ByVal objValoresRespInfo As ValoresRespInfo)
       Try
           'valida os dados
           ValidaDados(objValoresRespInfo)
		'salva no BD
		MyBase.Insert(objValoresRespInfo)

       Catch ex As Exception
           Throw
       End Try
   End Sub

	
   ''' <summary>
   ''' Same order as Insert: validate the Info, then hand it to the base Alter.
   ''' </summary>
   Public Sub Alter(ByVal objValoresRespInfo As ValoresRespInfo)
       Try
           'valida os dados
           ValidaDados(objValoresRespInfo)
		'salva no BD
		MyBase.Alter(objValoresRespInfo)
       Catch ex As Exception
           Throw
       End Try
   End Sub

''' <summary>
''' Builds an Info that carries only the three key fields and delegates to the Info overload. The
''' other columns stay at their defaults, which is enough for a key-based delete.
''' </summary>
Public Sub Delete(ByVal NumForm_ValResp As Int16, ByVal NumPerg_ValResp As Int16, ByVal Num_ValResp As Int32)
	Try
           ValidaDELETE(NumForm_ValResp, NumPerg_ValResp, Num_ValResp)
		Dim objValoresRespInfo As New ValoresRespInfo()
		objValoresRespInfo.Num_ValResp = Num_ValResp
		objValoresRespInfo.NumForm_ValResp = NumForm_ValResp
		objValoresRespInfo.NumPerg_ValResp = NumPerg_ValResp
		Me.Delete(objValoresRespInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

   ''' <summary>
   ''' Deletes from the database through the base class. If the local recordset holds rows, it also
   ''' removes the matching local row. The cursor position and filter are saved beforehand and
   ''' restored afterwards, so the caller's view is unchanged apart from the missing row.
   ''' </summary>
   Public Sub Delete(ByVal objValoresRespInfo As ValoresRespInfo)
	Dim objValoresResp As New ValoresResp()

       Try
           ValidaDELETE(objValoresRespInfo.NumForm_ValResp, objValoresRespInfo.NumPerg_ValResp, objValoresRespInfo.Num_ValResp)
		'salva no BD
		MyBase.Delete(objValoresRespInfo)

           ' With no local rows there is nothing to synchronise, and the saved-position and
           ' restore steps are skipped.
           If (Me.RowCount <> 0) Then
               MyBase.ArmazenarPosicaoEFiltro()

               ' The probe Info carries only the key fields, which is what the search by primary
               ' key is given.
               Dim ValoresRespFileTemporario As ValoresRespInfo = New ValoresRespInfo()
               ValoresRespFileTemporario.Num_ValResp = objValoresRespInfo.Num_ValResp
               ValoresRespFileTemporario.NumForm_ValResp = objValoresRespInfo.NumForm_ValResp
               ValoresRespFileTemporario.NumPerg_ValResp = objValoresRespInfo.NumPerg_ValResp

               Me.FindByPrimaryKey(ValoresRespFileTemporario)
               ' EOF means the deleted row was not in the local recordset, for example when a
               ' filter or load excluded it. In that case nothing local changes.
               If (Me.DefaultView.EOF <> True) Then
                   ' Only the current row is deleted and accepted, so other pending changes in the
                   ' recordset are left as they were.
                   Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                   Me.AcceptChanges(AffectEnum.adAffectCurrent)
               End If
               ' Runs whether or not the row was found, so the position and filter saved before
               ' the search are always restored.
               MyBase.RestaurarPosicaoFiltro()
           End If
       Catch ex As Exception
           Throw
       End Try
End Sub

''' <summary>
''' Copies the current row into a new ValoresRespInfo. At BOF or EOF it returns an Info with default
''' values rather than Nothing, so a missing row cannot be told apart by a null check. Null
''' Resp_ValResp and Anexos_ValResp are left unset.
''' </summary>
Public Function GetInfoData() as ValoresRespInfo
	Dim objValoresRespInfo As New ValoresRespInfo()
       If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then
           objValoresRespInfo.Num_ValResp = Num_ValResp
           objValoresRespInfo.NumForm_ValResp = NumForm_ValResp
           objValoresRespInfo.NumPerg_ValResp = NumPerg_ValResp
           ' These literals match the ColumnNames constants. A column rename must update them as
           ' well as the constants.
           If Not Me.IsColumnNull("Resp_ValResp") Then
               objValoresRespInfo.Resp_ValResp = Resp_ValResp
           End If
           objValoresRespInfo.ComObs_ValResp = ComObs_ValResp
           objValoresRespInfo.Ordem_ValResp = Ordem_ValResp
           objValoresRespInfo.ObsObrigatorio_ValResp = ObsObrigatorio_ValResp
           objValoresRespInfo.Peso_ValResp = Peso_ValResp
           If Not Me.IsColumnNull("Anexos_ValResp") Then
               objValoresRespInfo.Anexos_ValResp = Anexos_ValResp
           End If
       End If

	return objValoresRespInfo
End Function
#End Region

#Region "UAU Parameters Insert/Update/Delete"

   ''' <summary>
   ''' Factory for typed command parameters. Each Shared property calls CriaADODBAParameter again on
   ''' every read rather than returning a stored object. Every name is "@" plus the column name,
   ''' which the INSERT builder and AddJoinCondition rely on when they strip "@".
   ''' </summary>
   <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
   Public Class Parameters

       Public Shared ReadOnly Property Num_ValResp() As Parameter
           Get
               ' Int parameters pass a size of 0, as the other fixed-size types here also do.
               Return UAUADODBUtil.CriaADODBAParameter("@Num_ValResp", SqlDbType.Int, 0)
           End Get
       End Property

       Public Shared ReadOnly Property NumForm_ValResp() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumForm_ValResp", SqlDbType.SmallInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property NumPerg_ValResp() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@NumPerg_ValResp", SqlDbType.SmallInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property Resp_ValResp() As Parameter
           Get
               ' The only sized text parameter. Its 30 is the VarChar length declared for
               ' Resp_ValResp.
               Return UAUADODBUtil.CriaADODBAParameter("@Resp_ValResp", SqlDbType.VarChar, 30)
           End Get
       End Property

       Public Shared ReadOnly Property ComObs_ValResp() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@ComObs_ValResp", SqlDbType.TinyInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property Ordem_ValResp() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Ordem_ValResp", SqlDbType.Int, 0)
           End Get
       End Property

       Public Shared ReadOnly Property ObsObrigatorio_ValResp() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@ObsObrigatorio_ValResp", SqlDbType.TinyInt, 0)
           End Get
       End Property

       Public Shared ReadOnly Property Peso_ValResp() As Parameter
           Get
               ' Unlike the others, this call passes an ADO DataTypeEnum and two extra numbers
               ' instead of a SqlDbType and a size. Visual Basic resolves it to a different
               ' overload of CriaADODBAParameter.
               Return UAUADODBUtil.CriaADODBAParameter("@Peso_ValResp", DataTypeEnum.adDouble, 18, 6S)
           End Get
       End Property

       Public Shared ReadOnly Property Anexos_ValResp() As Parameter
           Get
               Return UAUADODBUtil.CriaADODBAParameter("@Anexos_ValResp", SqlDbType.TinyInt, 0)
           End Get
       End Property

   End Class

#End Region

''' <summary>
''' Cache for the object ColumnNamesCOM returns. It is created on first call, and the same instance
''' is returned for the lifetime of the entity.
''' </summary>
Private auo As ValoresRespColumnNames
Public Function ColumnNamesCOM() As ValoresRespColumnNames
	If auo Is Nothing Then auo = New ValoresRespColumnNames()
	Return auo
End Function

''' <summary>
''' Exposes the column names as instance properties because ColumnNames is marked not COM-visible,
''' and its Const members cannot be read through a COM interface. Each property returns the matching
''' constant, so both views always agree.
''' </summary>
<Microsoft.VisualBasic.ComClass> _
Public Class ValoresRespColumnNames


   Public ReadOnly Property Num_ValResp() As String
       Get
           Return ColumnNames.Num_ValResp
       End Get
   End Property
       Public ReadOnly Property NumForm_ValResp() As String
       Get
           Return ColumnNames.NumForm_ValResp
       End Get
   End Property
       Public ReadOnly Property NumPerg_ValResp() As String
       Get
           Return ColumnNames.NumPerg_ValResp
       End Get
   End Property
       Public ReadOnly Property Resp_ValResp() As String
       Get
           Return ColumnNames.Resp_ValResp
       End Get
   End Property
       Public ReadOnly Property ComObs_ValResp() As String
       Get
           Return ColumnNames.ComObs_ValResp
       End Get
   End Property
       Public ReadOnly Property Ordem_ValResp() As String
       Get
           Return ColumnNames.Ordem_ValResp
       End Get
   End Property
       Public ReadOnly Property ObsObrigatorio_ValResp() As String
       Get
           Return ColumnNames.ObsObrigatorio_ValResp
       End Get
   End Property
       Public ReadOnly Property Peso_ValResp() As String
       Get
           Return ColumnNames.Peso_ValResp
       End Get
   End Property
       Public ReadOnly Property Anexos_ValResp() As String
       Get
           Return ColumnNames.Anexos_ValResp
       End Get
   End Property


End Class
   ''' <summary>
   ''' Single source of the column names used by the typed properties, the where, aggregate and join
   ''' builders, GetPrimaryKeyFields and ValoresRespColumnNames. Each value must equal the table's
   ''' column name and the Parameters name without "@".
   ''' </summary>
   <System.Runtime.InteropServices.ComVisibleAttribute(False)> _
   Public class ColumnNames
       
       Public Const Num_ValResp As String = "Num_ValResp"
       Public Const NumForm_ValResp As String = "NumForm_ValResp"
       Public Const NumPerg_ValResp As String = "NumPerg_ValResp"
       Public Const Resp_ValResp As String = "Resp_ValResp"
       Public Const ComObs_ValResp As String = "ComObs_ValResp"
       Public Const Ordem_ValResp As String = "Ordem_ValResp"
       Public Const ObsObrigatorio_ValResp As String = "ObsObrigatorio_ValResp"
       Public Const Peso_ValResp As String = "Peso_ValResp"
       Public Const Anexos_ValResp As String = "Anexos_ValResp"

End Class

''' <summary>
''' Private holder of one Field slot per column, held in the entity's fields member. The typed
''' properties pass these slots to GetField along with the column names.
''' </summary>
Private Class MyFields

	Private _Num_ValResp As UAUADODB.Field
	Private _NumForm_ValResp As UAUADODB.Field
	Private _NumPerg_ValResp As UAUADODB.Field
	Private _Resp_ValResp As UAUADODB.Field
	Private _ComObs_ValResp As UAUADODB.Field
	Private _Ordem_ValResp As UAUADODB.Field
	Private _ObsObrigatorio_ValResp As UAUADODB.Field
	Private _Peso_ValResp As UAUADODB.Field
	Private _Anexos_ValResp As UAUADODB.Field

	Public Property Num_ValResp() As UAUADODB.Field
		Get
			Return _Num_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Num_ValResp = value
		End Set
	End Property

	Public Property NumForm_ValResp() As UAUADODB.Field
		Get
			Return _NumForm_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_NumForm_ValResp = value
		End Set
	End Property

	Public Property NumPerg_ValResp() As UAUADODB.Field
		Get
			Return _NumPerg_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_NumPerg_ValResp = value
		End Set
	End Property

	Public Property Resp_ValResp() As UAUADODB.Field
		Get
			Return _Resp_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Resp_ValResp = value
		End Set
	End Property

	Public Property ComObs_ValResp() As UAUADODB.Field
		Get
			Return _ComObs_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ComObs_ValResp = value
		End Set
	End Property

	Public Property Ordem_ValResp() As UAUADODB.Field
		Get
			Return _Ordem_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Ordem_ValResp = value
		End Set
	End Property

	Public Property ObsObrigatorio_ValResp() As UAUADODB.Field
		Get
			Return _ObsObrigatorio_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_ObsObrigatorio_ValResp = value
		End Set
	End Property

	Public Property Peso_ValResp() As UAUADODB.Field
		Get
			Return _Peso_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Peso_ValResp = value
		End Set
	End Property

	Public Property Anexos_ValResp() As UAUADODB.Field
		Get
			Return _Anexos_ValResp
		End Get
		Set(ByVal value As UAUADODB.Field)
			_Anexos_ValResp = value
		End Set
	End Property

End Class


End Class
