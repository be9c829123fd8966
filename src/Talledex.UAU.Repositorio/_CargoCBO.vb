' Data-access base for the CargoCBO table, built on SqlClientEntity. It loads rows by SQL and
' exposes the three columns Codigo_Cbo, Descricao_Cbo and Anexos_Cbo on the current row, both as
' typed properties and as string properties. It builds UAUADODB insert, update and delete commands
' from one set of parameter definitions. Queries are composed through the lazily created Where,
' Aggregate and Joins objects, which register their parameters with the base class's Query. Writes
' arrive as a CargoCBOInfo: AddNew, Insert and Alter validate it first, the two Delete overloads
' also drop the matching row from the loaded recordset, and GetInfoData copies the current row
' back into a new CargoCBOInfo.
Imports Microsoft.VisualBasic
Imports System
Imports System.Collections.Specialized
Imports System.Text

Public MustInherit Class _CargoCBO
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one field slot per column. The column properties pass each slot to GetField together
	''' with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields

	Public Sub New() 
		' Every SQL text built in this class uses QuerySource as the table name, so this value
		' decides which table is read and written.
		Me.QuerySource = "CargoCBO"
	End Sub

	Overrides Public Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean

		' Loads the whole table with no parameters or filter, and returns the base loader's
		' Boolean result.
		Return MyBase.LoadFromSql("SELECT * FROM " + MyBase.QuerySource)

	End Function

	''' <summary>
	''' Loads the row whose key matches. The parameter declaration text comes first, then the
	''' SELECT, then the primary-key condition from the base class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Codigo_Cbo As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary
		Dim strWhereSQL As String = ""

		parametros.Add(_CargoCBO.Parameters.Codigo_Cbo, Codigo_Cbo)

		Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)

		' At this point strWhereSQL is still empty, so the text ends right after the WHERE
		' keyword. The key condition fetched on the next line is appended in the final call, and
		' that ordering is what completes the statement.
		strSQL = strSQL + "SELECT * FROM [" + MyBase.QuerySource + "] WHERE " + strWhereSQL

		strWhereSQL = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL + strWhereSQL, parametros)

	End Function

	'INICIO ADICIONADO MANUALMENTE

	Private gf As CargoCBOColumnNames

	''' <summary>
	''' Lazily creates one CargoCBOColumnNames and returns that same instance on each later call. It
	''' is the COM-visible way to get column names, since ColumnNames is hidden from COM.
	''' </summary>
	Public Overloads Function ColumnNamesCOM() As CargoCBOColumnNames
		If gf Is Nothing Then gf = New CargoCBOColumnNames
		Return gf
	End Function
	'FINAL ADICIONADO MANUALMENTE

#Region "CargoCBOColumnNames - Classe de nomes de colunas da tabela CargoCBO. Utilize-a para referenciar nome de coluna de forma forte"
	''' <summary>
	''' Esta é uma classe que contém os nomes das colunas da tabela 'CargoCBO'. 
	''' </summary>

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class ColumnNames
		''' <summary>
		''' Compile-time constants used as column keys throughout the Where, Aggregate, Join and
		''' nullable-string code.
		''' </summary>
		Public Const Codigo_Cbo As String = "Codigo_Cbo"
		Public Const Descricao_Cbo As String = "Descricao_Cbo"
		Public Const Anexos_Cbo As String = "Anexos_Cbo"
	End Class

	''' <summary>
	''' Exposes the same column names as instance properties, because constants cannot be reached
	''' through the COM class interface.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class CargoCBOColumnNames
		Public ReadOnly Property Codigo_Cbo() As String
		  Get
			Return "Codigo_Cbo"
		  End Get
		End Property
		Public ReadOnly Property Descricao_Cbo() As String
		  Get
			Return "Descricao_Cbo"
		  End Get
		End Property
		Public ReadOnly Property Anexos_Cbo() As String
		  Get
			Return "Anexos_Cbo"
		  End Get
		End Property
	End Class
#End Region

