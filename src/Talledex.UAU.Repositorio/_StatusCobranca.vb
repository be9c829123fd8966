' Maps the StatusCobranca table onto an ADO recordset entity built on SqlClientEntity. Typed and
' string properties read and write the current row's columns, and the Load methods fill the
' recordset with SQL text whose parameter declarations come from UAUADODBUtil. Where, Aggregate
' and Joins lazily build clause objects that register WhereParameter, AggregateParameter and
' JoinCondition entries with the entity's shared Query. The Get*Command overrides take their
' column order from the Parameters class through CreateParameters. The CRUD methods validate a
' StatusCobrancaInfo, then either copy it into the current row or hand it to the base class, and
' after a delete they remove the matching loaded row.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Text
Imports System.Collections.Specialized

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Imports UAUADODB

''' <summary>
''' Abstract mapping for one table; every SQL string and query registration below uses QuerySource
''' as the table name.
''' </summary>
Public MustInherit Class _StatusCobranca
	Inherits SqlClientEntity
	
	Public Sub New() 
		' QuerySource names the table in every SQL string built here and is passed with each where
		' parameter registered on Query, so changing it retargets all of them together.
		Me.QuerySource = "StatusCobranca"
	End Sub

#Region "Add New"
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

#End Region

#Region "LoadAll"
	''' <summary>
	''' Loads every row with plain text SQL and a Nothing parameter list; unlike the other commands
	''' here, the table name is not bracketed in this one.
	''' </summary>
	Public Overloads Function LoadAll() As Boolean
		Dim paramList As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, paramList, CommandTypeEnum.adCmdText)
	End Function
#End Region

#Region "LoadByPrimaryKey"
	
	''' <summary>
	''' Builds the declarations for the single key parameter, then the SELECT, then the key
	''' predicate from GetWherePrimaryKey. sqlWherePk is still empty when it is appended to the
	''' SELECT, so that append adds nothing and the predicate only enters through the final
	''' concatenation passed to LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_stc As Integer) As Boolean
			
		Dim paramList As ListDictionary = New ListDictionary()
		Dim sqlWherePk As String = ""
		' The key value goes into paramList so that CriaDeclaracaoParametros can emit its
		' declaration ahead of the SELECT and LoadFromSql receives the same list with the value to
		' bind.
		paramList.Add(_StatusCobranca.Parameters.Codigo_stc, Codigo_stc)
		Dim sqlCmd As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(paramList)

		sqlCmd = sqlCmd & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sqlWherePk
		sqlWherePk = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlCmd & sqlWherePk, paramList, CommandTypeEnum.adCmdText)
	End Function		

#End Region	

	Private arj As StatusCobrancaColumnNames
	''' <summary>
	''' Created on the first call and reused afterwards. ColumnNames is marked ComVisible(False), so
	''' this ComClass instance hands COM callers the same column strings through properties.
	''' </summary>
	Public Function ColumnNamesCOM() As StatusCobrancaColumnNames
       If (arj Is Nothing) Then
           arj = New StatusCobrancaColumnNames()
       End If

       Return arj
   End Function
   	
#Region "Properties" 
	''' <summary>
	''' Each typed property passes its slot in fields together with the column name to GetField,
	''' then uses the base getter or setter for its type; Anexos_stc is a Byte to match the TinyInt
	''' parameter and Status_stc a Boolean to match the Bit parameter.
	''' </summary>
	Public Overridable Property Codigo_stc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.Codigo_stc, "Codigo_stc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(Me.fields.Codigo_stc, "Codigo_stc"), Value)
		End Set
	End Property

	Public Overridable Property Desc_stc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Desc_stc, "Desc_stc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Desc_stc, "Desc_stc"), Value)
		End Set
	End Property

	Public Overridable Property Anexos_stc As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_stc, "Anexos_stc"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_stc, "Anexos_stc"), Value)
		End Set
	End Property

	Public Overridable Property Status_stc As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.Status_stc, "Status_stc"))
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(Me.fields.Status_stc, "Status_stc"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_stc As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_stc, "DataCad_stc"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_stc, "DataCad_stc"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_stc As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_stc, "UsrCad_stc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_stc, "UsrCad_stc"), Value)
		End Set
	End Property


#End Region  

#Region "String Properties" 

	''' <summary>
	''' The s_ properties map NULL to the empty string and back: the getter returns an empty string
	''' for a NULL column, and setting an empty string writes NULL, so an empty but non-NULL
	''' Desc_stc or UsrCad_stc cannot be stored through them. Any other text goes through the base
	''' SetXAsString conversion and then the typed property.
	''' </summary>
	Public Overridable Property s_Codigo_stc As String
		Get
			If Me.IsColumnNull(ColumnNames.Codigo_stc) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.Codigo_stc, "Codigo_stc"))
			End If 
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then 
				Me.SetColumnNull(ColumnNames.Codigo_stc)
			Else
				Me.Codigo_stc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Desc_stc As String
		Get
			If Me.IsColumnNull(ColumnNames.Desc_stc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Desc_stc, "Desc_stc"))
			End If 
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then 
				Me.SetColumnNull(ColumnNames.Desc_stc)
			Else
				Me.Desc_stc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_stc As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_stc) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_stc, "Anexos_stc"))
			End If 
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then 
				Me.SetColumnNull(ColumnNames.Anexos_stc)
			Else
				Me.Anexos_stc = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Status_stc As String
		Get
			If Me.IsColumnNull(ColumnNames.Status_stc) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.Status_stc, "Status_stc"))
			End If 
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then 
				Me.SetColumnNull(ColumnNames.Status_stc)
			Else
				Me.Status_stc = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_stc As String
		Get
			If Me.IsColumnNull(ColumnNames.DataCad_stc) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_stc, "DataCad_stc"))
			End If 
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then 
				Me.SetColumnNull(ColumnNames.DataCad_stc)
			Else
				Me.DataCad_stc = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_stc As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrCad_stc) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_stc, "UsrCad_stc"))
			End If 
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then 
				Me.SetColumnNull(ColumnNames.UsrCad_stc)
			Else
				Me.UsrCad_stc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property


