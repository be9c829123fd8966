' Maps the CaixaProc table onto an entity built on SqlClientEntity: five typed column properties
' read and write through the base class's field lookup, and string twins map empty text to
' database null. Where, Aggregate and Joins each lazily create one helper per entity. Their
' per-column properties build a parameter, register it in the base Query, and cache it until the
' matching reset clears both the cache and the query's list. Loading runs plain SELECT text
' through LoadFromSql, and the insert, update and delete commands are built from the same shared
' parameter definitions in a fixed order. The info-object methods copy values between a
' CaixaProcInfo and the current row: the key and value columns are copied directly, and the two
' other columns only when they are not null.
Option Explicit On
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

Public MustInherit Class _CaixaProc
        Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, handed to MyBase.GetField together with the column name by every
	''' typed and string property below.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' Stays Nothing until the Where property first builds it; after that the same clause, with its
	''' cached parameters, is reused for the entity's lifetime.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	Public Sub New()
		' QuerySource names the table used in every SELECT, INSERT and DELETE text built here, and
		' it goes with each where parameter registered on the Query.
		Me.QuerySource = "CaixaProc"
	End Sub
        
#Region "Where Clause"
	''' <summary>
	''' Each column property returns one WhereParameter per clause. It is built on first read
	''' through the tear-off, which also adds it to the entity's Query, and later reads return that
	''' same object, so the condition is not added twice. WhereClauseReset drops the cached objects
	''' and flushes the query's where list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

#Region "TearOff's"
		''' <summary>
		''' Unlike the cached properties on WhereClause, every read here creates and registers a new
		''' Equal parameter, so reading NumCx_CxProc twice through the tear-off adds two separate
		''' conditions on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumProc_CxProc() As WhereParameter
				Get
					' Pairs the column name constant with a freshly built parameter definition for
					' it; the same object that is registered on the query is returned to the
					' caller.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_CxProc, Parameters.NumProc_CxProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCx_CxProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCx_CxProc, Parameters.NumCx_CxProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCxAdiant_CxProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCxAdiant_CxProc, Parameters.NumCxAdiant_CxProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Origem_CxProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Origem_CxProc, Parameters.Origem_CxProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValorProc_CxProc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValorProc_CxProc, Parameters.ValorProc_CxProc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

			''' <summary>
			''' The first read delegates to TearOff, which registers the parameter; the result is
			''' kept in _NumProc_CxProc_W, so repeated reads reuse one registered condition.
			''' </summary>
			Public ReadOnly Property NumProc_CxProc() As WhereParameter 
				Get
					If _NumProc_CxProc_W Is Nothing Then
						_NumProc_CxProc_W = TearOff.NumProc_CxProc
					End If
					Return _NumProc_CxProc_W
				End Get
			End Property

			Public ReadOnly Property NumCx_CxProc() As WhereParameter 
				Get
					If _NumCx_CxProc_W Is Nothing Then
						_NumCx_CxProc_W = TearOff.NumCx_CxProc
					End If
					Return _NumCx_CxProc_W
				End Get
			End Property

			Public ReadOnly Property NumCxAdiant_CxProc() As WhereParameter 
				Get
					If _NumCxAdiant_CxProc_W Is Nothing Then
						_NumCxAdiant_CxProc_W = TearOff.NumCxAdiant_CxProc
					End If
					Return _NumCxAdiant_CxProc_W
				End Get
			End Property

			Public ReadOnly Property Origem_CxProc() As WhereParameter 
				Get
					If _Origem_CxProc_W Is Nothing Then
						_Origem_CxProc_W = TearOff.Origem_CxProc
					End If
					Return _Origem_CxProc_W
				End Get
			End Property

			Public ReadOnly Property ValorProc_CxProc() As WhereParameter 
				Get
					If _ValorProc_CxProc_W Is Nothing Then
						_ValorProc_CxProc_W = TearOff.ValorProc_CxProc
					End If
					Return _ValorProc_CxProc_W
				End Get
			End Property

    Private _NumProc_CxProc_W As WhereParameter = Nothing
    Private _NumCx_CxProc_W As WhereParameter = Nothing
    Private _NumCxAdiant_CxProc_W As WhereParameter = Nothing
    Private _Origem_CxProc_W As WhereParameter = Nothing
    Private _ValorProc_CxProc_W As WhereParameter = Nothing

		''' <summary>
		''' Clears all five cached parameters before flushing the query, so the next property read
		''' builds and registers a fresh one. If the caches stayed set, reads would hand back
		''' parameters the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumProc_CxProc_W = Nothing
			_NumCx_CxProc_W = Nothing
			_NumCxAdiant_CxProc_W = Nothing
			_Origem_CxProc_W = Nothing
			_ValorProc_CxProc_W = Nothing
				' Removes every where parameter from the entity's Query, including ones added
				' directly through TearOff that were never cached here.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every parameter built by this clause; it is set once by
		''' the constructor.
		''' </summary>
		Private _entity As BusinessEntity
#End Region	

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Built lazily once per clause and shared by all five cached properties.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter = Nothing
	End Class	

	''' <summary>
	''' Mirrors WhereClause for aggregate parameters: the tear-off registers a new parameter on each
	''' read, and the clause caches one per column until AggregateClauseReset. AddAggregateParameter
	''' is called without the query source that the where version passes.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read builds a new AggregateParameter from the column name and parameter definition
		''' and adds it to the entity's Query before returning it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumProc_CxProc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_CxProc, Parameters.NumProc_CxProc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCx_CxProc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCx_CxProc, Parameters.NumCx_CxProc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCxAdiant_CxProc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCxAdiant_CxProc, Parameters.NumCxAdiant_CxProc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_CxProc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Origem_CxProc, Parameters.Origem_CxProc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ValorProc_CxProc() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValorProc_CxProc, Parameters.ValorProc_CxProc)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers through TearOff; later reads return the cached parameter
		''' without adding another aggregate.
		''' </summary>
		Public ReadOnly Property NumProc_CxProc() As AggregateParameter 
			Get
				If _NumProc_CxProc_W Is Nothing Then
					_NumProc_CxProc_W = TearOff.NumProc_CxProc
				End If
				Return _NumProc_CxProc_W
			End Get
		End Property

		Public ReadOnly Property NumCx_CxProc() As AggregateParameter 
			Get
				If _NumCx_CxProc_W Is Nothing Then
					_NumCx_CxProc_W = TearOff.NumCx_CxProc
				End If
				Return _NumCx_CxProc_W
			End Get
		End Property

		Public ReadOnly Property NumCxAdiant_CxProc() As AggregateParameter 
			Get
				If _NumCxAdiant_CxProc_W Is Nothing Then
					_NumCxAdiant_CxProc_W = TearOff.NumCxAdiant_CxProc
				End If
				Return _NumCxAdiant_CxProc_W
			End Get
		End Property

		Public ReadOnly Property Origem_CxProc() As AggregateParameter 
			Get
				If _Origem_CxProc_W Is Nothing Then
					_Origem_CxProc_W = TearOff.Origem_CxProc
				End If
				Return _Origem_CxProc_W
			End Get
		End Property

		Public ReadOnly Property ValorProc_CxProc() As AggregateParameter 
			Get
				If _ValorProc_CxProc_W Is Nothing Then
					_ValorProc_CxProc_W = TearOff.ValorProc_CxProc
				End If
				Return _ValorProc_CxProc_W
			End Get
		End Property

		Private _NumProc_CxProc_W As AggregateParameter = Nothing
		Private _NumCx_CxProc_W As AggregateParameter = Nothing
		Private _NumCxAdiant_CxProc_W As AggregateParameter = Nothing
		Private _Origem_CxProc_W As AggregateParameter = Nothing
		Private _ValorProc_CxProc_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the five cached aggregates and then flushes the query's aggregate list, keeping
		''' the cache and the query in step, as WhereClauseReset does.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumProc_CxProc_W = Nothing
		_NumCx_CxProc_W = Nothing
		_NumCxAdiant_CxProc_W = Nothing
		_Origem_CxProc_W = Nothing
		_ValorProc_CxProc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter = Nothing
	End Class	

#End Region	

#Region "Where Properties"
	''' <summary>
	''' One WhereClause per entity, created on first access, so cached parameters persist across
	''' calls until WhereClauseReset.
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
	''' One AggregateClause per entity, created on first access and handed this entity so its
	''' parameters land on this entity's Query.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