#Region "Cargo_CBOParameters"

	''' <summary>
	''' Parameter definitions shared by the command builders, the where, aggregate and join clauses,
	''' and LoadByPrimaryKey. Each property read calls the factory again rather than returning a
	''' stored object.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters
	
		Public Shared ReadOnly Property Codigo_Cbo As UAUADODB.Parameter
			Get
				' Sized 10, matching a VarChar(10) key. Descricao_Cbo uses 150, and Anexos_Cbo is
				' TinyInt with size 0.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Codigo_Cbo", System.Data.SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Descricao_Cbo As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_Cbo", System.Data.SqlDbType.VarChar, 150)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_Cbo As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_Cbo", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"
	
	''' <summary>
	''' Plain container with no logic; its properties start as Nothing until the base class's
	''' GetField works with them.
	''' </summary>
	Private Class MyFields
		Public Property Codigo_Cbo As UAUADODB.Field

		Public Property Descricao_Cbo As UAUADODB.Field

		Public Property Anexos_Cbo As UAUADODB.Field

	End Class
#End Region	

#Region "Where Clause"

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	

			Public ReadOnly Property Codigo_Cbo() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Codigo_Cbo, Parameters.Codigo_Cbo, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Cbo() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_Cbo, Parameters.Descricao_Cbo, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Cbo() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_Cbo, Parameters.Anexos_Cbo, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
#End Region	' TearOff's class

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity) 
			Me._entity = entity
		End Sub
		
		''' <summary>
		''' Created once per WhereClause and reused afterward, so all tear-off reads share the same
		''' back-reference to this clause.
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
		''' <summary>
		''' Caches the first condition taken from the tear-off. Repeated reads through
		''' Where.Codigo_Cbo add only one condition to the query until WhereClauseReset runs.
		''' </summary>
		Public ReadOnly Property Codigo_Cbo() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _Codigo_Cbo_W Is Nothing Then
					_Codigo_Cbo_W = TearOff.Codigo_Cbo
				End If
				Return _Codigo_Cbo_W 
			End Get
		End Property

		Public ReadOnly Property Descricao_Cbo() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _Descricao_Cbo_W Is Nothing Then
					_Descricao_Cbo_W = TearOff.Descricao_Cbo
				End If
				Return _Descricao_Cbo_W 
			End Get
		End Property

		Public ReadOnly Property Anexos_Cbo() As Talledex.UAU.DAL.WhereParameter 
			Get 
				If _Anexos_Cbo_W Is Nothing Then
					_Anexos_Cbo_W = TearOff.Anexos_Cbo
				End If
				Return _Anexos_Cbo_W 
			End Get
		End Property

		Private _Codigo_Cbo_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Descricao_Cbo_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_Cbo_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears the three cached conditions and flushes the query's where parameters together.
		''' Doing only one of the two would leave the caches pointing at conditions the query no
		''' longer holds, or the reverse.
		''' </summary>
		Public Sub WhereClauseReset()

		_Codigo_Cbo_W = nothing
		_Descricao_Cbo_W = nothing
		_Anexos_Cbo_W = nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
	End Class
#End Region	' Where Clause

#Region "Aggregate Clause"

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
	
	
		Public ReadOnly Property Codigo_Cbo() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Codigo_Cbo, Parameters.Codigo_Cbo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Descricao_Cbo() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_Cbo, Parameters.Descricao_Cbo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Anexos_Cbo() As Talledex.UAU.DAL.AggregateParameter
			Get
				Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_Cbo, Parameters.Anexos_Cbo)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


			Private _clause as AggregateClause
		End Class
