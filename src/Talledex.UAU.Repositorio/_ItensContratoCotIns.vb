' Maps the ItensContratoCotIns table onto an entity built on SqlClientEntity, keyed by eight
' columns. Typed and string properties read and write the current row. The load methods fill the
' rows from parameterized SQL text. The command builders give the base the insert, update and
' delete commands it runs. Where, Aggregate and Joins lazily create helper objects that register
' conditions on the entity's shared Query, so those conditions pile up until reset. The
' info-object methods validate first and then hand off to the base; AddNew and Delete also keep
' the loaded rows in step, and GetInfoData copies the current row back out.
Imports Microsoft.VisualBasic
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Collections.Specialized

Imports System.Text
Imports Talledex.UAU.DAL

Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Abstract entity base. Every SQL string and every where parameter built here uses QuerySource as
''' the table name. The join tear-offs are the exception: they carry their own literal table name,
''' so renaming QuerySource does not change them.
''' </summary>
Public MustInherit Class _ItensContratoCotIns
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one Field slot per column. Each typed property passes the matching slot, together with
	''' the column name, to the base GetField.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Created on first read of Where and then reused, so every caller adds conditions to the same
	''' clause.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Created on first read of Aggregate and then reused in the same way as the where clause.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing

    Public Sub New() 
        ' Every statement in this class is built from this table name, so it must be set before
        ' any load or command is built.
        Me.QuerySource = "ItensContratoCotIns"
    End Sub

    ''' <summary>
    ''' Adds no behaviour over the base; the overload taking an info object is the one that fills in
    ''' the key columns.
    ''' </summary>
    Public Overrides Sub AddNew()
		MyBase.AddNew()
				
	End Sub

	''' <summary>
	''' Reads every row of the table with no filter and no parameters, so the parameter dictionary
	''' stays Nothing and the text is just SELECT * FROM followed by the table name, without the
	''' square brackets that the other statements use.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parms As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row matching all eight key columns. Its argument order is alphabetical,
	''' like GetPrimaryKeyFields, while the parameters below are added in column order. Both orders
	''' must be kept in step when a key column changes.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(CodForn_ItContCot As Integer, CodIns_ItContCot As String, Condicao_ItContCot As Byte, Contrato_ItContCot As Integer, Cotacao_ItContCot As Integer, Empresa_ItContCot As Short, Item_ItContCot As Short, NumSimu_ItContCot As Short) As Boolean

		' Each entry maps a freshly built Parameter to its value. The base receives the dictionary
		' along with the SQL text.
		Dim parms As ListDictionary = New ListDictionary()
		Dim whereSQL As String = ""
		parms.Add(_ItensContratoCotIns.Parameters.Empresa_ItContCot, Empresa_ItContCot)
		parms.Add(_ItensContratoCotIns.Parameters.Cotacao_ItContCot, Cotacao_ItContCot)
		parms.Add(_ItensContratoCotIns.Parameters.NumSimu_ItContCot, NumSimu_ItContCot)
		parms.Add(_ItensContratoCotIns.Parameters.CodIns_ItContCot, CodIns_ItContCot)
		parms.Add(_ItensContratoCotIns.Parameters.CodForn_ItContCot, CodForn_ItContCot)
		parms.Add(_ItensContratoCotIns.Parameters.Condicao_ItContCot, Condicao_ItContCot)
		parms.Add(_ItensContratoCotIns.Parameters.Contrato_ItContCot, Contrato_ItContCot)
		parms.Add(_ItensContratoCotIns.Parameters.Item_ItContCot, Item_ItContCot)
		' The declaration prefix built from the same dictionary comes first, so the SELECT that
		' follows can refer to the eight @-named parameters.
		Dim sql As String = "" + UAUADODBUtil.CriaDeclaracaoParametros(parms)
		' whereSQL is still empty at this point, so the text ends at "WHERE ". The key predicate
		' is only appended at the call below.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + whereSQL
		whereSQL = Me.GetWherePrimaryKey()
		' The final text is the declaration prefix, then SELECT * FROM [ItensContratoCotIns]
		' WHERE, then the primary-key predicate from GetWherePrimaryKey.
		Return MyBase.LoadFromSql(sql + whereSQL, parms, CommandTypeEnum.adCmdText)

	End Function

    Private colNamesCOM_ItensContratoCotIns As ItensContratoCotInsColumnNames
    ''' <summary>
    ''' Creates the column-name wrapper on first use and returns that same instance on every later
    ''' call.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensContratoCotInsColumnNames
        If colNamesCOM_ItensContratoCotIns Is Nothing Then colNamesCOM_ItensContratoCotIns = New ItensContratoCotInsColumnNames
        Return colNamesCOM_ItensContratoCotIns
    End Function

	#Region "Properties"
	''' <summary>
	''' The CLR types of these properties match the SqlDbType of each parameter: Short is SmallInt,
	''' Integer is Int, Byte is TinyInt and String is VarChar. A type change must be made in both
	''' places.
	''' </summary>
	Public Overridable Property Empresa_ItContCot As Short
		Get
			' Reads from whatever row the cursor is on, so callers position it first, for example
			' with a load or with Item.
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_ItContCot, ColumnNames.Empresa_ItContCot))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_ItContCot, ColumnNames.Empresa_ItContCot), Value)
		End Set
	End Property

	Public Overridable Property Cotacao_ItContCot As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Cotacao_ItContCot, ColumnNames.Cotacao_ItContCot))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Cotacao_ItContCot, ColumnNames.Cotacao_ItContCot), Value)
		End Set
	End Property

	Public Overridable Property NumSimu_ItContCot As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumSimu_ItContCot, ColumnNames.NumSimu_ItContCot))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumSimu_ItContCot, ColumnNames.NumSimu_ItContCot), Value)
		End Set
	End Property

	''' <summary>
	''' The matching parameter is declared VarChar with size 10, so this column's key values are at
	''' most ten characters long.
	''' </summary>
	Public Overridable Property CodIns_ItContCot As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_ItContCot, ColumnNames.CodIns_ItContCot))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_ItContCot, ColumnNames.CodIns_ItContCot), Value)
		End Set
	End Property

	Public Overridable Property CodForn_ItContCot As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.CodForn_ItContCot, ColumnNames.CodForn_ItContCot))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.CodForn_ItContCot, ColumnNames.CodForn_ItContCot), Value)
		End Set
	End Property

	''' <summary>
	''' Byte matches the TinyInt parameter, so the range is 0 to 255.
	''' </summary>
	Public Overridable Property Condicao_ItContCot As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Condicao_ItContCot, ColumnNames.Condicao_ItContCot))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Condicao_ItContCot, ColumnNames.Condicao_ItContCot), Value)
		End Set
	End Property

	Public Overridable Property Contrato_ItContCot As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_ItContCot, ColumnNames.Contrato_ItContCot))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Contrato_ItContCot, ColumnNames.Contrato_ItContCot), Value)
		End Set
	End Property

	Public Overridable Property Item_ItContCot As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Item_ItContCot, ColumnNames.Item_ItContCot))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Item_ItContCot, ColumnNames.Item_ItContCot), Value)
		End Set
	End Property
	#End Region

	#Region "String Properties"
	''' <summary>
	''' Each string property maps a database null to String.Empty and back. Reading one never yields
	''' Nothing for a null column.
	''' </summary>
	Public Overridable Property s_Empresa_ItContCot As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_ItContCot) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_ItContCot, ColumnNames.Empresa_ItContCot))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string is the only input that stores a null. Any other text goes through
			' the base conversion and then the typed setter.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_ItContCot)
			Else
				' Assigning through the typed property routes the converted value into the same
				' GetField and SetShort path as a direct assignment.
				Me.Empresa_ItContCot = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Cotacao_ItContCot As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Cotacao_ItContCot) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Cotacao_ItContCot, ColumnNames.Cotacao_ItContCot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Cotacao_ItContCot)
			Else
				Me.Cotacao_ItContCot = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumSimu_ItContCot As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumSimu_ItContCot) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumSimu_ItContCot, ColumnNames.NumSimu_ItContCot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumSimu_ItContCot)
			Else
				Me.NumSimu_ItContCot = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIns_ItContCot As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodIns_ItContCot) Then
				Return String.Empty
			Else
				' The string column also goes through the AsString helpers, so it follows the same
				' null-to-empty rule as the numeric columns.
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_ItContCot, ColumnNames.CodIns_ItContCot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodIns_ItContCot)
			Else
				Me.CodIns_ItContCot = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodForn_ItContCot As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CodForn_ItContCot) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodForn_ItContCot, ColumnNames.CodForn_ItContCot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.CodForn_ItContCot)
			Else
				Me.CodForn_ItContCot = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Condicao_ItContCot As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Condicao_ItContCot) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Condicao_ItContCot, ColumnNames.Condicao_ItContCot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Condicao_ItContCot)
			Else
				Me.Condicao_ItContCot = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Contrato_ItContCot As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_ItContCot) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_ItContCot, ColumnNames.Contrato_ItContCot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_ItContCot)
			Else
				Me.Contrato_ItContCot = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Item_ItContCot As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Item_ItContCot) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Item_ItContCot, ColumnNames.Item_ItContCot))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Item_ItContCot)
			Else
				Me.Item_ItContCot = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	#End Region

	''' <summary>
	''' Gives one WhereClause per entity. Conditions added through it are registered on this
	''' entity's Query until WhereClauseReset flushes them.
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
	''' Gives one AggregateClause per entity. Aggregate parameters added through it stay on the
	''' Query until AggregateClauseReset flushes them.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	#Region "Commands"
	''' <summary>
	''' Builds an INSERT that lists every parameter's column with one ? placeholder each, in the
	''' same order, so values bind by position.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command

		Dim cmd As Command = New CommandClass()
		Dim colunas As New StringBuilder()
		Dim valores As New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' CreateParameters always appends eight parameters, so both builders are filled before the
		' trailing comma is trimmed below.
		CreateParameters(cmd)

		For Each param As Parameter In cmd.Parameters
			colunas.Append("[")
			' The column name is the parameter name with the @ removed; for example,
			' @Item_ItContCot gives [Item_ItContCot].
			colunas.Append(param.Name.Replace("@", ""))
			colunas.Append("],")
			valores.Append("?,")
		Next

		' Dropping the last character removes the trailing comma. With the eight parameters the
		' result is INSERT INTO [ItensContratoCotIns] ([Empresa_ItContCot],...,[Item_ItContCot])
		' VALUES (?,?,?,?,?,?,?,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd

	End Function

	''' <summary>
	''' Appends the same eight parameters as the insert, then lets the base build the UPDATE text
	''' from that parameter collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd

	End Function

	''' <summary>
	''' Appends the eight key parameters in the same order as CreateParameters. The text is then a
	''' declaration prefix built from the command, followed by a DELETE filtered by the base's
	''' primary-key predicate.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command

		Dim cmd As Command = New CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Empresa_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Cotacao_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.NumSimu_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.CodIns_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.CodForn_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Condicao_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Contrato_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Item_ItContCot)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' Uses MyBase.GetWherePrimaryKey, whereas LoadByPrimaryKey calls it through Me.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd

	End Function

	''' <summary>
	''' Appends one parameter per column in table-column order, starting with Empresa and ending
	''' with Item. The insert placeholders and the update text rely on this order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Empresa_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Cotacao_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.NumSimu_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.CodIns_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.CodForn_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Condicao_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Contrato_ItContCot)
		cmd.Parameters.Append(_ItensContratoCotIns.Parameters.Item_ItContCot)

	End Sub

	''' <summary>
	''' Names the eight key columns in alphabetical order. That is not the order in which parameters
	''' are appended elsewhere in this class.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodForn_ItContCot", "CodIns_ItContCot", "Condicao_ItContCot", "Contrato_ItContCot", "Cotacao_ItContCot", "Empresa_ItContCot", "Item_ItContCot", "NumSimu_ItContCot"}
	End Function
	#End Region

	#Region "Parameters"
	''' <summary>
	''' Each property calls the parameter factory on every access instead of caching a result. A
	''' size of 0 is passed for the fixed-width numeric types.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class Parameters 
		
		
		Public Shared ReadOnly Property Empresa_ItContCot As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_ItContCot", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Cotacao_ItContCot As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Cotacao_ItContCot", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumSimu_ItContCot As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumSimu_ItContCot", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_ItContCot As Parameter
			Get
				' The only sized parameter: VarChar with length 10.
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_ItContCot", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property CodForn_ItContCot As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodForn_ItContCot", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Condicao_ItContCot As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Condicao_ItContCot", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Contrato_ItContCot As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_ItContCot", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Item_ItContCot As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Item_ItContCot", SqlDbType.SmallInt, 0)
			End Get
		End Property

	End Class
	#End Region	
	
	#Region "ColumnNames"
	''' <summary>
	''' A COM-registered class that returns each column name through an instance property. The
	''' ColumnNames class below is marked not COM-visible, and this wrapper reads from
	''' ItensContratoCotIns.ColumnNames.
	''' </summary>
	<ComClass()> _
	Public Class ItensContratoCotInsColumnNames
		
		Public ReadOnly Property Empresa_ItContCot() as String
			Get
				Return ItensContratoCotIns.ColumnNames.Empresa_ItContCot
			End Get 
		End property

		Public ReadOnly Property Cotacao_ItContCot() as String
			Get
				Return ItensContratoCotIns.ColumnNames.Cotacao_ItContCot
			End Get 
		End property

		Public ReadOnly Property NumSimu_ItContCot() as String
			Get
				Return ItensContratoCotIns.ColumnNames.NumSimu_ItContCot
			End Get 
		End property

		Public ReadOnly Property CodIns_ItContCot() as String
			Get
				Return ItensContratoCotIns.ColumnNames.CodIns_ItContCot
			End Get 
		End property

		Public ReadOnly Property CodForn_ItContCot() as String
			Get
				Return ItensContratoCotIns.ColumnNames.CodForn_ItContCot
			End Get 
		End property

		Public ReadOnly Property Condicao_ItContCot() as String
			Get
				Return ItensContratoCotIns.ColumnNames.Condicao_ItContCot
			End Get 
		End property

		Public ReadOnly Property Contrato_ItContCot() as String
			Get
				Return ItensContratoCotIns.ColumnNames.Contrato_ItContCot
			End Get 
		End property

		Public ReadOnly Property Item_ItContCot() as String
			Get
				Return ItensContratoCotIns.ColumnNames.Item_ItContCot
			End Get 
		End property

    End Class
	#End Region	

	#Region "ColumnNames"
	''' <summary>
	''' Column-name constants used by the null checks, by GetField and by the where, aggregate and
	''' join helpers. Each value equals its parameter name without the @.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class ColumnNames
		
        Public Const Empresa_ItContCot As String = "Empresa_ItContCot"
        Public Const Cotacao_ItContCot As String = "Cotacao_ItContCot"
        Public Const NumSimu_ItContCot As String = "NumSimu_ItContCot"
        Public Const CodIns_ItContCot As String = "CodIns_ItContCot"
        Public Const CodForn_ItContCot As String = "CodForn_ItContCot"
        Public Const Condicao_ItContCot As String = "Condicao_ItContCot"
        Public Const Contrato_ItContCot As String = "Contrato_ItContCot"
        Public Const Item_ItContCot As String = "Item_ItContCot"

	End Class
	#End Region	
	
	''' <summary>
	''' Shadows hides any inherited member named MyFields. Its properties are the Field slots handed
	''' to GetField, one per column.
	''' </summary>
	Private Shadows class MyFields
		Public Sub New() 
		End Sub

		Public Property Empresa_ItContCot As Field
		Public Property Cotacao_ItContCot As Field
		Public Property NumSimu_ItContCot As Field
		Public Property CodIns_ItContCot As Field
		Public Property CodForn_ItContCot As Field
		Public Property Condicao_ItContCot As Field
		Public Property Contrato_ItContCot As Field
		Public Property Item_ItContCot As Field
	End Class

	#Region "Where Clause"
	''' <summary>
	''' Bound to one entity. Each column property returns one cached WhereParameter, while TearOff
	''' adds a fresh condition on every access.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _entity As BusinessEntity
		Dim _Empresa_ItContCot_W As WhereParameter = Nothing 
		Dim _Cotacao_ItContCot_W As WhereParameter = Nothing 
		Dim _NumSimu_ItContCot_W As WhereParameter = Nothing 
		Dim _CodIns_ItContCot_W As WhereParameter = Nothing 
		Dim _CodForn_ItContCot_W As WhereParameter = Nothing 
		Dim _Condicao_ItContCot_W As WhereParameter = Nothing 
		Dim _Contrato_ItContCot_W As WhereParameter = Nothing 
		Dim _Item_ItContCot_W As WhereParameter = Nothing 

        ''' <summary>
        ''' The tear-off is created once per clause and shares the clause's entity, so its
        ''' conditions land on the same Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_ItContCot() As WhereParameter
				Get
					' Builds an equality condition on this column. The Parameter carries the
					' column's type and size.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_ItContCot, Parameters.Empresa_ItContCot, WhereParameter.Operand.Equal)
					' Registers the condition on the entity's Query under QuerySource at once, so
					' reading this property twice adds two conditions on the same column.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_ItContCot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Cotacao_ItContCot, Parameters.Cotacao_ItContCot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSimu_ItContCot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSimu_ItContCot, Parameters.NumSimu_ItContCot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_ItContCot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodIns_ItContCot, Parameters.CodIns_ItContCot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_ItContCot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodForn_ItContCot, Parameters.CodForn_ItContCot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Condicao_ItContCot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Condicao_ItContCot, Parameters.Condicao_ItContCot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ItContCot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_ItContCot, Parameters.Contrato_ItContCot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ItContCot() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_ItContCot, Parameters.Item_ItContCot, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' Calls the tear-off only on first access, so repeated reads return, and register, a
		''' single condition. Use TearOff directly for a second condition on the same column.
		''' </summary>
		Public ReadOnly Property Empresa_ItContCot() As WhereParameter 
			Get
				If _Empresa_ItContCot_W Is Nothing Then
					_Empresa_ItContCot_W = TearOff.Empresa_ItContCot
				End If
				Return _Empresa_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property Cotacao_ItContCot() As WhereParameter 
			Get
				If _Cotacao_ItContCot_W Is Nothing Then
					_Cotacao_ItContCot_W = TearOff.Cotacao_ItContCot
				End If
				Return _Cotacao_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property NumSimu_ItContCot() As WhereParameter 
			Get
				If _NumSimu_ItContCot_W Is Nothing Then
					_NumSimu_ItContCot_W = TearOff.NumSimu_ItContCot
				End If
				Return _NumSimu_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property CodIns_ItContCot() As WhereParameter 
			Get
				If _CodIns_ItContCot_W Is Nothing Then
					_CodIns_ItContCot_W = TearOff.CodIns_ItContCot
				End If
				Return _CodIns_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property CodForn_ItContCot() As WhereParameter 
			Get
				If _CodForn_ItContCot_W Is Nothing Then
					_CodForn_ItContCot_W = TearOff.CodForn_ItContCot
				End If
				Return _CodForn_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property Condicao_ItContCot() As WhereParameter 
			Get
				If _Condicao_ItContCot_W Is Nothing Then
					_Condicao_ItContCot_W = TearOff.Condicao_ItContCot
				End If
				Return _Condicao_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property Contrato_ItContCot() As WhereParameter 
			Get
				If _Contrato_ItContCot_W Is Nothing Then
					_Contrato_ItContCot_W = TearOff.Contrato_ItContCot
				End If
				Return _Contrato_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property Item_ItContCot() As WhereParameter 
			Get
				If _Item_ItContCot_W Is Nothing Then
					_Item_ItContCot_W = TearOff.Item_ItContCot
				End If
				Return _Item_ItContCot_W
			End Get
		End Property

		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Clears the eight cached conditions and then flushes every where parameter from the
		''' Query. The next column access therefore registers a new condition.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_ItContCot_W = Nothing
		_Cotacao_ItContCot_W = Nothing
		_NumSimu_ItContCot_W = Nothing
		_CodIns_ItContCot_W = Nothing
		_CodForn_ItContCot_W = Nothing
		_Condicao_ItContCot_W = Nothing
		_Contrato_ItContCot_W = Nothing
		_Item_ItContCot_W = Nothing
				' The flush removes all where parameters on the Query, including those added
				' through TearOff, which are not held in the fields above.
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
	End Class	
	#End Region	

	#Region "Aggregate Clause"
	''' <summary>
	''' Follows the same caching and tear-off pattern as WhereClause, but registers
	''' AggregateParameter objects on the Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
		
		Private _entity As BusinessEntity
		Dim _Empresa_ItContCot_W As AggregateParameter = Nothing 
		Dim _Cotacao_ItContCot_W As AggregateParameter = Nothing 
		Dim _NumSimu_ItContCot_W As AggregateParameter = Nothing 
		Dim _CodIns_ItContCot_W As AggregateParameter = Nothing 
		Dim _CodForn_ItContCot_W As AggregateParameter = Nothing 
		Dim _Condicao_ItContCot_W As AggregateParameter = Nothing 
		Dim _Contrato_ItContCot_W As AggregateParameter = Nothing 
		Dim _Item_ItContCot_W As AggregateParameter = Nothing 

        Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property
		
		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Empresa_ItContCot() As AggregateParameter
				Get
					' Creates an aggregate entry for this column and adds it to the Query on every
					' access. Unlike the where tear-off, it passes no table name.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_ItContCot, Parameters.Empresa_ItContCot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Cotacao_ItContCot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Cotacao_ItContCot, Parameters.Cotacao_ItContCot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumSimu_ItContCot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSimu_ItContCot, Parameters.NumSimu_ItContCot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodIns_ItContCot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodIns_ItContCot, Parameters.CodIns_ItContCot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CodForn_ItContCot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodForn_ItContCot, Parameters.CodForn_ItContCot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Condicao_ItContCot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Condicao_ItContCot, Parameters.Condicao_ItContCot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_ItContCot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_ItContCot, Parameters.Contrato_ItContCot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_ItContCot() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_ItContCot, Parameters.Item_ItContCot)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' The cached property adds the aggregate once; a second read returns the same object
		''' without adding again.
		''' </summary>
		Public ReadOnly Property Empresa_ItContCot() As AggregateParameter 
			Get
				If _Empresa_ItContCot_W Is Nothing Then
					_Empresa_ItContCot_W = TearOff.Empresa_ItContCot
				End If
				Return _Empresa_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property Cotacao_ItContCot() As AggregateParameter 
			Get
				If _Cotacao_ItContCot_W Is Nothing Then
					_Cotacao_ItContCot_W = TearOff.Cotacao_ItContCot
				End If
				Return _Cotacao_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property NumSimu_ItContCot() As AggregateParameter 
			Get
				If _NumSimu_ItContCot_W Is Nothing Then
					_NumSimu_ItContCot_W = TearOff.NumSimu_ItContCot
				End If
				Return _NumSimu_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property CodIns_ItContCot() As AggregateParameter 
			Get
				If _CodIns_ItContCot_W Is Nothing Then
					_CodIns_ItContCot_W = TearOff.CodIns_ItContCot
				End If
				Return _CodIns_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property CodForn_ItContCot() As AggregateParameter 
			Get
				If _CodForn_ItContCot_W Is Nothing Then
					_CodForn_ItContCot_W = TearOff.CodForn_ItContCot
				End If
				Return _CodForn_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property Condicao_ItContCot() As AggregateParameter 
			Get
				If _Condicao_ItContCot_W Is Nothing Then
					_Condicao_ItContCot_W = TearOff.Condicao_ItContCot
				End If
				Return _Condicao_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property Contrato_ItContCot() As AggregateParameter 
			Get
				If _Contrato_ItContCot_W Is Nothing Then
					_Contrato_ItContCot_W = TearOff.Contrato_ItContCot
				End If
				Return _Contrato_ItContCot_W
			End Get
		End Property

		Public ReadOnly Property Item_ItContCot() As AggregateParameter 
			Get
				If _Item_ItContCot_W Is Nothing Then
					_Item_ItContCot_W = TearOff.Item_ItContCot
				End If
				Return _Item_ItContCot_W
			End Get
		End Property

		Private _tearOff As TearOffAggregateParameter

		''' <summary>
		''' Drops the cached aggregates and flushes all aggregate parameters from the Query, so the
		''' next access registers new ones.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ItContCot_W = Nothing
		_Cotacao_ItContCot_W = Nothing
		_NumSimu_ItContCot_W = Nothing
		_CodIns_ItContCot_W = Nothing
		_CodForn_ItContCot_W = Nothing
		_Condicao_ItContCot_W = Nothing
		_Contrato_ItContCot_W = Nothing
		_Item_ItContCot_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
	End Class	
	#End Region	

	#Region "Where Clause JOIN"
	''' <summary>
	''' Wraps one JoinParameter from the Joins list. Conditions are stored in that parameter's
	''' JoinConditions dictionary, keyed by column text.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' Creates the join tear-off on first use, bound to the same JoinParameter.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are kept on the shared JoinParameter, so they outlive this wrapper.
		''' </summary>
		Public Sub AddResultColumn(ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Empties the dictionary and the eight cached conditions together, so the next column
		''' property builds and adds a new condition instead of returning a stale one.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_ItContCot_J = Nothing
			_Cotacao_ItContCot_J = Nothing
			_NumSimu_ItContCot_J = Nothing
			_CodIns_ItContCot_J = Nothing
			_CodForn_ItContCot_J = Nothing
			_Condicao_ItContCot_J = Nothing
			_Contrato_ItContCot_J = Nothing
			_Item_ItContCot_J = Nothing
		End Sub

		''' <summary>
		''' Finds or creates a condition for a column, optionally qualified by another join's alias.
		''' An existing entry is returned unchanged, and the Operand passed in is then not applied.
		''' </summary>
		Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As Parameter, Optional Operand as Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As JoinCondition
			Dim jc As JoinCondition
			Dim column As String

			' Without a source join, the key is the bare column name. For example,
			' Parameters.Item_ItContCot gives Item_ItContCot, which is the same key the tear-off
			' below uses, so both paths share one condition.
			If FromJoinClause Is Nothing Then 
				column = ColumnParameter.Name.Replace("@", "")
			Else 
				' With a source join whose alias is T2, the same parameter gives
				' [T2].[Item_ItContCot]. That key is distinct from the bare name.
				column = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@","") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(column) Then 
				jc = _joinparameter.JoinConditions(column)
			Else
				' Built with Nothing as the last argument, where the tear-off passes the table
				' name.
				jc = New JoinCondition(column, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc

		End Function

		''' <summary>
		''' Caches the tear-off's condition in this wrapper. Because JoinsProxy builds a new wrapper
		''' on each lookup, the cache only lasts as long as that wrapper, but the dictionary lookup
		''' still returns the stored condition.
		''' </summary>
		Public ReadOnly Property Empresa_ItContCot() As JoinCondition
			Get
				If _Empresa_ItContCot_J Is Nothing Then 
					_Empresa_ItContCot_J = TearOff.Empresa_ItContCot
				End If
				Return _Empresa_ItContCot_J
			End Get
		End Property

		Public ReadOnly Property Cotacao_ItContCot() As JoinCondition
			Get
				If _Cotacao_ItContCot_J Is Nothing Then 
					_Cotacao_ItContCot_J = TearOff.Cotacao_ItContCot
				End If
				Return _Cotacao_ItContCot_J
			End Get
		End Property

		Public ReadOnly Property NumSimu_ItContCot() As JoinCondition
			Get
				If _NumSimu_ItContCot_J Is Nothing Then 
					_NumSimu_ItContCot_J = TearOff.NumSimu_ItContCot
				End If
				Return _NumSimu_ItContCot_J
			End Get
		End Property

		Public ReadOnly Property CodIns_ItContCot() As JoinCondition
			Get
				If _CodIns_ItContCot_J Is Nothing Then 
					_CodIns_ItContCot_J = TearOff.CodIns_ItContCot
				End If
				Return _CodIns_ItContCot_J
			End Get
		End Property

		Public ReadOnly Property CodForn_ItContCot() As JoinCondition
			Get
				If _CodForn_ItContCot_J Is Nothing Then 
					_CodForn_ItContCot_J = TearOff.CodForn_ItContCot
				End If
				Return _CodForn_ItContCot_J
			End Get
		End Property

		Public ReadOnly Property Condicao_ItContCot() As JoinCondition
			Get
				If _Condicao_ItContCot_J Is Nothing Then 
					_Condicao_ItContCot_J = TearOff.Condicao_ItContCot
				End If
				Return _Condicao_ItContCot_J
			End Get
		End Property

		Public ReadOnly Property Contrato_ItContCot() As JoinCondition
			Get
				If _Contrato_ItContCot_J Is Nothing Then 
					_Contrato_ItContCot_J = TearOff.Contrato_ItContCot
				End If
				Return _Contrato_ItContCot_J
			End Get
		End Property

		Public ReadOnly Property Item_ItContCot() As JoinCondition
			Get
				If _Item_ItContCot_J Is Nothing Then 
					_Item_ItContCot_J = TearOff.Item_ItContCot
				End If
				Return _Item_ItContCot_J
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_ItContCot() As JoinCondition
				Get
					Dim jc As JoinCondition
					' Looks up the bare column name first, so repeated access or a matching
					' AddJoinCondition call reuses one entry rather than adding a duplicate key.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ItContCot) Then
						jc = _clause.JoinConditions(ColumnNames.Empresa_ItContCot)
					Else
						' New entries use the Equal operand and the literal table name
						' ItensContratoCotIns.
						jc = New JoinCondition(ColumnNames.Empresa_ItContCot, Parameters.Empresa_ItContCot, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoCotIns")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Cotacao_ItContCot() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Cotacao_ItContCot) Then
						jc = _clause.JoinConditions(ColumnNames.Cotacao_ItContCot)
					Else
						jc = New JoinCondition(ColumnNames.Cotacao_ItContCot, Parameters.Cotacao_ItContCot, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoCotIns")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property NumSimu_ItContCot() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumSimu_ItContCot) Then
						jc = _clause.JoinConditions(ColumnNames.NumSimu_ItContCot)
					Else
						jc = New JoinCondition(ColumnNames.NumSimu_ItContCot, Parameters.NumSimu_ItContCot, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoCotIns")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodIns_ItContCot() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodIns_ItContCot) Then
						jc = _clause.JoinConditions(ColumnNames.CodIns_ItContCot)
					Else
						jc = New JoinCondition(ColumnNames.CodIns_ItContCot, Parameters.CodIns_ItContCot, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoCotIns")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property CodForn_ItContCot() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodForn_ItContCot) Then
						jc = _clause.JoinConditions(ColumnNames.CodForn_ItContCot)
					Else
						jc = New JoinCondition(ColumnNames.CodForn_ItContCot, Parameters.CodForn_ItContCot, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoCotIns")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Condicao_ItContCot() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Condicao_ItContCot) Then
						jc = _clause.JoinConditions(ColumnNames.Condicao_ItContCot)
					Else
						jc = New JoinCondition(ColumnNames.Condicao_ItContCot, Parameters.Condicao_ItContCot, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoCotIns")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Contrato_ItContCot() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_ItContCot) Then
						jc = _clause.JoinConditions(ColumnNames.Contrato_ItContCot)
					Else
						jc = New JoinCondition(ColumnNames.Contrato_ItContCot, Parameters.Contrato_ItContCot, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoCotIns")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Public ReadOnly Property Item_ItContCot() As JoinCondition
				Get
					Dim jc As JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Item_ItContCot) Then
						jc = _clause.JoinConditions(ColumnNames.Item_ItContCot)
					Else
						jc = New JoinCondition(ColumnNames.Item_ItContCot, Parameters.Item_ItContCot, "", WhereParameter.Operand.Equal, False, Nothing, "ItensContratoCotIns")
						_clause.AddJoinCondition(jc)
					End If
					Return jc
				End Get
			End Property

			Private _clause As JoinParameter
		End Class


		Private _Empresa_ItContCot_J As JoinCondition = Nothing 
		Private _Cotacao_ItContCot_J As JoinCondition = Nothing
		Private _NumSimu_ItContCot_J As JoinCondition = Nothing
		Private _CodIns_ItContCot_J As JoinCondition = Nothing
		Private _CodForn_ItContCot_J As JoinCondition = Nothing
		Private _Condicao_ItContCot_J As JoinCondition = Nothing
		Private _Contrato_ItContCot_J As JoinCondition = Nothing
		Private _Item_ItContCot_J As JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
	End Class

	<System.Runtime.InteropServices.ComVisible(False)>
	Public Class JoinsProxy: inherits ListJoinsParameter 
		''' <summary>
		''' Returns Nothing for an unknown alias. Otherwise it wraps the stored JoinParameter in a
		''' new JoinClause on every access.
		''' </summary>
		Public Shadows Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Contains(JoinedAlias) Then
					Return new JoinClause(MyBase.item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class

	''' <summary>
	''' Moves the cursor to the row at a zero-based position. Index 3 rewinds and steps forward
	''' three times, onto the fourth row. Zero or a negative index stays on the first row. An index
	''' at or beyond RowCount steps RowCount - 1 times, which leaves the cursor on the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)

		If (Index >= Me.RowCount) Then 
			
			Me.Rewind()
			Dim i As Integer
			' The loop runs from 0 to RowCount - 2. With RowCount 5 it moves four times, and with
			' RowCount 0 the index-0 call lands here and the loop does not run.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next i

		ElseIf(Index <=  0) Then 
			
			' Negative indexes are clamped to the first row and raise no error.
			Me.Rewind()
						
		Else 
			Me.Rewind()
			' For index 2 the loop runs for i = 0 and 1, moving twice from the first row onto the
			' third.
			For i As Integer = 0 To Index -1
				Me.MoveNext()
			Next i

		End If

	End Sub


	''' <summary>
	''' Created on first read of Joins.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	Public ReadOnly Property Joins As JoinsProxy 
		Get
			If(_joins Is Nothing) Then
				_joins = new JoinsProxy() 
				' Registers the list with the Query only once, when it is created, so later reads
				' hand back the same registered list.
				Me.Query.SetJoins(_joins)	
			End If
			
			Return _joins
		End Get

	End Property

	#End Region	

	#Region "Private Methods"
	''' <summary>
	''' A single entry point for the pre-save checks. The catch rethrows with Throw, which keeps the
	''' original exception and stack.
	''' </summary>
	Private Sub ValidaDados(objItensContratoCotInsInfo As ItensContratoCotInsInfo)
		Try
			ValidaDadosNotNull(objItensContratoCotInsInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(CodForn_ItContCot As Integer, CodIns_ItContCot As String, Condicao_ItContCot As Byte, Contrato_ItContCot As Integer, Cotacao_ItContCot As Integer, Empresa_ItContCot As Short, Item_ItContCot As Short, NumSimu_ItContCot As Short) 

	End Sub	

	''' <summary>
	''' Collects the names of invalid fields into one comma-separated string and raises them
	''' together in a single ExceptionValoresInvalidos.
	''' </summary>
	Private Sub ValidaDadosNotNull(objItensContratoCotInsInfo As ItensContratoCotInsInfo)
		Dim erros As String = ""
		Try
			' Only the string key column can be Nothing; the other seven are value types. A
			' non-Nothing string of any content passes this check.
			If objItensContratoCotInsInfo.CodIns_ItContCot Is Nothing Then erros += "CodIns_ItContCot,"
			If erros <> "" Then
				' For a Nothing CodIns the message list is CodIns_ItContCot, including its
				' trailing comma.
				Throw New ExceptionValoresInvalidos("", erros)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub 
	#End Region

	''' <summary>
	''' Adds a row to the loaded set, or reuses one. When a loaded row already has the same key,
	''' that row is overwritten instead of a duplicate being added.
	''' </summary>
	Public Overloads Sub AddNew(objItensContratoCotInsInfo As ItensContratoCotInsInfo)
		Try
			' Validation runs before any row is added, so a Nothing CodIns leaves the loaded rows
			' untouched.
			ValidaDados(objItensContratoCotInsInfo)
			' With no loaded rows there is nothing to search, so a new row is always added.
			If MyBase.RowCount <> 0 Then  
				MyBase.FindByPrimaryKey(objItensContratoCotInsInfo) 
				' EOF after the search means no row matched the key, so a new one is added.
				' Otherwise the cursor stays on the match and the assignments below overwrite it.
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()      
			End If
			' Writes all eight columns to whichever row is current, the new one or the matched
			' one.
			Me.Empresa_ItContCot = objItensContratoCotInsInfo.Empresa_ItContCot
			Me.Cotacao_ItContCot = objItensContratoCotInsInfo.Cotacao_ItContCot
			Me.NumSimu_ItContCot = objItensContratoCotInsInfo.NumSimu_ItContCot
			Me.CodIns_ItContCot = objItensContratoCotInsInfo.CodIns_ItContCot
			Me.CodForn_ItContCot = objItensContratoCotInsInfo.CodForn_ItContCot
			Me.Condicao_ItContCot = objItensContratoCotInsInfo.Condicao_ItContCot
			Me.Contrato_ItContCot = objItensContratoCotInsInfo.Contrato_ItContCot
			Me.Item_ItContCot = objItensContratoCotInsInfo.Item_ItContCot
		Catch ex As Exception
			Throw
		End Try
	End Sub 

	''' <summary>
	''' Validates, then passes the whole info object to the base Insert.
	''' </summary>
	Public Sub Insert(objItensContratoCotInsInfo As ItensContratoCotInsInfo)
		Try
			ValidaDados(objItensContratoCotInsInfo)
			MyBase.Insert(objItensContratoCotInsInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub 

	''' <summary>
	''' Validates, then passes the whole info object to the base Alter.
	''' </summary>
	Public Sub Alter(objItensContratoCotInsInfo As ItensContratoCotInsInfo)
		Try
			ValidaDados(objItensContratoCotInsInfo)
			MyBase.Alter(objItensContratoCotInsInfo)

		Catch ex As Exception
			Throw
		End Try 
	End Sub
 		
	''' <summary>
	''' Packs the eight key values into an info object and forwards it to the overload below, so
	''' both entry points share one path.
	''' </summary>
	Public Sub Delete(CodForn_ItContCot As Integer, CodIns_ItContCot As String, Condicao_ItContCot As Byte, Contrato_ItContCot As Integer, Cotacao_ItContCot As Integer, Empresa_ItContCot As Short, Item_ItContCot As Short, NumSimu_ItContCot As Short) 
		Try
			ValidaDELETE(CodForn_ItContCot, CodIns_ItContCot, Condicao_ItContCot, Contrato_ItContCot, Cotacao_ItContCot, Empresa_ItContCot, Item_ItContCot, NumSimu_ItContCot)
			Dim objItensContratoCotInsInfo As New ItensContratoCotInsInfo()
			objItensContratoCotInsInfo.Empresa_ItContCot = Empresa_ItContCot
			objItensContratoCotInsInfo.Cotacao_ItContCot = Cotacao_ItContCot
			objItensContratoCotInsInfo.NumSimu_ItContCot = NumSimu_ItContCot
			objItensContratoCotInsInfo.CodIns_ItContCot = CodIns_ItContCot
			objItensContratoCotInsInfo.CodForn_ItContCot = CodForn_ItContCot
			objItensContratoCotInsInfo.Condicao_ItContCot = Condicao_ItContCot
			objItensContratoCotInsInfo.Contrato_ItContCot = Contrato_ItContCot
			objItensContratoCotInsInfo.Item_ItContCot = Item_ItContCot
			Delete(objItensContratoCotInsInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Asks the base to delete the row, then removes the matching row from the loaded set as well,
	''' so the two do not disagree.
	''' </summary>
	Public Sub Delete(objItensContratoCotInsInfo As ItensContratoCotInsInfo)
		Try
			ValidaDELETE(objItensContratoCotInsInfo.CodForn_ItContCot, objItensContratoCotInsInfo.CodIns_ItContCot, objItensContratoCotInsInfo.Condicao_ItContCot, objItensContratoCotInsInfo.Contrato_ItContCot, objItensContratoCotInsInfo.Cotacao_ItContCot, objItensContratoCotInsInfo.Empresa_ItContCot, objItensContratoCotInsInfo.Item_ItContCot, objItensContratoCotInsInfo.NumSimu_ItContCot)
			MyBase.Delete(objItensContratoCotInsInfo)
			' With an empty loaded set there is no local row to remove, so the cursor and filter
			' are left alone.
			If MyBase.RowCount <> 0 Then
				' The position and filter are saved before the key search moves the cursor, and
				' restored afterwards, so the caller's view is unchanged.
				MyBase.ArmazenarPosicaoEFiltro()
				Dim objLocalItensContratoCotInsInfo As New ItensContratoCotInsInfo()
				objLocalItensContratoCotInsInfo.Empresa_ItContCot = objItensContratoCotInsInfo.Empresa_ItContCot
				objLocalItensContratoCotInsInfo.Cotacao_ItContCot = objItensContratoCotInsInfo.Cotacao_ItContCot
				objLocalItensContratoCotInsInfo.NumSimu_ItContCot = objItensContratoCotInsInfo.NumSimu_ItContCot
				objLocalItensContratoCotInsInfo.CodIns_ItContCot = objItensContratoCotInsInfo.CodIns_ItContCot
				objLocalItensContratoCotInsInfo.CodForn_ItContCot = objItensContratoCotInsInfo.CodForn_ItContCot
				objLocalItensContratoCotInsInfo.Condicao_ItContCot = objItensContratoCotInsInfo.Condicao_ItContCot
				objLocalItensContratoCotInsInfo.Contrato_ItContCot = objItensContratoCotInsInfo.Contrato_ItContCot
				objLocalItensContratoCotInsInfo.Item_ItContCot = objItensContratoCotInsInfo.Item_ItContCot
				' Positions the cursor on the loaded row with the same eight key values. EOF means
				' the row was not loaded.
				MyBase.FindByPrimaryKey(objLocalItensContratoCotInsInfo)
				If Not Me.DefaultView.EOF Then
					' Removes only the current row and accepts that change, so it is not kept as a
					' pending edit in the loaded set.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a match was found, returning the cursor and filter to their
				' saved state.
				MyBase.RestaurarPosicaoFiltro()
			End If
		Catch ex As Exception
			Throw
		End Try 
	End Sub 		
		

	Public Function GetInfoData() As ItensContratoCotInsInfo
		Dim objItensContratoCotInsInfo As New ItensContratoCotInsInfo()
		' An object with default values is returned when there is no current row, that is,
		' when the view is at BOF or EOF, as with an empty set.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			' Each copy reads the current row through GetField, so the result reflects whatever
			' row the cursor was moved to, for example by Item.
			objItensContratoCotInsInfo.Empresa_ItContCot = Me.Empresa_ItContCot
			objItensContratoCotInsInfo.Cotacao_ItContCot = Me.Cotacao_ItContCot
			objItensContratoCotInsInfo.NumSimu_ItContCot = Me.NumSimu_ItContCot
			objItensContratoCotInsInfo.CodIns_ItContCot = Me.CodIns_ItContCot
			objItensContratoCotInsInfo.CodForn_ItContCot = Me.CodForn_ItContCot
			objItensContratoCotInsInfo.Condicao_ItContCot = Me.Condicao_ItContCot
			objItensContratoCotInsInfo.Contrato_ItContCot = Me.Contrato_ItContCot
			objItensContratoCotInsInfo.Item_ItContCot = Me.Item_ItContCot
		End If

		Return objItensContratoCotInsInfo
	End Function

End Class
