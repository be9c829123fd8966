' Maps one database table, named by QuerySource, to a row-set entity that loads rows, edits the
' current row and builds ADO insert, update and delete commands from one shared list of three
' column parameters. Callers load rows with LoadAll or LoadByPrimaryKey, or build a query through
' the Where, Aggregate and Joins helpers, each of which registers its parameters with the base
' Query object. AddNew, Insert and Alter validate the info object before copying its values or
' passing it to the base class. Delete removes a row in the database and then drops any matching
' row already loaded. GetInfoData copies the current row back out into an info object.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Text
Public MustInherit Class _InfoUAUAtendimento
       Inherits SqlClientEntity

	Private fields As MyFields = New MyFields()
	Private wn As InfoUAUAtendimentoColumnNames

	Public Sub New()
		' Every SQL text built below (select, insert, delete) reads the table name from
		' QuerySource, so this must be set before any load or command is built.
		Me.QuerySource = "InfoUAUAtendimento"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim params As ListDictionary = Nothing
		' No parameters are passed, so the statement is plain text that returns every row of the
		' table.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal NumIAgd_Iatd As Integer) As Boolean
		Dim params As ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		params.Add(Parameters.NumIAgd_Iatd, NumIAgd_Iatd)
		' The declaration text for the key parameter goes first, then the SELECT; the WHERE text
		' is appended only on the next call, after GetWherePrimaryKey fills strWhere, so the empty
		' strWhere added here contributes nothing.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		' The final text is declarations + "SELECT * FROM [table] WHERE " + the base's key
		' predicate, with params supplying the key value.
		Return MyBase.LoadFromSql(strSQL & strWhere, params, CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As InfoUAUAtendimentoColumnNames
		' Created on first call and reused after, so COM clients always get the same column-name
		' object.
		If wn Is Nothing Then
			wn = New InfoUAUAtendimentoColumnNames()
		End If
		Return wn
	End Function

#Region "Where Clause"
	<ComVisible(False)>
	Public Class WhereClause

	#Region "TearOff's"
		<ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property NumIAgd_Iatd() As WhereParameter
				Get
					' Each read of this property builds a new equality parameter and adds it to
					' the query; the cached properties on WhereClause make sure it is added only
					' once.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumIAgd_Iatd, Parameters.NumIAgd_Iatd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCategComent_Iatd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCategComent_Iatd, Parameters.NumCategComent_Iatd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CampoCodPes_Iatd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CampoCodPes_Iatd, Parameters.CampoCodPes_Iatd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	#End Region	

	''' <summary>
	''' Lazily created and kept, so all column properties share one tear-off bound to this clause.
	''' </summary>
	Public ReadOnly Property TearOff As TearOffWhereParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

	#Region "NumIAgd_Iatd"
				
	''<summary>
	''Where column  <b>NumIAgd_Iatd = @NumIAgd_Iatd</b>.
	''</summary>		
	Public ReadOnly Property NumIAgd_Iatd() As WhereParameter
		Get
			' Cached after the first read, so reading Where.NumIAgd_Iatd twice adds only one
			' condition to the query; WhereClauseReset clears the cache.
			If _NumIAgd_Iatd_W Is Nothing Then
				_NumIAgd_Iatd_W = TearOff.NumIAgd_Iatd
			End If
			Return _NumIAgd_Iatd_W
		End Get
	End Property
	Private _NumIAgd_Iatd_W As WhereParameter = Nothing
#End Region	

	#Region "NumCategComent_Iatd"
				
	''<summary>
	''Where column  <b>NumCategComent_Iatd = @NumCategComent_Iatd</b>.
	''</summary>		
	Public ReadOnly Property NumCategComent_Iatd() As WhereParameter
		Get
			If _NumCategComent_Iatd_W Is Nothing Then
				_NumCategComent_Iatd_W = TearOff.NumCategComent_Iatd
			End If
			Return _NumCategComent_Iatd_W
		End Get
	End Property
	Private _NumCategComent_Iatd_W As WhereParameter = Nothing
#End Region	

	#Region "CampoCodPes_Iatd"
				
	''<summary>
	''Where column  <b>CampoCodPes_Iatd = @CampoCodPes_Iatd</b>.
	''</summary>		
	Public ReadOnly Property CampoCodPes_Iatd() As WhereParameter
		Get
			If _CampoCodPes_Iatd_W Is Nothing Then
				_CampoCodPes_Iatd_W = TearOff.CampoCodPes_Iatd
			End If
			Return _CampoCodPes_Iatd_W
		End Get
	End Property
	Private _CampoCodPes_Iatd_W As WhereParameter = Nothing
#End Region	

	''' <summary>
	''' Clears the cached parameters as well as the query's list, so the next property read
	''' registers a fresh condition instead of returning one the query no longer holds.
	''' </summary>
	Public Sub WhereClauseReset()
		_NumIAgd_Iatd_W = Nothing
		_NumCategComent_Iatd_W = Nothing
		_CampoCodPes_Iatd_W = Nothing
		Me._entity.Query.FlushWhereParameters()
	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffWhereParameter

Public Sub New(Byval entity As BusinessEntity)
 Me._entity = entity
End Sub
	End Class	

	''<summary>
	''Returns a Where Class for this Entity.
	''</summary>		
	Public ReadOnly Property Where() As WhereClause
		Get
			' The same WhereClause is reused for the entity's lifetime; its cached parameters
			' therefore persist across loads until WhereClauseReset is called.
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = Nothing
#End Region	

#Region "Aggregate Clause"
	<ComVisible(False)>
	Public Class AggregateClause

	#Region "TearOff's"
	<ComVisible(False)>
	Public Class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	

		Public ReadOnly Property NumIAgd_Iatd() As AggregateParameter
			Get
				' Each read adds a new aggregate parameter for the column to the query; the cached
				' properties below prevent duplicates.
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumIAgd_Iatd, Parameters.NumIAgd_Iatd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property NumCategComent_Iatd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCategComent_Iatd, Parameters.NumCategComent_Iatd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property CampoCodPes_Iatd() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CampoCodPes_Iatd, Parameters.CampoCodPes_Iatd)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

	Public ReadOnly Property TearOff As TearOffAggregateParameter
		Get
			If _tearOff Is Nothing Then
				_tearOff = new TearOffAggregateParameter(Me)
			End If

			Return _tearOff
		End Get
	End Property

#Region "NumIAgd_Iatd"
				
	''<summary>
	''Aggregate Parameter TearOff's for column <b>NumIAgd_Iatd</b>.
	''</summary>		
	Public ReadOnly Property NumIAgd_Iatd() As AggregateParameter
		Get
			' First read registers the aggregate through the tear-off; later reads return the same
			' object until AggregateClauseReset.
			If _NumIAgd_Iatd_W Is Nothing Then
				_NumIAgd_Iatd_W = TearOff.NumIAgd_Iatd
			End If
			Return _NumIAgd_Iatd_W
		End Get
	End Property
	Private _NumIAgd_Iatd_W As AggregateParameter = Nothing
#End Region	

#Region "NumCategComent_Iatd"
				
	''<summary>
	''Aggregate Parameter TearOff's for column <b>NumCategComent_Iatd</b>.
	''</summary>		
	Public ReadOnly Property NumCategComent_Iatd() As AggregateParameter
		Get
			If _NumCategComent_Iatd_W Is Nothing Then
				_NumCategComent_Iatd_W = TearOff.NumCategComent_Iatd
			End If
			Return _NumCategComent_Iatd_W
		End Get
	End Property
	Private _NumCategComent_Iatd_W As AggregateParameter = Nothing
#End Region	

#Region "CampoCodPes_Iatd"
				
	''<summary>
	''Aggregate Parameter TearOff's for column <b>CampoCodPes_Iatd</b>.
	''</summary>		
	Public ReadOnly Property CampoCodPes_Iatd() As AggregateParameter
		Get
			If _CampoCodPes_Iatd_W Is Nothing Then
				_CampoCodPes_Iatd_W = TearOff.CampoCodPes_Iatd
			End If
			Return _CampoCodPes_Iatd_W
		End Get
	End Property
	Private _CampoCodPes_Iatd_W As AggregateParameter = Nothing
#End Region	

	''' <summary>
	''' Drops the cached aggregates and flushes them from the query, so the two never disagree about
	''' which aggregates are active.
	''' </summary>
	Public Sub AggregateClauseReset()
		_NumIAgd_Iatd_W = Nothing
		_NumCategComent_Iatd_W = Nothing
		_CampoCodPes_Iatd_W = Nothing
		Me._entity.Query.FlushAggregateParameters()
	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter

Public Sub New(Byval entity As BusinessEntity)
 Me._entity = entity
End Sub
	End Class	

	''<summary>
	''Returns an <b>AggregateClause</b> object that you can use to perform aggregate functions like Sum, Avg, Min etc.
	''</summary>		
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

	Protected Overrides Function GetInsertCommand() as Command
		Dim cmd as Command = New Command()
		Dim strInsert As StringBuilder = New StringBuilder
		Dim strParameters As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText

		' The column list and the placeholders come from the same parameter list, so their order
		' and count always match.
		CreateParameters(cmd)

		Dim p As Parameter
		For Each p In cmd.Parameters
			' Builds "[NumIAgd_Iatd],[NumCategComent_Iatd],[CampoCodPes_Iatd]," and "?,?,?," with
			' one entry per parameter, the "@" stripped from each name.
			strInsert.Append("[")
			strInsert.Append(p.Name.Replace("@", ""))
			strInsert.Append("],")
			strParameters.Append("?,")
		Next p

		' The ToString(0, Length - 1) calls drop the trailing comma; CreateParameters always adds
		' three parameters, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
			Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1) , strParameters.ToString(0, strParameters.Length - 1))
		Return cmd
	End Function
	
	Protected Overrides Function GetUpdateCommand() as Command
		Dim cmd As Command = new Command
     		cmd.CommandType = CommandTypeEnum.adCmdText
     		CreateParameters(cmd)
     		' The SET and WHERE text comes from the base class, built from the same three
     		' parameters as the insert.
     		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
     		Return cmd
	End Function	
	
	Protected Overrides Function GetDeleteCommand() as Command
		Dim strSQL As StringBuilder = New StringBuilder()
		Dim cmd As Command = new Command
     		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameter is needed, since a delete matches on the primary key alone.
		cmd.Parameters.Append(Parameters.NumIAgd_Iatd)

		' Parameter declarations come first, then the DELETE with the key predicate from the base
		' class.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	Private Sub CreateParameters(Byval cmd as Command)
		' This order sets the order of columns and "?" placeholders in the insert and the
		' parameters passed to GetSQLUpdate.
		cmd.Parameters.Append(Parameters.NumIAgd_Iatd)
		cmd.Parameters.Append(Parameters.NumCategComent_Iatd)
		cmd.Parameters.Append(Parameters.CampoCodPes_Iatd)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()	
		' New String(0) has upper bound 0, so this is a one-element array: the key is the single
		' column NumIAgd_Iatd.
		Return  New String(0) {"NumIAgd_Iatd"}
	End Function


	''' <summary>
	''' Moves the cursor to a zero-based row. Index 0 or less stays on the first row. Index 3 on
	''' a five-row set rewinds and advances three times to the fourth row. Index 5 or more
	''' advances once per row after the first, so the cursor ends on the last row.
	''' </summary>
	Public Sub Item(Byval Index As Integer)
		' On an empty set RowCount is 0, so any index of 0 or more lands here; the loop runs 0 To
		' -2, which is no pass, and the cursor stays after Rewind.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()

			' Index 1 runs one MoveNext, leaving the cursor on the second row.
			For i As Integer = 0 To (Index - 1)
				MyBase.MoveNext()
			Next
		End If
	End Sub
		
#Region "Joins Proxy"

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and handed to the base Query once, so joins added through it
			' take part in the next query built by the base class.
			If _joins Is Nothing Then
				_joins = new JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	
	Private _joins As JoinsProxy = Nothing		
#End Region	

	Private Sub ValidaDados(Byval objInfoUAUAtendimentoInfo as InfoUAUAtendimentoInfo)
	Try

		' Only the not-null check runs; any exception goes back to the caller unchanged.
		ValidaDadosNotNull(objInfoUAUAtendimentoInfo)
	
	Catch
		Throw
	End Try
End Sub
Private Sub ValidaDELETE(Byval NumIAgd_Iatd as Integer)
End Sub
Private Sub ValidaDadosNotNull(Byval objInfoUAUAtendimentoInfo as InfoUAUAtendimentoInfo)
	' Collects the names of missing required fields, each followed by a comma, for example
	' "CampoCodPes_Iatd,".
	Dim vDadosNulos As String = ""
	Try

	' CampoCodPes_Iatd is the only field checked; the key and NumCategComent_Iatd may be left
	' unset.
	If IsNothing(objInfoUAUAtendimentoInfo.CampoCodPes_Iatd) Then vDadosNulos &= "CampoCodPes_Iatd," 

		' The exception gets the list of missing field names as its second argument; nothing is
		' thrown when the list is empty.
		If vDadosNulos <> "" then Throw New ExceptionValoresInvalidos ( "", vDadosNulos )
	Catch
		Throw
	End Try
End Sub
#Region "GravarInfo"
Public Overloads Sub AddNew(Byval objInfoUAUAtendimentoInfo as InfoUAUAtendimentoInfo)
	Try
		' Validation runs before any row is added, so an invalid info object leaves the row set
		' unchanged.
		ValidaDados(objInfoUAUAtendimentoInfo)

	' With no rows loaded there is nothing to search, so a new row is added straight away.
	If MyBase.RowCount = 0 Then
		MyBase.AddNew()
	Else	
		' When a row with the same key is already loaded, the cursor moves to it and its values
		' are overwritten; a new row is added only when the search ends at EOF.
		MyBase.FindByPrimaryKey(objInfoUAUAtendimentoInfo)
		If (Me.DefaultView.EOF()) Then MyBase.AddNew()
	End If

		Me.NumIAgd_Iatd = objInfoUAUAtendimentoInfo.NumIAgd_Iatd

		' A null category in the source is copied as a null column rather than through the String
		' property.
		If objInfoUAUAtendimentoInfo.IsColumnNull(objInfoUAUAtendimentoInfo.ColumnNames().NumCategComent_Iatd) Then
			MyBase.SetColumnNull(objInfoUAUAtendimentoInfo.ColumnNames().NumCategComent_Iatd)
		Else	
			Me.NumCategComent_Iatd = objInfoUAUAtendimentoInfo.NumCategComent_Iatd
		End If

		' No null branch is needed here, since validation has already rejected a missing
		' CampoCodPes_Iatd.
		Me.CampoCodPes_Iatd = objInfoUAUAtendimentoInfo.CampoCodPes_Iatd
	Catch
		Throw
	End Try
End Sub

Public Sub Insert(Byval objInfoUAUAtendimentoInfo as InfoUAUAtendimentoInfo)
	Try
		ValidaDados(objInfoUAUAtendimentoInfo)

		' Validation runs first; only data that passes reaches the base insert.
		MyBase.Insert(objInfoUAUAtendimentoInfo)
	Catch
		Throw
	End Try
End Sub

Public Sub Alter(Byval objInfoUAUAtendimentoInfo as InfoUAUAtendimentoInfo)
	Try
		ValidaDados(objInfoUAUAtendimentoInfo)
		' Validation runs first; only data that passes reaches the base update.
		MyBase.Alter(objInfoUAUAtendimentoInfo)
	Catch
		Throw
	End Try
End Sub


#End Region
#Region "ExcluirInfo"

Public Sub Delete(Byval NumIAgd_Iatd as Integer)
	Try
		ValidaDELETE(NumIAgd_Iatd)
		' A new info object carrying only the key is enough, since the delete matches on
		' NumIAgd_Iatd alone.
		Dim objInfoUAUAtendimentoInfo as InfoUAUAtendimentoInfo = New InfoUAUAtendimentoInfo()

		objInfoUAUAtendimentoInfo.NumIAgd_Iatd = NumIAgd_Iatd
		
		Me.Delete(objInfoUAUAtendimentoInfo)
	Catch
		Throw
	End Try
End Sub
Public Sub Delete(Byval objInfoUAUAtendimentoInfo as InfoUAUAtendimentoInfo)
	Dim objInfoUAUAtendimento As New InfoUAUAtendimento()
	Try
		ValidaDELETE(objInfoUAUAtendimentoInfo.NumIAgd_Iatd)

		' The database delete runs first; the loaded rows are then brought in line with it.
		MyBase.Delete(objInfoUAUAtendimentoInfo)
		' With no rows loaded there is nothing local to remove, so the search is skipped.
		If MyBase.RowCount <> 0 Then
			' Saves the cursor position and filter, because FindByPrimaryKey moves the cursor;
			' they are restored after the local row is removed.
			MyBase.ArmazenarPosicaoEFiltro()

			Dim infoChave As New InfoUAUAtendimentoInfo()
			infoChave.NumIAgd_Iatd = objInfoUAUAtendimentoInfo.NumIAgd_Iatd
			MyBase.FindByPrimaryKey(infoChave)

			' The local row is removed and accepted only when the key was found, so a row that was
			' never loaded causes no error.
			If Not Me.DefaultView.EOF Then
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			MyBase.RestaurarPosicaoFiltro()
		End If
	Catch
		Throw
	End Try
End Sub
#End Region
#Region "SelectInfo"
Public Function GetInfoData() As InfoUAUAtendimentoInfo
	Dim obj As InfoUAUAtendimentoInfo = New InfoUAUAtendimentoInfo()

	' When the cursor is off the rows the info object is returned with default values and no
	' columns are read.
	If Not Me.DefaultView.EOF() AndAlso Not Me.DefaultView.BOF Then
			obj.NumIAgd_Iatd = Me.NumIAgd_Iatd

		' A null category is left unset in the info object instead of being read through the
		' String getter.
		If Not MyBase.IsColumnNull(ColumnNames.NumCategComent_Iatd) Then
			obj.NumCategComent_Iatd = Me.NumCategComent_Iatd
		End If


			obj.CampoCodPes_Iatd = Me.CampoCodPes_Iatd

	End If


	Return obj
End Function
#End Region
	
#Region "Properties Methods"
		
	#Region "NumIAgd_Iatd"
	''<summary>
	''Maps to the table or view table column <b>NumIAgd_Iatd</b>.
	''</summary>
	Public Overridable Property NumIAgd_Iatd As Integer
		Get
			' The getter passes the slot held in fields and the column name to GetField, so the
			' column can be located by either.
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumIAgd_Iatd, "NumIAgd_Iatd"))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumIAgd_Iatd, "NumIAgd_Iatd"), Value)
		End Set
	End Property