#End Region	' AggregateParameter TearOff's

		Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity) 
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
		''' <summary>
		''' Caches the first aggregate parameter, so repeated reads add it to the query only once
		''' until AggregateClauseReset.
		''' </summary>
		Public ReadOnly Property Codigo_Cbo() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Codigo_Cbo_W Is Nothing Then
					_Codigo_Cbo_W = TearOff.Codigo_Cbo
				End If
				Return _Codigo_Cbo_W
			End Get
		End Property

		Public ReadOnly Property Descricao_Cbo() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Descricao_Cbo_W Is Nothing Then
					_Descricao_Cbo_W = TearOff.Descricao_Cbo
				End If
				Return _Descricao_Cbo_W
			End Get
		End Property

		Public ReadOnly Property Anexos_Cbo() As Talledex.UAU.DAL.AggregateParameter 
			Get
				If _Anexos_Cbo_W Is Nothing Then
					_Anexos_Cbo_W = TearOff.Anexos_Cbo
				End If
				Return _Anexos_Cbo_W
			End Get
		End Property

		Private _Codigo_Cbo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Descricao_Cbo_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_Cbo_W As Talledex.UAU.DAL.AggregateParameter = Nothing

		''' <summary>
		''' Drops the cached aggregate parameters and flushes them from the query, so the next
		''' property read registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Codigo_Cbo_W = nothing
		_Descricao_Cbo_W = nothing
		_Anexos_Cbo_W = nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As Talledex.UAU.DAL.BusinessEntity
	End Class		
#End Region	'Aggregate Clause

#Region "Dynamic Query Obtain Columns Values"
	Public Overridable Property Codigo_Cbo() As String
		Get
			' Typed access to the current row. Getter and setter both resolve the column through
			' GetField with the field slot and the column name.
			Return MyBase.GetString(MyBase.GetField(fields.Codigo_Cbo, "Codigo_Cbo"))
		End Get
		Set(value As [String])
			MyBase.SetString(MyBase.GetField(fields.Codigo_Cbo, "Codigo_Cbo"), value)
		End Set
	End Property
	Public Overridable Property Descricao_Cbo() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Descricao_Cbo, "Descricao_Cbo"))
		End Get
		Set(value As [String])
			MyBase.SetString(MyBase.GetField(fields.Descricao_Cbo, "Descricao_Cbo"), value)
		End Set
	End Property
	''' <summary>
	''' Anexos_Cbo is a TinyInt column, so it maps to Byte, which holds 0 to 255.
	''' </summary>
	Public Overridable Property Anexos_Cbo() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Anexos_Cbo, "Anexos_Cbo"))
		End Get
		Set(value As [Byte])
			MyBase.SetByte(MyBase.GetField(fields.Anexos_Cbo, "Anexos_Cbo"), value)
		End Set
	End Property
#End Region		'Dynamic Query Obtain Columns Values

#Region "Dynamic Query Columns Values Nullable "

	''' <summary>
	''' String view of the column in which null and empty string are the same thing. A null column
	''' reads as String.Empty, and assigning String.Empty stores a null instead of an empty value.
	''' </summary>
	Public Overridable Property s_Codigo_Cbo() As String
		Get
			If MyBase.IsColumnNull("Codigo_Cbo") Then
				Return String.Empty
			Else
	  			Return MyBase.GetStringAsString(MyBase.GetField(fields.Codigo_Cbo, ColumnNames.Codigo_Cbo))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Codigo_Cbo)
			Else
				' Non-empty text passes through SetStringAsString and then the typed property, so
				' it is written the same way as a direct assignment to Codigo_Cbo.
				Codigo_Cbo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Descricao_Cbo() As String
		Get
			If MyBase.IsColumnNull("Descricao_Cbo") Then
				Return String.Empty
			Else
	  			Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_Cbo, ColumnNames.Descricao_Cbo))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Descricao_Cbo)
			Else
				Descricao_Cbo = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_Cbo() As String
		Get
			If MyBase.IsColumnNull("Anexos_Cbo") Then
				Return String.Empty
			Else
	  			Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_Cbo, ColumnNames.Anexos_Cbo))
			End If
		End Get
		Set
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_Cbo)
			Else
				' The text is turned into a Byte by SetByteAsString before being stored. Text that
				' is not a valid byte value fails inside that conversion, not here.
				Anexos_Cbo = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property


#End Region	'Dynamic Query Columns Values Nullable

