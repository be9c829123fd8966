' Maps rows of the table named by QuerySource, which the constructor sets to PlanoSaudeTabelas,
' onto typed and string properties of a recordset entity built on SqlClientEntity. Rows are loaded
' with LoadAll or LoadByPrimaryKey, and each column property passes a cached MyFields slot and a
' ColumnNames constant to the base getters and setters. Where, Aggregate and Joins lazily build
' helper objects that register parameters on the Query of this entity, so the Where and Aggregate
' reset methods must clear both their own caches and what Query holds. Insert, update and delete
' commands are built from the Parameters factory in a fixed order. The Info-based AddNew, Insert,
' Alter and Delete run validation before calling the base class.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System
Imports System.Data
Imports System.Reflection
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

''' <summary>
''' Abstract entity over the PlanoSaudeTabelas table, whose primary key is the pair CodPlano_pst and
''' Cod_pst.
''' </summary>
Public MustInherit Class _PlanoSaudeTabelas
	Inherits SqlClientEntity

	''' <summary>
	''' One slot per column, handed to GetField by every typed and string property. The local
	''' StringBuilder with the same name in GetInsertCommand hides this field inside that method.
	''' </summary>
	Private fields As New MyFields()

	Public Sub New()
		' Every SQL text, where registration and COM column lookup below reads QuerySource, so
		' this value decides the table that all of them target.
		Me.QuerySource = "PlanoSaudeTabelas"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parms As ListDictionary = Nothing
		' No parameters are passed and there is no WHERE, so every row of QuerySource is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most the row matching both key parts. The SQL is the parameter declaration text
	''' from CriaDeclaracaoParametros, then the SELECT, then the primary-key predicate from
	''' GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodPlano_pst As Integer, ByVal Cod_pst As Integer) As Boolean
		Dim parms As New ListDictionary()
		Dim wherePk As String = ""
		' Cod_pst is added before CodPlano_pst. GetDeleteCommand appends the two key parameters in
		' this same order.
		parms.Add(_PlanoSaudeTabelas.Parameters.Cod_pst, Cod_pst)
		parms.Add(_PlanoSaudeTabelas.Parameters.CodPlano_pst, CodPlano_pst)
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' wherePk is still empty at this point, so the text ends with "WHERE ". The predicate is
		' concatenated in the LoadFromSql call after wherePk is filled on the next line.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePk
		' The predicate must be appended after this assignment. Moving it into the concatenation
		' above would yield a WHERE with nothing after it.
		wherePk = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & wherePk, parms, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created on first call and reused afterwards, so COM callers get one
	''' PlanoSaudeTabelasColumnNames instance per entity.
	''' </summary>
	Public Function ColumnNamesCOM() As PlanoSaudeTabelasColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New PlanoSaudeTabelasColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	Private _columnNamesCOM As PlanoSaudeTabelasColumnNames

#Region "PlanoSaudeTabelas Parameters"
	''' <summary>
	''' Factory for the ADO parameter of each column. Each Get calls CriaADODBAParameter again
	''' instead of caching, and the name carries a leading "@" that GetInsertCommand and
	''' AddJoinCondition strip to get the column name.
	''' </summary>
	<ComVisible(False)>
	Public Class Parameters
		
		''' <summary>
		''' Size 0 is passed for the Int and DateTime parameters. Only Descricao_pst gets an
		''' explicit size.
		''' </summary>
		Public Shared ReadOnly Property CodPlano_pst() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPlano_pst", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataInicio_pst() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_pst", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataTermino_pst() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataTermino_pst", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Cod_pst() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cod_pst", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Descricao_pst() As UAUADODB.Parameter
			Get
				' Size 250 bounds the VarChar value sent for Descricao_pst.
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_pst", System.Data.SqlDbType.VarChar, 250)
			End Get
		End Property
	End Class
#End Region	

#Region "PlanoSaudeTabelas Column Names"
	''' <summary>
	''' Column-name constants used as field keys, null checks, where, aggregate and join keys, and
	''' primary-key fields.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		
		Public Const CodPlano_pst As String = "CodPlano_pst"
		Public Const DataInicio_pst As String = "DataInicio_pst"
		Public Const DataTermino_pst As String = "DataTermino_pst"
		Public Const Cod_pst As String = "Cod_pst"
		Public Const Descricao_pst As String = "Descricao_pst"
	End Class
