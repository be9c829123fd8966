' Maps rows of the MapaConfigEmpreendimentoEndereco table onto a recordset-backed entity and
' builds the SQL text the base class runs to load, insert, update and delete them. Typed
' properties read and write the current row through base-class getters and setters, and the s_
' string twins turn empty text into a NULL column. Info objects come in through AddNew, Insert,
' Alter and Delete after validation, and go back out through GetInfoData. The nested Where,
' Aggregate and Join clause classes register parameters on the entity's shared Query and cache one
' per column until reset. The Parameters class is the one place that fixes parameter names, types
' and sizes, and CreateParameters fixes their positional order.
Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so callers work through a derived class; every SQL statement and every where
''' registration here is keyed on QuerySource.
''' </summary>
Public MustInherit Class _MapaConfigEmpreendimentoEndereco
   Inherits Talledex.UAU.DAL.SqlClientEntity

   Public Sub New() 
       ' Table name used verbatim in every SELECT, INSERT and DELETE built below, and passed to
       ' Query.AddWhereParemeter by the where tear-offs.
       Me.QuerySource = "MapaConfigEmpreendimentoEndereco"
   End Sub

   Public Overrides Sub AddNew()
       MyBase.AddNew()
   End Sub

''' <summary>
''' Loads every row of the table as plain command text with no parameters and returns the base
''' loader's Boolean result.
''' </summary>
Public Function LoadAll() As Boolean

	Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
   
	Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText) 
	    
End Function

''' <summary>
''' Loads at most the row whose identity key equals Num_mcee; the key is passed as a parameter and
''' the WHERE text comes from the base class.
''' </summary>
Public Overridable Function LoadByPrimaryKey(ByVal Num_mcee As Int64) As Boolean

	Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
	Dim w As String = String.Empty
	' The single parameter is named @Num_mcee, the same name used by the key's WHERE text and by
	' GetDeleteCommand.
	parameters.Add(_MapaConfigEmpreendimentoEndereco.Parameters.Num_mcee, Num_mcee)

	Dim sqlPK As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
	' w is still empty here, so this line ends in "WHERE "; the key condition is appended when
	' sqlPK & w is passed to LoadFromSql below.
	sqlPK &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & w
	' Must run before the LoadFromSql call, because the final statement is sqlPK followed by this
	' text.
	w = MyBase.GetWherePrimaryKey()

	Return MyBase.LoadFromSql(sqlPK & w, parameters, UAUADODB.CommandTypeEnum.adCmdText) 

End Function

Private acl As MapaConfigEmpreendimentoEnderecoColumnNames
''' <summary>
''' Lazily creates one column-name object per entity and hands back that same instance on every
''' later call.
''' </summary>
Public Function ColumnNamesCOM() As MapaConfigEmpreendimentoEnderecoColumnNames
	If acl Is Nothing Then
		acl = New MapaConfigEmpreendimentoEnderecoColumnNames()
	End If

	Return acl

End Function

''' <summary>
''' Int64 identity and primary key, filled by the database on insert and read back through the
''' output parameter set up in GetInsertCommand.
''' </summary>
Public Overridable Property Num_mcee() As Int64
	Get
		Return MyBase.GetLong(MyBase.GetField(fields.Num_mcee, "Num_mcee"))
	End Get
	Set(ByVal Value As Int64)
		MyBase.SetLong(MyBase.GetField(fields.Num_mcee, "Num_mcee"), Value)
	End Set
End Property

Public Overridable Property NumConfigEmp_mcee() As Int64
	Get
		Return MyBase.GetLong(MyBase.GetField(fields.NumConfigEmp_mcee, "NumConfigEmp_mcee"))
	End Get
	Set(ByVal Value As Int64)
		MyBase.SetLong(MyBase.GetField(fields.NumConfigEmp_mcee, "NumConfigEmp_mcee"), Value)
	End Set
End Property

''' <summary>
''' NumLogradouro_mcee, NumBairro_mcee and NumCidade_mcee are 32-bit integers, unlike the two Int64
''' columns, matching the Int and BigInt parameter types in the Parameters class.
''' </summary>
Public Overridable Property NumLogradouro_mcee() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumLogradouro_mcee, "NumLogradouro_mcee"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumLogradouro_mcee, "NumLogradouro_mcee"), Value)
	End Set
End Property

Public Overridable Property NumBairro_mcee() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumBairro_mcee, "NumBairro_mcee"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumBairro_mcee, "NumBairro_mcee"), Value)
	End Set
End Property

Public Overridable Property NumCidade_mcee() As Integer
	Get
		Return MyBase.GetInteger(MyBase.GetField(fields.NumCidade_mcee, "NumCidade_mcee"))
	End Get
	Set(ByVal Value As Integer)
		MyBase.SetInteger(MyBase.GetField(fields.NumCidade_mcee, "NumCidade_mcee"), Value)
	End Set
End Property

''' <summary>
''' NumeroEnd_mcee is sent as VarChar of width 20 and Complemento_mcee as VarChar of width 80, per
''' the Parameters class.
''' </summary>
Public Overridable Property NumeroEnd_mcee() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.NumeroEnd_mcee, "NumeroEnd_mcee"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.NumeroEnd_mcee, "NumeroEnd_mcee"), Value)
	End Set
End Property

Public Overridable Property Complemento_mcee() As String
	Get
		Return MyBase.GetString(MyBase.GetField(fields.Complemento_mcee, "Complemento_mcee"))
	End Get
	Set(ByVal Value As String)
		MyBase.SetString(MyBase.GetField(fields.Complemento_mcee, "Complemento_mcee"), Value)
	End Set