#Region "Where Clause"
	''' <summary>
	''' Created on first use and bound to this entity, so every where condition goes into this
	''' entity's Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = new WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End Property

	Private _whereClause As WhereClause = nothing
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Created on first use and bound to this entity, like Where.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = new AggregateClause(Me)
			End If
	
			Return _aggregateClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = nothing
#End Region	'Aggregate Clause

#Region "Query Logic"

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command

		Dim cmdInsert As UAUADODB.Command = New UAUADODB.Command
		Dim parametersList As StringBuilder = New StringBuilder
		Dim parametersName As StringBuilder = New StringBuilder
	
		cmdInsert.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' The column list is built from the appended parameters, so the column order matches the
		' order of the ? placeholders.
		CreateParameters(cmdInsert)
		Dim p As UAUADODB.Parameter
		For Each p In cmdInsert.Parameters
			parametersList.Append("[")
			parametersList.Append(p.Name.Replace("@", ""))
			parametersList.Append("],")
			parametersName.Append("?,")
		Next

		' With the three parameters the text becomes INSERT INTO [CargoCBO]
		' ([Codigo_Cbo],[Descricao_Cbo],[Anexos_Cbo]) VALUES (?,?,?). ToString(0, Length - 1)
		' trims the trailing comma, which works because CreateParameters always adds three
		' parameters.
		cmdInsert.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, parametersList.ToString(0, parametersList.Length - 1) _
																		 , parametersName.ToString(0, parametersName.Length - 1))

		Return cmdInsert
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	Dim cmdUpdate As UAUADODB.Command = New UAUADODB.Command

	cmdUpdate.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	CreateParameters(cmdUpdate)

	' The update text is produced by the base class from the full parameter collection.
	Dim strUpdate As String = MyBase.GetSQLUpdate(cmdUpdate.Parameters)

	cmdUpdate.CommandText = strUpdate

	Return cmdUpdate
	End Function

	'SÃO Métodos criados manualmente
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command   

		Dim whereSql As StringBuilder = New StringBuilder 
		Dim DeleteRaizInfo As UAUADODB.Command = New UAUADODB.Command

		DeleteRaizInfo.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is added, because the delete is filtered by primary key alone.
		DeleteRaizInfo.Parameters.Append(Parameters.Codigo_Cbo)

		' The declaration text comes first so the parameter is declared before the DELETE
		' statement that uses it.
		DeleteRaizInfo.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(DeleteRaizInfo)

		DeleteRaizInfo.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return DeleteRaizInfo
	
	End Function

	''' <summary>
	''' Fixes the parameter order (key, description, Anexos) shared by the insert and update
	''' commands.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd as UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Codigo_Cbo)
		cmd.Parameters.Append(Parameters.Descricao_Cbo)
		cmd.Parameters.Append(Parameters.Anexos_Cbo)
	End Sub
#End Region


	Protected Overrides Function GetPrimaryKeyFields() As String()
		' The key is the single column Codigo_Cbo.
		Return New String()  {"Codigo_Cbo" }
	End Function

	''' <summary>
	''' Moves the cursor to the zero-based row Index. For example, Index 3 rewinds and then
	''' advances three times to the fourth row. Index 0 or below stays on the first row. Index
	''' at or past RowCount advances RowCount - 1 times, ending on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
	 If ( Index >= RowCount ) Then
			Rewind()
			' For RowCount 5 and Index 9, the loop runs 0 To 3, four moves after Rewind, ending on
			' row five. With RowCount 0 any Index goes here and the loop runs zero times.
			For i As Integer = 0 To RowCount - 2
				MoveNext()
			Next i
		Else If ( Index <= 0 ) Then
			Rewind()
		Else
			Rewind()
			For i As Integer = 0 To Index - 1
			   MoveNext()
			Next i
		End If
	End Sub

