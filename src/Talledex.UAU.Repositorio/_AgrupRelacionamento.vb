' Maps rows of the AgrupRelacionamento table onto an ADO recordset entity: it loads every row or
' one row by the two-column key, builds the INSERT, UPDATE and DELETE commands, and exposes typed
' and string accessors for the four columns. Nested Where, Aggregate and Join clause objects
' create their parameters lazily and register each one with the entity's Query the first time its
' property is read. The Info-based AddNew, Insert and Alter check required columns before handing
' off to the base class. Delete also removes the matching row from the loaded recordset, saving
' and restoring the cursor position and filter around the change.
#Region "Usings"

Imports System
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Collections.Specialized

Imports System.Text
Imports System.Runtime.InteropServices


Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.Exceptions
Imports UAUADODB
Imports Talledex.UAU.DAL.DynamicQuery
#End Region


''' <summary>
''' Abstract base for the table's entity; the key is the pair NumGrlc_agr and NumRlc_agr, as
''' GetPrimaryKeyFields returns, and every member below addresses the table through QuerySource.
''' </summary>
Public MustInherit Class _AgrupRelacionamento
	Inherits SqlClientEntity

#Region "Default Constructor"
	Public Sub New() 
		' The table name set here is spliced into every SQL string built in this class and is
		' passed with each where parameter, so it must be set before any load or command is built.
		Me.QuerySource = "AgrupRelacionamento"
	End Sub