#End Region	

#Region "PlanoSaudeTabelasColumnNames (ComVisible Interop)"
	''' <summary>
	''' Returns the ColumnNames constants through instance properties, because COM clients reach
	''' column names only through an object returned by ColumnNamesCOM.
	''' </summary>
	<ComClass()>
	Public Class PlanoSaudeTabelasColumnNames
		
		Public ReadOnly Property CodPlano_pst() As String
			Get
				Return ColumnNames.CodPlano_pst
			End Get
		End Property 
		
		Public ReadOnly Property DataInicio_pst() As String
			Get
				Return ColumnNames.DataInicio_pst
			End Get
		End Property 
		
		Public ReadOnly Property DataTermino_pst() As String
			Get
				Return ColumnNames.DataTermino_pst
			End Get
		End Property 
		
		Public ReadOnly Property Cod_pst() As String
			Get
				Return ColumnNames.Cod_pst
			End Get
		End Property 
		
		Public ReadOnly Property Descricao_pst() As String
			Get
				Return ColumnNames.Descricao_pst
			End Get
		End Property 
		
	End Class
#End Region	

#Region "Fields"
	''' <summary>
	''' Holds one UAUADODB.Field reference per column. The typed properties hand these slots to
	''' GetField together with the column name.
	''' </summary>
	Private Class MyFields

		Private _CodPlano_pst As UAUADODB.Field
		Private _DataInicio_pst As UAUADODB.Field
		Private _DataTermino_pst As UAUADODB.Field
		Private _Cod_pst As UAUADODB.Field
		Private _Descricao_pst As UAUADODB.Field

		Public Property CodPlano_pst() As UAUADODB.Field
			Get
				Return _CodPlano_pst
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodPlano_pst = Value
			End Set
		End Property

		Public Property DataInicio_pst() As UAUADODB.Field
			Get
				Return _DataInicio_pst
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataInicio_pst = Value
			End Set
		End Property

		Public Property DataTermino_pst() As UAUADODB.Field
			Get
				Return _DataTermino_pst
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataTermino_pst = Value
			End Set
		End Property

		Public Property Cod_pst() As UAUADODB.Field
			Get
				Return _Cod_pst
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Cod_pst = Value
			End Set
		End Property

		Public Property Descricao_pst() As UAUADODB.Field
			Get
				Return _Descricao_pst
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Descricao_pst = Value
			End Set
		End Property
	End Class
#End Region