#End Region	

	#Region "NumCategComent_Iatd"
	''<summary>
	''Maps to the table or view table column <b>NumCategComent_Iatd</b>.
	''</summary>
	Public Overridable Property NumCategComent_Iatd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.NumCategComent_Iatd, "NumCategComent_Iatd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.NumCategComent_Iatd, "NumCategComent_Iatd"), Value)
		End Set
	End Property
#End Region	

	#Region "CampoCodPes_Iatd"
	''<summary>
	''Maps to the table or view table column <b>CampoCodPes_Iatd</b>.
	''</summary>
	Public Overridable Property CampoCodPes_Iatd As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CampoCodPes_Iatd, "CampoCodPes_Iatd"))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(Me.fields.CampoCodPes_Iatd, "CampoCodPes_Iatd"), Value)
		End Set
	End Property
#End Region	
	
	#Region "s_NumIAgd_Iatd"
	''<summary>
	''Maps to the table or view table column <b>NumIAgd_Iatd</b>.
	''</summary>		
	Public  Overridable Property s_NumIAgd_Iatd As String
		Get
			' A null column reads as String.Empty, so this string form can show a null key without
			' an error.
			If MyBase.IsColumnNull(ColumnNames.NumIAgd_Iatd) Then
				Return String.Empty
			Else	
				Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumIAgd_Iatd, "NumIAgd_Iatd"))
			End If		
		End Get
		Set
			' Writing String.Empty sets the column to null, mirroring the getter; any other text
			' is converted by SetIntegerAsString and stored through the Integer property.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumIAgd_Iatd)
			Else
				Me.NumIAgd_Iatd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
