' Maps the CategoriaEquipamento table onto an ADO recordset-backed entity with typed and
' string-typed column properties, generated INSERT, UPDATE and DELETE commands, and builders for
' dynamic WHERE, aggregate and join clauses. Info objects flow in through AddNew, Insert, Alter
' and Delete, are checked by ValidaDados, and are then handed to the base entity. GetInfoData
' copies the current row back out. QuerySource, set in the constructor, is the table name used by
' every generated statement. The nested clause classes all register their parameters on the
' entity's shared Query object, so what they add stays there until a reset call flushes it.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _CategoriaEquipamento
	Inherits Talledex.UAU.DAL.SqlClientEntity
		
	Public Sub New() 
		' Every statement built below, including LoadAll, LoadByPrimaryKey and the insert, update
		' and delete commands, takes its table name from QuerySource.
		Me.QuerySource = "CategoriaEquipamento"
	End Sub
	
	
	''' <summary>
	''' Plain blank row with no values copied in; the overload taking an info object fills the row
	''' and may reuse an existing one.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	
	Public Function LoadAll() As Boolean
		
		Dim parameters As System.Collections.Specialized.ListDictionary = Nothing
		
		' No parameters are bound, so every row of the table is loaded.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
		
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_CatEqu As Integer) As Boolean

		Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary
		Dim _where As String = ""

		' The single bound value is the key, so the query can return at most the rows matching
		' that one Codigo_CatEqu.
		parameters.Add(_CategoriaEquipamento.Parameters.Codigo_CatEqu, Codigo_CatEqu)

		Dim _params As String = ""
		_params = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' _where is still empty here, so the text ends with "WHERE ". The key predicate is only
		' appended in the LoadFromSql call, giving declarations + SELECT ... WHERE +
		' GetWherePrimaryKey().
		_params += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & _where

		_where = Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(_params + _where, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
	
	
	''' <summary>
	''' Lazily created on first call to ColumnNamesCOM and reused afterwards.
	''' </summary>
	Private _gm_CategoriaEquipamentoColumnNames As CategoriaEquipamentoColumnNames
	
	''' <summary>
	''' Returns a COM-visible object exposing the same names as the ColumnNames constants, because
	''' that class is hidden from COM.
	''' </summary>
	Public Function ColumnNamesCOM() As CategoriaEquipamentoColumnNames

		If _gm_CategoriaEquipamentoColumnNames Is Nothing Then
			_gm_CategoriaEquipamentoColumnNames = New CategoriaEquipamentoColumnNames()
		End If
		
		Return _gm_CategoriaEquipamentoColumnNames
		
	End Function
	
	Public Overridable Property Codigo_CatEqu As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Codigo_CatEqu, _CategoriaEquipamento.ColumnNames.Codigo_CatEqu))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Codigo_CatEqu, _CategoriaEquipamento.ColumnNames.Codigo_CatEqu), Value)			
		End Set
	End Property
	
	Public Overridable Property DescCategoria_CatEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.DescCategoria_CatEqu, _CategoriaEquipamento.ColumnNames.DescCategoria_CatEqu))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.DescCategoria_CatEqu, _CategoriaEquipamento.ColumnNames.DescCategoria_CatEqu), Value)			
		End Set
	End Property
	
	Public Overridable Property DataAlt_CatEqu As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_CatEqu, _CategoriaEquipamento.ColumnNames.DataAlt_CatEqu))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_CatEqu, _CategoriaEquipamento.ColumnNames.DataAlt_CatEqu), Value)			
		End Set
	End Property
	
	Public Overridable Property UsrAlt_CatEqu As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_CatEqu, _CategoriaEquipamento.ColumnNames.UsrAlt_CatEqu))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_CatEqu, _CategoriaEquipamento.ColumnNames.UsrAlt_CatEqu), Value)			
		End Set
	End Property
	
	''' <summary>
	''' String view of the key: a null column reads as an empty string, and writing an empty string
	''' stores null instead of parsing it.
	''' </summary>
	Public Overridable Property s_Codigo_CatEqu As String
		Get
			If MyBase.IsColumnNull(_CategoriaEquipamento.ColumnNames.Codigo_CatEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Codigo_CatEqu, _CategoriaEquipamento.ColumnNames.Codigo_CatEqu))
			End If
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = Value Then
				
				MyBase.SetColumnNull(_CategoriaEquipamento.ColumnNames.Codigo_CatEqu)
				Exit Property
			End If
			' Non-empty text is converted by the base class and then stored through the typed
			' property, so it follows the same path as a direct integer assignment.
			Me.Codigo_CatEqu = MyBase.SetIntegerAsString(Value)
		End Set
	End Property
	
	Public Overridable Property s_DescCategoria_CatEqu As String
		Get
			If MyBase.IsColumnNull(_CategoriaEquipamento.ColumnNames.DescCategoria_CatEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.DescCategoria_CatEqu, _CategoriaEquipamento.ColumnNames.DescCategoria_CatEqu))
			End If
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = Value Then
				
				MyBase.SetColumnNull(_CategoriaEquipamento.ColumnNames.DescCategoria_CatEqu)
				Exit Property
			End If
			Me.DescCategoria_CatEqu = MyBase.SetStringAsString(Value)
		End Set
	End Property
	
	''' <summary>
	''' Writing "" nulls the date column. Any other text goes through SetDateTimeAsString, so text
	''' it cannot convert fails there instead of clearing the column.
	''' </summary>
	Public Overridable Property s_DataAlt_CatEqu As String
		Get
			If MyBase.IsColumnNull(_CategoriaEquipamento.ColumnNames.DataAlt_CatEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_CatEqu, _CategoriaEquipamento.ColumnNames.DataAlt_CatEqu))
			End If
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = Value Then
				
				MyBase.SetColumnNull(_CategoriaEquipamento.ColumnNames.DataAlt_CatEqu)
				Exit Property
			End If
			Me.DataAlt_CatEqu = MyBase.SetDateTimeAsString(Value)
		End Set
	End Property
	
	Public Overridable Property s_UsrAlt_CatEqu As String
		Get
			If MyBase.IsColumnNull(_CategoriaEquipamento.ColumnNames.UsrAlt_CatEqu) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_CatEqu, _CategoriaEquipamento.ColumnNames.UsrAlt_CatEqu))
			End If
		End Get
		Set(ByVal Value As String)
			
			If String.Empty = Value Then
				
				MyBase.SetColumnNull(_CategoriaEquipamento.ColumnNames.UsrAlt_CatEqu)
				Exit Property
			End If
			Me.UsrAlt_CatEqu = MyBase.SetStringAsString(Value)
		End Set
	End Property
	
	''' <summary>
	''' Holds one Field slot per column. Each typed property hands its slot to GetField together
	''' with the column name.
	''' </summary>
	Private Class MyFields
		Public Property Codigo_CatEqu As UAUADODB.Field
		Public Property DescCategoria_CatEqu As UAUADODB.Field
		Public Property DataAlt_CatEqu As UAUADODB.Field
		Public Property UsrAlt_CatEqu As UAUADODB.Field
	End Class
	
	Private fields As MyFields = New MyFields
	Private _whereClause As WhereClause = Nothing
	
	''' <summary>
	''' Created on first access and kept, so WHERE parameters added through it accumulate on this
	''' entity's Query until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
	
	''' <summary>
	''' Same lazy pattern as Where, with parameters kept on Query until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property
	
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
	
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		Dim strSQL As New Text.StringBuilder
		Dim strParam As New Text.StringBuilder
		
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Parameter order here sets both the column list and the positional ? placeholders, so
		' they always line up.
		Me.CreateParameters(cmd)
		
		For Each Param As UAUADODB.Parameter In cmd.Parameters
		
			strSQL.Append("[")
			' The column name is the parameter name without "@". For example, the four parameters
			' produce INSERT INTO [CategoriaEquipamento]
			' ([Codigo_CatEqu],[DescCategoria_CatEqu],[DataAlt_CatEqu],[UsrAlt_CatEqu]) VALUES
			' (?,?,?,?).
			strSQL.Append(Param.Name.Replace("@", ""))
			strSQL.Append("],")					
			strParam.Append("?,")
		Next
		
		' ToString(0, Length - 1) drops the trailing comma left by the loop.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSQL.ToString(0, strSQL.Length - 1), strParam.ToString(0, strParam.Length - 1))		
		
		Return cmd
		
	End Function
		
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		Me.CreateParameters(cmd)

		' The UPDATE text comes from the base class, built over the same four parameters used for
		' INSERT.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function
	
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim strSQL As New System.Text.StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.Command
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		' Only the key is bound, matching the single column returned by GetPrimaryKeyFields.
		cmd.Parameters.Append(_CategoriaEquipamento.Parameters.Codigo_CatEqu)
		' Text generated from the bound parameter is placed ahead of the DELETE statement, the
		' same way LoadByPrimaryKey prefixes its SELECT.
		cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)		
		
		cmd.CommandText += ("DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey())
		
		Return cmd
	End Function
	
	''' <summary>
	''' Each call appends four newly created parameter objects, because every Parameters property
	''' builds a new one on each read.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		
		cmd.Parameters.Append(_CategoriaEquipamento.Parameters.Codigo_CatEqu)
		
		cmd.Parameters.Append(_CategoriaEquipamento.Parameters.DescCategoria_CatEqu)
		
		cmd.Parameters.Append(_CategoriaEquipamento.Parameters.DataAlt_CatEqu)
		
		cmd.Parameters.Append(_CategoriaEquipamento.Parameters.UsrAlt_CatEqu)
		
	End Sub
	
	''' <summary>
	''' Codigo_CatEqu is the only key column, so key lookups and deletes match on that one value.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() { _
									ColumnNames.Codigo_CatEqu}
	End Function
	
	''' <summary>
	''' Positions the recordset by counting MoveNext calls from the first row. Index is zero-based:
	''' with three rows, Index 2 rewinds and moves twice to reach the third row. Index 5 rewinds and
	''' moves twice, which reaches the last row. Index 0 or below stays on the first row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		
		Dim iCount As Integer
		
		' With no rows, any Index of 0 or more lands here: Rewind runs and the loop from 0 to -2
		' makes no moves.
		If Index >= Me.RowCount Then

			Me.Rewind()
			For iCount = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
			Exit Sub
		End If
		
		If Index <= 0 Then
		 	Me.Rewind()
		 	Exit Sub
		End If
		
		Me.Rewind()
		For iCount = 0 To   Index - 1
			Me.MoveNext()
		Next

	End Sub
	
	Private _joins As JoinsProxy = Nothing
	
	''' <summary>
	''' The proxy is registered with Query only on first access. Later joins are added to that same
	''' list object.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property
	
	''' <summary>
	''' The catch-and-rethrow keeps the original exception, so callers see ExceptionValoresInvalidos
	''' unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objCategoriaEquipamentoInfo As CategoriaEquipamentoInfo)
		
		Try 
			Me.ValidaDadosNotNull(objCategoriaEquipamentoInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	Private Sub ValidaDELETE(ByVal Codigo_CatEqu As Integer)
		
	End Sub
	
	Private Sub ValidaDadosNotNull(ByVal objCategoriaEquipamentoInfo As CategoriaEquipamentoInfo)
		Dim strMsgException As String = ""
		Try 
			
			' Only a missing description is rejected. Failing names are collected with a trailing
			' comma, so a null description yields the message text "DescCategoria_CatEqu,".
			If objCategoriaEquipamentoInfo.DescCategoria_CatEqu Is Nothing Then strMsgException = strMsgException + "DescCategoria_CatEqu,"
			If strMsgException <> "" Then Throw New ExceptionValoresInvalidos("", strMsgException)
				
 		Catch ex As Exception
 			Throw				
 	    End Try
		
	End Sub
		
	''' <summary>
	''' Works as an in-memory upsert. If rows are loaded and one has the same key, that row becomes
	''' current and is overwritten; otherwise a new row is added first.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCategoriaEquipamentoInfo As CategoriaEquipamentoInfo)
		
		Try 
			
			Me.ValidaDados(objCategoriaEquipamentoInfo)

			If Me.RowCount <> 0 Then
				
				' FindByPrimaryKey moves the current row, so the assignments below go to the
				' matched row when one exists.
				Me.FindByPrimaryKey(objCategoriaEquipamentoInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Codigo_CatEqu = objCategoriaEquipamentoInfo.Codigo_CatEqu						
			Me.DescCategoria_CatEqu = objCategoriaEquipamentoInfo.DescCategoria_CatEqu						
			' Null state is copied explicitly for the optional columns, so an unset value in the
			' info object clears the row's column instead of writing a default.
			If objCategoriaEquipamentoInfo.IsColumnNull(objCategoriaEquipamentoInfo.ColumnNames.DataAlt_CatEqu) Then
				Me.SetColumnNull(objCategoriaEquipamentoInfo.ColumnNames.DataAlt_CatEqu)
			Else
				Me.DataAlt_CatEqu = objCategoriaEquipamentoInfo.DataAlt_CatEqu						
			End If			
			If objCategoriaEquipamentoInfo.IsColumnNull(objCategoriaEquipamentoInfo.ColumnNames.UsrAlt_CatEqu) Then
				Me.SetColumnNull(objCategoriaEquipamentoInfo.ColumnNames.UsrAlt_CatEqu)
			Else
				Me.UsrAlt_CatEqu = objCategoriaEquipamentoInfo.UsrAlt_CatEqu						
			End If			
		
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub
	
	#Region "CRUD"
	Public Sub Insert(ByVal objCategoriaEquipamentoInfo As CategoriaEquipamentoInfo)
		
		Try 
			
			Me.ValidaDados(objCategoriaEquipamentoInfo)

			' Validation runs first, so an info object with a null description never reaches the
			' base insert.
			MyBase.Insert(CType(objCategoriaEquipamentoInfo, Info))
		
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub
	
	Public Sub Alter(ByVal objCategoriaEquipamentoInfo As CategoriaEquipamentoInfo)
		
		Try 
			
			Me.ValidaDados(objCategoriaEquipamentoInfo)
			
			MyBase.Alter(CType(objCategoriaEquipamentoInfo, Info))
		
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub
	
	Public Sub Delete(ByVal Codigo_CatEqu As Integer)
		
		Try
			
			ValidaDELETE(Codigo_CatEqu)			
			' Only the key is set on this info object, which is all the delete path reads from it.
			Dim objCategoriaEquipamentoInfo As CategoriaEquipamentoInfo = New CategoriaEquipamentoInfo
			objCategoriaEquipamentoInfo.Codigo_CatEqu = Codigo_CatEqu
			
			Me.Delete(objCategoriaEquipamentoInfo)
			
		Catch ex As Exception
			Throw 
		End Try
		
	End Sub

	Public Sub Delete(ByVal objCategoriaEquipamentoInfo As CategoriaEquipamentoInfo)

		Dim dtmCategoriaEquipamento As New CategoriaEquipamento

		Try
			
			ValidaDELETE(objCategoriaEquipamentoInfo.Codigo_CatEqu)
			' The database delete runs first. The loaded recordset is then brought in line with it
			' below.
			MyBase.Delete(CType(objCategoriaEquipamentoInfo, Info))
			
			If Me.RowCount <> 0 Then
				
				' Position and filter are saved because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro puts the caller back afterwards.
				Me.ArmazenarPosicaoEFiltro()
				
				' A fresh info object carrying only the key is used for the search, so the other
				' values of the caller's object play no part in it.
				Dim objCategoriaEquipamentoInfoShadow As CategoriaEquipamentoInfo = New CategoriaEquipamentoInfo
				objCategoriaEquipamentoInfoShadow.Codigo_CatEqu = objCategoriaEquipamentoInfo.Codigo_CatEqu
				
				Me.FindByPrimaryKey(objCategoriaEquipamentoInfoShadow)
				
				If Me.DefaultView.EOF = False Then
					' Removing the row from the loaded view and accepting the change at once keeps
					' the row from being sent to the database again as a pending delete.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				
				Me.RestaurarPosicaoFiltro()
				
			End If
			
		Catch ex As Exception
			Throw
		End Try
		
	End Sub
	#End Region
	
	Public Function GetInfoData() As CategoriaEquipamentoInfo
		
		Dim infoCategoriaEquipamentoInfo As CategoriaEquipamentoInfo = New CategoriaEquipamentoInfo
		
		' With no current row, EOF or BOF is true, and an info object with no values set is
		' returned. A null column leaves the matching info field unset.
		If ((Me.DefaultView.EOF = False) _
						AndAlso (Me.DefaultView.BOF = False)) Then
			infoCategoriaEquipamentoInfo.Codigo_CatEqu = Me.Codigo_CatEqu
			infoCategoriaEquipamentoInfo.DescCategoria_CatEqu = Me.DescCategoria_CatEqu
			If Not Me.IsColumnNull("DataAlt_CatEqu") Then
				infoCategoriaEquipamentoInfo.DataAlt_CatEqu = Me.DataAlt_CatEqu
			End If
			If Not Me.IsColumnNull("UsrAlt_CatEqu") Then
				infoCategoriaEquipamentoInfo.UsrAlt_CatEqu = Me.UsrAlt_CatEqu
			End If
		End If		
		Return infoCategoriaEquipamentoInfo		
		
	End Function
	
#Region "Parameters"
	''' <summary>
	''' Each property builds a new parameter on every read, so callers never share or mutate one
	''' instance. VarChar sizes are 40 for the description and 8 for the user; 0 is passed for Int
	''' and DateTime.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
Public Class Parameters 
		
		Public Shared ReadOnly Property Codigo_CatEqu() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_CatEqu", SqlDbType.Int, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property DescCategoria_CatEqu() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DescCategoria_CatEqu", SqlDbType.VarChar, 40)
			End Get
		End Property
			
		Public Shared ReadOnly Property DataAlt_CatEqu() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_CatEqu", SqlDbType.DateTime, 0)
			End Get
		End Property
			
		Public Shared ReadOnly Property UsrAlt_CatEqu() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_CatEqu", SqlDbType.VarChar, 8)
			End Get
		End Property
			
	End Class
#End Region	

#Region "ColumnNamesCOM"
	<Microsoft.VisualBasic.ComClass()> _
	Public Class CategoriaEquipamentoColumnNames
	
		Public ReadOnly Property Codigo_CatEqu As String
			Get
				Return ColumnNames.Codigo_CatEqu
			End Get			
		End Property
			
		Public ReadOnly Property DescCategoria_CatEqu As String
			Get
				Return ColumnNames.DescCategoria_CatEqu
			End Get			
		End Property
			
		Public ReadOnly Property DataAlt_CatEqu As String
			Get
				Return ColumnNames.DataAlt_CatEqu
			End Get			
		End Property
			
		Public ReadOnly Property UsrAlt_CatEqu As String
			Get
				Return ColumnNames.UsrAlt_CatEqu
			End Get			
		End Property
		
	End Class
#End Region	

#Region "ColumnNames"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		
			Public Const Codigo_CatEqu As String = "Codigo_CatEqu"
		
			Public Const DescCategoria_CatEqu As String = "DescCategoria_CatEqu"
		
			Public Const DataAlt_CatEqu As String = "DataAlt_CatEqu"
		
			Public Const UsrAlt_CatEqu As String = "UsrAlt_CatEqu"
		
	End Class
#End Region	
	
#Region "WhereClause"
	''' <summary>
	''' Each column has two access paths. The TearOff property registers a new WhereParameter on
	''' Query at every read, while the same-named property here registers once and caches it until
	''' WhereClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class WhereClause

	#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Codigo_CatEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Codigo_CatEqu, Parameters.Codigo_CatEqu, WhereParameter.Operand.Equal)
					' The parameter is added under this entity's QuerySource, so it applies to
					' this table's columns.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DescCategoria_CatEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DescCategoria_CatEqu, Parameters.DescCategoria_CatEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_CatEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_CatEqu, Parameters.DataAlt_CatEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_CatEqu() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_CatEqu, Parameters.UsrAlt_CatEqu, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	#End Region	

		Public ReadOnly Property Codigo_CatEqu() As WhereParameter 
			Get
				' Caching means repeated reads of Where.Codigo_CatEqu add a single condition.
				' Repeated reads of TearOff.Codigo_CatEqu add one each time, for example to put
				' two conditions on the same column.
				If _Codigo_CatEqu_W Is Nothing Then
					_Codigo_CatEqu_W = TearOff.Codigo_CatEqu
				End If
				Return _Codigo_CatEqu_W
			End Get
		End Property

		Public ReadOnly Property DescCategoria_CatEqu() As WhereParameter 
			Get
				If _DescCategoria_CatEqu_W Is Nothing Then
					_DescCategoria_CatEqu_W = TearOff.DescCategoria_CatEqu
				End If
				Return _DescCategoria_CatEqu_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_CatEqu() As WhereParameter 
			Get
				If _DataAlt_CatEqu_W Is Nothing Then
					_DataAlt_CatEqu_W = TearOff.DataAlt_CatEqu
				End If
				Return _DataAlt_CatEqu_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CatEqu() As WhereParameter 
			Get
				If _UsrAlt_CatEqu_W Is Nothing Then
					_UsrAlt_CatEqu_W = TearOff.UsrAlt_CatEqu
				End If
				Return _UsrAlt_CatEqu_W
			End Get
		End Property

		Private _Codigo_CatEqu_W As WhereParameter = Nothing
		Private _DescCategoria_CatEqu_W As WhereParameter = Nothing
		Private _DataAlt_CatEqu_W As WhereParameter = Nothing
		Private _UsrAlt_CatEqu_W As WhereParameter = Nothing

		''' <summary>
		''' Both the cached fields and the Query's WHERE list are cleared. Otherwise the next read
		''' would return a parameter that no longer belongs to the query.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_CatEqu_W = Nothing
		_DescCategoria_CatEqu_W = Nothing
		_DataAlt_CatEqu_W = Nothing
		_UsrAlt_CatEqu_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		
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

		Private _tearOff As TearOffWhereParameter = Nothing
	End Class	
#End Region	

#Region "AggregateClause"
	''' <summary>
	''' Mirrors WhereClause. The TearOff properties add an AggregateParameter to Query on every
	''' read, and the cached properties add one only until AggregateClauseReset.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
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

		Private _tearOff As TearOffAggregateParameter = Nothing
		
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
		Public ReadOnly Property Codigo_CatEqu() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Codigo_CatEqu, Parameters.Codigo_CatEqu)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DescCategoria_CatEqu() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DescCategoria_CatEqu, Parameters.DescCategoria_CatEqu)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_CatEqu() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_CatEqu, Parameters.DataAlt_CatEqu)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CatEqu() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_CatEqu, Parameters.UsrAlt_CatEqu)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
		
		Public ReadOnly Property Codigo_CatEqu() As AggregateParameter 
			Get
				If _Codigo_CatEqu_W Is Nothing Then
					_Codigo_CatEqu_W = TearOff.Codigo_CatEqu
				End If
				Return _Codigo_CatEqu_W
			End Get
		End Property

		Public ReadOnly Property DescCategoria_CatEqu() As AggregateParameter 
			Get
				If _DescCategoria_CatEqu_W Is Nothing Then
					_DescCategoria_CatEqu_W = TearOff.DescCategoria_CatEqu
				End If
				Return _DescCategoria_CatEqu_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_CatEqu() As AggregateParameter 
			Get
				If _DataAlt_CatEqu_W Is Nothing Then
					_DataAlt_CatEqu_W = TearOff.DataAlt_CatEqu
				End If
				Return _DataAlt_CatEqu_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CatEqu() As AggregateParameter 
			Get
				If _UsrAlt_CatEqu_W Is Nothing Then
					_UsrAlt_CatEqu_W = TearOff.UsrAlt_CatEqu
				End If
				Return _UsrAlt_CatEqu_W
			End Get
		End Property

		Private _Codigo_CatEqu_W As AggregateParameter = Nothing
		Private _DescCategoria_CatEqu_W As AggregateParameter = Nothing
		Private _DataAlt_CatEqu_W As AggregateParameter = Nothing
		Private _UsrAlt_CatEqu_W As AggregateParameter = Nothing

		Public Sub AggregateClauseReset()

		_Codigo_CatEqu_W = Nothing
		_DescCategoria_CatEqu_W = Nothing
		_DataAlt_CatEqu_W = Nothing
		_UsrAlt_CatEqu_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
	End Class	
#End Region	

#Region "JoinClause"
		''' <summary>
		''' Wraps one JoinParameter from the entity's join list and adds conditions to it.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)

			Me._joinparameter = JParameter

		End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter = Nothing


		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The cached condition fields are cleared together with the dictionary, so the cached
		''' properties do not keep returning conditions that were removed.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Codigo_CatEqu_J = Nothing
			Me._DescCategoria_CatEqu_J = Nothing
			Me._DataAlt_CatEqu_J = Nothing
			Me._UsrAlt_CatEqu_J = Nothing
		End Sub

		''' <summary>
		''' Returns the existing condition when one already has the same source column, so calling
		''' this twice does not duplicate it. Operand is used only when a new condition is created.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
	ByVal ColumnParameter As UAUADODB.Parameter, _
	Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			
			Dim joinCondition As JoinCondition
			Dim strFromColumn As String
			
			If FromJoinClause Is Nothing Then
				' Without a source clause the bare column name is used, such as Codigo_CatEqu.
				' With one it is qualified by that clause's alias: alias E gives
				' [E].[Codigo_CatEqu].
				strFromColumn = ColumnParameter.Name.Replace("@", "")
			Else	
				strFromColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
			
			If Me._joinparameter.JoinConditions.ContainsKey(strFromColumn) Then
				joinCondition =  Me._joinparameter.JoinConditions(strFromColumn)
			Else	
				joinCondition = New JoinCondition(strFromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(joinCondition)
			End If

			Return joinCondition
			
		End Function

		Private _joinparameter As JoinParameter = Nothing		
	
		Private _Codigo_CatEqu_J As JoinCondition = Nothing
		Private _DescCategoria_CatEqu_J As JoinCondition = Nothing
		Private _DataAlt_CatEqu_J As JoinCondition = Nothing
		Private _UsrAlt_CatEqu_J As JoinCondition = Nothing

	#Region "TearOff's PARAMETROS DA TABELA FILHA"
	''' <summary>
	''' Each property looks up its condition by plain column name before creating one, so repeated
	''' reads return the same condition already stored in the JoinParameter.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property Codigo_CatEqu() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey("Codigo_CatEqu") Then
					where = Me._clause.JoinConditions("Codigo_CatEqu")
				Else	
					' New conditions compare the given column against this table and are stored in
					' the shared JoinParameter, so they outlive this tear-off object.
					where = New JoinCondition(_CategoriaEquipamento.ColumnNames.Codigo_CatEqu, _CategoriaEquipamento.Parameters.Codigo_CatEqu, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaEquipamento")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DescCategoria_CatEqu() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey("DescCategoria_CatEqu") Then
					where = Me._clause.JoinConditions("DescCategoria_CatEqu")
				Else	
					where = New JoinCondition(_CategoriaEquipamento.ColumnNames.DescCategoria_CatEqu, _CategoriaEquipamento.Parameters.DescCategoria_CatEqu, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaEquipamento")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property DataAlt_CatEqu() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey("DataAlt_CatEqu") Then
					where = Me._clause.JoinConditions("DataAlt_CatEqu")
				Else	
					where = New JoinCondition(_CategoriaEquipamento.ColumnNames.DataAlt_CatEqu, _CategoriaEquipamento.Parameters.DataAlt_CatEqu, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaEquipamento")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrAlt_CatEqu() As JoinCondition
			Get
				Dim where As JoinCondition 
				
				If Me._clause.JoinConditions.ContainsKey("UsrAlt_CatEqu") Then
					where = Me._clause.JoinConditions("UsrAlt_CatEqu")
				Else	
					where = New JoinCondition(_CategoriaEquipamento.ColumnNames.UsrAlt_CatEqu, _CategoriaEquipamento.Parameters.UsrAlt_CatEqu, "", WhereParameter.Operand.Equal, False, Nothing, "CategoriaEquipamento")
					Me._clause.AddJoinCondition(where)
				End If
				
				Return where
			End Get
		End Property


		Private _clause as JoinParameter
	End Class
	#End Region	

		Public ReadOnly Property Codigo_CatEqu() As JoinCondition 
			Get
				If _Codigo_CatEqu_J Is Nothing Then
					_Codigo_CatEqu_J = TearOff.Codigo_CatEqu
				End If
				Return _Codigo_CatEqu_J
			End Get
		End Property	

		Public ReadOnly Property DescCategoria_CatEqu() As JoinCondition 
			Get
				If _DescCategoria_CatEqu_J Is Nothing Then
					_DescCategoria_CatEqu_J = TearOff.DescCategoria_CatEqu
				End If
				Return _DescCategoria_CatEqu_J
			End Get
		End Property	

		Public ReadOnly Property DataAlt_CatEqu() As JoinCondition 
			Get
				If _DataAlt_CatEqu_J Is Nothing Then
					_DataAlt_CatEqu_J = TearOff.DataAlt_CatEqu
				End If
				Return _DataAlt_CatEqu_J
			End Get
		End Property	

		Public ReadOnly Property UsrAlt_CatEqu() As JoinCondition 
			Get
				If _UsrAlt_CatEqu_J Is Nothing Then
					_UsrAlt_CatEqu_J = TearOff.UsrAlt_CatEqu
				End If
				Return _UsrAlt_CatEqu_J
			End Get
		End Property	


	End Class
#End Region	

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter 

		''' <summary>
		''' A new JoinClause wrapper is made on every read, so its cached fields are not kept
		''' between reads, but the conditions live in the shared JoinParameter. An unknown alias
		''' returns Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else	
					Return Nothing
				End If
			End Get
		
		End Property
	End class

End Class
