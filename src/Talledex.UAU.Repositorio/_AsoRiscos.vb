' Maps the AsoRiscos table onto an ADO-style entity base class. It loads rows with SQL built from
' QuerySource, exposes the six columns of the current row as typed and string properties, and
' builds the insert, update and delete commands the base class asks for. Nested Where, Aggregate
' and Joins builders add parameters to the entity's shared Query object, caching one per column
' until reset. The four key columns appear in the same order in LoadByPrimaryKey, the delete
' command and GetPrimaryKeyFields. The methods that take an AsoRiscosInfo validate it, call the
' base class and keep the loaded rows in step.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Public MustInherit Class _AsoRiscos
	Inherits SqlClientEntity

	''' <summary>
	''' Holder for the six Field slots that the typed properties pass to GetField, one per column,
	''' alongside the column's name.
	''' </summary>
	Private fields As MyFields = New MyFields()

	Public Sub New() 
		' Every SQL text in this class reads the table name from QuerySource, so this assignment
		' must happen before any load or command is built.
		Me.QuerySource = "AsoRiscos"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Loads every row of the table with a plain text command; the parameter list is Nothing
	''' because the query has no placeholders.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim listParameters As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
	
	''' <summary>
	''' Loads at most the row matching all four key columns, passing them as parameters in the same
	''' order as GetPrimaryKeyFields and the delete command.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodRiscos_rAso As String, ByVal NumAso_rAso As Integer, ByVal NumCapRH_rAso As Integer, ByVal TipoRiscos_rAso As Int16) As Boolean
	
		Dim listParameters as ListDictionary = New ListDictionary()
		Dim strWhere As String = ""
		
		listParameters.Add(_AsoRiscos.Parameters.CodRiscos_rAso, CodRiscos_rAso)
		listParameters.Add(_AsoRiscos.Parameters.NumAso_rAso, NumAso_rAso)
		listParameters.Add(_AsoRiscos.Parameters.NumCapRH_rAso, NumCapRH_rAso)
		listParameters.Add(_AsoRiscos.Parameters.TipoRiscos_rAso, TipoRiscos_rAso)

		' The parameter declaration text goes in front of the SELECT, so the batch declares the @
		' names before the WHERE clause refers to them.
		Dim sqlParametros as String = UAUADODBUtil.CriaDeclaracaoParametros(listParameters)
		' strWhere is still empty here, so this text ends with "WHERE "; the primary-key condition
		' is attached when the command text is passed at the return.
		sqlParametros = sqlParametros & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere

	strWhere = MyBase.GetWherePrimaryKey() 

		' The final text is declarations, then "SELECT * FROM [AsoRiscos] WHERE ", then the base
		' class's primary-key condition.
		Return MyBase.LoadFromSql(sqlParametros & strWhere, listParameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Returns the column-name object for COM callers, creating it on first call; the Static local
	''' keeps it for later calls on the same instance.
	''' </summary>
	Public Function ColumnNamesCOM() As AsoRiscosColumnNames
		Static objColumnNames As AsoRiscosColumnNames
		If objColumnNames Is Nothing Then
			objColumnNames = New AsoRiscosColumnNames()
		End If
		Return objColumnNames
	End Function


	#Region "Parameters"
	''' <summary>
	''' Parameter factory for the six columns; each property calls CriaADODBAParameter again on
	''' every access, with the @ name, SQL type and size.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters 
	
		Public Shared ReadOnly Property NumCapRH_rAso As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-width Int, SmallInt and DateTime columns; only
				' the two VarChar columns give a length.
				Return UAUADODBUtil.CriaADODBAParameter("@NumCapRH_rAso", System.Data.SqlDbType.Int , 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumAso_rAso As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAso_rAso", System.Data.SqlDbType.Int , 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodRiscos_rAso As UAUADODB.Parameter
			Get
				' VarChar of length 20 for CodRiscos_rAso; UsrAlt_rAso below uses length 8.
				Return UAUADODBUtil.CriaADODBAParameter("@CodRiscos_rAso", System.Data.SqlDbType.VarChar , 20)
			End Get
		End Property

		Public Shared ReadOnly Property TipoRiscos_rAso As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@TipoRiscos_rAso", System.Data.SqlDbType.SmallInt , 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_rAso As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_rAso", System.Data.SqlDbType.DateTime , 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_rAso As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_rAso", System.Data.SqlDbType.VarChar , 8)
			End Get
		End Property


	End Class		
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Column names as constants; these strings are also the keys the join tear-off looks up and
	''' the names passed to IsColumnNull and SetColumnNull.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
	
		Public Const NumCapRH_rAso As String = "NumCapRH_rAso"
		Public Const NumAso_rAso As String = "NumAso_rAso"
		Public Const CodRiscos_rAso As String = "CodRiscos_rAso"
		Public Const TipoRiscos_rAso As String = "TipoRiscos_rAso"
		Public Const DataAlt_rAso As String = "DataAlt_rAso"
		Public Const UsrAlt_rAso As String = "UsrAlt_rAso"

	End Class

	''' <summary>
	''' Field slots referenced through the private fields member; each property starts as Nothing
	''' until something assigns it.
	''' </summary>
	Private class MyFields

		Public Property NumCapRH_rAso As UAUADODB.Field
		Public Property NumAso_rAso As UAUADODB.Field
		Public Property CodRiscos_rAso As UAUADODB.Field
		Public Property TipoRiscos_rAso As UAUADODB.Field
		Public Property DataAlt_rAso As UAUADODB.Field
		Public Property UsrAlt_rAso As UAUADODB.Field

	End Class

	#Region "ColumnNames COM"
	''' <summary>
	''' COM-visible mirror of ColumnNames, since Const members of a nested class are not reachable
	''' as COM properties; each property returns the matching constant.
	''' </summary>
	<ComClass()> _
	Public Class AsoRiscosColumnNames
		
		Public ReadOnly Property NumCapRH_rAso As String
			Get
			 Return ColumnNames.NumCapRH_rAso
			End Get
		End Property

		Public ReadOnly Property NumAso_rAso As String
			Get
			 Return ColumnNames.NumAso_rAso
			End Get
		End Property

		Public ReadOnly Property CodRiscos_rAso As String
			Get
			 Return ColumnNames.CodRiscos_rAso
			End Get
		End Property

		Public ReadOnly Property TipoRiscos_rAso As String
			Get
			 Return ColumnNames.TipoRiscos_rAso
			End Get
		End Property

		Public ReadOnly Property DataAlt_rAso As String
			Get
			 Return ColumnNames.DataAlt_rAso
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rAso As String
			Get
			 Return ColumnNames.UsrAlt_rAso
			End Get
		End Property


	End Class
	#End Region

	#End Region	

	
	#Region "Where Clause"
	''' <summary>
	''' Builds WHERE filters on the owning entity's Query. Column properties return one cached
	''' WhereParameter each, while TearOff adds a fresh one per access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		''' <summary>
		''' The entity passed in is the one whose Query receives every WhereParameter created
		''' through this clause.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		''' <summary>
		''' Created on first use and kept, so all tear-off properties share this clause's entity.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		#Region "TearOff's"
		''' <summary>
		''' Each property get builds a new Equal WhereParameter and adds it to the query
		''' immediately, so reading one twice adds two filters on that column.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		

			Public ReadOnly Property NumCapRH_rAso() As WhereParameter
				Get
					' The column name picks the column to filter and the parameter gives its SQL
					' type and size; the operand starts as Equal.
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumCapRH_rAso, Parameters.NumCapRH_rAso, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property NumAso_rAso() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumAso_rAso, Parameters.NumAso_rAso, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property CodRiscos_rAso() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodRiscos_rAso, Parameters.CodRiscos_rAso, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property TipoRiscos_rAso() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.TipoRiscos_rAso, Parameters.TipoRiscos_rAso, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property DataAlt_rAso() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.DataAlt_rAso, Parameters.DataAlt_rAso, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property

			Public ReadOnly Property UsrAlt_rAso() As WhereParameter
				Get
					Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_rAso, Parameters.UsrAlt_rAso, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(whereParam)
					Return whereParam
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

		''' <summary>
		''' Cached variant: the first read adds a filter through TearOff, and later reads return
		''' that same object without adding another. Reading NumCapRH_rAso three times leaves one
		''' filter in the query.
		''' </summary>
		Public ReadOnly Property NumCapRH_rAso() As WhereParameter 
			Get
				If _NumCapRH_rAso_W Is Nothing Then
					_NumCapRH_rAso_W = TearOff.NumCapRH_rAso
				End If
				Return _NumCapRH_rAso_W
			End Get
		End Property

		Public ReadOnly Property NumAso_rAso() As WhereParameter 
			Get
				If _NumAso_rAso_W Is Nothing Then
					_NumAso_rAso_W = TearOff.NumAso_rAso
				End If
				Return _NumAso_rAso_W
			End Get
		End Property

		Public ReadOnly Property CodRiscos_rAso() As WhereParameter 
			Get
				If _CodRiscos_rAso_W Is Nothing Then
					_CodRiscos_rAso_W = TearOff.CodRiscos_rAso
				End If
				Return _CodRiscos_rAso_W
			End Get
		End Property

		Public ReadOnly Property TipoRiscos_rAso() As WhereParameter 
			Get
				If _TipoRiscos_rAso_W Is Nothing Then
					_TipoRiscos_rAso_W = TearOff.TipoRiscos_rAso
				End If
				Return _TipoRiscos_rAso_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_rAso() As WhereParameter 
			Get
				If _DataAlt_rAso_W Is Nothing Then
					_DataAlt_rAso_W = TearOff.DataAlt_rAso
				End If
				Return _DataAlt_rAso_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rAso() As WhereParameter 
			Get
				If _UsrAlt_rAso_W Is Nothing Then
					_UsrAlt_rAso_W = TearOff.UsrAlt_rAso
				End If
				Return _UsrAlt_rAso_W
			End Get
		End Property


		Private _NumCapRH_rAso_W As WhereParameter = Nothing
		Private _NumAso_rAso_W As WhereParameter = Nothing
		Private _CodRiscos_rAso_W As WhereParameter = Nothing
		Private _TipoRiscos_rAso_W As WhereParameter = Nothing
		Private _DataAlt_rAso_W As WhereParameter = Nothing
		Private _UsrAlt_rAso_W As WhereParameter = Nothing

		''' <summary>
		''' Clears all six cached filters and flushes the query's where parameters. The caches must
		''' be cleared too, or the next read would return a parameter the query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()


		_NumCapRH_rAso_W = Nothing
		_NumAso_rAso_W = Nothing
		_CodRiscos_rAso_W = Nothing
		_TipoRiscos_rAso_W = Nothing
		_DataAlt_rAso_W = Nothing
		_UsrAlt_rAso_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' One WhereClause per entity, created on first read, so cached filters persist across reads
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If

			Return _whereClause
		End Get
	End Property
	
		Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Same pattern as WhereClause but for aggregate parameters. The cached properties add one
	''' AggregateParameter per column; TearOff adds a new one on each read.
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

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub
	
	
		Public ReadOnly Property NumCapRH_rAso() As AggregateParameter
			Get
				' Aggregate parameters carry no operand, only the column name and its typed
				' parameter.
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumCapRH_rAso, Parameters.NumCapRH_rAso)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property NumAso_rAso() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.NumAso_rAso, Parameters.NumAso_rAso)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property CodRiscos_rAso() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.CodRiscos_rAso, Parameters.CodRiscos_rAso)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property TipoRiscos_rAso() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.TipoRiscos_rAso, Parameters.TipoRiscos_rAso)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property DataAlt_rAso() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_rAso, Parameters.DataAlt_rAso)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rAso() As AggregateParameter
			Get
				Dim aggregateParam As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_rAso, Parameters.UsrAlt_rAso)
				Me._clause._entity.Query.AddAggregateParameter(aggregateParam)
				Return aggregateParam
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
		#End Region	

		''' <summary>
		''' The first read adds the aggregate through TearOff and stores it; later reads return the
		''' stored object without adding to the query again.
		''' </summary>
		Public ReadOnly Property NumCapRH_rAso() As AggregateParameter 
			Get
				If _NumCapRH_rAso_W Is Nothing Then
					_NumCapRH_rAso_W = TearOff.NumCapRH_rAso
				End If
				Return _NumCapRH_rAso_W
			End Get
		End Property

		Public ReadOnly Property NumAso_rAso() As AggregateParameter 
			Get
				If _NumAso_rAso_W Is Nothing Then
					_NumAso_rAso_W = TearOff.NumAso_rAso
				End If
				Return _NumAso_rAso_W
			End Get
		End Property

		Public ReadOnly Property CodRiscos_rAso() As AggregateParameter 
			Get
				If _CodRiscos_rAso_W Is Nothing Then
					_CodRiscos_rAso_W = TearOff.CodRiscos_rAso
				End If
				Return _CodRiscos_rAso_W
			End Get
		End Property

		Public ReadOnly Property TipoRiscos_rAso() As AggregateParameter 
			Get
				If _TipoRiscos_rAso_W Is Nothing Then
					_TipoRiscos_rAso_W = TearOff.TipoRiscos_rAso
				End If
				Return _TipoRiscos_rAso_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_rAso() As AggregateParameter 
			Get
				If _DataAlt_rAso_W Is Nothing Then
					_DataAlt_rAso_W = TearOff.DataAlt_rAso
				End If
				Return _DataAlt_rAso_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rAso() As AggregateParameter 
			Get
				If _UsrAlt_rAso_W Is Nothing Then
					_UsrAlt_rAso_W = TearOff.UsrAlt_rAso
				End If
				Return _UsrAlt_rAso_W
			End Get
		End Property


		Private _NumCapRH_rAso_W As AggregateParameter = Nothing
		Private _NumAso_rAso_W As AggregateParameter = Nothing
		Private _CodRiscos_rAso_W As AggregateParameter = Nothing
		Private _TipoRiscos_rAso_W As AggregateParameter = Nothing
		Private _DataAlt_rAso_W As AggregateParameter = Nothing
		Private _UsrAlt_rAso_W As AggregateParameter = Nothing

	''' <summary>
	''' Clears the six cached aggregates and flushes the query's aggregate list, keeping the caches
	''' and the query in agreement.
	''' </summary>
	Public Sub AggregateClauseReset()

	_NumCapRH_rAso_W = Nothing
	_NumAso_rAso_W = Nothing
	_CodRiscos_rAso_W = Nothing
	_TipoRiscos_rAso_W = Nothing
	_DataAlt_rAso_W = Nothing
	_UsrAlt_rAso_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub

	Private _entity As BusinessEntity
	Private _tearOff As TearOffAggregateParameter
	End Class
