' Maps the insumossgq table onto a row-set entity built on SqlClientEntity. Typed properties read
' and write the current row's columns, and LoadAll and LoadByPrimaryKey fill the rows from SQL
' text. The Get*Command overrides build the ADO commands that the base class runs to insert,
' update and delete. The nested Parameters class creates the typed parameter for each column, and
' the where, aggregate and join helpers reuse those parameters to register conditions on the base
' Query object. The insumossgqInfo-based methods validate the key, then copy values between a
' detached info object and the current row, carrying null columns across in both directions.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL

''' <summary>
''' Declared MustInherit, so callers use it through a derived class. The QuerySource set in the
''' constructor is the table name that every SQL string below is built from.
''' </summary>
Public MustInherit Class _insumossgq
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource must be set before any load or command is built. LoadAll, LoadByPrimaryKey
		' and the three Get*Command methods all splice it into their SQL text; the commands and
		' LoadByPrimaryKey wrap it in square brackets, and LoadAll does not.
		Me.QuerySource = "insumossgq"
	End Sub

	''' <summary>
	''' Adds a blank row through the base class. The info-based overload further down calls the same
	''' base method, but only after deciding that no loaded row already has the key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub


	Public Function LoadAll() As Boolean

		
		' Selects every column of every row with no parameters and no filter, and returns
		' LoadFromSql's Boolean unchanged.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)

	End Function


	''' <summary>
	''' Sends the key as a parameter, not as SQL text. For key "A1" the dictionary holds one entry,
	''' the CodInsumo_ins parameter mapped to "A1". The final text is the declaration text, then
	''' SELECT * FROM [insumossgq] WHERE, then the condition returned by GetWherePrimaryKey.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal codInsumo_ins As String) As Boolean

		Dim parameters As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""

		parameters.Add(_insumossgq.Parameters.CodInsumo_ins, codInsumo_ins)

		' The text built from the parameter list goes ahead of the SELECT. The same dictionary is
		' later passed to LoadFromSql, so both see the one key value.
		Dim sqlSelect As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		sqlSelect += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		' The WHERE keyword was appended together with the still-empty wherePrimaryKey, so the key
		' condition is joined in only at the LoadFromSql call. It has to stay after sqlSelect, or
		' the condition would precede the SELECT.
		wherePrimaryKey = MyBase.GetWherePrimaryKey
		Return MyBase.LoadFromSql(sqlSelect + wherePrimaryKey, parameters)

	End Function
	Public Function ColumnNamesCOM() As insumossgqColumnNames
		' A Static local in an instance method is kept per entity instance. Each entity therefore
		' creates one insumossgqColumnNames on its first call, and both branches return that same
		' object.
		Static iu_ambiente_temp As insumossgqColumnNames
		If (iu_ambiente_temp Is Nothing) Then
			iu_ambiente_temp = New insumossgqColumnNames
			Return iu_ambiente_temp
		Else
			Return iu_ambiente_temp
		End If
	End Function

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property CodInsumo_ins() As String
		Get
			' Reads the named column on the current row through the base GetString. The s_
			' properties further down are the null-aware string views of these same columns.
			Return MyBase.GetString(ColumnNames.CodInsumo_ins)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.CodInsumo_ins, Value)
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property Crite_ins() As String
		Get
			Return MyBase.GetString(ColumnNames.Crite_ins)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.Crite_ins, Value)
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property Especi_ins() As String
		Get
			Return MyBase.GetString(ColumnNames.Especi_ins)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.Especi_ins, Value)
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property Iden_ins() As String
		Get
			Return MyBase.GetString(ColumnNames.Iden_ins)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.Iden_ins, Value)
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property Orienta_ins() As String
		Get
			Return MyBase.GetString(ColumnNames.Orienta_ins)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.Orienta_ins, Value)
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property Obs_ins() As String
		Get
			Return MyBase.GetString(ColumnNames.Obs_ins)
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(ColumnNames.Obs_ins, Value)
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property Verifi_ins() As Byte
		Get
			' Verifi_ins is held as a Byte, matching the TinyInt type its parameter declares.
			Return MyBase.GetByte(ColumnNames.Verifi_ins)
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(ColumnNames.Verifi_ins, Value)
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property Controlar_ins() As Boolean
		Get
			' Controlar_ins is held as a Boolean, matching the Bit type its parameter declares.
			Return MyBase.GetBoolean(ColumnNames.Controlar_ins)
		End Get
		Set(ByVal Value As Boolean)
			MyBase.SetBoolean(ColumnNames.Controlar_ins, Value)
		End Set
	End Property


	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property s_CodInsumo_ins() As String
		Get
			' A null column reads as String.Empty rather than Nothing. Through these s_
			' properties, callers cannot tell a null column from a stored empty string.
			If Me.IsColumnNull(ColumnNames.CodInsumo_ins) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.CodInsumo_ins)
			End If
		End Get
		Set(ByVal Value As String)
			' In VB, comparing Nothing with String.Empty using = gives True, so both Nothing and
			' "" set the column to null. Any other text goes through SetStringAsString and then
			' the typed property, which writes with SetString.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodInsumo_ins)
			Else
				Me.CodInsumo_ins = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property s_Crite_ins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Crite_ins) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Crite_ins)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Crite_ins)
			Else
				Me.Crite_ins = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property s_Especi_ins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Especi_ins) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Especi_ins)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Especi_ins)
			Else
				Me.Especi_ins = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property s_Iden_ins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Iden_ins) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Iden_ins)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Iden_ins)
			Else
				Me.Iden_ins = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property s_Orienta_ins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Orienta_ins) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Orienta_ins)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Orienta_ins)
			Else
				Me.Orienta_ins = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property s_Obs_ins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Obs_ins) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(ColumnNames.Obs_ins)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Obs_ins)
			Else
				Me.Obs_ins = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property s_Verifi_ins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Verifi_ins) Then
				Return String.Empty
			Else
				' The byte is turned into text by the base GetByteAsString, and only when the
				' column holds a value.
				Return MyBase.GetByteAsString(ColumnNames.Verifi_ins)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Verifi_ins)
			Else
				' Non-empty text is converted by SetByteAsString and stored through the typed
				' Verifi_ins setter, so the round trip is text to byte to column.
				Me.Verifi_ins = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	' Método responsável por trazer/atribuir o valor associado à coluna do banco de dados para a propriedade que o representa.

	Public Overridable Property s_Controlar_ins() As String
		Get
			If Me.IsColumnNull(ColumnNames.Controlar_ins) Then
				Return String.Empty
			Else
				' The Boolean is turned into text by GetBooleanAsString. An empty string from this
				' getter always means the column is null.
				Return MyBase.GetBooleanAsString(ColumnNames.Controlar_ins)
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.Controlar_ins)
			Else
				' Non-empty text is converted by SetBooleanAsString and written through the typed
				' Controlar_ins setter; "" or Nothing sets the column to null instead.
				Me.Controlar_ins = MyBase.SetBooleanAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created on the first access of Where and reused after that, so every filter set through it
	''' lands on this entity's Query.
	''' </summary>
	Private _whereClause As WhereClause = Nothing

	Public ReadOnly Property Where() As WhereClause
		Get
			If Me._whereClause Is Nothing Then
				' The clause receives this entity, so the parameters it creates register on
				' Me.Query under Me.QuerySource.
				Me._whereClause = New WhereClause(Me)
			End If

			Return Me._whereClause
		End Get
	End Property

	''' <summary>
	''' Created on the first access of Aggregate and reused, so every aggregate added through it
	''' goes to this entity's Query.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If Me._aggregateClause Is Nothing Then
				Me._aggregateClause = New AggregateClause(Me)
			End If

			Return Me._aggregateClause
		End Get
	End Property

	''' <summary>
	''' The column list and the ? placeholders both come from the parameters that CreateParameters
	''' appended, in that order. The Nth column name therefore pairs with the Nth ? and the Nth
	''' parameter. With the eight parameters the column list runs
	''' [CodInsumo_ins],[Crite_ins],...,[Controlar_ins] and the values list is eight ? separated by
	''' commas.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strInsertSQL As StringBuilder = New StringBuilder
		Dim strParamsSQL As StringBuilder = New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each parameter As UAUADODB.Parameter In cmd.Parameters
			strInsertSQL.Append("[")
			' The column name is the parameter name with every @ removed; @Obs_ins becomes
			' Obs_ins. This is why each parameter name has to match its ColumnNames constant.
			strInsertSQL.Append(parameter.Name.Replace("@", ""))
			strInsertSQL.Append("],")
			strParamsSQL.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma that each loop pass left. With no
		' parameters, Length - 1 would be -1 and ToString would throw; CreateParameters always
		' appends eight, so the lists are never empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsertSQL.ToString(0, strInsertSQL.Length - 1), strParamsSQL.ToString(0, strParamsSQL.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' The update text comes from the base GetSQLUpdate. It receives the same eight parameters, in
	''' the same order, that the insert command uses.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the key parameter is appended, so the delete command carries a single value. The row it
	''' removes is chosen by the condition from GetWherePrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim str As StringBuilder = New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_insumossgq.Parameters.CodInsumo_ins)
		' Assigning CommandText replaces any earlier text. The declaration text is therefore set
		' first, and the DELETE statement is appended to it with +=.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)



		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey

		Return cmd

	End Function

	''' <summary>
	''' Appends one freshly built parameter per column, key first. This order fixes the column order
	''' of the INSERT and the parameter order handed to GetSQLUpdate. Adding a column needs three
	''' things: a Parameters property, a ColumnNames constant with the same name, and an append
	''' here.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_insumossgq.Parameters.CodInsumo_ins)

		cmd.Parameters.Append(_insumossgq.Parameters.Crite_ins)

		cmd.Parameters.Append(_insumossgq.Parameters.Especi_ins)

		cmd.Parameters.Append(_insumossgq.Parameters.Iden_ins)

		cmd.Parameters.Append(_insumossgq.Parameters.Orienta_ins)

		cmd.Parameters.Append(_insumossgq.Parameters.Obs_ins)

		cmd.Parameters.Append(_insumossgq.Parameters.Verifi_ins)

		cmd.Parameters.Append(_insumossgq.Parameters.Controlar_ins)

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Names the key column for the base class as a one-element array. It matches the single
		' parameter that LoadByPrimaryKey and the delete command send.
		Return New String() {"CodInsumo_ins"}
	End Function

	''' <summary>
	''' Positions the cursor by zero-based index by rewinding and stepping forward. For example,
	''' Index 3 with 10 rows gives Rewind and then 3 MoveNext calls, so the cursor is on the
	''' fourth row. Index 0 or a negative index stays on the first row. Index &gt;= RowCount
	''' steps RowCount - 1 times, which moves to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Int32)
               If Index >= MyBase.RowCount Then
                   MyBase.Rewind()
                   Dim i As Integer
                   ' The bound RowCount - 2 yields RowCount - 1 moves. With RowCount 0 and Index 0
                   ' this branch is taken, and the loop body never runs.
                   For i = 0 To (MyBase.RowCount - 2)
                       MyBase.MoveNext()
                   Next
               ElseIf Index <= 0 Then
                   MyBase.Rewind()
               Else
                   MyBase.Rewind()
                   Dim i As Integer
                   ' Index - 1 as the upper bound gives exactly Index moves from the first row.
                   ' For Index 1, one MoveNext lands on the second row.
                   For i = 0 To (Index - 1)
                       MyBase.MoveNext()
                   Next
               End If
	End Sub

	Private _joins As JoinsProxy = Nothing

	Public ReadOnly Property Joins() As JoinsProxy
		Get
               ' Created once per entity and handed to Query.SetJoins at that moment. Joins added
               ' to the same proxy later reach the query without another SetJoins call.
               If _joins Is Nothing Then
                   _joins = New JoinsProxy()
                   MyBase.Query.SetJoins(_joins)
               End If

               Return _joins
           End Get
	End Property 