#End Region	

	''' <summary>
	''' Adds no behaviour and only delegates to the base AddNew; the overload taking a CaixaProcInfo
	''' further down fills the new row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub
		
	''' <summary>
	''' Loads every row of the table with a text command and no parameter list; the Boolean comes
	''' straight from LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, params, UAUADODB.CommandTypeEnum.adCmdText)
	End Function
	''' <summary>
	''' Parameters are added NumProc first and NumCx second, the reverse of this method's argument
	''' order. The SQL text starts with the declaration built by CriaDeclaracaoParametros from that
	''' list, continues with the SELECT up to WHERE, and ends with the key condition text from
	''' GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCx_CxProc As Integer, ByVal NumProc_CxProc As Integer) As Boolean

		Dim parms As ListDictionary = New ListDictionary()
		Dim where As String = ""

			parms.Add(_CaixaProc.Parameters.NumProc_CxProc, NumProc_CxProc)
			parms.Add(_CaixaProc.Parameters.NumCx_CxProc, NumCx_CxProc)

		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)

		sql += "SELECT * FROM [" +  Me.QuerySource + "] WHERE " + where
			
		where = MyBase.GetWherePrimaryKey()

		' The full text is the declaration, then the SELECT, then the primary key condition; parms
		' goes along so its values can be bound.
		Return MyBase.LoadFromSql(sql + where, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Built on first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private _ez As CaixaProcColumnNames
	''' <summary>
	''' Returns the COM-visible wrapper, which exposes the ColumnNames constants as instance
	''' properties, because the ColumnNames class itself is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As CaixaProcColumnNames
		If _ez Is Nothing Then
			_ez = New CaixaProcColumnNames()
		End If
		Return _ez
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter again on every read rather than handing out a stored
	''' instance. Names carry an "@" prefix; GetInsertCommand and AddJoinCondition strip it to
	''' recover the column name, so each name must equal its column name plus "@".
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>	
		Public class Parameters
		
			Public Shared ReadOnly Property NumProc_CxProc() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_CxProc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumCx_CxProc() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCx_CxProc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property NumCxAdiant_CxProc() As UAUADODB.Parameter
				Get
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCxAdiant_CxProc", SqlDbType.Int, 0)
				End Get
			End Property

			Public Shared ReadOnly Property Origem_CxProc() As UAUADODB.Parameter
				Get
					' TinyInt here matches the Byte type of the Origem_CxProc property.
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Origem_CxProc", SqlDbType.TinyInt, 0)
				End Get
			End Property

			Public Shared ReadOnly Property ValorProc_CxProc() As UAUADODB.Parameter
				Get
					' Unlike the other four, this call passes an ADO data type value and two
					' numbers, 18 and the Short literal 6, instead of a SqlDbType and 0.
					Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ValorProc_CxProc", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
				End Get
			End Property

		End Class	
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' The column names used for field lookup, where, aggregate and join building, and the primary
	''' key list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>	
	Public class ColumnNames		
			Public Const NumProc_CxProc As String = "NumProc_CxProc" 
			Public Const NumCx_CxProc As String = "NumCx_CxProc" 
			Public Const NumCxAdiant_CxProc As String = "NumCxAdiant_CxProc" 
			Public Const Origem_CxProc As String = "Origem_CxProc" 
			Public Const ValorProc_CxProc As String = "ValorProc_CxProc" 
	End Class	
	
		''' <summary>
		''' The ComClass attribute exposes these read-only properties to COM callers; each one
		''' returns the matching ColumnNames constant.
		''' </summary>
		<ComClass()>
		Public class CaixaProcColumnNames
		
			Public ReadOnly Property NumProc_CxProc() As String
				Get
					Return ColumnNames.NumProc_CxProc
				End Get
			End Property

			Public ReadOnly Property NumCx_CxProc() As String
				Get
					Return ColumnNames.NumCx_CxProc
				End Get
			End Property

			Public ReadOnly Property NumCxAdiant_CxProc() As String
				Get
					Return ColumnNames.NumCxAdiant_CxProc
				End Get
			End Property

			Public ReadOnly Property Origem_CxProc() As String
				Get
					Return ColumnNames.Origem_CxProc
				End Get
			End Property

			Public ReadOnly Property ValorProc_CxProc() As String
				Get
					Return ColumnNames.ValorProc_CxProc
				End Get
			End Property


		End Class

#End Region	

	''' <summary>
	''' Plain holders for the five Field references; only GetField reads them, and no code here
	''' assigns them.
	''' </summary>
	Private Class MyFields
		Private _NumProc_CxProc As UAUADODB.Field
		Private _NumCx_CxProc As UAUADODB.Field
		Private _NumCxAdiant_CxProc As UAUADODB.Field
		Private _Origem_CxProc As UAUADODB.Field
		Private _ValorProc_CxProc As UAUADODB.Field

		Public Property NumProc_CxProc() As UAUADODB.Field
			Get
				Return _NumProc_CxProc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProc_CxProc = Value
			End Set
		End Property

		Public Property NumCx_CxProc() As UAUADODB.Field
			Get
				Return _NumCx_CxProc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCx_CxProc = Value
			End Set
		End Property

		Public Property NumCxAdiant_CxProc() As UAUADODB.Field
			Get
				Return _NumCxAdiant_CxProc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCxAdiant_CxProc = Value
			End Set
		End Property

		Public Property Origem_CxProc() As UAUADODB.Field
			Get
				Return _Origem_CxProc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Origem_CxProc = Value
			End Set
		End Property

		Public Property ValorProc_CxProc() As UAUADODB.Field
			Get
				Return _ValorProc_CxProc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ValorProc_CxProc = Value
			End Set
		End Property
	End Class

	''' <summary>
	''' Both accessors resolve the field through GetField from the cached slot and the column name,
	''' then convert through GetInteger or SetInteger.
	''' </summary>
	Public Overridable Property NumProc_CxProc() As Integer
			Get

				Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_CxProc, ColumnNames.NumProc_CxProc))
			End Get
			Set(ByVal Value As Integer)

				MyBase.SetInteger(MyBase.GetField(fields.NumProc_CxProc, ColumnNames.NumProc_CxProc), Value)
			End Set
	End Property	

	Public Overridable Property NumCx_CxProc() As Integer
			Get

				Return MyBase.GetInteger(MyBase.GetField(fields.NumCx_CxProc, ColumnNames.NumCx_CxProc))
			End Get
			Set(ByVal Value As Integer)

				MyBase.SetInteger(MyBase.GetField(fields.NumCx_CxProc, ColumnNames.NumCx_CxProc), Value)
			End Set
	End Property	

	Public Overridable Property NumCxAdiant_CxProc() As Integer
			Get

				Return MyBase.GetInteger(MyBase.GetField(fields.NumCxAdiant_CxProc, ColumnNames.NumCxAdiant_CxProc))
			End Get
			Set(ByVal Value As Integer)

				MyBase.SetInteger(MyBase.GetField(fields.NumCxAdiant_CxProc, ColumnNames.NumCxAdiant_CxProc), Value)
			End Set
	End Property	

	''' <summary>
	''' Byte-typed, matching the TinyInt parameter declared for this column.
	''' </summary>
	Public Overridable Property Origem_CxProc() As Byte
			Get

				Return MyBase.GetByte(MyBase.GetField(fields.Origem_CxProc, ColumnNames.Origem_CxProc))
			End Get
			Set(ByVal Value As Byte)

				MyBase.SetByte(MyBase.GetField(fields.Origem_CxProc, ColumnNames.Origem_CxProc), Value)
			End Set
	End Property	

	''' <summary>
	''' Stored as Double, matching the adDouble parameter declared for this column.
	''' </summary>
	Public Overridable Property ValorProc_CxProc() As Double
			Get

				Return MyBase.GetDouble(MyBase.GetField(fields.ValorProc_CxProc, ColumnNames.ValorProc_CxProc))
			End Get
			Set(ByVal Value As Double)

				MyBase.SetDouble(MyBase.GetField(fields.ValorProc_CxProc, ColumnNames.ValorProc_CxProc), Value)
			End Set
	End Property	

#Region "String Properties"

	''' <summary>
	''' The getter returns an empty string for a null column instead of converting. In the setter,
	''' VB string equality treats Nothing as equal to String.Empty, so both "" and Nothing set the
	''' column to null. Any other text goes through SetIntegerAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_NumProc_CxProc() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumProc_CxProc) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_CxProc, ColumnNames.NumProc_CxProc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumProc_CxProc)
				Else
					Me.NumProc_CxProc = MyBase.SetIntegerAsString(value)
				End If
			End Set
	End Property	

	Public Overridable Property s_NumCx_CxProc() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumCx_CxProc) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCx_CxProc, ColumnNames.NumCx_CxProc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumCx_CxProc)
				Else
					Me.NumCx_CxProc = MyBase.SetIntegerAsString(value)
				End If
			End Set
	End Property	

	Public Overridable Property s_NumCxAdiant_CxProc() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumCxAdiant_CxProc) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCxAdiant_CxProc, ColumnNames.NumCxAdiant_CxProc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumCxAdiant_CxProc)
				Else
					Me.NumCxAdiant_CxProc = MyBase.SetIntegerAsString(value)
				End If
			End Set
	End Property	

	''' <summary>
	''' Same null mapping as the integer string properties, converted through the byte helpers; a
	''' non-empty value is assigned through the Byte-typed Origem_CxProc.
	''' </summary>
	Public Overridable Property s_Origem_CxProc() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Origem_CxProc) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Origem_CxProc, ColumnNames.Origem_CxProc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Origem_CxProc)
				Else
					Me.Origem_CxProc = MyBase.SetByteAsString(value)
				End If
			End Set
	End Property	

	''' <summary>
	''' Same null mapping, with conversion through the double helpers before assigning
	''' ValorProc_CxProc.
	''' </summary>
	Public Overridable Property s_ValorProc_CxProc() As String
			Get
				If MyBase.IsColumnNull(ColumnNames.ValorProc_CxProc) Then
					Return String.Empty
				Else
					Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValorProc_CxProc, ColumnNames.ValorProc_CxProc))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.ValorProc_CxProc)
				Else
					Me.ValorProc_CxProc = MyBase.SetDoubleAsString(value)
				End If
			End Set
	End Property	

#End Region  

	''' <summary>
	''' Column list and placeholders come from one loop over the parameters, so both follow
	''' CreateParameters' order, which the positional "?" markers need. With five parameters this
	''' gives "[NumProc_CxProc],...,[ValorProc_CxProc]" and "?,?,?,?,?". ToString(0, Length - 1)
	''' drops the trailing comma from each.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim campos, valores As System.Text.StringBuilder
		campos = New System.Text.StringBuilder()
		valores = New System.Text.StringBuilder()		
				
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		Dim param As UAUADODB.Parameter		
		For Each param In cmd.Parameters
			campos.Append("[")
			campos.Append(param.Name.Replace("@", ""))
			campos.Append("],")
			valores.Append("?,")
		Next
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, campos.ToString(0, campos.Length - 1), valores.ToString(0, valores.Length - 1))

		Return cmd
	End Function
	
	''' <summary>
	''' Appends all five parameters and takes the statement text from the base GetSQLUpdate built
	''' over them.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim campos As String
		campos = String.Empty
				
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		campos = MyBase.GetSQLUpdate(cmd.Parameters)
		
		cmd.CommandText = campos
		
		Return cmd
	End Function
	
	''' <summary>
	''' Appends only the two key parameters, NumProc first, then builds the declaration text
	''' followed by a DELETE whose condition comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim campos As New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
				
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_CaixaProc.Parameters.NumProc_CxProc)
		cmd.Parameters.Append(_CaixaProc.Parameters.NumCx_CxProc)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Fixed append order that the insert placeholders rely on: NumProc, NumCx, NumCxAdiant,
	''' Origem, ValorProc.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(_CaixaProc.Parameters.NumProc_CxProc)
		cmd.Parameters.Append(_CaixaProc.Parameters.NumCx_CxProc)
		cmd.Parameters.Append(_CaixaProc.Parameters.NumCxAdiant_CxProc)
		cmd.Parameters.Append(_CaixaProc.Parameters.Origem_CxProc)
		cmd.Parameters.Append(_CaixaProc.Parameters.ValorProc_CxProc)

	End Sub

	''' <summary>
	''' Lists NumCx before NumProc, while every command here appends NumProc first, so this array
	''' and the parameter lists do not line up by position.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim _keys() As String = {ColumnNames.NumCx_CxProc , ColumnNames.NumProc_CxProc}
			
		Return _keys
	End Function

	''' <summary>
	''' Positions the view by counting MoveNext calls from the first row. An index of 0 or below
	''' rewinds to the first row. An index of RowCount or more steps RowCount - 1 times, to the
	''' last row. Index 3 on ten rows rewinds, then steps three times to the fourth row. With no
	''' rows, any index makes no moves.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

#Region "JoinParameter"
	''' <summary>
	''' Created on first access and handed to Query.SetJoins only then, so the query and this
	''' property keep sharing one list object.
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

	<System.Runtime.InteropServices.ComVisible(False)>	
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so that wrapper's cached
		''' conditions start empty every time. The tear-off's lookup by key still returns conditions
		''' already added, and an unknown alias yields Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause 
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property		
	End Class	

	''' <summary>
	''' Builds join conditions on one JoinParameter. The per-column properties reuse conditions
	''' already stored under the plain column name, and AddJoinCondition links a column to another
	''' joined alias or to no alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>	
	Public Class JoinClause