End Property


''' <summary>
''' String view of the key: a NULL column reads as empty text, and setting empty text makes the
''' column NULL instead of converting it.
''' </summary>
Public Overridable Property s_Num_mcee() As String
	Get
		If MyBase.IsColumnNull("Num_mcee") Then
			Return String.Empty
		End If
		Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_mcee, "Num_mcee"))
    	End Get
	Set(ByVal Value As String)
		' In Visual Basic, String.Empty = Nothing is True, so assigning Nothing also nulls the
		' column rather than reaching the conversion branch.
		If String.Empty = Value Then
			MyBase.SetColumnNull("Num_mcee")
		Else
			' Non-empty text is converted by the base class and then written through the typed
			' property, so it follows the same path as a direct Int64 assignment.
			Me.Num_mcee = MyBase.SetLongAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_NumConfigEmp_mcee() As String
	Get
		If MyBase.IsColumnNull("NumConfigEmp_mcee") Then
			Return String.Empty
		End If
		Return MyBase.GetLongAsString(MyBase.GetField(fields.NumConfigEmp_mcee, "NumConfigEmp_mcee"))
    	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("NumConfigEmp_mcee")
		Else
			Me.NumConfigEmp_mcee = MyBase.SetLongAsString(Value)
		End If
	End Set
End Property

''' <summary>
''' Same null rule as the Int64 twins, but the converted value goes through the 32-bit integer
''' property.
''' </summary>
Public Overridable Property s_NumLogradouro_mcee() As String
	Get
		If MyBase.IsColumnNull("NumLogradouro_mcee") Then
			Return String.Empty
		End If
		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumLogradouro_mcee, "NumLogradouro_mcee"))
    	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("NumLogradouro_mcee")
		Else
			Me.NumLogradouro_mcee = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_NumBairro_mcee() As String
	Get
		If MyBase.IsColumnNull("NumBairro_mcee") Then
			Return String.Empty
		End If
		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumBairro_mcee, "NumBairro_mcee"))
    	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("NumBairro_mcee")
		Else
			Me.NumBairro_mcee = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_NumCidade_mcee() As String
	Get
		If MyBase.IsColumnNull("NumCidade_mcee") Then
			Return String.Empty
		End If
		Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCidade_mcee, "NumCidade_mcee"))
    	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("NumCidade_mcee")
		Else
			Me.NumCidade_mcee = MyBase.SetIntegerAsString(Value)
		End If
	End Set
End Property

''' <summary>
''' For string columns, "" and Nothing both null the column, so an empty string can never be stored
''' through this property; assign NumeroEnd_mcee directly to store one.
''' </summary>
Public Overridable Property s_NumeroEnd_mcee() As String
	Get
		If MyBase.IsColumnNull("NumeroEnd_mcee") Then
			Return String.Empty
		End If
		Return MyBase.GetStringAsString(MyBase.GetField(fields.NumeroEnd_mcee, "NumeroEnd_mcee"))
    	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("NumeroEnd_mcee")
		Else
			Me.NumeroEnd_mcee = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property

Public Overridable Property s_Complemento_mcee() As String
	Get
		If MyBase.IsColumnNull("Complemento_mcee") Then
			Return String.Empty
		End If
		Return MyBase.GetStringAsString(MyBase.GetField(fields.Complemento_mcee, "Complemento_mcee"))
    	End Get
	Set(ByVal Value As String)
		If String.Empty = Value Then
			MyBase.SetColumnNull("Complemento_mcee")
		Else
			Me.Complemento_mcee = MyBase.SetStringAsString(Value)
		End If
	End Set