#Region "Property Methods"
	
	''' <summary>
	''' The typed properties convert through the base GetInteger, GetDateTime and GetString helpers
	''' and their setters. The string-based s_ properties below route their non-empty writes through
	''' these setters.
	''' </summary>
	Public Overridable Property CodPlano_pst() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPlano_pst, ColumnNames.CodPlano_pst))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodPlano_pst, ColumnNames.CodPlano_pst), Value)
		End Set
	End Property
	
	Public Overridable Property DataInicio_pst() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_pst, ColumnNames.DataInicio_pst))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_pst, ColumnNames.DataInicio_pst), Value)
		End Set
	End Property
	
	Public Overridable Property DataTermino_pst() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataTermino_pst, ColumnNames.DataTermino_pst))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataTermino_pst, ColumnNames.DataTermino_pst), Value)
		End Set
	End Property
	
	Public Overridable Property Cod_pst() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cod_pst, ColumnNames.Cod_pst))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cod_pst, ColumnNames.Cod_pst), Value)
		End Set
	End Property
	
	Public Overridable Property Descricao_pst() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_pst, ColumnNames.Descricao_pst))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Descricao_pst, ColumnNames.Descricao_pst), Value)
		End Set
	End Property
	
#End Region

#Region "String Property Methods"
	
	''' <summary>
	''' The string view of each column maps a database null to String.Empty on read. On write,
	''' String.Empty stores null, so setting "" and reading back gives "".
	''' </summary>
	Public Overridable Property s_CodPlano_pst() As String
		Get
			If Me.IsColumnNull(ColumnNames.CodPlano_pst) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPlano_pst, ColumnNames.CodPlano_pst))
			End If
		End Get
		Set(ByVal Value As String)
			' Only the empty string is treated as null here. Any other text is converted by
			' SetIntegerAsString and then assigned through the typed CodPlano_pst setter.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodPlano_pst)
			Else
				Me.CodPlano_pst = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataInicio_pst() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataInicio_pst) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_pst, ColumnNames.DataInicio_pst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataInicio_pst)
			Else
				Me.DataInicio_pst = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_DataTermino_pst() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataTermino_pst) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataTermino_pst, ColumnNames.DataTermino_pst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataTermino_pst)
			Else
				Me.DataTermino_pst = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Cod_pst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Cod_pst) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cod_pst, ColumnNames.Cod_pst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Cod_pst)
			Else
				Me.Cod_pst = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	
	Public Overridable Property s_Descricao_pst() As String
		Get
			If Me.IsColumnNull(ColumnNames.Descricao_pst) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_pst, ColumnNames.Descricao_pst))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Descricao_pst)
			Else
				Me.Descricao_pst = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	
#End Region	

#Region "Where Clause"
	''' <summary>
	''' Builds filter conditions on the entity's Query. Cached properties return one shared
	''' WhereParameter per column, while TearOff creates and registers a fresh one on every access.
	''' </summary>
	<ComVisible(False)>
    Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per WhereClause and reused for all later TearOff access.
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
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
			
			Public ReadOnly Property CodPlano_pst() As WhereParameter
				Get
					' Every read creates a new WhereParameter and registers it under QuerySource.
					' Reading TearOff.CodPlano_pst twice therefore adds two conditions on the same
					' column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodPlano_pst, Parameters.CodPlano_pst)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DataInicio_pst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_pst, Parameters.DataInicio_pst)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property DataTermino_pst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataTermino_pst, Parameters.DataTermino_pst)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Cod_pst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cod_pst, Parameters.Cod_pst)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			
			Public ReadOnly Property Descricao_pst() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_pst, Parameters.Descricao_pst)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			

			Private _clause as WhereClause
		End Class
#End Region	

		''' <summary>
		''' Caches the first tear-off, so repeated reads of Where.CodPlano_pst return and register
		''' one parameter only. Use TearOff directly to add a second condition on the same column.
		''' </summary>
		Public ReadOnly Property CodPlano_pst() As WhereParameter 
			Get
				If _CodPlano_pst_W Is Nothing Then
					_CodPlano_pst_W = TearOff.CodPlano_pst
				End If
				Return _CodPlano_pst_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_pst() As WhereParameter 
			Get
				If _DataInicio_pst_W Is Nothing Then
					_DataInicio_pst_W = TearOff.DataInicio_pst
				End If
				Return _DataInicio_pst_W
			End Get
		End Property

		Public ReadOnly Property DataTermino_pst() As WhereParameter 
			Get
				If _DataTermino_pst_W Is Nothing Then
					_DataTermino_pst_W = TearOff.DataTermino_pst
				End If
				Return _DataTermino_pst_W
			End Get
		End Property

		Public ReadOnly Property Cod_pst() As WhereParameter 
			Get
				If _Cod_pst_W Is Nothing Then
					_Cod_pst_W = TearOff.Cod_pst
				End If
				Return _Cod_pst_W
			End Get
		End Property

		Public ReadOnly Property Descricao_pst() As WhereParameter 
			Get
				If _Descricao_pst_W Is Nothing Then
					_Descricao_pst_W = TearOff.Descricao_pst
				End If
				Return _Descricao_pst_W
			End Get
		End Property

		Private _CodPlano_pst_W As WhereParameter = Nothing
		Private _DataInicio_pst_W As WhereParameter = Nothing
		Private _DataTermino_pst_W As WhereParameter = Nothing
		Private _Cod_pst_W As WhereParameter = Nothing
		Private _Descricao_pst_W As WhereParameter = Nothing

		Public Sub WhereClauseReset()

		' Dropping the caches lets the next property read create and register a new parameter.
		' Without this step the properties would keep returning parameters already flushed from
		' Query.
		_CodPlano_pst_W = Nothing
		_DataInicio_pst_W = Nothing
		_DataTermino_pst_W = Nothing
		_Cod_pst_W = Nothing
		_Descricao_pst_W = Nothing
			' Flushing Query as well is needed because clearing only the caches would leave the
			' earlier conditions active in the next query.
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class	

	''' <summary>
	''' Created on first access with this entity, so all where conditions built through it go to
	''' this entity's Query.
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
	''' Mirrors WhereClause for aggregates. AddAggregateParameter is called without QuerySource, and
	''' the reset method flushes the aggregate parameters instead of the where parameters.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property CodPlano_pst() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodPlano_pst, Parameters.CodPlano_pst)
					' As with the where tear-offs, each read adds another aggregate parameter to
					' Query.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where					
				End Get
			End Property

			Public ReadOnly Property DataInicio_pst() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_pst, Parameters.DataInicio_pst)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where					
				End Get
			End Property

			Public ReadOnly Property DataTermino_pst() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataTermino_pst, Parameters.DataTermino_pst)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where					
				End Get
			End Property

			Public ReadOnly Property Cod_pst() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cod_pst, Parameters.Cod_pst)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where					
				End Get
			End Property

			Public ReadOnly Property Descricao_pst() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_pst, Parameters.Descricao_pst)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where					
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

			''' <summary>
			''' Caches the first aggregate parameter per column, so repeated reads add only one
			''' entry until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property CodPlano_pst() As AggregateParameter 
				Get
					If _CodPlano_pst_W Is Nothing Then
						_CodPlano_pst_W = TearOff.CodPlano_pst
					End If
					Return _CodPlano_pst_W
				End Get
			End Property

			Public ReadOnly Property DataInicio_pst() As AggregateParameter 
				Get
					If _DataInicio_pst_W Is Nothing Then
						_DataInicio_pst_W = TearOff.DataInicio_pst
					End If
					Return _DataInicio_pst_W
				End Get
			End Property

			Public ReadOnly Property DataTermino_pst() As AggregateParameter 
				Get
					If _DataTermino_pst_W Is Nothing Then
						_DataTermino_pst_W = TearOff.DataTermino_pst
					End If
					Return _DataTermino_pst_W
				End Get
			End Property

			Public ReadOnly Property Cod_pst() As AggregateParameter 
				Get
					If _Cod_pst_W Is Nothing Then
						_Cod_pst_W = TearOff.Cod_pst
					End If
					Return _Cod_pst_W
				End Get
			End Property

			Public ReadOnly Property Descricao_pst() As AggregateParameter 
				Get
					If _Descricao_pst_W Is Nothing Then
						_Descricao_pst_W = TearOff.Descricao_pst
					End If
					Return _Descricao_pst_W
				End Get
			End Property

		Private _CodPlano_pst_W As AggregateParameter = Nothing
		Private _DataInicio_pst_W As AggregateParameter = Nothing
		Private _DataTermino_pst_W As AggregateParameter = Nothing
		Private _Cod_pst_W As AggregateParameter = Nothing
		Private _Descricao_pst_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes them from Query. Both steps are needed for the
		''' same reasons as in WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodPlano_pst_W = Nothing
		_DataInicio_pst_W = Nothing
		_DataTermino_pst_W = Nothing
		_Cod_pst_W = Nothing
		_Descricao_pst_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	''' <summary>
	''' Created lazily once per entity, like Where.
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

	''' <summary>
	''' Builds a positional INSERT from the parameters appended by CreateParameters. With the five
	''' parameters it yields INSERT INTO [PlanoSaudeTabelas]
	''' ([CodPlano_pst],[DataInicio_pst],[DataTermino_pst],[Cod_pst],[Descricao_pst]) VALUES
	''' (?,?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim fields As New StringBuilder
		Dim values As New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		' The ? placeholders bind by position, so the column list and the parameter values both
		' follow the order set in CreateParameters.
		Me.CreateParameters(cmd)
	
		' Each parameter name, with "@" removed, becomes a bracketed column. Each column adds one
		' ? and a trailing comma.
		For Each p As UAUADODB.Parameter In cmd.Parameters
			fields.Append("[")
			fields.Append(p.Name.Replace("@", ""))
			fields.Append("],")
			values.Append("?,")
		Next
	
		' ToString(0, Length - 1) drops the last comma from both lists. CreateParameters always
		' appends five parameters, so neither list is empty when trimmed.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
		fields.ToString(0, fields.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd
	End Function
	
	''' <summary>
	''' Appends all five parameters and lets the base GetSQLUpdate build the statement text from
	''' that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	
		Me.CreateParameters(cmd)
		' GetSQLUpdate receives the parameters in CreateParameters order, so reordering that
		' method changes what this text is built from.
		cmd.CommandText = GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function
	
	''' <summary>
	''' Builds a DELETE that carries only the two key parameters, prefixed by the declaration text
	''' from CriaDeclaracaoParametros.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim pkWhere As New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Cod_pst is appended before CodPlano_pst, the same order used by LoadByPrimaryKey.
		cmd.Parameters.Append(_PlanoSaudeTabelas.Parameters.Cod_pst)
		cmd.Parameters.Append(_PlanoSaudeTabelas.Parameters.CodPlano_pst)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)


		' The DELETE is appended after the declaration text assigned above, and the predicate
		' comes from GetWherePrimaryKey.
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function
	
	''' <summary>
	''' Fixes the parameter order for insert and update. Column order here decides which value fills
	''' each positional placeholder.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(_PlanoSaudeTabelas.Parameters.CodPlano_pst)
		
		cmd.Parameters.Append(_PlanoSaudeTabelas.Parameters.DataInicio_pst)
		
		cmd.Parameters.Append(_PlanoSaudeTabelas.Parameters.DataTermino_pst)
		
		cmd.Parameters.Append(_PlanoSaudeTabelas.Parameters.Cod_pst)
		
		cmd.Parameters.Append(_PlanoSaudeTabelas.Parameters.Descricao_pst)
		
	End Sub
	
	''' <summary>
	''' Returns the two key column names, CodPlano_pst then Cod_pst. Dim PK(1) declares indices 0
	''' and 1.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		'Primary Key
		Dim PK(1) As String
		PK(0) = ColumnNames.CodPlano_pst
		PK(1) = ColumnNames.Cod_pst
		Return PK
	End Function
	
	''' <summary>
	''' Moves to the zero-based row Index by rewinding and stepping forward. For example, Index 2
	''' means Rewind and then two MoveNext calls. An Index of RowCount or more steps RowCount - 1
	''' times, and zero or a negative Index just rewinds.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= RowCount Then
			Me.Rewind()
			For i = 0 To RowCount - 2
				Me.MoveNext()
			Next i
		ElseIf Index > 0 Then
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next i
		Else
			Me.Rewind()
		End If
	End Sub
	
#Region "Joins"

	''' <summary>
	''' Created once, and registered on Query with SetJoins only at that first access, so later
	''' reads reuse the same registered proxy.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Indexer over the base join list keyed by joined alias.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Returns Nothing for an unknown alias. For a known one it wraps the stored JoinParameter
		''' in a new JoinClause on every call, so the _J caches of one JoinClause are not shared
		''' with the next indexer result.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
		Get 
			If MyBase.Contains(JoinedAlias) then
				Return New JoinClause(MyBase.Item(JoinedAlias))
            Else
                Return Nothing
			End If
		End Get
		End Property

    End Class

	''' <summary>
	''' Wraps one JoinParameter and adds per-column join conditions and result-column helpers to it.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		
		Public Sub New(ByVal JParameter as JoinParameter )
		_joinparameter = JParameter
		End Sub

