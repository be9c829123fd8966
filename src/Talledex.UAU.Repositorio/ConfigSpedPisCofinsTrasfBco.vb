' Reads and writes rows of the ConfigSpedPisCofinsTrasfBco table through the SqlClientEntity base
' and its UAUADODB recordset, keyed by the pair CAP_csptb and NumCspc_csptb. Loads fill the
' recordset, and the typed and string properties then read and write columns of its current row.
' The Where, Aggregate and Joins objects are created on first use, and their column properties
' register conditions on the entity's shared Query. The insert, update and delete commands all
' take their parameters from the Parameters class. The methods that take
' ConfigSpedPisCofinsTrasfBcoInfo validate required fields first, and Delete also removes the
' matching loaded row while keeping the caller's position and filter.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL

Imports UAUADODB

Public MustInherit Class _ConfigSpedPisCofinsTrasfBco
Inherits SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Each property accessor passes its slot, together
	''' with the column name, to GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New()
		' The table name set here is the target of every statement built in this class: LoadAll,
		' LoadByPrimaryKey, insert, delete and the where registrations.
		Me.QuerySource = "ConfigSpedPisCofinsTrasfBco"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		' Selects every column and row with no parameters. Unlike the other statements, the table
		' name here is not wrapped in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal CAP_csptb As String, ByVal NumCspc_csptb As Integer) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim sWhere As String = ""

		' The ListDictionary is keyed by the Parameter objects that Parameters returns, with the
		' caller's values as the entries. The declaration text built from it on the next step is
		' placed before the SELECT.
		parameters.Add(_ConfigSpedPisCofinsTrasfBco.Parameters.NumCspc_csptb, NumCspc_csptb)
		parameters.Add(_ConfigSpedPisCofinsTrasfBco.Parameters.CAP_csptb, CAP_csptb)

		Dim sql As String = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' At this point sWhere is still empty, so the string ends with "WHERE ". The key condition
		' produced by GetWherePrimaryKey on the next line is appended when the call is made.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & sWhere
		sWhere = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sql & sWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As ConfigSpedPisCofinsTrasfBcoColumnNames
		' A Static local in an instance method lives per instance. Each entity therefore builds
		' its own column-name object on the first call and returns that same object afterwards.
		Static lf As ConfigSpedPisCofinsTrasfBcoColumnNames
		If lf Is Nothing Then
			lf = New ConfigSpedPisCofinsTrasfBcoColumnNames()
		End If
		Return lf
	End Function

#Region "Property Methods"

	Public Overridable Property NumCspc_csptb() As Integer
		Get
			' Every typed accessor goes through GetField with the cached Field slot and the column
			' name, then converts with the matching typed Get or Set of the base class. The value
			' always comes from the recordset's current row.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCspc_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.NumCspc_csptb))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCspc_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.NumCspc_csptb), value)
		End Set
	End Property

	Public Overridable Property CAP_csptb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CAP_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.CAP_csptb))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CAP_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.CAP_csptb), value)
		End Set
	End Property

	Public Overridable Property TipoReceita_csptb() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoReceita_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.TipoReceita_csptb))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoReceita_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.TipoReceita_csptb), value)
		End Set
	End Property

	Public Overridable Property DataCad_csptb() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataCad_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.DataCad_csptb))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataCad_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.DataCad_csptb), value)
		End Set
	End Property

	Public Overridable Property UsrCad_csptb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrCad_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.UsrCad_csptb))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.UsrCad_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.UsrCad_csptb), value)
		End Set
	End Property


#End Region	

#Region "String Property Methods"

	Public Overridable Property s_NumCspc_csptb() As String
		Get
			' An empty string stands for a null column in both directions: a null reads back as ""
			' and assigning "" stores null. For example, after s_NumCspc_csptb = "" the getter
			' returns "" rather than a number.
			If Me.IsColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.NumCspc_csptb) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCspc_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.NumCspc_csptb))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.NumCspc_csptb)
			Else
				' A non-empty text goes through SetIntegerAsString and then through the typed
				' setter. The value is stored the same way as a direct NumCspc_csptb assignment.
				Me.NumCspc_csptb = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CAP_csptb() As String
		Get
			If Me.IsColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.CAP_csptb) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CAP_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.CAP_csptb))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.CAP_csptb)
			Else
				' The text passes through SetStringAsString before it reaches the typed CAP_csptb
				' setter. Only the exact empty string is turned into null.
				Me.CAP_csptb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoReceita_csptb() As String
		Get
			If Me.IsColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.TipoReceita_csptb) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoReceita_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.TipoReceita_csptb))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.TipoReceita_csptb)
			Else
				' The column is a TinyInt in the Parameters class, so the converted text must fit
				' a Byte for the typed setter to accept it.
				Me.TipoReceita_csptb = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_csptb() As String
		Get
			If Me.IsColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.DataCad_csptb) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataCad_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.DataCad_csptb))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.DataCad_csptb)
			Else
				' The text goes through SetDateTimeAsString and the typed DateTime setter. Reading
				' it back uses GetDateTimeAsString, not the original text.
				Me.DataCad_csptb = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrCad_csptb() As String
		Get
			If Me.IsColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.UsrCad_csptb) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrCad_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.UsrCad_csptb))
			End If
		End Get
		Set
			If String.Empty = value Then
				Me.SetColumnNull(_ConfigSpedPisCofinsTrasfBco.ColumnNames.UsrCad_csptb)
			Else
				Me.UsrCad_csptb = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

#End Region	

#Region "Where Clause"
	Public ReadOnly Property Where() As WhereClause
	Get
		' The WhereClause is created only once per entity. Later reads return the same object, so
		' its cached column conditions are kept between calls.
		If _whereClause Is Nothing Then
			_whereClause = New WhereClause(Me)
		End If
	
		Return _whereClause
	End Get
	End Property

	Private _whereClause As WhereClause = Nothing

<ComVisible(False)>
Public Class WhereClause

	''' <summary>
	''' The entity is held so that every column condition can reach its Query and QuerySource.
	''' </summary>
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
		

	Public ReadOnly Property TearOff() As TearOffWhereParameter
	Get
		' The TearOff helper is created once and bound to this clause. It gives access to the
		' entity that the conditions are added to.
		If _tearOff Is Nothing Then
			_tearOff = new TearOffWhereParameter(Me)
		End If
		
		Return _tearOff
	End Get
	End Property
	
	Public ReadOnly Property NumCspc_csptb() As WhereParameter
	Get
		' The condition is taken from TearOff only on the first read and then cached. Reading
		' Where.NumCspc_csptb repeatedly therefore registers a single Equal condition, and its
		' value can be set through the same object.
		If _NumCspc_csptb_W Is Nothing Then
			_NumCspc_csptb_W = TearOff.NumCspc_csptb
		End If
		Return _NumCspc_csptb_W
	End Get
	End Property

	Public ReadOnly Property CAP_csptb() As WhereParameter
	Get
		If _CAP_csptb_W Is Nothing Then
			' Because of the cache, the CAP_csptb condition is added to the Query only once, until
			' WhereClauseReset clears it.
			_CAP_csptb_W = TearOff.CAP_csptb
		End If
		Return _CAP_csptb_W
	End Get
	End Property

	Public ReadOnly Property TipoReceita_csptb() As WhereParameter
	Get
		If _TipoReceita_csptb_W Is Nothing Then
			_TipoReceita_csptb_W = TearOff.TipoReceita_csptb
		End If
		Return _TipoReceita_csptb_W
	End Get
	End Property

	Public ReadOnly Property DataCad_csptb() As WhereParameter
	Get
		If _DataCad_csptb_W Is Nothing Then
			_DataCad_csptb_W = TearOff.DataCad_csptb
		End If
		Return _DataCad_csptb_W
	End Get
	End Property

	Public ReadOnly Property UsrCad_csptb() As WhereParameter
	Get
		If _UsrCad_csptb_W Is Nothing Then
			_UsrCad_csptb_W = TearOff.UsrCad_csptb
		End If
		Return _UsrCad_csptb_W
	End Get
	End Property


	Private _NumCspc_csptb_W As WhereParameter = Nothing
	Private _CAP_csptb_W As WhereParameter = Nothing
	Private _TipoReceita_csptb_W As WhereParameter = Nothing
	Private _DataCad_csptb_W As WhereParameter = Nothing
	Private _UsrCad_csptb_W As WhereParameter = Nothing

	''' <summary>
	''' The cached conditions and the Query's where list are cleared together. If only the Query
	''' were flushed, the cached objects would still be returned on the next read but would no
	''' longer be registered, so they would have no effect.
	''' </summary>
	Public Sub WhereClauseReset()

	_NumCspc_csptb_W = Nothing
	_CAP_csptb_W = Nothing
	_TipoReceita_csptb_W = Nothing
	_DataCad_csptb_W = Nothing
	_UsrCad_csptb_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter

<ComVisible(False)>
Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property NumCspc_csptb() As WhereParameter
			Get
				' Unlike the cached WhereClause properties, each read of a TearOff property builds
				' a new Equal condition and adds it to the Query. For example, reading
				' TearOff.NumCspc_csptb twice adds two conditions on that column.
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCspc_csptb, Parameters.NumCspc_csptb, WhereParameter.Operand.Equal)
				' The condition is registered under the entity's QuerySource, which ties it to the
				' ConfigSpedPisCofinsTrasfBco table.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CAP_csptb() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.CAP_csptb, Parameters.CAP_csptb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property TipoReceita_csptb() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoReceita_csptb, Parameters.TipoReceita_csptb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_csptb() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_csptb, Parameters.DataCad_csptb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_csptb() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_csptb, Parameters.UsrCad_csptb, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	
End Class
#End Region	

#Region "Aggregate Clause"
	Public ReadOnly Property Aggregate() As AggregateClause
	Get
		' Like Where, the AggregateClause is built once per entity and reused, so its cached
		' aggregate parameters persist.
		If _aggregateClause Is Nothing Then
			_aggregateClause = New AggregateClause(Me)
		End If
	
		Return _aggregateClause
	End Get
	End Property

	Private _aggregateClause As AggregateClause = Nothing

<ComVisible(False)>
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

	Public ReadOnly Property NumCspc_csptb() As AggregateParameter
	Get
		If _NumCspc_csptb_W Is Nothing Then
			' The first read registers the aggregate parameter through TearOff and caches it.
			' Later reads return it without adding another one.
			_NumCspc_csptb_W = TearOff.NumCspc_csptb
		End If
		Return _NumCspc_csptb_W
	End Get
	End Property

	Public ReadOnly Property CAP_csptb() As AggregateParameter
	Get
		If _CAP_csptb_W Is Nothing Then
			_CAP_csptb_W = TearOff.CAP_csptb
		End If
		Return _CAP_csptb_W
	End Get
	End Property

	Public ReadOnly Property TipoReceita_csptb() As AggregateParameter
	Get
		If _TipoReceita_csptb_W Is Nothing Then
			_TipoReceita_csptb_W = TearOff.TipoReceita_csptb
		End If
		Return _TipoReceita_csptb_W
	End Get
	End Property

	Public ReadOnly Property DataCad_csptb() As AggregateParameter
	Get
		If _DataCad_csptb_W Is Nothing Then
			_DataCad_csptb_W = TearOff.DataCad_csptb
		End If
		Return _DataCad_csptb_W
	End Get
	End Property

	Public ReadOnly Property UsrCad_csptb() As AggregateParameter
	Get
		If _UsrCad_csptb_W Is Nothing Then
			_UsrCad_csptb_W = TearOff.UsrCad_csptb
		End If
		Return _UsrCad_csptb_W
	End Get
	End Property


	Private _NumCspc_csptb_W As AggregateParameter = Nothing
	Private _CAP_csptb_W As AggregateParameter = Nothing
	Private _TipoReceita_csptb_W As AggregateParameter = Nothing
	Private _DataCad_csptb_W As AggregateParameter = Nothing
	Private _UsrCad_csptb_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the five cached aggregate parameters and flushes the Query's aggregate list in the
	''' same step, so that the next property read registers a fresh parameter.
	''' </summary>
	Public Sub AggregateClauseReset()

	_NumCspc_csptb_W = Nothing
	_CAP_csptb_W = Nothing
	_TipoReceita_csptb_W = Nothing
	_DataCad_csptb_W = Nothing
	_UsrCad_csptb_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub
	
	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter

<ComVisible(False)>
Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
		
	Public ReadOnly Property NumCspc_csptb() As AggregateParameter
		Get
			' Each read creates a new aggregate parameter for the column and appends it to the
			' Query. Unlike the where case, no table source is passed.
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCspc_csptb, Parameters.NumCspc_csptb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property CAP_csptb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CAP_csptb, Parameters.CAP_csptb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property TipoReceita_csptb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoReceita_csptb, Parameters.TipoReceita_csptb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property DataCad_csptb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_csptb, Parameters.DataCad_csptb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property

	Public ReadOnly Property UsrCad_csptb() As AggregateParameter
		Get
			Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_csptb, Parameters.UsrCad_csptb)
			Me._clause._entity.Query.AddAggregateParameter(where)
			Return where
		End Get
	End Property


		Private _clause as AggregateClause
	End Class
	
End Class
#End Region	


	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		' The statement uses positional "?" markers, so the values bind in the order
		' CreateParameters appends them.
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim tmp As StringBuilder = New StringBuilder()
		Dim tmp2 As StringBuilder = New StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)
		
		Dim param As UAUADODB.Parameter
		For Each param In cmd.Parameters
			tmp.Append("[")
			' Each parameter name, with its "@" removed, becomes the bracketed column name.
			' "@CAP_csptb" therefore becomes [CAP_csptb], so the parameter names must match the
			' column names.
			tmp.Append(param.Name.Replace("@", ""))
			tmp.Append("],")
			tmp2.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma from each list. With the five
		' parameters the result is "INSERT INTO [ConfigSpedPisCofinsTrasfBco]
		' ([NumCspc_csptb],[CAP_csptb],[TipoReceita_csptb],[DataCad_csptb],[UsrCad_csptb]) VALUES
		' (?,?,?,?,?)".
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
										Me.QuerySource, tmp.ToString(0, tmp.Length - 1), tmp2.ToString(0, tmp2.Length - 1))

		Return cmd
	End Function
	
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		' The update uses the same five parameters as the insert. The base class builds the SET
		' and WHERE text from that collection.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
		Dim temp As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
			' Only the two key parameters are appended, NumCspc_csptb first. The declaration text
			' made from them comes before the DELETE statement.
			cmd.Parameters.Append(Parameters.NumCspc_csptb)
			cmd.Parameters.Append(Parameters.CAP_csptb)
		
		cmd.CommandText = UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The WHERE text comes from GetWherePrimaryKey, the same source that LoadByPrimaryKey
		' uses, so the delete and the load match the same composite key.
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
			
		Return cmd
	
	End Function

	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		' This order sets the column order in the insert statement and the order of the positional
		' markers. Both the insert and the update depend on it.
		cmd.Parameters.Append(Parameters.NumCspc_csptb)
		cmd.Parameters.Append(Parameters.CAP_csptb)
		cmd.Parameters.Append(Parameters.TipoReceita_csptb)
		cmd.Parameters.Append(Parameters.DataCad_csptb)
		cmd.Parameters.Append(Parameters.UsrCad_csptb)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
        ' The key is composite: CAP_csptb followed by NumCspc_csptb. The Info-based Delete and
        ' FindByPrimaryKey calls fill only these two fields.
        Return New String() {_ConfigSpedPisCofinsTrasfBco.ColumnNames.CAP_csptb, _ConfigSpedPisCofinsTrasfBco.ColumnNames.NumCspc_csptb}
	End Function

	''' <summary>
	''' Index at or above RowCount moves RowCount - 1 times from the first row, which ends on the
	''' last row. Index of zero or less stays on the first row. With 3 rows, Index 2 makes two moves
	''' and lands on the third row, and Index 5 makes two moves and ends on the last row.
	''' </summary>
	Public Sub Item(Index As Integer)
		' With an empty set, any Index of zero or more takes this branch. The loop from 0 to -2
		' runs no times, so only Rewind happens.
		If Index >= Me.RowCount Then
			Me.Rewind()
			For i As Integer = 0 To Me.RowCount - 2 
				Me.MoveNext()
			Next	
		Else 
			If Index <= 0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i As Integer = 0 To Index - 1 
					Me.MoveNext()
				Next	
			End If			
		End If
	End Sub
	
		
	Public ReadOnly Property Joins() As JoinsProxy
	Get
		If _joins Is Nothing Then
			' The proxy is created and handed to Query.SetJoins once. Joins added through it later
			' go into that same registered list.
			_joins = new JoinsProxy()
			Me.Query.SetJoins(_joins)
		End If
		Return _joins
	End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing

	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Each indexer read wraps the stored JoinParameter in a new JoinClause, so the
				' JoinClause's cached condition fields start empty on every read. An alias that is
				' not in the list returns Nothing.
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	<ComVisible(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		Public ReadOnly Property TearOff() As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The TearOff helper works directly on the JoinParameter, so its conditions are
				' stored in that parameter's JoinConditions dictionary.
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
	
		Protected Sub ClearJoinConditions()
			' The dictionary and the five cached conditions are cleared together. Otherwise a
			' cached property would keep returning a condition that is no longer in the join.
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCspc_csptb_J = Nothing
			Me._CAP_csptb_J = Nothing
			Me._TipoReceita_csptb_J = Nothing
			Me._DataCad_csptb_J = Nothing
			Me._UsrCad_csptb_J = Nothing
		End Sub
	
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter as UAUADODB.Parameter, _
			Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) _
			As JoinCondition
			
			Dim _column As String
			if(FromJoinClause Is Nothing ) then
				' Without a source clause, the key is the bare column name. With one, it is
				' qualified by that clause's alias: alias "B" with "@CAP_csptb" gives
				' "[B].[CAP_csptb]".
				_column = ColumnParameter.Name.Replace("@", "")
			else
				_column = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
			end if
			
			' The key decides duplicates. A second call for the same column returns the existing
			' condition unchanged, and the Operand passed this time is ignored.
			If( Me._joinparameter.JoinConditions.ContainsKey(_column) ) Then
				Return Me._joinparameter.JoinConditions(_column)
			Else
				' Conditions added here are built with Nothing as the last argument. The column
				' TearOff conditions pass "ConfigSpedPisCofinsTrasfBco" instead.
				Dim joincondition As JoinCondition = New JoinCondition(_column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joincondition)
				Return joincondition
			End If
		End Function
		
		
		Public ReadOnly Property NumCspc_csptb() As JoinCondition
		Get
			If _NumCspc_csptb_J Is Nothing Then
				' The first read takes the condition from TearOff, which reuses any entry already
				' in JoinConditions for this column. Later reads on the same JoinClause return the
				' cached object.
				_NumCspc_csptb_J = TearOff.NumCspc_csptb
			End If
			Return _NumCspc_csptb_J
		End Get
		End Property

		Public ReadOnly Property CAP_csptb() As JoinCondition
		Get
			If _CAP_csptb_J Is Nothing Then
				_CAP_csptb_J = TearOff.CAP_csptb
			End If
			Return _CAP_csptb_J
		End Get
		End Property

		Public ReadOnly Property TipoReceita_csptb() As JoinCondition
		Get
			If _TipoReceita_csptb_J Is Nothing Then
				_TipoReceita_csptb_J = TearOff.TipoReceita_csptb
			End If
			Return _TipoReceita_csptb_J
		End Get
		End Property

		Public ReadOnly Property DataCad_csptb() As JoinCondition
		Get
			If _DataCad_csptb_J Is Nothing Then
				_DataCad_csptb_J = TearOff.DataCad_csptb
			End If
			Return _DataCad_csptb_J
		End Get
		End Property

		Public ReadOnly Property UsrCad_csptb() As JoinCondition
		Get
			If _UsrCad_csptb_J Is Nothing Then
				_UsrCad_csptb_J = TearOff.UsrCad_csptb
			End If
			Return _UsrCad_csptb_J
		End Get
		End Property


		Private _NumCspc_csptb_J As JoinCondition = Nothing
		Private _CAP_csptb_J As JoinCondition = Nothing
		Private _TipoReceita_csptb_J As JoinCondition = Nothing
		Private _DataCad_csptb_J As JoinCondition = Nothing
		Private _UsrCad_csptb_J As JoinCondition = Nothing
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		
		<ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property NumCspc_csptb() As JoinCondition
					Get
				
						' The JoinConditions dictionary is checked by column name first. Repeated
						' reads, even through different JoinClause wrappers, therefore return one
						' condition per column.
						If( Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCspc_csptb) ) Then
							Return Me._clause.JoinConditions(ColumnNames.NumCspc_csptb)
						Else
							' A new condition compares NumCspc_csptb with Equal. It is added to
							' the JoinParameter and stored under the plain column name that the
							' check above looks up.
							Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.NumCspc_csptb, Parameters.NumCspc_csptb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSpedPisCofinsTrasfBco")
							Me._clause.AddJoinCondition(joincondition)
							Return joincondition						
						End If
					End Get
				End Property

				Public ReadOnly Property CAP_csptb() As JoinCondition
					Get
				
						If( Me._clause.JoinConditions.ContainsKey(ColumnNames.CAP_csptb) ) Then
							Return Me._clause.JoinConditions(ColumnNames.CAP_csptb)
						Else
							Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.CAP_csptb, Parameters.CAP_csptb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSpedPisCofinsTrasfBco")
							Me._clause.AddJoinCondition(joincondition)
							Return joincondition						
						End If
					End Get
				End Property

				Public ReadOnly Property TipoReceita_csptb() As JoinCondition
					Get
				
						If( Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoReceita_csptb) ) Then
							Return Me._clause.JoinConditions(ColumnNames.TipoReceita_csptb)
						Else
							Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.TipoReceita_csptb, Parameters.TipoReceita_csptb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSpedPisCofinsTrasfBco")
							Me._clause.AddJoinCondition(joincondition)
							Return joincondition						
						End If
					End Get
				End Property

				Public ReadOnly Property DataCad_csptb() As JoinCondition
					Get
				
						If( Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_csptb) ) Then
							Return Me._clause.JoinConditions(ColumnNames.DataCad_csptb)
						Else
							Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.DataCad_csptb, Parameters.DataCad_csptb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSpedPisCofinsTrasfBco")
							Me._clause.AddJoinCondition(joincondition)
							Return joincondition						
						End If
					End Get
				End Property

				Public ReadOnly Property UsrCad_csptb() As JoinCondition
					Get
				
						If( Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_csptb) ) Then
							Return Me._clause.JoinConditions(ColumnNames.UsrCad_csptb)
						Else
							Dim joincondition As JoinCondition = New JoinCondition(ColumnNames.UsrCad_csptb, Parameters.UsrCad_csptb, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigSpedPisCofinsTrasfBco")
							Me._clause.AddJoinCondition(joincondition)
							Return joincondition						
						End If
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
	End Class

#Region "Parameters"	

	<ComVisibleAttribute(False)>
    Public Class Parameters 
		
		Public Shared ReadOnly Property NumCspc_csptb() As UAUADODB.Parameter
			Get
				' CriaADODBAParameter is called again on every read. The names carry the "@"
				' prefix that the insert code strips to get the column names.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@NumCspc_csptb", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CAP_csptb() As UAUADODB.Parameter
			Get
				' The size of 30 applies to the VarChar CAP_csptb key. The fixed-width types pass
				' 0.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@CAP_csptb", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property

		Public Shared ReadOnly Property TipoReceita_csptb() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@TipoReceita_csptb", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_csptb() As UAUADODB.Parameter
			Get
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@DataCad_csptb", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_csptb() As UAUADODB.Parameter
			Get
				' UsrCad_csptb is a VarChar with size 8.
				Return UAU.DAL.UAUADODBUtil.CriaADODBAParameter( "@UsrCad_csptb", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property


	End Class
#End Region	

#Region "ColumnNames"

	<ComVisibleAttribute(False)>
    Public class ColumnNames
		
		''' <summary>
		''' Each constant is the SQL column name, and it is also the parameter name without "@".
		''' Both GetField and the where and join keys rely on this.
		''' </summary>
		Public Const NumCspc_csptb As String = "NumCspc_csptb"
		Public Const CAP_csptb As String = "CAP_csptb"
		Public Const TipoReceita_csptb As String = "TipoReceita_csptb"
		Public Const DataCad_csptb As String = "DataCad_csptb"
		Public Const UsrCad_csptb As String = "UsrCad_csptb"


	End Class
	
	''' <summary>
	''' Wraps the constants in read-only properties of a ComClass, so COM clients reach them through
	''' ColumnNamesCOM.
	''' </summary>
	<ComClass()>
    Public class ConfigSpedPisCofinsTrasfBcoColumnNames 
    
		Public ReadOnly Property NumCspc_csptb() As String
			Get
				Return _ConfigSpedPisCofinsTrasfBco.ColumnNames.NumCspc_csptb
			End Get
		End Property

		Public ReadOnly Property CAP_csptb() As String
			Get
				Return _ConfigSpedPisCofinsTrasfBco.ColumnNames.CAP_csptb
			End Get
		End Property

		Public ReadOnly Property TipoReceita_csptb() As String
			Get
				Return _ConfigSpedPisCofinsTrasfBco.ColumnNames.TipoReceita_csptb
			End Get
		End Property

		Public ReadOnly Property DataCad_csptb() As String
			Get
				Return _ConfigSpedPisCofinsTrasfBco.ColumnNames.DataCad_csptb
			End Get
		End Property

		Public ReadOnly Property UsrCad_csptb() As String
			Get
				Return _ConfigSpedPisCofinsTrasfBco.ColumnNames.UsrCad_csptb
			End Get
		End Property


    End Class
	
#End Region	

	Private Class MyFields

		Private _NumCspc_csptb As UAUADODB.Field
		Private _CAP_csptb As UAUADODB.Field
		Private _TipoReceita_csptb As UAUADODB.Field
		Private _DataCad_csptb As UAUADODB.Field
		Private _UsrCad_csptb As UAUADODB.Field

		Public Property NumCspc_csptb() As UAUADODB.Field
			Get
				Return _NumCspc_csptb
			End Get
			Set
				_NumCspc_csptb = value
			End Set
		End Property

		Public Property CAP_csptb() As UAUADODB.Field
			Get
				Return _CAP_csptb
			End Get
			Set
				_CAP_csptb = value
			End Set
		End Property

		Public Property TipoReceita_csptb() As UAUADODB.Field
			Get
				Return _TipoReceita_csptb
			End Get
			Set
				_TipoReceita_csptb = value
			End Set
		End Property

		Public Property DataCad_csptb() As UAUADODB.Field
			Get
				Return _DataCad_csptb
			End Get
			Set
				_DataCad_csptb = value
			End Set
		End Property

		Public Property UsrCad_csptb() As UAUADODB.Field
			Get
				Return _UsrCad_csptb
			End Get
			Set
				_UsrCad_csptb = value
			End Set
		End Property

	End Class

	''' <summary>
	''' Works as an upsert against the loaded rows. If a row with the same key is found, that row is
	''' overwritten; otherwise, or when nothing is loaded, a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigSpedPisCofinsTrasfBcoInfo As ConfigSpedPisCofinsTrasfBcoInfo)

        Try
            ValidaDados(objConfigSpedPisCofinsTrasfBcoInfo)

            If Me.RowCount <> 0 Then
                ' FindByPrimaryKey moves the view. EOF afterwards means no loaded row has this
                ' key.
                Me.FindByPrimaryKey(objConfigSpedPisCofinsTrasfBcoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

			 ' The assignments go to whichever row is current: either the found row or the one
			 ' just added. The key columns are written too.
			 NumCspc_csptb = objConfigSpedPisCofinsTrasfBcoInfo.NumCspc_csptb 
			 CAP_csptb = objConfigSpedPisCofinsTrasfBcoInfo.CAP_csptb 
			 TipoReceita_csptb = objConfigSpedPisCofinsTrasfBcoInfo.TipoReceita_csptb 
			 DataCad_csptb = objConfigSpedPisCofinsTrasfBcoInfo.DataCad_csptb 
			 UsrCad_csptb = objConfigSpedPisCofinsTrasfBcoInfo.UsrCad_csptb 
		Catch ex As Exception
            Throw
        End Try
	End Sub

	Public Sub Insert(ByVal objConfigSpedPisCofinsTrasfBcoInfo As ConfigSpedPisCofinsTrasfBcoInfo)

        Try
			
            ValidaDados(objConfigSpedPisCofinsTrasfBcoInfo)
            ' Validation runs before the base Insert, so a missing required field stops the call
            ' before anything is sent.
            MyBase.Insert(objConfigSpedPisCofinsTrasfBcoInfo)

        Catch ex As Exception
            Throw
        End Try
		
	End Sub
	

	Public Sub Alter(ByVal objConfigSpedPisCofinsTrasfBcoInfo As ConfigSpedPisCofinsTrasfBcoInfo)

        Try
            ValidaDados(objConfigSpedPisCofinsTrasfBcoInfo)
            MyBase.Alter(objConfigSpedPisCofinsTrasfBcoInfo)
        Catch ex As Exception
            Throw
        End Try
		
	End Sub	

	Public Sub Delete(ByVal CAP_csptb As String  , ByVal NumCspc_csptb As Integer )

        Try
            ' Only the two key values are copied into a new Info. The other fields keep their
            ' defaults, and the call goes on to the Info overload.
            ValidaDELETE(CAP_csptb, NumCspc_csptb)
            Dim tmpEntity As ConfigSpedPisCofinsTrasfBcoInfo = New ConfigSpedPisCofinsTrasfBcoInfo()
            tmpEntity.NumCspc_csptb = NumCspc_csptb 
            tmpEntity.CAP_csptb = CAP_csptb 
            Delete(tmpEntity)
        Catch ex As Exception
            Throw
        End Try
		
	End Sub

  	Public Sub Delete(ByVal objConfigSpedPisCofinsTrasfBcoInfo As ConfigSpedPisCofinsTrasfBcoInfo)

		Dim tmpCollection As ConfigSpedPisCofinsTrasfBco = New ConfigSpedPisCofinsTrasfBco()

		Try
            ValidaDELETE(objConfigSpedPisCofinsTrasfBcoInfo.CAP_csptb, objConfigSpedPisCofinsTrasfBcoInfo.NumCspc_csptb)
            ' The database delete runs first. The local cleanup below only happens if it did not
            ' throw.
            MyBase.Delete(objConfigSpedPisCofinsTrasfBcoInfo)
			If Me.RowCount <> 0 Then
				' The position and filter are saved because FindByPrimaryKey moves the view.
				' RestaurarPosicaoFiltro puts them back after the matching row is removed.
				Me.ArmazenarPosicaoEFiltro()
                Dim tmpInfo As ConfigSpedPisCofinsTrasfBcoInfo = New ConfigSpedPisCofinsTrasfBcoInfo
				tmpInfo.NumCspc_csptb = objConfigSpedPisCofinsTrasfBcoInfo.NumCspc_csptb 
				tmpInfo.CAP_csptb = objConfigSpedPisCofinsTrasfBcoInfo.CAP_csptb 
				Me.FindByPrimaryKey(tmpInfo)
				If Not Me.DefaultView.EOF Then			
					' Only the current row, the one that matched the key, is deleted from the view
					' and has its change accepted. The other loaded rows are not touched.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If			
        Catch ex As Exception
            Throw
        End Try
	End Sub


  	Private Sub ValidaDados(ByVal objConfigSpedPisCofinsTrasfBcoInfo As ConfigSpedPisCofinsTrasfBcoInfo)

        Try
            ' All validation passes through ValidaDadosNotNull. The caller receives its exception
            ' unchanged.
            ValidaDadosNotNull(objConfigSpedPisCofinsTrasfBcoInfo)
        Catch ex As Exception
            Throw
        End Try
	End Sub	


  	Private Sub ValidaDELETE(ByVal CAP_csptb As String  , ByVal NumCspc_csptb As Integer ) 
  	End Sub	


  	Private Sub ValidaDadosNotNull( _ 
		ByVal objConfigSpedPisCofinsTrasfBcoInfo As ConfigSpedPisCofinsTrasfBcoInfo )

        Dim mensagemErro As String = ""

		Try
            ' The names of the missing fields are collected so that one exception lists them all.
            ' For example, if both CAP_csptb and UsrCad_csptb are Nothing, the message becomes
            ' "CAP_csptb,UsrCad_csptb," with a trailing comma.
            If objConfigSpedPisCofinsTrasfBcoInfo.CAP_csptb Is Nothing Then
                mensagemErro += "CAP_csptb,"
            End If

            ' A DataCad_csptb equal to the value CDate gives for this literal counts as missing.
            ' NumCspc_csptb and TipoReceita_csptb are not checked here.
            If objConfigSpedPisCofinsTrasfBcoInfo.DataCad_csptb = CDate("#12:00:00 AM#") Then
                mensagemErro += "DataCad_csptb,"
            End If

            ' Only Nothing is rejected, so an empty string for UsrCad_csptb or CAP_csptb passes
            ' this check.
            If objConfigSpedPisCofinsTrasfBcoInfo.UsrCad_csptb Is Nothing Then
                mensagemErro += "UsrCad_csptb,"
            End If

            If mensagemErro <> "" Then
                ' The exception is thrown once, after all three checks, and carries the whole
                ' list.
                Throw New ExceptionValoresInvalidos("", mensagemErro)
            End If

        Catch ex As Exception
            Throw
        End Try

	End Sub	

    Public Function GetInfoData() As ConfigSpedPisCofinsTrasfBcoInfo
        Dim objConfigSpedPisCofinsTrasfBcoInfo As ConfigSpedPisCofinsTrasfBcoInfo = New ConfigSpedPisCofinsTrasfBcoInfo

        ' With no current row, where BOF or EOF is true as in an empty set, no field is read
        ' and the Info keeps its default values.
        If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then
            ' The values are read through the typed properties, so they come from the current row
            ' of the recordset.
            objConfigSpedPisCofinsTrasfBcoInfo.NumCspc_csptb = NumCspc_csptb
            objConfigSpedPisCofinsTrasfBcoInfo.CAP_csptb = CAP_csptb
            objConfigSpedPisCofinsTrasfBcoInfo.TipoReceita_csptb = TipoReceita_csptb
            objConfigSpedPisCofinsTrasfBcoInfo.DataCad_csptb = DataCad_csptb
            objConfigSpedPisCofinsTrasfBcoInfo.UsrCad_csptb = UsrCad_csptb
        End If
        Return objConfigSpedPisCofinsTrasfBcoInfo
    End Function

End Class