End Property


   ''' <summary>
   ''' One WhereClause per entity, created on first use; conditions added through it accumulate on
   ''' this entity's Query until WhereClauseReset.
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
   ''' One AggregateClause per entity, created on first use; it adds to this entity's Query until
   ''' AggregateClauseReset.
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
''' Holds the per-column field handles that the property accessors pass to GetField together with
''' the column name.
''' </summary>
Private fields As New MyFields()


   ''' <summary>
   ''' Builds an INSERT that lists every column except the identity, then selects SCOPE_IDENTITY()
   ''' into the Num_mcee output parameter so the new key comes back on the command.
   ''' </summary>
   Protected Overrides Function GetInsertCommand() As UAUADODB.Command

       Dim cmd As UAUADODB.Command = New UAUADODB.Command()
       cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	' Appends all seven parameters with Num_mcee last; the ordering is what lets the trailing "?"
	' bind to the identity output.
	CreateParameters(cmd)

	Dim But1 As New System.Text.StringBuilder
	Dim But2 As New System.Text.StringBuilder
	' The loop skips only the identity parameter, so the six remaining columns each get one
	' "[name]" entry and one "?" entry, in CreateParameters order.
	For Each var As UAUADODB.Parameter In cmd.Parameters
		If var.Name <> _MapaConfigEmpreendimentoEndereco.Parameters.Num_mcee.Name Then
			But1.Append("[")
			' Parameter names carry an "@" prefix that is not part of the column name; for example
			' "@NumBairro_mcee" becomes "[NumBairro_mcee]".
			But1.Append(var.Name.Replace("@",""))
			But1.Append("],")
			But2.Append("?,")
		End If
	Next

	Dim paramIdentity As UAUADODB.Parameter = New UAUADODB.Parameter()
	' ADO "?" markers are positional. The six VALUES markers match the first six parameters, and
	' the seventh, in the SELECT, matches Num_mcee, which is now an output.
	cmd.Parameters(_MapaConfigEmpreendimentoEndereco.Parameters.Num_mcee.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
	' ToString(0, Length - 1) drops the trailing comma. With six columns the VALUES list is
	' "?,?,?,?,?,?", and the statement ends with "SELECT ? = SCOPE_IDENTITY()".
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
	     New Object() {Me.QuerySource, But1.ToString(0, But1.Length - 1), But2.ToString(0, But2.Length - 1), "?"})

	Return cmd

   End Function

   ''' <summary>
   ''' The update text is derived by the base class from this parameter collection, so it sees the
   ''' same seven parameters in the same order as the insert.
   ''' </summary>
   Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

       Dim cmd As UAUADODB.Command = New UAUADODB.Command()
       cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	CreateParameters(cmd)
       cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

       Return cmd

   End Function

   ''' <summary>
   ''' The delete binds only the key parameter, so it removes at most the row whose Num_mcee
   ''' matches.
   ''' </summary>
   Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

       Dim str_sql As New Text.StringBuilder()
       Dim cmd As UAUADODB.Command = New UAUADODB.Command()
       cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	cmd.Parameters.Append(_MapaConfigEmpreendimentoEndereco.Parameters.Num_mcee)

       cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	' The command text is the declaration text from CriaDeclaracaoParametros followed by the
	' DELETE, with the key condition supplied by the base class.
	cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
       Return cmd

   End Function

   ''' <summary>
   ''' Shared by the insert and update builders; reordering these lines changes the positional
   ''' binding of every "?" in the generated SQL.
   ''' </summary>
   Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

	cmd.Parameters.Append(_MapaConfigEmpreendimentoEndereco.Parameters.NumConfigEmp_mcee)
	cmd.Parameters.Append(_MapaConfigEmpreendimentoEndereco.Parameters.NumLogradouro_mcee)
	cmd.Parameters.Append(_MapaConfigEmpreendimentoEndereco.Parameters.NumBairro_mcee)
	cmd.Parameters.Append(_MapaConfigEmpreendimentoEndereco.Parameters.NumCidade_mcee)
	cmd.Parameters.Append(_MapaConfigEmpreendimentoEndereco.Parameters.NumeroEnd_mcee)
	cmd.Parameters.Append(_MapaConfigEmpreendimentoEndereco.Parameters.Complemento_mcee)
	' Must stay last: GetInsertCommand maps the final "?" in its text to this parameter.
	cmd.Parameters.Append(_MapaConfigEmpreendimentoEndereco.Parameters.Num_mcee)

   End Sub

''' <summary>
''' Num_mcee is both the only primary-key column and the identity column, so the value the database
''' assigns on insert is the one later lookups and deletes filter on.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Return New String() {"Num_mcee"}
End Function

Protected Overrides Function GetIdentityField() As String
	Return "Num_mcee"
End Function

   ''' <summary>
   ''' Index is zero-based and clamped. Any value at or below 0 lands on the first row. Index 2
   ''' rewinds and then moves twice, landing on the third row. Any value at or beyond RowCount
   ''' moves RowCount - 1 times from the start, which ends on the last row.
   ''' </summary>
   Public Sub Item(ByVal Index As Integer) 
       ' With zero rows, any Index of 0 or more takes this branch, and the loop below runs zero
       ' times after Rewind.
       If Index >= MyBase.RowCount Then
           MyBase.Rewind()
           ' Runs RowCount - 1 times; for example, with 5 rows it moves 4 times from the first row
           ' and lands on the fifth.
           For i As Integer = 0 To MyBase.RowCount - 2
               MyBase.MoveNext()
           Next i
       ElseIf Index <= 0 Then
           MyBase.Rewind()
       Else
           MyBase.Rewind()
           ' Runs Index times from the first row; Index 3 moves three times and lands on the
           ' fourth row.
           For i As Integer = 0 To Index - 1
               MyBase.MoveNext()
           Next i
       End If
   End Sub

   ''' <summary>
   ''' Created on first access and handed to the Query once, so every later Joins call returns the
   ''' same proxy that the Query already holds.
   ''' </summary>
   Private _joins As JoinsProxy = Nothing
   Public ReadOnly Property Joins() As JoinsProxy
       Get
           If _joins Is Nothing Then
               _joins = New JoinsProxy()
               ' Registering the proxy with the Query is what lets joins added through it take
               ' part in the query; it happens only on first access.
               MyBase.Query.SetJoins(_joins)
           End If
           Return (_joins)
       End Get
   End Property

''' <summary>
''' Single validation entry point for AddNew, Insert and Alter; the catch rethrows with Throw, which
''' keeps the original exception and stack.
''' </summary>
Private Sub ValidaDados(ByVal objMapaConfigEmpreendimentoEnderecoInfo As MapaConfigEmpreendimentoEnderecoInfo)
	Try
		ValidaDadosNotNull(objMapaConfigEmpreendimentoEnderecoInfo)
	Catch ex As Exception
		Throw
	End Try
End Sub

Private Sub ValidaDELETE(ByVal Num_mcee As Int64)

End Sub