#Region "JoinParameter TearOff's"

		''' <summary>
		''' Created once per JoinClause around the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
                     _tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter = Nothing

		<ComVisible(False)>
		Public Class TearOffJoinParameter
		
			Public Sub New(ByVal clause as JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the where tear-offs, this looks up the existing condition by column name
			''' first. Repeated reads, even through different JoinClause wrappers, return one
			''' condition per column.
			''' </summary>
			Public ReadOnly Property CodPlano_pst() As JoinCondition
				Get
					Dim where As JoinCondition 
					' A new condition compares the column for equality and passes the literal
					' table name "PlanoSaudeTabelas", not QuerySource.
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.CodPlano_pst) Then
						where = New JoinCondition(ColumnNames.CodPlano_pst, Parameters.CodPlano_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTabelas")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.CodPlano_pst)

					End If
	
					Return where
				End Get
			End Property
			

			Public ReadOnly Property DataInicio_pst() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_pst) Then
						where = New JoinCondition(ColumnNames.DataInicio_pst, Parameters.DataInicio_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTabelas")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.DataInicio_pst)

					End If
	
					Return where
				End Get
			End Property
			

			Public ReadOnly Property DataTermino_pst() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.DataTermino_pst) Then
						where = New JoinCondition(ColumnNames.DataTermino_pst, Parameters.DataTermino_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTabelas")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.DataTermino_pst)

					End If
	
					Return where
				End Get
			End Property
			

			Public ReadOnly Property Cod_pst() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Cod_pst) Then
						where = New JoinCondition(ColumnNames.Cod_pst, Parameters.Cod_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTabelas")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.Cod_pst)

					End If
	
					Return where
				End Get
			End Property
			

			Public ReadOnly Property Descricao_pst() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Not _clause.JoinConditions.ContainsKey(ColumnNames.Descricao_pst) Then
						where = New JoinCondition(ColumnNames.Descricao_pst, Parameters.Descricao_pst, "", WhereParameter.Operand.Equal, False, Nothing, "PlanoSaudeTabelas")
						Me._clause.AddJoinCondition(where)
					Else
						where = _clause.JoinConditions(ColumnNames.Descricao_pst)

					End If
	
					Return where
				End Get
			End Property
			
			Private _clause as JoinParameter
		End Class
#End Region	

		''' <summary>
		''' Caches the tear-off result. Because the tear-off already returns any existing condition,
		''' this cache only saves the lookup.
		''' </summary>
		Public ReadOnly Property CodPlano_pst() As JoinCondition 
			Get
				If _CodPlano_pst_J Is Nothing Then
					_CodPlano_pst_J = Me.TearOff.CodPlano_pst
				End If
				Return _CodPlano_pst_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_pst() As JoinCondition 
			Get
				If _DataInicio_pst_J Is Nothing Then
					_DataInicio_pst_J = Me.TearOff.DataInicio_pst
				End If
				Return _DataInicio_pst_J
			End Get
		End Property

		Public ReadOnly Property DataTermino_pst() As JoinCondition 
			Get
				If _DataTermino_pst_J Is Nothing Then
					_DataTermino_pst_J = Me.TearOff.DataTermino_pst
				End If
				Return _DataTermino_pst_J
			End Get
		End Property

		Public ReadOnly Property Cod_pst() As JoinCondition 
			Get
				If _Cod_pst_J Is Nothing Then
					_Cod_pst_J = Me.TearOff.Cod_pst
				End If
				Return _Cod_pst_J
			End Get
		End Property

		Public ReadOnly Property Descricao_pst() As JoinCondition 
			Get
				If _Descricao_pst_J Is Nothing Then
					_Descricao_pst_J = Me.TearOff.Descricao_pst
				End If
				Return _Descricao_pst_J
			End Get
		End Property


		Private _CodPlano_pst_J As JoinCondition = Nothing
		Private _DataInicio_pst_J As JoinCondition = Nothing
		Private _DataTermino_pst_J As JoinCondition = Nothing
		Private _Cod_pst_J As JoinCondition = Nothing
		Private _Descricao_pst_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Passes the column name straight to the JoinParameter to add it to the result columns
        ''' taken from the joined table.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName as string)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the conditions on the JoinParameter and the local caches together, so no cached
        ''' property points at a removed condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()

            _joinparameter.JoinConditions.Clear()
            _CodPlano_pst_J = Nothing
            _DataInicio_pst_J = Nothing
            _DataTermino_pst_J = Nothing
            _Cod_pst_J = Nothing
            _Descricao_pst_J = Nothing

        End Sub

        ''' <summary>
        ''' Returns the condition registered under a key derived from the parameter name. If one
        ''' already exists it is returned as is, and the Operand argument is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause , ByVal ColumnParameter as UAUADODB.Parameter, ByVal Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal  ) as JoinCondition

            Dim ji As JoinCondition = Nothing

            Dim key as String
            ' With no FromJoinClause the key is the bare column, for example "Cod_pst", which
            ' matches the key the tear-off properties use. With a clause whose alias is P, the key
            ' is "[P].[Cod_pst]".
            If FromJoinClause Is Nothing
                key = ColumnParameter.Name.Replace("@","")
            Else
                key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If
            
            ' Repeating the call with the same key and parameter returns the same condition, so no
            ' duplicate condition is added.
            If _joinparameter.JoinConditions.ContainsKey(key) Then
                ji = _joinparameter.JoinConditions(key)
            Else
                ji = New JoinCondition(key,ColumnParameter,"",Operand,False)
                _joinparameter.AddJoinCondition(ji)
            End If

            Return ji
            
        End Function

    End Class