#Region "Métodos Gerados"


       ''' <summary>
       ''' Insert, Alter and the info-based AddNew all validate through this method. Throw with no
       ''' argument rethrows the same exception with its stack, so callers see the
       ''' ExceptionValoresInvalidos from ValidaDadosNotNull unchanged.
       ''' </summary>
       Private Sub ValidaDados(ByVal objinsumossgqInfo As insumossgqInfo)

           Try
               ValidaDadosNotNull(objinsumossgqInfo)

           Catch ex As Exception
               Throw


           End Try
       End Sub

       Private Sub ValidaDELETE(ByVal codInsumo_ins As String)

       End Sub


       ''' <summary>
       ''' Gathers the names of required members that are Nothing into a comma-terminated list and
       ''' throws once for all of them. Only CodInsumo_ins is checked: a Nothing key produces
       ''' "CodInsumo_ins," as the second argument. An empty-string key passes, because the test is
       ''' only for Nothing.
       ''' </summary>
       Private Sub ValidaDadosNotNull(ByVal objinsumossgqInfo As insumossgqInfo)

           Dim strNotNull As String = ""

           Try
               If objinsumossgqInfo.CodInsumo_ins Is Nothing Then
                   strNotNull += "CodInsumo_ins,"
               End If

               If strNotNull <> "" Then
                   ' The first argument is an empty string, and the list of failing member names
                   ' travels in the second.
                   Throw New ExceptionValoresInvalidos("", strNotNull)
               End If
           Catch ex As Exception
               Throw

           End Try

       End Sub

	''' <summary>
	''' Validation runs first, so a Nothing key throws before any row is added or changed. After
	''' that, the key, each nullable column and Controlar_ins are copied from the info into the row
	''' chosen below.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objinsumossgqInfo As insumossgqInfo)
		Try
			ValidaDados(objinsumossgqInfo)

               ' With RowCount 0 the lookup is skipped and a new row is always added. Otherwise
               ' FindByPrimaryKey decides: a non-EOF result means the assignments below overwrite
               ' the row the view is on, instead of adding a second row with the same key.
               If MyBase.RowCount <> 0 Then
                   Me.FindByPrimaryKey(objinsumossgqInfo)

                   If Me.DefaultView.EOF Then
                       MyBase.AddNew()
                   End If

               Else
                   MyBase.AddNew()
               End If
               ' The key is copied without a null check, since ValidaDados has already rejected a
               ' Nothing key.
               Me.CodInsumo_ins = objinsumossgqInfo.CodInsumo_ins

               ' A null in the info is made null here too, so a reused row cannot keep an old
               ' value. Controlar_ins has no such branch and is copied as is.
               If objinsumossgqInfo.IsColumnNull(objinsumossgqInfo.ColumnNames().Crite_ins) Then
                   Me.SetColumnNull(objinsumossgqInfo.ColumnNames().Crite_ins)
               Else
                   Me.Crite_ins = objinsumossgqInfo.Crite_ins
               End If
               If objinsumossgqInfo.IsColumnNull(objinsumossgqInfo.ColumnNames().Especi_ins) Then
                   Me.SetColumnNull(objinsumossgqInfo.ColumnNames().Especi_ins)
               Else
                   Me.Especi_ins = objinsumossgqInfo.Especi_ins
               End If
               If objinsumossgqInfo.IsColumnNull(objinsumossgqInfo.ColumnNames().Iden_ins) Then
                   Me.SetColumnNull(objinsumossgqInfo.ColumnNames().Iden_ins)
               Else
                   Me.Iden_ins = objinsumossgqInfo.Iden_ins
               End If
               If objinsumossgqInfo.IsColumnNull(objinsumossgqInfo.ColumnNames().Orienta_ins) Then
                   Me.SetColumnNull(objinsumossgqInfo.ColumnNames().Orienta_ins)
               Else
                   Me.Orienta_ins = objinsumossgqInfo.Orienta_ins
               End If
               If objinsumossgqInfo.IsColumnNull(objinsumossgqInfo.ColumnNames().Obs_ins) Then
                   Me.SetColumnNull(objinsumossgqInfo.ColumnNames().Obs_ins)
               Else
                   Me.Obs_ins = objinsumossgqInfo.Obs_ins
               End If
               If objinsumossgqInfo.IsColumnNull(objinsumossgqInfo.ColumnNames().Verifi_ins) Then
                   Me.SetColumnNull(objinsumossgqInfo.ColumnNames().Verifi_ins)
               Else
                   Me.Verifi_ins = objinsumossgqInfo.Verifi_ins
               End If
               Me.Controlar_ins = objinsumossgqInfo.Controlar_ins

		Catch ex As Exception
			Throw
           End Try
	End Sub


	Public Sub Insert(ByVal objinsumossgqInfo As insumossgqInfo)
		Try
			' Validation runs before the base Insert, so an info without a key never reaches
			' MyBase.Insert.
			ValidaDados(objinsumossgqInfo)
			MyBase.Insert(objinsumossgqInfo)
		Catch ex As Exception
			Throw
           End Try
       End Sub

	Public Sub Alter(ByVal objinsumossgqInfo As insumossgqInfo)
		Try
			' Validation runs before the base Alter, with the same key rule as Insert.
			ValidaDados(objinsumossgqInfo)
			MyBase.Alter(objinsumossgqInfo)
		Catch ex As Exception
			Throw
           End Try
       End Sub

	''' <summary>
	''' Wraps the key in a new info that holds only CodInsumo_ins and hands it to the info overload,
	''' so both delete paths run the same steps.
	''' </summary>
	Public Sub Delete(ByVal codInsumo_ins As String)
		Try
			ValidaDELETE(codInsumo_ins)


			Dim objinsumossgqInfo As insumossgqInfo = New insumossgqInfo
			objinsumossgqInfo.CodInsumo_ins = codInsumo_ins
			Me.Delete(objinsumossgqInfo)

		Catch ex As Exception
			Throw
           End Try
	End Sub

	Public Sub Delete(ByVal objinsumossgqInfo As insumossgqInfo)
		Dim _insumossgq As New insumossgq
		Try
               ValidaDELETE(objinsumossgqInfo.CodInsumo_ins)
               ' The base Delete runs first. The block below then also removes the matching row
               ' from the loaded rows, so the in-memory set no longer shows the deleted key.
               MyBase.Delete(objinsumossgqInfo)
               ' With no rows loaded there is nothing in memory to remove, so the save, lookup and
               ' restore are all skipped.
               If MyBase.RowCount <> 0 Then


                   ' The lookup below is judged by DefaultView.EOF, so it moves the view. The
                   ' current position and filter are saved first and restored after the removal.
                   ' If a call between them throws, the Catch rethrows without restoring.
                   Me.ArmazenarPosicaoEFiltro()
                   Dim objinsumossgqInfoFIND As insumossgqInfo
                   objinsumossgqInfoFIND = New insumossgqInfo
                   ' The lookup uses a fresh info that holds only the key, so no other column of
                   ' the caller's info takes part in it.
                   objinsumossgqInfoFIND.CodInsumo_ins = objinsumossgqInfo.CodInsumo_ins

                   MyBase.FindByPrimaryKey(objinsumossgqInfoFIND)
                   If Not Me.DefaultView.EOF Then
                       ' Delete and AcceptChanges both use adAffectCurrent, so only the found row
                       ' is removed and accepted in the view. An EOF result means the key was not
                       ' among the loaded rows, and nothing is removed.
                       Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                       Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                   End If
                   Me.RestaurarPosicaoFiltro()

               End If
		Catch ex As Exception
			Throw
           End Try
       End Sub
       'getinfo
       Public Function GetInfoData() As insumossgqInfo
           Dim objinsumossgqInfo As New insumossgqInfo
           ' The info is filled only when the cursor is at neither EOF nor BOF, that is, on a
           ' current row. Otherwise a blank insumossgqInfo is returned, not Nothing.
           If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
               ' The key and Controlar_ins are copied without a null check. Each other column is
               ' copied only when it holds a value, so a null column leaves the info member as
               ' insumossgqInfo's constructor set it.
               objinsumossgqInfo.CodInsumo_ins = Me.CodInsumo_ins()
               If Not Me.IsColumnNull(ColumnNames.Crite_ins) Then
                   objinsumossgqInfo.Crite_ins = Me.Crite_ins()
               End If
               If Not Me.IsColumnNull(ColumnNames.Especi_ins) Then
                   objinsumossgqInfo.Especi_ins = Me.Especi_ins()
               End If
               If Not Me.IsColumnNull(ColumnNames.Iden_ins) Then
                   objinsumossgqInfo.Iden_ins = Me.Iden_ins()
               End If
               If Not Me.IsColumnNull(ColumnNames.Orienta_ins) Then
                   objinsumossgqInfo.Orienta_ins = Me.Orienta_ins()
               End If
               If Not Me.IsColumnNull(ColumnNames.Obs_ins) Then
                   objinsumossgqInfo.Obs_ins = Me.Obs_ins()
               End If
               If Not Me.IsColumnNull(ColumnNames.Verifi_ins) Then
                   objinsumossgqInfo.Verifi_ins = Me.Verifi_ins()
               End If
               objinsumossgqInfo.Controlar_ins = Me.Controlar_ins()
           End If
           Return objinsumossgqInfo
       End Function

#End Region

#Region "Parameters"
   ''' <summary>
   ''' Each property call builds a new parameter from a name, an SQL type and a size, so commands
   ''' and filters never share a parameter instance. String columns pass their maximum length, from
   ''' 10 for the key up to 1000 for Especi_ins; the TinyInt and Bit columns pass 0.
   ''' </summary>
   <ComVisible(False)>
	Public class Parameters
		Public Shared ReadOnly Property CodInsumo_ins As UAUADODB.Parameter
			Get
				' The key holds at most 10 characters. LoadByPrimaryKey, the delete command, the
				' key filters and the key join condition all take their key parameter from this
				' definition.
				Return UAUADODBUtil.CriaADODBAParameter("@CodInsumo_ins", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Crite_ins As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Crite_ins", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Especi_ins As UAUADODB.Parameter
			Get
				' Especi_ins is the widest column, at 1000 characters; the other text columns
				' besides the key allow 255.
				Return UAUADODBUtil.CriaADODBAParameter("@Especi_ins", SqlDbType.VarChar, 1000)
			End Get
		End Property

		Public Shared ReadOnly Property Iden_ins As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Iden_ins", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Orienta_ins As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Orienta_ins", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Obs_ins As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Obs_ins", SqlDbType.VarChar, 255)
			End Get
		End Property

		Public Shared ReadOnly Property Verifi_ins As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Verifi_ins", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Controlar_ins As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Controlar_ins", SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"

	''' <summary>
	''' Exposes the same names as the ColumnNames constants, but as instance properties of a
	''' ComClass. ColumnNames is marked ComVisible(False), and constants are not reachable through
	''' COM; ColumnNamesCOM hands out the instance.
	''' </summary>
	<ComClass()>
	Public class insumossgqColumnNames

		Public ReadOnly Property CodInsumo_ins() As String
			Get
				Return ColumnNames.CodInsumo_ins
			End Get
		End Property

		Public ReadOnly Property Crite_ins() As String
			Get
				Return ColumnNames.Crite_ins
			End Get
		End Property

		Public ReadOnly Property Especi_ins() As String
			Get
				Return ColumnNames.Especi_ins
			End Get
		End Property

		Public ReadOnly Property Iden_ins() As String
			Get
				Return ColumnNames.Iden_ins
			End Get
		End Property

		Public ReadOnly Property Orienta_ins() As String
			Get
				Return ColumnNames.Orienta_ins
			End Get
		End Property

		Public ReadOnly Property Obs_ins() As String
			Get
				Return ColumnNames.Obs_ins
			End Get
		End Property

		Public ReadOnly Property Verifi_ins() As String
			Get
				Return ColumnNames.Verifi_ins
			End Get
		End Property

		Public ReadOnly Property Controlar_ins() As String
			Get
				Return ColumnNames.Controlar_ins
			End Get
		End Property

	End Class

	''' <summary>
	''' The column names as stored in the table. Each must equal the matching parameter name without
	''' its @, because GetInsertCommand takes column names from the parameters while the accessors
	''' and filters use these constants.
	''' </summary>
	<ComVisible(False)> public class ColumnNames
		Public Const CodInsumo_ins As String = "CodInsumo_ins"
		Public Const Crite_ins As String = "Crite_ins"
		Public Const Especi_ins As String = "Especi_ins"
		Public Const Iden_ins As String = "Iden_ins"
		Public Const Orienta_ins As String = "Orienta_ins"
		Public Const Obs_ins As String = "Obs_ins"
		Public Const Verifi_ins As String = "Verifi_ins"
		Public Const Controlar_ins As String = "Controlar_ins"

	End Class
#End Region	

#Region "Properties" 
	Private Class MyFields
           Public Property CodInsumo_ins As UAUADODB.Field
           Public Property Crite_ins As UAUADODB.Field
           Public Property Especi_ins As UAUADODB.Field
           Public Property Iden_ins As UAUADODB.Field
           Public Property Orienta_ins As UAUADODB.Field
           Public Property Obs_ins As UAUADODB.Field
           Public Property Verifi_ins As UAUADODB.Field
           Public Property Controlar_ins As UAUADODB.Field
       End Class
       Private fields As MyFields = New MyFields()
#End Region	

#Region "WhereClause"
   <ComVisible(False)>
	Public class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
			
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				' One TearOffWhereParameter is kept per clause, created on first use, and it
				' shares the clause's entity.
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)>
			Public class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			

				Public ReadOnly Property CodInsumo_ins() As WhereParameter
					Get
						' Each access builds a WhereParameter with the Equal operand and adds it
						' to the query under QuerySource before returning it, so the returned
						' object is already registered.
						Dim where As WhereParameter = New WhereParameter(ColumnNames.CodInsumo_ins, Parameters.CodInsumo_ins, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Crite_ins() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Crite_ins, Parameters.Crite_ins, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Especi_ins() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Especi_ins, Parameters.Especi_ins, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Iden_ins() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Iden_ins, Parameters.Iden_ins, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Orienta_ins() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Orienta_ins, Parameters.Orienta_ins, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obs_ins() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Obs_ins, Parameters.Obs_ins, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Verifi_ins() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Verifi_ins, Parameters.Verifi_ins, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Controlar_ins() As WhereParameter
					Get
						Dim where As WhereParameter = New WhereParameter(ColumnNames.Controlar_ins, Parameters.Controlar_ins, WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class

           ''' <summary>
           ''' Cached per clause until WhereClauseReset clears it. The next read after a reset
           ''' registers a new parameter.
           ''' </summary>
           Private _CodInsumo_ins_W As WhereParameter = Nothing
           Public ReadOnly Property CodInsumo_ins() As WhereParameter
               Get
                   If _CodInsumo_ins_W Is Nothing Then
                       _CodInsumo_ins_W = TearOff.CodInsumo_ins
                   End If
                   Return _CodInsumo_ins_W
               End Get
           End Property
           Private _Crite_ins_W As WhereParameter = Nothing
           Public ReadOnly Property Crite_ins() As WhereParameter
               Get
                   If _Crite_ins_W Is Nothing Then
                       _Crite_ins_W = TearOff.Crite_ins
                   End If
                   Return _Crite_ins_W
               End Get
           End Property
           Private _Especi_ins_W As WhereParameter = Nothing
           Public ReadOnly Property Especi_ins() As WhereParameter
               Get
                   If _Especi_ins_W Is Nothing Then
                       _Especi_ins_W = TearOff.Especi_ins
                   End If
                   Return _Especi_ins_W
               End Get
           End Property
           Private _Iden_ins_W As WhereParameter = Nothing
           Public ReadOnly Property Iden_ins() As WhereParameter
               Get
                   If _Iden_ins_W Is Nothing Then
                       _Iden_ins_W = TearOff.Iden_ins
                   End If
                   Return _Iden_ins_W
               End Get
           End Property
           Private _Orienta_ins_W As WhereParameter = Nothing
           Public ReadOnly Property Orienta_ins() As WhereParameter
               Get
                   If _Orienta_ins_W Is Nothing Then
                       _Orienta_ins_W = TearOff.Orienta_ins
                   End If
                   Return _Orienta_ins_W
               End Get
           End Property
           Private _Obs_ins_W As WhereParameter = Nothing
           Public ReadOnly Property Obs_ins() As WhereParameter
               Get
                   If _Obs_ins_W Is Nothing Then
                       _Obs_ins_W = TearOff.Obs_ins
                   End If
                   Return _Obs_ins_W
               End Get
           End Property
           Private _Verifi_ins_W As WhereParameter = Nothing
           Public ReadOnly Property Verifi_ins() As WhereParameter
               Get
                   If _Verifi_ins_W Is Nothing Then
                       _Verifi_ins_W = TearOff.Verifi_ins
                   End If
                   Return _Verifi_ins_W
               End Get
           End Property
           Private _Controlar_ins_W As WhereParameter = Nothing
           Public ReadOnly Property Controlar_ins() As WhereParameter
               Get
                   If _Controlar_ins_W Is Nothing Then
                       _Controlar_ins_W = TearOff.Controlar_ins
                   End If
                   Return _Controlar_ins_W
               End Get
           End Property

           ''' <summary>
           ''' Clears every cached parameter and flushes the query's where list together. Doing only
           ''' one would leave cached objects that are no longer in the query, or query conditions
           ''' that the properties can no longer reach.
           ''' </summary>
           Public Sub WhereClauseReset()

               _CodInsumo_ins_W = Nothing
               _Crite_ins_W = Nothing
               _Especi_ins_W = Nothing
               _Iden_ins_W = Nothing
               _Orienta_ins_W = Nothing
               _Obs_ins_W = Nothing
               _Verifi_ins_W = Nothing
               _Controlar_ins_W = Nothing
               Me._entity.Query.FlushWhereParameters()

           End Sub

   	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter
   End Class

   <ComVisible(False)>
	Public class AggregateClause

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

		<ComVisible(False)>
			Public class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
			

				Public ReadOnly Property CodInsumo_ins() As AggregateParameter
					Get
						' Unlike the where version, there is no operand argument, and registration
						' goes to AddAggregateParameter without the QuerySource.
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodInsumo_ins, Parameters.CodInsumo_ins)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Crite_ins() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Crite_ins, Parameters.Crite_ins)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Especi_ins() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Especi_ins, Parameters.Especi_ins)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Iden_ins() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Iden_ins, Parameters.Iden_ins)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Orienta_ins() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Orienta_ins, Parameters.Orienta_ins)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Obs_ins() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obs_ins, Parameters.Obs_ins)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Verifi_ins() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Verifi_ins, Parameters.Verifi_ins)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Controlar_ins() As AggregateParameter
					Get
						Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Controlar_ins, Parameters.Controlar_ins)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


				Private _clause as AggregateClause
			End Class

           ''' <summary>
           ''' Holds the first aggregate parameter made for the column, so repeated reads reuse one
           ''' registered aggregate.
           ''' </summary>
           Private _CodInsumo_ins_W As AggregateParameter = Nothing
           Public ReadOnly Property CodInsumo_ins() As AggregateParameter
               Get
                   If _CodInsumo_ins_W Is Nothing Then
                       _CodInsumo_ins_W = TearOff.CodInsumo_ins
                   End If
                   Return _CodInsumo_ins_W
               End Get
           End Property
           Private _Crite_ins_W As AggregateParameter = Nothing
           Public ReadOnly Property Crite_ins() As AggregateParameter
               Get
                   If _Crite_ins_W Is Nothing Then
                       _Crite_ins_W = TearOff.Crite_ins
                   End If
                   Return _Crite_ins_W
               End Get
           End Property
           Private _Especi_ins_W As AggregateParameter = Nothing
           Public ReadOnly Property Especi_ins() As AggregateParameter
               Get
                   If _Especi_ins_W Is Nothing Then
                       _Especi_ins_W = TearOff.Especi_ins
                   End If
                   Return _Especi_ins_W
               End Get
           End Property
           Private _Iden_ins_W As AggregateParameter = Nothing
           Public ReadOnly Property Iden_ins() As AggregateParameter
               Get
                   If _Iden_ins_W Is Nothing Then
                       _Iden_ins_W = TearOff.Iden_ins
                   End If
                   Return _Iden_ins_W
               End Get
           End Property
           Private _Orienta_ins_W As AggregateParameter = Nothing
           Public ReadOnly Property Orienta_ins() As AggregateParameter
               Get
                   If _Orienta_ins_W Is Nothing Then
                       _Orienta_ins_W = TearOff.Orienta_ins
                   End If
                   Return _Orienta_ins_W
               End Get
           End Property
           Private _Obs_ins_W As AggregateParameter = Nothing
           Public ReadOnly Property Obs_ins() As AggregateParameter
               Get
                   If _Obs_ins_W Is Nothing Then
                       _Obs_ins_W = TearOff.Obs_ins
                   End If
                   Return _Obs_ins_W
               End Get
           End Property
           Private _Verifi_ins_W As AggregateParameter = Nothing
           Public ReadOnly Property Verifi_ins() As AggregateParameter
               Get
                   If _Verifi_ins_W Is Nothing Then
                       _Verifi_ins_W = TearOff.Verifi_ins
                   End If
                   Return _Verifi_ins_W
               End Get
           End Property
           Private _Controlar_ins_W As AggregateParameter = Nothing
           Public ReadOnly Property Controlar_ins() As AggregateParameter
               Get
                   If _Controlar_ins_W Is Nothing Then
                       _Controlar_ins_W = TearOff.Controlar_ins
                   End If
                   Return _Controlar_ins_W
               End Get
           End Property

           ''' <summary>
           ''' Clears the cached aggregates and flushes them from the query in one step, for the
           ''' same reason as WhereClauseReset.
           ''' </summary>
           Public Sub AggregateClauseReset()

           	_CodInsumo_ins_W = Nothing
           	_Crite_ins_W = Nothing
           	_Especi_ins_W = Nothing
           	_Iden_ins_W = Nothing
           	_Orienta_ins_W = Nothing
           	_Obs_ins_W = Nothing
           	_Verifi_ins_W = Nothing
           	_Controlar_ins_W = Nothing
               Me._entity.Query.FlushAggregateParameters()

           End Sub

   	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
   End Class

''' <summary>
''' Wraps one JoinParameter taken from JoinsProxy. Conditions are kept in that parameter's
''' JoinConditions and looked up by column name, so asking for the same column twice returns the
''' stored condition instead of adding a second one.
''' </summary>
<ComVisible(False)> public class JoinClause

       Public Sub New(ByVal JParameter As JoinParameter)
           Me._joinparameter = JParameter
       End Sub

	Public ReadOnly Property TearOff As TearOffJoinParameter
           Get
               If _tearOff Is Nothing Then
                   ' The tear-off is built around the wrapped JoinParameter, not around this
                   ' JoinClause. Tear-offs from different wrappers of the same join therefore read
                   ' and write the same JoinConditions.
                   _tearOff = new TearOffJoinParameter(Me._joinparameter)
               End If

               Return _tearOff
           End Get
       End Property

       <ComVisible(False)>
       Public class TearOffJoinParameter

           Public Sub New(ByVal clause As JoinParameter)
               Me._clause = clause
           End Sub
	
               Public ReadOnly Property CodInsumo_ins() As JoinCondition
                   Get
                       Dim where As JoinCondition = Nothing
                       ' The lookup text is the same as ColumnNames.CodInsumo_ins, which is the
                       ' name the new condition is built with. A second access then finds the
                       ' condition added by the first.
                       If _clause.JoinConditions.ContainsKey("CodInsumo_ins") Then
                           where = _clause.JoinConditions("CodInsumo_ins")
                       Else
                           ' A new condition uses the Equal operand and carries this table's name,
                           ' "insumossgq", as its last argument.
                           where = New JoinCondition(ColumnNames.CodInsumo_ins, Parameters.CodInsumo_ins, "", WhereParameter.Operand.Equal, False, Nothing, "insumossgq")
                           Me._clause.AddJoinCondition(where)
                       End If
                       return where
                   End Get
               End Property

               Public ReadOnly Property Crite_ins() As JoinCondition
                   Get
                       Dim where As JoinCondition = Nothing
                       If _clause.JoinConditions.ContainsKey("Crite_ins") Then
                           where = _clause.JoinConditions("Crite_ins")
                       Else
                           where = New JoinCondition(ColumnNames.Crite_ins, Parameters.Crite_ins, "", WhereParameter.Operand.Equal, False, Nothing, "insumossgq")
                           Me._clause.AddJoinCondition(where)
                       End If
                       return where
                   End Get
               End Property

               Public ReadOnly Property Especi_ins() As JoinCondition
                   Get
                       Dim where As JoinCondition = Nothing
                       If _clause.JoinConditions.ContainsKey("Especi_ins") Then
                           where = _clause.JoinConditions("Especi_ins")
                       Else
                           where = New JoinCondition(ColumnNames.Especi_ins, Parameters.Especi_ins, "", WhereParameter.Operand.Equal, False, Nothing, "insumossgq")
                           Me._clause.AddJoinCondition(where)
                       End If
                       return where
                   End Get
               End Property

               Public ReadOnly Property Iden_ins() As JoinCondition
                   Get
                       Dim where As JoinCondition = Nothing
                       If _clause.JoinConditions.ContainsKey("Iden_ins") Then
                           where = _clause.JoinConditions("Iden_ins")
                       Else
                           where = New JoinCondition(ColumnNames.Iden_ins, Parameters.Iden_ins, "", WhereParameter.Operand.Equal, False, Nothing, "insumossgq")
                           Me._clause.AddJoinCondition(where)
                       End If
                       return where
                   End Get
               End Property

               Public ReadOnly Property Orienta_ins() As JoinCondition
                   Get
                       Dim where As JoinCondition = Nothing
                       If _clause.JoinConditions.ContainsKey("Orienta_ins") Then
                           where = _clause.JoinConditions("Orienta_ins")
                       Else
                           where = New JoinCondition(ColumnNames.Orienta_ins, Parameters.Orienta_ins, "", WhereParameter.Operand.Equal, False, Nothing, "insumossgq")
                           Me._clause.AddJoinCondition(where)
                       End If
                       return where
                   End Get
               End Property

               Public ReadOnly Property Obs_ins() As JoinCondition
                   Get
                       Dim where As JoinCondition = Nothing
                       If _clause.JoinConditions.ContainsKey("Obs_ins") Then
                           where = _clause.JoinConditions("Obs_ins")
                       Else
                           where = New JoinCondition(ColumnNames.Obs_ins, Parameters.Obs_ins, "", WhereParameter.Operand.Equal, False, Nothing, "insumossgq")
                           Me._clause.AddJoinCondition(where)
                       End If
                       return where
                   End Get
               End Property

               Public ReadOnly Property Verifi_ins() As JoinCondition
                   Get
                       Dim where As JoinCondition = Nothing
                       If _clause.JoinConditions.ContainsKey("Verifi_ins") Then
                           where = _clause.JoinConditions("Verifi_ins")
                       Else
                           where = New JoinCondition(ColumnNames.Verifi_ins, Parameters.Verifi_ins, "", WhereParameter.Operand.Equal, False, Nothing, "insumossgq")
                           Me._clause.AddJoinCondition(where)
                       End If
                       return where
                   End Get
               End Property

               Public ReadOnly Property Controlar_ins() As JoinCondition
                   Get
                       Dim where As JoinCondition = Nothing
                       If _clause.JoinConditions.ContainsKey("Controlar_ins") Then
                           where = _clause.JoinConditions("Controlar_ins")
                       Else
                           where = New JoinCondition(ColumnNames.Controlar_ins, Parameters.Controlar_ins, "", WhereParameter.Operand.Equal, False, Nothing, "insumossgq")
                           Me._clause.AddJoinCondition(where)
                       End If
                       return where
                   End Get
               End Property


               Private _clause as JoinParameter
           End Class
	
''' <summary>
''' Adds a column to the result columns taken from the joined table; ClearResultColumn removes all
''' of them at once.
''' </summary>
Public Sub AddResultColumn(ByVal ColumnName as String)
	_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
End Sub

Public Sub ClearResultColumn()
	_joinparameter.ClearResultColumnFromJoinedTable()
End Sub

''' <summary>
''' Clearing the dictionary without the cached _J fields would let the properties keep returning
''' conditions that are no longer in JoinConditions. Clearing both makes the next access build and
''' register a new condition.
''' </summary>
Protected Sub ClearJoinConditions()
	_joinparameter.JoinConditions.Clear()
	_CodInsumo_ins_J = Nothing
	_Crite_ins_J = Nothing
	_Especi_ins_J = Nothing
	_Iden_ins_J = Nothing
	_Orienta_ins_J = Nothing
	_Obs_ins_J = Nothing
	_Verifi_ins_J = Nothing
	_Controlar_ins_J = Nothing
End Sub

Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

	Dim sColumnName as String		
	Dim jc As JoinCondition
	

	If FromJoinClause Is Nothing Then 
		sColumnName = ColumnParameter.Name.Replace("@","")
	Else
		sColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
	End If

	If _joinparameter.JoinConditions.ContainsKey(sColumnName) Then
		jc = _joinparameter.JoinConditions(sColumnName)
	Else
		' Unlike the tear-off conditions, this one passes Nothing as the last argument and uses
		' the bare or qualified name built above.
		jc = New JoinCondition(sColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
		_joinparameter.AddJoinCondition(jc)
	End If
		
	Return jc

End Function

       ''' <summary>
       ''' Cached per JoinClause instance. JoinsProxy.Item returns a new JoinClause on each call, so
       ''' this cache lasts only while the caller keeps that wrapper; a new wrapper still finds the
       ''' same condition through JoinConditions.
       ''' </summary>
       Public ReadOnly Property CodInsumo_ins() As JoinCondition
           Get
               If _CodInsumo_ins_J Is Nothing Then
                   _CodInsumo_ins_J = TearOff.CodInsumo_ins
               End If
               Return _CodInsumo_ins_J
           End Get
       End Property
       Private _CodInsumo_ins_J As JoinCondition = Nothing
       Public ReadOnly Property Crite_ins() As JoinCondition
           Get
               If _Crite_ins_J Is Nothing Then
                   _Crite_ins_J = TearOff.Crite_ins
               End If
               Return _Crite_ins_J
           End Get
       End Property
       Private _Crite_ins_J As JoinCondition = Nothing
       Public ReadOnly Property Especi_ins() As JoinCondition
           Get
               If _Especi_ins_J Is Nothing Then
                   _Especi_ins_J = TearOff.Especi_ins
               End If
               Return _Especi_ins_J
           End Get
       End Property
       Private _Especi_ins_J As JoinCondition = Nothing
       Public ReadOnly Property Iden_ins() As JoinCondition
           Get
               If _Iden_ins_J Is Nothing Then
                   _Iden_ins_J = TearOff.Iden_ins
               End If
               Return _Iden_ins_J
           End Get
       End Property
       Private _Iden_ins_J As JoinCondition = Nothing
       Public ReadOnly Property Orienta_ins() As JoinCondition
           Get
               If _Orienta_ins_J Is Nothing Then
                   _Orienta_ins_J = TearOff.Orienta_ins
               End If
               Return _Orienta_ins_J
           End Get
       End Property
       Private _Orienta_ins_J As JoinCondition = Nothing
       Public ReadOnly Property Obs_ins() As JoinCondition
           Get
               If _Obs_ins_J Is Nothing Then
                   _Obs_ins_J = TearOff.Obs_ins
               End If
               Return _Obs_ins_J
           End Get
       End Property
       Private _Obs_ins_J As JoinCondition = Nothing
       Public ReadOnly Property Verifi_ins() As JoinCondition
           Get
               If _Verifi_ins_J Is Nothing Then
                   _Verifi_ins_J = TearOff.Verifi_ins
               End If
               Return _Verifi_ins_J
           End Get
       End Property
       Private _Verifi_ins_J As JoinCondition = Nothing
       Public ReadOnly Property Controlar_ins() As JoinCondition
           Get
               If _Controlar_ins_J Is Nothing Then
                   _Controlar_ins_J = TearOff.Controlar_ins
               End If
               Return _Controlar_ins_J
           End Get
       End Property
       Private _Controlar_ins_J As JoinCondition = Nothing
   
   	Private _joinparameter as JoinParameter
   
   	Private _tearOff As TearOffJoinParameter
   	

   End Class		

''' <summary>
''' The join list that the Joins property passes to the entity's Query. Indexing by alias wraps the
''' stored JoinParameter in a JoinClause.
''' </summary>
<ComVisible(False)>
Public class JoinsProxy
       Inherits DynamicQuery.ListJoinsParameter

       Public Sub New()

       End Sub

       ''' <summary>
       ''' Returns Nothing for an alias that is not in the list, so callers must check before
       ''' reading conditions from the result. Each hit returns a new JoinClause around the same
       ''' JoinParameter.
       ''' </summary>
       Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
           Get
               If Me.Contains(JoinedAlias) Then
                   Return New JoinClause(MyBase.Item(JoinedAlias))
               Else
                   Return Nothing
               End If
           End Get
       End Property
   End Class

#End Region

End Class
