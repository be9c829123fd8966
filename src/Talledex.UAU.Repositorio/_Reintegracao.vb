' Maps the Reintegracao table onto an ADO recordset entity. Typed properties and their s_ string
' twins read and write columns of the current row, LoadAll and LoadByPrimaryKey fill the
' recordset, and the command builders turn one shared parameter list into INSERT, UPDATE and
' DELETE text for the base class. The info-object methods AddNew, Insert, Alter and Delete first
' run ValidaDados or ValidaDELETE; AddNew then copies fields into a row, Insert and Alter delegate
' to the base class, and Delete also removes the matching loaded row. CreateParameters fixes the
' column order for both insert and update, and GetPrimaryKeyFields, LoadByPrimaryKey and
' GetDeleteCommand share the two-column key order. The nested Where, Aggregate and Join classes
' hold either the entity or a JoinParameter. They register parameters built by the Parameters
' factory on the entity's Query and cache them until the matching reset.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' This is a MustInherit entity for the Reintegracao table. Reintegracao derives from it and is
''' the type instantiated elsewhere in this file.
''' </summary>
Public MustInherit Class _Reintegracao
	Inherits SqlClientEntity

	''' <summary>
	''' VB runs the implicit MyBase.New call before the assignment below. Anything the base
	''' constructor does therefore happens while QuerySource is still unset, and derived
	''' constructors see it already set.
	''' </summary>
	Public Sub New() 
		' Every generated statement reads and writes the table named by QuerySource, and the
		' join conditions below also name "Reintegracao".
		Me.QuerySource = "Reintegracao"
	End Sub

	''' <summary>
	''' Adds an empty row through the base class and adds no defaults of its own. The info-based
	''' overload further down calls MyBase.AddNew directly, and MyBase calls bypass overrides, so
	''' code placed here does not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	    
	End Sub

	''' <summary>
	''' Loads every row of the table with no parameters and no WHERE clause, returning LoadFromSql's
	''' Boolean unchanged. Here the table name is concatenated without the square brackets that
	''' LoadByPrimaryKey and the command builders put around it.
	''' </summary>
	Public Function LoadAll() As Boolean
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
	End Function

	''' <summary>
	''' Overridable, so Reintegracao may replace it. Loads only the rows whose two-column key equals
	''' the arguments, and the Boolean comes straight from LoadFromSql.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumCapRH_Reint As Integer, ByVal NumReint_Reint As Integer) As Boolean
		Dim parameters As ListDictionary = New ListDictionary()
		Dim whereClause As String = ""
        
		' The dictionary keys are the ADODB Parameter objects returned by
		' _Reintegracao.Parameters, each one newly built by that property, and the argument values
		' are the dictionary values. The declaration text and LoadFromSql both receive this same
		' dictionary.
		parameters.Add(_Reintegracao.Parameters.NumCapRH_Reint, NumCapRH_Reint)
		parameters.Add(_Reintegracao.Parameters.NumReint_Reint, NumReint_Reint)
        
		' The text from CriaDeclaracaoParametros comes first and the SELECT is appended after
		' it. The parameters passed to LoadFromSql are the same ListDictionary, in key order
		' NumCapRH_Reint then NumReint_Reint.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        
		' At this point whereClause still holds the empty string it was declared with, so strSQL
		' ends in "WHERE " with nothing after it. The key condition reaches the statement only
		' through the concatenation in the return statement below.
		strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereClause
		' This value is read after the SELECT text is built and is appended once, in the return
		' statement. Example: for the key (10, 3), the final text is the declaration block, then
		' SELECT * FROM [Reintegracao] WHERE, followed by the condition text from
		' GetWherePrimaryKey.
		whereClause = MyBase.GetWherePrimaryKey
        
		Return MyBase.LoadFromSql(strSQL + whereClause, parameters)
	End Function

	''' <summary>
	''' Cache for ColumnNamesCOM. It stays Nothing until the first call and then holds one
	''' ReintegracaoColumnNames for the entity's lifetime.
	''' </summary>
	Private ___reintegracaocolumnnames As ReintegracaoColumnNames

	''' <summary>
	''' Created on first call and reused. This is the COM-exposed counterpart of the ColumnNames
	''' constants and returns the same strings.
	''' </summary>
	Public Function ColumnNamesCOM() As ReintegracaoColumnNames 
	    If Me.___reintegracaocolumnnames is nothing then
	       Me.___reintegracaocolumnnames = New ReintegracaoColumnNames()
	    End If
	    Return Me.___reintegracaocolumnnames
	End Function
	 
	
	''' <summary>
	''' First key column. The getter and setter pass the MyFields slot and the column name to
	''' GetField and convert through the base class's integer helpers. AddNew(info) and GetInfoData
	''' copy it without an IsColumnNull check.
	''' </summary>
	Public Overridable Property NumCapRH_Reint As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_Reint, ColumnNames.NumCapRH_Reint))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_Reint, ColumnNames.NumCapRH_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Second key column, listed after NumCapRH_Reint in GetPrimaryKeyFields. Together the pair is
	''' what FindByPrimaryKey searches for in AddNew(info) and Delete(info).
	''' </summary>
	Public Overridable Property NumReint_Reint As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumReint_Reint, ColumnNames.NumReint_Reint))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumReint_Reint, ColumnNames.NumReint_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Byte-typed to match the TinyInt parameter, so it holds 0 to 255. AddNew(info) copies it with
	''' no null test, so that path never stores null in this column.
	''' </summary>
	Public Overridable Property TipoReintegracao_Reint As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TipoReintegracao_Reint, ColumnNames.TipoReintegracao_Reint))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.TipoReintegracao_Reint, ColumnNames.TipoReintegracao_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Optional in the info-object paths. AddNew(info) stores a null when the info column is null,
	''' and GetInfoData skips the column when the row value is null, so check IsColumnNull or use
	''' s_NumProcesso_Reint before reading it.
	''' </summary>
	Public Overridable Property NumProcesso_Reint As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumProcesso_Reint, ColumnNames.NumProcesso_Reint))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.NumProcesso_Reint, ColumnNames.NumProcesso_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Byte-typed like TipoReintegracao_Reint, but treated as optional. AddNew(info) and
	''' GetInfoData both test IsColumnNull before copying it.
	''' </summary>
	Public Overridable Property LeiAnistia_Reint As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.LeiAnistia_Reint, ColumnNames.LeiAnistia_Reint))
		End Get
		Set
			MyBase.SetByte(MyBase.GetField(fields.LeiAnistia_Reint, ColumnNames.LeiAnistia_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Required in the info-object paths. ValidaDadosNotNull rejects an unset date for this column
	''' before AddNew, Insert or Alter proceed, and the value is then copied without a null test.
	''' </summary>
	Public Overridable Property DataRetorno_Reint As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataRetorno_Reint, ColumnNames.DataRetorno_Reint))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataRetorno_Reint, ColumnNames.DataRetorno_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Optional date. A null on the info object becomes a null in the row, and a null in the row
	''' leaves the info field unassigned in GetInfoData.
	''' </summary>
	Public Overridable Property DataEfeito_Reint As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataEfeito_Reint, ColumnNames.DataEfeito_Reint))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataEfeito_Reint, ColumnNames.DataEfeito_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Sent as VarChar with size 8. On the info object only Nothing fails validation, so an empty
	''' string is accepted and copied as a value.
	''' </summary>
	Public Overridable Property UsrAlt_Reint As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_Reint, ColumnNames.UsrAlt_Reint))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_Reint, ColumnNames.UsrAlt_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Second required date, checked by ValidaDadosNotNull in the same way as DataRetorno_Reint and
	''' copied without a null test.
	''' </summary>
	Public Overridable Property DataAlt_Reint As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_Reint, ColumnNames.DataAlt_Reint))
		End Get
		Set
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_Reint, ColumnNames.DataAlt_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Optional text, sent as VarChar 30. Null is carried over between the row and the info object
	''' through the IsColumnNull checks in AddNew(info) and GetInfoData.
	''' </summary>
	Public Overridable Property CAPEstorno_Reint As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CAPEstorno_Reint, ColumnNames.CAPEstorno_Reint))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CAPEstorno_Reint, ColumnNames.CAPEstorno_Reint), value)
		End Set
	End Property

	''' <summary>
	''' Optional text, sent as VarChar 255, the largest size in Parameters. Null handling matches
	''' CAPEstorno_Reint.
	''' </summary>
	Public Overridable Property Observacao_Reint As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Observacao_Reint, ColumnNames.Observacao_Reint))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Observacao_Reint, ColumnNames.Observacao_Reint), value)
		End Set
	End Property


	''' <summary>
	''' String view of the first key column. The getter tests IsColumnNull first, so
	''' GetIntegerAsString only ever sees a non-null value. Example: setting "42" goes through
	''' SetIntegerAsString and then the typed setter, and a later read of NumCapRH_Reint gives 42.
	''' </summary>
	Public Overridable Property s_NumCapRH_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCapRH_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_Reint, ColumnNames.NumCapRH_Reint))
			End If
		End Get
		Set
			' An empty string stores a database null. Through the s_ properties an empty value
			' and null are therefore the same, and the getter returns String.Empty for null.
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.NumCapRH_Reint)
			Else
				' Non-empty text is converted by SetIntegerAsString and then stored through
				' the typed property.
				Me.NumCapRH_Reint = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Setting this to an empty string stores null in a key column. AddNew(info) and GetInfoData
	''' copy both key columns without any null check.
	''' </summary>
	Public Overridable Property s_NumReint_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.NumReint_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumReint_Reint, ColumnNames.NumReint_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.NumReint_Reint)
			Else
				Me.NumReint_Reint = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Round-trips through GetByteAsString and SetByteAsString. The converted value then goes
	''' through the Byte-typed setter, so text that stands for a number outside 0 to 255 cannot be
	''' stored.
	''' </summary>
	Public Overridable Property s_TipoReintegracao_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoReintegracao_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TipoReintegracao_Reint, ColumnNames.TipoReintegracao_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.TipoReintegracao_Reint)
			Else
				Me.TipoReintegracao_Reint = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Integer text conversion like s_NumCapRH_Reint. An empty string stores the same null state
	''' that AddNew(info) carries over when the info column is null.
	''' </summary>
	Public Overridable Property s_NumProcesso_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.NumProcesso_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProcesso_Reint, ColumnNames.NumProcesso_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.NumProcesso_Reint)
			Else
				Me.NumProcesso_Reint = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte text conversion for an optional column. Clearing it gives the null state that
	''' GetInfoData then skips.
	''' </summary>
	Public Overridable Property s_LeiAnistia_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.LeiAnistia_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.LeiAnistia_Reint, ColumnNames.LeiAnistia_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.LeiAnistia_Reint)
			Else
				Me.LeiAnistia_Reint = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' The text format accepted and produced is decided by GetDateTimeAsString and
	''' SetDateTimeAsString in the base class. This setter stores null on an empty string with no
	''' check of its own, even though the info-object paths treat this date as required.
	''' </summary>
	Public Overridable Property s_DataRetorno_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.DataRetorno_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataRetorno_Reint, ColumnNames.DataRetorno_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.DataRetorno_Reint)
			Else
				Me.DataRetorno_Reint = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text view of an optional column. Empty text and a null column map onto each other, as
	''' in every s_ property here.
	''' </summary>
	Public Overridable Property s_DataEfeito_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.DataEfeito_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataEfeito_Reint, ColumnNames.DataEfeito_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.DataEfeito_Reint)
			Else
				Me.DataEfeito_Reint = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Here an empty string stores null, while on the info object an empty UsrAlt_Reint passes
	''' validation as a real value. The two paths therefore treat empty text differently.
	''' </summary>
	Public Overridable Property s_UsrAlt_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_Reint, ColumnNames.UsrAlt_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_Reint)
			Else
				Me.UsrAlt_Reint = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text view of the second required date. As with s_DataRetorno_Reint, clearing it
	''' bypasses ValidaDadosNotNull, which only inspects info objects.
	''' </summary>
	Public Overridable Property s_DataAlt_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_Reint, ColumnNames.DataAlt_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.DataAlt_Reint)
			Else
				Me.DataAlt_Reint = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' Text goes through SetStringAsString before the typed setter. Nothing in this property checks
	''' the 30-character parameter size.
	''' </summary>
	Public Overridable Property s_CAPEstorno_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.CAPEstorno_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CAPEstorno_Reint, ColumnNames.CAPEstorno_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.CAPEstorno_Reint)
			Else
				Me.CAPEstorno_Reint = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	''' <summary>
	''' String view of the longest text column. Empty text becomes null and null reads back as
	''' empty, so an empty observation cannot be told apart from a missing one through this
	''' property.
	''' </summary>
	Public Overridable Property s_Observacao_Reint As String
		Get
			If Me.IsColumnNull(ColumnNames.Observacao_Reint) Then
				Return String.empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_Reint, ColumnNames.Observacao_Reint))
			End If
		End Get
		Set
			If String.empty = value Then
				Me.SetColumnNull(ColumnNames.Observacao_Reint)
			Else
				Me.Observacao_Reint = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' One instance per entity. Its slots are passed together with the column name to every
	''' GetField call in the typed accessors.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Backing field for Where. It stays Nothing until the first read.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Conditions added through Where or Where.TearOff go to this entity's Query under QuerySource.
	''' Where.WhereClauseReset drops them along with the cached parameters.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			' Created lazily and kept for the entity's lifetime. Where conditions accumulate
			' on this entity's query until reset.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Backing field for Aggregate. It stays Nothing until the first read.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Parameters registered through Aggregate accumulate on this entity's Query until
	''' Aggregate.AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			' Created lazily and kept for the entity's lifetime, like Where.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

			Return _aggregateClause
		End Get
	End Property


	''' <summary>
	''' Protected override the base class calls when it needs an insert statement. It builds a new
	''' ADODB Command carrying all eleven column parameters appended by CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
        
		Dim cmd As Command = New CommandClass()
		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
        
		' adCmdText tells ADO that CommandText is a SQL statement, not a table or stored-procedure
		' name.
		cmd.CommandType = CommandTypeEnum.adCmdText
        
		' The parameters must exist before the loop reads them. If the list were empty,
		' columns.Length - 1 below would be -1 and ToString would throw.
		CreateParameters(cmd)
        
		' Example: the first pass turns "@NumCapRH_Reint" into "[NumCapRH_Reint]," and adds "?,".
		' After eleven passes each builder ends with one trailing comma.
		For Each p As Parameter In cmd.Parameters
			columns.Append("[")
			' The column name is the parameter name with "@" stripped, so every parameter in
			' Parameters must be named "@" plus its exact column name.
			columns.Append(p.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next
        
		' Builds "INSERT INTO [Reintegracao] ([NumCapRH_Reint],[NumReint_Reint],...) VALUES
		' (?,?,...)". The "?" placeholders are positional, so the column list and the
		' parameter values line up only because both come from the same cmd.Parameters in the
		' order CreateParameters appended them. ToString(0, Length - 1) drops the trailing
		' comma, which relies on at least one parameter being present.
		cmd.CommandText = String.Format( _
             	"INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
             	 Me.QuerySource, _
             	 columns.ToString(0, columns.Length - 1), _
             	 values.ToString(0, values.Length - 1))
        
		Return cmd
	End Function

	''' <summary>
	''' Protected override for updates. It uses the same eleven-parameter list as the insert, so
	''' both key columns travel with the other values.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New CommandClass()
        
		cmd.CommandType = CommandTypeEnum.adCmdText
        
		' GetSQLUpdate receives the collection only after it is filled, so the order set in
		' CreateParameters is the order it sees.
		CreateParameters(cmd)
        
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
		Return cmd
	End Function

	''' <summary>
	''' Protected override for deletions. Unlike the insert and update builders, it does not call
	''' CreateParameters and carries only the key parameters.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	    
		Dim whereClause As StringBuilder = New StringBuilder()
	     
		Dim cmd As Command = New CommandClass()
        
		cmd.CommandType = CommandTypeEnum.adCmdText
        
		cmd.Parameters.Append(Parameters.NumCapRH_Reint)
		cmd.Parameters.Append(Parameters.NumReint_Reint)
        
		' The text from CriaDeclaracaoParametros, built from the two key parameters, precedes
		' the DELETE. Only the key parameters are appended, so the statement can match on the
		' primary key alone.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
		' CommandText already holds the declaration block, so += keeps that block in front of the
		' DELETE. Plain assignment here would discard it.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey
        
		Return cmd
	End Function

	''' <summary>
	''' The append order here fixes the column order of the INSERT and the parameter order
	''' handed to GetSQLUpdate. Reordering, adding or removing a line changes both statements
	''' together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
        		
		cmd.Parameters.Append(Parameters.NumCapRH_Reint)
		cmd.Parameters.Append(Parameters.NumReint_Reint)
		cmd.Parameters.Append(Parameters.TipoReintegracao_Reint)
		cmd.Parameters.Append(Parameters.NumProcesso_Reint)
		cmd.Parameters.Append(Parameters.LeiAnistia_Reint)
		cmd.Parameters.Append(Parameters.DataRetorno_Reint)
		cmd.Parameters.Append(Parameters.DataEfeito_Reint)
		cmd.Parameters.Append(Parameters.UsrAlt_Reint)
		cmd.Parameters.Append(Parameters.DataAlt_Reint)
		cmd.Parameters.Append(Parameters.CAPEstorno_Reint)
		cmd.Parameters.Append(Parameters.Observacao_Reint)
	End Sub

	''' <summary>
	''' Returns a new array on each call, so a caller that changes the returned array does not
	''' affect later calls.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key column order matches the order in which the key parameters are appended in
		' LoadByPrimaryKey and GetDeleteCommand.
		Dim pk As String() = {ColumnNames.NumCapRH_Reint, ColumnNames.NumReint_Reint}
        
		Return pk
	End Function

	''' <summary>
	''' Index is zero-based and clamped. Zero or below rewinds to the first row. Index at or
	''' beyond RowCount calls MoveNext RowCount - 1 times, which leaves the cursor on the last
	''' row. Example: with RowCount = 3, Item(1) rewinds and moves once, landing on the second
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
    
		' This test comes before the Index <= 0 test. With RowCount = 0, any Index, even a
		' negative one, takes this branch, Rewind runs, and the loop from 0 to -2 makes no moves.
		If (Index >= Me.RowCount) Then
			Me.Rewind()
        
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
        
			Return
		End If
    
		' Reached only when RowCount is above zero and Index is zero or negative, so the cursor
		' ends on the first row.
		If (Index <= 0) Then
			Me.Rewind()
			Return
		End If
    
		Me.Rewind()
    
		' Example: Index 2 with RowCount 5 rewinds and then moves twice, landing on the third row.
		For i = 0 To Index - 1
			Me.MoveNext()
		Next 'i
        
	End Sub

	''' <summary>
	''' Backing field for Joins. It stays Nothing until first access, and the same proxy is
	''' registered with Query only once.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Lookups go through the JoinsProxy indexer by joined alias, which returns a JoinClause or
	''' Nothing.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			' The proxy is created and handed to Query.SetJoins only on first access. Later
			' accesses return the same instance, so joins accumulate on this entity's query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				Me.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

	''' <summary>
	''' All checks of the info object run here before AddNew, Insert or Alter touch any row or
	''' the database.
	''' </summary>
	Private Sub ValidaDados(ByVal objReintegracaoInfo As ReintegracaoInfo)
		Try
			'Valida Not Null Columns
			Me.ValidaDadosNotNull(objReintegracaoInfo)
        
		Catch objException As Exception
		    ' A bare Throw rethrows the same exception with its original stack trace.
		    Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal NumCapRH_Reint As Integer, ByVal NumReint_Reint As Integer)
	End Sub

	''' <summary>
	''' Checks only DataRetorno_Reint, UsrAlt_Reint and DataAlt_Reint. The key columns,
	''' TipoReintegracao_Reint and the optional columns are not examined here.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objReintegracaoInfo As ReintegracaoInfo)
		Dim strCampos As String = ""
    
		Try
		
			' A date equal to this value counts as not filled in. Every missing field is
			' collected before anything is thrown, so one exception reports all of them. For
			' example, with both dates unset the list is "DataRetorno_Reint,DataAlt_Reint,"
			' including the trailing comma.
			If objReintegracaoInfo.DataRetorno_Reint = CDate("#12:00:00 AM#") Then
				strCampos = strCampos & "DataRetorno_Reint,"
			End If
			' Only Nothing fails this check. An empty string passes as a value.
			If objReintegracaoInfo.UsrAlt_Reint Is Nothing Then
				strCampos = strCampos & "UsrAlt_Reint,"
			End If
			If objReintegracaoInfo.DataAlt_Reint = CDate("#12:00:00 AM#") Then
				strCampos = strCampos & "DataAlt_Reint,"
			End If
     
			' The exception's second argument carries the comma-separated field list built
			' above.
			If strCampos <> "" Then
				' The first constructor argument is an empty string. The only detail callers get
				' from this check is the field list.
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
    
		Catch objException As Exception
			Throw
		End Try
	End Sub

	' Cuidado para não sobrescrever o Add New de Data Access
	Public Overloads Sub AddNew(ByVal objReintegracaoInfo As ReintegracaoInfo)
		Try
			' If validation throws, FindByPrimaryKey and AddNew have not run, so neither the
			' cursor nor the row count has changed.
			Me.ValidaDados(objReintegracaoInfo)
		    
			' RowCount is used as a Boolean, so any non-zero count takes this branch. If a row
			' with the same key is already loaded, no row is added and the assignments below
			' overwrite that row in memory. Otherwise a new row is appended.
			If Me.RowCount Then
				' FindByPrimaryKey moves the cursor. When it finds the key, the cursor stays on
				' that row, and the assignments below write into it.
				Me.FindByPrimaryKey(objReintegracaoInfo)
				' EOF after the search means no loaded row has this key, so a new row is appended
				' and becomes the target of the assignments.
				If DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
            
			' Atribui valor de todas colunas
			Me.NumCapRH_Reint = objReintegracaoInfo.NumCapRH_Reint
			' The key columns and TipoReintegracao_Reint are copied directly, with none of the
			' IsColumnNull tests used for the optional columns below.
			Me.NumReint_Reint = objReintegracaoInfo.NumReint_Reint
			Me.TipoReintegracao_Reint = objReintegracaoInfo.TipoReintegracao_Reint
			' The column name comes from the info object's ColumnNames but is applied to this
			' entity's row, so both classes must use the same column names. A null on the info
			' object becomes a database null here instead of a read of the info property.
			If objReintegracaoInfo.IsColumnNull(objReintegracaoInfo.ColumnNames.NumProcesso_Reint) Then
			    Me.SetColumnNull(objReintegracaoInfo.ColumnNames.NumProcesso_Reint)
			Else
				Me.NumProcesso_Reint = objReintegracaoInfo.NumProcesso_Reint
			End If
			
			If objReintegracaoInfo.IsColumnNull(objReintegracaoInfo.ColumnNames.LeiAnistia_Reint) Then
			    Me.SetColumnNull(objReintegracaoInfo.ColumnNames.LeiAnistia_Reint)
			Else
				Me.LeiAnistia_Reint = objReintegracaoInfo.LeiAnistia_Reint
			End If
			
			' This column, UsrAlt_Reint and DataAlt_Reint are copied without an IsColumnNull test.
			' ValidaDadosNotNull has already rejected unset values of these three.
			Me.DataRetorno_Reint = objReintegracaoInfo.DataRetorno_Reint
			If objReintegracaoInfo.IsColumnNull(objReintegracaoInfo.ColumnNames.DataEfeito_Reint) Then
			    Me.SetColumnNull(objReintegracaoInfo.ColumnNames.DataEfeito_Reint)
			Else
				Me.DataEfeito_Reint = objReintegracaoInfo.DataEfeito_Reint
			End If
			
			Me.UsrAlt_Reint = objReintegracaoInfo.UsrAlt_Reint
			Me.DataAlt_Reint = objReintegracaoInfo.DataAlt_Reint
			
			If objReintegracaoInfo.IsColumnNull(objReintegracaoInfo.ColumnNames.CAPEstorno_Reint) Then
			    Me.SetColumnNull(objReintegracaoInfo.ColumnNames.CAPEstorno_Reint)
			Else
				Me.CAPEstorno_Reint = objReintegracaoInfo.CAPEstorno_Reint
			End If
			If objReintegracaoInfo.IsColumnNull(objReintegracaoInfo.ColumnNames.Observacao_Reint) Then
			    Me.SetColumnNull(objReintegracaoInfo.ColumnNames.Observacao_Reint)
			Else
				Me.Observacao_Reint = objReintegracaoInfo.Observacao_Reint
			End If
    
		Catch objException As Exception
			Throw
		End Try
	End Sub

	' Cuidado para não sobrescrever o Insert de Data Access
	Public Overloads Sub Insert(ByVal objReintegracaoInfo As ReintegracaoInfo)
		Try
			' Validation runs first, so an info object missing a required field never reaches
			' MyBase.Insert.
			Me.ValidaDados(objReintegracaoInfo)            
			' MyBase.Insert receives the info object itself. Unlike AddNew(info), nothing in this
			' class copies its fields into the recordset first.
			MyBase.Insert(objReintegracaoInfo)
    
		Catch objException As Exception
			Throw
		End Try
	End Sub


	' Cuidado para não sobrescrever o Alter de Data Access
	Public Overloads Sub Alter(ByVal objReintegracaoInfo As ReintegracaoInfo)
		Try
			' Validation runs first, so an info object missing a required field never reaches
			' MyBase.Alter.
			Me.ValidaDados(objReintegracaoInfo)
			' As with Insert, the info object goes to the base class as it is, after validation
			' has passed.
			MyBase.Alter(objReintegracaoInfo)
    
		Catch objException As Exception
			Throw
		End Try
	End Sub


	' Cuidado para não sobrescrever o DELETE de Data Access
	Public Overloads Sub Delete(ByVal NumCapRH_Reint As Integer, ByVal NumReint_Reint As Integer)
		Try
			' ValidaDELETE runs before any deletion, so a check added there blocks both the
			' database delete and the in-memory removal.
			Me.ValidaDELETE(NumCapRH_Reint, NumReint_Reint)
			' Only the two key properties are set on the new info object before it is handed to
			' the info-based Delete overload.
			Dim objReintegracaoInfo As ReintegracaoInfo = New ReintegracaoInfo()
	    
			objReintegracaoInfo.NumCapRH_Reint = NumCapRH_Reint
			objReintegracaoInfo.NumReint_Reint = NumReint_Reint
			' Chamada do delete gerado
			Me.Delete(objReintegracaoInfo)

		Catch objException As Exception
			Throw
		End Try
	End Sub


	' Cuidado para não sobrescrever o DELETE de Data Access
	Public Overloads Sub Delete(ByVal objReintegracaoInfo As ReintegracaoInfo)
		Dim dadosReintegracao As Reintegracao
		dadosReintegracao = New Reintegracao()
		Try
			Me.ValidaDELETE(objReintegracaoInfo.NumCapRH_Reint, objReintegracaoInfo.NumReint_Reint)            
			' Chamada do delete gerado
			MyBase.Delete(objReintegracaoInfo)
			' The in-memory removal runs only after MyBase.Delete returns. If that call throws,
			' the loaded row stays in the recordset. With no rows loaded, the whole block is
			' skipped.
			If Me.RowCount Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and
				' restored afterwards, so callers keep their place in the recordset. If the
				' key is not loaded, only the position and filter round-trip happens.
				Me.ArmazenarPosicaoEFiltro()
			    
				' A separate info object carrying only the key is used for the search, so
				' FindByPrimaryKey sees nothing but the two key values.
				Dim objReintegracaoInfoFind As New ReintegracaoInfo()
				objReintegracaoInfoFind.NumCapRH_Reint = objReintegracaoInfo.NumCapRH_Reint
				objReintegracaoInfoFind.NumReint_Reint = objReintegracaoInfo.NumReint_Reint
    
				Me.FindByPrimaryKey(objReintegracaoInfoFind)
    
				If Not DefaultView.EOF Then        
					' adAffectCurrent limits the removal to the row that FindByPrimaryKey
					' positioned the cursor on.
					DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Only the current row is accepted, so other pending changes in the
					' recordset are left untouched.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
       
				Me.RestaurarPosicaoFiltro()
			End If
    
		Catch objException As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Copies from the current row only and returns a new object on each call. To read another row,
	''' move the cursor first, for example with Item, and call again.
	''' </summary>
	Public Function GetInfoData() As ReintegracaoInfo
    
		Dim dadosReintegracao As ReintegracaoInfo = New ReintegracaoInfo()
        
		' The info object is filled only when the recordset is at neither EOF nor BOF.
		' With no current row it returns an info object with nothing set.
		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
        
			' The key columns, TipoReintegracao_Reint and the three required columns are read
			' without a null test. Only the five optional columns below are guarded.
			dadosReintegracao.NumCapRH_Reint = Me.NumCapRH_Reint
			dadosReintegracao.NumReint_Reint = Me.NumReint_Reint
			dadosReintegracao.TipoReintegracao_Reint = Me.TipoReintegracao_Reint
			' When a nullable column is null, the matching info field is not assigned and
			' keeps its own default.
			If Not Me.IsColumnNull(ColumnNames.NumProcesso_Reint) Then
				dadosReintegracao.NumProcesso_Reint = Me.NumProcesso_Reint
			End If
			If Not Me.IsColumnNull(ColumnNames.LeiAnistia_Reint) Then
				dadosReintegracao.LeiAnistia_Reint = Me.LeiAnistia_Reint
			End If
			dadosReintegracao.DataRetorno_Reint = Me.DataRetorno_Reint
			If Not Me.IsColumnNull(ColumnNames.DataEfeito_Reint) Then
				dadosReintegracao.DataEfeito_Reint = Me.DataEfeito_Reint
			End If
			dadosReintegracao.UsrAlt_Reint = Me.UsrAlt_Reint
			dadosReintegracao.DataAlt_Reint = Me.DataAlt_Reint
			If Not Me.IsColumnNull(ColumnNames.CAPEstorno_Reint) Then
				dadosReintegracao.CAPEstorno_Reint = Me.CAPEstorno_Reint
			End If
			If Not Me.IsColumnNull(ColumnNames.Observacao_Reint) Then
				dadosReintegracao.Observacao_Reint = Me.Observacao_Reint
			End If
		End If
        
		Return dadosReintegracao
    
	End Function

	''' <summary>
	''' Not visible to COM. Every property is Shared and builds a parameter through
	''' CriaADODBAParameter from a name, a SqlDbType and a size. CreateParameters, GetDeleteCommand,
	''' LoadByPrimaryKey and the Where, Aggregate and Join TearOffs all draw from here.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property NumCapRH_Reint As UAUADODB.Parameter
			Get
				' The parameter is built on every access to the property. Callers that append
				' it to a command get the one returned by that read.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_Reint", SqlDbType.Int, 0)
			End Get
		End Property
	
		''' <summary>
		''' Second key parameter, Int with size 0 like the first. GetDeleteCommand appends it after
		''' NumCapRH_Reint.
		''' </summary>
		Public Shared ReadOnly Property NumReint_Reint As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumReint_Reint", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property TipoReintegracao_Reint As UAUADODB.Parameter
			Get
				' TinyInt pairs with the Byte-typed property. LeiAnistia_Reint uses the same type.
				Return UAUADODBUtil.CriaADODBAParameter("@TipoReintegracao_Reint", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property NumProcesso_Reint As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumProcesso_Reint", SqlDbType.Int, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property LeiAnistia_Reint As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@LeiAnistia_Reint", SqlDbType.TinyInt, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataRetorno_Reint As UAUADODB.Parameter
			Get
				' DataRetorno_Reint, DataEfeito_Reint and DataAlt_Reint are the three parameters
				' sent as DateTime.
				Return UAUADODBUtil.CriaADODBAParameter("@DataRetorno_Reint", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataEfeito_Reint As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataEfeito_Reint", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property UsrAlt_Reint As UAUADODB.Parameter
			Get
				' The VarChar sizes 8, 30 and 255 are the longest values these parameters
				' carry. Zero is passed for the fixed-size types.
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_Reint", SqlDbType.VarChar, 8)
			End Get
		End Property
	
		Public Shared ReadOnly Property DataAlt_Reint As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_Reint", SqlDbType.DateTime, 0)
			End Get
		End Property
	
		Public Shared ReadOnly Property CAPEstorno_Reint As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CAPEstorno_Reint", SqlDbType.VarChar, 30)
			End Get
		End Property
	
		Public Shared ReadOnly Property Observacao_Reint As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Observacao_Reint", SqlDbType.VarChar, 255)
			End Get
		End Property
	
	End Class

	''' <summary>
	''' ComClass exposes these column-name properties to COM callers, which cannot reach the
	''' Const members of ColumnNames.
	''' </summary>
	<ComClass()> _
	Public Class ReintegracaoColumnNames
		''' <summary>
		''' Each property returns the same literal as the matching ColumnNames constant. Renaming a
		''' column means changing both classes together.
		''' </summary>
		Public ReadOnly Property NumCapRH_Reint() As String
			Get
				Return "NumCapRH_Reint"
			End Get
		End Property

		Public ReadOnly Property NumReint_Reint() As String
			Get
				Return "NumReint_Reint"
			End Get
		End Property

		Public ReadOnly Property TipoReintegracao_Reint() As String
			Get
				Return "TipoReintegracao_Reint"
			End Get
		End Property

		Public ReadOnly Property NumProcesso_Reint() As String
			Get
				Return "NumProcesso_Reint"
			End Get
		End Property

		Public ReadOnly Property LeiAnistia_Reint() As String
			Get
				Return "LeiAnistia_Reint"
			End Get
		End Property

		Public ReadOnly Property DataRetorno_Reint() As String
			Get
				Return "DataRetorno_Reint"
			End Get
		End Property

		Public ReadOnly Property DataEfeito_Reint() As String
			Get
				Return "DataEfeito_Reint"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Reint() As String
			Get
				Return "UsrAlt_Reint"
			End Get
		End Property

		Public ReadOnly Property DataAlt_Reint() As String
			Get
				Return "DataAlt_Reint"
			End Get
		End Property

		Public ReadOnly Property CAPEstorno_Reint() As String
			Get
				Return "CAPEstorno_Reint"
			End Get
		End Property

		Public ReadOnly Property Observacao_Reint() As String
			Get
				Return "Observacao_Reint"
			End Get
		End Property
	End Class

	''' <summary>
	''' Not visible to COM. These constants name columns wherever this file refers to them by
	''' string: GetField, IsColumnNull, SetColumnNull, GetPrimaryKeyFields and the Where, Aggregate
	''' and Join parameters.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const NumCapRH_Reint As String = "NumCapRH_Reint"
		Public Const NumReint_Reint As String = "NumReint_Reint"
		Public Const TipoReintegracao_Reint As String = "TipoReintegracao_Reint"
		Public Const NumProcesso_Reint As String = "NumProcesso_Reint"
		Public Const LeiAnistia_Reint As String = "LeiAnistia_Reint"
		Public Const DataRetorno_Reint As String = "DataRetorno_Reint"
		Public Const DataEfeito_Reint As String = "DataEfeito_Reint"
		Public Const UsrAlt_Reint As String = "UsrAlt_Reint"
		Public Const DataAlt_Reint As String = "DataAlt_Reint"
		Public Const CAPEstorno_Reint As String = "CAPEstorno_Reint"
		Public Const Observacao_Reint As String = "Observacao_Reint"
	End Class

	''' <summary>
	''' Private holder with one ADODB Field property per column. Only the typed accessors read it,
	''' through the fields instance.
	''' </summary>
	Private Class MyFields
		Public Property NumCapRH_Reint As UAUADODB.Field
		Public Property NumReint_Reint As UAUADODB.Field
		Public Property TipoReintegracao_Reint As UAUADODB.Field
		Public Property NumProcesso_Reint As UAUADODB.Field
		Public Property LeiAnistia_Reint As UAUADODB.Field
		Public Property DataRetorno_Reint As UAUADODB.Field
		Public Property DataEfeito_Reint As UAUADODB.Field
		Public Property UsrAlt_Reint As UAUADODB.Field
		Public Property DataAlt_Reint As UAUADODB.Field
		Public Property CAPEstorno_Reint As UAUADODB.Field
		Public Property Observacao_Reint As UAUADODB.Field
	End Class

	''' <summary>
	''' Created once per entity by the Where property. It keeps the entity so each TearOff property
	''' can reach that entity's Query and QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause
		
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Backing field for TearOff, created on first access and then reused.
		''' </summary>
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
	
				Return _tearOff
			End Get
		End Property

		#Region "WhereParameter TearOff's"
		''' <summary>
		''' Every property here starts its condition with Operand.Equal and a newly built parameter
		''' from Parameters. It registers the condition and returns it with no caching.
		''' </summary>
		<ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRH_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each read of a TearOff property creates a new WhereParameter and
					' registers it with the query. Reading it twice adds two conditions on the
					' same column.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCapRH_Reint, Parameters.NumCapRH_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					' Registered under QuerySource, so the condition is tied to the table name set
					' in the constructor.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReint_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumReint_Reint, Parameters.NumReint_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoReintegracao_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoReintegracao_Reint, Parameters.TipoReintegracao_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcesso_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProcesso_Reint, Parameters.NumProcesso_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LeiAnistia_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.LeiAnistia_Reint, Parameters.LeiAnistia_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetorno_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataRetorno_Reint, Parameters.DataRetorno_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEfeito_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataEfeito_Reint, Parameters.DataEfeito_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_Reint, Parameters.UsrAlt_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_Reint, Parameters.DataAlt_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAPEstorno_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.CAPEstorno_Reint, Parameters.CAPEstorno_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_Reint() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Observacao_Reint, Parameters.Observacao_Reint, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning WhereClause. As a nested class, the TearOff can read
			''' the clause's private _entity to reach the Query.
			''' </summary>
			Private _clause as WhereClause
		End Class
		#End Region	

		Public ReadOnly Property NumCapRH_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				' The cached parameter is registered once through TearOff and reused, so
				' repeated reads of Where.NumCapRH_Reint add a single condition until
				' WhereClauseReset.
				If _NumCapRH_Reint_W Is Nothing Then
					_NumCapRH_Reint_W = TearOff.NumCapRH_Reint
				End If
				Return _NumCapRH_Reint_W
			End Get
		End Property

		Public ReadOnly Property NumReint_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumReint_Reint_W Is Nothing Then
					_NumReint_Reint_W = TearOff.NumReint_Reint
				End If
				Return _NumReint_Reint_W
			End Get
		End Property

		Public ReadOnly Property TipoReintegracao_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _TipoReintegracao_Reint_W Is Nothing Then
					_TipoReintegracao_Reint_W = TearOff.TipoReintegracao_Reint
				End If
				Return _TipoReintegracao_Reint_W
			End Get
		End Property

		Public ReadOnly Property NumProcesso_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _NumProcesso_Reint_W Is Nothing Then
					_NumProcesso_Reint_W = TearOff.NumProcesso_Reint
				End If
				Return _NumProcesso_Reint_W
			End Get
		End Property

		Public ReadOnly Property LeiAnistia_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _LeiAnistia_Reint_W Is Nothing Then
					_LeiAnistia_Reint_W = TearOff.LeiAnistia_Reint
				End If
				Return _LeiAnistia_Reint_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataRetorno_Reint_W Is Nothing Then
					_DataRetorno_Reint_W = TearOff.DataRetorno_Reint
				End If
				Return _DataRetorno_Reint_W
			End Get
		End Property

		Public ReadOnly Property DataEfeito_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataEfeito_Reint_W Is Nothing Then
					_DataEfeito_Reint_W = TearOff.DataEfeito_Reint
				End If
				Return _DataEfeito_Reint_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _UsrAlt_Reint_W Is Nothing Then
					_UsrAlt_Reint_W = TearOff.UsrAlt_Reint
				End If
				Return _UsrAlt_Reint_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _DataAlt_Reint_W Is Nothing Then
					_DataAlt_Reint_W = TearOff.DataAlt_Reint
				End If
				Return _DataAlt_Reint_W
			End Get
		End Property

		Public ReadOnly Property CAPEstorno_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _CAPEstorno_Reint_W Is Nothing Then
					_CAPEstorno_Reint_W = TearOff.CAPEstorno_Reint
				End If
				Return _CAPEstorno_Reint_W
			End Get
		End Property

		Public ReadOnly Property Observacao_Reint() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Observacao_Reint_W Is Nothing Then
					_Observacao_Reint_W = TearOff.Observacao_Reint
				End If
				Return _Observacao_Reint_W
			End Get
		End Property


		''' <summary>
		''' One cache per column. Nothing means that column has had no cached condition since
		''' creation or the last WhereClauseReset.
		''' </summary>
		Private _NumCapRH_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumReint_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoReintegracao_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumProcesso_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _LeiAnistia_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataRetorno_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataEfeito_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlt_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataAlt_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _CAPEstorno_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Observacao_Reint_W As Talledex.UAU.DAL.WhereParameter = Nothing


		''' <summary>
		''' This clears the cached parameters and flushes those registered with the query.
		''' Clearing only one of the two would leave stale conditions or cause duplicates on the
		''' next access.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCapRH_Reint_W = Nothing
			_NumReint_Reint_W = Nothing
			_TipoReintegracao_Reint_W = Nothing
			_NumProcesso_Reint_W = Nothing
			_LeiAnistia_Reint_W = Nothing
			_DataRetorno_Reint_W = Nothing
			_DataEfeito_Reint_W = Nothing
			_UsrAlt_Reint_W = Nothing
			_DataAlt_Reint_W = Nothing
			_CAPEstorno_Reint_W = Nothing
			_Observacao_Reint_W = Nothing
			Me._entity.Query.FlushWhereParameters()
	
		End Sub
	
		''' <summary>
		''' Typed as BusinessEntity, so the clause relies only on that type's Query and QuerySource
		''' members.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregate parameters. AddAggregateParameter receives no table name,
	''' whereas AddWhereParemeter is given QuerySource.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause
		
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Backing field for TearOff, created on first access and then reused.
		''' </summary>
		Private _tearOff As TearOffAggregateParameter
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
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRH_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Each read of a TearOff property creates and registers a new
					' AggregateParameter. The cached properties below register only once.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCapRH_Reint, Parameters.NumCapRH_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumReint_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumReint_Reint, Parameters.NumReint_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoReintegracao_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoReintegracao_Reint, Parameters.TipoReintegracao_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcesso_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProcesso_Reint, Parameters.NumProcesso_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LeiAnistia_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.LeiAnistia_Reint, Parameters.LeiAnistia_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetorno_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataRetorno_Reint, Parameters.DataRetorno_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataEfeito_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataEfeito_Reint, Parameters.DataEfeito_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_Reint, Parameters.UsrAlt_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_Reint, Parameters.DataAlt_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CAPEstorno_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.CAPEstorno_Reint, Parameters.CAPEstorno_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_Reint() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Observacao_Reint, Parameters.Observacao_Reint)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back-reference to the owning AggregateClause, used to reach the entity's Query.
			''' </summary>
			Private _clause as AggregateClause
		End Class
		#End Region	

		Public ReadOnly Property NumCapRH_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumCapRH_Reint_W Is Nothing Then
					_NumCapRH_Reint_W = TearOff.NumCapRH_Reint
				End If
				Return _NumCapRH_Reint_W
			End Get
		End Property

		Public ReadOnly Property NumReint_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumReint_Reint_W Is Nothing Then
					_NumReint_Reint_W = TearOff.NumReint_Reint
				End If
				Return _NumReint_Reint_W
			End Get
		End Property

		Public ReadOnly Property TipoReintegracao_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _TipoReintegracao_Reint_W Is Nothing Then
					_TipoReintegracao_Reint_W = TearOff.TipoReintegracao_Reint
				End If
				Return _TipoReintegracao_Reint_W
			End Get
		End Property

		Public ReadOnly Property NumProcesso_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _NumProcesso_Reint_W Is Nothing Then
					_NumProcesso_Reint_W = TearOff.NumProcesso_Reint
				End If
				Return _NumProcesso_Reint_W
			End Get
		End Property

		Public ReadOnly Property LeiAnistia_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _LeiAnistia_Reint_W Is Nothing Then
					_LeiAnistia_Reint_W = TearOff.LeiAnistia_Reint
				End If
				Return _LeiAnistia_Reint_W
			End Get
		End Property

		Public ReadOnly Property DataRetorno_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataRetorno_Reint_W Is Nothing Then
					_DataRetorno_Reint_W = TearOff.DataRetorno_Reint
				End If
				Return _DataRetorno_Reint_W
			End Get
		End Property

		Public ReadOnly Property DataEfeito_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataEfeito_Reint_W Is Nothing Then
					_DataEfeito_Reint_W = TearOff.DataEfeito_Reint
				End If
				Return _DataEfeito_Reint_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _UsrAlt_Reint_W Is Nothing Then
					_UsrAlt_Reint_W = TearOff.UsrAlt_Reint
				End If
				Return _UsrAlt_Reint_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _DataAlt_Reint_W Is Nothing Then
					_DataAlt_Reint_W = TearOff.DataAlt_Reint
				End If
				Return _DataAlt_Reint_W
			End Get
		End Property

		Public ReadOnly Property CAPEstorno_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _CAPEstorno_Reint_W Is Nothing Then
					_CAPEstorno_Reint_W = TearOff.CAPEstorno_Reint
				End If
				Return _CAPEstorno_Reint_W
			End Get
		End Property

		Public ReadOnly Property Observacao_Reint() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Observacao_Reint_W Is Nothing Then
					_Observacao_Reint_W = TearOff.Observacao_Reint
				End If
				Return _Observacao_Reint_W
			End Get
		End Property


		''' <summary>
		''' One cache per column. Nothing means that column has no cached aggregate parameter since
		''' creation or the last AggregateClauseReset.
		''' </summary>
		Private _NumCapRH_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumReint_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoReintegracao_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumProcesso_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _LeiAnistia_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataRetorno_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataEfeito_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlt_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataAlt_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _CAPEstorno_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Observacao_Reint_W As Talledex.UAU.DAL.AggregateParameter = Nothing


		''' <summary>
		''' This clears the cached parameters and flushes the query's aggregates together, so
		''' the next access registers fresh ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		_NumCapRH_Reint_W = Nothing
		_NumReint_Reint_W = Nothing
		_TipoReintegracao_Reint_W = Nothing
		_NumProcesso_Reint_W = Nothing
		_LeiAnistia_Reint_W = Nothing
		_DataRetorno_Reint_W = Nothing
		_DataEfeito_Reint_W = Nothing
		_UsrAlt_Reint_W = Nothing
		_DataAlt_Reint_W = Nothing
		_CAPEstorno_Reint_W = Nothing
		_Observacao_Reint_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives every aggregate parameter this clause registers.
		''' </summary>
		Private _entity As BusinessEntity
	End Class

	''' <summary>
	''' Not visible to COM. It wraps one JoinParameter and exposes per-column join conditions on it.
	''' JoinsProxy builds a new JoinClause on each lookup.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause
		
		''' <summary>
		''' The clause wraps an existing JoinParameter. AddResultColumn, ClearResultColumn and
		''' the conditions all act on that shared object.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
	
		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The TearOff receives the JoinParameter itself, not this clause, so its
					' conditions land on the shared object.
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If
	
				Return _tearOff
			End Get
		End Property

		#Region "JoinParameter TearOff's"
		<ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumCapRH_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					' Conditions are keyed by column name. A second access returns the already
					' registered condition, so the join never holds two conditions for the
					' same column.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCapRH_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.NumCapRH_Reint)
					Else
						' The arguments are the column name, a new parameter, an empty string,
						' Operand.Equal, False, Nothing and the table name "Reintegracao" written
						' as a literal rather than read from QuerySource.
						where = new JoinCondition(ColumnNames.NumCapRH_Reint, Parameters.NumCapRH_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumReint_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumReint_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.NumReint_Reint)
					Else
						where = new JoinCondition(ColumnNames.NumReint_Reint, Parameters.NumReint_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoReintegracao_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoReintegracao_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.TipoReintegracao_Reint)
					Else
						where = new JoinCondition(ColumnNames.TipoReintegracao_Reint, Parameters.TipoReintegracao_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumProcesso_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProcesso_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.NumProcesso_Reint)
					Else
						where = new JoinCondition(ColumnNames.NumProcesso_Reint, Parameters.NumProcesso_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property LeiAnistia_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.LeiAnistia_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.LeiAnistia_Reint)
					Else
						where = new JoinCondition(ColumnNames.LeiAnistia_Reint, Parameters.LeiAnistia_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataRetorno_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataRetorno_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.DataRetorno_Reint)
					Else
						where = new JoinCondition(ColumnNames.DataRetorno_Reint, Parameters.DataRetorno_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataEfeito_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataEfeito_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.DataEfeito_Reint)
					Else
						where = new JoinCondition(ColumnNames.DataEfeito_Reint, Parameters.DataEfeito_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrAlt_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.UsrAlt_Reint)
					Else
						where = new JoinCondition(ColumnNames.UsrAlt_Reint, Parameters.UsrAlt_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataAlt_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.DataAlt_Reint)
					Else
						where = new JoinCondition(ColumnNames.DataAlt_Reint, Parameters.DataAlt_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CAPEstorno_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CAPEstorno_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.CAPEstorno_Reint)
					Else
						where = new JoinCondition(ColumnNames.CAPEstorno_Reint, Parameters.CAPEstorno_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Observacao_Reint() As Talledex.UAU.DAL.JoinCondition
				Get
					dim where as JoinCondition 
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Observacao_Reint) Then
						where = Me._clause.JoinConditions(ColumnNames.Observacao_Reint)
					Else
						where = new JoinCondition(ColumnNames.Observacao_Reint, Parameters.Observacao_Reint, "",Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "Reintegracao")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		#End Region	

		''' <summary>
		''' Delegates to the JoinParameter, so the result column is recorded on the shared object
		''' and survives when the proxy hands out a new JoinClause.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		''' <summary>
		''' Clears the result columns on the shared JoinParameter, affecting every JoinClause that
		''' wraps it.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the shared JoinConditions dictionary and this clause's _J caches together. If the
		''' caches kept their entries, they would still return conditions no longer in the
		''' dictionary. Protected, so only JoinClause and derived types can call it.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCapRH_Reint_J = Nothing
			Me._NumReint_Reint_J = Nothing
			Me._TipoReintegracao_Reint_J = Nothing
			Me._NumProcesso_Reint_J = Nothing
			Me._LeiAnistia_Reint_J = Nothing
			Me._DataRetorno_Reint_J = Nothing
			Me._DataEfeito_Reint_J = Nothing
			Me._UsrAlt_Reint_J = Nothing
			Me._DataAlt_Reint_J = Nothing
			Me._CAPEstorno_Reint_J = Nothing
			Me._Observacao_Reint_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause as JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
				Dim joinConditionKey As String
				If FromJoinClause Is Nothing Then
					joinConditionKey = ColumnParameter.Name.Replace("@","")
				Else
					joinConditionKey = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
				End If
	
				Dim retorno As Talledex.UAU.DAL.JoinCondition
		
				If Me._joinparameter.JoinConditions.ContainsKey(joinConditionKey) Then
					retorno = Me._joinparameter.JoinConditions.Item(joinConditionKey)
				Else
					' Created with Nothing as the last argument, where the TearOff properties pass
					' "Reintegracao".
					retorno = New Talledex.UAU.DAL.JoinCondition(joinConditionKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(retorno)
				End If
				
				Return retorno
		End Function

		''' <summary>
		''' If the caller keeps one JoinClause, reading this twice returns the cached condition. A
		''' fresh clause goes through TearOff, which looks the condition up in JoinConditions first.
		''' </summary>
		Public ReadOnly Property NumCapRH_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumCapRH_Reint_J Is Nothing Then
					_NumCapRH_Reint_J = TearOff.NumCapRH_Reint
				End If
				Return _NumCapRH_Reint_J
			End Get
		End Property

		Public ReadOnly Property NumReint_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumReint_Reint_J Is Nothing Then
					_NumReint_Reint_J = TearOff.NumReint_Reint
				End If
				Return _NumReint_Reint_J
			End Get
		End Property

		Public ReadOnly Property TipoReintegracao_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _TipoReintegracao_Reint_J Is Nothing Then
					_TipoReintegracao_Reint_J = TearOff.TipoReintegracao_Reint
				End If
				Return _TipoReintegracao_Reint_J
			End Get
		End Property

		Public ReadOnly Property NumProcesso_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _NumProcesso_Reint_J Is Nothing Then
					_NumProcesso_Reint_J = TearOff.NumProcesso_Reint
				End If
				Return _NumProcesso_Reint_J
			End Get
		End Property

		Public ReadOnly Property LeiAnistia_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _LeiAnistia_Reint_J Is Nothing Then
					_LeiAnistia_Reint_J = TearOff.LeiAnistia_Reint
				End If
				Return _LeiAnistia_Reint_J
			End Get
		End Property

		Public ReadOnly Property DataRetorno_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _DataRetorno_Reint_J Is Nothing Then
					_DataRetorno_Reint_J = TearOff.DataRetorno_Reint
				End If
				Return _DataRetorno_Reint_J
			End Get
		End Property

		Public ReadOnly Property DataEfeito_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _DataEfeito_Reint_J Is Nothing Then
					_DataEfeito_Reint_J = TearOff.DataEfeito_Reint
				End If
				Return _DataEfeito_Reint_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _UsrAlt_Reint_J Is Nothing Then
					_UsrAlt_Reint_J = TearOff.UsrAlt_Reint
				End If
				Return _UsrAlt_Reint_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _DataAlt_Reint_J Is Nothing Then
					_DataAlt_Reint_J = TearOff.DataAlt_Reint
				End If
				Return _DataAlt_Reint_J
			End Get
		End Property

		Public ReadOnly Property CAPEstorno_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _CAPEstorno_Reint_J Is Nothing Then
					_CAPEstorno_Reint_J = TearOff.CAPEstorno_Reint
				End If
				Return _CAPEstorno_Reint_J
			End Get
		End Property

		Public ReadOnly Property Observacao_Reint() As Talledex.UAU.DAL.JoinCondition 
			Get
				If _Observacao_Reint_J Is Nothing Then
					_Observacao_Reint_J = TearOff.Observacao_Reint
				End If
				Return _Observacao_Reint_J
			End Get
		End Property


		''' <summary>
		''' Per-instance caches of the conditions returned by the properties above, cleared by
		''' ClearJoinConditions.
		''' </summary>
		Private _NumCapRH_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumReint_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _TipoReintegracao_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumProcesso_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _LeiAnistia_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataRetorno_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataEfeito_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrAlt_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataAlt_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _CAPEstorno_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Observacao_Reint_J As Talledex.UAU.DAL.JoinCondition = Nothing


		''' <summary>
		''' The only state this clause shares with the query. Every condition and result column it
		''' adds is stored on this object.
		''' </summary>
		Private _joinparameter As JoinParameter
	End Class

	''' <summary>
	''' Not visible to COM. It inherits the alias-keyed join list from ListJoinsParameter, and the
	''' Joins property registers one instance with the entity's Query.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter
		
		''' <summary>
		''' Default property, so callers can write Joins("alias"). Contains is checked first, so an
		''' alias that is not present returns Nothing without reaching MyBase.Item.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause wraps the stored JoinParameter on every lookup, so the
					' _J caches are empty each time. The conditions themselves persist in the
					' JoinParameter. An unknown alias yields Nothing.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
End Class
