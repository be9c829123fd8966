' Maps the LogUAUApi table onto the SqlClientEntity base. The table has the integer identity key
' Id_luapi and the text column Log_luapi. The class adds typed accessors, SQL command builders,
' and validated insert, update, delete and row-merge operations. The nested Where, Aggregate and
' Join clause classes each lazily create a tear-off helper, which builds a parameter or condition
' and registers it with the entity's Query; their own properties cache the result so repeated
' reads register it only once. Parameters supplies the ADODB parameters used by the command
' builders, and the constructor sets QuerySource, which every generated statement and loader
' reads.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _LogUAUApi
	Inherits SqlClientEntity

#Region "Where Clause"
  <ComVisible(False)> _
  Public Class WhereClause

#Region "TearOff's"
''' <summary>
''' Each property read here builds a new equality WhereParameter and adds it to the owning entity's
''' Query, so reading the same property twice registers two conditions; the caching properties of
''' WhereClause exist to avoid that.
''' </summary>
<ComVisible(False)> _
Public Class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

	Public ReadOnly Property Id_luapi() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Id_luapi", Parameters.Id_luapi, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property

	Public ReadOnly Property Log_luapi() As WhereParameter
		Get
			Dim where As WhereParameter = New WhereParameter("Log_luapi", Parameters.Log_luapi, WhereParameter.Operand.Equal)
			Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
			Return where
		End Get
	End Property


	Private _clause as WhereClause
End Class
#End Region	

''' <summary>
''' Caches the first tear-off result, so later reads return the same WhereParameter without adding
''' another condition to the Query until WhereClauseReset clears the cache.
''' </summary>
Public ReadOnly Property Id_luapi() As WhereParameter 
	Get
		If _Id_luapi_W Is Nothing Then
			_Id_luapi_W = TearOff.Id_luapi
		End If
		Return _Id_luapi_W
	End Get
End Property

Public ReadOnly Property Log_luapi() As WhereParameter 
	Get
		If _Log_luapi_W Is Nothing Then
			_Log_luapi_W = TearOff.Log_luapi
		End If
		Return _Log_luapi_W
	End Get
End Property

Private _Id_luapi_W As WhereParameter = Nothing
Private _Log_luapi_W As WhereParameter = Nothing

	''' <summary>
	''' Clearing the cached fields and flushing the Query together keeps them consistent; flushing
	''' alone would leave cached parameters that no longer belong to the Query, and the next read
	''' would not re-register them.
	''' </summary>
	Public Sub WhereClauseReset()

	_Id_luapi_W = Nothing
		_Log_luapi_W = Nothing
		Me._entity.Query.FlushWhereParameters()

	End Sub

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

#Region "TearOffWhereParameter class"

Private _tearOff As TearOffWhereParameter

#End Region	

Private _entity As BusinessEntity
  End Class

''' <summary>
''' Created on first access and kept for the entity's lifetime, so the cached WhereParameters
''' survive between calls until reset.
''' </summary>
Public ReadOnly Property Where As WhereClause
	Get
		if _whereClause Is Nothing then
			_whereClause = new WhereClause(Me)
		end if

		return _whereClause
	End Get
End Property

Private _whereClause As WhereClause = Nothing		
#End Region	

#Region "Aggregate Clause"
  <ComVisible(False)> _
  Public Class AggregateClause

Public Sub New(ByVal entity As BusinessEntity)
	Me._entity = entity
End Sub

''' <summary>
''' The tear-off is created once per clause; its properties register a new AggregateParameter with
''' the Query on every read.
''' </summary>
Public ReadOnly Property TearOff As TearOffAggregateParameter
	Get
		if _tearOff Is Nothing Then				
			_tearOff = new TearOffAggregateParameter(Me)
		End If

		return _tearOff
	End Get
End Property	

#Region "AggregateParameter TearOff's"
<ComVisible(False)> _
Public class TearOffAggregateParameter

	Public Sub New(ByVal clause As AggregateClause)
		Me._clause = clause
	End Sub