''' <summary>
''' Checks only the two string fields for Nothing and reports all missing names in one exception
''' instead of failing on the first.
''' </summary>
Private Sub ValidaDadosNotNull(ByVal objMapaConfigEmpreendimentoEnderecoInfo As MapaConfigEmpreendimentoEnderecoInfo)
	Dim colunas as String = ""

	Try

		' Only a null reference fails; an empty string passes this check.
		If objMapaConfigEmpreendimentoEnderecoInfo.NumeroEnd_mcee Is Nothing Then
			colunas = colunas & "NumeroEnd_mcee,"
		End If

		If objMapaConfigEmpreendimentoEnderecoInfo.Complemento_mcee Is Nothing Then
			colunas = colunas & "Complemento_mcee,"
		End If


		' The list keeps its trailing comma. With both fields missing, colunas is
		' "NumeroEnd_mcee,Complemento_mcee," and is passed as the second argument of
		' ExceptionValoresInvalidos.
		If colunas <> "" Then
			Throw New ExceptionValoresInvalidos("",colunas)
		End If

	Catch ex As Exception
		Throw
	End Try

End Sub

''' <summary>
''' Stages an info object into the loaded rows: it reuses the row with the same key if one is
''' loaded, and otherwise appends a new row.
''' </summary>
Public Overloads Sub AddNew(ByVal objMapaConfigEmpreendimentoEnderecoInfo As MapaConfigEmpreendimentoEnderecoInfo)
	Try

		ValidaDados(objMapaConfigEmpreendimentoEnderecoInfo)

		' With no rows loaded there is nothing to search, so a new row is appended directly.
		If Me.RowCount <> 0 Then
			MyBase.FindByPrimaryKey(objMapaConfigEmpreendimentoEnderecoInfo)
			' EOF after the key search means no loaded row matched, so a row is appended.
			' Otherwise the matched row becomes current and is overwritten by the assignments
			' below.
			If Me.DefaultView.EOF Then
				MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If

		' Num_mcee is not assigned here because it is the identity column; a newly appended row
		' gets its key only when the database inserts it.
		Me.NumConfigEmp_mcee = objMapaConfigEmpreendimentoEnderecoInfo.NumConfigEmp_mcee

		Me.NumLogradouro_mcee = objMapaConfigEmpreendimentoEnderecoInfo.NumLogradouro_mcee

		Me.NumBairro_mcee = objMapaConfigEmpreendimentoEnderecoInfo.NumBairro_mcee

		Me.NumCidade_mcee = objMapaConfigEmpreendimentoEnderecoInfo.NumCidade_mcee

		Me.NumeroEnd_mcee = objMapaConfigEmpreendimentoEnderecoInfo.NumeroEnd_mcee

		Me.Complemento_mcee = objMapaConfigEmpreendimentoEnderecoInfo.Complemento_mcee

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Validates, lets the base class insert from the info object, and then returns the key read back
''' from that same object.
''' </summary>
Public Function Insert(ByVal objMapaConfigEmpreendimentoEnderecoInfo As MapaConfigEmpreendimentoEnderecoInfo) As Int32
	Try

		ValidaDados(objMapaConfigEmpreendimentoEnderecoInfo)

		MyBase.Insert(objMapaConfigEmpreendimentoEnderecoInfo)

		' CInt narrows the Int64 key, so a key outside the Int32 range raises an OverflowException
		' here after the insert has already run.
		Return CInt(objMapaConfigEmpreendimentoEnderecoInfo.Num_mcee)

	Catch ex As Exception
		Throw
	End Try
End Function

''' <summary>
''' Validates first, so an info object with a null NumeroEnd_mcee or Complemento_mcee is rejected
''' before the base Alter runs.
''' </summary>
Public Sub Alter(ByVal objMapaConfigEmpreendimentoEnderecoInfo As MapaConfigEmpreendimentoEnderecoInfo)
	Try

		ValidaDados(objMapaConfigEmpreendimentoEnderecoInfo)

		MyBase.Alter(objMapaConfigEmpreendimentoEnderecoInfo)

	Catch ex As Exception
		Throw
	End Try
End Sub

''' <summary>
''' Convenience overload: it wraps the key in a fresh info object, with every other field left at
''' its default, and defers to the info overload.
''' </summary>
Public Sub Delete(ByVal Num_mcee As Int64)
	Try

		ValidaDELETE(Num_mcee)

		Dim objMapaConfigEmpreendimentoEnderecoInfo As New MapaConfigEmpreendimentoEnderecoInfo()

		objMapaConfigEmpreendimentoEnderecoInfo.Num_mcee = Num_mcee

		Delete(objMapaConfigEmpreendimentoEnderecoInfo)

	Catch ex As Exception
		Throw
	End Try
