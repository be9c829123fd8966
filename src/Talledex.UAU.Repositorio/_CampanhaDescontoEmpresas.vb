' Maps the CampanhaDescontoEmpresas table, keyed by Empresa_cde and NumCd_cde, onto a
' SqlClientEntity whose loaded rows are read and written through typed and string-typed column
' properties. Loads go through LoadFromSql with SQL text built from QuerySource. The insert,
' update and delete commands are built from the shared Parameters factory, and the order in which
' parameters are appended decides the column and placeholder order. Nested WhereClause,
' AggregateClause and JoinClause objects register conditions on the entity's Query and cache one
' object per column until their reset or clear methods run. The Info-based AddNew, Insert, Alter
' and Delete methods validate an info object before passing it to the base class, and GetInfoData
' copies the current row back out.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Column names appear as fixed strings in ColumnNames, in the GetField calls, in Parameters, in
''' GetPrimaryKeyFields and in the validation messages, so renaming a column means changing all of
''' them together.
''' </summary>
Public MustInherit Class _CampanhaDescontoEmpresas
	Inherits SqlClientEntity

	Public Sub New()
		' QuerySource names the table in every SELECT, INSERT and DELETE text built below, and it
		' is the source passed when where conditions are registered.
		Me.QuerySource = "CampanhaDescontoEmpresas"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	
	''' <summary>
	''' Loads every row of the table with no parameters; the Nothing parameter list is passed
	''' unchanged to LoadFromSql.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parameters As ListDictionary = Nothing
				
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Carrega um objeto CampanhaDescontoEmpresas.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Empresa_cde As Int16, NumCd_cde As Int32) As Boolean

		Dim parameters As ListDictionary = New ListDictionary
		Dim wherePrimaryKey As String = ""
		parameters.Add(_CampanhaDescontoEmpresas.Parameters.Empresa_cde, Empresa_cde)
		parameters.Add(_CampanhaDescontoEmpresas.Parameters.NumCd_cde, NumCd_cde)
		
		' Parameters are added in key order, Empresa_cde then NumCd_cde, the same order
		' GetPrimaryKeyFields lists. The SQL text starts with the declaration text that
		' CriaDeclaracaoParametros builds from them.
		Dim sqlAccess As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

		' wherePrimaryKey is still empty at this point, so this text ends at WHERE. The key
		' condition is joined on in the return statement, after GetWherePrimaryKey has filled the
		' variable.
		sqlAccess += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey 
			
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlAccess  + wherePrimaryKey , parameters, 1)
	End Function

	#Region "ColumnNamesCOM - Columns Names for Com"
	''' <summary>
	''' Creates the column-name object on first call and returns that same instance on every later
	''' call.
	''' </summary>
	Public Function ColumnNamesCOM() As _CampanhaDescontoEmpresas.CampanhaDescontoEmpresasColumnNames
		If _ColumnNames Is Nothing Then
			_ColumnNames = New _CampanhaDescontoEmpresas.CampanhaDescontoEmpresasColumnNames
		End If
		Return _ColumnNames
	End Function

	Private _ColumnNames As _CampanhaDescontoEmpresas.CampanhaDescontoEmpresasColumnNames
	#End Region

	#Region "Properties" 
		''' <summary>
		''' Each typed property reads or writes the current row by passing its _fields slot and the
		''' column name to GetField, then leaving the type conversion to the base Get/Set helper.
		''' </summary>
		Public Overridable Property NumCd_cde As Int32
			Get
				Return MyBase.GetInteger (MyBase.GetField(Me._fields.NumCd_cde, "NumCd_cde"))
			End Get
			Set(ByVal Value As Int32)
				MyBase.SetInteger (MyBase.GetField(Me._fields.NumCd_cde, "NumCd_cde"), Value)
			End Set
		End Property

		Public Overridable Property Empresa_cde As Int16
			Get
				Return MyBase.GetShort (MyBase.GetField(Me._fields.Empresa_cde, "Empresa_cde"))
			End Get
			Set(ByVal Value As Int16)
				MyBase.SetShort (MyBase.GetField(Me._fields.Empresa_cde, "Empresa_cde"), Value)
			End Set
		End Property

		Public Overridable Property DataCad_cde As DateTime
			Get
				Return MyBase.GetDateTime (MyBase.GetField(Me._fields.DataCad_cde, "DataCad_cde"))
			End Get
			Set(ByVal Value As DateTime)
				MyBase.SetDateTime (MyBase.GetField(Me._fields.DataCad_cde, "DataCad_cde"), Value)
			End Set
		End Property

		Public Overridable Property UsrCad_cde As String
			Get
				Return MyBase.GetString (MyBase.GetField(Me._fields.UsrCad_cde, "UsrCad_cde"))
			End Get
			Set(ByVal Value As String)
				MyBase.SetString (MyBase.GetField(Me._fields.UsrCad_cde, "UsrCad_cde"), Value)
			End Set
		End Property