#End Region	

#Region "Where Clause"
	''' <summary>
	''' Holds one lazily created WhereParameter per column. The first read of a column property
	''' registers an Equal condition on the entity's Query through TearOff; later reads return that
	''' cached object, so reading the same property repeatedly never adds a second condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' A single tear-off per clause, created on first use and kept for the clause's lifetime.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_stc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_stc, Parameters.Codigo_stc, WhereParameter.Operand.Equal)
					' The parameter is added to Query before it is returned, so any change the
					' caller makes afterwards affects the same registered object.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_stc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Desc_stc, Parameters.Desc_stc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_stc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_stc, Parameters.Anexos_stc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_stc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Status_stc, Parameters.Status_stc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_stc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_stc, Parameters.DataCad_stc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_stc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_stc, Parameters.UsrCad_stc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class

		Public ReadOnly Property Codigo_stc() As WhereParameter 
			Get
				If _Codigo_stc_W Is Nothing Then
					_Codigo_stc_W = TearOff.Codigo_stc
				End If
				Return _Codigo_stc_W
			End Get
		End Property

		Public ReadOnly Property Desc_stc() As WhereParameter 
			Get
				If _Desc_stc_W Is Nothing Then
					_Desc_stc_W = TearOff.Desc_stc
				End If
				Return _Desc_stc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_stc() As WhereParameter 
			Get
				If _Anexos_stc_W Is Nothing Then
					_Anexos_stc_W = TearOff.Anexos_stc
				End If
				Return _Anexos_stc_W
			End Get
		End Property

		Public ReadOnly Property Status_stc() As WhereParameter 
			Get
				If _Status_stc_W Is Nothing Then
					_Status_stc_W = TearOff.Status_stc
				End If
				Return _Status_stc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_stc() As WhereParameter 
			Get
				If _DataCad_stc_W Is Nothing Then
					_DataCad_stc_W = TearOff.DataCad_stc
				End If
				Return _DataCad_stc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_stc() As WhereParameter 
			Get
				If _UsrCad_stc_W Is Nothing Then
					_UsrCad_stc_W = TearOff.UsrCad_stc
				End If
				Return _UsrCad_stc_W
			End Get
		End Property


		Private _Codigo_stc_W As WhereParameter = Nothing
		Private _Desc_stc_W As WhereParameter = Nothing
		Private _Anexos_stc_W As WhereParameter = Nothing
		Private _Status_stc_W As WhereParameter = Nothing
		Private _DataCad_stc_W As WhereParameter = Nothing
		Private _UsrCad_stc_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters and Query's list are cleared together: flushing alone would leave
		''' the cache handing out parameters no longer registered, and clearing only the cache would
		''' let the next read register a second condition for the same column.
		''' </summary>
		Public Sub WhereClauseReset()

			_Codigo_stc_W = Nothing
			_Desc_stc_W = Nothing
			_Anexos_stc_W = Nothing
			_Status_stc_W = Nothing
			_DataCad_stc_W = Nothing
			_UsrCad_stc_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first use; WhereClauseReset empties it but the same
	''' instance keeps being returned.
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
	''' Same lazy caching as WhereClause, but it registers AggregateParameter entries, which take no
	''' operand and are added to Query without the table name.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_stc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_stc, Parameters.Codigo_stc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Desc_stc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Desc_stc, Parameters.Desc_stc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_stc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_stc, Parameters.Anexos_stc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Status_stc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Status_stc, Parameters.Status_stc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_stc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_stc, Parameters.DataCad_stc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_stc() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_stc, Parameters.UsrCad_stc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

		Public ReadOnly Property Codigo_stc() As AggregateParameter 
			Get
				If _Codigo_stc_W Is Nothing Then
					_Codigo_stc_W = TearOff.Codigo_stc
				End If
				Return _Codigo_stc_W
			End Get
		End Property

		Public ReadOnly Property Desc_stc() As AggregateParameter 
			Get
				If _Desc_stc_W Is Nothing Then
					_Desc_stc_W = TearOff.Desc_stc
				End If
				Return _Desc_stc_W
			End Get
		End Property

		Public ReadOnly Property Anexos_stc() As AggregateParameter 
			Get
				If _Anexos_stc_W Is Nothing Then
					_Anexos_stc_W = TearOff.Anexos_stc
				End If
				Return _Anexos_stc_W
			End Get
		End Property

		Public ReadOnly Property Status_stc() As AggregateParameter 
			Get
				If _Status_stc_W Is Nothing Then
					_Status_stc_W = TearOff.Status_stc
				End If
				Return _Status_stc_W
			End Get
		End Property

		Public ReadOnly Property DataCad_stc() As AggregateParameter 
			Get
				If _DataCad_stc_W Is Nothing Then
					_DataCad_stc_W = TearOff.DataCad_stc
				End If
				Return _DataCad_stc_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_stc() As AggregateParameter 
			Get
				If _UsrCad_stc_W Is Nothing Then
					_UsrCad_stc_W = TearOff.UsrCad_stc
				End If
				Return _UsrCad_stc_W
			End Get
		End Property


		Private _Codigo_stc_W As AggregateParameter = Nothing
		Private _Desc_stc_W As AggregateParameter = Nothing
		Private _Anexos_stc_W As AggregateParameter = Nothing
		Private _Status_stc_W As AggregateParameter = Nothing
		Private _DataCad_stc_W As AggregateParameter = Nothing
		Private _UsrCad_stc_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()
		
		_Codigo_stc_W = Nothing
		_Desc_stc_W = Nothing
		_Anexos_stc_W = Nothing
		_Status_stc_W = Nothing
		_DataCad_stc_W = Nothing
		_UsrCad_stc_W = Nothing
			' Clears the cached aggregates and Query's aggregate list together, for the same
			' reason as WhereClauseReset.
			Me._entity.Query.FlushAggregateParameters()

		End Sub
		
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

	''' <summary>
	''' One AggregateClause per entity, created on first use and returned on every later read.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause  Is Nothing Then
				_aggregateClause  = New AggregateClause(Me)
			End If

			Return _aggregateClause 
		End Get
	End Property

	Private _aggregateClause  As AggregateClause = Nothing	
