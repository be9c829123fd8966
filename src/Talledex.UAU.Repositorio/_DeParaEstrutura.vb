' Maps the DeParaEstrutura table onto a record-set entity built on SqlClientEntity; each row holds
' the VarChar(30) columns CodEstrutOrig_DPEst and CodEstrutUau_DPEst, which together form the
' primary key. Loads go through LoadFromSql, with ADO parameter declarations placed ahead of the
' SQL text. Inserts, updates and deletes are built by the Get*Command overrides from the same two
' parameters, always in key order. The Info-based methods validate a DeParaEstruturaInfo, hand it
' to the base class, and keep the loaded rows in step. Nested Where, Aggregate and Join helpers
' register conditions on the entity's shared Query, caching each condition so repeated reads reuse
' it.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Constantes
Imports Talledex.UAU.Utilitarios
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Public MustInherit Class _DeParaEstrutura
	Inherits SqlClientEntity
	Public Sub New() 
		' QuerySource is the table name spliced into every SQL text below, so it must be set here
		' before any load or command is built.
		Me.QuerySource = "DeParaEstrutura"
	End Sub

	Public Overrides Sub AddNew()	
   		MyBase.AddNew()
			
	End Sub
	
	Public Function LoadAll() As Boolean

		' Nothing is passed as the parameter list because this SELECT has no placeholders and
		' returns every row.
		Dim parametros As ListDictionary = Nothing
   	
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal CodEstrutOrig_DPEst As String, ByVal CodEstrutUau_DPEst As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim sqlWhere As String = ""
		
		' Parameters are added in key order, CodEstrutOrig_DPEst then CodEstrutUau_DPEst, the same
		' order as GetPrimaryKeyFields.
		parametros.Add(_DeParaEstrutura.Parameters.CodEstrutOrig_DPEst, CodEstrutOrig_DPEst)
		parametros.Add(_DeParaEstrutura.Parameters.CodEstrutUau_DPEst, CodEstrutUau_DPEst)

		Dim sqlTexto As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		sqlTexto += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + sqlWhere
		' The key condition is fetched only after the SELECT text is assembled and is appended at
		' the very end. The final text is therefore the declarations, then SELECT ... WHERE, then
		' the result of GetWherePrimaryKey.
		sqlWhere = MyBase.GetWherePrimaryKey()
		
		Return MyBase.LoadFromSql(sqlTexto & sqlWhere, parametros, CommandTypeEnum.adCmdText)
	End Function


	Private od As DeParaEstruturaColumnNames

	Public Function ColumnNamesCOM() As DeParaEstruturaColumnNames

		' The names object is created on the first call and the same instance is returned after
		' that.
		If od Is Nothing Then
			od = New DeParaEstruturaColumnNames()
		End If
		Return od
	End Function
	Public Overridable Property CodEstrutOrig_DPEst As String 
		Get
			' Typed accessors pass both the MyFields slot and the column name to GetField; the s_
			' counterparts below add the null-to-empty mapping.
			Return MyBase.GetString(Me.GetField(fields.CodEstrutOrig_DPEst, "CodEstrutOrig_DPEst"))
		End Get
		Set(ByVal Value As String)
     			MyBase.SetString(Me.GetField(fields.CodEstrutOrig_DPEst, "CodEstrutOrig_DPEst"), Value)
		End Set
	End Property
	Public Overridable Property CodEstrutUau_DPEst As String 
		Get
			Return MyBase.GetString(Me.GetField(fields.CodEstrutUau_DPEst, "CodEstrutUau_DPEst"))
		End Get
		Set(ByVal Value As String)
     			MyBase.SetString(Me.GetField(fields.CodEstrutUau_DPEst, "CodEstrutUau_DPEst"), Value)
		End Set
	End Property