#Region "Join Functionality"
	''' <summary>
	''' On first access the proxy is created and handed to the query with SetJoins. Later reads
	''' return that same proxy, so joins added to it reach the query.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins is nothing Then
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property
	Private _joins As JoinsProxy = nothing


	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()
				MyBase.New()
		End Sub

		''' <summary>
		''' Wraps the stored JoinParameter in a new JoinClause on every lookup, so the wrapper's
		''' cached conditions do not carry over between lookups. An unknown alias returns Nothing.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
			Me._joinparameter = JParameter
		End Sub

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter
			
			Public sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause =  clause
			End Sub

		
			Public ReadOnly Property Codigo_Cbo As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Codigo_Cbo") Then
						 where = _clause.JoinConditions("Codigo_Cbo")
					Else
						 where = New Talledex.UAU.DAL.JoinCondition("Codigo_Cbo", Parameters.Codigo_Cbo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CargoCBO")
						 _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Descricao_Cbo As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Descricao_Cbo") Then
						 where = _clause.JoinConditions("Descricao_Cbo")
					Else
						 where = New Talledex.UAU.DAL.JoinCondition("Descricao_Cbo", Parameters.Descricao_Cbo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CargoCBO")
						 _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_Cbo As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey("Anexos_Cbo") Then
						 where = _clause.JoinConditions("Anexos_Cbo")
					Else
						 where = New Talledex.UAU.DAL.JoinCondition("Anexos_Cbo", Parameters.Anexos_Cbo, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "CargoCBO")
						 _clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Private _clause as Talledex.UAU.DAL.JoinParameter

		End Class
#End Region		'TearOff's

		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the shared condition dictionary and the three cached conditions together. If the
		''' caches were kept, the properties would keep returning conditions no longer in the
		''' dictionary.
		''' </summary>
		Protected sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear
			Me._Codigo_Cbo_J = Nothing
			Me._Descricao_Cbo_J = Nothing
			Me._Anexos_Cbo_J = Nothing
		End Sub
	
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition
			
			Dim result As Talledex.UAU.DAL.JoinCondition
			Dim newColumName As String

			If (FromJoinClause Is Nothing) Then 
				newColumName = ColumnParameter.Name.Replace("@", "")
			else 
				newColumName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			' If the key already exists, the existing condition is returned and the Operand
			' argument is ignored.
			If _joinparameter.JoinConditions.ContainsKey(newColumName) Then
				result = _joinparameter.JoinConditions(newColumName)
			Else
				result = New Talledex.UAU.DAL.JoinCondition(newColumName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(result)
			End If

			Return result

		End Function
	
		Private  _joinparameter as Talledex.UAU.DAL.JoinParameter
		Private _Codigo_Cbo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Descricao_Cbo_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_Cbo_J As Talledex.UAU.DAL.JoinCondition = Nothing

		''' <summary>
		''' Caches the tear-off result. The tear-off already prevents duplicates, so the cache only
		''' saves the dictionary lookup.
		''' </summary>
		Public ReadOnly Property Codigo_Cbo() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Codigo_Cbo_J Is Nothing Then
					_Codigo_Cbo_J = TearOff.Codigo_Cbo
				End If
				Return _Codigo_Cbo_J
			End Get
		End Property

		Public ReadOnly Property Descricao_Cbo() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Descricao_Cbo_J Is Nothing Then
					_Descricao_Cbo_J = TearOff.Descricao_Cbo
				End If
				Return _Descricao_Cbo_J
			End Get
		End Property

		Public ReadOnly Property Anexos_Cbo() As Talledex.UAU.DAL.JoinCondition
			Get
				If _Anexos_Cbo_J Is Nothing Then
					_Anexos_Cbo_J = TearOff.Anexos_Cbo
				End If
				Return _Anexos_Cbo_J
			End Get
		End Property

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		Private _tearOff As TearOffJoinParameter
	End Class
#End Region		'Fim Join Functionality

	''' <summary>
	''' Runs only the not-null check. The catch block rethrows so the caller receives the original
	''' exception.
	''' </summary>
	Private Sub ValidaDados(ByVal objCargoCBOInfo As CargoCBOInfo)
		Try
			ValidaDadosNotNull(objCargoCBOInfo)
		Catch ex As Exception
			'não foi colocado nada aqui para que o erro seja subido acima.
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Codigo_Cbo As String)
	End Sub

	''' <summary>
	''' Lists every missing required field before throwing. If both are Nothing, the list passed to
	''' ExceptionValoresInvalidos is Codigo_Cbo,Descricao_Cbo, with a trailing comma. An empty
	''' string is not Nothing, so it passes, and Anexos_Cbo is never checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCargoCBOInfo As CargoCBOInfo)
		Dim strCampos As String
		strCampos = ""
		Try
			If (objCargoCBOInfo.Codigo_Cbo Is Nothing) Then
				strCampos = strCampos + "Codigo_Cbo,"
			End If
			If (objCargoCBOInfo.Descricao_Cbo Is Nothing) Then
				strCampos = strCampos + "Descricao_Cbo,"
			End If

			If (strCampos <> "") Then
				Throw New ExceptionValoresInvalidos("", strCampos)
			End If
		Catch ex As Exception
			'não foi colocado nada aqui para que o erro seja subido acima.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Works only on the loaded recordset and writes nothing to the database. If rows are loaded,
	''' it searches by key and adds a row only when none is found; otherwise the found row is
	''' overwritten.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCargoCBOInfo As CargoCBOInfo)

		'não executa insert, executa addnew
		Try
			ValidaDados(objCargoCBOInfo)
			'Add New não inserir direto no banco.
			If (Me.RowCount <> 0) Then
				Me.FindByPrimaryKey(objCargoCBOInfo)

				' EOF after the search means no row has this key, so a new row is added. Otherwise
				' the cursor stays on the matching row and its values are replaced.
				If _
					Me.DefaultView.EOF = True Then

					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			Me.Codigo_Cbo = objCargoCBOInfo.Codigo_Cbo
			Me.Descricao_Cbo = objCargoCBOInfo.Descricao_Cbo
			' A null Anexos_Cbo in the info is copied as a null column instead of being read as a
			' Byte.
			If objCargoCBOInfo.IsColumnNull(objCargoCBOInfo.ColumnNames().Anexos_Cbo) Then
					Me.SetColumnNull(objCargoCBOInfo.ColumnNames().Anexos_Cbo)
			Else
					Me.Anexos_Cbo = objCargoCBOInfo.Anexos_Cbo
			End If
		Catch ex As Exception
			'não foi colocado nada aqui para que o erro seja subido acima.
			Throw
		End Try
	End Sub

	Public Sub Insert(ByVal objCargoCBOInfo As CargoCBOInfo)
		Try
			ValidaDados(objCargoCBOInfo)
			' Validation runs first, so an info missing its key or description never reaches the
			' base insert.
			MyBase.Insert(objCargoCBOInfo)

		Catch ex As Exception
			'não foi colocado nada aqui para que o erro seja subido acima.
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objCargoCBOInfo As CargoCBOInfo)

		Try
			ValidaDados(objCargoCBOInfo)
			MyBase.Alter(objCargoCBOInfo)

		Catch ex As Exception
			'não foi colocado nada aqui para que o erro seja subido acima.
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal Codigo_Cbo As String)

		Try
			ValidaDELETE(Codigo_Cbo)
			' Builds an info object holding only the key and passes it to the other overload.
			Dim objInfo As CargoCBOInfo = New CargoCBOInfo 

			objInfo.Codigo_Cbo = Codigo_Cbo

			Me.Delete(objInfo)
		Catch ex As Exception
			'não foi colocado nada aqui para que o erro seja subido acima.
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objCargoCBOInfo As CargoCBOInfo)
		Dim CargoCBO As CargoCBO = new CargoCBO
		Try
			ValidaDELETE(objCargoCBOInfo.Codigo_Cbo)

			' The base class deletes the row first. The code below only keeps the loaded recordset
			' in step with that delete.
			MyBase.Delete(objCargoCBOInfo)

			'delete lógico no dataset.
			If (Me.RowCount <> 0) Then
				' The cursor position and filter are saved before FindByPrimaryKey moves the
				' cursor, and restored afterward, so the caller's view is left where it was.
				Me.ArmazenarPosicaoEFiltro()

				' A key-only info is used for the search, so only Codigo_Cbo decides which loaded
				' row matches.
				Dim objInfo As CargoCBOInfo = New CargoCBOInfo 

				objInfo.Codigo_Cbo = objCargoCBOInfo.Codigo_Cbo


				Me.FindByPrimaryKey(objInfo)

				If _
					Me.DefaultView.EOF = False Then

					' Removes the current row from the recordset and accepts that change right
					' away, so the row does not stay pending as a delete to send later.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			'não foi colocado nada aqui para que o erro seja subido acima.
			Throw
		End Try
	End Sub


	Public Function GetInfoData() As CargoCBOInfo
		Dim objInfo As CargoCBOInfo = New CargoCBOInfo 

		' When the cursor is at BOF or EOF, the returned info is new and unfilled. A null
		' Anexos_Cbo is also left unset instead of being read.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			objInfo.Codigo_Cbo = Me.Codigo_Cbo
			objInfo.Descricao_Cbo = Me.Descricao_Cbo
			If Not Me.IsColumnNull("Anexos_Cbo") Then
				objInfo.Anexos_Cbo = Me.Anexos_Cbo
			End If
		End If
		Return objInfo

	End Function
End Class