#Region "JoinParameter TearOff's"
		''' <summary>
		''' Each property first looks up the existing condition under the plain column name and
		''' creates and adds one only when it is absent, so repeated reads return the same
		''' condition.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)>
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
		Public ReadOnly Property NumProc_CxProc() As JoinCondition
			Get
				Dim where As JoinCondition =  Nothing
				If _clause.JoinConditions.ContainsKey("NumProc_CxProc") Then
					where = _clause.JoinConditions("NumProc_CxProc")
				Else
					' The created condition is keyed by the column name and tagged with
					' "CaixaProc" as its last argument, where AddJoinCondition passes Nothing.
					where = New JoinCondition(ColumnNames.NumProc_CxProc, Parameters.NumProc_CxProc, "", WhereParameter.Operand.Equal, False, Nothing, "CaixaProc")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumCx_CxProc() As JoinCondition
			Get
				Dim where As JoinCondition =  Nothing
				If _clause.JoinConditions.ContainsKey("NumCx_CxProc") Then
					where = _clause.JoinConditions("NumCx_CxProc")
				Else
					where = New JoinCondition(ColumnNames.NumCx_CxProc, Parameters.NumCx_CxProc, "", WhereParameter.Operand.Equal, False, Nothing, "CaixaProc")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property NumCxAdiant_CxProc() As JoinCondition
			Get
				Dim where As JoinCondition =  Nothing
				If _clause.JoinConditions.ContainsKey("NumCxAdiant_CxProc") Then
					where = _clause.JoinConditions("NumCxAdiant_CxProc")
				Else
					where = New JoinCondition(ColumnNames.NumCxAdiant_CxProc, Parameters.NumCxAdiant_CxProc, "", WhereParameter.Operand.Equal, False, Nothing, "CaixaProc")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property Origem_CxProc() As JoinCondition
			Get
				Dim where As JoinCondition =  Nothing
				If _clause.JoinConditions.ContainsKey("Origem_CxProc") Then
					where = _clause.JoinConditions("Origem_CxProc")
				Else
					where = New JoinCondition(ColumnNames.Origem_CxProc, Parameters.Origem_CxProc, "", WhereParameter.Operand.Equal, False, Nothing, "CaixaProc")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property

		Public ReadOnly Property ValorProc_CxProc() As JoinCondition
			Get
				Dim where As JoinCondition =  Nothing
				If _clause.JoinConditions.ContainsKey("ValorProc_CxProc") Then
					where = _clause.JoinConditions("ValorProc_CxProc")
				Else
					where = New JoinCondition(ColumnNames.ValorProc_CxProc, Parameters.ValorProc_CxProc, "", WhereParameter.Operand.Equal, False, Nothing, "CaixaProc")
					_clause.AddJoinCondition(where)
				End If

				Return where
			End Get
		End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the underlying condition dictionary and the five cached conditions together, so
		''' no cache keeps pointing at a removed condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_NumProc_CxProc_J = Nothing
			_NumCx_CxProc_J = Nothing
			_NumCxAdiant_CxProc_J = Nothing
			_Origem_CxProc_J = Nothing
			_ValorProc_CxProc_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, 
			ByVal ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			Dim joinCondition As JoinCondition
			Dim keyName As String
			If FromJoinClause Is Nothing Then
				keyName = ColumnParameter.Name.Replace("@", "")
			Else
				keyName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(keyName) Then

				joinCondition = _joinparameter.JoinConditions(keyName)
			Else
				joinCondition = New JoinCondition(keyName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(joinCondition)
			End If
				
			Return joinCondition
		End Function

		Private _NumProc_CxProc_J As JoinCondition = Nothing
		Private _NumCx_CxProc_J As JoinCondition = Nothing
		Private _NumCxAdiant_CxProc_J As JoinCondition = Nothing
		Private _Origem_CxProc_J As JoinCondition = Nothing
		Private _ValorProc_CxProc_J As JoinCondition = Nothing

		Public ReadOnly Property NumProc_CxProc() As JoinCondition
			Get
				If _NumProc_CxProc_J Is Nothing Then
					_NumProc_CxProc_J = TearOff.NumProc_CxProc
				End If
				Return _NumProc_CxProc_J
			End Get
		End Property

		Public ReadOnly Property NumCx_CxProc() As JoinCondition
			Get
				If _NumCx_CxProc_J Is Nothing Then
					_NumCx_CxProc_J = TearOff.NumCx_CxProc
				End If
				Return _NumCx_CxProc_J
			End Get
		End Property

		Public ReadOnly Property NumCxAdiant_CxProc() As JoinCondition
			Get
				If _NumCxAdiant_CxProc_J Is Nothing Then
					_NumCxAdiant_CxProc_J = TearOff.NumCxAdiant_CxProc
				End If
				Return _NumCxAdiant_CxProc_J
			End Get
		End Property

		Public ReadOnly Property Origem_CxProc() As JoinCondition
			Get
				If _Origem_CxProc_J Is Nothing Then
					_Origem_CxProc_J = TearOff.Origem_CxProc
				End If
				Return _Origem_CxProc_J
			End Get
		End Property

		Public ReadOnly Property ValorProc_CxProc() As JoinCondition
			Get
				If _ValorProc_CxProc_J Is Nothing Then
					_ValorProc_CxProc_J = TearOff.ValorProc_CxProc
				End If
				Return _ValorProc_CxProc_J
			End Get
		End Property

		''' <summary>
		''' The join parameter this clause wraps; every condition and result column goes to it.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter = Nothing
		
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
	End Class	
#End Region

	''' <summary>
	''' Stays Nothing until Joins first creates the proxy and registers it with the query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
			
	

	#Region "Utility methods"

	''' <summary>
	''' Runs the not-null checks and rethrows any exception unchanged with Throw, keeping the
	''' original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objCaixaProcInfo As CaixaProcInfo)
		Try

			ValidaDadosNotNull(objCaixaProcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub	

	Private Sub ValidaDELETE(ByVal NumCx_CxProc as Integer, ByVal NumProc_CxProc As Integer)
	End Sub

	''' <summary>
	''' When Condicoes holds text, raises ExceptionValoresInvalidos carrying it, and the surrounding
	''' catch rethrows it unchanged.
	''' </summary>
	Private sub ValidaDadosNotNull(ByVal objCaixaProcInfo As CaixaProcInfo)
		Dim Condicoes As String

		Condicoes = ""

		Try
			 
				If Condicoes <> "" Then
					Throw new ExceptionValoresInvalidos("", Condicoes)
				End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

		#End Region	

#Region " Métodos Inclui, Altera, Deleta e Salva CaixaProcInfo "

	''' <summary>
	''' Validates first. When rows are loaded, it looks up the keys with FindByPrimaryKey and adds a
	''' row only if the view reaches EOF. If a match is found, that row stays current and the
	''' assignments below overwrite it, so existing keys update a row instead of duplicating it.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCaixaProcInfo As CaixaProcInfo)
		Try

			Me.ValidaDados(objCaixaProcInfo)

			If MyBase.RowCount = 0 Then
				MyBase.AddNew()
			Else
				' now make sure there isn't already a record with these keys
				MyBase.FindByPrimaryKey (objCaixaProcInfo)

				If Me.DefaultView.EOF Then
					' not in the database, so we can insert it
					MyBase.AddNew()
				End If
			End If
				' These assignments hit whichever row is current, either the new one or the match
				' found above.
				Me.NumProc_CxProc = objCaixaProcInfo.NumProc_CxProc 
				Me.NumCx_CxProc = objCaixaProcInfo.NumCx_CxProc 
			' A null in the info object sets this column to null instead of copying a value;
			' Origem_CxProc below is handled the same way, while ValorProc_CxProc is always
			' copied.
			If objCaixaProcInfo.IsColumnNull(objCaixaProcInfo.ColumnNames().NumCxAdiant_CxProc) Then
				MyBase.SetColumnNull(objCaixaProcInfo.ColumnNames().NumCxAdiant_CxProc)
			Else
				Me.NumCxAdiant_CxProc = objCaixaProcInfo.NumCxAdiant_CxProc 
			End If
			If objCaixaProcInfo.IsColumnNull(objCaixaProcInfo.ColumnNames().Origem_CxProc) Then
				MyBase.SetColumnNull(objCaixaProcInfo.ColumnNames().Origem_CxProc)
			Else
				Me.Origem_CxProc = objCaixaProcInfo.Origem_CxProc 
			End If
				Me.ValorProc_CxProc = objCaixaProcInfo.ValorProc_CxProc 
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then passes the info object to the base Insert; any exception reaches the
	''' caller unchanged.
	''' </summary>
	Public Sub Insert (ByVal objCaixaProcInfo As CaixaProcInfo)
		Try
			Me.ValidaDados(objCaixaProcInfo)
				MyBase.Insert(objCaixaProcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and then passes the info object to the base Alter, with the same rethrow handling
	''' as Insert.
	''' </summary>
	Public Sub Alter (ByVal objCaixaProcInfo As CaixaProcInfo)
		Try

			Me.ValidaDados(objCaixaProcInfo)

				MyBase.Alter(objCaixaProcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info object holding only the two key values and hands it to the overload below.
	''' </summary>
	Public Sub Delete(ByVal NumCx_CxProc As Integer, ByVal NumProc_CxProc As Integer)
		Try

			Me.ValidaDELETE(NumCx_CxProc, NumProc_CxProc)

			Dim objCaixaProcInfo As New CaixaProcInfo()

				objCaixaProcInfo.NumProc_CxProc = NumProc_CxProc
 
				objCaixaProcInfo.NumCx_CxProc = NumCx_CxProc

			Me.Delete(objCaixaProcInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class first. When rows are loaded, it then saves the view's
	''' position and filter, finds the same keys locally, removes that row from the view and accepts
	''' the change, and restores position and filter. With no loaded rows, the local view is left
	''' untouched.
	''' </summary>
	Public Sub Delete(ByVal objCaixaProcInfo As CaixaProcInfo)
		Dim objCaixaProc As New CaixaProc()

		Try
			Me.ValidaDELETE(objCaixaProcInfo.NumCx_CxProc,objCaixaProcInfo.NumProc_CxProc)

			MyBase.Delete(objCaixaProcInfo)

			If MyBase.RowCount <> 0 Then
				' we push the filters and positions in the current view
				MyBase.ArmazenarPosicaoEFiltro()

			' A fresh object holding only the keys, so FindByPrimaryKey searches on the key values
			' alone.
			Dim objCaixaProcInfoParam As CaixaProcInfo = New CaixaProcInfo()

				objCaixaProcInfoParam.NumProc_CxProc = objCaixaProcInfo.NumProc_CxProc
  
				objCaixaProcInfoParam.NumCx_CxProc = objCaixaProcInfo.NumCx_CxProc

			MyBase.FindByPrimaryKey (objCaixaProcInfoParam)
				If Not Me.DefaultView.EOF Then
					' Removes the current record from the view and then accepts that change,
					' keeping the local rows matched to the row the base Delete already removed.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				'Restaurar posição e filtro da view.
				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies the current row into a new info object. The two nullable columns are copied only when
	''' not null, so for them the info object keeps its own default.
	''' </summary>
	Public Function GetInfoData() As CaixaProcInfo
		Dim objCaixaProcInfo As New CaixaProcInfo()

		' A view with no current row has BOF or EOF set, and then the returned info object has no
		' values assigned.
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
			 
				objCaixaProcInfo.NumProc_CxProc = NumProc_CxProc 
				objCaixaProcInfo.NumCx_CxProc = NumCx_CxProc 
			If Not MyBase.IsColumnNull(ColumnNames.NumCxAdiant_CxProc) Then
				objCaixaProcInfo.NumCxAdiant_CxProc = NumCxAdiant_CxProc 
			End If
			If Not MyBase.IsColumnNull(ColumnNames.Origem_CxProc) Then
				objCaixaProcInfo.Origem_CxProc = Origem_CxProc 
			End If
				objCaixaProcInfo.ValorProc_CxProc = ValorProc_CxProc 
		End If

		Return objCaixaProcInfo

	End Function
#End Region

End Class
