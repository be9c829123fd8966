' Maps the table named by QuerySource, whose five columns include three that together form the
' primary key. It loads rows with SQL text through LoadFromSql and builds insert, update and
' delete commands from the parameter factories in Parameters, listed in the order CreateParameters
' fixes. Typed and string properties read and write the current row. Where, Aggregate and Joins
' hand out lazily created builders that register conditions on the shared Query object; each
' builder keeps its cached conditions, and its reset method clears them. The methods that take a
' PassoWorkflowSeqPendInfo copy values between that object and the current row, match rows by the
' three key columns, and validate before calling the base operations.
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text

Public MustInherit Class _PassoWorkflowSeqPend 
	Inherits SqlClientEntity

	''' <summary>
	''' Each Field slot is passed together with its column name to MyBase.GetField in every typed
	''' property; nothing in this class assigns the slots.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' The table name used in every SQL string built here; it is bracketed everywhere except in
		' LoadAll.
		Me.QuerySource = "PassoWorkflowSeqPend"
	End Sub

	Public Overrides Sub AddNew() 
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Sends no parameters (Nothing) with a plain-text SELECT of every column, and returns whatever
	''' LoadFromSql reports.
	''' </summary>
	Public Function LoadAll() As Boolean
	
		Dim parameters As ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
			
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal NumPasso_pwsp As System.Int16, ByVal NumVtwf_pwsp As System.Int32, ByVal Num_pwsp As System.Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary()
		Dim AdicionalWhere As String = ""

		parameters.Add(_PassoWorkflowSeqPend.Parameters.NumVtwf_pwsp, NumVtwf_pwsp)
		parameters.Add(_PassoWorkflowSeqPend.Parameters.NumPasso_pwsp, NumPasso_pwsp)
		parameters.Add(_PassoWorkflowSeqPend.Parameters.Num_pwsp, Num_pwsp)

		' CriaDeclaracaoParametros turns the parameter list into a text prefix that goes before
		' the SELECT.
		Dim sqlString As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' AdicionalWhere is still empty at this point, so the string ends at "WHERE "; the key
		' predicate is added only in the Return.
		sqlString = sqlString + "SELECT * FROM [" & Me.QuerySource & "] WHERE " & AdicionalWhere

		' The predicate text comes from the base class and must refer to the same three parameters
		' added above.
		AdicionalWhere = GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlString + AdicionalWhere, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Factories for the ADO parameter of each column, named "@" plus the column name, with the SQL
	''' type matching the property's .NET type and size 0. None of them caches, so each read calls
	''' CriaADODBAParameter again. GetInsertCommand and AddJoinCondition strip the "@" to get back
	''' column names, so these names must stay equal to the ColumnNames constants.
	''' </summary>
	<ComVisible(False)>    Public Class Parameters 
		
		Public Shared ReadOnly Property NumVtwf_pwsp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumVtwf_pwsp", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumPasso_pwsp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPasso_pwsp", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Num_pwsp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Num_pwsp", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumSeq_pwsp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumSeq_pwsp", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Caminho_pwsp() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Caminho_pwsp", SqlDbType.TinyInt, 0)
			End Get
		End Property
	End Class


	''' <summary>
	''' Builds the column list and the "?" list in the same loop, so both have the same count and
	''' follow the CreateParameters order. With the five parameters the text is INSERT INTO
	''' [PassoWorkflowSeqPend]
	''' ([NumVtwf_pwsp],[NumPasso_pwsp],[Num_pwsp],[NumSeq_pwsp],[Caminho_pwsp]) VALUES (?,?,?,?,?).
	''' </summary>
	Protected Overloads Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim strSql As StringBuilder = New StringBuilder
		Dim strParam As StringBuilder = New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText


		Me.CreateParameters(cmd)

		Dim parameter As UAUADODB.Parameter

		For Each parameter In cmd.Parameters
			strSql.Append("[")
			' Removing "@" from the parameter name gives the column name, because the Parameters
			' factories name each one "@" plus its column.
			strSql.Append(parameter.Name.Replace("@",""))
			strSql.Append("],")
			strParam.Append("?,")
		Next

		' ToString(0, Length - 1) cuts the trailing comma from each list; CreateParameters always
		' appends five parameters, so neither list is empty here and the length is never negative.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strSql.ToString(0, strSql.Length - 1), strParam.ToString(0, strParam.Length - 1))

		Return cmd

	End Function

	''' <summary>
	''' Uses the same five parameters in CreateParameters order and leaves the UPDATE text to
	''' GetSQLUpdate.
	''' </summary>
	Protected Overloads Overrides Function GetUpdateCommand() As UAUADODB.Command 

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd

	End Function

	''' <summary>
	''' Only the three key parameters are appended, because the DELETE needs nothing but the key
	''' predicate; the declaration prefix is written first and the DELETE text is appended after it.
	''' </summary>
	Protected Overloads Overrides Function GetDeleteCommand() As UAUADODB.Command
		
		Dim sqlString As New StringBuilder

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(_PassoWorkflowSeqPend.Parameters.NumVtwf_pwsp)
		cmd.Parameters.Append(_PassoWorkflowSeqPend.Parameters.NumPasso_pwsp)
		cmd.Parameters.Append(_PassoWorkflowSeqPend.Parameters.Num_pwsp)

	 	cmd.CommandText =  Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & GetWherePrimaryKey()

		Return cmd

	End Function

	''' <summary>
	''' This order sets the column and "?" order in GetInsertCommand and the parameter order
	''' GetSQLUpdate receives, so reordering these lines changes both.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 

		cmd.Parameters.Append(_PassoWorkflowSeqPend.Parameters.NumVtwf_pwsp)
		cmd.Parameters.Append(_PassoWorkflowSeqPend.Parameters.NumPasso_pwsp)
		cmd.Parameters.Append(_PassoWorkflowSeqPend.Parameters.Num_pwsp)
		cmd.Parameters.Append(_PassoWorkflowSeqPend.Parameters.NumSeq_pwsp)
		cmd.Parameters.Append(_PassoWorkflowSeqPend.Parameters.Caminho_pwsp)
	End Sub

	''' <summary>
	''' The same three key columns whose parameters LoadByPrimaryKey and GetDeleteCommand bind,
	''' though listed here in a different order.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"NumPasso_pwsp","NumVtwf_pwsp","Num_pwsp"}
	End Function

	''' <summary>
	''' Positions the cursor on the zero-based row Index by rewinding and stepping forward; for
	''' example, Index 3 with RowCount 10 rewinds and calls MoveNext three times (i = 0..2), ending
	''' on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer) 
		' An Index at or beyond RowCount moves RowCount - 1 times from the first row, leaving
		' the cursor on the last row.
		If (Index >= Me.RowCount) Then

			Me.Rewind()
			
			' With RowCount 4 and Index 9, i runs 0..2 for three moves and ends on row four; with
			' RowCount 0, any Index of 0 or more lands here, the loop runs 0 To -2 and makes no
			' moves, and only Rewind happens.
			For i As Integer = 0 To Me.RowCount - 2 
				Me.MoveNext()
			Next

			Return

		End If
		
		' This branch is reached only when Index < RowCount, so a zero or negative Index stays on
		' the first row.
		If (Index <= 0) Then
		    
		    Me.Rewind()
		    Return
		    
		End If
		
		Me.Rewind()
		    
		' The upper bound Index - 1 gives exactly Index moves from the first row.
		For i As Integer = 0 To Index - 1 
			Me.MoveNext()
		Next

	End Sub
	#Region "Query Dynamic"
	#Region "Where Clause"
		''' <summary>
		''' Each column property creates its WhereParameter on first read through TearOff and then
		''' caches it, so repeated reads return one object and register it on the entity's Query
		''' only once. The TearOff properties register a new parameter on every read, which is how a
		''' second condition on the same column is added.
		''' </summary>
		<ComVisible(False)> Public Class WhereClause

#Region "TearOff's"
			<ComVisible(False)> Public class TearOffWhereParameter

				Public Sub New(clause As WhereClause)
					Me._clause = clause
				End Sub
	

				Public ReadOnly Property NumVtwf_pwsp() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumVtwf_pwsp, Parameters.NumVtwf_pwsp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						' Just reading the property adds the condition to the query, under the
						' entity's QuerySource; no separate add call exists.
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumPasso_pwsp() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumPasso_pwsp, Parameters.NumPasso_pwsp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_pwsp() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Num_pwsp, Parameters.Num_pwsp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumSeq_pwsp() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumSeq_pwsp, Parameters.NumSeq_pwsp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Caminho_pwsp() As Talledex.UAU.DAL.WhereParameter
					Get
						Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Caminho_pwsp, Parameters.Caminho_pwsp, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
						Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
						Return where
					End Get
				End Property


				Private _clause as WhereClause
			End Class
#End Region	

			''' <summary>
			''' One tear-off per clause, created on first use and kept until the clause itself is
			''' discarded.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffWhereParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffWhereParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

			Public ReadOnly Property NumVtwf_pwsp() As Talledex.UAU.DAL.WhereParameter 
				Get 
					If _NumVtwf_pwsp_W Is Nothing Then
						_NumVtwf_pwsp_W = TearOff.NumVtwf_pwsp
					End If
					Return _NumVtwf_pwsp_W
				End Get
			End Property

			Public ReadOnly Property NumPasso_pwsp() As Talledex.UAU.DAL.WhereParameter 
				Get 
					If _NumPasso_pwsp_W Is Nothing Then
						_NumPasso_pwsp_W = TearOff.NumPasso_pwsp
					End If
					Return _NumPasso_pwsp_W
				End Get
			End Property

			Public ReadOnly Property Num_pwsp() As Talledex.UAU.DAL.WhereParameter 
				Get 
					If _Num_pwsp_W Is Nothing Then
						_Num_pwsp_W = TearOff.Num_pwsp
					End If
					Return _Num_pwsp_W
				End Get
			End Property

			Public ReadOnly Property NumSeq_pwsp() As Talledex.UAU.DAL.WhereParameter 
				Get 
					If _NumSeq_pwsp_W Is Nothing Then
						_NumSeq_pwsp_W = TearOff.NumSeq_pwsp
					End If
					Return _NumSeq_pwsp_W
				End Get
			End Property

			Public ReadOnly Property Caminho_pwsp() As Talledex.UAU.DAL.WhereParameter 
				Get 
					If _Caminho_pwsp_W Is Nothing Then
						_Caminho_pwsp_W = TearOff.Caminho_pwsp
					End If
					Return _Caminho_pwsp_W
				End Get
			End Property

			Private _NumVtwf_pwsp_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _NumPasso_pwsp_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Num_pwsp_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _NumSeq_pwsp_W As Talledex.UAU.DAL.WhereParameter = Nothing
			Private _Caminho_pwsp_W As Talledex.UAU.DAL.WhereParameter = Nothing

			''' <summary>
			''' The caches and the Query are cleared together: clearing only the caches would leave
			''' the old conditions in Query, and flushing only would leave cached objects that later
			''' reads return without registering them again.
			''' </summary>
			Public Sub WhereClauseReset()

				_NumVtwf_pwsp_W = Nothing
				_NumPasso_pwsp_W = Nothing
				_Num_pwsp_W = Nothing
				_NumSeq_pwsp_W = Nothing
				_Caminho_pwsp_W = Nothing
				Me._entity.Query.FlushWhereParameters()

			End Sub
	
			Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
				Me._entity = entity
			End Sub
		
			Private _entity As Talledex.UAU.DAL.BusinessEntity
			Private _tearOff As TearOffWhereParameter
	    End Class

		''' <summary>
		''' Works the same way as WhereClause, but registers AggregateParameter objects through
		''' AddAggregateParameter without a table name.
		''' </summary>
		<ComVisible(False)> Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		<ComVisible(False)> Public class TearOffAggregateParameter

			Public Sub New(clause As AggregateClause)
				Me._clause = clause
			End Sub
		
				Public ReadOnly Property NumVtwf_pwsp() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumVtwf_pwsp, Parameters.NumVtwf_pwsp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumPasso_pwsp() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumPasso_pwsp, Parameters.NumPasso_pwsp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Num_pwsp() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Num_pwsp, Parameters.Num_pwsp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property NumSeq_pwsp() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumSeq_pwsp, Parameters.NumSeq_pwsp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property

				Public ReadOnly Property Caminho_pwsp() As Talledex.UAU.DAL.AggregateParameter
					Get
						Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Caminho_pwsp, Parameters.Caminho_pwsp)
						Me._clause._entity.Query.AddAggregateParameter(where)
						Return where
					End Get
				End Property


			Private _clause as AggregateClause
		End Class
#End Region	

			''' <summary>
			''' One aggregate tear-off per clause, created on first use.
			''' </summary>
			Public ReadOnly Property TearOff As TearOffAggregateParameter
				Get
					If _tearOff Is Nothing Then
						_tearOff = new TearOffAggregateParameter(Me)
					End If

					Return _tearOff
				End Get
			End Property

				Public ReadOnly Property NumVtwf_pwsp() As Talledex.UAU.DAL.AggregateParameter 
					Get
						If _NumVtwf_pwsp_W Is Nothing Then
							_NumVtwf_pwsp_W = TearOff.NumVtwf_pwsp
						End If
						Return _NumVtwf_pwsp_W
					End Get
				End Property

				Public ReadOnly Property NumPasso_pwsp() As Talledex.UAU.DAL.AggregateParameter 
					Get
						If _NumPasso_pwsp_W Is Nothing Then
							_NumPasso_pwsp_W = TearOff.NumPasso_pwsp
						End If
						Return _NumPasso_pwsp_W
					End Get
				End Property

				Public ReadOnly Property Num_pwsp() As Talledex.UAU.DAL.AggregateParameter 
					Get
						If _Num_pwsp_W Is Nothing Then
							_Num_pwsp_W = TearOff.Num_pwsp
						End If
						Return _Num_pwsp_W
					End Get
				End Property

				Public ReadOnly Property NumSeq_pwsp() As Talledex.UAU.DAL.AggregateParameter 
					Get
						If _NumSeq_pwsp_W Is Nothing Then
							_NumSeq_pwsp_W = TearOff.NumSeq_pwsp
						End If
						Return _NumSeq_pwsp_W
					End Get
				End Property

				Public ReadOnly Property Caminho_pwsp() As Talledex.UAU.DAL.AggregateParameter 
					Get
						If _Caminho_pwsp_W Is Nothing Then
							_Caminho_pwsp_W = TearOff.Caminho_pwsp
						End If
						Return _Caminho_pwsp_W
					End Get
				End Property

			Private _NumVtwf_pwsp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumPasso_pwsp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Num_pwsp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _NumSeq_pwsp_W As Talledex.UAU.DAL.AggregateParameter = Nothing
			Private _Caminho_pwsp_W As Talledex.UAU.DAL.AggregateParameter = Nothing

			''' <summary>
			''' Clears the cached aggregates and flushes them from Query, for the same reason given
			''' for WhereClauseReset.
			''' </summary>
			Public Sub AggregateClauseReset()

				_NumVtwf_pwsp_W = Nothing
				_NumPasso_pwsp_W = Nothing
				_Num_pwsp_W = Nothing
				_NumSeq_pwsp_W = Nothing
				_Caminho_pwsp_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

			End Sub
	
		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
			Me._entity = entity
		End Sub
		
			Private _entity As Talledex.UAU.DAL.BusinessEntity
			Private _tearOff As TearOffAggregateParameter
		End Class
	#End Region	

	''' <summary>
	''' One WhereClause per entity, created on first read and bound to this instance, so every
	''' caller shares its cached conditions.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property
	
		''' <summary>
		''' One AggregateClause per entity, created on first read and shared the same way as Where.
		''' </summary>
		Public ReadOnly Property Aggregate() As AggregateClause
			Get
				If _aggregateClause Is Nothing Then
					_aggregateClause = New AggregateClause(Me)
				End If
		
				Return _aggregateClause
			End Get
		End Property

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

	#Region "ColumnNames"
	''' <summary>
	''' These constants equal the parameter names without "@", and the typed properties,
	''' IsColumnNull checks and join keys all look columns up by them.
	''' </summary>
	<ComVisible(false)>     Public Class ColumnNames
		
		Public Const NumVtwf_pwsp As String =  "NumVtwf_pwsp"
		Public Const NumPasso_pwsp As String =  "NumPasso_pwsp"
		Public Const Num_pwsp As String =  "Num_pwsp"
		Public Const NumSeq_pwsp As String =  "NumSeq_pwsp"
		Public Const Caminho_pwsp As String =  "Caminho_pwsp"

    End Class
	

		''' <summary>
		''' Exposes the same names as instance properties for COM callers, since ColumnNames is
		''' marked ComVisible(False).
		''' </summary>
		<ComClass()>  _
		Public Class PassoWorkflowSeqPendColumnNames


			Public ReadOnly Property NumVtwf_pwsp() As String
				Get
					Return ColumnNames.NumVtwf_pwsp
				End Get
			End Property

			Public ReadOnly Property NumPasso_pwsp() As String
				Get
					Return ColumnNames.NumPasso_pwsp
				End Get
			End Property

			Public ReadOnly Property Num_pwsp() As String
				Get
					Return ColumnNames.Num_pwsp
				End Get
			End Property

			Public ReadOnly Property NumSeq_pwsp() As String
				Get
					Return ColumnNames.NumSeq_pwsp
				End Get
			End Property

			Public ReadOnly Property Caminho_pwsp() As String
				Get
					Return ColumnNames.Caminho_pwsp
				End Get
			End Property

		End Class


		Private _columnNamesCOM As PassoWorkflowSeqPendColumnNames

		''' <summary>
		''' Creates the instance on the first call and returns that same instance afterwards.
		''' </summary>
		Public Function ColumnNamesCOM() As PassoWorkflowSeqPendColumnNames
			If _columnNamesCOM is Nothing 
				_columnNamesCOM = new PassoWorkflowSeqPendColumnNames()
			End if

			Return _columnNamesCOM
		End Function

	''' <summary>
	''' Holder for the per-column Field slots that the typed properties pass to GetField.
	''' </summary>
	Private Class MyFields

		Private _NumVtwf_pwsp As UAUADODB.Field
		Private _NumPasso_pwsp As UAUADODB.Field
		Private _Num_pwsp As UAUADODB.Field
		Private _NumSeq_pwsp As UAUADODB.Field
		Private _Caminho_pwsp As UAUADODB.Field

		Public Property NumVtwf_pwsp() As UAUADODB.Field
			Get
				Return _NumVtwf_pwsp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumVtwf_pwsp = Value
			End Set
		End Property

		Public Property NumPasso_pwsp() As UAUADODB.Field
			Get
				Return _NumPasso_pwsp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumPasso_pwsp = Value
			End Set
		End Property

		Public Property Num_pwsp() As UAUADODB.Field
			Get
				Return _Num_pwsp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_pwsp = Value
			End Set
		End Property

		Public Property NumSeq_pwsp() As UAUADODB.Field
			Get
				Return _NumSeq_pwsp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumSeq_pwsp = Value
			End Set
		End Property

		Public Property Caminho_pwsp() As UAUADODB.Field
			Get
				Return _Caminho_pwsp
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Caminho_pwsp = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' The value is read and written through the base typed helpers on the field GetField resolves
	''' by column name; Int32 matches the SqlDbType.Int parameter.
	''' </summary>
	Public Overridable Property NumVtwf_pwsp() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVtwf_pwsp, ColumnNames.NumVtwf_pwsp))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.NumVtwf_pwsp, ColumnNames.NumVtwf_pwsp), Value)
		End Set
	End Property

	''' <summary>
	''' Int16 matches the SmallInt parameter, and the LoadByPrimaryKey and Delete signatures use the
	''' same type.
	''' </summary>
	Public Overridable Property NumPasso_pwsp() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumPasso_pwsp, ColumnNames.NumPasso_pwsp))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumPasso_pwsp, ColumnNames.NumPasso_pwsp), Value)
		End Set
	End Property

	Public Overridable Property Num_pwsp() As System.Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_pwsp, ColumnNames.Num_pwsp))
		End Get
		Set(ByVal Value As System.Int32)
			MyBase.SetInteger(MyBase.GetField(fields.Num_pwsp, ColumnNames.Num_pwsp), Value)
		End Set
	End Property

	Public Overridable Property NumSeq_pwsp() As System.Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumSeq_pwsp, ColumnNames.NumSeq_pwsp))
		End Get
		Set(ByVal Value As System.Int16)
			MyBase.SetShort(MyBase.GetField(fields.NumSeq_pwsp, ColumnNames.NumSeq_pwsp), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter for this column.
	''' </summary>
	Public Overridable Property Caminho_pwsp() As System.Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Caminho_pwsp, ColumnNames.Caminho_pwsp))
		End Get
		Set(ByVal Value As System.Byte)
			MyBase.SetByte(MyBase.GetField(fields.Caminho_pwsp, ColumnNames.Caminho_pwsp), Value)
		End Set
	End Property

	#End Region

	#Region "String Properties"
		#Region "Int32"
		''' <summary>
		''' The s_ properties map a database null to String.Empty when read; on write, an empty
		''' value nulls the column instead of being parsed, and any other value is converted by
		''' SetIntegerAsString and passed to the typed setter.
		''' </summary>
		Public Overridable Property s_NumVtwf_pwsp() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumVtwf_pwsp) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVtwf_pwsp, ColumnNames.NumVtwf_pwsp))
				End If
			End Get
			Set(ByVal Value As String)
				' VB's = treats Nothing as equal to String.Empty, so assigning Nothing also nulls
				' the column.
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.NumVtwf_pwsp)
				Else
					Me.NumVtwf_pwsp = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property
		#End Region

		#Region "Int16"
		''' <summary>
		''' Same null mapping as s_NumVtwf_pwsp, with Int16 conversion through the short helpers.
		''' </summary>
		Public Overridable Property s_NumPasso_pwsp() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumPasso_pwsp) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPasso_pwsp, ColumnNames.NumPasso_pwsp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.NumPasso_pwsp)
				Else
					Me.NumPasso_pwsp = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property
		#End Region

		#Region "Int32"
		''' <summary>
		''' Same null mapping, with Int32 conversion.
		''' </summary>
		Public Overridable Property s_Num_pwsp() As String
			Get
				If Me.IsColumnNull(ColumnNames.Num_pwsp) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_pwsp, ColumnNames.Num_pwsp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Num_pwsp)
				Else
					Me.Num_pwsp = MyBase.SetIntegerAsString(Value)
				End If
			End Set
		End Property
		#End Region

		#Region "Int16"
		''' <summary>
		''' Same null mapping, with Int16 conversion.
		''' </summary>
		Public Overridable Property s_NumSeq_pwsp() As String
			Get
				If Me.IsColumnNull(ColumnNames.NumSeq_pwsp) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSeq_pwsp, ColumnNames.NumSeq_pwsp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.NumSeq_pwsp)
				Else
					Me.NumSeq_pwsp = MyBase.SetShortAsString(Value)
				End If
			End Set
		End Property
		#End Region

		#Region "Byte"
		''' <summary>
		''' Same null mapping, with Byte conversion through the byte helpers.
		''' </summary>
		Public Overridable Property s_Caminho_pwsp() As String
			Get
				If Me.IsColumnNull(ColumnNames.Caminho_pwsp) Then
					Return String.Empty
				Else
					Return MyBase.GetByteAsString(MyBase.GetField(fields.Caminho_pwsp, ColumnNames.Caminho_pwsp))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = Value Then
					Me.SetColumnNull(ColumnNames.Caminho_pwsp)
				Else
					Me.Caminho_pwsp = MyBase.SetByteAsString(Value)
				End If
			End Set
		End Property
		#End Region


	#End Region

	#Region "Where Clause"
	''' <summary>
	''' Wraps one JoinParameter from Joins. Its column properties cache their JoinCondition just as
	''' WhereClause does, but the cache lives in this wrapper while the conditions live in the
	''' shared JoinParameter.
	''' </summary>
	<ComVisible(False)>	Public Class JoinClause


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
	
		''' <summary>
		''' The dictionary and the caches are cleared together, so later property reads create and
		''' add new conditions instead of returning removed ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumVtwf_pwsp_J = Nothing
			Me._NumPasso_pwsp_J = Nothing
			Me._Num_pwsp_J = Nothing
			Me._NumSeq_pwsp_J = Nothing
			Me._Caminho_pwsp_J = Nothing
		End Sub
		
		Public Function AddJoinCondition( ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter,  Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
		
			Dim strColumnNameFrom As String
			If (FromJoinClause Is Nothing) Then
				strColumnNameFrom = ColumnParameter.Name.Replace("@","")
			Else
				strColumnNameFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
			End If
		
			If Me._joinparameter.JoinConditions.ContainsKey(strColumnNameFrom) Then
				AddJoinCondition = Me._joinparameter.JoinConditions.Item(strColumnNameFrom)
			Else
				Dim FromEntityTableAlias As String = ""
				Dim FromTableAlias As String = Nothing
				' The new condition gets an empty entity alias and a Nothing table alias, unlike
				' the TearOff conditions, which pass the table name.
				AddJoinCondition = New Talledex.UAU.DAL.JoinCondition(strColumnNameFrom, ColumnParameter, FromEntityTableAlias, Operand, False, Nothing, FromTableAlias)
				Me._joinparameter.AddJoinCondition(AddJoinCondition)
			End If

		End Function

		Public ReadOnly Property NumVtwf_pwsp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumVtwf_pwsp_J Is Nothing Then
					_NumVtwf_pwsp_J = TearOff.NumVtwf_pwsp
				End If
				Return _NumVtwf_pwsp_J
			End Get
		End Property

		Public ReadOnly Property NumPasso_pwsp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumPasso_pwsp_J Is Nothing Then
					_NumPasso_pwsp_J = TearOff.NumPasso_pwsp
				End If
				Return _NumPasso_pwsp_J
			End Get
		End Property

		Public ReadOnly Property Num_pwsp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Num_pwsp_J Is Nothing Then
					_Num_pwsp_J = TearOff.Num_pwsp
				End If
				Return _Num_pwsp_J
			End Get
		End Property

		Public ReadOnly Property NumSeq_pwsp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _NumSeq_pwsp_J Is Nothing Then
					_NumSeq_pwsp_J = TearOff.NumSeq_pwsp
				End If
				Return _NumSeq_pwsp_J
			End Get
		End Property

		Public ReadOnly Property Caminho_pwsp() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Caminho_pwsp_J Is Nothing Then
					_Caminho_pwsp_J = TearOff.Caminho_pwsp
				End If
				Return _Caminho_pwsp_J
			End Get
		End Property

		Private _NumVtwf_pwsp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumPasso_pwsp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Num_pwsp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumSeq_pwsp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Caminho_pwsp_J As Talledex.UAU.DAL.JoinCondition = Nothing
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

	#Region "TearOff's"
		''' <summary>
		''' The TearOff conditions are keyed by the plain column name, the same key AddJoinCondition
		''' uses when FromJoinClause is Nothing, so a condition added either way for one column is
		''' found and reused by the other.
		''' </summary>
		<ComVisible(False)> Public class TearOffJoinParameter

			Public Sub New(clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property NumVtwf_pwsp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumVtwf_pwsp) Then
						where = _clause.JoinConditions.Item(ColumnNames.NumVtwf_pwsp)
					Else
						' Creates an equality condition on the column, with the table name as the
						' last argument, and adds it to the JoinParameter so that later lookups
						' find it by key.
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumVtwf_pwsp, Parameters.NumVtwf_pwsp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "PassoWorkflowSeqPend")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPasso_pwsp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumPasso_pwsp) Then
						where = _clause.JoinConditions.Item(ColumnNames.NumPasso_pwsp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumPasso_pwsp, Parameters.NumPasso_pwsp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "PassoWorkflowSeqPend")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_pwsp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Num_pwsp) Then
						where = _clause.JoinConditions.Item(ColumnNames.Num_pwsp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Num_pwsp, Parameters.Num_pwsp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "PassoWorkflowSeqPend")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSeq_pwsp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.NumSeq_pwsp) Then
						where = _clause.JoinConditions.Item(ColumnNames.NumSeq_pwsp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.NumSeq_pwsp, Parameters.NumSeq_pwsp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "PassoWorkflowSeqPend")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Caminho_pwsp() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If _clause.JoinConditions.ContainsKey(ColumnNames.Caminho_pwsp) Then
						where = _clause.JoinConditions.Item(ColumnNames.Caminho_pwsp)
					Else
						where = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Caminho_pwsp, Parameters.Caminho_pwsp, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, false, Nothing, "PassoWorkflowSeqPend")
						_clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
	#End Region	

	End Class

	''' <summary>
	''' Item builds a new JoinClause on every lookup, so that wrapper's caches do not carry over
	''' between calls, but the conditions stay in the underlying JoinParameter; an unknown alias
	''' returns Nothing.
	''' </summary>
	<ComVisible(False)>	 Public Class JoinsProxy
		Inherits ListJoinsParameter
	   
		Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				End If
			
				Return Nothing
			End Get
		End Property
	End Class

	''' <summary>
	''' Created once and registered with Query through SetJoins at the same moment, so joins added
	''' later through this proxy are seen by the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
					Me.Query.SetJoins(_joins)
			End If
	
			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = Nothing
	#End Region	

	#End Region
	'---------------------------------
	'Inicio - Metodos adicionados pela 10.6
	'---------------------------------
	Private Sub ValidaDados(ByVal objPassoWorkflowSeqPendInfo As PassoWorkflowSeqPendInfo)
		' Throw rethrows the same exception with its stack, so callers see the original error from
		' ValidaDadosNotNull.
		Try
			ValidaDadosNotNull(objPassoWorkflowSeqPendInfo)
		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Both Delete overloads call this with the key values before anything is deleted.
	''' </summary>
	Private Sub ValidaDELETE(ByVal NumPasso_pwsp As Int16, ByVal NumVtwf_pwsp As Int32, ByVal Num_pwsp As Int32)

	End Sub

	''' <summary>
	''' Throws ExceptionValoresInvalidos naming the columns collected in strColunaInvalida when that
	''' string is not empty.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objPassoWorkflowSeqPendInfo As PassoWorkflowSeqPendInfo)
		Dim strColunaInvalida As String = ""
		Try
			If strColunaInvalida <> "" Then
				  Throw New ExceptionValoresInvalidos("", strColunaInvalida)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub
	'10.6.0
	'objPassoWorkflowSeqPendInfo lê as colunas que estão com alterações não commitadas e coloca na table PassoWorkflowSeqPend
	Public Overloads Sub AddNew(ByVal objPassoWorkflowSeqPendInfo As PassoWorkflowSeqPendInfo)
		Try

			ValidaDados(objPassoWorkflowSeqPendInfo)

			If Me.RowCount <> 0 Then

				MyBase.FindByPrimaryKey(objPassoWorkflowSeqPendInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If

			Else
				
				MyBase.AddNew()

			End If

			' The key columns are copied without a null check, while the two non-key columns below
			' keep their null state.
			Me.NumVtwf_pwsp = objPassoWorkflowSeqPendInfo.NumVtwf_pwsp
			Me.NumPasso_pwsp = objPassoWorkflowSeqPendInfo.NumPasso_pwsp
			Me.Num_pwsp = objPassoWorkflowSeqPendInfo.Num_pwsp
			' A null in the info becomes a null column here instead of copying the value read from
			' the info.
			If objPassoWorkflowSeqPendInfo.IsColumnNull(objPassoWorkflowSeqPendInfo.ColumnNames().NumSeq_pwsp) Then
				Me.SetColumnNull(objPassoWorkflowSeqPendInfo.ColumnNames().NumSeq_pwsp)
			Else
				Me.NumSeq_pwsp = objPassoWorkflowSeqPendInfo.NumSeq_pwsp
			End If
			If objPassoWorkflowSeqPendInfo.IsColumnNull(objPassoWorkflowSeqPendInfo.ColumnNames().Caminho_pwsp) Then
				Me.SetColumnNull(objPassoWorkflowSeqPendInfo.ColumnNames().Caminho_pwsp)
			Else
				Me.Caminho_pwsp = objPassoWorkflowSeqPendInfo.Caminho_pwsp
			End If

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'10.6.0
	'objPassoWorkflowSeqPendInfo deve conter uma linha completa, isto é, todos os campos de chaves e todos os campos que quiser alterar.
	Public Sub Insert(ByVal objPassoWorkflowSeqPendInfo As PassoWorkflowSeqPendInfo)
		Try

			ValidaDados(objPassoWorkflowSeqPendInfo)

			MyBase.Insert(objPassoWorkflowSeqPendInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'10.6.0
	'objPassoWorkflowSeqPendInfo deve conter uma linha completa, baseado nas chaves da table.
	Public Sub Alter(ByVal objPassoWorkflowSeqPendInfo As PassoWorkflowSeqPendInfo)
		Try

			ValidaDados(objPassoWorkflowSeqPendInfo)

			MyBase.Alter(objPassoWorkflowSeqPendInfo)

		Catch ex As Exception
			Throw
		End Try

	End Sub

	''' <summary>
	''' Builds an info holding only the three key values and passes it to the other overload;
	''' NumSeq_pwsp and Caminho_pwsp stay unset.
	''' </summary>
	Public Sub Delete(ByVal NumPasso_pwsp As Int16, ByVal NumVtwf_pwsp As Int32, ByVal Num_pwsp As Int32)
		Try
	
			ValidaDELETE(NumPasso_pwsp, NumVtwf_pwsp, Num_pwsp)	
			Dim obj As New PassoWorkflowSeqPendInfo
			obj.NumVtwf_pwsp = NumVtwf_pwsp
			obj.NumPasso_pwsp = NumPasso_pwsp
			obj.Num_pwsp = Num_pwsp
			Me.Delete(obj)

		Catch ex As Exception
			Throw
		End Try

	End Sub
	'10.6.0
	'objPassoWorkflowSeqPendInfo deve conter uma linha completa, baseado nas chaves da table.
	Public Sub Delete(ByVal objPassoWorkflowSeqPendInfo As PassoWorkflowSeqPendInfo)
		Dim obj As PassoWorkflowSeqPend = New PassoWorkflowSeqPend
		Try
	
			ValidaDELETE(objPassoWorkflowSeqPendInfo.NumPasso_pwsp, objPassoWorkflowSeqPendInfo.NumVtwf_pwsp, objPassoWorkflowSeqPendInfo.Num_pwsp)	
			MyBase.Delete(objPassoWorkflowSeqPendInfo)

			If Me.RowCount <> 0 Then

				MyBase.ArmazenarPosicaoEFiltro()

				' The search object carries only the three key columns, matching what
				' FindByPrimaryKey compares.
				Dim objTemp As New PassoWorkflowSeqPendInfo
				
				objTemp.NumVtwf_pwsp = objPassoWorkflowSeqPendInfo.NumVtwf_pwsp
				objTemp.NumPasso_pwsp = objPassoWorkflowSeqPendInfo.NumPasso_pwsp
				objTemp.Num_pwsp = objPassoWorkflowSeqPendInfo.Num_pwsp
				MyBase.FindByPrimaryKey (objTemp)

				If Not Me.DefaultView.EOF Then
					' Removes only the row found by the key, leaving the other loaded rows
					' untouched.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				' Restores the position and filter saved above, so the caller's cursor state is
				' kept.
				MyBase.RestaurarPosicaoFiltro()
			
			End If

		Catch ex As Exception
			Throw
		End Try
			
	End Sub

	''' <summary>
	''' Returns an empty info when there is no current row (EOF or BOF); otherwise it copies the
	''' keys and copies NumSeq_pwsp and Caminho_pwsp only when they are not null, so those stay
	''' unset on the info for null columns.
	''' </summary>
	Public Function GetInfoData() As PassoWorkflowSeqPendInfo
		Dim objPassoWorkflowSeqPendInfo As New PassoWorkflowSeqPendInfo

		' verifica se existe linha corrente no recordset
		If (Not Me.DefaultView.EOF) AndAlso (Not Me.DefaultView.BOF) Then

			objPassoWorkflowSeqPendInfo.NumVtwf_pwsp = Me.NumVtwf_pwsp
			objPassoWorkflowSeqPendInfo.NumPasso_pwsp = Me.NumPasso_pwsp
			objPassoWorkflowSeqPendInfo.Num_pwsp = Me.Num_pwsp
			If Not MyBase.IsColumnNull("NumSeq_pwsp") Then
				objPassoWorkflowSeqPendInfo.NumSeq_pwsp = Me.NumSeq_pwsp
			End If
			If Not MyBase.IsColumnNull("Caminho_pwsp") Then
				objPassoWorkflowSeqPendInfo.Caminho_pwsp = Me.Caminho_pwsp
			End If
		End If

		Return objPassoWorkflowSeqPendInfo
	End Function

	'---------------------------------
	'Fim - Metodos adicionados pela 10.6
	'---------------------------------

End Class