End Sub


   ''' <summary>
   ''' Deletes through the base class, then removes the same key from the loaded rows, if any are
   ''' present, without losing the caller's cursor position or filter.
   ''' </summary>
   Public Sub Delete(ByVal objMapaConfigEmpreendimentoEnderecoInfo As MapaConfigEmpreendimentoEnderecoInfo)

       Dim objMapaConfigEmpreendimentoEndereco As New MapaConfigEmpreendimentoEndereco()
	try

	ValidaDELETE(objMapaConfigEmpreendimentoEnderecoInfo.Num_mcee)

	' The base delete runs first, so a failure there is rethrown before the loaded rows are
	' touched.
	MyBase.Delete(objMapaConfigEmpreendimentoEnderecoInfo)


       ' With no rows loaded there is no cached copy to remove, so the position save, search and
       ' restore are skipped.
       If MyBase.RowCount <> 0 Then
           ' FindByPrimaryKey moves the cursor, so position and filter are saved here and restored
           ' after the local removal.
           MyBase.ArmazenarPosicaoEFiltro()
           ' Only the key is needed for the search, so a key-only info object is built rather than
           ' passing the caller's object on.
           Dim objMapaConfigEmpreendimentoEnderecoInfoKey As New MapaConfigEmpreendimentoEnderecoInfo()
           objMapaConfigEmpreendimentoEnderecoInfoKey.Num_mcee = objMapaConfigEmpreendimentoEnderecoInfo.Num_mcee
           MyBase.FindByPrimaryKey(objMapaConfigEmpreendimentoEnderecoInfoKey)
           If Not Me.DefaultView.EOF Then
               ' Removes the current row from the view and then accepts that change, so the
               ' deletion that already reached the database is not sent a second time.
               Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)	' exclui
               Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)		' confirma
           End If
           ' Restores the position and filter saved before the search, whether or not a matching
           ' row was found.
           MyBase.RestaurarPosicaoFiltro()
       End If

	Catch ex As Exception
	Throw
	End Try
   End Sub

   Public Function GetInfoData() As MapaConfigEmpreendimentoEnderecoInfo

       Dim MapaConfigEmpreendimentoEnderecoInfoObj As New MapaConfigEmpreendimentoEnderecoInfo()
       ' The copy is skipped when EOF or BOF is set, that is, when there is no current row. In
       ' that case a default info object is returned.
       If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

		' Unlike AddNew, this copies Num_mcee as well, so the returned object carries the current
		' row's key and can be passed to Alter or Delete.
		MapaConfigEmpreendimentoEnderecoInfoObj.Num_mcee = Me.Num_mcee

		MapaConfigEmpreendimentoEnderecoInfoObj.NumConfigEmp_mcee = Me.NumConfigEmp_mcee

		MapaConfigEmpreendimentoEnderecoInfoObj.NumLogradouro_mcee = Me.NumLogradouro_mcee

		MapaConfigEmpreendimentoEnderecoInfoObj.NumBairro_mcee = Me.NumBairro_mcee

		MapaConfigEmpreendimentoEnderecoInfoObj.NumCidade_mcee = Me.NumCidade_mcee

		MapaConfigEmpreendimentoEnderecoInfoObj.NumeroEnd_mcee = Me.NumeroEnd_mcee

		MapaConfigEmpreendimentoEnderecoInfoObj.Complemento_mcee = Me.Complemento_mcee

       End If

       Return MapaConfigEmpreendimentoEnderecoInfoObj

   End Function

   ''' <summary>
   ''' COM-exposed list of column names as instance properties; ColumnNamesCOM hands out a cached
   ''' instance of it.
   ''' </summary>
   <ComClass()> _
        Public Class MapaConfigEmpreendimentoEnderecoColumnNames

	Public ReadOnly Property Num_mcee() As String
		Get 
			Return "Num_mcee"
		End Get
	End Property

	Public ReadOnly Property NumConfigEmp_mcee() As String
		Get 
			Return "NumConfigEmp_mcee"
		End Get
	End Property

	Public ReadOnly Property NumLogradouro_mcee() As String
		Get 
			Return "NumLogradouro_mcee"
		End Get
	End Property

	Public ReadOnly Property NumBairro_mcee() As String
		Get 
			Return "NumBairro_mcee"
		End Get
	End Property

	Public ReadOnly Property NumCidade_mcee() As String
		Get 
			Return "NumCidade_mcee"
		End Get
	End Property

	Public ReadOnly Property NumeroEnd_mcee() As String
		Get 
			Return "NumeroEnd_mcee"
		End Get
	End Property

	Public ReadOnly Property Complemento_mcee() As String
		Get 
			Return "Complemento_mcee"
		End Get
	End Property

End Class