#End Region

#Region "Private Methods"
	''' <summary>
	''' Runs the not-null checks and rethrows any exception unchanged. Throw with no argument keeps
	''' the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objPlanoSaudeTabelasInfo As PlanoSaudeTabelasInfo)
		Try
			ValidaDadosNotNull(objPlanoSaudeTabelasInfo)
                                                
		Catch ex As Exception
			Throw
		End Try
	End Sub
    
	Private Sub ValidaDELETE(ByVal CodPlano_pst As Integer, ByVal Cod_pst As Integer)
		
	End Sub
    
	''' <summary>
	''' Collects every failing field before throwing, so the caller sees all problems at once. For
	''' example, both dates failing gives "DataInicio_pst,DataTermino_pst," with a trailing comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPlanoSaudeTabelasInfo As PlanoSaudeTabelasInfo)
		Dim Erro As String = ""
		'Campos Not Null
		Try
		
			If objPlanoSaudeTabelasInfo.DataInicio_pst = "#12:00:00 AM#" Then
				Erro = Erro & "DataInicio_pst,"
			End If
			
			If objPlanoSaudeTabelasInfo.DataTermino_pst = "#12:00:00 AM#" Then
				Erro = Erro & "DataTermino_pst,"
			End If
			
			If objPlanoSaudeTabelasInfo.Descricao_pst Is Nothing Then
				Erro = Erro & "Descricao_pst,"
			End If
					                        
			' A single ExceptionValoresInvalidos carries the whole list, and nothing is thrown
			' when every check passes.
			If Erro <> "" Then
				Throw New ExceptionValoresInvalidos("",Erro)
			End If
		Catch ex As Exception
			Throw 
		End Try

	End Sub