#Region "String Properties" 

		''' <summary>
		''' The string twins map a null column to an empty string and back. Setting an empty string
		''' nulls the column, so an empty value can't be stored through them. Any other text is
		''' converted by the base helper and written through the overridable typed property.
		''' </summary>
		Public Overridable Property s_NumCd_cde As String
			Get
				If MyBase.IsColumnNull(ColumnNames.NumCd_cde) Then
					Return String.Empty
				Else
					Return MyBase.GetIntegerAsString(MyBase.GetField(Me._fields.NumCd_cde, "NumCd_cde"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.NumCd_cde)
				Else
					Me.NumCd_cde = MyBase.SetIntegerAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_Empresa_cde As String
			Get
				If MyBase.IsColumnNull(ColumnNames.Empresa_cde) Then
					Return String.Empty
				Else
					Return MyBase.GetShortAsString(MyBase.GetField(Me._fields.Empresa_cde, "Empresa_cde"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.Empresa_cde)
				Else
					Me.Empresa_cde = MyBase.SetShortAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_DataCad_cde As String
			Get
				If MyBase.IsColumnNull(ColumnNames.DataCad_cde) Then
					Return String.Empty
				Else
					Return MyBase.GetDateTimeAsString(MyBase.GetField(Me._fields.DataCad_cde, "DataCad_cde"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.DataCad_cde)
				Else
					Me.DataCad_cde = MyBase.SetDateTimeAsString(value)
				End If
			End Set
		End Property

		Public Overridable Property s_UsrCad_cde As String
			Get
				If MyBase.IsColumnNull(ColumnNames.UsrCad_cde) Then
					Return String.Empty
				Else
					Return MyBase.GetStringAsString(MyBase.GetField(Me._fields.UsrCad_cde, "UsrCad_cde"))
				End If
			End Get
			Set(ByVal Value As String)
				If String.Empty = value Then
					MyBase.SetColumnNull(ColumnNames.UsrCad_cde)
				Else
					Me.UsrCad_cde = MyBase.SetStringAsString(value)
				End If
			End Set
		End Property


	#End Region

	#End Region  

	#Region "Fields Struct"
	''' <summary>
	''' Holds one Field slot per column, which each property hands to GetField together with the
	''' matching column name.
	''' </summary>
	Private _fields As MyFields = New MyFields() 

	Private Class MyFields
		Public Property NumCd_cde As UAUADODB.Field
		Public Property Empresa_cde As UAUADODB.Field
		Public Property DataCad_cde As UAUADODB.Field
		Public Property UsrCad_cde As UAUADODB.Field

	End Class
	#End Region	

	#Region "Parameters" 
	''' <summary>
	''' Each property read calls CriaADODBAParameter again instead of caching, so every command gets
	''' its own parameter object. The parameter name is the column name with an @ prefix, which
	''' GetInsertCommand and AddJoinCondition strip off again. A size is given only for the varchar
	''' UsrCad_cde (8).
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class Parameters
		
		Public Shared ReadOnly Property NumCd_cde As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumCd_cde", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Empresa_cde As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_cde", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataCad_cde As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataCad_cde", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property UsrCad_cde As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_cde", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

	End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Exposes the column names to COM as instance properties; they return the same constants as
	''' ColumnNames, which is itself marked not COM-visible.
	''' </summary>
	<ComClass()> _
	Public Class CampanhaDescontoEmpresasColumnNames

		
		Public ReadOnly Property NumCd_cde As String
			Get
				Return ColumnNames.NumCd_cde
			End Get
		End Property

		Public ReadOnly Property Empresa_cde As String
			Get
				Return ColumnNames.Empresa_cde
			End Get
		End Property

		Public ReadOnly Property DataCad_cde As String
			Get
				Return ColumnNames.DataCad_cde
			End Get
		End Property

		Public ReadOnly Property UsrCad_cde As String
			Get
				Return ColumnNames.UsrCad_cde
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are the keys used by IsColumnNull, SetColumnNull and the where, aggregate
	''' and join conditions. Each must equal its parameter name without the @.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		
		Public Const NumCd_cde As String = "NumCd_cde"
		Public Const Empresa_cde As String = "Empresa_cde"
		Public Const DataCad_cde As String = "DataCad_cde"
		Public Const UsrCad_cde As String = "UsrCad_cde"

	End Class
	#End Region	

	#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

	#Region "TearOff's"
	''' <summary>
	''' Every read of a tear-off property creates a new equality WhereParameter and adds it to the
	''' entity's Query. Reading the same property twice therefore adds two conditions on that
	''' column, which is how a column gets more than one condition.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffWhereParameter

		Public Sub New(ByVal clause As WhereClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property NumCd_cde() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCd_cde, Parameters.NumCd_cde, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_cde() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_cde, Parameters.Empresa_cde, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_cde() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_cde, Parameters.DataCad_cde, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_cde() As WhereParameter
			Get
				Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_cde, Parameters.UsrCad_cde, WhereParameter.Operand.Equal)
				Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
				Return where
			End Get
		End Property


		Private _clause as WhereClause
	End Class
	#End Region	

		''' <summary>
		''' Creates one tear-off per clause, bound to this clause and through it to the clause's
		''' entity.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The named properties cache the first tear-off condition for each column, so repeated
		''' reads return and modify one registered condition instead of adding new ones.
		''' </summary>
		Public ReadOnly Property NumCd_cde() As WhereParameter 
			Get
				If _NumCd_cde_W Is Nothing Then
					_NumCd_cde_W = TearOff.NumCd_cde
				End If
				Return _NumCd_cde_W
			End Get
		End Property

		Public ReadOnly Property Empresa_cde() As WhereParameter 
			Get
				If _Empresa_cde_W Is Nothing Then
					_Empresa_cde_W = TearOff.Empresa_cde
				End If
				Return _Empresa_cde_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cde() As WhereParameter 
			Get
				If _DataCad_cde_W Is Nothing Then
					_DataCad_cde_W = TearOff.DataCad_cde
				End If
				Return _DataCad_cde_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cde() As WhereParameter 
			Get
				If _UsrCad_cde_W Is Nothing Then
					_UsrCad_cde_W = TearOff.UsrCad_cde
				End If
				Return _UsrCad_cde_W
			End Get
		End Property

		''' <summary>
		''' Clears the cached conditions and the Query's where parameters together. Clearing only
		''' one side would let the next read reuse a condition that is no longer in the query, or
		''' would leave stale conditions in it.
		''' </summary>
		Public Sub WhereClauseReset()

			_NumCd_cde_W = Nothing
			_Empresa_cde_W = Nothing
			_DataCad_cde_W = Nothing
			_UsrCad_cde_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _NumCd_cde_W As WhereParameter = Nothing
		Private _Empresa_cde_W As WhereParameter = Nothing
		Private _DataCad_cde_W As WhereParameter = Nothing
		Private _UsrCad_cde_W As WhereParameter = Nothing

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class	

	''' <summary>
	''' Created on first use and kept for the entity's lifetime, so the condition caches inside it
	''' survive between queries until WhereClauseReset runs.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
	Get
		If Me._whereClause Is Nothing Then
			Me._whereClause = New WhereClause(Me)
		End If

		Return Me._whereClause
	End Get
	End Property
		
	Private _whereClause As WhereClause = Nothing
	#End Region	

	#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

	#Region "AggregateParameter TearOff's"
	''' <summary>
	''' Follows the same scheme as the where tear-offs: each read builds a new AggregateParameter
	''' and adds it to the Query, while the cached properties below add only one per column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffAggregateParameter

		Public Sub New(ByVal clause As AggregateClause)
			Me._clause = clause
		End Sub

		Public ReadOnly Property NumCd_cde() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCd_cde, Parameters.NumCd_cde)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Empresa_cde() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_cde, Parameters.Empresa_cde)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property DataCad_cde() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_cde, Parameters.DataCad_cde)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property UsrCad_cde() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_cde, Parameters.UsrCad_cde)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


		Private _clause as AggregateClause
	End Class
	#End Region	

		Public ReadOnly Property TearOff() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property NumCd_cde() As AggregateParameter 
			Get
				If _NumCd_cde_W Is Nothing Then
					_NumCd_cde_W = TearOff.NumCd_cde
				End If
				Return _NumCd_cde_W
			End Get
		End Property

		Public ReadOnly Property Empresa_cde() As AggregateParameter 
			Get
				If _Empresa_cde_W Is Nothing Then
					_Empresa_cde_W = TearOff.Empresa_cde
				End If
				Return _Empresa_cde_W
			End Get
		End Property

		Public ReadOnly Property DataCad_cde() As AggregateParameter 
			Get
				If _DataCad_cde_W Is Nothing Then
					_DataCad_cde_W = TearOff.DataCad_cde
				End If
				Return _DataCad_cde_W
			End Get
		End Property

		Public ReadOnly Property UsrCad_cde() As AggregateParameter 
			Get
				If _UsrCad_cde_W Is Nothing Then
					_UsrCad_cde_W = TearOff.UsrCad_cde
				End If
				Return _UsrCad_cde_W
			End Get
		End Property

		''' <summary>
		''' Resets the caches and flushes the Query's aggregate parameters in one step, for the same
		''' reason as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_NumCd_cde_W = Nothing
			_Empresa_cde_W = Nothing
			_DataCad_cde_W = Nothing
			_UsrCad_cde_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _NumCd_cde_W As AggregateParameter = Nothing
		Private _Empresa_cde_W As AggregateParameter = Nothing
		Private _DataCad_cde_W As AggregateParameter = Nothing
		Private _UsrCad_cde_W As AggregateParameter = Nothing

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class	

	Public ReadOnly Property Aggregate() As AggregateClause
	Get
		If Me._aggregateClause Is Nothing Then
			Me._aggregateClause = New AggregateClause(Me)
		End If

		Return Me._aggregateClause
	End Get
	End Property
		
	Private _aggregateClause As AggregateClause = Nothing
	#End Region	

	''' <summary>
	''' Builds the column list and the placeholder list from the parameters that CreateParameters
	''' appended, stripping the @ from each name. With the four parameters the text is INSERT INTO
	''' [CampanhaDescontoEmpresas] ([NumCd_cde],[Empresa_cde],[DataCad_cde],[UsrCad_cde]) VALUES
	''' (?,?,?,?). ToString(0, Length - 1) drops the trailing comma from each list.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim cols As StringBuilder = New StringBuilder()
		Dim vals As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)
		For Each par As UAUADODB.Parameter In cmd.Parameters
			cols.Append("[")
			cols.Append(par.Name.Replace("@", ""))
			cols.Append("],")
			vals.Append("?,")
		Next

		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",  _
				Me.QuerySource, _
				cols.ToString(0, cols.Length - 1), _
				vals.ToString(0, vals.Length - 1))
		
		Return cmd
	End Function

	''' <summary>
	''' The update text comes from GetSQLUpdate, given the same four parameters in CreateParameters
	''' order.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		Me.CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function

	''' <summary>
	''' Appends only the two key parameters, Empresa_cde first, matching GetPrimaryKeyFields. The
	''' command text is the declaration text built from them, followed by the DELETE with
	''' GetWherePrimaryKey as its condition.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim whereClausule as Text.StringBuilder = new Text.StringBuilder()

		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_CampanhaDescontoEmpresas.Parameters.Empresa_cde)
		cmd.Parameters.Append(_CampanhaDescontoEmpresas.Parameters.NumCd_cde)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		With cmd
		.commandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + MyBase.GetWherePrimaryKey()

		End with
		
		Return cmd
	End Function

	''' <summary>
	''' This append order is the column and placeholder order for both insert and update, so adding
	''' a column means adding its parameter here as well.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		
		cmd.Parameters.Append(_CampanhaDescontoEmpresas.Parameters.NumCd_cde)
		cmd.Parameters.Append(_CampanhaDescontoEmpresas.Parameters.Empresa_cde)
		cmd.Parameters.Append(_CampanhaDescontoEmpresas.Parameters.DataCad_cde)
		cmd.Parameters.Append(_CampanhaDescontoEmpresas.Parameters.UsrCad_cde)
	End Sub

	''' <summary>
	''' The VB array bound 1 gives two elements. Their order, Empresa_cde then NumCd_cde, is the
	''' order in which the key parameters are added in LoadByPrimaryKey and GetDeleteCommand.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Dim fields(1) As String
		
	fields(0) = "Empresa_cde"
	fields(1) = "NumCd_cde"

		Return fields

	End Function

	''' <summary>
	''' This positions the cursor by zero-based row index after a Rewind. If Index &gt;=
	''' RowCount, it moves RowCount - 1 times, ending on the last row. If Index &lt;= 0, it
	''' stays on the first row.
	''' </summary>
	Public Sub Item(Index As Integer)
		
		
		Dim Counter As Integer

				If Index >= MyBase.RowCount then
					
					Me.Rewind()
					
					' With RowCount 0, any Index of 0 or more lands in this branch, and the range
					' 0 To -2 is empty, so only Rewind runs.
					For Counter = 0 To  MyBase.RowCount - 2
						Me.MoveNext()
					Next
	
					Exit Sub
				End If
			

				If (Index <= 0) Then
					Me.Rewind()
					Exit Sub
				End If

		Me.Rewind()
				
		' For 0 < Index < RowCount the loop runs Index times from the first row. For example,
		' Index 3 gives Counter 0 to 2, three MoveNext calls, ending on the row at index 3.
		Dim Count As Integer = Index - 1
		For Counter = 0 To  Count
			Me.MoveNext()
		Next
	
	End Sub

	#Region "Join"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause

	#Region "JoinCondition TearOff's"
	''' <summary>
	''' These tear-offs look the column up in JoinConditions first and create and add an equality
	''' condition only when it is missing, so each column gets at most one tear-off condition per
	''' join.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public class TearOffJoinParameter

		Public Sub New(ByVal clause As JoinParameter)
			Me._clause = clause
		End Sub

		Public ReadOnly Property NumCd_cde() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumCd_cde) Then
					condition = Me._clause.JoinConditions(ColumnNames.NumCd_cde)
				Else
					condition = New JoinCondition(ColumnNames.NumCd_cde, Parameters.NumCd_cde, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoEmpresas")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property

		Public ReadOnly Property Empresa_cde() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_cde) Then
					condition = Me._clause.JoinConditions(ColumnNames.Empresa_cde)
				Else
					condition = New JoinCondition(ColumnNames.Empresa_cde, Parameters.Empresa_cde, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoEmpresas")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property

		Public ReadOnly Property DataCad_cde() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_cde) Then
					condition = Me._clause.JoinConditions(ColumnNames.DataCad_cde)
				Else
					condition = New JoinCondition(ColumnNames.DataCad_cde, Parameters.DataCad_cde, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoEmpresas")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property

		Public ReadOnly Property UsrCad_cde() As JoinCondition
			Get
				Dim condition As JoinCondition
				If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_cde) Then
					condition = Me._clause.JoinConditions(ColumnNames.UsrCad_cde)
				Else
					condition = New JoinCondition(ColumnNames.UsrCad_cde, Parameters.UsrCad_cde, "", WhereParameter.Operand.Equal, False, Nothing, "CampanhaDescontoEmpresas")
					Me._clause.AddJoinCondition(condition)
				End If
				Return condition
			End Get
		End Property


		Private _clause as JoinParameter
	End Class
	#End Region

		''' <summary>
		''' Built over the same JoinParameter as this clause, so tear-off conditions land in that
		''' join's condition dictionary.
		''' </summary>
		Public ReadOnly Property TearOff() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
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
		''' Clears the join's condition dictionary and the cached conditions together, so later
		''' reads create fresh conditions instead of returning removed ones.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._NumCd_cde_J = Nothing
			Me._Empresa_cde_J = Nothing
			Me._DataCad_cde_J = Nothing
			Me._UsrCad_cde_J = Nothing
		End Sub

		''' <summary>
		''' Conditions are keyed by column name. With no other join the key is the bare name, e.g.
		''' Empresa_cde; with a join aliased E it is [E].[Empresa_cde], so the same column from
		''' different joins gives different conditions. When the key already exists, the stored
		''' condition is returned as is and Operand is ignored.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condition As JoinCondition
			Dim columnName As String

			If FromJoinClause Is Nothing Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If Me._joinparameter.JoinConditions.ContainsKey(columnName) Then
				condition = Me._joinparameter.JoinConditions(columnName)
			Else
				condition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condition)
			End If

			Return condition
		End Function

		''' <summary>
		''' Cached on this JoinClause instance only. Because JoinsProxy builds a new instance on
		''' each lookup, repeated lookups rely on the dictionary check in the tear-off to avoid
		''' duplicates.
		''' </summary>
		Public ReadOnly Property NumCd_cde() As JoinCondition 
			Get
				If _NumCd_cde_J Is Nothing Then
					_NumCd_cde_J = TearOff.NumCd_cde
				End If
				Return _NumCd_cde_J
			End Get
		End Property

		Public ReadOnly Property Empresa_cde() As JoinCondition 
			Get
				If _Empresa_cde_J Is Nothing Then
					_Empresa_cde_J = TearOff.Empresa_cde
				End If
				Return _Empresa_cde_J
			End Get
		End Property

		Public ReadOnly Property DataCad_cde() As JoinCondition 
			Get
				If _DataCad_cde_J Is Nothing Then
					_DataCad_cde_J = TearOff.DataCad_cde
				End If
				Return _DataCad_cde_J
			End Get
		End Property

		Public ReadOnly Property UsrCad_cde() As JoinCondition 
			Get
				If _UsrCad_cde_J Is Nothing Then
					_UsrCad_cde_J = TearOff.UsrCad_cde
				End If
				Return _UsrCad_cde_J
			End Get
		End Property

		Private _NumCd_cde_J As JoinCondition = Nothing
		Private _Empresa_cde_J As JoinCondition = Nothing
		Private _DataCad_cde_J As JoinCondition = Nothing
		Private _UsrCad_cde_J As JoinCondition = Nothing

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
	Inherits ListJoinsParameter
		

		''' <summary>
		''' Returns a new JoinClause on every call and Nothing for an unknown alias. Its per-column
		''' caches don't carry over between calls, but the tear-offs still find earlier conditions
		''' in the underlying JoinParameter.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) = True Then
					Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
		
	End Class

	#Region "JoinClause TearOff's"


	''' <summary>
	''' The proxy is created once and handed to Query.SetJoins at that moment, so joins added
	''' through it are the ones the Query holds.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				Me.Query.SetJoins(Me._joins)
			End If

			Return Me._joins
		End Get        
	End Property

	Private _joins As JoinsProxy = Nothing

	#End Region

	#End Region
	
	#Region "Valida dados"
	Private Sub ValidaDados(ByVal objCampanhaDescontoEmpresasInfo As CampanhaDescontoEmpresasInfo)
		Try
			ValidaDadosNotNull(objCampanhaDescontoEmpresasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_cde As Int16, ByVal NumCd_cde As Int32)
	End Sub

	''' <summary>
	''' Collects the names of missing fields into one comma-terminated list, so an info with both
	''' fields unset raises a single ExceptionValoresInvalidos carrying DataCad_cde,UsrCad_cde,.
	''' DataCad_cde counts as missing when it equals the date CDate gives for the midnight literal.
	''' UsrCad_cde counts as missing only when it is Nothing, so an empty string passes. Key fields
	''' are not checked.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objCampanhaDescontoEmpresasInfo As CampanhaDescontoEmpresasInfo)

		Dim Grupo As String = ""

		Try
			If objCampanhaDescontoEmpresasInfo.DataCad_cde = CDate("#12:00:00 AM#") Then
				Grupo += "DataCad_cde,"
			End If

			If objCampanhaDescontoEmpresasInfo.UsrCad_cde Is Nothing Then
				Grupo += "UsrCad_cde,"
			End If


			If Not Grupo = "" Then
				Throw (New ExceptionValoresInvalidos("", Grupo))
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
	#End Region

	#Region "add, insert, alter, delete"

	''' <summary>
	''' Works as an upsert on the loaded rows. With rows present, FindByPrimaryKey positions on the
	''' info's key, and a new row is added only when that search ends at EOF; otherwise the found
	''' row is overwritten. With no rows a new row is always added. Validation runs first, so an
	''' invalid info leaves the rows untouched.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCampanhaDescontoEmpresasInfo As CampanhaDescontoEmpresasInfo)
		Try
			Me.ValidaDados(objCampanhaDescontoEmpresasInfo)
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objCampanhaDescontoEmpresasInfo)
				If Me.DefaultView.EOF = True Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			Me.NumCd_cde = objCampanhaDescontoEmpresasInfo.NumCd_cde
			Me.Empresa_cde = objCampanhaDescontoEmpresasInfo.Empresa_cde
			Me.DataCad_cde = objCampanhaDescontoEmpresasInfo.DataCad_cde
			Me.UsrCad_cde = objCampanhaDescontoEmpresasInfo.UsrCad_cde

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validation runs before the base insert, so an info that fails the check is never passed to
	''' the base class.
	''' </summary>
	Public Overloads Sub Insert(ByVal objCampanhaDescontoEmpresasInfo As CampanhaDescontoEmpresasInfo)
	
	Try
		Me.ValidaDados(objCampanhaDescontoEmpresasInfo)
		MyBase.Insert(objCampanhaDescontoEmpresasInfo)
	Catch ex As Exception
		Throw
	End Try

	End Sub

	
	''' <summary>
	''' As with Insert, the base Alter is reached only after validation succeeds.
	''' </summary>
	Public Overloads Sub Alter(ByVal objCampanhaDescontoEmpresasInfo As CampanhaDescontoEmpresasInfo)
	
	Try
		Me.ValidaDados(objCampanhaDescontoEmpresasInfo)
	
			MyBase.Alter(objCampanhaDescontoEmpresasInfo)
	Catch ex As Exception
		Throw
	End Try
	End Sub

	
	''' <summary>
	''' Only the key fields are filled in the info passed on; they are the only fields the other
	''' overload reads itself.
	''' </summary>
	Public Overloads Sub Delete(ByVal Empresa_cde As Int16, ByVal NumCd_cde As Int32)
	
		Try
			Me.ValidaDELETE(Empresa_cde, NumCd_cde)
			Dim objCampanhaDescontoEmpresasInfo As CampanhaDescontoEmpresasInfo = New CampanhaDescontoEmpresasInfo()

			objCampanhaDescontoEmpresasInfo.Empresa_cde = Empresa_cde
			objCampanhaDescontoEmpresasInfo.NumCd_cde = NumCd_cde
			Me.Delete(objCampanhaDescontoEmpresasInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	
	Public Overloads Sub Delete(ByVal objCampanhaDescontoEmpresasInfo As CampanhaDescontoEmpresasInfo)
   Dim objCampanhaDescontoEmpresasRecordset As CampanhaDescontoEmpresas = New CampanhaDescontoEmpresas()

	Try
		Me.ValidaDELETE(objCampanhaDescontoEmpresasInfo.Empresa_cde, objCampanhaDescontoEmpresasInfo.NumCd_cde)
		MyBase.Delete(objCampanhaDescontoEmpresasInfo)
		' After the base delete, the loaded copy of the row is removed too. Position and filter
		' are saved, the key is searched with a fresh info holding only the key, and the row is
		' deleted from the view and its change accepted. The saved position and filter are then
		' restored. With no rows loaded, this step is skipped.
		If (Me.RowCount <> 0) Then
			MyBase.ArmazenarPosicaoEFiltro()
			Dim objCampanhaDescontoEmpresasInfo2 As CampanhaDescontoEmpresasInfo = New CampanhaDescontoEmpresasInfo()
			objCampanhaDescontoEmpresasInfo2.Empresa_cde = objCampanhaDescontoEmpresasInfo.Empresa_cde
			objCampanhaDescontoEmpresasInfo2.NumCd_cde = objCampanhaDescontoEmpresasInfo.NumCd_cde
			MyBase.FindByPrimaryKey(objCampanhaDescontoEmpresasInfo2)
			If Not (Me.DefaultView.EOF) Then
				Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
				Me.AcceptChanges(AffectEnum.adAffectCurrent)
			End If
			MyBase.RestaurarPosicaoFiltro()
		End If
	Catch ex As Exception
		Throw
	End Try
	End Sub

	#End Region

	#Region "GetInfoData"

	''' <summary>
	''' Values come from whichever row the view is positioned on, so call Item or a key search first
	''' to choose the row.
	''' </summary>
	Public Function GetInfoData() As CampanhaDescontoEmpresasInfo
		Dim objCampanhaDescontoEmpresasInfo As New CampanhaDescontoEmpresasInfo()

		' The fields are skipped when the view is at BOF or EOF, as happens with no current
		' row. In that case the new, unfilled info object is returned.
		If (Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF) Then
			objCampanhaDescontoEmpresasInfo.NumCd_cde = Me.NumCd_cde
			objCampanhaDescontoEmpresasInfo.Empresa_cde = Me.Empresa_cde
			objCampanhaDescontoEmpresasInfo.DataCad_cde = Me.DataCad_cde
			objCampanhaDescontoEmpresasInfo.UsrCad_cde = Me.UsrCad_cde
		End If
		Return objCampanhaDescontoEmpresasInfo

	End Function

	#End Region

End Class
