' Maps the Evidencia table, keyed by the integer pair NumCapRH_Ev and NumTipCapaci_Ev, onto an
' ADO-backed entity that loads, edits and saves rows through SqlClientEntity. Typed properties
' read and write the current row's fields, and string twins turn empty text into database nulls.
' Nested Where, Aggregate and Join helpers register parameters on the base Query object. Insert,
' update and delete commands are built from the same Parameters factory, so column names, types
' and sizes stay in step. The business methods copy values between the row and an EvidenciaInfo
' object and run validation before delegating to the base class's Insert, Alter and Delete.
Imports Talledex.UAU.DAL
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB

''' <summary>
''' Abstract base holding the column-level plumbing; the typed and string properties act on
''' whichever row the base cursor currently points at.
''' </summary>
Public MustInherit Class _Evidencia
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column, handed to GetField together with the column name each time
	''' a typed property is read or written.
	''' </summary>
	Private fields As MyFields = New MyFields

#region "Default View"
	Public Sub New() 
		' Table name used by every SQL string and query registration below; LoadByPrimaryKey and
		' the insert and delete builders bracket it as [Evidencia], while LoadAll concatenates it
		' bare.
		Me.QuerySource = "Evidencia"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing
		' No parameters are bound, so this reads every row and column of the table in one
		' unfiltered query.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Carrega um único registro pela chave primária.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(NumCapRH_Ev As Integer, NumTipCapaci_Ev As Integer) As Boolean
		' Keys of this dictionary are the Parameter objects built by the Parameters class, and
		' values are the key integers to bind to them.
		Dim parms As ListDictionary = New ListDictionary

		Dim SqlQuery As String = ""

		parms.Add(_Evidencia.Parameters.NumCapRH_Ev, NumCapRH_Ev)
		parms.Add(_Evidencia.Parameters.NumTipCapaci_Ev, NumTipCapaci_Ev)

		' Declarando os parametros do comando
		SqlQuery += Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)

		' The parameter declaration text is placed first and the SELECT after it, so the batch
		' declares both key parameters before the primary-key WHERE text appended next.
		SqlQuery += "SELECT * FROM [" + Me.QuerySource + "] WHERE "

		' Acrescenta a clausula where com a chave primária para o filtro.
		SqlQuery += Me.GetWherePrimaryKey()

		' Returns the base loader's Boolean; the two bound values together form the key listed in
		' GetPrimaryKeyFields.
		Return MyBase.LoadFromSql(SqlQuery, parms, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As EvidenciaColumnNames
		' A Static local in an instance method lives per entity instance, so the first call builds
		' one EvidenciaColumnNames object and every later call on the same entity returns that
		' same object.
		Static objColumnNames As EvidenciaColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New EvidenciaColumnNames
		End If
		Return objColumnNames
	End Function

#Region "Parameters"
	''' <summary>
	''' Each property calls the factory anew on every access instead of caching the result. It binds
	''' the @-prefixed name, the SQL type and a size: 0 for the Int and DateTime columns, and the
	''' lengths 300 and 8 for the two VarChar columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public Class Parameters 
	
		Public Shared ReadOnly Property NumCapRH_Ev As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Ev", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumTipCapaci_Ev As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumTipCapaci_Ev", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Evidencia_Ev As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Evidencia_Ev", SqlDbType.VarChar, 300)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataAlt_Ev As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_Ev", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrAlt_Ev As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Ev", SqlDbType.VarChar, 8)
			End Get
		End Property
		
	End Class
#End Region	

#Region "ColumnNames"
	''' <summary>
	''' COM-visible copy of the column names exposed as instance properties, since COM clients
	''' cannot read the Const members of ColumnNames; ColumnNamesCOM hands out one instance per
	''' entity.
	''' </summary>
	<ComClass()> Public Class EvidenciaColumnNames

		Public ReadOnly Property NumCapRH_Ev() As String
			Get
				Return "NumCapRH_Ev"
			End Get
		End Property

		Public ReadOnly Property NumTipCapaci_Ev() As String
			Get
				Return "NumTipCapaci_Ev"
			End Get
		End Property

		Public ReadOnly Property Evidencia_Ev() As String
			Get
				Return "Evidencia_Ev"
			End Get
		End Property

		Public ReadOnly Property DataAlt_Ev() As String
			Get
				Return "DataAlt_Ev"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Ev() As String
			Get
				Return "UsrAlt_Ev"
			End Get
		End Property

	End Class

	''' <summary>
	''' Constants used throughout this class as keys for GetField, IsColumnNull, SetColumnNull and
	''' the where, aggregate and join parameters. They match the names in EvidenciaColumnNames and
	''' the Parameters names without the @.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public Class ColumnNames		
		Public Const NumCapRH_Ev As String = "NumCapRH_Ev"
		Public Const NumTipCapaci_Ev As String = "NumTipCapaci_Ev"
		Public Const Evidencia_Ev As String = "Evidencia_Ev"
		Public Const DataAlt_Ev As String = "DataAlt_Ev"
		Public Const UsrAlt_Ev As String = "UsrAlt_Ev"
	End Class
#End Region		

#Region "MyFields"
	''' <summary>
	''' Stores no values itself, only the Field slot per column that the typed properties pass to
	''' the base GetField call.
	''' </summary>
	Private Class MyFields
		Private _NumCapRH_Ev As UAUADODB.Field
		Private _NumTipCapaci_Ev As UAUADODB.Field
		Private _Evidencia_Ev As UAUADODB.Field
		Private _DataAlt_Ev As UAUADODB.Field
		Private _UsrAlt_Ev As UAUADODB.Field

		Public Property NumCapRH_Ev As UAUADODB.Field
			Get
				Return _NumCapRH_Ev
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCapRH_Ev = Value
			End Set
		End Property

		Public Property NumTipCapaci_Ev As UAUADODB.Field
			Get
				Return _NumTipCapaci_Ev
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumTipCapaci_Ev = Value
			End Set
		End Property

		Public Property Evidencia_Ev As UAUADODB.Field
			Get
				Return _Evidencia_Ev
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Evidencia_Ev = Value
			End Set
		End Property

		Public Property DataAlt_Ev As UAUADODB.Field
			Get
				Return _DataAlt_Ev
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataAlt_Ev = Value
			End Set
		End Property

		Public Property UsrAlt_Ev As UAUADODB.Field
			Get
				Return _UsrAlt_Ev
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrAlt_Ev = Value
			End Set
		End Property
	End Class
#End Region

#Region "Properties" 
	''' <summary>
	''' Each getter and setter locates the column's Field through GetField and converts through the
	''' matching base helper for Integer, String or Date.
	''' </summary>
	Public Overridable Property NumCapRH_Ev As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_Ev, ColumnNames.NumCapRH_Ev))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_Ev, ColumnNames.NumCapRH_Ev), Value)
		End Set
	End Property		

	Public Overridable Property NumTipCapaci_Ev As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumTipCapaci_Ev, ColumnNames.NumTipCapaci_Ev))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumTipCapaci_Ev, ColumnNames.NumTipCapaci_Ev), Value)
		End Set
	End Property		

	Public Overridable Property Evidencia_Ev As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Evidencia_Ev, ColumnNames.Evidencia_Ev))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Evidencia_Ev, ColumnNames.Evidencia_Ev), Value)
		End Set
	End Property		

	Public Overridable Property DataAlt_Ev As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Ev, ColumnNames.DataAlt_Ev))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Ev, ColumnNames.DataAlt_Ev), Value)
		End Set
	End Property		

	Public Overridable Property UsrAlt_Ev As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Ev, ColumnNames.UsrAlt_Ev))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Ev, ColumnNames.UsrAlt_Ev), Value)
		End Set
	End Property		


#End Region  

#Region "String Properties" 

	''' <summary>
	''' String twins for text binding: a null column reads as String.Empty, and assigning
	''' String.Empty sets the column to null instead of converting it.
	''' </summary>
	Public Overridable Property s_NumCapRH_Ev As String
		Get
			If Me.IsColumnNull(_Evidencia.ColumnNames.NumCapRH_Ev) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_Ev, ColumnNames.NumCapRH_Ev))
			End If
		End Get
		Set
			' The VB = operator on strings treats Nothing as equal to an empty string, so
			' assigning Nothing also nulls the column.
			If String.Empty = value Then
				Me.SetColumnNull(_Evidencia.ColumnNames.NumCapRH_Ev)
			Else
				' Non-empty text is converted by SetIntegerAsString and stored through the typed
				' NumCapRH_Ev setter, so it takes the same GetField path as a direct integer
				' assignment.
				Me.NumCapRH_Ev = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumTipCapaci_Ev As String
		Get
			If Me.IsColumnNull(_Evidencia.ColumnNames.NumTipCapaci_Ev) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumTipCapaci_Ev, ColumnNames.NumTipCapaci_Ev))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_Evidencia.ColumnNames.NumTipCapaci_Ev)
			Else
				Me.NumTipCapaci_Ev = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Evidencia_Ev As String
		Get
			If Me.IsColumnNull(_Evidencia.ColumnNames.Evidencia_Ev) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Evidencia_Ev, ColumnNames.Evidencia_Ev))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_Evidencia.ColumnNames.Evidencia_Ev)
			Else
				Me.Evidencia_Ev = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataAlt_Ev As String
		Get
			If Me.IsColumnNull(_Evidencia.ColumnNames.DataAlt_Ev) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Ev, ColumnNames.DataAlt_Ev))
			End If
		End Get
		Set
			' The same empty-to-null rule applies to the date; any other text is converted by
			' SetDateTimeAsString before the typed setter runs.
			If String.Empty = value Then
				Me.SetColumnNull(_Evidencia.ColumnNames.DataAlt_Ev)
			Else
				Me.DataAlt_Ev = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_UsrAlt_Ev As String
		Get
			If Me.IsColumnNull(_Evidencia.ColumnNames.UsrAlt_Ev) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Ev, ColumnNames.UsrAlt_Ev))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_Evidencia.ColumnNames.UsrAlt_Ev)
			Else
				Me.UsrAlt_Ev = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


#End Region 	

#Region "Where Clause"
	''' <summary>
	''' Built lazily by Where and kept for the entity's life, so WhereClause's cached parameters
	''' persist until WhereClauseReset is called.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
		
	''' <summary>
	''' Fluent filter access: each column property returns a WhereParameter already registered on
	''' the entity's Query under QuerySource with the Equal operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property
		
		''' <summary>
		''' Every property read here builds a new WhereParameter and registers it again, so reading
		''' NumCapRH_Ev twice adds two conditions on that column; this is the route for several
		''' conditions on one column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property NumCapRH_Ev() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_Ev, Parameters.NumCapRH_Ev, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumTipCapaci_Ev() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumTipCapaci_Ev, Parameters.NumTipCapaci_Ev, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Evidencia_Ev() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Evidencia_Ev, Parameters.Evidencia_Ev, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Ev() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_Ev, Parameters.DataAlt_Ev, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Ev() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_Ev, Parameters.UsrAlt_Ev, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Caches the first TearOff parameter, so repeated reads of Where.NumCapRH_Ev return, and
		''' let callers configure, the same single registered condition.
		''' </summary>
		Public ReadOnly Property NumCapRH_Ev() As WhereParameter 
			Get
				If _NumCapRH_Ev_W Is Nothing Then
					_NumCapRH_Ev_W = TearOff.NumCapRH_Ev
				End If
				Return _NumCapRH_Ev_W
			End Get
		End Property
		
		Public ReadOnly Property NumTipCapaci_Ev() As WhereParameter 
			Get
				If _NumTipCapaci_Ev_W Is Nothing Then
					_NumTipCapaci_Ev_W = TearOff.NumTipCapaci_Ev
				End If
				Return _NumTipCapaci_Ev_W
			End Get
		End Property
		
		Public ReadOnly Property Evidencia_Ev() As WhereParameter 
			Get
				If _Evidencia_Ev_W Is Nothing Then
					_Evidencia_Ev_W = TearOff.Evidencia_Ev
				End If
				Return _Evidencia_Ev_W
			End Get
		End Property
		
		Public ReadOnly Property DataAlt_Ev() As WhereParameter 
			Get
				If _DataAlt_Ev_W Is Nothing Then
					_DataAlt_Ev_W = TearOff.DataAlt_Ev
				End If
				Return _DataAlt_Ev_W
			End Get
		End Property
		
		Public ReadOnly Property UsrAlt_Ev() As WhereParameter 
			Get
				If _UsrAlt_Ev_W Is Nothing Then
					_UsrAlt_Ev_W = TearOff.UsrAlt_Ev
				End If
				Return _UsrAlt_Ev_W
			End Get
		End Property

		Private _NumCapRH_Ev_W As WhereParameter = Nothing
		Private _NumTipCapaci_Ev_W As WhereParameter = Nothing
		Private _Evidencia_Ev_W As WhereParameter = Nothing
		Private _DataAlt_Ev_W As WhereParameter = Nothing
		Private _UsrAlt_Ev_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the five cached parameters, then flushes them from the Query; without clearing
		''' the cache, the next read would return a parameter that is no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_NumCapRH_Ev_W = Nothing
		_NumTipCapaci_Ev_W = Nothing
		_Evidencia_Ev_W = Nothing
		_DataAlt_Ev_W = Nothing
		_UsrAlt_Ev_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Aggregate mirrors Where: one clause per entity, created on first access.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Aggregate parameters are registered with AddAggregateParameter, which, unlike the where
	''' registration, is not given QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public Class AggregateClause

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

		''' <summary>
		''' As with the where tear-off, each read creates and registers a new AggregateParameter;
		''' reading through the cached AggregateClause properties avoids duplicate registration.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property NumCapRH_Ev() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_Ev, Parameters.NumCapRH_Ev)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumTipCapaci_Ev() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumTipCapaci_Ev, Parameters.NumTipCapaci_Ev)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Evidencia_Ev() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Evidencia_Ev, Parameters.Evidencia_Ev)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Ev() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_Ev, Parameters.DataAlt_Ev)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Ev() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_Ev, Parameters.UsrAlt_Ev)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		Public ReadOnly Property NumCapRH_Ev() As AggregateParameter 
			Get
				If _NumCapRH_Ev_W Is Nothing Then
					_NumCapRH_Ev_W = TearOff.NumCapRH_Ev
				End If
				Return _NumCapRH_Ev_W
			End Get
		End Property
	
		Public ReadOnly Property NumTipCapaci_Ev() As AggregateParameter 
			Get
				If _NumTipCapaci_Ev_W Is Nothing Then
					_NumTipCapaci_Ev_W = TearOff.NumTipCapaci_Ev
				End If
				Return _NumTipCapaci_Ev_W
			End Get
		End Property
	
		Public ReadOnly Property Evidencia_Ev() As AggregateParameter 
			Get
				If _Evidencia_Ev_W Is Nothing Then
					_Evidencia_Ev_W = TearOff.Evidencia_Ev
				End If
				Return _Evidencia_Ev_W
			End Get
		End Property
	
		Public ReadOnly Property DataAlt_Ev() As AggregateParameter 
			Get
				If _DataAlt_Ev_W Is Nothing Then
					_DataAlt_Ev_W = TearOff.DataAlt_Ev
				End If
				Return _DataAlt_Ev_W
			End Get
		End Property
	
		Public ReadOnly Property UsrAlt_Ev() As AggregateParameter 
			Get
				If _UsrAlt_Ev_W Is Nothing Then
					_UsrAlt_Ev_W = TearOff.UsrAlt_Ev
				End If
				Return _UsrAlt_Ev_W
			End Get
		End Property

		Private _NumCapRH_Ev_W As AggregateParameter = Nothing
		Private _NumTipCapaci_Ev_W As AggregateParameter = Nothing
		Private _Evidencia_Ev_W As AggregateParameter = Nothing
		Private _DataAlt_Ev_W As AggregateParameter = Nothing
		Private _UsrAlt_Ev_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from Query, so the next property
		''' read registers a fresh one.
		''' </summary>
		Public Sub AggregateClauseReset()
	
		_NumCapRH_Ev_W = Nothing
		_NumTipCapaci_Ev_W = Nothing
		_Evidencia_Ev_W = Nothing
		_DataAlt_Ev_W = Nothing
		_UsrAlt_Ev_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

