' Maps the TabNCMBeneficio table onto a SqlClientEntity. Typed and string-form properties read and
' write columns of the current recordset row, and the Get*Command overrides build ADO INSERT,
' UPDATE and DELETE commands from one shared parameter list. QuerySource, set in the constructor,
' names the table in every generated SQL string. The nested Parameters and ColumnNames classes
' supply the parameter definitions and column names that the commands and the where, aggregate and
' join builders all use, so a column change has to be made in each of them. Where, Aggregate and
' Joins are created lazily per entity and register their conditions with the base Query as they
' are read.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery


Partial Public MustInherit Class _TabNCMBeneficio
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one field reference per column; every typed and string property hands the matching one
	''' to GetField together with the column name.
	''' </summary>
	Private fields As MyFields = New MyFields
	''' <summary>
	''' These three builders stay Nothing until first read through Where, Aggregate or Joins and are
	''' then kept for the life of the entity.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Cache for the instance returned by ColumnNamesCOM.
	''' </summary>
	Private _columnNamesCOM As TabNCMBeneficioColumnNames

	Public Sub New()
		' Every SQL string in this class reads QuerySource, and so do the where tear-offs, so the
		' table name is set once here.
		Me.QuerySource = "TabNCMBeneficio"
	End Sub

	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		' Loads all rows without parameters; the Nothing dictionary is passed straight to
		' LoadFromSql.
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Num_ncmb As Integer) As Boolean
		Dim parametros As ListDictionary = New ListDictionary
		Dim strWhere As String = ""
		parametros.Add(Parameters.Num_ncmb, Num_ncmb)
		' The parameter declaration text comes first, then the SELECT. strWhere is still empty
		' when it is concatenated here, so the key condition from GetWherePrimaryKey is appended
		' only in the final LoadFromSql call.
		Dim strSql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		strSql = strSql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere
		strWhere = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(strSql & strWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	Public Function ColumnNamesCOM() As TabNCMBeneficioColumnNames
		' Created on the first call and reused on later calls.
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New TabNCMBeneficioColumnNames
		End If
		Return _columnNamesCOM
	End Function

#Region "Properties"

	Public Overridable Property Num_ncmb() As Integer
		Get
			' Each typed property resolves its column through GetField, using both the cached
			' field and the column name, then converts with the matching base Get or Set helper.
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_ncmb, "Num_ncmb"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_ncmb, "Num_ncmb"), Value)
		End Set
	End Property

	Public Overridable Property NCM_ncmb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.NCM_ncmb, "NCM_ncmb"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.NCM_ncmb, "NCM_ncmb"), Value)
		End Set
	End Property

	Public Overridable Property CodNacao_ncmb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodNacao_ncmb, "CodNacao_ncmb"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodNacao_ncmb, "CodNacao_ncmb"), Value)
		End Set
	End Property

	Public Overridable Property UF_ncmb() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.UF_ncmb, "UF_ncmb"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.UF_ncmb, "UF_ncmb"), Value)
		End Set
	End Property

	Public Overridable Property DataInicio_ncmb() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataInicio_ncmb, "DataInicio_ncmb"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataInicio_ncmb, "DataInicio_ncmb"), Value)
		End Set
	End Property

	Public Overridable Property DataFim_ncmb() As Date
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.DataFim_ncmb, "DataFim_ncmb"))
		End Get
		Set(ByVal Value As Date)
			MyBase.SetDateTime(MyBase.GetField(fields.DataFim_ncmb, "DataFim_ncmb"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	Public Overridable Property s_Num_ncmb() As String
		Get
			' The s_ properties map a column null to String.Empty and back. Reading a null
			' Num_ncmb gives "", and assigning "" sets the column null instead of converting.
			' Other text, such as "42", goes through SetIntegerAsString and then the typed setter.
			If MyBase.IsColumnNull("Num_ncmb") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ncmb, "Num_ncmb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Num_ncmb")
			Else
				Me.Num_ncmb = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NCM_ncmb() As String
		Get
			If MyBase.IsColumnNull("NCM_ncmb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.NCM_ncmb, "NCM_ncmb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NCM_ncmb")
			Else
				Me.NCM_ncmb = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodNacao_ncmb() As String
		Get
			If MyBase.IsColumnNull("CodNacao_ncmb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodNacao_ncmb, "CodNacao_ncmb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodNacao_ncmb")
			Else
				Me.CodNacao_ncmb = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UF_ncmb() As String
		Get
			If MyBase.IsColumnNull("UF_ncmb") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.UF_ncmb, "UF_ncmb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("UF_ncmb")
			Else
				Me.UF_ncmb = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataInicio_ncmb() As String
		Get
			If MyBase.IsColumnNull("DataInicio_ncmb") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataInicio_ncmb, "DataInicio_ncmb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataInicio_ncmb")
			Else
				' Dates follow the same empty-means-null rule; non-empty text is converted by
				' SetDateTimeAsString before it is stored through DataInicio_ncmb.
				Me.DataInicio_ncmb = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataFim_ncmb() As String
		Get
			If MyBase.IsColumnNull("DataFim_ncmb") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataFim_ncmb, "DataFim_ncmb"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("DataFim_ncmb")
			Else
				Me.DataFim_ncmb = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

#End Region

	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' Built once per entity with Me as its target, so every where parameter it hands
				' out registers with this entity's Query.
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				' Uses the same lazy pattern as Where, for aggregate parameters.
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		Dim sbColunas As New StringBuilder
		Dim sbValores As New StringBuilder
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends Num_ncmb last. The SQL uses positional ? markers, so that order
		' lines up the final ?, after SCOPE_IDENTITY, with Num_ncmb.
		CreateParameters(cmd)

		For Each prm As UAUADODB.Parameter In cmd.Parameters
			' Num_ncmb is kept out of the column and value lists because it is the identity
			' column. With the other five parameters the lists become
			' "[NCM_ncmb],[CodNacao_ncmb],[UF_ncmb],[DataInicio_ncmb],[DataFim_ncmb]," and
			' "?,?,?,?,?,".
			If prm.Name <> Parameters.Num_ncmb.Name Then
				sbColunas.Append("[")
				' Column names are taken from the parameter names with "@" removed, so each
				' parameter name must match its column name.
				sbColunas.Append(prm.Name.Replace("@", ""))
				sbColunas.Append("],")
				sbValores.Append("?,")
			End If
		Next

		Dim param As UAUADODB.Parameter = New UAUADODB.ParameterClass
		' Marking Num_ncmb as output lets SELECT ? = SCOPE_IDENTITY() hand the new identity value
		' back through that parameter.
		cmd.Parameters(Parameters.Num_ncmb.Name).Direction = UAUADODB.ParameterDirectionEnum.adParamOutput
		' ToString(0, Length - 1) drops the trailing comma from each list before the lists are
		' placed in the INSERT.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", Me.QuerySource, sbColunas.ToString(0, sbColunas.Length - 1), sbValores.ToString(0, sbValores.Length - 1), "?")
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' Uses the same parameter set and order as the insert; the UPDATE text itself comes from
		' GetSQLUpdate in the base class.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim sb As New StringBuilder
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' Only the key parameter is appended, because no columns are set and the WHERE comes from
		' GetWherePrimaryKey.
		cmd.Parameters.Append(Parameters.Num_ncmb)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' The order matters, because GetInsertCommand depends on Num_ncmb being appended last.
		cmd.Parameters.Append(Parameters.NCM_ncmb)
		cmd.Parameters.Append(Parameters.CodNacao_ncmb)
		cmd.Parameters.Append(Parameters.UF_ncmb)
		cmd.Parameters.Append(Parameters.DataInicio_ncmb)
		cmd.Parameters.Append(Parameters.DataFim_ncmb)
		cmd.Parameters.Append(Parameters.Num_ncmb)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Num_ncmb is both the only primary key column and the identity column. This matches the
		' insert, which leaves it out of the column list and reads it back as output.
		Return New String() {"Num_ncmb"}
	End Function

	Protected Overrides Function GetIdentityField() As String
		Return "Num_ncmb"
	End Function

	''' <summary>
	''' Moves the cursor to a zero-based row by rewinding and stepping forward. Index 2 with
	''' RowCount 5 takes two MoveNext calls. Zero or a negative index stays at the first row. An
	''' index of RowCount or more takes RowCount - 1 steps, which ends on the last row instead
	''' of raising an error.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				' The proxy is created and passed to Query.SetJoins once. Later reads return the
				' same instance, so joins added through it reach the query.
				_joins = New JoinsProxy
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

#Region "Parameters"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Num_ncmb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Num_ncmb", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NCM_ncmb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NCM_ncmb", SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property CodNacao_ncmb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodNacao_ncmb", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property UF_ncmb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@UF_ncmb", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property DataInicio_ncmb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataInicio_ncmb", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property DataFim_ncmb() As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@DataFim_ncmb", SqlDbType.DateTime, 0)
			End Get
		End Property

	End Class
#End Region

#Region "ColumnNames"
	<Microsoft.VisualBasic.ComClass()> _
	Public Class TabNCMBeneficioColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Num_ncmb() As String
			Get
				Return "Num_ncmb"
			End Get
		End Property

		Public ReadOnly Property NCM_ncmb() As String
			Get
				Return "NCM_ncmb"
			End Get
		End Property

		Public ReadOnly Property CodNacao_ncmb() As String
			Get
				Return "CodNacao_ncmb"
			End Get
		End Property

		Public ReadOnly Property UF_ncmb() As String
			Get
				Return "UF_ncmb"
			End Get
		End Property

		Public ReadOnly Property DataInicio_ncmb() As String
			Get
				Return "DataInicio_ncmb"
			End Get
		End Property

		Public ReadOnly Property DataFim_ncmb() As String
			Get
				Return "DataFim_ncmb"
			End Get
		End Property

	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		Public Const Num_ncmb As String = "Num_ncmb"
		Public Const NCM_ncmb As String = "NCM_ncmb"
		Public Const CodNacao_ncmb As String = "CodNacao_ncmb"
		Public Const UF_ncmb As String = "UF_ncmb"
		Public Const DataInicio_ncmb As String = "DataInicio_ncmb"
		Public Const DataFim_ncmb As String = "DataFim_ncmb"
	End Class
#End Region

#Region "Fields"
	''' <summary>
	''' Per-entity holder that only stores and returns the field reference for each column.
	''' </summary>
	Private Class MyFields

		Private _Num_ncmb As UAUADODB.Field
		Private _NCM_ncmb As UAUADODB.Field
		Private _CodNacao_ncmb As UAUADODB.Field
		Private _UF_ncmb As UAUADODB.Field
		Private _DataInicio_ncmb As UAUADODB.Field
		Private _DataFim_ncmb As UAUADODB.Field

		Public Property Num_ncmb() As UAUADODB.Field
			Get
				Return _Num_ncmb
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Num_ncmb = Value
			End Set
		End Property

		Public Property NCM_ncmb() As UAUADODB.Field
			Get
				Return _NCM_ncmb
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NCM_ncmb = Value
			End Set
		End Property

		Public Property CodNacao_ncmb() As UAUADODB.Field
			Get
				Return _CodNacao_ncmb
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodNacao_ncmb = Value
			End Set
		End Property

		Public Property UF_ncmb() As UAUADODB.Field
			Get
				Return _UF_ncmb
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_UF_ncmb = Value
			End Set
		End Property

		Public Property DataInicio_ncmb() As UAUADODB.Field
			Get
				Return _DataInicio_ncmb
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataInicio_ncmb = Value
			End Set
		End Property

		Public Property DataFim_ncmb() As UAUADODB.Field
			Get
				Return _DataFim_ncmb
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_DataFim_ncmb = Value
			End Set
		End Property

	End Class
#End Region

#Region "Where Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Public ReadOnly Property Num_ncmb() As WhereParameter 
			Get
				' The first parameter read for each column is cached, so repeated reads of
				' Where.Num_ncmb add the condition to the query only once. Reading
				' TearOff.Num_ncmb directly adds a new condition each time.
				If _Num_ncmb_W Is Nothing Then
					_Num_ncmb_W = TearOff.Num_ncmb
				End If
				Return _Num_ncmb_W
			End Get
		End Property

		Public ReadOnly Property NCM_ncmb() As WhereParameter 
			Get
				If _NCM_ncmb_W Is Nothing Then
					_NCM_ncmb_W = TearOff.NCM_ncmb
				End If
				Return _NCM_ncmb_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_ncmb() As WhereParameter 
			Get
				If _CodNacao_ncmb_W Is Nothing Then
					_CodNacao_ncmb_W = TearOff.CodNacao_ncmb
				End If
				Return _CodNacao_ncmb_W
			End Get
		End Property

		Public ReadOnly Property UF_ncmb() As WhereParameter 
			Get
				If _UF_ncmb_W Is Nothing Then
					_UF_ncmb_W = TearOff.UF_ncmb
				End If
				Return _UF_ncmb_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_ncmb() As WhereParameter 
			Get
				If _DataInicio_ncmb_W Is Nothing Then
					_DataInicio_ncmb_W = TearOff.DataInicio_ncmb
				End If
				Return _DataInicio_ncmb_W
			End Get
		End Property

		Public ReadOnly Property DataFim_ncmb() As WhereParameter 
			Get
				If _DataFim_ncmb_W Is Nothing Then
					_DataFim_ncmb_W = TearOff.DataFim_ncmb
				End If
				Return _DataFim_ncmb_W
			End Get
		End Property

		Private _Num_ncmb_W As WhereParameter = Nothing
		Private _NCM_ncmb_W As WhereParameter = Nothing
		Private _CodNacao_ncmb_W As WhereParameter = Nothing
		Private _UF_ncmb_W As WhereParameter = Nothing
		Private _DataInicio_ncmb_W As WhereParameter = Nothing
		Private _DataFim_ncmb_W As WhereParameter = Nothing

		''' <summary>
		''' Clears the cached parameters and flushes the ones already registered with Query, so the
		''' next property read registers a fresh condition.
		''' </summary>
		Public Sub WhereClauseReset()

			_Num_ncmb_W = Nothing
			_NCM_ncmb_W = Nothing
			_CodNacao_ncmb_W = Nothing
			_UF_ncmb_W = Nothing
			_DataInicio_ncmb_W = Nothing
			_DataFim_ncmb_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
			' Created on first use and bound to this clause, which lets the tear-offs reach
			' _entity.
			If _tearOff Is Nothing Then
				_tearOff = new TearOffWhereParameter(Me)
			End If
			Return _tearOff
			End Get
		End Property

		#Region "WhereParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
	
			Public ReadOnly Property Num_ncmb() As WhereParameter
				Get
					' Each read creates an equality condition on the column and registers it with
					' Query under QuerySource, then returns it for the caller to fill in.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ncmb, Parameters.Num_ncmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NCM_ncmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NCM_ncmb, Parameters.NCM_ncmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodNacao_ncmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodNacao_ncmb, Parameters.CodNacao_ncmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UF_ncmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UF_ncmb, Parameters.UF_ncmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataInicio_ncmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicio_ncmb, Parameters.DataInicio_ncmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataFim_ncmb() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DataFim_ncmb, Parameters.DataFim_ncmb, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		#End Region	

	End Class		
#End Region

#Region "Aggregate Clause"
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
			
		Public ReadOnly Property Num_ncmb() As AggregateParameter
			Get
				' Like WhereClause, caches one AggregateParameter per column: the first read
				' registers it with Query and later reads reuse it.
				If _Num_ncmb_W Is Nothing Then
					_Num_ncmb_W = TearOff.Num_ncmb
				End If
				Return _Num_ncmb_W
			End Get
		End Property

		Public ReadOnly Property NCM_ncmb() As AggregateParameter
			Get
				If _NCM_ncmb_W Is Nothing Then
					_NCM_ncmb_W = TearOff.NCM_ncmb
				End If
				Return _NCM_ncmb_W
			End Get
		End Property

		Public ReadOnly Property CodNacao_ncmb() As AggregateParameter
			Get
				If _CodNacao_ncmb_W Is Nothing Then
					_CodNacao_ncmb_W = TearOff.CodNacao_ncmb
				End If
				Return _CodNacao_ncmb_W
			End Get
		End Property

		Public ReadOnly Property UF_ncmb() As AggregateParameter
			Get
				If _UF_ncmb_W Is Nothing Then
					_UF_ncmb_W = TearOff.UF_ncmb
				End If
				Return _UF_ncmb_W
			End Get
		End Property

		Public ReadOnly Property DataInicio_ncmb() As AggregateParameter
			Get
				If _DataInicio_ncmb_W Is Nothing Then
					_DataInicio_ncmb_W = TearOff.DataInicio_ncmb
				End If
				Return _DataInicio_ncmb_W
			End Get
		End Property

		Public ReadOnly Property DataFim_ncmb() As AggregateParameter
			Get
				If _DataFim_ncmb_W Is Nothing Then
					_DataFim_ncmb_W = TearOff.DataFim_ncmb
				End If
				Return _DataFim_ncmb_W
			End Get
		End Property

		Private _Num_ncmb_W As AggregateParameter = Nothing
		Private _NCM_ncmb_W As AggregateParameter = Nothing
		Private _CodNacao_ncmb_W As AggregateParameter = Nothing
		Private _UF_ncmb_W As AggregateParameter = Nothing
		Private _DataInicio_ncmb_W As AggregateParameter = Nothing
		Private _DataFim_ncmb_W As AggregateParameter = Nothing

		''' <summary>
		''' Clears the cached aggregate parameters and flushes them from Query, so later reads
		''' register new ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_ncmb_W = Nothing
		_NCM_ncmb_W = Nothing
		_CodNacao_ncmb_W = Nothing
		_UF_ncmb_W = Nothing
		_DataInicio_ncmb_W = Nothing
		_DataFim_ncmb_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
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
		
					Public ReadOnly Property Num_ncmb() As AggregateParameter
						Get
							' Unlike the where tear-offs, aggregate parameters are added to Query
							' without the table name.
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ncmb, Parameters.Num_ncmb)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property NCM_ncmb() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NCM_ncmb, Parameters.NCM_ncmb)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property CodNacao_ncmb() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodNacao_ncmb, Parameters.CodNacao_ncmb)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property UF_ncmb() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UF_ncmb, Parameters.UF_ncmb)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataInicio_ncmb() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicio_ncmb, Parameters.DataInicio_ncmb)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property

					Public ReadOnly Property DataFim_ncmb() As AggregateParameter
						Get
							Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataFim_ncmb, Parameters.DataFim_ncmb)
							Me._clause._entity.Query.AddAggregateParameter(where)
							Return where
						End Get
					End Property


			Private _clause as AggregateClause
			End Class
		#End Region	

	End Class
#End Region	

#Region "Join Clause"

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

		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Result columns go straight to the wrapped JoinParameter as columns taken from the
			' joined table.
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the stored conditions and the cached per-column conditions together, so the next
		''' property read creates a new condition.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_ncmb_J = Nothing
			_NCM_ncmb_J = Nothing
			_CodNacao_ncmb_J = Nothing
			_UF_ncmb_J = Nothing
			_DataInicio_ncmb_J = Nothing
			_DataFim_ncmb_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

			' Builds the left-hand column text for the condition. With no FromJoinClause it is the
			' bare column, so Parameters.UF_ncmb gives "UF_ncmb". With a clause whose JoinedAlias
			' is "B" it becomes "[B].[UF_ncmb]".
			Dim ColumnFrom As String
			If FromJoinClause Is Nothing
				ColumnFrom = ColumnParameter.Name.Replace("@", "")
			Else
				ColumnFrom = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim jc As JoinCondition
			' Conditions are keyed by that column text. A second call for the same column returns
			' the existing condition, and the Operand of the later call is not applied.
			If _joinparameter.JoinConditions.ContainsKey(ColumnFrom) Then
				jc = _joinparameter.JoinConditions.Item(ColumnFrom)
			Else
				jc = New JoinCondition(ColumnFrom, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function

		
		Public ReadOnly Property Num_ncmb() As JoinCondition 
			Get
				' Caches the condition returned by the tear-off, which itself returns any
				' condition already stored under the column name.
				If _Num_ncmb_J Is Nothing Then
					_Num_ncmb_J = TearOff.Num_ncmb
				End If
				Return _Num_ncmb_J
			End Get
		End Property

		Public ReadOnly Property NCM_ncmb() As JoinCondition 
			Get
				If _NCM_ncmb_J Is Nothing Then
					_NCM_ncmb_J = TearOff.NCM_ncmb
				End If
				Return _NCM_ncmb_J
			End Get
		End Property

		Public ReadOnly Property CodNacao_ncmb() As JoinCondition 
			Get
				If _CodNacao_ncmb_J Is Nothing Then
					_CodNacao_ncmb_J = TearOff.CodNacao_ncmb
				End If
				Return _CodNacao_ncmb_J
			End Get
		End Property

		Public ReadOnly Property UF_ncmb() As JoinCondition 
			Get
				If _UF_ncmb_J Is Nothing Then
					_UF_ncmb_J = TearOff.UF_ncmb
				End If
				Return _UF_ncmb_J
			End Get
		End Property

		Public ReadOnly Property DataInicio_ncmb() As JoinCondition 
			Get
				If _DataInicio_ncmb_J Is Nothing Then
					_DataInicio_ncmb_J = TearOff.DataInicio_ncmb
				End If
				Return _DataInicio_ncmb_J
			End Get
		End Property

		Public ReadOnly Property DataFim_ncmb() As JoinCondition 
			Get
				If _DataFim_ncmb_J Is Nothing Then
					_DataFim_ncmb_J = TearOff.DataFim_ncmb
				End If
				Return _DataFim_ncmb_J
			End Get
		End Property

		Private _Num_ncmb_J As JoinCondition = Nothing
		Private _NCM_ncmb_J As JoinCondition = Nothing
		Private _CodNacao_ncmb_J As JoinCondition = Nothing
		Private _UF_ncmb_J As JoinCondition = Nothing
		Private _DataInicio_ncmb_J As JoinCondition = Nothing
		Private _DataFim_ncmb_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		#Region "WhereParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

		
						Public ReadOnly Property Num_ncmb() As JoinCondition
						Get
							' Keyed by the bare column name, the same key AddJoinCondition uses
							' when no FromJoinClause is given, so both routes share one condition
							' per column.
							If _clause.JoinConditions.ContainsKey(ColumnNames.Num_ncmb) Then
								Return _clause.JoinConditions.Item(ColumnNames.Num_ncmb)
							Else
								' New conditions use equality and pass "TabNCMBeneficio" as the
								' last argument, where AddJoinCondition passes Nothing.
								Dim joincondition As JoinCondition = new JoinCondition(ColumnNames.Num_ncmb, Parameters.Num_ncmb, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCMBeneficio")
								_clause.AddJoinCondition(joincondition)
								Return joincondition
							End If
						End Get
						End Property

						Public ReadOnly Property NCM_ncmb() As JoinCondition
						Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.NCM_ncmb) Then
								Return _clause.JoinConditions.Item(ColumnNames.NCM_ncmb)
							Else
								Dim joincondition As JoinCondition = new JoinCondition(ColumnNames.NCM_ncmb, Parameters.NCM_ncmb, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCMBeneficio")
								_clause.AddJoinCondition(joincondition)
								Return joincondition
							End If
						End Get
						End Property

						Public ReadOnly Property CodNacao_ncmb() As JoinCondition
						Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.CodNacao_ncmb) Then
								Return _clause.JoinConditions.Item(ColumnNames.CodNacao_ncmb)
							Else
								Dim joincondition As JoinCondition = new JoinCondition(ColumnNames.CodNacao_ncmb, Parameters.CodNacao_ncmb, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCMBeneficio")
								_clause.AddJoinCondition(joincondition)
								Return joincondition
							End If
						End Get
						End Property

						Public ReadOnly Property UF_ncmb() As JoinCondition
						Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.UF_ncmb) Then
								Return _clause.JoinConditions.Item(ColumnNames.UF_ncmb)
							Else
								Dim joincondition As JoinCondition = new JoinCondition(ColumnNames.UF_ncmb, Parameters.UF_ncmb, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCMBeneficio")
								_clause.AddJoinCondition(joincondition)
								Return joincondition
							End If
						End Get
						End Property

						Public ReadOnly Property DataInicio_ncmb() As JoinCondition
						Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicio_ncmb) Then
								Return _clause.JoinConditions.Item(ColumnNames.DataInicio_ncmb)
							Else
								Dim joincondition As JoinCondition = new JoinCondition(ColumnNames.DataInicio_ncmb, Parameters.DataInicio_ncmb, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCMBeneficio")
								_clause.AddJoinCondition(joincondition)
								Return joincondition
							End If
						End Get
						End Property

						Public ReadOnly Property DataFim_ncmb() As JoinCondition
						Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.DataFim_ncmb) Then
								Return _clause.JoinConditions.Item(ColumnNames.DataFim_ncmb)
							Else
								Dim joincondition As JoinCondition = new JoinCondition(ColumnNames.DataFim_ncmb, Parameters.DataFim_ncmb, "", WhereParameter.Operand.Equal, False, Nothing, "TabNCMBeneficio")
								_clause.AddJoinCondition(joincondition)
								Return joincondition
							End If
						End Get
						End Property


			Private _clause as JoinParameter

		End Class
		#End Region	

	End Class

	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Each read wraps the stored JoinParameter in a new JoinClause, so per-column
				' caches are not shared between reads, though conditions stored on the parameter
				' are. An alias not in the list returns Nothing.
				If Me.Contains(JoinedAlias) Then
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class
#End Region	

End Class