#Region "String Property Interfaces"

	''' <summary>
	''' A null column reads as String.Empty, and assigning String.Empty stores null rather than an
	''' empty string, so an empty value never reaches the column through this property. Any other
	''' value passes through SetStringAsString and then the typed setter.
	''' </summary>
	Public Overridable Property s_CodEstrutOrig_DPEst As String 
		Get
			If MyBase.IsColumnNull("CodEstrutOrig_DPEst") Then 
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.CodEstrutOrig_DPEst, "CodEstrutOrig_DPEst"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodEstrutOrig_DPEst")
			Else
				CodEstrutOrig_DPEst = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	
	''' <summary>
	''' Uses the same null/empty mapping as s_CodEstrutOrig_DPEst.
	''' </summary>
	Public Overridable Property s_CodEstrutUau_DPEst As String 
		Get
			If MyBase.IsColumnNull("CodEstrutUau_DPEst") Then 
				Return String.Empty
			End If

			Return MyBase.GetStringAsString(Me.GetField(fields.CodEstrutUau_DPEst, "CodEstrutUau_DPEst"))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodEstrutUau_DPEst")
			Else
				CodEstrutUau_DPEst = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

#End Region	

	Private fields As New MyFields()

	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			' The clause is created on first read and kept, so conditions added through Where pile
			' up on this entity's Query until WhereClauseReset is called.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If

 			Return _whereClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If

 			Return _aggregateClause
		End Get
	End Property
	
	Protected Overrides Function GetInsertCommand() As Command		
	
 		Dim cmd As Command = New Command()	
 		
 		' The column list and the placeholder list are built in one loop over the same parameters,
 		' so their order always matches. With the two parameters the text becomes INSERT INTO
 		' [DeParaEstrutura] ([CodEstrutOrig_DPEst],[CodEstrutUau_DPEst]) VALUES (?,?).
 		Dim sqlColunas As New Text.StringBuilder()
   		Dim sqlParamVals As New Text.StringBuilder() 
   	
 			cmd.CommandType = CommandTypeEnum.adCmdText
	
			CreateParameters(cmd)
	
		For Each p As Parameter In cmd.Parameters
			sqlColunas.Append("[" & p.Name.Replace("@", "") & "]")
       		sqlColunas.Append(",")

			sqlParamVals.Append("?")
       		sqlParamVals.Append(",")    		
		Next
	
		' ToString(0, Length - 1) drops the trailing comma. It needs at least one parameter, which
		' CreateParameters supplies.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
					   Me.QuerySource, _
					   sqlColunas.ToString(0, sqlColunas.Length - 1), _
					   sqlParamVals.ToString(0, sqlParamVals.Length - 1))		


		Return cmd
			
 		End Function
	
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters(cmd)
		
		' GetSQLUpdate receives the two parameters that CreateParameters appended, in key order.
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
	
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
   		Dim sqlParamVals As New System.Text.StringBuilder()

    		Dim cmd As Command = New Command()
 		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_DeParaEstrutura.Parameters.CodEstrutOrig_DPEst)		
		cmd.Parameters.Append(_DeParaEstrutura.Parameters.CodEstrutUau_DPEst)		

		' Unlike insert and update, the delete text starts with the parameter declarations from
		' CriaDeclaracaoParametros, the same shape LoadByPrimaryKey uses.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)		
		
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] " _
								+ "WHERE " + GetWherePrimaryKey()

		Return cmd
 		End Function

	''' <summary>
	''' This is the one place that fixes parameter order for insert and update: CodEstrutOrig_DPEst,
	''' then CodEstrutUau_DPEst.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
	
		cmd.Parameters.Append(_DeParaEstrutura.Parameters.CodEstrutOrig_DPEst)		
		cmd.Parameters.Append(_DeParaEstrutura.Parameters.CodEstrutUau_DPEst)		
	
	End Sub
	
	''' <summary>
	''' Moves the cursor to row Index, counting from 0. Index &lt;= 0 rewinds to the first row.
	''' Index &gt;= RowCount moves to the last row. For example, Index 2 rewinds and then calls
	''' MoveNext twice, landing on the third row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	
		' Worked case: with RowCount 5 and Index 9, the code rewinds and the loop runs i = 0 to 3,
		' four MoveNext calls, ending on the fifth row. With RowCount 0, any Index of 0 or more
		' lands here and the loop runs zero times.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i as Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		Else
			If Index <= 0 Then
				MyBase.Rewind()
			Else
				MyBase.Rewind()
				For i as Integer = 0 To Index - 1
					MyBase.MoveNext()
				Next				
			End If
		End If

	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String() 
		' New String(1) declares an upper bound of 1, so the array holds exactly the two key
		' columns, in the same order the parameters are appended.
		Return New String(1) {"CodEstrutOrig_DPEst", "CodEstrutUau_DPEst"}
	End Function
		
	Private _joins As JoinsProxy = Nothing 
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' SetJoins is called only when the proxy is first created, so every later read returns
			' the proxy already attached to the Query.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

 			Return _joins
		End Get
	End Property


#Region "DeParaEstruturaCOMInterface"

		Private Sub ValidaDados(ByVal objDeParaEstruturaInfo as DeParaEstruturaInfo)
		
			Try
	
				' Validation here is the not-null check. Throw without an argument rethrows the
				' same exception unchanged, as in the other methods of this region.
				ValidaDadosNotNull(objDeParaEstruturaInfo)
	
			Catch ex as Exception
				Throw 
			End Try
		End Sub
	
		Private Sub ValidaDELETE( ByVal CodEstrutOrig_DPEst as String, ByVal CodEstrutUau_DPEst as String)
			
		End Sub
	
		Private Sub ValidaDadosNotNull(ByVal objDeParaEstruturaInfo as DeParaEstruturaInfo)
		
			' Every null key name is collected before throwing, so one exception reports all
			' missing fields. If both keys are null, the list is
			' "CodEstrutOrig_DPEst,CodEstrutUau_DPEst," with its trailing comma. An empty string
			' is not Nothing and passes.
			Dim CamposNull AS String = ""
			Try
				
				If objDeParaEstruturaInfo.CodEstrutOrig_DPEst Is Nothing Then
					CamposNull = CamposNull + "CodEstrutOrig_DPEst,"				
				End If
			
				If objDeParaEstruturaInfo.CodEstrutUau_DPEst Is Nothing Then
					CamposNull = CamposNull + "CodEstrutUau_DPEst,"				
				End If
			
				If CamposNull <> "" Then
					Throw New ExceptionValoresInvalidos("", CamposNull)
				End If		

			Catch ex as Exception
				Throw 
			End Try
		End Sub
	
		Public Overloads Sub AddNew(ByVal objDeParaEstruturaInfo as DeParaEstruturaInfo)
		
			Try
	
				ValidaDados(objDeParaEstruturaInfo)
	
				' When rows are loaded, the key is looked up first. A match leaves the cursor on
				' that row, which is then overwritten with the same key values instead of a
				' duplicate being added; only EOF, meaning no match, adds a row. With no rows
				' loaded, the search is skipped.
				If Not(MyBase.RowCount = 0) Then
					MyBase.FindByPrimaryKey(objDeParaEstruturaInfo)
					If Me.DefaultView.EOF Then 
						MyBase.AddNew()
					End If
				Else
					MyBase.AddNew()
				End If
	
				CodEstrutOrig_DPEst = objDeParaEstruturaInfo.CodEstrutOrig_DPEst
				CodEstrutUau_DPEst = objDeParaEstruturaInfo.CodEstrutUau_DPEst
	
			Catch ex as Exception
				Throw 
			End Try
		End Sub
		Public Sub Insert(ByVal objDeParaEstruturaInfo as DeParaEstruturaInfo)
		
			Try
	
				' Validation runs before the base Insert, so a null key raises
				' ExceptionValoresInvalidos and the base Insert is never called.
				ValidaDados(objDeParaEstruturaInfo)
	
				MyBase.Insert(objDeParaEstruturaInfo)
	
			Catch ex as Exception
				Throw 
			End Try
		End Sub
		
		Public Sub Alter(ByVal objDeParaEstruturaInfo as DeParaEstruturaInfo)
		
			Try
			
				' Follows the same validate-then-delegate order as Insert.
				ValidaDados(objDeParaEstruturaInfo)
	
				MyBase.Alter(objDeParaEstruturaInfo)
	
			Catch ex as Exception
				Throw 
			End Try
		End Sub
	
		Public Sub Delete(ByVal CodEstrutOrig_DPEst as String, ByVal CodEstrutUau_DPEst as String)
		
			Try
	
				ValidaDELETE(CodEstrutOrig_DPEst, CodEstrutUau_DPEst)
	
				' The two key values are wrapped in a new Info and passed to the Info overload,
				' which does the database delete and the local row removal.
				Dim objDeParaEstruturaInfo as new DeParaEstruturaInfo()
				objDeParaEstruturaInfo.CodEstrutOrig_DPEst = CodEstrutOrig_DPEst
				objDeParaEstruturaInfo.CodEstrutUau_DPEst = CodEstrutUau_DPEst
				
				Me.Delete(objDeParaEstruturaInfo)

			Catch ex as Exception
				Throw 
			End Try
		End Sub
	
	Public Sub Delete(ByVal objDeParaEstruturaInfo as DeParaEstruturaInfo)
		
			Dim objdeparaestrutura as DeParaEstrutura
			objdeparaestrutura = new DeParaEstrutura()
			
			Try
	
				ValidaDELETE(objDeParaEstruturaInfo.CodEstrutOrig_DPEst, objDeParaEstruturaInfo.CodEstrutUau_DPEst)
	
				' After the base delete, the loaded copy must drop the same row. Position and
				' filter are saved, the row is found by key, removed from the view and accepted,
				' and then the saved position and filter are restored.
				MyBase.Delete(objDeParaEstruturaInfo)
	
				' This block is skipped when no rows are loaded, since there is no local row to
				' remove.
				If MyBase.RowCount <> 0 Then
					
					MyBase.ArmazenarPosicaoEFiltro()
				
					dim objDeParaEstruturaInfor as new DeParaEstruturaInfo()
					objDeParaEstruturaInfor.CodEstrutOrig_DPEst = objDeParaEstruturaInfo.CodEstrutOrig_DPEst
					objDeParaEstruturaInfor.CodEstrutUau_DPEst = objDeParaEstruturaInfo.CodEstrutUau_DPEst
					MyBase.FindByPrimaryKey(objDeParaEstruturaInfor)	
					
					' If the key is not in the loaded set (EOF), nothing is removed locally.
					If Not Me.DefaultView.EOF then 
						Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
						Me.AcceptChanges(AffectEnum.adAffectCurrent)
					End If		
					
					MyBase.RestaurarPosicaoFiltro()

				End If
				
			Catch ex as Exception
				Throw 
			End Try
		End Sub

		Public Function GetInfoData() As DeParaEstruturaInfo 
			Dim objDeParaEstruturaInfo As New DeParaEstruturaInfo()
			
			' The current row is copied only when the cursor is on a row. At BOF or EOF, including
			' an empty set, a fresh Info is returned with its key fields left at their defaults.
			If not(me.DefaultView.EOF) AndAlso (NOT(me.defaultview.BOF)) Then 
					
				objDeParaEstruturaInfo.CodEstrutOrig_DPEst = CodEstrutOrig_DPEst
				objDeParaEstruturaInfo.CodEstrutUau_DPEst = CodEstrutUau_DPEst

			End If
			
			Return objDeParaEstruturaInfo
		End Function

#End Region

#Region "Parameters"
	''' <summary>
	''' Each read calls CriaADODBAParameter with the @-prefixed name, VarChar and size 30. The same
	''' name without the @ serves as the column name in the insert and join SQL.
	''' </summary>
	<ComVisible(False)> Public class Parameters 

		Public Shared ReadOnly Property CodEstrutOrig_DPEst As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodEstrutOrig_DPEst", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
		
		Public Shared ReadOnly Property CodEstrutUau_DPEst As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodEstrutUau_DPEst", System.Data.SqlDbType.VarChar, 30)
			End Get
		End Property
	End Class
#End Region	

#Region "ColumnNames"

	''' <summary>
	''' ColumnNames gives .NET callers compile-time constants, while DeParaEstruturaColumnNames
	''' below exposes the same strings as COM-visible properties through ColumnNamesCOM.
	''' </summary>
	<ComVisible(False)> Public class ColumnNames
	    
		Public Const CodEstrutOrig_DPEst As String = "CodEstrutOrig_DPEst"
		Public Const CodEstrutUau_DPEst As String = "CodEstrutUau_DPEst"
	End Class
	

	<ComClass()>
	Public Class DeParaEstruturaColumnNames
	
		Public ReadOnly Property CodEstrutOrig_DPEst As String
		  Get
			 Return "CodEstrutOrig_DPEst"
		  End Get
		End Property
		
		Public ReadOnly Property CodEstrutUau_DPEst As String
		  Get
			 Return "CodEstrutUau_DPEst"
		  End Get
		End Property
	End Class

#End Region	

#Region "Where Clause"
   		''' <summary>
   		''' This class holds the entity whose Query receives conditions. Its own properties cache
   		''' one WhereParameter per column, while the TearOff properties create and register a new
   		''' one on every read.
   		''' </summary>
   		<ComVisible(False)> Public class WhereClause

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

			Private _tearOff As TearOffWhereParameter

       		<ComVisible(False)> Public Class TearOffWhereParameter

				Public Sub New(ByVal clause As WhereClause)
					Me._clause = clause
				End Sub
			
					Public ReadOnly Property CodEstrutOrig_DPEst() As WhereParameter
						Get
							' Each read builds a new equality WhereParameter and adds it to the
							' Query, so reading this property twice adds two conditions.
							Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEstrutOrig_DPEst, Parameters.CodEstrutOrig_DPEst, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
							Return whereParam
						End Get
					End Property

					Public ReadOnly Property CodEstrutUau_DPEst() As WhereParameter
						Get
							Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodEstrutUau_DPEst, Parameters.CodEstrutUau_DPEst, WhereParameter.Operand.Equal)
							Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
							Return whereParam
						End Get
					End Property


				Private _clause as WhereClause
			End Class
			
			Public ReadOnly Property CodEstrutOrig_DPEst() As WhereParameter 
				Get
					' Because of this cache, repeated reads of Where.CodEstrutOrig_DPEst register
					' the condition only once.
					If _CodEstrutOrig_DPEst_W Is Nothing Then
						_CodEstrutOrig_DPEst_W = TearOff.CodEstrutOrig_DPEst
					End If
					Return _CodEstrutOrig_DPEst_W
				End Get
			End Property

			Private _CodEstrutOrig_DPEst_W As WhereParameter = Nothing
 				Public ReadOnly Property CodEstrutUau_DPEst() As WhereParameter 
				Get
					If _CodEstrutUau_DPEst_W Is Nothing Then
						_CodEstrutUau_DPEst_W = TearOff.CodEstrutUau_DPEst
					End If
					Return _CodEstrutUau_DPEst_W
				End Get
			End Property

			Private _CodEstrutUau_DPEst_W As WhereParameter = Nothing

			''' <summary>
			''' The caches and the Query's where parameters must be cleared together. Clearing only
			''' the caches would leave old conditions in the Query; flushing only the Query would
			''' leave cached parameters that are no longer registered.
			''' </summary>
			Public Sub WhereClauseReset()

				_CodEstrutOrig_DPEst_W = Nothing
				_CodEstrutUau_DPEst_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
		
			Private _entity As BusinessEntity
		End Class	
#End Region	

#Region "Aggregate Clause"
   		''' <summary>
   		''' Mirrors WhereClause for aggregate parameters: one cached parameter per column here, and
   		''' a new registered parameter on each TearOff read.
   		''' </summary>
   		<ComVisible(False)> Public class AggregateClause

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

			Private _tearOff As TearOffAggregateParameter

       		<ComVisible(False)> Public Class TearOffAggregateParameter

				Public Sub New(ByVal clause As AggregateClause)
					Me._clause = clause
				End Sub
			
					Public ReadOnly Property CodEstrutOrig_DPEst() As AggregateParameter
						Get
							Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEstrutOrig_DPEst, Parameters.CodEstrutOrig_DPEst)
							Me._clause._entity.Query.AddAggregateParameter(aggParam)
							Return aggParam
						End Get
					End Property

					Public ReadOnly Property CodEstrutUau_DPEst() As AggregateParameter
						Get
							Dim aggParam As AggregateParameter = New AggregateParameter(ColumnNames.CodEstrutUau_DPEst, Parameters.CodEstrutUau_DPEst)
							Me._clause._entity.Query.AddAggregateParameter(aggParam)
							Return aggParam
						End Get
					End Property


				Private _clause as AggregateClause
			End Class
			
			Public ReadOnly Property CodEstrutOrig_DPEst() As AggregateParameter 
				Get
					If _CodEstrutOrig_DPEst_W Is Nothing Then
						_CodEstrutOrig_DPEst_W = TearOff.CodEstrutOrig_DPEst
					End If
					Return _CodEstrutOrig_DPEst_W
				End Get
			End Property

			Private _CodEstrutOrig_DPEst_W As AggregateParameter = Nothing
 				Public ReadOnly Property CodEstrutUau_DPEst() As AggregateParameter 
				Get
					If _CodEstrutUau_DPEst_W Is Nothing Then
						_CodEstrutUau_DPEst_W = TearOff.CodEstrutUau_DPEst
					End If
					Return _CodEstrutUau_DPEst_W
				End Get
			End Property

			Private _CodEstrutUau_DPEst_W As AggregateParameter = Nothing

			''' <summary>
			''' Needs the same paired reset as WhereClauseReset, for the same reason.
			''' </summary>
			Public Sub AggregateClauseReset()

				_CodEstrutOrig_DPEst_W = Nothing
				_CodEstrutUau_DPEst_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
		
			Private _entity As BusinessEntity
		End Class	