''' <summary>
''' One AggregateClause per entity, created on first read and kept until the entity is discarded.
''' </summary>
Public ReadOnly Property Aggregate() As AggregateClause
Get
If _aggregateClause Is Nothing Then
	_aggregateClause = new AggregateClause(Me)
End If

Return _aggregateClause
End Get
End Property
	
Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	#Region "Insert"
	''' <summary>
	''' Builds the INSERT from the parameters that CreateParameters appended, so that method's order
	''' fixes both the column list and the positional ? placeholders.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		Dim cmdText As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmdTextValues As System.Text.StringBuilder = New System.Text.StringBuilder()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)

		Dim p As UAUADODB.Parameter
		For Each p In cmd.Parameters
			cmdText.Append("[")
			' Strips "@" from each parameter name to get the column name, so "@NumCapRH_rAso"
			' becomes "[NumCapRH_rAso],".
			cmdText.Append(p.Name.Replace("@", ""))
			cmdText.Append("],")
			cmdTextValues.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each builder. With the six
		' parameters this gives "INSERT INTO [AsoRiscos] ([NumCapRH_rAso],...,[UsrAlt_rAso])
		' VALUES (?,?,?,?,?,?)".
		cmd.CommandText = string.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, _
                          cmdText.ToString(0, cmdText.Length - 1), cmdTextValues.ToString(0, cmdTextValues.Length - 1))

		Return cmd
	End Function
	#End Region

	#Region "Update"
	''' <summary>
	''' The UPDATE text comes from the base class's GetSQLUpdate, built over the same six parameters
	''' in CreateParameters order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function
	#End Region

	#Region "Delete"
	''' <summary>
	''' Only the four key parameters are appended, in the order of GetPrimaryKeyFields; their
	''' declarations precede the DELETE so the WHERE can refer to them.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim sqlWhere As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.CodRiscos_rAso)
		cmd.Parameters.Append(Parameters.NumAso_rAso)
		cmd.Parameters.Append(Parameters.NumCapRH_rAso)
		cmd.Parameters.Append(Parameters.TipoRiscos_rAso)
	
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' The result reads: declarations, then "DELETE FROM [AsoRiscos] WHERE " followed by the
		' base class's primary-key condition.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd

	End Function
	#End Region

	#Region "Parameters Methods"
	''' <summary>
	''' Appends all six column parameters in one fixed order shared by the insert and update
	''' commands; reordering here changes which value binds to which column.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.NumCapRH_rAso)
		cmd.Parameters.Append(Parameters.NumAso_rAso)
		cmd.Parameters.Append(Parameters.CodRiscos_rAso)
		cmd.Parameters.Append(Parameters.TipoRiscos_rAso)
		cmd.Parameters.Append(Parameters.DataAlt_rAso)
		cmd.Parameters.Append(Parameters.UsrAlt_rAso)

	End Sub
	#End Region	

	#Region "Primary Key"
	''' <summary>
	''' Ret(3) declares four elements, indices 0 to 3. The key order returned matches the parameter
	''' order in LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Dim Ret(3) As String
	Ret(0) = "CodRiscos_rAso"
	Ret(1) = "NumAso_rAso"
	Ret(2) = "NumCapRH_rAso"
	Ret(3) = "TipoRiscos_rAso"

		Return Ret
	End Function
	#End Region	

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward. For example, Index 3 with 5 rows
	''' gives three MoveNext calls, ending on the fourth row. Index 0 or less stays on the first
	''' row. Index 5 or more with 5 rows steps four times and ends on the last row.
	''' </summary>
	Public Sub Item(Index as Integer)

		Dim i as Integer

		' RowCount - 1 MoveNext calls from the first row move to the last row.
		If Index >= MyBase.RowCount Then
	
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			
		ElseIf Index <=0 Then

			MyBase.Rewind()

		Else

			MyBase.Rewind()
			
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next

		End If

	End Sub

	#Region "Join"
	''' <summary>
	''' Created and handed to Query.SetJoins once, on first read; later reads return the same proxy
	''' so joins added through it reach the query.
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
		Private _joins As JoinsProxy = Nothing

	#Region "Join Clause Classes"

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinsProxy
		Inherits ListJoinsParameter
		''' <summary>
		''' Wraps the stored JoinParameter in a new JoinClause on every read, so the wrapper's
		''' cached conditions and tear-off are not shared between two reads. An unknown alias yields
		''' Nothing.
		''' </summary>
		Default Public ReadOnly Property Item(ByVal JoinedAlias as String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If 
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Wraps one JoinParameter. Column properties return cached join conditions; AddJoinCondition
	''' links a column of this join to another join's alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class JoinClause
	    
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

		Public Sub AddResultColumn(ByVal ColumnName as String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the underlying condition list and all six cached conditions together, so no
		''' property keeps returning a condition the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCapRH_rAso_J = Nothing
			Me._NumAso_rAso_J = Nothing
			Me._CodRiscos_rAso_J = Nothing
			Me._TipoRiscos_rAso_J = Nothing
			Me._DataAlt_rAso_J = Nothing
			Me._UsrAlt_rAso_J = Nothing
		End Sub

		''' <summary>
		''' The key has the form "[alias].[column]", built from the other clause's joined alias and
		''' the parameter name without "@". A second call with the same alias and column returns the
		''' existing condition, keeping its first operand.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) as JoinCondition
			Dim joinClauseKey as String = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + _
				ColumnParameter.Name.Replace("@", "") + "]"
			Dim ret As JoinCondition
			
			If Me._joinparameter.JoinConditions.ContainsKey(joinClauseKey) Then
				ret = Me._joinparameter.JoinConditions.Item(joinClauseKey)
			Else
				' A new condition keeps the operand given, which defaults to Equal.
				ret = New JoinCondition(joinClauseKey, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(ret)
			End If
			Return ret
		End Function

		''' <summary>
		''' The first read fetches or creates the condition through TearOff; later reads on this
		''' wrapper return the cached object.
		''' </summary>
		Public ReadOnly Property NumCapRH_rAso() As JoinCondition
			Get
				If _NumCapRH_rAso_J Is Nothing Then
					_NumCapRH_rAso_J = TearOff.NumCapRH_rAso
				End If
				Return _NumCapRH_rAso_J
			End Get
		End Property

		Public ReadOnly Property NumAso_rAso() As JoinCondition
			Get
				If _NumAso_rAso_J Is Nothing Then
					_NumAso_rAso_J = TearOff.NumAso_rAso
				End If
				Return _NumAso_rAso_J
			End Get
		End Property

		Public ReadOnly Property CodRiscos_rAso() As JoinCondition
			Get
				If _CodRiscos_rAso_J Is Nothing Then
					_CodRiscos_rAso_J = TearOff.CodRiscos_rAso
				End If
				Return _CodRiscos_rAso_J
			End Get
		End Property

		Public ReadOnly Property TipoRiscos_rAso() As JoinCondition
			Get
				If _TipoRiscos_rAso_J Is Nothing Then
					_TipoRiscos_rAso_J = TearOff.TipoRiscos_rAso
				End If
				Return _TipoRiscos_rAso_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_rAso() As JoinCondition
			Get
				If _DataAlt_rAso_J Is Nothing Then
					_DataAlt_rAso_J = TearOff.DataAlt_rAso
				End If
				Return _DataAlt_rAso_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_rAso() As JoinCondition
			Get
				If _UsrAlt_rAso_J Is Nothing Then
					_UsrAlt_rAso_J = TearOff.UsrAlt_rAso
				End If
				Return _UsrAlt_rAso_J
			End Get
		End Property


		Private _NumCapRH_rAso_J As JoinCondition = Nothing
		Private _NumAso_rAso_J As JoinCondition = Nothing
		Private _CodRiscos_rAso_J As JoinCondition = Nothing
		Private _TipoRiscos_rAso_J As JoinCondition = Nothing
		Private _DataAlt_rAso_J As JoinCondition = Nothing
		Private _UsrAlt_rAso_J As JoinCondition = Nothing
		
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Looks up join conditions by bare column name and creates an Equal condition only when
		''' that name is absent, so each column has at most one such condition per join.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property NumCapRH_rAso() As JoinCondition
				Get
					' These keys are bare column names, unlike the "[alias].[column]" keys that
					' AddJoinCondition uses, so conditions from the two paths live under different
					' keys.
					If Me._clause.JoinConditions.ContainsKey("NumCapRH_rAso") Then
						Return Me._clause.JoinConditions.Item("NumCapRH_rAso")
					Else	
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.NumCapRH_rAso, Parameters.NumCapRH_rAso, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(condition)
						Return condition
					End If
				End Get
			End Property

			Public ReadOnly Property NumAso_rAso() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("NumAso_rAso") Then
						Return Me._clause.JoinConditions.Item("NumAso_rAso")
					Else	
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.NumAso_rAso, Parameters.NumAso_rAso, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(condition)
						Return condition
					End If
				End Get
			End Property

			Public ReadOnly Property CodRiscos_rAso() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("CodRiscos_rAso") Then
						Return Me._clause.JoinConditions.Item("CodRiscos_rAso")
					Else	
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.CodRiscos_rAso, Parameters.CodRiscos_rAso, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(condition)
						Return condition
					End If
				End Get
			End Property

			Public ReadOnly Property TipoRiscos_rAso() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("TipoRiscos_rAso") Then
						Return Me._clause.JoinConditions.Item("TipoRiscos_rAso")
					Else	
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.TipoRiscos_rAso, Parameters.TipoRiscos_rAso, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(condition)
						Return condition
					End If
				End Get
			End Property

			Public ReadOnly Property DataAlt_rAso() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("DataAlt_rAso") Then
						Return Me._clause.JoinConditions.Item("DataAlt_rAso")
					Else	
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.DataAlt_rAso, Parameters.DataAlt_rAso, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(condition)
						Return condition
					End If
				End Get
			End Property

			Public ReadOnly Property UsrAlt_rAso() As JoinCondition
				Get
					If Me._clause.JoinConditions.ContainsKey("UsrAlt_rAso") Then
						Return Me._clause.JoinConditions.Item("UsrAlt_rAso")
					Else	
						Dim condition As JoinCondition = New JoinCondition(ColumnNames.UsrAlt_rAso, Parameters.UsrAlt_rAso, "", WhereParameter.Operand.Equal, False, Nothing, Nothing)
						Me._clause.AddJoinCondition(condition)
						Return condition
					End If
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
	End Class
	#End Region
	#End Region

	#Region "Easy Repository"

	''' <summary>
	''' Runs the not-null checks and rethrows any exception unchanged.
	''' </summary>
	Private Sub ValidaDados(objAsoRiscosInfo As AsoRiscosInfo)
		Try
			ValidaDadosNotNull(objAsoRiscosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(CodRiscos_rAso As String, NumAso_rAso As Integer, NumCapRH_rAso As Integer, TipoRiscos_rAso As Int16)
		Try
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Collects the name of each missing required field into a comma-terminated list, then throws
	''' once with the whole list, so the caller sees every missing field and not only the first.
	''' </summary>
	Private Sub ValidaDadosNotNull(objAsoRiscosInfo As AsoRiscosInfo)
		Dim strCamposNull As String = ""

		Try
			' Only CodRiscos_rAso and UsrAlt_rAso are checked for Nothing among the reference
			' fields; the numeric key fields are value types and cannot be Nothing.
			If objAsoRiscosInfo.CodRiscos_rAso Is Nothing Then
				strCamposNull += "CodRiscos_rAso,"
			End If
			If objAsoRiscosInfo.DataAlt_rAso = "#12:00:00 AM#" Then
				strCamposNull += "DataAlt_rAso,"
			End If
			If objAsoRiscosInfo.UsrAlt_rAso Is Nothing Then
				strCamposNull += "UsrAlt_rAso,"
			End If

			' If nothing was appended, the list stays empty and no exception is raised.
			If strCamposNull <> "" Then
				Throw New ExceptionValoresInvalidos("", strCamposNull)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Upserts into the loaded rows: validates first, then reuses the row with the same key if one
	''' is loaded, or adds a new row, and copies all six fields into it.
	''' </summary>
	Public Overloads Sub AddNew(objAsoRiscosInfo As AsoRiscosInfo)
		Try
			ValidaDados(objAsoRiscosInfo)

			' With no rows loaded there is nothing to search, so a new row is added straight away.
			If Me.RowCount = 0 Then
				MyBase.AddNew()
			Else
				' FindByPrimaryKey positions the view on a matching row; EOF afterwards means no
				' match, so a new row is added. On a match, that row is overwritten.
				Me.FindByPrimaryKey(objAsoRiscosInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			End If

			NumCapRH_rAso = objAsoRiscosInfo.NumCapRH_rAso
			NumAso_rAso = objAsoRiscosInfo.NumAso_rAso
			CodRiscos_rAso = objAsoRiscosInfo.CodRiscos_rAso
			TipoRiscos_rAso = objAsoRiscosInfo.TipoRiscos_rAso
			DataAlt_rAso = objAsoRiscosInfo.DataAlt_rAso
			UsrAlt_rAso = objAsoRiscosInfo.UsrAlt_rAso

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validates and passes the Info object to the base class's Insert; an invalid object throws
	''' before the base call.
	''' </summary>
	Public Sub Insert(objAsoRiscosInfo As AsoRiscosInfo)
		Try
			ValidaDados(objAsoRiscosInfo)
			MyBase.Insert(objAsoRiscosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Same order as Insert: validation first, then the base class's Alter.
	''' </summary>
	Public Sub Alter(objAsoRiscosInfo As AsoRiscosInfo)
		Try
			ValidaDados(objAsoRiscosInfo)
			MyBase.Alter(objAsoRiscosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info object holding only the four key fields, leaving the other fields at their
	''' defaults, and hands it to the Info overload of Delete.
	''' </summary>
	Public Sub Delete(CodRiscos_rAso As String, NumAso_rAso As Integer, NumCapRH_rAso As Integer, TipoRiscos_rAso As Int16)
		Try
			ValidaDELETE(CodRiscos_rAso, NumAso_rAso, NumCapRH_rAso, TipoRiscos_rAso)
			Dim objAsoRiscosInfo As AsoRiscosInfo = New AsoRiscosInfo()
			objAsoRiscosInfo.CodRiscos_rAso = CodRiscos_rAso
			objAsoRiscosInfo.NumAso_rAso = NumAso_rAso
			objAsoRiscosInfo.NumCapRH_rAso = NumCapRH_rAso
			objAsoRiscosInfo.TipoRiscos_rAso = TipoRiscos_rAso
			Delete(objAsoRiscosInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Deletes through the base class, then also removes the matching row from the loaded rows so
	''' they agree with the deletion.
	''' </summary>
	Public Sub Delete(objAsoRiscosInfo As AsoRiscosInfo)
		Dim objAsoRiscos As AsoRiscos = New AsoRiscos()
		Try
			ValidaDELETE(objAsoRiscosInfo.CodRiscos_rAso, objAsoRiscosInfo.NumAso_rAso, objAsoRiscosInfo.NumCapRH_rAso, objAsoRiscosInfo.TipoRiscos_rAso)
			MyBase.Delete(objAsoRiscosInfo)

			' With no loaded rows there is nothing to search or restore, so the local removal is
			' skipped.
			If Me.RowCount <> 0 Then
				' FindByPrimaryKey moves the cursor and may change the filter, so position and
				' filter are saved here and restored at the end.
				Me.ArmazenarPosicaoEFiltro()

				' A copy with only the four key fields is used for the search.
				Dim myParam As AsoRiscosInfo = New AsoRiscosInfo()
				myParam.CodRiscos_rAso = objAsoRiscosInfo.CodRiscos_rAso
				myParam.NumAso_rAso = objAsoRiscosInfo.NumAso_rAso
				myParam.NumCapRH_rAso = objAsoRiscosInfo.NumCapRH_rAso
				myParam.TipoRiscos_rAso = objAsoRiscosInfo.TipoRiscos_rAso

				Me.FindByPrimaryKey(myParam)
				If Not Me.DefaultView.EOF Then
					' Deletes only the current row, then accepts that change for the current row
					' alone, so other pending edits in the loaded rows are left as they were.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Restores the cursor and filter whether or not a matching row was found.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As AsoRiscosInfo
		Dim objAsoRiscosInfo As AsoRiscosInfo = New AsoRiscosInfo

		' This is Not (EOF Or BOF), so a view with no current row, where either flag is true,
		' skips the copy. In that case the caller gets an AsoRiscosInfo with default values.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objAsoRiscosInfo.NumCapRH_rAso = NumCapRH_rAso
			objAsoRiscosInfo.NumAso_rAso = NumAso_rAso
			objAsoRiscosInfo.CodRiscos_rAso = CodRiscos_rAso
			objAsoRiscosInfo.TipoRiscos_rAso = TipoRiscos_rAso
			objAsoRiscosInfo.DataAlt_rAso = DataAlt_rAso
			objAsoRiscosInfo.UsrAlt_rAso = UsrAlt_rAso

		End If

		Return objAsoRiscosInfo
	End Function
	#End Region

	#Region "Where Properties"
	''' <summary>
	''' Each typed property reads or writes the current row's column through GetField, passing both
	''' the cached slot from fields and the column name.
	''' </summary>
	Public Overridable Property NumCapRH_rAso As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumCapRH_rAso, "NumCapRH_rAso"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumCapRH_rAso, "NumCapRH_rAso"), Value)
		End Set
	End Property
	
	Public Overridable Property NumAso_rAso As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAso_rAso, "NumAso_rAso"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAso_rAso, "NumAso_rAso"), Value)
		End Set
	End Property
	
	Public Overridable Property CodRiscos_rAso As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodRiscos_rAso, "CodRiscos_rAso"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodRiscos_rAso, "CodRiscos_rAso"), Value)
		End Set
	End Property
	
	Public Overridable Property TipoRiscos_rAso As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.TipoRiscos_rAso, "TipoRiscos_rAso"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(MyBase.GetField(fields.TipoRiscos_rAso, "TipoRiscos_rAso"), Value)
		End Set
	End Property
	
	Public Overridable Property DataAlt_rAso As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_rAso, "DataAlt_rAso"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_rAso, "DataAlt_rAso"), Value)
		End Set
	End Property
	
	Public Overridable Property UsrAlt_rAso As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_rAso, "UsrAlt_rAso"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UsrAlt_rAso, "UsrAlt_rAso"), Value)
		End Set
	End Property
	#End Region

	#Region "String Properties"

	''' <summary>
	''' String views map a null column to String.Empty on read, and String.Empty back to null on
	''' write, so "" round-trips as null.
	''' </summary>
	Public Overridable Property s_NumCapRH_rAso As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCapRH_rAso) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCapRH_rAso, "NumCapRH_rAso"))
			End If
		End Get
		Set(ByVal Value As String)
			' Any other string is converted by SetIntegerAsString and stored through the typed
			' property, so it goes through the same field path as a direct integer set.
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumCapRH_rAso)
			else
				NumCapRH_rAso = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumAso_rAso As String
		Get
			If Me.IsColumnNull(ColumnNames.NumAso_rAso) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAso_rAso, "NumAso_rAso"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.NumAso_rAso)
			else
				NumAso_rAso = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodRiscos_rAso As String
		Get
			If Me.IsColumnNull(ColumnNames.CodRiscos_rAso) Then
				Return String.Empty
			Else
				' Text columns use the same empty-as-null rule, so an empty CodRiscos_rAso cannot
				' be stored as "" through this property; it becomes null.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodRiscos_rAso, "CodRiscos_rAso"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.CodRiscos_rAso)
			else
				CodRiscos_rAso = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoRiscos_rAso As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoRiscos_rAso) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.TipoRiscos_rAso, "TipoRiscos_rAso"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.TipoRiscos_rAso)
			else
				TipoRiscos_rAso = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_rAso As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_rAso) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_rAso, "DataAlt_rAso"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.DataAlt_rAso)
			else
				' The date string is converted by SetDateTimeAsString and stored through
				' DataAlt_rAso.
				DataAlt_rAso = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_rAso As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_rAso) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_rAso, "UsrAlt_rAso"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_rAso)
			else
				' As with CodRiscos_rAso, an empty UsrAlt_rAso string is stored as null, not as
				' "".
				UsrAlt_rAso = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	#End Region	

End Class