#End Region

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim lstParametros As ListDictionary = Nothing
		' No parameters are passed (Nothing), so this is a plain text command returning every
		' column of every row.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The parameter declarations come first in the text, and the WHERE condition itself comes from
	''' the base class's GetWherePrimaryKey, which works from the key fields listed in
	''' GetPrimaryKeyFields.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal NumGrlc_agr As Integer, ByVal NumRlc_agr As Integer) As Boolean
		Dim lstParametros As ListDictionary = New ListDictionary()
		lstParametros.Add(Parameters.NumRlc_agr, NumRlc_agr)
		lstParametros.Add(Parameters.NumGrlc_agr, NumGrlc_agr)
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(lstParametros)
		strSQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE "
		Return MyBase.LoadFromSql(strSQL & MyBase.GetWherePrimaryKey(), lstParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function


#Region "Where Clause"
	''' <summary>
	''' Each column property caches one WhereParameter, so reading it twice registers only one
	''' condition; reading TearOff's property directly adds a new condition every time.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause and reused, since its only state is the link back to this
		''' clause.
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
		''' <summary>
		''' Every property read here builds a new Equal condition, fresh ADO parameter included, and
		''' adds it to the entity's Query under QuerySource, so repeated reads add duplicate
		''' conditions.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumRlc_agr() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumRlc_agr, Parameters.NumRlc_agr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumGrlc_agr() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.NumGrlc_agr, Parameters.NumGrlc_agr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad_agr() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.UsrCad_agr, Parameters.UsrCad_agr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_agr() As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter(ColumnNames.DataCad_agr, Parameters.DataCad_agr, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	

		Public ReadOnly Property NumRlc_agr() As WhereParameter 
			Get
				' First read creates and registers the condition through TearOff; later reads
				' return the same object, so values set on it stay in the query.
				If _NumRlc_agr_W Is Nothing Then
					_NumRlc_agr_W = TearOff.NumRlc_agr
				End If
				Return _NumRlc_agr_W
			End Get
		End Property

		Public ReadOnly Property NumGrlc_agr() As WhereParameter 
			Get
				If _NumGrlc_agr_W Is Nothing Then
					_NumGrlc_agr_W = TearOff.NumGrlc_agr
				End If
				Return _NumGrlc_agr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_agr() As WhereParameter 
			Get
				If _UsrCad_agr_W Is Nothing Then
					_UsrCad_agr_W = TearOff.UsrCad_agr
				End If
				Return _UsrCad_agr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_agr() As WhereParameter 
			Get
				If _DataCad_agr_W Is Nothing Then
					_DataCad_agr_W = TearOff.DataCad_agr
				End If
				Return _DataCad_agr_W
			End Get
		End Property

		Private _NumRlc_agr_W As WhereParameter = Nothing
		Private _NumGrlc_agr_W As WhereParameter = Nothing
		Private _UsrCad_agr_W As WhereParameter = Nothing
		Private _DataCad_agr_W As WhereParameter = Nothing

		''' <summary>
		''' Both halves are needed: clearing only the cached fields would leave old conditions in
		''' the query, and flushing only the query would let these properties hand back conditions
		''' the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()
		
			_NumRlc_agr_W = Nothing
			_NumGrlc_agr_W = Nothing
			_UsrCad_agr_W = Nothing
			_DataCad_agr_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' One WhereClause per entity, created on first access and kept, so its cached conditions live
	''' as long as the entity.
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
	''' Same pattern as WhereClause: column properties cache one AggregateParameter each, and the
	''' first read registers it with the Query through TearOff.
	''' </summary>
	<ComVisible(False)> _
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

		Public ReadOnly Property NumRlc_agr() As AggregateParameter
			Get
				If _NumRlc_agr_W Is Nothing Then
					_NumRlc_agr_W = TearOff.NumRlc_agr
				End If
				Return _NumRlc_agr_W
			End Get
		End Property

		Public ReadOnly Property NumGrlc_agr() As AggregateParameter
			Get
				If _NumGrlc_agr_W Is Nothing Then
					_NumGrlc_agr_W = TearOff.NumGrlc_agr
				End If
				Return _NumGrlc_agr_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_agr() As AggregateParameter
			Get
				If _UsrCad_agr_W Is Nothing Then
					_UsrCad_agr_W = TearOff.UsrCad_agr
				End If
				Return _UsrCad_agr_W
			End Get
		End Property

		Public ReadOnly Property DataCad_agr() As AggregateParameter
			Get
				If _DataCad_agr_W Is Nothing Then
					_DataCad_agr_W = TearOff.DataCad_agr
				End If
				Return _DataCad_agr_W
			End Get
		End Property

		Private _NumRlc_agr_W As AggregateParameter = Nothing
		Private _NumGrlc_agr_W As AggregateParameter = Nothing
		Private _UsrCad_agr_W As AggregateParameter = Nothing
		Private _DataCad_agr_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the Query's aggregate list together, so neither keeps
		''' parameters the other has dropped.
		''' </summary>
		Public Sub AggregateClauseReset()
		
			_NumRlc_agr_W = Nothing
			_NumGrlc_agr_W = Nothing
			_UsrCad_agr_W = Nothing
			_DataCad_agr_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

#Region "AggregateParameter TearOff's"
		''' <summary>
		''' Each read creates and registers a new aggregate parameter; unlike the where tear-off, no
		''' QuerySource is passed to the Query.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumRlc_agr() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumRlc_agr, Parameters.NumRlc_agr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumGrlc_agr() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.NumGrlc_agr, Parameters.NumGrlc_agr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property UsrCad_agr() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_agr, Parameters.UsrCad_agr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_agr() As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_agr, Parameters.DataCad_agr)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
#End Region	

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
	''' Columns and placeholders come from the same loop over cmd.Parameters, so the positional "?"
	''' marks line up with the parameter order. With the four parameters of CreateParameters the
	''' text is INSERT INTO [AgrupRelacionamento]
	''' ([NumRlc_agr],[NumGrlc_agr],[UsrCad_agr],[DataCad_agr]) VALUES (?,?,?,?).
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim strInsert As StringBuilder = New StringBuilder()
		Dim strValues As StringBuilder = New StringBuilder()
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		
		Dim p As UAUADODB.Parameter

		For Each p In cmd.Parameters
			strInsert.Append("[")
			strInsert.Append(p.Name.Replace("@", ""))
			strInsert.Append("],")

			strValues.Append("?")
			strValues.Append(",")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma of each list; this needs at least one
		' parameter, which CreateParameters always supplies.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strValues.ToString(0, strValues.Length - 1)) 
		
		Return cmd
	
	End Function
	
	''' <summary>
	''' The SET and WHERE text is built by GetSQLUpdate from the parameter list, so it follows the
	''' order set by CreateParameters.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	
	End Function
	
	''' <summary>
	''' Only the two key parameters are added, and the declaration text is placed ahead of the
	''' DELETE statement, as in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim strDelete As StringBuilder = New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.NumRlc_agr)
		cmd.Parameters.Append(Parameters.NumGrlc_agr)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()
		
		Return cmd
	
	End Function
	
	''' <summary>
	''' The order of these appends sets the column order and placeholder order of the insert and
	''' update commands; reordering here reorders both together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 

		cmd.Parameters.Append(Parameters.NumRlc_agr)
		cmd.Parameters.Append(Parameters.NumGrlc_agr)
		cmd.Parameters.Append(Parameters.UsrCad_agr)
		cmd.Parameters.Append(Parameters.DataCad_agr)

	End Sub
	
	''' <summary>
	''' Lists the key columns the base class uses to build WHERE clauses and to search loaded rows.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String() 
	
		Return New String() { _
			"NumGrlc_agr", _
			"NumRlc_agr"}
		
	End Function
	
	''' <summary>
	''' This positions the cursor on a zero-based row. For example, with RowCount 3, Index 1 makes
	''' one MoveNext to the second row. Index 5 makes two MoveNext calls, to the last row, and
	''' Index 0 or below stays on the first row.
	''' </summary>
	Public Overloads Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= Me.RowCount Then
			'Item nao existe
			Me.Rewind()
			' This range gives RowCount - 1 moves from the first row, ending on the last; with
			' RowCount 0 it is 0 To -2, so the loop does not run.
			For i = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			Next i
		ElseIf Index <= 0 Then
		    Me.Rewind()
		Else
		    Me.Rewind()
		    For i = 0 To Index - 1
		    	MyBase.MoveNext()
			Next i
		End If
	End Sub
	
	
	''' <summary>
	''' The proxy is created and handed to Query.SetJoins only on the first read; later reads return
	''' that same list.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				MyBase.Query.SetJoins(CType(Me._joins, ListJoinsParameter))
			End If

			Return Me._joins
		End Get
	End Property
	
	
	
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Only the not-null check runs here; the Catch rethrows the exception unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objAgrupRelacionamentoInfo As AgrupRelacionamentoInfo)
	Try
	
	    ValidaDadosNotNull(objAgrupRelacionamentoInfo)
	
	Catch
	 	 Throw	
	End Try
	
	End Sub
	
	Private Sub ValidaDELETE(ByVal NumGrlc_agr As Integer, ByVal NumRlc_agr As Integer)
	
	End Sub
	
	''' <summary>
	''' Collects every missing column before throwing, so one exception names all of them. Example:
	''' UsrCad_agr Nothing and DataCad_agr unset give "UsrCad_agr,DataCad_agr," with a trailing
	''' comma.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objAgrupRelacionamentoInfo As AgrupRelacionamentoInfo)
		Dim Campos As String = ""
		
	Try
	
		'================= NOT NULL =================
		'Tamanho: 8
		If objAgrupRelacionamentoInfo.UsrCad_agr Is Nothing Then
			Campos &= "UsrCad_agr,"
		End If
		'Tamanho: 0
		If objAgrupRelacionamentoInfo.DataCad_agr = CDate("#12:00:00 AM#") Then
			Campos &= "DataCad_agr,"
		End If
		If Campos <> "" Then
			Throw New ExceptionValoresInvalidos("", Campos)
		End If
	
	Catch
	 	 Throw	 
	End Try
	
	End Sub

	''' <summary>
	''' When rows are loaded, FindByPrimaryKey positions on a row with the same key, and a new row
	''' is added only if none is found. Otherwise the assignments below overwrite the found row.
	''' With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objAgrupRelacionamentoInfo As AgrupRelacionamentoInfo)
	Try

		 ValidaDados(objAgrupRelacionamentoInfo)
		If (Me.RowCount<>0) Then
			Me.FindByPrimaryKey(objAgrupRelacionamentoInfo)
			If (Me.DefaultView.EOF) Then
				 MyBase.AddNew()
			End If
		Else
			MyBase.AddNew()
		End If
		' These writes go to whatever row is current, either the new row or the matched existing
		' one.
		Me.NumRlc_agr = objAgrupRelacionamentoInfo.NumRlc_agr
		Me.NumGrlc_agr = objAgrupRelacionamentoInfo.NumGrlc_agr
		Me.UsrCad_agr = objAgrupRelacionamentoInfo.UsrCad_agr
		Me.DataCad_agr = objAgrupRelacionamentoInfo.DataCad_agr
    Catch
 		Throw 
    End Try
	End Sub
	
	''' <summary>
	''' Validation runs before the base Insert, so an info missing UsrCad_agr or DataCad_agr throws
	''' ExceptionValoresInvalidos and nothing reaches the base call.
	''' </summary>
	Public Overloads Sub Insert(ByVal objAgrupRelacionamentoInfo As AgrupRelacionamentoInfo)
	
	Try
		
		'VERIFICANDO OS DADOS
		ValidaDados(objAgrupRelacionamentoInfo) 
		Mybase.Insert(objAgrupRelacionamentoInfo)
    Catch
 		Throw 
    End Try
	
	End Sub
	
	''' <summary>
	''' Same order as Insert: check required columns, then the base Alter.
	''' </summary>
	Public Overloads Sub Alter(ByVal objAgrupRelacionamentoInfo As AgrupRelacionamentoInfo)
    
	Try
		
		'Conferem os Dados
		ValidaDados(objAgrupRelacionamentoInfo)
		MyBase.Alter(objAgrupRelacionamentoInfo)
    Catch
 		Throw 
    End Try
		
	End Sub
	
	''' <summary>
	''' Builds an info holding only the two keys and routes it to the Info overload; that overload
	''' does not call ValidaDados, so the unset user and date do not block the delete.
	''' </summary>
	Public Overloads Sub Delete(ByVal NumGrlc_agr As Integer, ByVal NumRlc_agr As Integer)

	Try

		'conferem os Dados
		ValidaDELETE(NumGrlc_agr, NumRlc_agr) 

		Dim objAgrupRelacionamentoInfo As New AgrupRelacionamentoInfo
		
		objAgrupRelacionamentoInfo.NumRlc_agr = NumRlc_agr
		objAgrupRelacionamentoInfo.NumGrlc_agr = NumGrlc_agr		
		Delete(objAgrupRelacionamentoInfo)
    Catch
 		Throw 
    End Try

	End Sub
	
	''' <summary>
	''' Deletes through the base class, then removes the same row from the loaded recordset so the
	''' in-memory rows match the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objAgrupRelacionamentoInfo As AgrupRelacionamentoInfo)
		Dim objAgrupRelacionamento As New AgrupRelacionamento
	Try

		'conferem os Dados
        ValidaDELETE(objAgrupRelacionamentoInfo.NumGrlc_agr, objAgrupRelacionamentoInfo.NumRlc_agr)

		MyBase.Delete(objAgrupRelacionamentoInfo)

		
		If (Me.RowCount<>0) Then
			' The position and filter are saved before FindByPrimaryKey moves the cursor and
			' restored afterwards, so callers keep their place whether or not a row was removed.
			Me.ArmazenarPosicaoEFiltro()
			
			Dim objChave As New AgrupRelacionamentoInfo
			objChave.NumRlc_agr = objAgrupRelacionamentoInfo.NumRlc_agr
			objChave.NumGrlc_agr = objAgrupRelacionamentoInfo.NumGrlc_agr
			Me.FindByPrimaryKey(objChave)
			' Only a found row is deleted and accepted; accepting it at once keeps the removal
			' from being sent again as a pending change.
			If (Me.DefaultView.EOF=false) Then
				Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
			End If
			
			Me.RestaurarPosicaoFiltro()

		End If
    Catch
 		Throw 
    End Try

	End Sub	

	''' <summary>
	''' When the view has no current row (BOF or EOF), a new info comes back with default values:
	''' 0 keys, Nothing user and the default date.
	''' </summary>
	Public Function GetInfoData() As AgrupRelacionamentoInfo
		
		Dim objAgrupRelacionamentoInfo as New AgrupRelacionamentoInfo
		If ((Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False)) Then

			objAgrupRelacionamentoInfo.NumRlc_agr = Me.NumRlc_agr
			objAgrupRelacionamentoInfo.NumGrlc_agr = Me.NumGrlc_agr
			objAgrupRelacionamentoInfo.UsrCad_agr = Me.UsrCad_agr
			objAgrupRelacionamentoInfo.DataCad_agr = Me.DataCad_agr
		End If

		Return objAgrupRelacionamentoInfo
		
	End Function

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter. Column properties cache a JoinCondition, and TearOff first looks
	''' the column name up in JoinConditions, so neither layer adds a second condition for the same
	''' column.
	''' </summary>
	<ComVisible(False)> _
    Public Class JoinClause

#Region "TearOffJoinParameter"
		<ComVisible(False)> _
        Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property NumRlc_agr() As JoinCondition
				Get
					' Conditions are keyed by column name; an existing one is returned as is, so a
					' fresh JoinClause over the same JoinParameter finds what an earlier one
					' added.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumRlc_agr) Then
						Return Me._clause.JoinConditions(ColumnNames.NumRlc_agr)
					Else
						Dim condicao As JoinCondition = New JoinCondition(ColumnNames.NumRlc_agr, Parameters.NumRlc_agr, "", WhereParameter.Operand.Equal, False, Nothing, "AgrupRelacionamento")
						Me._clause.AddJoinCondition(condicao)
						Return condicao
					End If
				End Get
			End Property

			Public ReadOnly Property NumGrlc_agr() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumGrlc_agr) Then
						Return Me._clause.JoinConditions(ColumnNames.NumGrlc_agr)
					Else
						Dim condicao As JoinCondition = New JoinCondition(ColumnNames.NumGrlc_agr, Parameters.NumGrlc_agr, "", WhereParameter.Operand.Equal, False, Nothing, "AgrupRelacionamento")
						Me._clause.AddJoinCondition(condicao)
						Return condicao
					End If
				End Get
			End Property

			Public ReadOnly Property UsrCad_agr() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_agr) Then
						Return Me._clause.JoinConditions(ColumnNames.UsrCad_agr)
					Else
						Dim condicao As JoinCondition = New JoinCondition(ColumnNames.UsrCad_agr, Parameters.UsrCad_agr, "", WhereParameter.Operand.Equal, False, Nothing, "AgrupRelacionamento")
						Me._clause.AddJoinCondition(condicao)
						Return condicao
					End If
				End Get
			End Property

			Public ReadOnly Property DataCad_agr() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_agr) Then
						Return Me._clause.JoinConditions(ColumnNames.DataCad_agr)
					Else
						Dim condicao As JoinCondition = New JoinCondition(ColumnNames.DataCad_agr, Parameters.DataCad_agr, "", WhereParameter.Operand.Equal, False, Nothing, "AgrupRelacionamento")
						Me._clause.AddJoinCondition(condicao)
						Return condicao
					End If
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
#End Region	

		Public ReadOnly Property NumRlc_agr() As JoinCondition 
			Get
				If _NumRlc_agr_J Is Nothing Then
					_NumRlc_agr_J = TearOff.NumRlc_agr
				End If
				Return _NumRlc_agr_J
			End Get
		End Property

		Public ReadOnly Property NumGrlc_agr() As JoinCondition 
			Get
				If _NumGrlc_agr_J Is Nothing Then
					_NumGrlc_agr_J = TearOff.NumGrlc_agr
				End If
				Return _NumGrlc_agr_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_agr() As JoinCondition 
			Get
				If _UsrCad_agr_J Is Nothing Then
					_UsrCad_agr_J = TearOff.UsrCad_agr
				End If
				Return _UsrCad_agr_J
			End Get
		End Property

		Public ReadOnly Property DataCad_agr() As JoinCondition 
			Get
				If _DataCad_agr_J Is Nothing Then
					_DataCad_agr_J = TearOff.DataCad_agr
				End If
				Return _DataCad_agr_J
			End Get
		End Property

		Private _NumRlc_agr_J As JoinCondition = Nothing
		Private _NumGrlc_agr_J As JoinCondition = Nothing
		Private _UsrCad_agr_J As JoinCondition = Nothing
		Private _DataCad_agr_J As JoinCondition = Nothing

		Public Sub AddResultColumn(ByVal ColumnName As String)
		
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
			
		End Sub
		
		Public Sub ClearResultColumn()
		
			Me._joinparameter.ClearResultColumnFromJoinedTable()

		End Sub
		
		''' <summary>
		''' Clears the condition dictionary and the cached fields together; clearing only the
		''' dictionary would leave these properties returning conditions no longer in the join.
		''' </summary>
		Protected Sub ClearJoinConditions()
		
			Me._joinparameter.JoinConditions.Clear()
			Me._NumRlc_agr_J = Nothing
			Me._NumGrlc_agr_J = Nothing
			Me._UsrCad_agr_J = Nothing
			Me._DataCad_agr_J = Nothing
			
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition

			Dim tableColumnName As String
			
			If FromJoinClause Is Nothing Then
				tableColumnName = ColumnParameter.Name.Replace("@","")
			Else
				tableColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
			
			Dim newJoinCondition As JoinCondition
			
			' An existing condition under the same key is returned unchanged, so the Operand
			' argument has no effect in that case.
			If (Me._joinparameter.JoinConditions.ContainsKey(tableColumnName)) Then
				newJoinCondition = Me._joinparameter.JoinConditions(tableColumnName)
			Else
				newJoinCondition = New JoinCondition(tableColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(newJoinCondition)
			End If
			
			Return newJoinCondition
			
		End Function
		
		''' <summary>
		''' Built over this clause's JoinParameter, not over the clause, so its lookups and
		''' additions work on the shared condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property
		

		Public Sub New(ByVal JParameter As JoinParameter)
		
			Me._joinparameter = JParameter
			
		End Sub

		Dim _tearOff As TearOffJoinParameter = Nothing
		Dim _joinparameter As JoinParameter

	End Class	

	''' <summary>
	''' Each indexer read returns a new JoinClause over the stored JoinParameter, or Nothing for an
	''' unknown alias. The new wrapper's cache starts empty, but the key lookup still finds
	''' conditions added earlier.
	''' </summary>
	<ComVisible(False)> Public Class JoinsProxy
		Inherits ListJoinsParameter
	
		Default Public Overloads ReadOnly Property [Item](ByVal JoinedAlias As String) As JoinClause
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

	''' <summary>
	''' One Field slot per column, passed to GetField by the typed properties.
	''' </summary>
	Private Class MyFields
		Public Property NumRlc_agr As Field 
		Public Property NumGrlc_agr As Field 
		Public Property UsrCad_agr As Field 
		Public Property DataCad_agr As Field 
	End Class
	