Public ReadOnly Property Id_luapi() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter("Id_luapi", Parameters.Id_luapi)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property

Public ReadOnly Property Log_luapi() As AggregateParameter
	Get
		Dim where As AggregateParameter = New AggregateParameter("Log_luapi", Parameters.Log_luapi)
		Me._clause._entity.Query.AddAggregateParameter(where)
		Return where
	End Get
End Property


	Private _clause as AggregateClause
End Class
#End Region	

''' <summary>
''' Caches the aggregate the same way as WhereClause, so the Id_luapi aggregate is added to the
''' Query only once until AggregateClauseReset runs.
''' </summary>
Public ReadOnly Property Id_luapi() As AggregateParameter 
	Get
		If _Id_luapi_W Is Nothing Then
			_Id_luapi_W = TearOff.Id_luapi
		End If
		Return _Id_luapi_W
	End Get
End Property

Public ReadOnly Property Log_luapi() As AggregateParameter 
	Get
		If _Log_luapi_W Is Nothing Then
			_Log_luapi_W = TearOff.Log_luapi
		End If
		Return _Log_luapi_W
	End Get
End Property

Private _Id_luapi_W As AggregateParameter = Nothing
Private _Log_luapi_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the cached aggregates and flushes the Query's aggregate list together so the next
	''' property read registers a fresh parameter.
	''' </summary>
	Public Sub AggregateClauseReset()

_Id_luapi_W = Nothing
		_Log_luapi_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

Private _entity As BusinessEntity
Private _tearOff As TearOffAggregateParameter
  End Class

Public ReadOnly Property Aggregate As AggregateClause
	Get
		if _aggregateClause Is Nothing then
			_aggregateClause = new AggregateClause(Me)				
		end if

		return _aggregateClause
	End Get
End Property

Private _aggregateClause As AggregateClause = Nothing		
#End Region	

Protected Overrides Function GetInsertCommand() as Command

	Dim cmd as Command = new Command()
	Dim strParametros as New Text.StringBuilder()
	Dim strValores as New Text.StringBuilder()
	cmd.CommandType = CommandTypeEnum.adCmdText

	' CreateParameters appends Log_luapi before Id_luapi, so the positional ? placeholders line
	' up: the VALUES list takes Log_luapi and the last ? receives the identity.
	CreateParameters(cmd)


	For Each p as Parameter in cmd.Parameters

		' The identity column is left out of the column and value lists; for example, the two
		' parameters give "[Log_luapi]" and "?" once the trailing commas are cut by ToString(0,
		' Length - 1).
		If p.Name <> Parameters.Id_luapi.Name Then

			strParametros.Append("[")
			strParametros.Append(p.Name.Replace("@", ""))
			strParametros.Append("],")

			strValores.Append("?,")

		End If

	Next

	Dim pId_luapi As New Parameter()

	' Marking Id_luapi as output lets the trailing SELECT assign SCOPE_IDENTITY() to it, returning
	' the key generated by this insert.
	cmd.Parameters(Parameters.Id_luapi.Name).Direction = ParameterDirectionEnum.adParamOutput
	
	cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " + _
		" SELECT {3} = SCOPE_IDENTITY() " + _
		" ", _
		New Object(){ Me.QuerySource, _
		strParametros.ToString(0, strParametros.Length - 1), _
		strValores.ToString(0, strValores.Length - 1), _
		"?" _
		})

return cmd
End Function

Protected Overrides Function GetUpdateCommand() as Command

	Dim cmd as Command = new Command()
	cmd.CommandType = CommandTypeEnum.adCmdText

	CreateParameters(cmd)


	' Both columns are passed so that GetSQLUpdate can build the SET list and the key condition
	' from the same parameter collection.
	cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

return cmd
End Function

Protected Overrides Function GetDeleteCommand() as Command

Dim strParameters As New Text.StringBuilder()
	
	Dim cmd as Command = new Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameter is needed; CriaDeclaracaoParametros turns it into declaration
		' text that is placed ahead of the DELETE, whose WHERE comes from GetWherePrimaryKey.
		cmd.Parameters.Append(Parameters.Id_luapi)				
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