#End Region	

#Region "s_NumCategComent_Iatd"
	''<summary>
	''Maps to the table or view table column <b>NumCategComent_Iatd</b>.
	''</summary>		
	Public  Overridable Property s_NumCategComent_Iatd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumCategComent_Iatd) Then
				Return String.Empty
			Else	
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.NumCategComent_Iatd, "NumCategComent_Iatd"))
			End If		
		End Get
		Set
			' Empty text stores null; so setting "" and then reading gives "" back, not an empty
			' stored value.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumCategComent_Iatd)
			Else
				Me.NumCategComent_Iatd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region	

#Region "s_CampoCodPes_Iatd"
	''<summary>
	''Maps to the table or view table column <b>CampoCodPes_Iatd</b>.
	''</summary>		
	Public  Overridable Property s_CampoCodPes_Iatd As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CampoCodPes_Iatd) Then
				Return String.Empty
			Else	
				Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CampoCodPes_Iatd, "CampoCodPes_Iatd"))
			End If		
		End Get
		Set
			' Same mapping as the other string forms: "" means null in both directions.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CampoCodPes_Iatd)
			Else
				Me.CampoCodPes_Iatd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
#End Region	


#End Region  

#Region "Columns Struct"
<ComVisible(False)>
Public Class ColumnNames
	
		''' <summary>
		''' The constants match the database column names and are used for null checks, where
		''' conditions and aggregates.
		''' </summary>
		Public Const NumIAgd_Iatd As String = "NumIAgd_Iatd"
		Public Const NumCategComent_Iatd As String = "NumCategComent_Iatd"
		Public Const CampoCodPes_Iatd As String = "CampoCodPes_Iatd"