#End Region	

	''' <summary>
	''' Binds all five columns, then derives the column list from the parameter names with @ removed
	''' and writes one positional ? per parameter, so the INSERT column order equals the append
	''' order in CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command
		Dim strColNames As StringBuilder = New StringBuilder
		Dim strParamNames As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		
		Dim p as UAUADODB.Parameter
		For Each p In cmd.Parameters
			strColNames.Append("[" + p.Name.Replace("@","") + "],")
			strParamNames.Append("?,")
		Next
			
		' ToString(0, Length - 1) drops the trailing comma. With QuerySource Evidencia the text is
		' INSERT INTO [Evidencia]
		' ([NumCapRH_Ev],[NumTipCapaci_Ev],[Evidencia_Ev],[DataAlt_Ev],[UsrAlt_Ev]) VALUES
		' (?,?,?,?,?). CreateParameters always appends five parameters, so neither builder is
		' empty at this point.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strColNames.ToString(0,strColNames.Length - 1), strParamNames.ToString(0, strParamNames.Length - 1))
		
		Return cmd

	End Function

	''' <summary>
	''' The update text comes from GetSQLUpdate, built from the same five bound parameters, so the
	''' key columns are bound along with the data columns.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	''' <summary>
	''' Only the two key parameters are bound, so the delete targets one key pair regardless of the
	''' other columns' values.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim sql As StringBuilder = New StringBuilder

		Dim cmd As Command = New Command

		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumCapRH_Ev)
		cmd.Parameters.Append(Parameters.NumTipCapaci_Ev)

		' Declarando os parametros do comando
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		Dim cmd1 as Command
		' cmd1 refers to the same Command object as cmd, so the DELETE text appended here ends up
		' in the returned cmd, after the parameter declarations.
		cmd1 = cmd
		cmd1.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function
	
	''' <summary>
	''' This append order is the positional order of the ? markers in the insert command; reordering
	''' these lines reorders the INSERT column list with it.
	''' </summary>
	Private Sub CreateParameters(cmd as Command)
	
		cmd.Parameters.Append(Parameters.NumCapRH_Ev)

		cmd.Parameters.Append(Parameters.NumTipCapaci_Ev)

		cmd.Parameters.Append(Parameters.Evidencia_Ev)

		cmd.Parameters.Append(Parameters.DataAlt_Ev)

		cmd.Parameters.Append(Parameters.UsrAlt_Ev)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Composite key made of the two integer columns, matching the parameters bound by
		' LoadByPrimaryKey and GetDeleteCommand.
		Dim keys As String() = { ColumnNames.NumCapRH_Ev, ColumnNames.NumTipCapaci_Ev }
		Return keys
	End Function

	''' <summary>
	''' Moves the cursor by index from the first row. Index at or below 0 stays on the first
	''' row. Index at or above RowCount makes RowCount - 1 moves, for example RowCount 3 and
	''' Index 5 gives 2 moves. Otherwise Index moves are made, for example Index 2 gives 2
	''' moves, landing on the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If (Index >= Me.RowCount) Then
			Me.Rewind()
			' The loop runs RowCount - 1 times. With RowCount 0 and Index 0 this branch is taken
			' and 0 To -2 runs no times, leaving the cursor where Rewind put it.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf (Index <= 0) Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End Sub
#End Region

#Region "Joins"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list and exposes this table's columns as join
	''' conditions on it; the cached conditions live only in this wrapper instance.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the five cached ones together, so a later property read
		''' adds a fresh condition instead of returning one that was removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCapRH_Ev_J = Nothing
			Me._NumTipCapaci_Ev_J = Nothing
			Me._Evidencia_Ev_J = Nothing
			Me._DataAlt_Ev_J = Nothing
			Me._UsrAlt_Ev_J = Nothing
		End Sub
	
		Public Function AddJoinCondition(ByVal FromJoinClause As _Evidencia.JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim Condition As JoinCondition
			Dim FromColumnName As String

			If (FromJoinClause Is Nothing) Then
				FromColumnName = ColumnParameter.Name.Replace("@","")
			Else
				FromColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			' An existing condition for that key is returned as is, so a different Operand passed
			' on a second call is ignored.
			If (Me._joinparameter.JoinConditions.ContainsKey(FromColumnName)) Then
				Condition = Me._joinparameter.JoinConditions(FromColumnName)
			Else
           Condition = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)				
           Me._joinparameter.AddJoinCondition(Condition)				
			End If

			Return Condition
		End Function

		''' <summary>
		''' Looks up each column by its bare name in JoinConditions and adds a new Equal condition
		''' tagged with Evidencia only when that key is absent, so repeated reads do not duplicate
		''' it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(false)>Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property NumCapRH_Ev() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("NumCapRH_Ev") Then
						where = Me._clause.JoinConditions("NumCapRH_Ev")
					Else
						where = New JoinCondition( ColumnNames.NumCapRH_Ev, Parameters.NumCapRH_Ev, "", WhereParameter.Operand.Equal, False, Nothing, "Evidencia")
						Me._clause.AddJoinCondition(where)															
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumTipCapaci_Ev() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("NumTipCapaci_Ev") Then
						where = Me._clause.JoinConditions("NumTipCapaci_Ev")
					Else
						where = New JoinCondition( ColumnNames.NumTipCapaci_Ev, Parameters.NumTipCapaci_Ev, "", WhereParameter.Operand.Equal, False, Nothing, "Evidencia")
						Me._clause.AddJoinCondition(where)															
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Evidencia_Ev() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Evidencia_Ev") Then
						where = Me._clause.JoinConditions("Evidencia_Ev")
					Else
						where = New JoinCondition( ColumnNames.Evidencia_Ev, Parameters.Evidencia_Ev, "", WhereParameter.Operand.Equal, False, Nothing, "Evidencia")
						Me._clause.AddJoinCondition(where)															
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Ev() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("DataAlt_Ev") Then
						where = Me._clause.JoinConditions("DataAlt_Ev")
					Else
						where = New JoinCondition( ColumnNames.DataAlt_Ev, Parameters.DataAlt_Ev, "", WhereParameter.Operand.Equal, False, Nothing, "Evidencia")
						Me._clause.AddJoinCondition(where)															
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Ev() As JoinCondition
				Get
					Dim where As JoinCondition

					If Me._clause.JoinConditions.ContainsKey("UsrAlt_Ev") Then
						where = Me._clause.JoinConditions("UsrAlt_Ev")
					Else
						where = New JoinCondition( ColumnNames.UsrAlt_Ev, Parameters.UsrAlt_Ev, "", WhereParameter.Operand.Equal, False, Nothing, "Evidencia")
						Me._clause.AddJoinCondition(where)															
					End If

					Return where
				End Get
			End Property

			Dim _clause as JoinParameter
		End Class	

		''' <summary>
		''' Caches the tear-off result on this wrapper; JoinsProxy builds a new JoinClause on each
		''' index lookup, so the cache does not carry over between lookups.
		''' </summary>
		Public ReadOnly Property NumCapRH_Ev() As JoinCondition
			Get
				If _NumCapRH_Ev_J Is Nothing Then
					_NumCapRH_Ev_J = TearOff.NumCapRH_Ev
				End If
				Return _NumCapRH_Ev_J
			End Get
		End Property

		Public ReadOnly Property NumTipCapaci_Ev() As JoinCondition
			Get
				If _NumTipCapaci_Ev_J Is Nothing Then
					_NumTipCapaci_Ev_J = TearOff.NumTipCapaci_Ev
				End If
				Return _NumTipCapaci_Ev_J
			End Get
		End Property

		Public ReadOnly Property Evidencia_Ev() As JoinCondition
			Get
				If _Evidencia_Ev_J Is Nothing Then
					_Evidencia_Ev_J = TearOff.Evidencia_Ev
				End If
				Return _Evidencia_Ev_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Ev() As JoinCondition
			Get
				If _DataAlt_Ev_J Is Nothing Then
					_DataAlt_Ev_J = TearOff.DataAlt_Ev
				End If
				Return _DataAlt_Ev_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Ev() As JoinCondition
			Get
				If _UsrAlt_Ev_J Is Nothing Then
					_UsrAlt_Ev_J = TearOff.UsrAlt_Ev
				End If
				Return _UsrAlt_Ev_J
			End Get
		End Property

		Private _NumCapRH_Ev_J As JoinCondition = Nothing
		Private _NumTipCapaci_Ev_J As JoinCondition = Nothing
		Private _Evidencia_Ev_J As JoinCondition = Nothing
		Private _DataAlt_Ev_J As JoinCondition = Nothing
		Private _UsrAlt_Ev_J As JoinCondition = Nothing

		Dim _joinparameter As JoinParameter
		Dim _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' The indexer returns a new JoinClause around the stored join parameter on every lookup, or
	''' Nothing when the alias is not in the list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(false)>Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause( MyBase.Item(JoinedAlias) )
				Else
					Return nothing
				End If
			End Get
		End Property
	End Class

	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Created on first access and passed to the base Query through SetJoins once; later reads
	''' return the same list without registering it again.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
#End Region

#Region "Métodos de Negócio"
	''' <summary>
	''' Runs the not-null checks; the catch uses Throw with no argument, which rethrows the same
	''' exception with its original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objEvidenciaInfo As EvidenciaInfo)
	
		Try
	
			Me.ValidaDadosNotNull(objEvidenciaInfo)
				
		Catch ex As Exception
			Throw
		End Try
	
	End Sub

	Private Sub ValidaDELETE(ByVal NumCapRH_Ev As Integer, ByVal NumTipCapaci_Ev As Integer)
	End Sub

	''' <summary>
	''' Text gathered in msg is raised as one ExceptionValoresInvalidos when it is not empty; with
	''' msg empty the method returns normally.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objEvidenciaInfo As EvidenciaInfo)
		Dim msg As String = ""
		Try				

			If (msg <> "") Then
				Throw New ExceptionValoresInvalidos("", msg)
			End If

		Catch ex as Exception
			Throw
		End Try
	End Sub
	
       ''' <summary>
       ''' With rows loaded, calls FindByPrimaryKey with the info and adds a row only when the view
       ''' is then at EOF; otherwise the values are written into the current row. With no rows
       ''' loaded, it always adds a row.
       ''' </summary>
       Public Overloads Sub AddNew(ByVal objEvidenciaInfo As EvidenciaInfo)
           Try
               Me.ValidaDados(objEvidenciaInfo)
               If (Me.RowCount <> 0) Then
                   Me.FindByPrimaryKey(objEvidenciaInfo)
                   If (Me.DefaultView.EOF) Then
                       MyBase.AddNew()
                   End If
               Else
                   MyBase.AddNew()
               End If

               ' The key columns are copied unconditionally, while the three nullable columns
               ' mirror the info's nulls through SetColumnNull instead of copying a value.
               Me.NumCapRH_Ev = objEvidenciaInfo.NumCapRH_Ev				
               Me.NumTipCapaci_Ev = objEvidenciaInfo.NumTipCapaci_Ev				
               If (objEvidenciaInfo.IsColumnNull(objEvidenciaInfo.ColumnNames().Evidencia_Ev)) Then
                   Me.SetColumnNull(objEvidenciaInfo.ColumnNames().Evidencia_Ev)
               Else
                   Me.Evidencia_Ev = objEvidenciaInfo.Evidencia_Ev
               End If				
               If (objEvidenciaInfo.IsColumnNull(objEvidenciaInfo.ColumnNames().DataAlt_Ev)) Then
                   Me.SetColumnNull(objEvidenciaInfo.ColumnNames().DataAlt_Ev)
               Else
                   Me.DataAlt_Ev = objEvidenciaInfo.DataAlt_Ev
               End If				
               If (objEvidenciaInfo.IsColumnNull(objEvidenciaInfo.ColumnNames().UsrAlt_Ev)) Then
                   Me.SetColumnNull(objEvidenciaInfo.ColumnNames().UsrAlt_Ev)
               Else
                   Me.UsrAlt_Ev = objEvidenciaInfo.UsrAlt_Ev
               End If				
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Validates, then hands the info to the base Insert; nothing is copied into the current row
       ''' here.
       ''' </summary>
       Public Sub Insert(ByVal objEvidenciaInfo As EvidenciaInfo)
           Try
               Me.ValidaDados(objEvidenciaInfo)
               MyBase.Insert(objEvidenciaInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       Public Sub Alter(ByVal objEvidenciaInfo As EvidenciaInfo)
           Try
               Me.ValidaDados(objEvidenciaInfo)
               MyBase.Alter(objEvidenciaInfo)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Builds an info carrying only the two key values and routes it through the info overload,
       ''' so both delete paths follow the same steps.
       ''' </summary>
       Public Sub Delete(ByVal NumCapRH_Ev As Integer, ByVal NumTipCapaci_Ev As Integer)
           Try
               Me.ValidaDELETE(NumCapRH_Ev, NumTipCapaci_Ev)
               Dim objEvidenciaInfo As EvidenciaInfo = New EvidenciaInfo()
               objEvidenciaInfo.NumCapRH_Ev = NumCapRH_Ev
               objEvidenciaInfo.NumTipCapaci_Ev = NumTipCapaci_Ev
               Me.Delete(objEvidenciaInfo)
           Catch ex As Exception
               Throw
           End Try

       End Sub

       Public Sub Delete(ByVal objEvidenciaInfo As EvidenciaInfo)
           Dim objEvidencia As Evidencia = New Evidencia()
           Try
               Me.ValidaDELETE(objEvidenciaInfo.NumCapRH_Ev, objEvidenciaInfo.NumTipCapaci_Ev)

               ' After the base delete, a locally loaded copy of the row is removed too. Position
               ' and filter are saved, FindByPrimaryKey is called with a key-only info, the
               ' current row is deleted from DefaultView with AcceptChanges called for it, and
               ' position and filter are restored.
               MyBase.Delete(objEvidenciaInfo)

               If (Me.RowCount <> 0) Then

                   Me.ArmazenarPosicaoEFiltro()
                   Dim objEvidenciaPK As EvidenciaInfo = New EvidenciaInfo()
                   objEvidenciaPK.NumCapRH_Ev = objEvidenciaInfo.NumCapRH_Ev
                   objEvidenciaPK.NumTipCapaci_Ev = objEvidenciaInfo.NumTipCapaci_Ev
                   Me.FindByPrimaryKey(objEvidenciaPK)
                   ' When the search leaves the view at EOF, no local row is deleted and only
                   ' position and filter are restored.
                   If (Not Me.DefaultView.EOF) Then

                       Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(AffectEnum.adAffectCurrent)
                   End If
                   Me.RestaurarPosicaoFiltro()

               End If
           Catch ex As Exception
               Throw
           End Try

       End Sub

       Public Function GetInfoData() As EvidenciaInfo
           Dim objEvidenciaInfo As EvidenciaInfo = New EvidenciaInfo()

           ' Fields are copied unless the view is at BOF or EOF, which ADO reports when there
           ' is no current row. Otherwise an info object with no values assigned is returned.
           If (Not DefaultView.EOF) AndAlso (Not DefaultView.BOF) Then
               objEvidenciaInfo.NumCapRH_Ev = Me.NumCapRH_Ev
               objEvidenciaInfo.NumTipCapaci_Ev = Me.NumTipCapaci_Ev
               ' Nullable columns are read only when not null, so the typed getters are not called
               ' on a null column and those info members stay unassigned.
               If Not Me.IsColumnNull(ColumnNames.Evidencia_Ev) Then
                   objEvidenciaInfo.Evidencia_Ev = Me.Evidencia_Ev
               End If
               If Not Me.IsColumnNull(ColumnNames.DataAlt_Ev) Then
                   objEvidenciaInfo.DataAlt_Ev = Me.DataAlt_Ev
               End If
               If Not Me.IsColumnNull(ColumnNames.UsrAlt_Ev) Then
                   objEvidenciaInfo.UsrAlt_Ev = Me.UsrAlt_Ev
               End If
           End If
           Return objEvidenciaInfo
       End Function

#End Region

#Region "Custom Properties" 
#End Region 

End Class