return cmd
End Function

Private Sub CreateParameters(ByVal cmd as Command)

	cmd.Parameters.Append(Parameters.Log_luapi)
	cmd.Parameters.Append(Parameters.Id_luapi)
End Sub

''' <summary>
''' A single-element array because the table's key is the one identity column, which
''' GetIdentityField also reports.
''' </summary>
Protected Overrides Function GetPrimaryKeyFields() As String()
	Dim value(0) as System.String
	value(0) = ColumnNames.Id_luapi
	return value
End Function

Protected Overrides Function GetIdentityField() As String
	Return ColumnNames.Id_luapi
End Function

''' <summary>
''' Moves to row Index counted from zero. Index &lt;= 0 rewinds. Index &gt;= RowCount steps
''' to the last row; for example, RowCount 3 with Index 5 gives two MoveNext calls.
''' </summary>
Public Sub Item(ByVal Index As Integer)

	Dim i As Integer
	If Index >= Me.RowCount Then
		Me.Rewind()
		' With RowCount 0, any Index takes this branch, the loop from 0 to -2 does not run, and
		' only Rewind happens.
		For i = 0 To Me.RowCount - 2
			Me.MoveNext()
		Next
	Else
		If Index <= 0 Then
			Me.Rewind()
		Else
			Me.Rewind()
			For i = 0 To Index - 1
				Me.MoveNext()
			Next
		End If
	End If

End Sub

<ComVisible(False)> _
Public Class JoinClause

#Region "Join TearOff"		

''' <summary>
''' Looks up conditions by column name in the JoinParameter's dictionary, so a second read returns
''' the existing condition instead of adding a duplicate.
''' </summary>
<ComVisible(False)> _
Public Class TearOffJoinParameter

Public Sub New(ByVal clause As JoinParameter)
	Me._clause = clause
End Sub

		Public ReadOnly Property Id_luapi() As JoinCondition
	Get
		If Me._clause.JoinConditions.ContainsKey("Id_luapi") Then
			Return Me._clause.JoinConditions("Id_luapi")
		Else
			Dim where As JoinCondition = New JoinCondition("Id_luapi", Parameters.Id_luapi, "", WhereParameter.Operand.Equal, False, Nothing, "LogUAUApi")
			Me._clause.AddJoinCondition(where)
			Return where
		End If
		
	End Get
End Property

Public ReadOnly Property Log_luapi() As JoinCondition
	Get
		If Me._clause.JoinConditions.ContainsKey("Log_luapi") Then
			Return Me._clause.JoinConditions("Log_luapi")
		Else
			Dim where As JoinCondition = New JoinCondition("Log_luapi", Parameters.Log_luapi, "", WhereParameter.Operand.Equal, False, Nothing, "LogUAUApi")
			Me._clause.AddJoinCondition(where)
			Return where
		End If
		
	End Get
End Property


Private _clause As JoinParameter
End Class
#End Region

Public Sub New(ByVal JParameter As JoinParameter)
	Me._joinparameter = JParameter
End Sub


Public ReadOnly Property TearOff() As TearOffJoinParameter
	Get
		If _tearOff Is Nothing Then					
			Me._tearOff = new TearOffJoinParameter(Me._joinparameter)
		End If

		Return Me._tearOff
	End Get
End Property


''' <summary>
''' Clears the dictionary and the cached fields together; otherwise Id_luapi and Log_luapi would
''' keep returning conditions no longer in the JoinParameter.
''' </summary>
Protected Sub ClearJoinConditions()

     			 Me._joinparameter.JoinConditions.Clear()
     			 Me._Id_luapi_J = Nothing
     			 Me._Log_luapi_J = Nothing

End Sub