''' <summary>
''' The same column names as constants for .NET callers; the where, aggregate and join tear-offs
''' read them from here.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class ColumnNames
	
	Public Const Num_mcee As String = "Num_mcee"
	Public Const NumConfigEmp_mcee As String = "NumConfigEmp_mcee"
	Public Const NumLogradouro_mcee As String = "NumLogradouro_mcee"
	Public Const NumBairro_mcee As String = "NumBairro_mcee"
	Public Const NumCidade_mcee As String = "NumCidade_mcee"
	Public Const NumeroEnd_mcee As String = "NumeroEnd_mcee"
	Public Const Complemento_mcee As String = "Complemento_mcee"

End Class

   ''' <summary>
   ''' Seven auto-properties, one per column, that serve as the first argument to GetField in every
   ''' typed accessor.
   ''' </summary>
   Private Class MyFields

	Public Property Num_mcee() As UAUADODB.Field
	Public Property NumConfigEmp_mcee() As UAUADODB.Field
	Public Property NumLogradouro_mcee() As UAUADODB.Field
	Public Property NumBairro_mcee() As UAUADODB.Field
	Public Property NumCidade_mcee() As UAUADODB.Field
	Public Property NumeroEnd_mcee() As UAUADODB.Field
	Public Property Complemento_mcee() As UAUADODB.Field
   End Class

''' <summary>
''' Per-column equality conditions for this entity's query, with one cached condition per column
''' until WhereClauseReset.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class WhereClause

	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
		Me._entity = entity
	End Sub

	''' <summary>
	''' Created once per clause; every tear-off condition is added to the owning entity's Query.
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

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub
	
		''' <summary>
		''' Builds a new equality condition on the column and adds it to the Query on every read, so
		''' reading a tear-off property twice adds two conditions.
		''' </summary>
		Public ReadOnly Property Num_mcee() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.Num_mcee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				' Registration is keyed on the entity's QuerySource, which ties the condition to
				' this table.
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumConfigEmp_mcee() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumConfigEmp_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumConfigEmp_mcee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLogradouro_mcee() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumLogradouro_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumLogradouro_mcee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumBairro_mcee() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumBairro_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumBairro_mcee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCidade_mcee() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCidade_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumCidade_mcee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumeroEnd_mcee() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumeroEnd_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumeroEnd_mcee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Complemento_mcee() As Talledex.UAU.DAL.WhereParameter
			Get
				Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Complemento_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.Complemento_mcee, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class

	''' <summary>
	''' Caches the first tear-off result, so repeated reads return one condition and register it
	''' only once.
	''' </summary>
	Public ReadOnly Property Num_mcee() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _Num_mcee_W Is Nothing Then
				_Num_mcee_W = TearOff.Num_mcee
			End If
			Return _Num_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumConfigEmp_mcee() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumConfigEmp_mcee_W Is Nothing Then
				_NumConfigEmp_mcee_W = TearOff.NumConfigEmp_mcee
			End If
			Return _NumConfigEmp_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumLogradouro_mcee() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumLogradouro_mcee_W Is Nothing Then
				_NumLogradouro_mcee_W = TearOff.NumLogradouro_mcee
			End If
			Return _NumLogradouro_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumBairro_mcee() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumBairro_mcee_W Is Nothing Then
				_NumBairro_mcee_W = TearOff.NumBairro_mcee
			End If
			Return _NumBairro_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumCidade_mcee() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumCidade_mcee_W Is Nothing Then
				_NumCidade_mcee_W = TearOff.NumCidade_mcee
			End If
			Return _NumCidade_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumeroEnd_mcee() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _NumeroEnd_mcee_W Is Nothing Then
				_NumeroEnd_mcee_W = TearOff.NumeroEnd_mcee
			End If
			Return _NumeroEnd_mcee_W
		End Get
	End Property

	Public ReadOnly Property Complemento_mcee() As Talledex.UAU.DAL.WhereParameter 
		Get
			If _Complemento_mcee_W Is Nothing Then
				_Complemento_mcee_W = TearOff.Complemento_mcee
			End If
			Return _Complemento_mcee_W
		End Get
	End Property

	''' <summary>
	''' Clears the cached conditions and flushes the Query's where parameters together. Flushing
	''' without clearing would let later reads return conditions that are no longer registered.
	''' </summary>
	Public Sub WhereClauseReset()

	_Num_mcee_W = Nothing
		_NumConfigEmp_mcee_W = Nothing
		_NumLogradouro_mcee_W = Nothing
		_NumBairro_mcee_W = Nothing
		_NumCidade_mcee_W = Nothing
		_NumeroEnd_mcee_W = Nothing
		_Complemento_mcee_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

	Private _Num_mcee_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _NumConfigEmp_mcee_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _NumLogradouro_mcee_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _NumBairro_mcee_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _NumCidade_mcee_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _NumeroEnd_mcee_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _Complemento_mcee_W As Talledex.UAU.DAL.WhereParameter = Nothing
	Private _entity As Talledex.UAU.DAL.BusinessEntity

End Class

