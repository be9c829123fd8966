' Maps the SituacaoFunc table, a code column `Codigo_SitF` (the key, parameter size 2) and a
' description column `Descricao_SitF` (size 30), onto an entity built on SqlClientEntity. Rows are
' loaded into the base recordset, and the typed and `s_` properties read or write the current row.
' `Where`, `Aggregate` and `Joins` lazily create helper objects that register parameters or joins
' on the shared `Query`. `Insert`, `Alter`, `AddNew` and `Delete` validate a SituacaoFuncInfo and
' then delegate to the base class. The `Get...Command` overrides supply the insert, update and
' delete SQL, with `?` placeholders or declared `@` parameters.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text
Imports UAUADODB

Public MustInherit Class _SituacaoFunc
	Inherits Talledex.UAU.DAL.SqlClientEntity

	Public Sub New()
		' The table name is kept in `QuerySource`, and every SQL string in this class is built
		' from it rather than from a literal.
		Me.QuerySource = "SituacaoFunc"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' The query has no parameters, so it passes `Nothing` instead of an empty dictionary.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_SitF As String) As Boolean
		Dim parametros As ListDictionary = New ListDictionary
		Dim strWhere As String = ""
		parametros.Add(Parameters.Codigo_SitF, Codigo_SitF)
		' The parameter declarations come first, so the SELECT and its WHERE are appended after
		' them in one command text.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' `strWhere` is still empty at this point. The key condition from `GetWherePrimaryKey` is
		' added when the text is passed to `LoadFromSql` below.
		strSQL = strSQL & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSQL & strWhere, parametros, CommandTypeEnum.adCmdText)
	End Function

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

	
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_SitF() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each read builds a new `WhereParameter` and registers it on the entity's
					' `Query` under `QuerySource`. Two reads therefore add two conditions, which
					' is why the outer properties cache the result.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Codigo_SitF, Parameters.Codigo_SitF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_SitF() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_SitF, Parameters.Descricao_SitF, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Created once per WhereClause and reused, so every field property goes through the same
		''' tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter
		
#End Region	

		Public ReadOnly Property Codigo_SitF() As Talledex.UAU.DAL.WhereParameter 
			Get
				' Only the first access registers a condition. Later reads return the same object,
				' so the caller can set its value without adding duplicate filters.
				If _Codigo_SitF_W Is Nothing Then
					_Codigo_SitF_W = TearOff.Codigo_SitF
				End If
				Return _Codigo_SitF_W
			End Get
		End Property

		Public ReadOnly Property Descricao_SitF() As Talledex.UAU.DAL.WhereParameter 
			Get
				If _Descricao_SitF_W Is Nothing Then
					_Descricao_SitF_W = TearOff.Descricao_SitF
				End If
				Return _Descricao_SitF_W
			End Get
		End Property

		Private _Codigo_SitF_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descricao_SitF_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Both the cached fields and the query's where list must be cleared together. If only the
		''' cache were cleared, the next access would register a second condition next to the stale
		''' one.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_SitF_W = Nothing
		_Descricao_SitF_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
    End Class	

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
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_SitF() As Talledex.UAU.DAL.AggregateParameter
				Get
					' Like the where tear-off, each read adds a new aggregate parameter to
					' `Query`, so callers should use the cached outer properties.
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Codigo_SitF, Parameters.Codigo_SitF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_SitF() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_SitF, Parameters.Descricao_SitF)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter
		
#End Region	

		Public ReadOnly Property Codigo_SitF() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Codigo_SitF_W Is Nothing Then
					_Codigo_SitF_W = TearOff.Codigo_SitF
				End If
				Return _Codigo_SitF_W
			End Get
		End Property

		Public ReadOnly Property Descricao_SitF() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Descricao_SitF_W Is Nothing Then
					_Descricao_SitF_W = TearOff.Descricao_SitF
				End If
				Return _Descricao_SitF_W
			End Get
		End Property

		Private _Codigo_SitF_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descricao_SitF_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Clears the cache and flushes the query's aggregates, so the next property access
		''' registers a fresh parameter.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_SitF_W = Nothing
		_Descricao_SitF_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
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


	
	Protected Overrides Function GetInsertCommand() As Command
	
		Dim cmd As Command = New Command
		Dim ParamList As StringBuilder = New StringBuilder
		Dim ValuesList As StringBuilder = New StringBuilder
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
	
		Dim p as Parameter
		For Each p In cmd.Parameters
			' Column names come from the parameter names with `@` removed. For example,
			' `@Codigo_SitF` and `@Descricao_SitF` give `[Codigo_SitF],[Descricao_SitF],` and
			' `?,?,`.
			ParamList.Append("[" & p.Name.Replace("@","") & "]")
			ParamList.Append(",")
			ValuesList.Append("?,")
		Next
	

		' `ToString(0, Length - 1)` cuts the trailing comma from each list. `CreateParameters`
		' always appends two parameters, so neither builder is empty here.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, ParamList.tOString(0,ParamList.Length - 1), ValuesList.tOString(0, ValuesList.Length - 1))
		Return cmd
		
	End Function
	
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText
	
		Me.CreateParameters(cmd)
		' The SET and WHERE text come from `GetSQLUpdate`, using the same parameter list as the
		' insert.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd	
	
	End Function
	
	Protected Overrides Function GetDeleteCommand() As Command
	
		Dim strSQL As StringBuilder = New StringBuilder
		Dim cmd As Command = New Command
		cmd.CommandType = CommandTypeEnum.adCmdText

		' Only the key parameter is needed, because the delete matches on `Codigo_SitF` alone.
		cmd.Parameters.Append(Parameters.Codigo_SitF)
	
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
	
		cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
		
		Return cmd
		
	End Function
	
	Private Sub CreateParameters(ByVal cmd As Command)
	
		' The order here sets both the insert column order and the `?` placeholder order, so the
		' values must be bound in this same order.
		cmd.Parameters.Append(Parameters.Codigo_SitF)
		cmd.Parameters.Append(Parameters.Descricao_SitF)
	
	End Sub
	
	#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 

		Public Shared ReadOnly Property Codigo_SitF As Parameter
			Get
				' Every read calls the factory again, instead of returning a field held by this
				' class. The sizes 2 and 30 limit the values sent for each column.
				Return UAUADODBUtil.CriaADODBAParameter("@Codigo_SitF", SqlDbType.vARCHAR, 2)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_SitF As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Descricao_SitF", SqlDbType.vARCHAR, 30)
			End Get
		End Property

	End Class
	#End Region	
	
	Protected Overrides Function GetPrimaryKeyFields() As String()
	
		' `Codigo_SitF` is the only key column.
		Return New String () {ColumnNames.Codigo_SitF} 
	End Function
	
	#Region "Sql Dinâmico(Joins)"
	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. Index 3 gives Rewind then three
	''' MoveNext calls, which is the fourth row. Index &lt;= 0 gives the first row. Index &gt;=
	''' RowCount steps RowCount - 1 times, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' When `RowCount` is 0, this branch is taken for any `Index` of 0 or more. The loop `0 To
		' -2` then runs no times, so only `Rewind` happens.
		If Index >= RowCount Then
			Rewind()
			For i = 0 To RowCount - 2
				MoveNext()	
			Next
		Else
			If Index <= 0 Then
				Rewind()
			Else
				Rewind()
				For i = 0 to Index - 1
					MoveNext()
				Next
			End If
		End If
	End Sub	
	
	Public Overloads ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and handed to `Query.SetJoins` once. Later reads return that
			' same list, so joins added through it stay attached to the query.
			If Me._joins Is Nothing Then
				Me._joins = new JoinsProxy()
				Me.Query.SetJoins(Me._joins )
			End If

			Return Me._joins
       	End Get
	End Property
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause	

		Public Sub New(ByVal JParameter As JoinParameter) 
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
		
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
     
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
	
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			' The cached conditions are cleared with the dictionary, so the next property read
			' creates and adds new ones.
			Me._Codigo_SitF_J = Nothing
			Me._Descricao_SitF_J = Nothing
		End Sub
	
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			Dim Column As String
			If FromJoinClause Is Nothing Then
				Column = ColumnParameter.Name.Replace("@","")
			Else
				Column = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
		
			Dim jc As JoinCondition 
			If Me._joinparameter.JoinConditions.ContainsKey(Column) Then
				jc = Me._joinparameter.JoinConditions(Column) 
			Else	
				jc = New JoinCondition(Column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(jc)
			End If	
		
			Return jc
		
		End Function

		Public ReadOnly Property Codigo_SitF() As JoinCondition
			Get
				If _Codigo_SitF_J Is Nothing Then
					_Codigo_SitF_J = TearOff.Codigo_SitF
				End If
				Return _Codigo_SitF_J
			End Get
		End Property

		Public ReadOnly Property Descricao_SitF() As JoinCondition
			Get
				If _Descricao_SitF_J Is Nothing Then
					_Descricao_SitF_J = TearOff.Descricao_SitF
				End If
				Return _Descricao_SitF_J
			End Get
		End Property

		Private _Codigo_SitF_J As JoinCondition = Nothing
		Private _Descricao_SitF_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter
		
		#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property Codigo_SitF() As JoinCondition
					Get
						Dim jc as JoinCondition
						' The lookup key is the bare column name, the same key `AddJoinCondition`
						' uses when no `FromJoinClause` is given. Either path therefore finds a
						' condition the other created.
						If Me._clause.JoinConditions.ContainsKey("Codigo_SitF") Then
							jc = Me._clause.JoinConditions("Codigo_SitF") 
						Else
							jc = New JoinCondition("Codigo_SitF", Parameters.Codigo_SitF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SituacaoFunc")
							Me._clause.AddJoinCondition(jc)
						End If

						Return jc
					End Get
				End Property

				Public ReadOnly Property Descricao_SitF() As JoinCondition
					Get
						Dim jc as JoinCondition
						If Me._clause.JoinConditions.ContainsKey("Descricao_SitF") Then
							jc = Me._clause.JoinConditions("Descricao_SitF") 
						Else
							jc = New JoinCondition("Descricao_SitF", Parameters.Descricao_SitF, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "SituacaoFunc")
							Me._clause.AddJoinCondition(jc)
						End If

						Return jc
					End Get
				End Property


			Private _clause as JoinParameter
		End Class
		
		Private _tearOff As TearOffJoinParameter
		
#End Region	

	End Class
	
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter
		
		''' <summary>
		''' Each lookup wraps the stored `JoinParameter` in a new JoinClause, so conditions cached
		''' in one wrapper are not seen by the next lookup. An unknown alias returns Nothing instead
		''' of throwing.
		''' </summary>
		Public Default Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return(New JoinClause(MyBase.Item(JoinedAlias)))				
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
 	
	Dim _joins As JoinsProxy = Nothing 
#End Region	

	Private Sub ValidaDados(ByVal objSituacaoFuncInfo As SituacaoFuncInfo) 
		
        Try
			ValidaDadosNotNull(objSituacaoFuncInfo)

        Catch ex As Exception
            Throw
        End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Codigo_SitF As String) 
	End Sub

	''' <summary>
	''' Only `Codigo_SitF` is required. Missing names build a comma-ended list, such as
	''' `Codigo_SitF,`, which is passed to `ExceptionValoresInvalidos`.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objSituacaoFuncInfo As SituacaoFuncInfo)
		
		Dim mensagemErro As String = ""

		Try
			If (objSituacaoFuncInfo.Codigo_SitF Is Nothing) Then
				mensagemErro = mensagemErro + "Codigo_SitF,"
			End If

			If (mensagemErro <> "") Then
				Throw New ExceptionValoresInvalidos("", mensagemErro)
			End If
		Catch ex As System.Exception
			Throw
		End Try
	End Sub
	
	Public Overloads Sub AddNew(ByVal objSituacaoFuncInfo As SituacaoFuncInfo)
		Try
			ValidaDados(objSituacaoFuncInfo)	

			' With rows loaded, the key is searched first. On a match the current row is
			' overwritten, and only on EOF is a new row added. With no rows loaded, a new row is
			' always added.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objSituacaoFuncInfo)	
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If	
			Else
				MyBase.AddNew()
			End If	
				
			Me.Codigo_SitF	= objSituacaoFuncInfo.Codigo_SitF
			
			' A null description in the info object becomes a NULL column, instead of being copied
			' as a value.
			If objSituacaoFuncInfo.IsColumnNull(objSituacaoFuncInfo.ColumnNames.Descricao_SitF) Then
				Me.SetColumnNull(objSituacaoFuncInfo.ColumnNames.Descricao_SitF)
			Else
				Me.Descricao_SitF	= objSituacaoFuncInfo.Descricao_SitF
			End If
	

		Catch ex As Exception		
			Throw
		End Try		
	End Sub
			
	Public Sub Insert(ByVal objSituacaoFuncInfo As SituacaoFuncInfo)
		Try	
			ValidaDados(objSituacaoFuncInfo)
			' Validation runs before the base insert, so a missing key throws before any database
			' work.
			MyBase.Insert(objSituacaoFuncInfo)

		Catch ex As Exception		
			Throw
		End Try		
	End Sub
	
	Public Sub Alter(ByVal objSituacaoFuncInfo As SituacaoFuncInfo)

		Try
			ValidaDados(objSituacaoFuncInfo)
			MyBase.Alter(objSituacaoFuncInfo)			

		Catch ex As Exception		
			Throw
		End Try	
	End Sub
		
	Public Sub Delete(ByVal Codigo_SitF As String)
		Try
			ValidaDELETE(Codigo_SitF)
			Dim objSituacaoFuncInfo As SituacaoFuncInfo = New SituacaoFuncInfo
			' Only the key is filled in, which is all the delete by info object uses.
			objSituacaoFuncInfo.Codigo_SitF = Codigo_SitF
			Delete(objSituacaoFuncInfo)

		Catch ex As Exception		
			Throw
		End Try		
	End Sub
	
	Public Sub Delete(ByVal objSituacaoFuncInfo As SituacaoFuncInfo)
	
		Dim objSituacaoFunc As New SituacaoFunc
		Try	
			ValidaDELETE(objSituacaoFuncInfo.Codigo_SitF)
			' The database delete runs first. The lines below only keep the loaded recordset in
			' step with it.
			MyBase.Delete(objSituacaoFuncInfo) 

			If Me.RowCount <> 0 Then
				' The position and filter are saved because `FindByPrimaryKey` moves the cursor.
				' `RestaurarPosicaoFiltro` puts them back after the local row is removed.
				Me.ArmazenarPosicaoEFiltro	
				Dim objSituacaoFuncFilterInfo As New SituacaoFuncInfo	
				objSituacaoFuncFilterInfo.Codigo_SitF = objSituacaoFuncInfo.Codigo_SitF
				Me.FindByPrimaryKey(objSituacaoFuncFilterInfo) 	
				If Not Me.DefaultView.EOF Then
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					' Accepting the change on the current row keeps the local removal from being
					' treated as a pending change.
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)				 
				End If
				Me.RestaurarPosicaoFiltro
			End If		

		Catch ex As Exception		
			Throw
		End Try		
	End Sub
	
	Public Function GetInfoData() As SituacaoFuncInfo

		Dim objSituacaoFuncInfo As New SituacaoFuncInfo 
		' EOF or BOF means no current row. An empty info object is returned then, not an error.
		If Me.DefaultView.EOF OrElse Me.DefaultView.BOF Then
			Return objSituacaoFuncInfo
		End If

		objSituacaoFuncInfo.Codigo_SitF = Me.Codigo_SitF			
		' A NULL description is not copied, so the info object's description stays at its default.
		If Not Me.IsColumnNull(ColumnNames.Descricao_SitF) Then
			objSituacaoFuncInfo.Descricao_SitF = Me.Descricao_SitF			
		End If

		Return objSituacaoFuncInfo
	End Function

	#Region "ColumnNamesCOM"
	''' <summary>
	''' Exposes the same names as the `ColumnNames` constants, but as instance properties.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
    Public class SituacaoFuncColumnNames
	
		Public Readonly Property Codigo_SitF() As System.String
			Get
				Return ColumnNames.Codigo_SitF
			End Get
		End Property
		
		Public Readonly Property Descricao_SitF() As System.String
			Get
				Return ColumnNames.Descricao_SitF
			End Get
		End Property
		
    End Class

	Private _objColumnNamesCOM As SituacaoFuncColumnNames
	Public Function ColumnNamesCOM() as SituacaoFuncColumnNames
		' Created on first call and reused afterwards.
		If _objColumnNamesCOM Is Nothing Then
			_objColumnNamesCOM = New SituacaoFuncColumnNames() 
		End If
		Return _objColumnNamesCOM
	End Function
	#End Region
	
	#Region "ColumnNames"
	<System.Runtime.InteropServices.ComVisible(false)> _
	Public class ColumnNames		
		
        Public Const Codigo_SitF As String = "Codigo_SitF"
        
        Public Const Descricao_SitF As String = "Descricao_SitF"
        
    End Class
	#End Region	
	
	#Region "Properties" 
		Public Overridable Property Codigo_SitF As String
			Get
				' The `MyFields` slot and the column name are both passed to `GetField` on every
				' access.
				Return MyBase.GetString(Me.GetField(fields.Codigo_SitF, ColumnNames.Codigo_SitF))
			End Get
			Set(value As String)
				MyBase.SetString(Me.GetField(fields.Codigo_SitF, ColumnNames.Codigo_SitF), value)
			End Set
		End Property	
		Public Overridable Property Descricao_SitF As String
			Get
				Return MyBase.GetString(Me.GetField(fields.Descricao_SitF, ColumnNames.Descricao_SitF))
			End Get
			Set(value As String)
				MyBase.SetString(Me.GetField(fields.Descricao_SitF, ColumnNames.Descricao_SitF), value)
			End Set
		End Property	
	#End Region  
	
	#Region "String Properties" 

		Public Overridable Property s_Codigo_SitF As String
			Get
				' A NULL column reads as `String.Empty`, so NULL and an empty value look the same
				' through this property.
				If Me.IsColumnNull(ColumnNames.Codigo_SitF) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(Me.GetField(fields.Codigo_SitF, ColumnNames.Codigo_SitF))
				End If
			End Get
			Set(value As String)
				' Assigning `""` stores NULL, not an empty string. Any other value goes through
				' `SetStringAsString` and then the typed property.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Codigo_SitF)
				Else
					Me.Codigo_SitF = MyBase.SetStringAsString(value)
				End If

			End Set
		End Property

		Public Overridable Property s_Descricao_SitF As String
			Get
				If Me.IsColumnNull(ColumnNames.Descricao_SitF) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(Me.GetField(fields.Descricao_SitF, ColumnNames.Descricao_SitF))
				End If
			End Get
			Set(value As String)
				' Same mapping as `s_Codigo_SitF`: `""` sets the description column to NULL.
				If String.Empty = value Then
					Me.SetColumnNull(ColumnNames.Descricao_SitF)
				Else
					Me.Descricao_SitF = MyBase.SetStringAsString(value)
				End If

			End Set
		End Property

	#End Region  	
	
	''' <summary>
	''' One instance per entity. It holds the Field slots passed to `GetField` by the typed
	''' properties.
	''' </summary>
	Private fields As New MyFields()
	
	
	#Region "MyFields Class"	
	Private Class MyFields
	
		#Region "Properties"	

		Public Property [Codigo_SitF] As Field
		Public Property [Descricao_SitF] As Field
		#End Region  
		
	End Class	
	#End Region	
	
End Class