#Region "ColumnNames COMs"
	''' <summary>
	''' ColumnNames to COM.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class AgrupRelacionamentoColumnNames 

	Public ReadOnly Property NumRlc_agr() As String
		Get
			Return "NumRlc_agr"
		End Get
	End Property

	Public ReadOnly Property NumGrlc_agr() As String
		Get
			Return "NumGrlc_agr"
		End Get
	End Property

	Public ReadOnly Property UsrCad_agr() As String
		Get
			Return "UsrCad_agr"
		End Get
	End Property

	Public ReadOnly Property DataCad_agr() As String
		Get
			Return "DataCad_agr"
		End Get
	End Property

    End Class
	''' <summary>
	''' Creates the COM-visible name holder once per entity and returns that same instance on later
	''' calls.
	''' </summary>
	Public Function ColumnNamesCOM() As AgrupRelacionamentoColumnNames
		If bf Is Nothing Then
			bf = New AgrupRelacionamentoColumnNames()
		End If
		Return CType(bf, AgrupRelacionamentoColumnNames)
	End Function
	
	Private bf As AgrupRelacionamentoColumnNames
#End Region
	
#Region "ColumnNames"
	''' <summary>
	''' These names are the keys used by the where, aggregate and join conditions, by GetField and
	''' by the null checks.
	''' </summary>
	<ComVisible(False)> Public Class ColumnNames
		Public Const NumRlc_agr As String = "NumRlc_agr"
		Public Const NumGrlc_agr As String = "NumGrlc_agr"
		Public Const UsrCad_agr As String = "UsrCad_agr"
		Public Const DataCad_agr As String = "DataCad_agr"
	End Class	