''' <summary>
''' Aggregate counterpart of WhereClause, with the same caching and reset rules; here parameters go
''' to AddAggregateParameter without a table name.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class AggregateClause

	Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
		Public ReadOnly Property Num_mcee() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.Num_mcee)
				' Like the where tear-offs, each read builds and registers a new aggregate
				' parameter; only the cached properties below avoid duplicates.
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumConfigEmp_mcee() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumConfigEmp_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumConfigEmp_mcee)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumLogradouro_mcee() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumLogradouro_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumLogradouro_mcee)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumBairro_mcee() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumBairro_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumBairro_mcee)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCidade_mcee() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCidade_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumCidade_mcee)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumeroEnd_mcee() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumeroEnd_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.NumeroEnd_mcee)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Complemento_mcee() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Complemento_mcee, _MapaConfigEmpreendimentoEndereco.Parameters.Complemento_mcee)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class

	''' <summary>
	''' Caches the first tear-off result, so a column's aggregate is registered once until
	''' AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Num_mcee() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _Num_mcee_W Is Nothing Then
				_Num_mcee_W = TearOff.Num_mcee
			End If
			Return _Num_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumConfigEmp_mcee() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumConfigEmp_mcee_W Is Nothing Then
				_NumConfigEmp_mcee_W = TearOff.NumConfigEmp_mcee
			End If
			Return _NumConfigEmp_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumLogradouro_mcee() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumLogradouro_mcee_W Is Nothing Then
				_NumLogradouro_mcee_W = TearOff.NumLogradouro_mcee
			End If
			Return _NumLogradouro_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumBairro_mcee() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumBairro_mcee_W Is Nothing Then
				_NumBairro_mcee_W = TearOff.NumBairro_mcee
			End If
			Return _NumBairro_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumCidade_mcee() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumCidade_mcee_W Is Nothing Then
				_NumCidade_mcee_W = TearOff.NumCidade_mcee
			End If
			Return _NumCidade_mcee_W
		End Get
	End Property

	Public ReadOnly Property NumeroEnd_mcee() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _NumeroEnd_mcee_W Is Nothing Then
				_NumeroEnd_mcee_W = TearOff.NumeroEnd_mcee
			End If
			Return _NumeroEnd_mcee_W
		End Get
	End Property

	Public ReadOnly Property Complemento_mcee() As Talledex.UAU.DAL.AggregateParameter 
		Get
			If _Complemento_mcee_W Is Nothing Then
				_Complemento_mcee_W = TearOff.Complemento_mcee
			End If
			Return _Complemento_mcee_W
		End Get
	End Property

	''' <summary>
	''' Clears the cached aggregates together with the Query's aggregate list, for the same reason
	''' as WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

	_Num_mcee_W = Nothing
		_NumConfigEmp_mcee_W = Nothing
		_NumLogradouro_mcee_W = Nothing
		_NumBairro_mcee_W = Nothing
		_NumCidade_mcee_W = Nothing
		_NumeroEnd_mcee_W = Nothing
		_Complemento_mcee_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _Num_mcee_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _NumConfigEmp_mcee_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _NumLogradouro_mcee_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _NumBairro_mcee_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _NumCidade_mcee_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _NumeroEnd_mcee_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _Complemento_mcee_W As Talledex.UAU.DAL.AggregateParameter = Nothing
	Private _entity As Talledex.UAU.DAL.BusinessEntity

End Class

''' <summary>
''' Wraps one JoinParameter from the Joins proxy; all conditions live in that parameter's
''' JoinConditions dictionary, keyed by column name.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class JoinClause

	Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
		Me._joinparameter = JParameter		
	End Sub

	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If

			Return _tearOff
		End Get
	End Property

	Private _tearOff As TearOffJoinParameter = Nothing

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
			Me._clause = clause
		End Sub
	
		''' <summary>
		''' Looks up an existing condition by column name before creating one, so a column gets at
		''' most one condition under this key.
		''' </summary>
		Public ReadOnly Property Num_mcee() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey("Num_mcee") Then
					where = Me._clause.JoinConditions("Num_mcee")
				Else
					' New conditions use equality and are tagged with the table name
					' "MapaConfigEmpreendimentoEndereco"; the other arguments are fixed as shown.
					where = New Talledex.UAU.DAL.JoinCondition("Num_mcee", _MapaConfigEmpreendimentoEndereco.Parameters.Num_mcee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoEndereco")
					Me._clause.AddJoinCondition(where)
				End If					

				Return where
			End Get
		End Property

		Public ReadOnly Property NumConfigEmp_mcee() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey("NumConfigEmp_mcee") Then
					where = Me._clause.JoinConditions("NumConfigEmp_mcee")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("NumConfigEmp_mcee", _MapaConfigEmpreendimentoEndereco.Parameters.NumConfigEmp_mcee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoEndereco")
					Me._clause.AddJoinCondition(where)
				End If					

				Return where
			End Get
		End Property

		Public ReadOnly Property NumLogradouro_mcee() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey("NumLogradouro_mcee") Then
					where = Me._clause.JoinConditions("NumLogradouro_mcee")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("NumLogradouro_mcee", _MapaConfigEmpreendimentoEndereco.Parameters.NumLogradouro_mcee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoEndereco")
					Me._clause.AddJoinCondition(where)
				End If					

				Return where
			End Get
		End Property

		Public ReadOnly Property NumBairro_mcee() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey("NumBairro_mcee") Then
					where = Me._clause.JoinConditions("NumBairro_mcee")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("NumBairro_mcee", _MapaConfigEmpreendimentoEndereco.Parameters.NumBairro_mcee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoEndereco")
					Me._clause.AddJoinCondition(where)
				End If					

				Return where
			End Get
		End Property

		Public ReadOnly Property NumCidade_mcee() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey("NumCidade_mcee") Then
					where = Me._clause.JoinConditions("NumCidade_mcee")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("NumCidade_mcee", _MapaConfigEmpreendimentoEndereco.Parameters.NumCidade_mcee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoEndereco")
					Me._clause.AddJoinCondition(where)
				End If					

				Return where
			End Get
		End Property

		Public ReadOnly Property NumeroEnd_mcee() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey("NumeroEnd_mcee") Then
					where = Me._clause.JoinConditions("NumeroEnd_mcee")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("NumeroEnd_mcee", _MapaConfigEmpreendimentoEndereco.Parameters.NumeroEnd_mcee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoEndereco")
					Me._clause.AddJoinCondition(where)
				End If					

				Return where
			End Get
		End Property

		Public ReadOnly Property Complemento_mcee() As Talledex.UAU.DAL.JoinCondition
			Get
				Dim where As Talledex.UAU.DAL.JoinCondition

				If Me._clause.JoinConditions.ContainsKey("Complemento_mcee") Then
					where = Me._clause.JoinConditions("Complemento_mcee")
				Else
					where = New Talledex.UAU.DAL.JoinCondition("Complemento_mcee", _MapaConfigEmpreendimentoEndereco.Parameters.Complemento_mcee, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MapaConfigEmpreendimentoEndereco")
					Me._clause.AddJoinCondition(where)
				End If					

				Return where
			End Get
		End Property


		Private _clause as Talledex.UAU.DAL.JoinParameter
	End Class

	''' <summary>
	''' Adds or reuses a condition on the given column, optionally qualified by another join's
	''' alias, and returns it so the caller can finish it.
	''' </summary>
	Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause , ByVal ColumnParameter As UAUADODB.Parameter , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition 
		
		Dim ColumnName As String
		
		' Without a source clause, the key is the bare column name; for example "@NumCidade_mcee"
		' becomes "NumCidade_mcee", the same key the tear-offs use.
		If FromJoinClause Is Nothing Then
			ColumnName = ColumnParameter.Name.Replace("@",vbNullString)
		Else
			' With a source clause, the name is qualified by that join's alias; alias "E" and
			' "@NumBairro_mcee" give "[E].[NumBairro_mcee]", a different dictionary key from the
			' bare name.
			ColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@",vbNullString) & "]"
		End If

		Dim where As Talledex.UAU.DAL.JoinCondition

		' Reuse keeps one condition per key; an existing entry is returned unchanged, even when a
		' different Operand was passed this time.
		If Me._joinparameter.JoinConditions.ContainsKey(ColumnName) Then
			where = Me._joinparameter.JoinConditions(ColumnName)
		Else
			where = New Talledex.UAU.DAL.JoinCondition(ColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(where)
		End If

		Return where

	End Function

	''' <summary>
	''' Both result-column methods only delegate to the wrapped JoinParameter.
	''' </summary>
	Public Sub AddResultColumn(ByVal ColumnName As String)
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' This empties every condition on the shared JoinParameter. The _J caches in this clause
	''' are set back to Nothing as well.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._Num_mcee_J = Nothing
		Me._NumConfigEmp_mcee_J = Nothing
		Me._NumLogradouro_mcee_J = Nothing
		Me._NumBairro_mcee_J = Nothing
		Me._NumCidade_mcee_J = Nothing
		Me._NumeroEnd_mcee_J = Nothing
		Me._Complemento_mcee_J = Nothing
	End Sub

	''' <summary>
	''' Caches per JoinClause instance; the condition itself is stored in the shared JoinParameter,
	''' so a fresh JoinClause still finds it through the tear-off lookup.
	''' </summary>
	Public ReadOnly Property Num_mcee() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _Num_mcee_J Is Nothing Then
				_Num_mcee_J = TearOff.Num_mcee
			End If
			Return _Num_mcee_J
		End Get
	End Property

	Public ReadOnly Property NumConfigEmp_mcee() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _NumConfigEmp_mcee_J Is Nothing Then
				_NumConfigEmp_mcee_J = TearOff.NumConfigEmp_mcee
			End If
			Return _NumConfigEmp_mcee_J
		End Get
	End Property

	Public ReadOnly Property NumLogradouro_mcee() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _NumLogradouro_mcee_J Is Nothing Then
				_NumLogradouro_mcee_J = TearOff.NumLogradouro_mcee
			End If
			Return _NumLogradouro_mcee_J
		End Get
	End Property

	Public ReadOnly Property NumBairro_mcee() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _NumBairro_mcee_J Is Nothing Then
				_NumBairro_mcee_J = TearOff.NumBairro_mcee
			End If
			Return _NumBairro_mcee_J
		End Get
	End Property

	Public ReadOnly Property NumCidade_mcee() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _NumCidade_mcee_J Is Nothing Then
				_NumCidade_mcee_J = TearOff.NumCidade_mcee
			End If
			Return _NumCidade_mcee_J
		End Get
	End Property

	Public ReadOnly Property NumeroEnd_mcee() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _NumeroEnd_mcee_J Is Nothing Then
				_NumeroEnd_mcee_J = TearOff.NumeroEnd_mcee
			End If
			Return _NumeroEnd_mcee_J
		End Get
	End Property

	Public ReadOnly Property Complemento_mcee() As Talledex.UAU.DAL.JoinCondition 
		Get
			If _Complemento_mcee_J Is Nothing Then
				_Complemento_mcee_J = TearOff.Complemento_mcee
			End If
			Return _Complemento_mcee_J
		End Get
	End Property


	Private _Num_mcee_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _NumConfigEmp_mcee_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _NumLogradouro_mcee_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _NumBairro_mcee_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _NumCidade_mcee_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _NumeroEnd_mcee_J As Talledex.UAU.DAL.JoinCondition = Nothing
	Private _Complemento_mcee_J As Talledex.UAU.DAL.JoinCondition = Nothing

	Private _joinparameter As Talledex.UAU.DAL.JoinParameter

End Class

''' <summary>
''' Join list with a typed indexer that wraps each stored join in a JoinClause.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
   Public Class JoinsProxy
       Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

       Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
           Get
               If MyBase.Contains(JoinedAlias) Then
                   ' A new JoinClause is built on every index access, so its cached properties
                   ' start empty each time, while the conditions persist in the underlying
                   ' JoinParameter.
                   Return New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   ' An alias that is not in the list yields Nothing, so callers must check before
                   ' using the result.
                   Return Nothing
               End If
           End Get
       End Property
   End Class

''' <summary>
''' Defines each column's parameter name, SQL type and size; the names with "@" are used by the
''' command builders and the clause classes alike.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public class Parameters 
	
	Public Shared ReadOnly Property Num_mcee() As UAUADODB.Parameter
		Get
			' Calls CriaADODBAParameter on every access instead of caching a result; size 0 is
			' passed for the numeric columns.
			Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_mcee", System.Data.SqlDbType.BigInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumConfigEmp_mcee() As UAUADODB.Parameter
		Get
			Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumConfigEmp_mcee", System.Data.SqlDbType.BigInt, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumLogradouro_mcee() As UAUADODB.Parameter
		Get
			Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumLogradouro_mcee", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumBairro_mcee() As UAUADODB.Parameter
		Get
			Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumBairro_mcee", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumCidade_mcee() As UAUADODB.Parameter
		Get
			Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCidade_mcee", System.Data.SqlDbType.Int, 0)
		End Get
	End Property

	Public Shared ReadOnly Property NumeroEnd_mcee() As UAUADODB.Parameter
		Get
			' Width 20 for this VarChar column and width 80 for Complemento_mcee below; keep these
			' in line with the table's columns when either changes.
			Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumeroEnd_mcee", System.Data.SqlDbType.VarChar, 20)
		End Get
	End Property

	Public Shared ReadOnly Property Complemento_mcee() As UAUADODB.Parameter
		Get
			Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Complemento_mcee", System.Data.SqlDbType.VarChar, 80)
		End Get
	End Property

End Class

End Class