#End Region	

#Region "Parameter JoinClause"
		
	''' <summary>
	''' Wraps one JoinParameter. Conditions live in its JoinConditions dictionary, keyed by the
	''' from-side column text, so repeated requests for the same column reuse one condition.
	''' </summary>
	<ComVisible(False)> Public class JoinClause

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

		Private _tearOff As TearOffJoinParameter

		Public Sub AddResultColumn(ByVal ColumnName As string)
				Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
				Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The cached conditions are cleared as well, otherwise the properties below would return
		''' conditions no longer in the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
				Me._joinparameter.JoinConditions.Clear()
				Me._CodEstrutOrig_DPEst_J = Nothing
				Me._CodEstrutUau_DPEst_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
                                				ByVal ColumnParameter As Parameter, _
						     				Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

				Dim FromTable As string

				' Without a from clause the key is the bare column name; with one it is qualified
				' by alias. For example, alias E with parameter @CodEstrutOrig_DPEst gives
				' [E].[CodEstrutOrig_DPEst].
				If(FromJoinClause Is Nothing) Then
					FromTable = ColumnParameter.Name.Replace("@", "")
				Else
					FromTable = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
				End If
					
				Dim condicao As JoinCondition
				' An existing condition under the same key is returned as is, so the Operand
				' argument has no effect on a repeated call.
				If Me._joinparameter.JoinConditions.ContainsKey(FromTable) Then
					condicao = Me._joinparameter.JoinConditions(FromTable)
				Else
					condicao = New JoinCondition(FromTable, ColumnParameter, "", Operand, False, Nothing, Nothing)
					Me._joinparameter.AddJoinCondition(condicao)
				End If
				Return condicao
			End Function
	
		Public ReadOnly Property CodEstrutOrig_DPEst() As JoinCondition
			Get
				If _CodEstrutOrig_DPEst_J Is Nothing Then
				  _CodEstrutOrig_DPEst_J = TearOff.CodEstrutOrig_DPEst
				End If
				Return _CodEstrutOrig_DPEst_J
			End Get
		End Property

		Private _CodEstrutOrig_DPEst_J As JoinCondition = Nothing
		Public ReadOnly Property CodEstrutUau_DPEst() As JoinCondition
			Get
				If _CodEstrutUau_DPEst_J Is Nothing Then
				  _CodEstrutUau_DPEst_J = TearOff.CodEstrutUau_DPEst
				End If
				Return _CodEstrutUau_DPEst_J
			End Get
		End Property

		Private _CodEstrutUau_DPEst_J As JoinCondition = Nothing

		Private _joinparameter as JoinParameter

#Region "Parameter TearOff's"
		''' <summary>
		''' Creates conditions keyed by the bare column name and tied to table DeParaEstrutura,
		''' reusing any existing entry with the same key.
		''' </summary>
		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			
			Public ReadOnly Property CodEstrutOrig_DPEst() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodEstrutOrig_DPEst) Then
						condicao = _clause.JoinConditions(ColumnNames.CodEstrutOrig_DPEst)
					Else
					   condicao = New JoinCondition(ColumnNames.CodEstrutOrig_DPEst, Parameters.CodEstrutOrig_DPEst, "", WhereParameter.Operand.Equal, False, Nothing, "DeParaEstrutura")
					   _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodEstrutUau_DPEst() As JoinCondition
				Get
					Dim condicao As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodEstrutUau_DPEst) Then
						condicao = _clause.JoinConditions(ColumnNames.CodEstrutUau_DPEst)
					Else
					   condicao = New JoinCondition(ColumnNames.CodEstrutUau_DPEst, Parameters.CodEstrutUau_DPEst, "", WhereParameter.Operand.Equal, False, Nothing, "DeParaEstrutura")
					   _clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
#End Region	

	End Class
#End Region	

#Region "Fields Struct"
	''' <summary>
	''' Holds one Field slot per column; the typed properties pass each slot, together with its
	''' column name, to GetField.
	''' </summary>
	Private class MyFields

		Public Property CodEstrutOrig_DPEst As Field
			Get
				Return Me._CodEstrutOrig_DPEst
			End Get
			Set(ByVal Value As Field)
				Me._CodEstrutOrig_DPEst = Value			
			End Set
		End Property

		Private  _CodEstrutOrig_DPEst As Field

		Public Property CodEstrutUau_DPEst As Field
			Get
				Return Me._CodEstrutUau_DPEst
			End Get
			Set(ByVal Value As Field)
				Me._CodEstrutUau_DPEst = Value			
			End Set
		End Property

		Private  _CodEstrutUau_DPEst As Field

	End Class
#End Region	

	<ComVisible(False)> Public class JoinsProxy
		Inherits ListJoinsParameter
		Public Sub New()
			MyBase.New()
		End Sub

		Default Public ReadOnly Property Item(JoinedAlias As string) As JoinClause
			Get
				' Each lookup wraps the stored JoinParameter in a new JoinClause, so that
				' wrapper's cached conditions last only as long as the caller keeps it, while the
				' conditions themselves stay in the JoinParameter. An unknown alias returns
				' Nothing.
				If(MyBase.Contains(JoinedAlias)) then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

End Class