#End Region
	
#Region "Properties"
	
	''' <summary>
	''' The typed properties read and write the current row through GetField, using this column's
	''' slot in fields and its name.
	''' </summary>
	Public Overridable Property NumRlc_agr As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumRlc_agr, ColumnNames.NumRlc_agr))
		End Get
		Set ( ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumRlc_agr, ColumnNames.NumRlc_agr), Value)
		End Set
	End Property

	Public Overridable Property NumGrlc_agr As Integer
		Get
			Return Me.GetInteger(Me.GetField(fields.NumGrlc_agr, ColumnNames.NumGrlc_agr))
		End Get
		Set ( ByVal Value As Integer)
			Me.SetInteger(Me.GetField(fields.NumGrlc_agr, ColumnNames.NumGrlc_agr), Value)
		End Set
	End Property

	Public Overridable Property UsrCad_agr As String
		Get
			Return Me.GetString(Me.GetField(fields.UsrCad_agr, ColumnNames.UsrCad_agr))
		End Get
		Set ( ByVal Value As String)
			Me.SetString(Me.GetField(fields.UsrCad_agr, ColumnNames.UsrCad_agr), Value)
		End Set
	End Property

	Public Overridable Property DataCad_agr As DateTime
		Get
			Return Me.GetDateTime(Me.GetField(fields.DataCad_agr, ColumnNames.DataCad_agr))
		End Get
		Set ( ByVal Value As DateTime)
			Me.SetDateTime(Me.GetField(fields.DataCad_agr, ColumnNames.DataCad_agr), Value)
		End Set
	End Property

	''' <summary>
	''' The string forms map null and String.Empty to each other in both directions. Example:
	''' setting "" nulls the column; setting "12" is converted by SetIntegerAsString and stored
	''' through the typed NumRlc_agr setter.
	''' </summary>
	Public Overridable Property s_NumRlc_agr As String
		Get	
			If Me.IsColumnNull(ColumnNames.NumRlc_agr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumRlc_agr, ColumnNames.NumRlc_agr))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumRlc_agr)
			Else	
				Me.NumRlc_agr = Me.SetIntegerAsString(Value)		
			End If
		End Set
	End Property

	Public Overridable Property s_NumGrlc_agr As String
		Get	
			If Me.IsColumnNull(ColumnNames.NumGrlc_agr) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(Me.GetField(fields.NumGrlc_agr, ColumnNames.NumGrlc_agr))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumGrlc_agr)
			Else	
				Me.NumGrlc_agr = Me.SetIntegerAsString(Value)		
			End If
		End Set
	End Property

	''' <summary>
	''' Unlike ValidaDadosNotNull, which accepts an empty string, setting s_UsrCad_agr to "" stores
	''' a null.
	''' </summary>
	Public Overridable Property s_UsrCad_agr As String
		Get	
			If Me.IsColumnNull(ColumnNames.UsrCad_agr) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(Me.GetField(fields.UsrCad_agr, ColumnNames.UsrCad_agr))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrCad_agr)
			Else	
				Me.UsrCad_agr = Me.SetStringAsString(Value)		
			End If
		End Set
	End Property

	Public Overridable Property s_DataCad_agr As String
		Get	
			If Me.IsColumnNull(ColumnNames.DataCad_agr) Then
				Return String.Empty
			Else
				Return Me.GetDateTimeAsString(Me.GetField(fields.DataCad_agr, ColumnNames.DataCad_agr))
			End If
		End Get
		Set ( ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataCad_agr)
			Else	
				Me.DataCad_agr = Me.SetDateTimeAsString(Value)		
			End If
		End Set
	End Property

#End Region	

#Region "Parameters"
	''' <summary>
	''' Every read creates a new ADO parameter, so no two commands or conditions share one. The "@"
	''' in each name is stripped elsewhere to get the column name. UsrCad_agr is VarChar of size 8,
	''' matching the "Tamanho: 8" note in ValidaDadosNotNull.
	''' </summary>
	<ComVisible(False)> Public Class Parameters 
		
		Public Shared ReadOnly Property NumRlc_agr() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumRlc_agr",SqlDbType.Int,0)
			End Get
		End Property

		Public Shared ReadOnly Property NumGrlc_agr() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumGrlc_agr",SqlDbType.Int,0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_agr() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_agr",SqlDbType.VarChar,8)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_agr() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_agr",SqlDbType.DateTime,0)
			End Get
		End Property

	End Class
#End Region	
	
#Region "Child Loaders"

#End Region
	
#Region "Function Sort"

#End Region

#Region "Function Between"
   
#End Region 
    
#Region "Entrada e Saida de Dados"
	
	''' <summary>
	''' Created with the entity and never replaced, so every typed property uses the same Field
	''' slots.
	''' </summary>
	Private fields As MyFields = New MyFields()
#End Region
End Class