End Class
#End Region	

#Region "Strings Properties"
''' <summary>
''' ComClass exposes this class to COM clients, who cannot read the shared constants in ColumnNames;
''' each property returns the same text as the matching constant.
''' </summary>
<ComClass()>
Public Class InfoUAUAtendimentoColumnNames

	Public Sub New()
	End Sub

	Public Readonly Property NumIAgd_Iatd As String
		Get
			Return "NumIAgd_Iatd"
		End Get
	End Property

	Public Readonly Property NumCategComent_Iatd As String
		Get
			Return "NumCategComent_Iatd"
		End Get
	End Property

	Public Readonly Property CampoCodPes_Iatd As String
		Get
			Return "CampoCodPes_Iatd"
		End Get
	End Property
	
End Class
#End Region	

''' <summary>
''' Holds one Field slot per column, passed to GetField by the typed properties.
''' </summary>
Private Class MyFields

	Private _NumIAgd_Iatd As Field
	Private _NumCategComent_Iatd As Field
	Private _CampoCodPes_Iatd As Field

	Public Property NumIAgd_Iatd As Field
		Get
			Return _NumIAgd_Iatd
		End Get
		Set
			_NumIAgd_Iatd = Value
		End Set
	End Property

	Public Property NumCategComent_Iatd As Field
		Get
			Return _NumCategComent_Iatd
		End Get
		Set
			_NumCategComent_Iatd = Value
		End Set
	End Property

	Public Property CampoCodPes_Iatd As Field
		Get
			Return _CampoCodPes_Iatd
		End Get
		Set
			_CampoCodPes_Iatd = Value
		End Set
	End Property
End Class

<ComVisible(False)>
   Public Class Parameters
		
	#Region "NumIAgd_Iatd"
	''' <summary>
	''' Each read calls CriaADODBAParameter again, so callers that need one parameter should keep
	''' the returned object.
	''' </summary>
	Public Shared ReadOnly Property NumIAgd_Iatd As Parameter
		Get
			' Size 0 is passed for the integer key; the two VarChar columns pass their lengths, 30
			' and 250.
			Return UAUADODBUtil.CriaADODBAParameter("@NumIAgd_Iatd", System.Data.SqlDbType.Int, 0)
		End Get
	End Property
	#End Region	

	#Region "NumCategComent_Iatd"
	Public Shared ReadOnly Property NumCategComent_Iatd As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@NumCategComent_Iatd", System.Data.SqlDbType.VarChar, 30)
		End Get
	End Property
	#End Region	

	#Region "CampoCodPes_Iatd"
	Public Shared ReadOnly Property CampoCodPes_Iatd As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CampoCodPes_Iatd", System.Data.SqlDbType.VarChar, 250)
		End Get
	End Property
	#End Region	

End Class

#Region "JoinClause"
<ComVisible(False)>
Public Class JoinClause

	#Region "TearOff's"

	<ComVisible(False)>
	Public Class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub
	
			Public ReadOnly Property NumIAgd_Iatd() As JoinCondition
				Get
					Dim where As JoinCondition 
					' Join conditions are keyed by column name, so a second read returns the
					' condition already held by the JoinParameter instead of adding a duplicate.
					If Me._clause.JoinConditions.ContainsKey("NumIAgd_Iatd") Then
						where = Me._clause.JoinConditions("NumIAgd_Iatd")
					Else
						' The last argument names this table as the source of the joined column.
						where = New JoinCondition("NumIAgd_Iatd", Parameters.NumIAgd_Iatd, "", WhereParameter.Operand.Equal, false, nothing,"InfoUAUAtendimento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumCategComent_Iatd() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("NumCategComent_Iatd") Then
						where = Me._clause.JoinConditions("NumCategComent_Iatd")
					Else
						where = New JoinCondition("NumCategComent_Iatd", Parameters.NumCategComent_Iatd, "", WhereParameter.Operand.Equal, false, nothing,"InfoUAUAtendimento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property CampoCodPes_Iatd() As JoinCondition
				Get
					Dim where As JoinCondition 
					If Me._clause.JoinConditions.ContainsKey("CampoCodPes_Iatd") Then
						where = Me._clause.JoinConditions("CampoCodPes_Iatd")
					Else
						where = New JoinCondition("CampoCodPes_Iatd", Parameters.CampoCodPes_Iatd, "", WhereParameter.Operand.Equal, false, nothing,"InfoUAUAtendimento")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

		Private _clause as JoinParameter
	End Class
	#End Region	

	Public ReadOnly Property TearOff As TearOffJoinParameter
		Get
			If _tearOff Is Nothing Then
				' The tear-off is bound to the same JoinParameter as this clause, so conditions
				' added through either go into one dictionary.
				_tearOff = new TearOffJoinParameter(Me._joinparameter)
			End If
			Return _tearOff
		End Get
	End Property

	Public Sub AddResultColumn(Byval ColumnName As String)

		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	''' <summary>
	''' Clears the dictionary and the cached conditions together, so no cached property keeps
	''' returning a condition that has been removed.
	''' </summary>
	Protected Sub ClearJoinConditions()
		Me._joinparameter.JoinConditions.Clear()
		Me._NumIAgd_Iatd_J = Nothing
		Me._NumCategComent_Iatd_J = Nothing
		Me._CampoCodPes_Iatd_J = Nothing
	End Sub

	Public Function AddJoinCondition(Byval FromJoinClause as JoinClause, Byval ColumnParameter As Parameter, Optional Byval Operand As WhereParameter.Operand=WhereParameter.Operand.Equal) As JoinCondition
		Dim key As String
		Dim where As JoinCondition

		' Without a source clause the key is the bare column name, for example "NumIAgd_Iatd";
		' with a source aliased "A" it becomes "[A].[NumIAgd_Iatd]".
		If FromJoinClause Is Nothing Then
			key = ColumnParameter.Name.Replace("@", "")
		Else
			key = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
		End If
	
		' A key already present returns the existing condition, so the Operand argument is ignored
		' on repeat calls.
		if Me._joinparameter.JoinConditions.ContainsKey(key) Then
			where = Me._joinparameter.JoinConditions(key)
		Else
			where = New JoinCondition(key, ColumnParameter, "", Operand, false, Nothing, Nothing)
			Me._joinparameter.AddJoinCondition(where)
		End If

		Return where
	End Function

	Public ReadOnly Property NumIAgd_Iatd() As JoinCondition
		Get
			' Cached on this JoinClause only; JoinsProxy.Item builds a new JoinClause on every
			' access, but the tear-off still finds the stored condition by its key.
			If _NumIAgd_Iatd_J Is Nothing Then
				_NumIAgd_Iatd_J = TearOff.NumIAgd_Iatd
			End If
			Return _NumIAgd_Iatd_J
		End Get
	End Property

	Public ReadOnly Property NumCategComent_Iatd() As JoinCondition
		Get
			If _NumCategComent_Iatd_J Is Nothing Then
				_NumCategComent_Iatd_J = TearOff.NumCategComent_Iatd
			End If
			Return _NumCategComent_Iatd_J
		End Get
	End Property

	Public ReadOnly Property CampoCodPes_Iatd() As JoinCondition
		Get
			If _CampoCodPes_Iatd_J Is Nothing Then
				_CampoCodPes_Iatd_J = TearOff.CampoCodPes_Iatd
			End If
			Return _CampoCodPes_Iatd_J
		End Get
	End Property

	Private _NumIAgd_Iatd_J As JoinCondition = Nothing
	Private _NumCategComent_Iatd_J As JoinCondition = Nothing
	Private _CampoCodPes_Iatd_J As JoinCondition = Nothing
	
	Private _joinparameter As JoinParameter
	Private _tearOff As TearOffJoinParameter

	Public Sub New(Byval JParameter As JoinParameter)
		Me._joinparameter = JParameter
	End Sub
End Class		

<ComVisible(False)>
Public Class JoinsProxy
Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

''' <summary>
''' Looks up a join by its alias and wraps it in a new JoinClause; an unknown alias returns Nothing,
''' so callers must check before use.
''' </summary>
Public  Default ReadOnly Property Item(Byval JoinedAlias As String) As JoinClause
	Get
		If MyBase.Contains(JoinedAlias) Then
			Return New JoinClause(MyBase.Item(JoinedAlias))
		Else 
			Return Nothing
		End If
	End Get
End Property
End Class	
#End Region
End Class