''' <summary>
''' The condition key is the column name without "@" when no source clause is given, for example
''' "Id_luapi", or alias-qualified otherwise, for example "[L].[Id_luapi]" for alias L. An existing
''' key returns its condition unchanged, including its original operand.
''' </summary>
Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
	Dim _jc As JoinCondition
	Dim CampoFrom As String

	If FromJoinClause Is Nothing Then
		CampoFrom = ColumnParameter.Name.Replace("@", "")
	Else
		CampoFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
	End If

	If Me._joinparameter.JoinConditions.ContainsKey(CampoFrom) Then
		_jc = Me._joinparameter.JoinConditions(CampoFrom)
	Else
		_jc = new JoinCondition(CampoFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
		Me._joinparameter.AddJoinCondition(_jc)
	End If

		Return _jc
End Function

			Public ReadOnly Property Id_luapi() As JoinCondition 
	Get
		If _Id_luapi_J Is Nothing Then
			_Id_luapi_J = TearOff.Id_luapi
		End If
		Return _Id_luapi_J
	End Get
End Property	

Public ReadOnly Property Log_luapi() As JoinCondition 
	Get
		If _Log_luapi_J Is Nothing Then
			_Log_luapi_J = TearOff.Log_luapi
		End If
		Return _Log_luapi_J
	End Get
End Property	

		Private _Id_luapi_J As JoinCondition = Nothing
		Private _Log_luapi_J As JoinCondition = Nothing

	Public Sub ClearResultColumn()
		Me._joinparameter.ClearResultColumnFromJoinedTable()
	End Sub

	Public Sub AddResultColumn(ByVal ColumnName As String )			
		Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
	End Sub

	Private _tearOff As TearOffJoinParameter
	Private _joinparameter As JoinParameter

End Class

#Region "Join Proxy"
<ComVisible(False)> _
Public Class JoinsProxy
Inherits ListJoinsParameter

Public Sub New

End Sub

''' <summary>
''' Returns Nothing when the alias is not present; otherwise it wraps the stored JoinParameter in a
''' new JoinClause on each read, so only conditions kept in the JoinParameter persist between reads.
''' </summary>
Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

	Get
		Dim clause As JoinClause = Nothing
		If MyBase.Contains(JoinedAlias) Then
			clause = New JoinClause(MyBase.Item(JoinedAlias))
		End If

		Return DirectCast(clause, JoinClause)

	End Get
End Property
End Class

''' <summary>
''' The proxy is handed to the Query the first time it is read, so joins added through it are the
''' ones the Query sees.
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

