' Maps the ComissaoProduto table, keyed by NumCom_cpr and NumProd_cpr, onto a recordset-backed
' entity built on SqlClientEntity. Typed and string properties read and write the current row
' through the base class. Parameters, ColumnNames and GetPrimaryKeyFields supply the names and ADO
' parameters from which the load, insert, update and delete commands are built. The Where,
' Aggregate and Joins accessors each create their helper once and register conditions on the
' shared base Query as their properties are read, so reading a property is what adds a condition.
' AddNew, Insert, Alter and Delete take a ComissaoProdutoInfo and validate it first, and
' GetInfoData copies the current row back into one.
Imports System.Collections.Specialized
Imports System.Data
Imports System.Data.SqlClient
Imports System.Runtime.InteropServices
Imports System.Text

Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _ComissaoProduto
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one Field reference per column; every typed property passes its slot together with the
	''' column name to GetField, so the slot and the name string must stay paired when a column is
	''' added or renamed.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until the first call to ColumnNamesCOM, which creates the instance and then
	''' reuses it.
	''' </summary>
	Private _columnNamesCOM As ComissaoProdutoColumnNames

	Public Sub New()
		' This table name is the one source for the SELECT, INSERT INTO and DELETE FROM targets
		' and for the query source under which Where conditions are registered, so changing it
		' retargets every command built here.
		Me.QuerySource = "ComissaoProduto"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' An unfiltered select needs no parameters, so Nothing is passed as the parameter list.
		Dim lista As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lista, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Adds both key values to the list in the same order as the names from GetPrimaryKeyFields,
	''' selects from the bracketed table with the base primary-key condition appended, and returns
	''' whatever LoadFromSql reports.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCom_cpr As Integer, ByVal NumProd_cpr As Integer) As Boolean
		Dim lista As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		lista.Add(Parameters.NumCom_cpr, NumCom_cpr)
		lista.Add(Parameters.NumProd_cpr, NumProd_cpr)
		' The text returned for the two-entry list is placed ahead of the SELECT, so the statement
		' text and the same list travel together into LoadFromSql.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lista)
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		' The key condition reaches the command only through the concatenation in the LoadFromSql
		' call that follows.
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, lista, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Lazily builds a single ComissaoProdutoColumnNames instance. It exposes the same names as the
	''' ColumnNames constants, but through instance properties on a COM-visible class.
	''' </summary>
	Public Function ColumnNamesCOM() As ComissaoProdutoColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ComissaoProdutoColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	#Region "Properties"
	''' <summary>
	''' Reads and writes NumCom_cpr on the current row of the loaded recordset. The other typed
	''' properties below follow the same GetField pattern with their own slot and column name.
	''' </summary>
	Public Overridable Property NumCom_cpr() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCom_cpr, "NumCom_cpr"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCom_cpr, "NumCom_cpr"), Value)
		End Set
	End Property

	Public Overridable Property NumProd_cpr() As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProd_cpr, "NumProd_cpr"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumProd_cpr, "NumProd_cpr"), Value)
		End Set
	End Property

	Public Overridable Property DataCad_cpr() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_cpr, "DataCad_cpr"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataCad_cpr, "DataCad_cpr"), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_cpr() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrCad_cpr, "UsrCad_cpr"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrCad_cpr, "UsrCad_cpr"), Value)
		End Set
	End Property
	#End Region

	#Region "String Properties"
	''' <summary>
	''' String properties map an empty string to a database null in both directions: assigning ""
	''' calls SetColumnNull, and a null column reads back as "". Any other text is converted by the
	''' matching base SetXAsString helper and stored through the typed property, so assigning "42"
	''' stores the value SetIntegerAsString returns for it.
	''' </summary>
	Public Overridable Property s_NumCom_cpr() As String
		Get
			If MyBase.IsColumnNull("NumCom_cpr") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCom_cpr, "NumCom_cpr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumCom_cpr")
			Else
				Me.NumCom_cpr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumProd_cpr() As String
		Get
			If MyBase.IsColumnNull("NumProd_cpr") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProd_cpr, "NumProd_cpr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumProd_cpr")
			Else
				Me.NumProd_cpr = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' A non-empty date string is accepted only in the forms SetDateTimeAsString can convert.
	''' </summary>
	Public Overridable Property s_DataCad_cpr() As String
		Get
			If MyBase.IsColumnNull("DataCad_cpr") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_cpr, "DataCad_cpr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataCad_cpr")
			Else
				Me.DataCad_cpr = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_cpr() As String
		Get
			If MyBase.IsColumnNull("UsrCad_cpr") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_cpr, "UsrCad_cpr"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UsrCad_cpr")
			Else
				Me.UsrCad_cpr = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	#End Region

	#Region "Where Clause"
	''' <summary>
	''' Builds WHERE conditions on the entity's Query. Each named property registers its column once
	''' and caches the WhereParameter, so callers can set its value and operand after reading it.
	''' WhereClauseReset is needed before the same column can be registered again.
	''' </summary>
	<ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		''' <summary>
		''' Created once per WhereClause. Unlike the cached properties further down, every read of a
		''' TearOff column property adds a fresh condition.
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
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read builds a new equality WhereParameter for the column and adds it to the
			''' Query under the entity's QuerySource, so two reads produce two conditions on the
			''' same column.
			''' </summary>
			Public ReadOnly Property NumCom_cpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCom_cpr, Parameters.NumCom_cpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProd_cpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProd_cpr, Parameters.NumProd_cpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataCad_cpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cpr, Parameters.DataCad_cpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrCad_cpr() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cpr, Parameters.UsrCad_cpr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' The first read registers the condition through TearOff. Later reads return the same
		''' object without adding another, so Where.NumCom_cpr can be read repeatedly while its
		''' value is being set up.
		''' </summary>
		Public ReadOnly Property NumCom_cpr() As WhereParameter 
			Get
				If _NumCom_cpr_W Is Nothing Then
					_NumCom_cpr_W = TearOff.NumCom_cpr
				End If
				Return _NumCom_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumProd_cpr() As WhereParameter 
			Get
				If _NumProd_cpr_W Is Nothing Then
					_NumProd_cpr_W = TearOff.NumProd_cpr
				End If
				Return _NumProd_cpr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cpr() As WhereParameter 
			Get
				If _DataCad_cpr_W Is Nothing Then
					_DataCad_cpr_W = TearOff.DataCad_cpr
				End If
				Return _DataCad_cpr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cpr() As WhereParameter 
			Get
				If _UsrCad_cpr_W Is Nothing Then
					_UsrCad_cpr_W = TearOff.UsrCad_cpr
				End If
				Return _UsrCad_cpr_W
			End Get
		End Property

		Private _NumCom_cpr_W As WhereParameter = Nothing
		Private _NumProd_cpr_W As WhereParameter = Nothing
		Private _DataCad_cpr_W As WhereParameter = Nothing
		Private _UsrCad_cpr_W As WhereParameter = Nothing

		''' <summary>
		''' Clearing the caches alone would leave the old conditions in the Query. Flushing alone
		''' would leave cached parameters that are no longer registered. Together the two steps let
		''' the next property read register a new condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCom_cpr_W = Nothing
			_NumProd_cpr_W = Nothing
			_DataCad_cpr_W = Nothing
			_UsrCad_cpr_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

	''' <summary>
	''' Created on first access and kept for the entity's lifetime, so the caches inside it persist
	''' until WhereClauseReset is called.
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
	''' Mirrors WhereClause for aggregates. Each TearOff read adds an AggregateParameter to the
	''' Query with no query source, while the cached properties register each column at most once
	''' until AggregateClauseReset.
	''' </summary>
	<ComVisible(False)> _
    Public Class AggregateClause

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

		#Region "AggregateParameter TearOff's"
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
		''' <summary>
		''' Each read adds another AggregateParameter for the column, so repeated reads through
		''' TearOff request the same column more than once.
		''' </summary>
		Public ReadOnly Property NumCom_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCom_cpr, Parameters.NumCom_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumProd_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProd_cpr, Parameters.NumProd_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cpr, Parameters.DataCad_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_cpr() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cpr, Parameters.UsrCad_cpr)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumCom_cpr() As AggregateParameter 
			Get
				If _NumCom_cpr_W Is Nothing Then
					_NumCom_cpr_W = TearOff.NumCom_cpr
				End If
				Return _NumCom_cpr_W
			End Get
		End Property

		Public ReadOnly Property NumProd_cpr() As AggregateParameter 
			Get
				If _NumProd_cpr_W Is Nothing Then
					_NumProd_cpr_W = TearOff.NumProd_cpr
				End If
				Return _NumProd_cpr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cpr() As AggregateParameter 
			Get
				If _DataCad_cpr_W Is Nothing Then
					_DataCad_cpr_W = TearOff.DataCad_cpr
				End If
				Return _DataCad_cpr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cpr() As AggregateParameter 
			Get
				If _UsrCad_cpr_W Is Nothing Then
					_UsrCad_cpr_W = TearOff.UsrCad_cpr
				End If
				Return _UsrCad_cpr_W
			End Get
		End Property

		Private _NumCom_cpr_W As AggregateParameter = Nothing
		Private _NumProd_cpr_W As AggregateParameter = Nothing
		Private _DataCad_cpr_W As AggregateParameter = Nothing
		Private _UsrCad_cpr_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the four cached parameters and flushes the Query's aggregate list, so both sides
		''' are empty before new aggregates are added.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCom_cpr_W = Nothing
		_NumProd_cpr_W = Nothing
		_DataCad_cpr_W = Nothing
		_UsrCad_cpr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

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
	''' Derives the column list from the parameter names, so the inserted columns and their order
	''' always match CreateParameters. With its four parameters the text becomes INSERT INTO
	''' [ComissaoProduto] ([NumCom_cpr],[NumProd_cpr],[DataCad_cpr],[UsrCad_cpr]) VALUES (?,?,?,?)
	''' with positional placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		
		Dim cmd as UAUADODB.Command = New UAUADODB.Command
		Dim names as new StringBuilder
		Dim values as new StringBuilder

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		For Each param As UAUADODB.Parameter In cmd.Parameters
			names.Append("[")
			' Parameter names carry an @ prefix, which is stripped to give the column name, so
			' @UsrCad_cpr becomes [UsrCad_cpr].
			names.Append(param.Name.Replace("@", ""))
			names.Append("],")

			values.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list. A zero-length list
		' would make that length negative, so at least one parameter is required, and
		' CreateParameters supplies four.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
			QuerySource, 
			names.ToString(0, names.Length - 1), 
			values.ToString(0, values.Length - 1))

		Return cmd
		
	End Function
	
	''' <summary>
	''' Uses the same four parameters as the insert and leaves the statement text to GetSQLUpdate,
	''' which receives the whole parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
		Dim cmd as UAUADODB.Command = New UAUADODB.Command
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
		
	End Function
	
	''' <summary>
	''' Only the two key parameters are appended, in the order GetPrimaryKeyFields lists their
	''' columns. As in LoadByPrimaryKey, the text starts with what CriaDeclaracaoParametros returns
	''' and ends with the base primary-key condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim strSQL as New StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		
		cmd.Parameters.Append(Parameters.NumCom_cpr)
		cmd.Parameters.Append(Parameters.NumProd_cpr)
		
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()

		Return cmd
		
	End Function
	
	''' <summary>
	''' The order here fixes the column order of the INSERT and of the collection passed to
	''' GetSQLUpdate. A new column needs an entry here as well as in Parameters and ColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
	
		cmd.Parameters.Append(Parameters.NumCom_cpr)
		cmd.Parameters.Append(Parameters.NumProd_cpr)
		cmd.Parameters.Append(Parameters.DataCad_cpr)
		cmd.Parameters.Append(Parameters.UsrCad_cpr)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumCom_cpr", "NumProd_cpr"}
	End Function
	
	#Region "Parameters"
	''' <summary>
	''' Each property returns whatever CriaADODBAParameter builds on that read, and nothing is
	''' cached here. Names keep the @ prefix, which GetInsertCommand and AddJoinCondition strip off.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		
		Public Shared ReadOnly Property NumCom_cpr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCom_cpr", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property NumProd_cpr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProd_cpr", SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property DataCad_cpr As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cpr", SqlDbType.DateTime, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property UsrCad_cpr As UAUADODB.Parameter
			Get
				' UsrCad_cpr is a VarChar of size 8, while the integer and date parameters pass
				' size 0.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cpr", SqlDbType.VarChar, 8)
			End Get
		End Property
		

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Constants used as column names by the Where and Aggregate tear-offs. The join tear-off
	''' repeats the same text as literals, so a rename must touch both.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const NumCom_cpr As String = "NumCom_cpr"
		Public Const NumProd_cpr As String = "NumProd_cpr"
		Public Const DataCad_cpr As String = "DataCad_cpr"
		Public Const UsrCad_cpr As String = "UsrCad_cpr"
	End Class
	#End Region	
	#Region "ComissaoProdutoColumnNames"
	<ComClass()> _
	Public Class ComissaoProdutoColumnNames 

		Public Sub New()
		End Sub
	
		Public ReadOnly Property NumCom_cpr() As String
			Get
				Return "NumCom_cpr"
			End Get
		End Property
		
		Public ReadOnly Property NumProd_cpr() As String
			Get
				Return "NumProd_cpr"
			End Get
		End Property
		
		Public ReadOnly Property DataCad_cpr() As String
			Get
				Return "DataCad_cpr"
			End Get
		End Property
		
		Public ReadOnly Property UsrCad_cpr() As String
			Get
				Return "UsrCad_cpr"
			End Get
		End Property
		

	End Class
	#End Region	

	#Region "MyFields"
	''' <summary>
	''' Holds one Field reference per column for the typed properties to pass to GetField.
	''' </summary>
	Private Class MyFields

		Private _NumCom_cpr As UAUADODB.Field
		Private _NumProd_cpr As UAUADODB.Field
		Private _DataCad_cpr As UAUADODB.Field
		Private _UsrCad_cpr As UAUADODB.Field

		Public Property NumCom_cpr() As UAUADODB.Field
			Get
				Return _NumCom_cpr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumCom_cpr = Value
			End Set
		End Property

		Public Property NumProd_cpr() As UAUADODB.Field
			Get
				Return _NumProd_cpr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumProd_cpr = Value
			End Set
		End Property

		Public Property DataCad_cpr() As UAUADODB.Field
			Get
				Return _DataCad_cpr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataCad_cpr = Value
			End Set
		End Property

		Public Property UsrCad_cpr() As UAUADODB.Field
			Get
				Return _UsrCad_cpr
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UsrCad_cpr = Value
			End Set
		End Property

	End Class
	#End Region

	''' <summary>
	''' Index is zero-based and counted from the first row. For example, with RowCount 5, Index 2
	''' rewinds and then moves next twice, landing on the third row. An Index of 0 or less stays on
	''' the first row, and an Index of RowCount or more moves to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		Dim i as System.Int32
		
		If  Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Moving next RowCount - 1 times from the first row lands on the last: with RowCount 5
			' the loop runs for i from 0 to 3, four moves. With RowCount 0 the body never runs and
			' the method only rewinds.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If
		
		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If
		
		MyBase.Rewind()
		' Counts moves from the rewound first row: Index 3 runs i from 0 to 2, three moves, ending
		' on the fourth row.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub
	
	#Region "Join Clauses"
	
	''' <summary>
	''' The indexer wraps the stored JoinParameter in a new JoinClause on every read and returns
	''' Nothing for an unknown alias. Callers must check the result, and JoinClause caches do not
	''' carry over between two reads of the same alias.
	''' </summary>
	<ComVisible(False)>  _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		
		Default Public Overloads ReadOnly Property Item(JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return  New JoinClause(MyBase.Item(JoinedAlias))
				End If
				Return Nothing
			End Get
		End Property
	End Class

	<ComVisible(False)>  _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub
		
		''' <summary>
		''' Created once per JoinClause, over the same JoinParameter the clause wraps.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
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
		''' Empties the shared condition dictionary and the four cached conditions together, so
		''' later property reads create fresh conditions instead of returning removed ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
		   Me._joinparameter.JoinConditions.Clear()
		   Me._NumCom_cpr_J = Nothing
		   Me._NumProd_cpr_J = Nothing
		   Me._DataCad_cpr_J = Nothing
		   Me._UsrCad_cpr_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, 
				ByVal ColumnParameter As UAUADODB.Parameter, 
				Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
	
			Dim ParameterName As String
			If FromJoinClause Is Nothing Then
				ParameterName =ColumnParameter.Name.Replace("@","")
			Else
				ParameterName ="[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
				
			Dim _JoinCondition as JoinCondition
			If Me._joinparameter.JoinConditions.ContainsKey(ParameterName) Then
				_JoinCondition = Me._joinparameter.JoinConditions.Item(ParameterName)
			Else
				_JoinCondition = New JoinCondition(ParameterName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(_JoinCondition)
			End If
			
			Return _JoinCondition
		End Function

		''' <summary>
		''' Cached only per JoinClause instance. Because JoinsProxy returns a new wrapper each time,
		''' the dictionary lookup in TearOffJoinParameter is what keeps a column from being added
		''' twice.
		''' </summary>
		Public ReadOnly Property NumCom_cpr() As JoinCondition
			Get
				If _NumCom_cpr_J Is Nothing Then
					_NumCom_cpr_J = TearOff.NumCom_cpr
				End If
				Return _NumCom_cpr_J
			End Get
		End Property

		Public ReadOnly Property NumProd_cpr() As JoinCondition
			Get
				If _NumProd_cpr_J Is Nothing Then
					_NumProd_cpr_J = TearOff.NumProd_cpr
				End If
				Return _NumProd_cpr_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cpr() As JoinCondition
			Get
				If _DataCad_cpr_J Is Nothing Then
					_DataCad_cpr_J = TearOff.DataCad_cpr
				End If
				Return _DataCad_cpr_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cpr() As JoinCondition
			Get
				If _UsrCad_cpr_J Is Nothing Then
					_UsrCad_cpr_J = TearOff.UsrCad_cpr
				End If
				Return _UsrCad_cpr_J
			End Get
		End Property
		