#End Region	

	''' <summary>
	''' The column list and placeholders come from the parameters CreateParameters appends, in that
	''' order: the @ is stripped from each name to give the bracketed column, and one ? is added per
	''' parameter. With six parameters the text becomes INSERT INTO [StatusCobranca]
	''' ([Codigo_stc],...,[UsrCad_stc]) VALUES (?,?,?,?,?,?); ToString(0, Length-1) cuts the
	''' trailing comma, which needs at least one parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		Dim sqlColumns As StringBuilder = New StringBuilder()
		Dim sqlValues As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)

		Dim p As Parameter
		For Each p In cmd.Parameters 
			sqlColumns.Append("[")
			sqlColumns.Append(p.Name.Replace("@", ""))
			sqlColumns.Append("],")

			' The placeholders are positional, so values bind by the order of cmd.Parameters, not
			' by name.
			sqlValues.Append("?,")
		Next 
		
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
		, Me.QuerySource _
		, sqlColumns.ToString(0, sqlColumns.Length-1) _
		, sqlValues.ToString(0,sqlValues.Length-1) _
		)

		Return cmd
	
	End Function
	
	''' <summary>
	''' All six parameters go to GetSQLUpdate, which produces the statement text from them; the
	''' order CreateParameters sets is the order the base sees.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		
		Return cmd		
		
	End Function

	''' <summary>
	''' Only the key parameter is appended, so the declarations cover just Codigo_stc, matching the
	''' single key returned by GetPrimaryKeyFields; the WHERE text comes from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim sqlText As StringBuilder = New StringBuilder()
		
		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Codigo_stc)
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
	End Function
	
	''' <summary>
	''' The append order here fixes both the column order of the INSERT and the parameter order
	''' handed to GetSQLUpdate; a new column needs an entry here as well as in Parameters.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(Parameters.Codigo_stc)
		cmd.Parameters.Append(Parameters.Desc_stc)
		cmd.Parameters.Append(Parameters.Anexos_stc)
		cmd.Parameters.Append(Parameters.Status_stc)
		cmd.Parameters.Append(Parameters.DataCad_stc)
		cmd.Parameters.Append(Parameters.UsrCad_stc)
	End Sub

	''' <summary>
	''' Codigo_stc is the only key column; LoadByPrimaryKey, GetDeleteCommand and both Delete
	''' overloads work from this single value.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { "Codigo_stc"}
	End Function

	''' <summary>
	''' Positions the cursor by zero-based index. An Index of 0 or less stays on the first row.
	''' An Index of 2 calls MoveNext twice and lands on the third row. Any Index at or past
	''' RowCount moves RowCount - 1 times and ends on the last row. With no rows, every index
	''' just rewinds.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	Dim i As Int32
		If Index >= Me.RowCount Then 
			Me.Rewind()
			For i = 0 To (Me.RowCount - 2) 
				Me.MoveNext()
			Next
		Elseif Index <= 0 Then 
			Me.Rewind()
		Else 
			Me.Rewind()
			' Each pass is one MoveNext from the rewound first row, so reaching a row costs Index
			' moves every time the method is called.
			For i = 0 To Index - 1 
				Me.MoveNext()
			Next
		End If
	End Sub

	Private _joins As JoinsProxy

	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only once; later reads return the same
	''' list, so joins added through it stay attached to this entity's query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	''' <summary>
	''' Wraps one JoinParameter. JoinsProxy builds a new JoinClause on every lookup, so the _J
	''' caches below last only as long as one wrapper; repeated lookups still reuse conditions
	''' because TearOffJoinParameter checks JoinConditions by column name first.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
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
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub 
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Empties the parameter's conditions and this wrapper's caches together, so a cached
		''' property cannot return a condition that is no longer in JoinConditions.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Codigo_stc_J = Nothing
			_Desc_stc_J = Nothing
			_Anexos_stc_J = Nothing
			_Status_stc_J = Nothing
			_DataCad_stc_J = Nothing
			_UsrCad_stc_J = Nothing
		End Sub
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand as  WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim ret as JoinCondition
			Dim key as String 
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else 
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If 
			If _joinparameter.JoinConditions.ContainsKey(key) = True Then
				ret = _joinparameter.JoinConditions.Item(key)
			Else 
				ret = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(ret)
			End If 				
			Return ret
		End Function
		''' <summary>
		''' The first read fetches the condition through TearOff and caches it for this wrapper
		''' only.
		''' </summary>
		Public ReadOnly Property Codigo_stc() As JoinCondition
			Get
			
				If _Codigo_stc_J Is Nothing Then
					_Codigo_stc_J = TearOff.Codigo_stc
				End If

				Return _Codigo_stc_J
				
			End Get
		End Property 
		Public ReadOnly Property Desc_stc() As JoinCondition
			Get
			
				If _Desc_stc_J Is Nothing Then
					_Desc_stc_J = TearOff.Desc_stc
				End If

				Return _Desc_stc_J
				
			End Get
		End Property 
		Public ReadOnly Property Anexos_stc() As JoinCondition
			Get
			
				If _Anexos_stc_J Is Nothing Then
					_Anexos_stc_J = TearOff.Anexos_stc
				End If

				Return _Anexos_stc_J
				
			End Get
		End Property 
		Public ReadOnly Property Status_stc() As JoinCondition
			Get
			
				If _Status_stc_J Is Nothing Then
					_Status_stc_J = TearOff.Status_stc
				End If

				Return _Status_stc_J
				
			End Get
		End Property 
		Public ReadOnly Property DataCad_stc() As JoinCondition
			Get
			
				If _DataCad_stc_J Is Nothing Then
					_DataCad_stc_J = TearOff.DataCad_stc
				End If

				Return _DataCad_stc_J
				
			End Get
		End Property 
		Public ReadOnly Property UsrCad_stc() As JoinCondition
			Get
			
				If _UsrCad_stc_J Is Nothing Then
					_UsrCad_stc_J = TearOff.UsrCad_stc
				End If

				Return _UsrCad_stc_J
				
			End Get
		End Property 
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter 
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			Public ReadOnly Property Codigo_stc() As JoinCondition
				Get
				
					Dim where As JoinCondition
					' The bare column name is the same key AddJoinCondition builds when
					' FromJoinClause is Nothing, so both paths share one entry per column.
					If _clause.JoinConditions.ContainsKey(_StatusCobranca.ColumnNames.Codigo_stc) Then 
						where = _clause.JoinConditions.Item(_StatusCobranca.ColumnNames.Codigo_stc)
					Else
						where = New JoinCondition(ColumnNames.Codigo_stc, Parameters.Codigo_stc, "", WhereParameter.Operand.Equal, False, Nothing, "StatusCobranca")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Desc_stc() As JoinCondition
				Get
				
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(_StatusCobranca.ColumnNames.Desc_stc) Then 
						where = _clause.JoinConditions.Item(_StatusCobranca.ColumnNames.Desc_stc)
					Else
						where = New JoinCondition(ColumnNames.Desc_stc, Parameters.Desc_stc, "", WhereParameter.Operand.Equal, False, Nothing, "StatusCobranca")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Anexos_stc() As JoinCondition
				Get
				
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(_StatusCobranca.ColumnNames.Anexos_stc) Then 
						where = _clause.JoinConditions.Item(_StatusCobranca.ColumnNames.Anexos_stc)
					Else
						where = New JoinCondition(ColumnNames.Anexos_stc, Parameters.Anexos_stc, "", WhereParameter.Operand.Equal, False, Nothing, "StatusCobranca")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property Status_stc() As JoinCondition
				Get
				
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(_StatusCobranca.ColumnNames.Status_stc) Then 
						where = _clause.JoinConditions.Item(_StatusCobranca.ColumnNames.Status_stc)
					Else
						where = New JoinCondition(ColumnNames.Status_stc, Parameters.Status_stc, "", WhereParameter.Operand.Equal, False, Nothing, "StatusCobranca")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property DataCad_stc() As JoinCondition
				Get
				
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(_StatusCobranca.ColumnNames.DataCad_stc) Then 
						where = _clause.JoinConditions.Item(_StatusCobranca.ColumnNames.DataCad_stc)
					Else
						where = New JoinCondition(ColumnNames.DataCad_stc, Parameters.DataCad_stc, "", WhereParameter.Operand.Equal, False, Nothing, "StatusCobranca")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Public ReadOnly Property UsrCad_stc() As JoinCondition
				Get
				
					Dim where As JoinCondition
					If _clause.JoinConditions.ContainsKey(_StatusCobranca.ColumnNames.UsrCad_stc) Then 
						where = _clause.JoinConditions.Item(_StatusCobranca.ColumnNames.UsrCad_stc)
					Else
						where = New JoinCondition(ColumnNames.UsrCad_stc, Parameters.UsrCad_stc, "", WhereParameter.Operand.Equal, False, Nothing, "StatusCobranca")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
			Private _clause as JoinParameter
		End Class
		Private _Codigo_stc_J As JoinCondition = Nothing
		Private _Desc_stc_J As JoinCondition = Nothing
		Private _Anexos_stc_J As JoinCondition = Nothing
		Private _Status_stc_J As JoinCondition = Nothing
		Private _DataCad_stc_J As JoinCondition = Nothing
		Private _UsrCad_stc_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class
	''' <summary>
	''' The indexer returns Nothing rather than throwing for an alias not in the list, so chained
	''' access such as Joins(alias).Codigo_stc raises a null reference when the alias is absent.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If

				Return Nothing

			End Get
		End Property

	End Class
	
	''' <summary>
	''' One Field slot per column, passed with the column name to GetField by every typed and string
	''' property.
	''' </summary>
	Private fields As New MyFields()
	Private Class MyFields 
		Public Property Codigo_stc As UAUADODB.Field
		Public Property Desc_stc As UAUADODB.Field
		Public Property Anexos_stc As UAUADODB.Field
		Public Property Status_stc As UAUADODB.Field
		Public Property DataCad_stc As UAUADODB.Field
		Public Property UsrCad_stc As UAUADODB.Field
	End Class
	
	#Region "ColumnNames"
	''' <summary>
	''' Constant names used by IsColumnNull, SetColumnNull and the where, aggregate and join
	''' builders; each equals the matching parameter name without its @.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class ColumnNames
		
		Public Const Codigo_stc As String = "Codigo_stc"
		Public Const Desc_stc As String = "Desc_stc"
		Public Const Anexos_stc As String = "Anexos_stc"
		Public Const Status_stc As String = "Status_stc"
		Public Const DataCad_stc As String = "DataCad_stc"
		Public Const UsrCad_stc As String = "UsrCad_stc"
	
	End Class
	#End Region  
	
	#Region "ColumnNamesCOM"
	<Microsoft.VisualBasic.ComClass()>
	Public class StatusCobrancaColumnNames
		
		Public ReadOnly Property Codigo_stc As String
			Get
				Return "Codigo_stc"
			End Get
		End Property 
		
		Public ReadOnly Property Desc_stc As String
			Get
				Return "Desc_stc"
			End Get
		End Property 
		
		Public ReadOnly Property Anexos_stc As String
			Get
				Return "Anexos_stc"
			End Get
		End Property 
		
		Public ReadOnly Property Status_stc As String
			Get
				Return "Status_stc"
			End Get
		End Property 
		
		Public ReadOnly Property DataCad_stc As String
			Get
				Return "DataCad_stc"
			End Get
		End Property 
		
		Public ReadOnly Property UsrCad_stc As String
			Get
				Return "UsrCad_stc"
			End Get
		End Property 
		
	End Class	
	#End Region  	
	
	#Region "Parameters"
	''' <summary>
	''' Each read calls CriaADODBAParameter again with the column's @ name, SQL type and size: 50
	''' and 8 for the two VarChar columns, 0 for the fixed-size types. The @-stripped names double
	''' as column names in GetInsertCommand and AddJoinCondition, so renaming a parameter renames
	''' the column in that SQL.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public class Parameters 
		
		Public Shared ReadOnly Property Codigo_stc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_stc", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Desc_stc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Desc_stc", System.Data.SqlDbType.VarChar, 50)
			End Get
		End Property
		
		Public Shared ReadOnly Property Anexos_stc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Anexos_stc", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property Status_stc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Status_stc", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_stc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_stc", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_stc As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_stc", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property
		
	End Class	
	#End Region  	
#Region "Validacao dos dados"

	''' <summary>
	''' Called by AddNew, Insert and Alter before any row is touched; an exception from
	''' ValidaDadosNotNull is rethrown and stops the write.
	''' </summary>
	Private Sub ValidaDados(objStatusCobrancaInfo as StatusCobrancaInfo)
		Try
			ValidaDadosNotNull(objStatusCobrancaInfo)
		Catch ex As Exception
			Throw 
		End Try
	End Sub
	
	Private Sub ValidaDELETE(Codigo_stc As Integer)
	End Sub
	Private Sub ValidaDadosNotNull(objStatusCobrancaInfo as StatusCobrancaInfo)
		Dim MsgDados as String = ""
		Try
			If MsgDados <> "" Then Throw New ExceptionValoresInvalidos("", MsgDados) 
		Catch ex As Exception
			Throw 
		End Try
	End Sub
#End Region	

#Region "CRUD"

	''' <summary>
	''' Acts as an upsert on the loaded rows: when rows exist it searches for the info's key and
	''' adds a row only if the search ends at EOF, otherwise it overwrites the row it found. With no
	''' rows loaded it always adds a new one.
	''' </summary>
	Public Overloads Sub AddNew(objStatusCobrancaInfo as StatusCobrancaInfo)
		Try
			ValidaDados(objStatusCobrancaInfo)
			' RowCount is used as the condition, so any non-zero count counts as True.
			If Me.RowCount Then 
				Me.FindByPrimaryKey(objStatusCobrancaInfo)
				If Me.DefaultView.EOF Then 
						MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End if

			' Codigo_stc and Status_stc are copied as they are; the other four columns carry NULL
			' across when the info marks them null, so an old value on an overwritten row does not
			' survive.
			Me.Codigo_stc = objStatusCobrancaInfo.Codigo_stc
			If objStatusCobrancaInfo.IsColumnNull(objStatusCobrancaInfo.ColumnNames.Desc_stc) Then 
				Me.SetColumnNull(objStatusCobrancaInfo.ColumnNames.Desc_stc)
			Else
				Me.Desc_stc = objStatusCobrancaInfo.Desc_stc
			End If
			If objStatusCobrancaInfo.IsColumnNull(objStatusCobrancaInfo.ColumnNames.Anexos_stc) Then 
				Me.SetColumnNull(objStatusCobrancaInfo.ColumnNames.Anexos_stc)
			Else
				Me.Anexos_stc = objStatusCobrancaInfo.Anexos_stc
			End If
			Me.Status_stc = objStatusCobrancaInfo.Status_stc
			If objStatusCobrancaInfo.IsColumnNull(objStatusCobrancaInfo.ColumnNames.DataCad_stc) Then 
				Me.SetColumnNull(objStatusCobrancaInfo.ColumnNames.DataCad_stc)
			Else
				Me.DataCad_stc = objStatusCobrancaInfo.DataCad_stc
			End If
			If objStatusCobrancaInfo.IsColumnNull(objStatusCobrancaInfo.ColumnNames.UsrCad_stc) Then 
				Me.SetColumnNull(objStatusCobrancaInfo.ColumnNames.UsrCad_stc)
			Else
				Me.UsrCad_stc = objStatusCobrancaInfo.UsrCad_stc
			End If

		Catch ex As Exception
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' Validates, then passes the whole info object to the base Insert, which performs the write.
	''' </summary>
	Public Sub Insert(objStatusCobrancaInfo As StatusCobrancaInfo)
		Try
			ValidaDados(objStatusCobrancaInfo)
			MyBase.Insert(objStatusCobrancaInfo)
		Catch ex as Exception
			Throw  
		End Try
	End Sub

	''' <summary>
	''' Same shape as Insert, but the base Alter receives the validated info.
	''' </summary>
	Public Sub Alter(objStatusCobrancaInfo As StatusCobrancaInfo)
		Try
			ValidaDados(objStatusCobrancaInfo)
			MyBase.Alter(objStatusCobrancaInfo)
		Catch ex as Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an info holding only the key and reuses the info overload, since that path reads
	''' nothing but Codigo_stc.
	''' </summary>
	Public Sub Delete(Codigo_stc As Integer)
		Try
			ValidaDELETE(Codigo_stc)
			Dim objStatusCobrancaInfo as StatusCobrancaInfo = New StatusCobrancaInfo()
				objStatusCobrancaInfo.Codigo_stc = Codigo_stc

			Delete(objStatusCobrancaInfo)
		Catch ex As Exception
			Throw 
		End Try
	End Sub
	
	''' <summary>
	''' After the base delete, the matching row is also removed from the loaded recordset so it
	''' stops showing up among this entity's rows.
	''' </summary>
	Public Sub Delete(objStatusCobrancaInfo as StatusCobrancaInfo)
		Dim objStatusCobranca as StatusCobranca = New StatusCobranca()
		Try
			ValidaDELETE(objStatusCobrancaInfo.Codigo_stc)
			MyBase.Delete(objStatusCobrancaInfo)
		
			' With no rows loaded there is no local copy to remove.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the view, so the caller's position and filter are saved
				' first and restored once the local removal is done.
				Me.ArmazenarPosicaoEFiltro()
				Dim objFiltroStatusCobrancaInfo As New StatusCobrancaInfo()
					objFiltroStatusCobrancaInfo.Codigo_stc = objStatusCobrancaInfo.Codigo_stc
				Me.FindByPrimaryKey(objFiltroStatusCobrancaInfo)
				
				If Not Me.DefaultView.EOF Then
					' adAffectCurrent limits both the delete and the accept to the row the search
					' landed on.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
			
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw 
		End Try
	End Sub			

#End Region	
	
	''' <summary>
	''' Mirrors the copy in AddNew: the key and Status_stc are always copied, the other four only
	''' when not NULL, so a NULL column leaves the info's own default in place.
	''' </summary>
	Public Function GetInfoData() as StatusCobrancaInfo 
		Dim info as StatusCobrancaInfo = New StatusCobrancaInfo()
		' EOF or BOF means there is no current row, so a default info is returned instead of
		' reading fields.
		If (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			Return info
		End If
		info.Codigo_stc = Me.Codigo_stc
		If Not Me.IsColumnNull(ColumnNames.Desc_stc) Then
			info.Desc_stc = Me.Desc_stc
		End If
		If Not Me.IsColumnNull(ColumnNames.Anexos_stc) Then
			info.Anexos_stc = Me.Anexos_stc
		End If
		info.Status_stc = Me.Status_stc
		If Not Me.IsColumnNull(ColumnNames.DataCad_stc) Then
			info.DataCad_stc = Me.DataCad_stc
		End If
		If Not Me.IsColumnNull(ColumnNames.UsrCad_stc) Then
			info.UsrCad_stc = Me.UsrCad_stc
		End If

		Return info
	End Function
	
End Class