#End Region

    ''' <summary>
    ''' Validates first, so invalid data never reaches the recordset.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objPlanoSaudeTabelasInfo As PlanoSaudeTabelasInfo)
        Try
            ValidaDados(objPlanoSaudeTabelasInfo)
            ' With rows loaded, the key lookup runs first. A new row is added only when the lookup
            ' leaves DefaultView at EOF, otherwise the assignments below overwrite the row the
            ' view is on.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objPlanoSaudeTabelasInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' An empty recordset always gets a new row.
                MyBase.AddNew()
            End If
            
            ' These writes go to the current row, which is either the new row or the one found by
            ' key.
            CodPlano_pst = objPlanoSaudeTabelasInfo.CodPlano_pst
            DataInicio_pst = objPlanoSaudeTabelasInfo.DataInicio_pst
            DataTermino_pst = objPlanoSaudeTabelasInfo.DataTermino_pst
            Cod_pst = objPlanoSaudeTabelasInfo.Cod_pst
            Descricao_pst = objPlanoSaudeTabelasInfo.Descricao_pst
                                                                        
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base insert, so a failing check throws before MyBase.Insert is
    ''' reached.
    ''' </summary>
    Public Sub Insert(ByVal objPlanoSaudeTabelasInfo As PlanoSaudeTabelasInfo)
        Try
            ValidaDados(objPlanoSaudeTabelasInfo)
            MyBase.Insert(objPlanoSaudeTabelasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs before the base alter, so a failing check throws before MyBase.Alter is
    ''' reached.
    ''' </summary>
    Public Sub Alter(ByVal objPlanoSaudeTabelasInfo As PlanoSaudeTabelasInfo)
        Try
            ValidaDados(objPlanoSaudeTabelasInfo)
            MyBase.Alter(objPlanoSaudeTabelasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info object holding only the two key values and delegates to the Info overload.
    ''' </summary>
    Public Sub Delete(ByVal CodPlano_pst As Integer, ByVal Cod_pst As Integer)
        Try
            ValidaDELETE(CodPlano_pst, Cod_pst)
            
            Dim objPlanoSaudeTabelasInfo As New PlanoSaudeTabelasInfo()
            objPlanoSaudeTabelasInfo.Cod_pst = Cod_pst
            objPlanoSaudeTabelasInfo.CodPlano_pst = CodPlano_pst
            Delete(objPlanoSaudeTabelasInfo)            
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class, then removes the matching row from the loaded recordset so
    ''' it stays in step.
    ''' </summary>
    Public Sub Delete(ByVal objPlanoSaudeTabelasInfo As PlanoSaudeTabelasInfo)
        Dim objPlanoSaudeTabelas As New PlanoSaudeTabelas()
        Try
        
            ValidaDELETE(objPlanoSaudeTabelasInfo.CodPlano_pst, objPlanoSaudeTabelasInfo.Cod_pst)
            ' The base delete runs first. The local removal below happens only if this call does
            ' not throw.
            MyBase.Delete(objPlanoSaudeTabelasInfo)
            	
            ' With no rows loaded there is nothing local to remove, so the lookup is skipped.
            If Me.RowCount <> 0 Then
                ' The lookup and local delete run between ArmazenarPosicaoEFiltro and
                ' RestaurarPosicaoFiltro, so what these calls handle is put back after
                ' FindByPrimaryKey moves the view.
                Me.ArmazenarPosicaoEFiltro()
                Dim objTempPlanoSaudeTabelasInfo As New PlanoSaudeTabelasInfo()
                objTempPlanoSaudeTabelasInfo.Cod_pst = objPlanoSaudeTabelasInfo.Cod_pst
                objTempPlanoSaudeTabelasInfo.CodPlano_pst = objPlanoSaudeTabelasInfo.CodPlano_pst
                Me.FindByPrimaryKey(objTempPlanoSaudeTabelasInfo)
                ' EOF after the lookup means the row is not loaded locally, and the view is left
                ' unchanged.
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current row and accepts that change at once, so it is not
                    ' sent again as a pending delete.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                Me.RestaurarPosicaoFiltro()
            End If 	 
            			
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    Public Function GetInfoData() As PlanoSaudeTabelasInfo

        Dim InfoData As PlanoSaudeTabelasInfo = New PlanoSaudeTabelasInfo

        ' The fields are copied only when the view is at neither BOF nor EOF. With no current
        ' row, the returned object keeps its default values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            
            InfoData.CodPlano_pst = CodPlano_pst
            
            InfoData.DataInicio_pst = DataInicio_pst
            
            InfoData.DataTermino_pst = DataTermino_pst
            
            InfoData.Cod_pst = Cod_pst
            
            InfoData.Descricao_pst = Descricao_pst
                                    
        End If

        Return InfoData			            

    End Function
            
End Class
