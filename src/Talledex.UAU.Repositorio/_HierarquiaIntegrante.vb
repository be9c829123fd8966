' Maps the HierarquiaIntegrante table onto an SqlClientEntity with six columns, three of which
' (CodCargo_hqi, CodHrq_hqi, CodPes_hqi) form the primary key. Each column is exposed both as a
' typed property and as a string property that maps empty text to NULL. Rows come into the base
' recordset through LoadAll or LoadByPrimaryKey, are edited through AddNew, Insert, Alter and
' Delete, and are written back through the insert, update and delete commands the base class
' requests from the overrides here. The nested Where, Aggregate and Joins helpers register
' per-column conditions on the shared base Query. The Parameters and ColumnNames classes supply
' the parameter definitions and column names that every other part reuses.
Imports Microsoft.VisualBasic.Collection
Imports System.Collections.Specialized
Imports System.Data.SqlClient 'Referenciando a bibliotecas do ADO.NET do Framework
Imports System.Runtime.InteropServices
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery 'DynamicQuery 


''' <summary>
''' Abstract entity class; every piece of SQL text built below takes its table name from
''' QuerySource, which the constructor sets.
''' </summary>
Public MustInherit Class _HierarquiaIntegrante
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource is set before anything else runs because LoadAll, LoadByPrimaryKey and the three
	''' command builders all splice it into their SQL.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "HierarquiaIntegrante"
	End Sub

	''' <summary>
	''' Adds an empty row through the base class; the overload taking an Info also fills the row and
	''' can reuse an existing row with the same key.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
				
	''' <summary>
	''' Passes Nothing as the parameter list because the query has no placeholders; the Boolean from
	''' the base LoadFromSql is returned unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parametros As ListDictionary = Nothing
   	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	''' <summary>
	''' Loads the rows whose three key columns match the arguments. The values go into a
	''' ListDictionary keyed by parameter definitions, and CriaDeclaracaoParametros turns that
	''' dictionary into a declaration prefix placed before the SELECT.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodCargo_hqi As String, ByVal CodHrq_hqi As Int32, ByVal CodPes_hqi As Int32) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
           Dim whereRelational As String = ""
           parametros.Add(_HierarquiaIntegrante.Parameters.CodHrq_hqi, CodHrq_hqi)
           parametros.Add(_HierarquiaIntegrante.Parameters.CodCargo_hqi, CodCargo_hqi)
           parametros.Add(_HierarquiaIntegrante.Parameters.CodPes_hqi, CodPes_hqi)
		
		Dim sqlDeclare As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' whereRelational is still empty here, so this line ends with the bare WHERE keyword; the
		' key predicate is assigned next and appended in the LoadFromSql call, so these three
		' lines must keep this order or the predicate would appear twice.
		sqlDeclare = sqlDeclare & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & whereRelational
		whereRelational = MyBase.GetWherePrimaryKey()
   
		Return MyBase.LoadFromSql(sqlDeclare & whereRelational, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created on first read and kept for the entity's lifetime, so every caller of Where shares
	''' one WhereClause and its cached conditions.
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
	''' Same lazy, single-instance pattern as Where, so cached aggregate parameters are shared by
	''' all callers of Aggregate.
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
	''' Typed accessors read and write the field of the current row; GetField receives both this
	''' column's slot from fields and its column name.
	''' </summary>
	Public Overridable Property CodHrq_hqi() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodHrq_hqi, ColumnNames.CodHrq_hqi))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodHrq_hqi, ColumnNames.CodHrq_hqi), Value)
		End Set
	End Property

	''' <summary>
	''' String-typed key column; it is the only key that can be Nothing, which is why
	''' ValidaDadosNotNull checks it.
	''' </summary>
	Public Overridable Property CodCargo_hqi() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargo_hqi, ColumnNames.CodCargo_hqi))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodCargo_hqi, ColumnNames.CodCargo_hqi), Value)
		End Set
	End Property

	Public Overridable Property CodPes_hqi() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPes_hqi, ColumnNames.CodPes_hqi))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodPes_hqi, ColumnNames.CodPes_hqi), Value)
		End Set
	End Property

	''' <summary>
	''' The three Super columns are not part of the key and may be NULL; AddNew and GetInfoData test
	''' IsColumnNull before touching them.
	''' </summary>
	Public Overridable Property CodHrqSuper_hqi() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodHrqSuper_hqi, ColumnNames.CodHrqSuper_hqi))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodHrqSuper_hqi, ColumnNames.CodHrqSuper_hqi), Value)
		End Set
	End Property

	Public Overridable Property CodCargoSuper_hqi() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodCargoSuper_hqi, ColumnNames.CodCargoSuper_hqi))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.CodCargoSuper_hqi, ColumnNames.CodCargoSuper_hqi), Value)
		End Set
	End Property

	Public Overridable Property CodPesSuper_hqi() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodPesSuper_hqi, ColumnNames.CodPesSuper_hqi))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.CodPesSuper_hqi, ColumnNames.CodPesSuper_hqi), Value)
		End Set
	End Property


	''' <summary>
	''' String view of CodHrq_hqi: a NULL column reads as String.Empty, and assigning String.Empty
	''' writes NULL instead of parsing, so empty text and NULL round-trip as the same value. Any
	''' other text is converted by SetIntegerAsString and then stored through the typed setter.
	''' </summary>
	Public Overridable Property s_CodHrq_hqi() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodHrq_hqi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodHrq_hqi, ColumnNames.CodHrq_hqi))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodHrq_hqi)
			Else
				Me.CodHrq_hqi = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same NULL-to-empty mapping for the string key; as a result an empty cargo code cannot be
	''' stored through this property, only NULL.
	''' </summary>
	Public Overridable Property s_CodCargo_hqi() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCargo_hqi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargo_hqi, ColumnNames.CodCargo_hqi))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCargo_hqi)
			Else
				Me.CodCargo_hqi = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-text-means-NULL rule as s_CodHrq_hqi, applied to the CodPes_hqi key.
	''' </summary>
	Public Overridable Property s_CodPes_hqi() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodPes_hqi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPes_hqi, ColumnNames.CodPes_hqi))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodPes_hqi)
			Else
				Me.CodPes_hqi = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same empty-text-means-NULL rule for the optional CodHrqSuper_hqi column.
	''' </summary>
	Public Overridable Property s_CodHrqSuper_hqi() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodHrqSuper_hqi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodHrqSuper_hqi, ColumnNames.CodHrqSuper_hqi))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodHrqSuper_hqi)
			Else
				Me.CodHrqSuper_hqi = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same rule for CodCargoSuper_hqi; an empty string assigned here becomes NULL in the row.
	''' </summary>
	Public Overridable Property s_CodCargoSuper_hqi() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodCargoSuper_hqi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodCargoSuper_hqi, ColumnNames.CodCargoSuper_hqi))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodCargoSuper_hqi)
			Else
				Me.CodCargoSuper_hqi = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same rule for CodPesSuper_hqi; non-empty text is parsed by SetIntegerAsString before the
	''' typed setter stores it.
	''' </summary>
	Public Overridable Property s_CodPesSuper_hqi() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodPesSuper_hqi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodPesSuper_hqi, ColumnNames.CodPesSuper_hqi))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CodPesSuper_hqi)
			Else
				Me.CodPesSuper_hqi = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Builds a positional INSERT over every parameter that CreateParameters appends. Column names
	''' come from the parameter names with '@' removed, so the column list and the '?' placeholders
	''' always follow the order of cmd.Parameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
   
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim strNomesParametros As StringBuilder = New StringBuilder()
		Dim strValoresParametros As StringBuilder = New StringBuilder()
   
   		'Configura o tipo da operação (para stored procedures)
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
       
       	CreateParameters(cmd)
       
		For Each param As UAUADODB.Parameter In cmd.Parameters
			strNomesParametros.Append("[")
			strNomesParametros.Append(param.Name.Replace("@", ""))
			strNomesParametros.Append("],")
			strValoresParametros.Append("?,")
		Next
       
		' For the six columns the loop yields '[CodHrq_hqi],[CodCargo_hqi],...,[CodPesSuper_hqi],'
		' and '?,?,?,?,?,?,'; ToString(0, Length - 1) drops the trailing comma from each before
		' they go into the statement.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strNomesParametros.ToString(0, strNomesParametros.Length - 1), strValoresParametros.ToString(0, strValoresParametros.Length - 1))
   
		Return cmd
	End Function

	''' <summary>
	''' Uses the same six parameters as the insert, in the same order, and leaves the SET and WHERE
	''' text to the base GetSQLUpdate, which receives that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
   
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
   
   		'Configura o tipo da operação (para stored procedures)
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
   		
       	CreateParameters(cmd)
       
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
   
		Return cmd
	End Function

	''' <summary>
	''' Only the three key parameters are appended because the delete filters on the key alone; the
	''' text is the declaration prefix from CriaDeclaracaoParametros followed by DELETE ... WHERE
	''' and the base key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strNomesParametros As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
   
   		'Configura o tipo da operação (para stored procedures)
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
   
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodHrq_hqi)
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodCargo_hqi)
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodPes_hqi)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
       	cmd.CommandText = cmd.CommandText + "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
   
		Return cmd
	End Function

	''' <summary>
	''' Appends all six column parameters in one fixed order; the INSERT column list and
	''' placeholders are derived from this order, so adding a column here also changes the INSERT
	''' text.
	''' </summary>
	Private Sub CreateParameters(cmd As UAUADODB.Command)
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodHrq_hqi)
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodCargo_hqi)
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodPes_hqi)
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodHrqSuper_hqi)
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodCargoSuper_hqi)
       	cmd.Parameters.Append(_HierarquiaIntegrante.Parameters.CodPesSuper_hqi)
	End Sub

	''' <summary>
	''' Names the three key columns for the base class; the strings must match the ColumnNames
	''' constants exactly.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
   
		Dim campos As String() = {
       		"CodCargo_hqi",
       		"CodHrq_hqi",
       		"CodPes_hqi"
				}
		Return campos
   
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index by rewinding and stepping forward. With
	''' RowCount 5, Index 2 makes two MoveNext calls and lands on the third row, Index 7 makes four
	''' calls and lands on the last row, and Index 0 or a negative value stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim incIndex As Integer
		' An index at or past RowCount steps to the last row instead of raising an error.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' RowCount - 1 steps from the first row reach the last one; with no rows the loop runs
			' zero times and the cursor stays rewound.
			For incIndex = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		If Index <= 0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		For incIndex = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub

	''' <summary>
	''' The proxy is built once and handed to the base Query through SetJoins, so this property and
	''' the query share one join list.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Runs the field checks before any row or command is touched; any exception they raise
	''' propagates to the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objHierarquiaIntegranteInfo As HierarquiaIntegranteInfo)
		Try
			ValidaDadosNotNull(objHierarquiaIntegranteInfo)
		Catch
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodCargo_hqi As String, ByVal CodHrq_hqi As Int32, ByVal CodPes_hqi As Int32)
	End Sub

	''' <summary>
	''' Only CodCargo_hqi is checked because it is the only key of reference type; the Int32 keys
	''' cannot be Nothing. Failing field names are collected with a trailing comma, for example
	''' 'CodCargo_hqi,', and passed to ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objHierarquiaIntegranteInfo As HierarquiaIntegranteInfo)
		Dim camposInvalidos As String = ""
		Try
			If objHierarquiaIntegranteInfo.CodCargo_hqi Is Nothing Then
				camposInvalidos &= "CodCargo_hqi,"
			End If
			If camposInvalidos <> "" Then
				Throw New ExceptionValoresInvalidos("", camposInvalidos)
			End If
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Writes an Info into the recordset as an upsert. When rows are loaded, FindByPrimaryKey looks
	''' for the same key; if the view is at EOF no match exists and a row is added, otherwise the
	''' matched current row is overwritten. With an empty recordset a row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objHierarquiaIntegranteInfo As HierarquiaIntegranteInfo)
		Try
          	
           	ValidaDados(objHierarquiaIntegranteInfo)
           	
			If MyBase.RowCount <> 0 Then
				MyBase.FindByPrimaryKey(objHierarquiaIntegranteInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
           	
           	' Keys are copied without a NULL check because validation has already rejected a
           	' Nothing CodCargo_hqi.
           	Me.CodHrq_hqi = objHierarquiaIntegranteInfo.CodHrq_hqi
           	Me.CodCargo_hqi = objHierarquiaIntegranteInfo.CodCargo_hqi
           	Me.CodPes_hqi = objHierarquiaIntegranteInfo.CodPes_hqi
           
			' Each optional column takes its NULL state from the Info rather than a default value,
			' so a Super column that is NULL in the Info is cleared in the row as well.
			If objHierarquiaIntegranteInfo.IsColumnNull(objHierarquiaIntegranteInfo.ColumnNames().CodHrqSuper_hqi) Then
				MyBase.SetColumnNull(objHierarquiaIntegranteInfo.ColumnNames().CodHrqSuper_hqi)
			Else
				Me.CodHrqSuper_hqi = objHierarquiaIntegranteInfo.CodHrqSuper_hqi
			End If
			If objHierarquiaIntegranteInfo.IsColumnNull(objHierarquiaIntegranteInfo.ColumnNames().CodCargoSuper_hqi) Then
				MyBase.SetColumnNull(objHierarquiaIntegranteInfo.ColumnNames().CodCargoSuper_hqi)
			Else
				Me.CodCargoSuper_hqi = objHierarquiaIntegranteInfo.CodCargoSuper_hqi
			End If
			If objHierarquiaIntegranteInfo.IsColumnNull(objHierarquiaIntegranteInfo.ColumnNames().CodPesSuper_hqi) Then
				MyBase.SetColumnNull(objHierarquiaIntegranteInfo.ColumnNames().CodPesSuper_hqi)
			Else
				Me.CodPesSuper_hqi = objHierarquiaIntegranteInfo.CodPesSuper_hqi
			End If
		Catch
			Throw
		End Try
          
	End Sub

	''' <summary>
	''' Validation runs first, so a Nothing CodCargo_hqi raises ExceptionValoresInvalidos before the
	''' base Insert is reached.
	''' </summary>
	Public Sub Insert(ByVal objHierarquiaIntegranteInfo As HierarquiaIntegranteInfo)
		Try
          	
           	ValidaDados(objHierarquiaIntegranteInfo)
			MyBase.Insert(objHierarquiaIntegranteInfo)
           
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validate, then hand the Info to the base Alter.
	''' </summary>
	Public Sub Alter(ByVal objHierarquiaIntegranteInfo As HierarquiaIntegranteInfo)
		Try
           	
			ValidaDados(objHierarquiaIntegranteInfo)
           
			MyBase.Alter(objHierarquiaIntegranteInfo)
		Catch
			Throw
		End Try
          
	End Sub

	''' <summary>
	''' Wraps the three key values in a fresh Info, leaving the Super columns unset, and delegates
	''' to the Info overload.
	''' </summary>
	Public Sub Delete(ByVal CodCargo_hqi As String, ByVal CodHrq_hqi As Int32, ByVal CodPes_hqi As Int32)
		Try
           	
           	ValidaDELETE(CodCargo_hqi, CodHrq_hqi, CodPes_hqi)

			Dim HierarquiaIntegranteInfo As New HierarquiaIntegranteInfo
			HierarquiaIntegranteInfo.CodHrq_hqi = CodHrq_hqi
			HierarquiaIntegranteInfo.CodCargo_hqi = CodCargo_hqi
			HierarquiaIntegranteInfo.CodPes_hqi = CodPes_hqi
           
			Delete(HierarquiaIntegranteInfo)
		Catch
			Throw
		End Try
	End Sub			


	Public Sub Delete(ByVal objHierarquiaIntegranteInfo As HierarquiaIntegranteInfo)

		Dim HierarquiaIntegrante As New HierarquiaIntegrante
		Try
           	
           	ValidaDELETE(objHierarquiaIntegranteInfo.CodCargo_hqi, objHierarquiaIntegranteInfo.CodHrq_hqi, objHierarquiaIntegranteInfo.CodPes_hqi)

			' The base Delete acts on the Info first; the steps below then also remove the
			' matching row from the loaded recordset so it no longer appears in DefaultView.
			MyBase.Delete(objHierarquiaIntegranteInfo)
            	
			If MyBase.RowCount <> 0 Then
           	
				' The search below can move the cursor, so the current position and filter are
				' saved here and restored at the end, leaving the caller's place in the rows as it
				' was.
				MyBase.ArmazenarPosicaoEFiltro()
           
				' A copy holding only the three key values is passed to the search.
				Dim HierarquiaIntegranteInfo As New HierarquiaIntegranteInfo
				HierarquiaIntegranteInfo.CodHrq_hqi = objHierarquiaIntegranteInfo.CodHrq_hqi
				HierarquiaIntegranteInfo.CodCargo_hqi = objHierarquiaIntegranteInfo.CodCargo_hqi
				HierarquiaIntegranteInfo.CodPes_hqi = objHierarquiaIntegranteInfo.CodPes_hqi
				MyBase.FindByPrimaryKey(HierarquiaIntegranteInfo)
	 
				' EOF means the row is not among the loaded rows, so nothing is removed locally;
				' adAffectCurrent limits both the delete and AcceptChanges to that single row.
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
           
				MyBase.RestaurarPosicaoFiltro()
				
			End If
			
		Catch
			Throw
		End Try
	End Sub

	''' <summary>
	''' The values are read from the current row. The condition is false when the cursor is at BOF or
	''' EOF, which means there is no current row, and then an Info with no values set is returned.
	''' </summary>
	Public Function GetInfoData() As HierarquiaIntegranteInfo
		Dim HierarquiaIntegranteInfo As New HierarquiaIntegranteInfo

		If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
			HierarquiaIntegranteInfo.CodHrq_hqi = CodHrq_hqi
			HierarquiaIntegranteInfo.CodCargo_hqi = CodCargo_hqi
			HierarquiaIntegranteInfo.CodPes_hqi = CodPes_hqi
			' Each Super column is copied only when it is not NULL, so a NULL in the row is not
			' turned into a default value in the Info.
			If Not MyBase.IsColumnNull(ColumnNames.CodHrqSuper_hqi) Then
				HierarquiaIntegranteInfo.CodHrqSuper_hqi = CodHrqSuper_hqi
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CodCargoSuper_hqi) Then
			HierarquiaIntegranteInfo.CodCargoSuper_hqi = CodCargoSuper_hqi
			End If
			If Not MyBase.IsColumnNull(ColumnNames.CodPesSuper_hqi) Then
			HierarquiaIntegranteInfo.CodPesSuper_hqi = CodPesSuper_hqi
			End If
		End If 

		Return HierarquiaIntegranteInfo
	End Function

	''' <summary>
	''' Parameter definitions for the six columns, used by the commands, the where and aggregate
	''' helpers and the joins. Each getter calls CriaADODBAParameter again on every access and
	''' nothing is cached here; the Int columns pass size 0 and the VarChar columns size 5.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class Parameters 
       	
       	Public Shared ReadOnly Property CodHrq_hqi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodHrq_hqi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodCargo_hqi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargo_hqi", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPes_hqi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPes_hqi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodHrqSuper_hqi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodHrqSuper_hqi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodCargoSuper_hqi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodCargoSuper_hqi", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodPesSuper_hqi() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodPesSuper_hqi", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
	End Class	
	
	''' <summary>
	''' COM-visible counterpart of ColumnNames: constants are not reachable through a COM interface,
	''' so each name is also exposed as a read-only instance property returning the same text.
	''' </summary>
	<ComClass()> _
	Public Class HierarquiaIntegranteColumnNames
		Public ReadOnly Property CodHrq_hqi() As String
			Get
				Return "CodHrq_hqi"
			End Get
		End Property
		Public ReadOnly Property CodCargo_hqi() As String
			Get
				Return "CodCargo_hqi"
			End Get
		End Property
		Public ReadOnly Property CodPes_hqi() As String
			Get
				Return "CodPes_hqi"
			End Get
		End Property
		Public ReadOnly Property CodHrqSuper_hqi() As String
			Get
				Return "CodHrqSuper_hqi"
			End Get
		End Property
		Public ReadOnly Property CodCargoSuper_hqi() As String
			Get
				Return "CodCargoSuper_hqi"
			End Get
		End Property
		Public ReadOnly Property CodPesSuper_hqi() As String
			Get
				Return "CodPesSuper_hqi"
			End Get
		End Property
	End Class

	''' <summary>
	''' Creates the column-name object on the first call and returns that same instance, held in us,
	''' on every later call.
	''' </summary>
	Public Function ColumnNamesCOM() As HierarquiaIntegranteColumnNames
		If us Is Nothing Then
			us = New HierarquiaIntegranteColumnNames()
		End If
		Return us
	End Function
	Private us As HierarquiaIntegranteColumnNames


	''' <summary>
	''' Compile-time column names used by the accessors, IsColumnNull, SetColumnNull and the query
	''' helpers; each must equal the table's column name.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class ColumnNames
     	Public Const CodHrq_hqi As String = "CodHrq_hqi"
		Public Const CodCargo_hqi As String = "CodCargo_hqi"
		Public Const CodPes_hqi As String = "CodPes_hqi"
		Public Const CodHrqSuper_hqi As String = "CodHrqSuper_hqi"
		Public Const CodCargoSuper_hqi As String = "CodCargoSuper_hqi"
		Public Const CodPesSuper_hqi As String = "CodPesSuper_hqi"
	End Class
	
	''' <summary>
	''' One Field slot per column, passed together with the column name to GetField by every typed
	''' accessor.
	''' </summary>
	Private Class MyFields
		Public Property CodHrq_hqi As UAUADODB.Field
		Public Property CodCargo_hqi As UAUADODB.Field
		Public Property CodPes_hqi As UAUADODB.Field
		Public Property CodHrqSuper_hqi As UAUADODB.Field
		Public Property CodCargoSuper_hqi As UAUADODB.Field
		Public Property CodPesSuper_hqi As UAUADODB.Field
	End Class
	
	''' <summary>
	''' One instance per entity, shared by all the typed accessors.
	''' </summary>
	Private fields As MyFields = New MyFields


	''' <summary>
	''' Builds EQUAL filters on the owning entity's Query, one per column.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub
		
		''' <summary>
		''' Created lazily and reused; it keeps a reference to this clause so its properties can
		''' reach the entity's Query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter

			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			Public Sub New(clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Every read creates a new EQUAL WhereParameter and registers it with the Query under
			''' QuerySource, so reading the same tear-off property twice adds two conditions on that
			''' column.
			''' </summary>
			Public ReadOnly Property CodHrq_hqi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodHrq_hqi, Parameters.CodHrq_hqi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodCargo_hqi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodCargo_hqi, Parameters.CodCargo_hqi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodPes_hqi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodPes_hqi, Parameters.CodPes_hqi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodHrqSuper_hqi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodHrqSuper_hqi, Parameters.CodHrqSuper_hqi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodCargoSuper_hqi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodCargoSuper_hqi, Parameters.CodCargoSuper_hqi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodPesSuper_hqi() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.CodPesSuper_hqi, Parameters.CodPesSuper_hqi, WhereParameter.Operand.EQUAL)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	
		''' <summary>
		''' Cached form: the first read registers a condition through TearOff and later reads return
		''' the same object, so repeated use adds no duplicates. TearOff is the way to put a second
		''' condition on the same column.
		''' </summary>
		Public ReadOnly Property CodHrq_hqi() As WhereParameter 
			Get
				If _CodHrq_hqi_W Is Nothing Then
					_CodHrq_hqi_W = TearOff.CodHrq_hqi
				End If
				Return _CodHrq_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_hqi() As WhereParameter 
			Get
				If _CodCargo_hqi_W Is Nothing Then
					_CodCargo_hqi_W = TearOff.CodCargo_hqi
				End If
				Return _CodCargo_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodPes_hqi() As WhereParameter 
			Get
				If _CodPes_hqi_W Is Nothing Then
					_CodPes_hqi_W = TearOff.CodPes_hqi
				End If
				Return _CodPes_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodHrqSuper_hqi() As WhereParameter 
			Get
				If _CodHrqSuper_hqi_W Is Nothing Then
					_CodHrqSuper_hqi_W = TearOff.CodHrqSuper_hqi
				End If
				Return _CodHrqSuper_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodCargoSuper_hqi() As WhereParameter 
			Get
				If _CodCargoSuper_hqi_W Is Nothing Then
					_CodCargoSuper_hqi_W = TearOff.CodCargoSuper_hqi
				End If
				Return _CodCargoSuper_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodPesSuper_hqi() As WhereParameter 
			Get
				If _CodPesSuper_hqi_W Is Nothing Then
					_CodPesSuper_hqi_W = TearOff.CodPesSuper_hqi
				End If
				Return _CodPesSuper_hqi_W
			End Get
		End Property

		Private _CodHrq_hqi_W As WhereParameter = Nothing
		Private _CodCargo_hqi_W As WhereParameter = Nothing
		Private _CodPes_hqi_W As WhereParameter = Nothing
		Private _CodHrqSuper_hqi_W As WhereParameter = Nothing
		Private _CodCargoSuper_hqi_W As WhereParameter = Nothing
		Private _CodPesSuper_hqi_W As WhereParameter = Nothing


		''' <summary>
		''' Drops the cached conditions and flushes the Query's where parameters together. Clearing
		''' only the cache would leave old conditions in the query, and flushing only the query
		''' would leave cached objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_CodHrq_hqi_W = Nothing
		_CodCargo_hqi_W = Nothing
		_CodPes_hqi_W = Nothing
		_CodHrqSuper_hqi_W = Nothing
		_CodCargoSuper_hqi_W = Nothing
		_CodPesSuper_hqi_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates: tear-off reads add a new AggregateParameter to the Query
	''' on every access, while the cached properties add one per column until AggregateClauseReset.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			_entity = entity
		End Sub
	
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Aggregate parameters are registered without a table name, unlike the where
			''' parameters, which pass QuerySource.
			''' </summary>
			Public ReadOnly Property CodHrq_hqi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodHrq_hqi, Parameters.CodHrq_hqi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodCargo_hqi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodCargo_hqi, Parameters.CodCargo_hqi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodPes_hqi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodPes_hqi, Parameters.CodPes_hqi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodHrqSuper_hqi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodHrqSuper_hqi, Parameters.CodHrqSuper_hqi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodCargoSuper_hqi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodCargoSuper_hqi, Parameters.CodCargoSuper_hqi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodPesSuper_hqi() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.CodPesSuper_hqi, Parameters.CodPesSuper_hqi)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	
		Public ReadOnly Property CodHrq_hqi() As AggregateParameter 
			Get
				If _CodHrq_hqi_W Is Nothing Then
					_CodHrq_hqi_W = TearOff.CodHrq_hqi
				End If
				Return _CodHrq_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodCargo_hqi() As AggregateParameter 
			Get
				If _CodCargo_hqi_W Is Nothing Then
					_CodCargo_hqi_W = TearOff.CodCargo_hqi
				End If
				Return _CodCargo_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodPes_hqi() As AggregateParameter 
			Get
				If _CodPes_hqi_W Is Nothing Then
					_CodPes_hqi_W = TearOff.CodPes_hqi
				End If
				Return _CodPes_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodHrqSuper_hqi() As AggregateParameter 
			Get
				If _CodHrqSuper_hqi_W Is Nothing Then
					_CodHrqSuper_hqi_W = TearOff.CodHrqSuper_hqi
				End If
				Return _CodHrqSuper_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodCargoSuper_hqi() As AggregateParameter 
			Get
				If _CodCargoSuper_hqi_W Is Nothing Then
					_CodCargoSuper_hqi_W = TearOff.CodCargoSuper_hqi
				End If
				Return _CodCargoSuper_hqi_W
			End Get
		End Property

		Public ReadOnly Property CodPesSuper_hqi() As AggregateParameter 
			Get
				If _CodPesSuper_hqi_W Is Nothing Then
					_CodPesSuper_hqi_W = TearOff.CodPesSuper_hqi
				End If
				Return _CodPesSuper_hqi_W
			End Get
		End Property

		Private _CodHrq_hqi_W As AggregateParameter = Nothing
		Private _CodCargo_hqi_W As AggregateParameter = Nothing
		Private _CodPes_hqi_W As AggregateParameter = Nothing
		Private _CodHrqSuper_hqi_W As AggregateParameter = Nothing
		Private _CodCargoSuper_hqi_W As AggregateParameter = Nothing
		Private _CodPesSuper_hqi_W As AggregateParameter = Nothing


		''' <summary>
		''' Same two-part reset as WhereClauseReset, this time flushing the aggregate parameters.
		''' </summary>
		Public Sub AggregateClauseReset()

		_CodHrq_hqi_W = Nothing
		_CodCargo_hqi_W = Nothing
		_CodPes_hqi_W = Nothing
		_CodHrqSuper_hqi_W = Nothing
		_CodCargoSuper_hqi_W = Nothing
		_CodPesSuper_hqi_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class		
	
	''' <summary>
	''' Wraps one JoinParameter from the join list and exposes that join's conditions for each
	''' column of this table.
	''' </summary>
	<ComVisibleAttribute(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Built from the wrapped JoinParameter rather than from this clause, so the tear-off reads
		''' and writes the join's own condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter

			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisibleAttribute(False)>
		Public Class TearOffJoinParameter

			Public Sub New(clause As JoinParameter)
				Me._clause = clause
			End Sub
		
	
			''' <summary>
			''' Unlike the where tear-off, this first looks up JoinConditions by column name and
			''' only creates and adds a condition when none exists, so each column has at most one
			''' condition per join. New conditions carry the table name HierarquiaIntegrante.
			''' </summary>
			Public ReadOnly Property CodHrq_hqi() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodHrq_hqi) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodHrq_hqi)
					Else
						condicao = New JoinCondition(ColumnNames.CodHrq_hqi, Parameters.CodHrq_hqi, "", WhereParameter.Operand.EQUAL, False, Nothing, "HierarquiaIntegrante")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodCargo_hqi() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargo_hqi) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodCargo_hqi)
					Else
						condicao = New JoinCondition(ColumnNames.CodCargo_hqi, Parameters.CodCargo_hqi, "", WhereParameter.Operand.EQUAL, False, Nothing, "HierarquiaIntegrante")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodPes_hqi() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPes_hqi) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodPes_hqi)
					Else
						condicao = New JoinCondition(ColumnNames.CodPes_hqi, Parameters.CodPes_hqi, "", WhereParameter.Operand.EQUAL, False, Nothing, "HierarquiaIntegrante")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodHrqSuper_hqi() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodHrqSuper_hqi) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodHrqSuper_hqi)
					Else
						condicao = New JoinCondition(ColumnNames.CodHrqSuper_hqi, Parameters.CodHrqSuper_hqi, "", WhereParameter.Operand.EQUAL, False, Nothing, "HierarquiaIntegrante")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodCargoSuper_hqi() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodCargoSuper_hqi) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodCargoSuper_hqi)
					Else
						condicao = New JoinCondition(ColumnNames.CodCargoSuper_hqi, Parameters.CodCargoSuper_hqi, "", WhereParameter.Operand.EQUAL, False, Nothing, "HierarquiaIntegrante")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodPesSuper_hqi() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CodPesSuper_hqi) Then
						condicao = Me._clause.JoinConditions(ColumnNames.CodPesSuper_hqi)
					Else
						condicao = New JoinCondition(ColumnNames.CodPesSuper_hqi, Parameters.CodPesSuper_hqi, "", WhereParameter.Operand.EQUAL, False, Nothing, "HierarquiaIntegrante")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	
		''' <summary>
		''' Result columns are stored on the JoinParameter itself, so they persist even though
		''' JoinsProxy hands out a new JoinClause on each lookup.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName )
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		
		''' <summary>
		''' Clears the dictionary and the cached fields together; clearing only the dictionary would
		''' let the cached properties keep returning conditions that are no longer part of the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodHrq_hqi_J = Nothing
			Me._CodCargo_hqi_J = Nothing
			Me._CodPes_hqi_J = Nothing
			Me._CodHrqSuper_hqi_J = Nothing
			Me._CodCargoSuper_hqi_J = Nothing
			Me._CodPesSuper_hqi_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand= WhereParameter.Operand.EQUAL) As JoinCondition
			Dim columnName As String
			If FromJoinClause Is nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias+  "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
				
			Dim result As JoinCondition
				
			If (Me._joinparameter.JoinConditions.ContainsKey(columnName)) Then
				result = Me._joinparameter.JoinConditions(columnName)
			Else 
				result = New JoinCondition(columnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(result)
			End If
			Return result
		End Function
			
		''' <summary>
		''' Cached on this JoinClause instance only; because JoinsProxy creates a new wrapper per
		''' lookup, a later lookup starts with empty caches and finds the condition again through
		''' the dictionary in TearOff.
		''' </summary>
		Public ReadOnly Property CodHrq_hqi() As JoinCondition 
			Get
				If _CodHrq_hqi_J Is Nothing Then
					_CodHrq_hqi_J = TearOff.CodHrq_hqi
				End If
				Return _CodHrq_hqi_J
			End Get
		End Property

		Public ReadOnly Property CodCargo_hqi() As JoinCondition 
			Get
				If _CodCargo_hqi_J Is Nothing Then
					_CodCargo_hqi_J = TearOff.CodCargo_hqi
				End If
				Return _CodCargo_hqi_J
			End Get
		End Property

		Public ReadOnly Property CodPes_hqi() As JoinCondition 
			Get
				If _CodPes_hqi_J Is Nothing Then
					_CodPes_hqi_J = TearOff.CodPes_hqi
				End If
				Return _CodPes_hqi_J
			End Get
		End Property

		Public ReadOnly Property CodHrqSuper_hqi() As JoinCondition 
			Get
				If _CodHrqSuper_hqi_J Is Nothing Then
					_CodHrqSuper_hqi_J = TearOff.CodHrqSuper_hqi
				End If
				Return _CodHrqSuper_hqi_J
			End Get
		End Property

		Public ReadOnly Property CodCargoSuper_hqi() As JoinCondition 
			Get
				If _CodCargoSuper_hqi_J Is Nothing Then
					_CodCargoSuper_hqi_J = TearOff.CodCargoSuper_hqi
				End If
				Return _CodCargoSuper_hqi_J
			End Get
		End Property

		Public ReadOnly Property CodPesSuper_hqi() As JoinCondition 
			Get
				If _CodPesSuper_hqi_J Is Nothing Then
					_CodPesSuper_hqi_J = TearOff.CodPesSuper_hqi
				End If
				Return _CodPesSuper_hqi_J
				
			End Get
		End Property
		

		Private _CodHrq_hqi_J As JoinCondition = Nothing
		Private _CodCargo_hqi_J As JoinCondition = Nothing
		Private _CodPes_hqi_J As JoinCondition = Nothing
		Private _CodHrqSuper_hqi_J As JoinCondition = Nothing
		Private _CodCargoSuper_hqi_J As JoinCondition = Nothing
		Private _CodPesSuper_hqi_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped join; every condition and result column that outlives this wrapper is stored
		''' there.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Join list handed to the Query by the Joins property; its indexer narrows a lookup by alias
	''' to this entity's JoinClause.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		''' <summary>
		''' Returns Nothing for an unknown alias instead of raising, and a new wrapper around the
		''' stored JoinParameter for a known one.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				else
					Return Nothing
				End If
			End Get
		End Property
	End Class
End Class