#Region "TearOff      "
	<ComVisible(False)>  _
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
			Me._clause = clause
		End Sub
		
	
		''' <summary>
		''' Looks the condition up by column name and creates an equality condition tied to
		''' ComissaoProduto only when none exists, so repeated reads return the same JoinCondition.
		''' </summary>
		Public ReadOnly Property NumCom_cpr() As JoinCondition
			Get
				Dim JoinCondition As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumCom_cpr") Then
					JoinCondition = _clause.JoinConditions.Item("NumCom_cpr")
				Else
					JoinCondition = New JoinCondition("NumCom_cpr", Parameters.NumCom_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoProduto")
					_clause.AddJoinCondition(JoinCondition)
				End If
				Return JoinCondition
			End Get
		End Property

		Public ReadOnly Property NumProd_cpr() As JoinCondition
			Get
				Dim JoinCondition As JoinCondition
				If _clause.JoinConditions.ContainsKey("NumProd_cpr") Then
					JoinCondition = _clause.JoinConditions.Item("NumProd_cpr")
				Else
					JoinCondition = New JoinCondition("NumProd_cpr", Parameters.NumProd_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoProduto")
					_clause.AddJoinCondition(JoinCondition)
				End If
				Return JoinCondition
			End Get
		End Property

		Public ReadOnly Property DataCad_cpr() As JoinCondition
			Get
				Dim JoinCondition As JoinCondition
				If _clause.JoinConditions.ContainsKey("DataCad_cpr") Then
					JoinCondition = _clause.JoinConditions.Item("DataCad_cpr")
				Else
					JoinCondition = New JoinCondition("DataCad_cpr", Parameters.DataCad_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoProduto")
					_clause.AddJoinCondition(JoinCondition)
				End If
				Return JoinCondition
			End Get
		End Property

		Public ReadOnly Property UsrCad_cpr() As JoinCondition
			Get
				Dim JoinCondition As JoinCondition
				If _clause.JoinConditions.ContainsKey("UsrCad_cpr") Then
					JoinCondition = _clause.JoinConditions.Item("UsrCad_cpr")
				Else
					JoinCondition = New JoinCondition("UsrCad_cpr", Parameters.UsrCad_cpr, "", WhereParameter.Operand.Equal, False, Nothing, "ComissaoProduto")
					_clause.AddJoinCondition(JoinCondition)
				End If
				Return JoinCondition
			End Get
		End Property
		Private _clause as JoinParameter
	End Class
#End Region	
		
		Private _NumCom_cpr_J As JoinCondition = Nothing
		Private _NumProd_cpr_J As JoinCondition = Nothing
		Private _DataCad_cpr_J As JoinCondition = Nothing
		Private _UsrCad_cpr_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only once. Later reads return that same
	''' instance, so joins added through it stay attached to this entity's Query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	#End Region	

    ''' <summary>
    ''' Only null checks are applied here, and any exception they raise propagates unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objComissaoProdutoInfo As ComissaoProdutoInfo)
        Try
            ValidaDadosNotNull(objComissaoProdutoInfo)
        Catch ex As Exception
            Throw
        End Try        
    End Sub

    Private Sub ValidaDELETE(ByVal NumCom_cpr As Integer, ByVal NumProd_cpr As Integer)

    End Sub

    Private Sub ValidaDadosNotNull(ByVal objComissaoProdutoInfo As ComissaoProdutoInfo)
        Dim s As String = ""
        Try
            
            ' A DataCad_cpr equal to the midnight value parsed here counts as missing. Failing
            ' names are joined with trailing commas, so with both fields missing the exception
            ' receives "DataCad_cpr,UsrCad_cpr,". An empty UsrCad_cpr string passes, since only
            ' Nothing is rejected.
            If objComissaoProdutoInfo.DataCad_cpr = CDate("#12:00:00 AM#") Then s &= "DataCad_cpr,"
            If objComissaoProdutoInfo.UsrCad_cpr Is Nothing Then s &= "UsrCad_cpr,"
            
            If (s <> "") Then
                Throw New ExceptionValoresInvalidos("", s)
            End If
        Catch ex As Exception
            Throw
        End Try        
    End Sub

    ''' <summary>
    ''' Validates first, so invalid input adds nothing. When rows are loaded, FindByPrimaryKey looks
    ''' for a row with the same keys, and a new row is added only if the view ends at EOF. Otherwise
    ''' the found row is overwritten by the assignments below. With no rows loaded, the lookup is
    ''' skipped and a row is always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objComissaoProdutoInfo As ComissaoProdutoInfo)
        Try
            ValidaDados(objComissaoProdutoInfo)
            
            If (MyBase.RowCount <> 0) Then
                MyBase.FindByPrimaryKey(objComissaoProdutoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If   
            
            Me.NumCom_cpr = objComissaoProdutoInfo.NumCom_cpr
            Me.NumProd_cpr = objComissaoProdutoInfo.NumProd_cpr
            Me.DataCad_cpr = objComissaoProdutoInfo.DataCad_cpr
            Me.UsrCad_cpr = objComissaoProdutoInfo.UsrCad_cpr
                        
        Catch ex As Exception
            Throw
        End Try
    End Sub
    
    ''' <summary>
    ''' Validation runs first, so an info object missing DataCad_cpr or UsrCad_cpr never reaches
    ''' MyBase.Insert.
    ''' </summary>
    Public Sub Insert(ByVal objComissaoProdutoInfo As ComissaoProdutoInfo)
        Try
            ValidaDados(objComissaoProdutoInfo)
            MyBase.Insert(objComissaoProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same null checks as Insert before handing the info object to MyBase.Alter.
    ''' </summary>
    Public Sub Alter(ByVal objComissaoProdutoInfo As ComissaoProdutoInfo)
        Try
            ValidaDados(objComissaoProdutoInfo)
            MyBase.Alter(objComissaoProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies only the two keys into a new info object, leaving its other fields at their defaults;
    ''' GetDeleteCommand appends only the two key parameters.
    ''' </summary>
    Public Sub Delete(ByVal NumCom_cpr As Integer, ByVal NumProd_cpr As Integer)
        Try
            ValidaDELETE(NumCom_cpr, NumProd_cpr)
            Dim objComissaoProdutoInfo As New ComissaoProdutoInfo()
            objComissaoProdutoInfo.NumCom_cpr = NumCom_cpr
            objComissaoProdutoInfo.NumProd_cpr = NumProd_cpr
            Me.Delete(objComissaoProdutoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, the matching row is also removed from the loaded recordset. Position
    ''' and filter are saved, the row is found by key, then deleted and accepted at the current
    ''' position, and finally position and filter are restored. With no rows loaded this local step
    ''' is skipped, and when the key is absent only the save and restore happen.
    ''' </summary>
    Public Sub Delete(ByVal objComissaoProdutoInfo As ComissaoProdutoInfo)
        Dim Attributes As ComissaoProduto = New ComissaoProduto
        Try
            ValidaDELETE(objComissaoProdutoInfo.NumCom_cpr, objComissaoProdutoInfo.NumProd_cpr)
            MyBase.Delete(objComissaoProdutoInfo)
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' A fresh key-only info object is used for the lookup, so FindByPrimaryKey
                ' receives just the two key values.
                Dim ComissaoProdutoIp As New ComissaoProdutoInfo
                ComissaoProdutoIp.NumCom_cpr = objComissaoProdutoInfo.NumCom_cpr
                ComissaoProdutoIp.NumProd_cpr = objComissaoProdutoInfo.NumProd_cpr
            MyBase.FindByPrimaryKey(ComissaoProdutoIp)
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Confirms the deletion for the current row only, leaving any other pending
                    ' changes in the recordset untouched.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function GetInfoData() As ComissaoProdutoInfo
        'Esta funçao retorna um Info class populado com dados do reconjunto de registro
        Dim objComissaoProdutoInfo As New ComissaoProdutoInfo
        ' Values are copied unless the view is at BOF or EOF, where there is no current row. When
        ' nothing is copied, the caller gets an info object holding only default values.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            ' Values come through the typed properties, so they reflect whichever row the view is
            ' positioned on, for example after Item or FindByPrimaryKey.
            objComissaoProdutoInfo.NumCom_cpr = Me.NumCom_cpr
            objComissaoProdutoInfo.NumProd_cpr = Me.NumProd_cpr
            objComissaoProdutoInfo.DataCad_cpr = Me.DataCad_cpr
            objComissaoProdutoInfo.UsrCad_cpr = Me.UsrCad_cpr
        End If
        Return objComissaoProdutoInfo
    End Function

End Class