Private _joins As JoinsProxy
#End Region

	Private Sub ValidaDados (ByVal objLogUAUApiInfo As LogUAUApiInfo)
		Try
			ValidaDadosNotNull(objLogUAUApiInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE (ByVal Id_luapi As Integer)


	End Sub

	''' <summary>
	''' Names of missing required fields are collected with trailing commas, for example
	''' "Log_luapi," when Log_luapi is Nothing, and reported together in one
	''' ExceptionValoresInvalidos. An empty string is not Nothing and passes.
	''' </summary>
	Private Sub ValidaDadosNotNull (ByVal objLogUAUApiInfo As LogUAUApiInfo)
		Dim ExceptionDescription As String = ""

		Try
			If objLogUAUApiInfo.Log_luapi Is Nothing Then
				ExceptionDescription += "Log_luapi,"
			End If
			If ExceptionDescription <> "" Then
				 Throw (New ExceptionValoresInvalidos("", ExceptionDescription))
			End If

		Catch ex As Exception
			Throw
		End Try


	End Sub

Public Overrides Sub AddNew()
	MyBase.AddNew()
End Sub

''' <summary>
''' Merges into the loaded rows: when rows exist, it searches by primary key and adds a row only if
''' the search ends at EOF. Log_luapi is then written to the current row, either the matching one or
''' the new one. With no rows loaded, it always adds.
''' </summary>
Public Overloads Sub AddNew(ByVal objLogUAUApiInfo As LogUAUApiInfo)

	Try 
		ValidaDados(objLogUAUApiInfo)

		If Me.RowCount <> 0 Then

			 Me.FindByPrimaryKey(objLogUAUApiInfo)

			 If Me.DefaultView.EOF Then
			 
				MyBase.AddNew()

			End If
		Else
			  MyBase.AddNew()
		End If

			Log_luapi = objLogUAUApiInfo.Log_luapi		


	Catch ex As Exception
		throw 
	End Try

End Sub

''' <summary>
''' Returns the Id_luapi held by the info object after the base insert, so the caller gets whatever
''' value that object carries once MyBase.Insert returns.
''' </summary>
Public Function Insert(ByVal objLogUAUApiInfo As LogUAUApiInfo) As Integer
	Try
		ValidaDados(objLogUAUApiInfo)
		MyBase.Insert(objLogUAUApiInfo)
		Return objLogUAUApiInfo.Id_luapi
	Catch ex As Exception
		throw 
	End Try
End Function

Public Sub Alter(ByVal objLogUAUApiInfo As LogUAUApiInfo)
	Try
		ValidaDados(objLogUAUApiInfo)
		MyBase.Alter(objLogUAUApiInfo)
	Catch ex As Exception
		throw 
	End Try
End Sub

Public Sub Delete(ByVal Id_luapi as Integer)

	Try


		ValidaDELETE(Id_luapi)

		Dim objInfo As New LogUAUApiInfo		

		objInfo.Id_luapi = Id_luapi


		Delete(objInfo)

	Catch ex As Exception
		throw 
	End Try

End Sub

''' <summary>
''' Deletes through the base first; if rows are loaded, it also removes the matching in-memory row.
''' The position and filter are saved before FindByPrimaryKey moves the cursor and are restored
''' afterwards.
''' </summary>
Public Sub Delete(ByVal objLogUAUApiInfo As LogUAUApiInfo)


	Dim esp As New LogUAUApi()

	Try

	ValidaDELETE(objLogUAUApiInfo.Id_luapi)

		MyBase.Delete(objLogUAUApiInfo)

		If Me.RowCount <> 0 Then

			 Dim key As LogUAUApiInfo

			Me.ArmazenarPosicaoEFiltro()

				key = New LogUAUApiInfo
				key.Id_luapi = objLogUAUApiInfo.Id_luapi

			 Me.FindByPrimaryKey(key)

			 If Me.DefaultView.EOF = False Then

				Me.DefaultView.Delete()
				' Accepting changes right after the view delete keeps the removed row from
				' remaining as a pending change in the loaded data.
				Me.AcceptChanges()
				
  					End If

			 Me.RestaurarPosicaoFiltro()
		End If

	Catch ex As Exception
		Throw 						
	End Try

End Sub

''' <summary>
''' When the cursor is at EOF or BOF, an empty info object is returned, with Id_luapi at the Integer
''' default of 0 and Log_luapi Nothing.
''' </summary>
Public Function GetInfoData() As LogUAUApiInfo

	Dim objLogUAUApiInfo As New LogUAUApiInfo

	If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objLogUAUApiInfo.Id_luapi = Me.Id_luapi
		objLogUAUApiInfo.Log_luapi = Me.Log_luapi
	End If

	Return objLogUAUApiInfo

End Function

#Region "Parameters"
<ComVisible(False)> _
Public Class Parameters

''' <summary>
''' Each read calls CriaADODBAParameter again with the "@"-prefixed name that the builders strip
''' when forming column names and join keys.
''' </summary>
Public Shared ReadOnly Property Id_luapi As Parameter
	Get
		Return UAUADODBUtil.CriaADODBAParameter("@Id_luapi", System.Data.SqlDbType.Int, 0)				
	End Get
End Property

Public Shared ReadOnly Property Log_luapi As Parameter
	Get
		' 2147483647 is Int32.MaxValue, the size given for the Text column.
		Return UAUADODBUtil.CriaADODBAParameter("@Log_luapi", System.Data.SqlDbType.Text, 2147483647)				
	End Get
End Property

End Class
#End Region

<ComVisible(False)> _
Public Class ColumnNames

	Public Const Id_luapi As String = "Id_luapi"
	Public Const Log_luapi As String = "Log_luapi"
End Class

#Region "LogUAUApiColumnNames Class (Exposing column names to the Presentation Layer)"
<ComClass()> _
Public Class LogUAUApiColumnNames

	Public ReadOnly Property Id_luapi() As String
	Get
		Return ColumnNames.Id_luapi
	End Get
End Property

	Public ReadOnly Property Log_luapi() As String
	Get
		Return ColumnNames.Log_luapi
	End Get
End Property

End Class
#End Region	

''' <summary>
''' A Static local in an instance function is kept per instance, so each entity creates its
''' column-name object once and reuses it.
''' </summary>
Public Function ColumnNamesCOM() As LogUAUApiColumnNames
	Static objColumnNames As LogUAUApiColumnNames
	If objColumnNames Is Nothing Then
		objColumnNames = New LogUAUApiColumnNames()
	End If
	Return objColumnNames
End Function

Public Function LoadAll() As Boolean
	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource)
End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Id_luapi as Integer) As Boolean

		Dim listaParametros As ListDictionary = new ListDictionary()

		Dim sql As String = ""
		' The key parameter is declared in text ahead of the SELECT. sql is still empty when
		' concatenated here, so the statement ends with "WHERE " and the key condition from
		' GetWherePrimaryKey is appended when loading.
		listaParametros.Add(_LogUAUApi.Parameters.Id_luapi, Id_luapi)

		Dim declaracao As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)
		declaracao = declaracao + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sql

		sql = Me.GetWherePrimaryKey()

		return MyBase.LoadFromSql(declaracao + sql, listaParametros)
	End Function	

			Public Overridable Property Id_luapi As Integer

		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Id_luapi, ColumnNames.Id_luapi))
		End Get
		Set
			MyBase.SetInteger(MyBase.GetField(fields.Id_luapi, ColumnNames.Id_luapi), value)
		End Set
	End Property

	Public Overridable Property Log_luapi As String

		Get
			Return MyBase.GetString(MyBase.GetField(fields.Log_luapi, ColumnNames.Log_luapi))
		End Get
		Set
			MyBase.SetString(MyBase.GetField(fields.Log_luapi, ColumnNames.Log_luapi), value)
		End Set
	End Property


#Region "String Properties"

#Region "Int32"		

	''' <summary>
	''' Maps a null column to an empty string on read, and an empty string to a column null on
	''' write; any other text is converted through SetIntegerAsString.
	''' </summary>
	Public Overridable Property s_Id_luapi As String
		Get
			If Me.IsColumnNull(ColumnNames.Id_luapi) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.Id_luapi, ColumnNames.Id_luapi))
			End If
		End Get
		Set
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Id_luapi)
			Else
				Me.Id_luapi = Me.SetIntegerAsString(value)
			End If

		End Set
	End Property
#End Region	

#Region "String"		

	Public Overridable Property s_Log_luapi As String
		Get
			If Me.IsColumnNull(ColumnNames.Log_luapi) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.Log_luapi, ColumnNames.Log_luapi))
			End If
		End Get
		Set
			' Writing an empty string stores a database null rather than an empty text, so reading
			' it back through Log_luapi does not give an empty string.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Log_luapi)
			Else
				Me.Log_luapi = Me.SetStringAsString(value)
			End If

		End Set
	End Property
#End Region	

#End Region			

#Region "Fast Access Query String Properties"		

''' <summary>
''' QuerySource names the table for every generated statement, for LoadAll, and for the Where and
''' Aggregate registrations.
''' </summary>
Public Sub New()
	Me.QuerySource = "LogUAUApi"
End Sub	

''' <summary>
''' Holds one Field slot per column, passed with the column name to GetField by the typed property
''' accessors.
''' </summary>
Private class MyFields
Public Property Id_luapi As Field
Public Property Log_luapi As Field
End Class
Private fields As New MyFields()

#End Region	

End Class
