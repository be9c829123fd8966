' Maps rows of the VoltaProUAU table, keyed by Empresa_vop, Mes_vop and Obra_vop, onto a recordset
' entity whose typed and string properties read and write the current row through the base class.
' The load methods pull rows from the table into the recordset, and the generated INSERT, UPDATE
' and DELETE commands send them back. The nested Parameters and ColumnNames classes supply the
' parameter definitions and column-name constants that every one of these paths uses, so a column
' must be described the same way in each. The Where, Aggregate and Joins properties lazily build
' helper objects that register conditions on the entity's Query. The methods taking a
' VoltaProUAUInfo validate that plain object first, then copy it into the recordset or pass it to
' the base Insert, Alter or Delete.
#Region "Imports"
Imports System.Collections.Specialized
Imports System.Data.SqlTypes
Imports System.Text
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports System.Runtime.InteropServices

#End Region


Public MustInherit Class _VoltaProUAU
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot to GetField
	''' together with the matching ColumnNames constant, so a slot and its name must always refer to
	''' the same column.
	''' </summary>
	Private fields As New _VoltaProUAU.MyFields()
	''' <summary>
	''' Both clause objects start as Nothing and are created on first use by Where and Aggregate,
	''' then kept for the life of the entity. The parameters they cache stay in place until
	''' WhereClauseReset or AggregateClauseReset is called.
	''' </summary>
	Private _whereClause As _VoltaProUAU.WhereClause = Nothing
	Private _aggregateClause As _VoltaProUAU.AggregateClause = Nothing

	Public Sub New()
		' QuerySource names the table in every statement this class builds. It is also the source
		' under which Where conditions are registered, so changing it retargets loads, inserts,
		' updates, deletes and filters together.
		Me.QuerySource = "VoltaProUAU"
	End Sub

	''' <summary>
	''' Only delegates to the base. The overload taking a VoltaProUAUInfo further down also
	''' validates the object and copies its values into a new or matching row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	Public Function LoadAll() As Boolean

		Dim parametros As ListDictionary = Nothing


		' No parameters are needed, so Nothing is passed to LoadFromSql. The statement selects
		' every column of every row, with no filter or ordering.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_vop As Short, ByVal Mes_vop As DateTime, ByVal Obra_vop As String) As Boolean

		Dim parametros As ListDictionary = New ListDictionary()
		Dim WhereSql As String = ""

		' The three key values are stored in the dictionary under parameter objects from
		' Parameters. The text returned by CriaDeclaracaoParametros for this dictionary becomes
		' the start of the statement, ahead of the SELECT.
		parametros.Add(_VoltaProUAU.Parameters.Empresa_vop, Empresa_vop)
		parametros.Add(_VoltaProUAU.Parameters.Obra_vop, Obra_vop)
		parametros.Add(_VoltaProUAU.Parameters.Mes_vop, Mes_vop)


		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' WhereSql is still empty here, so this text ends in "WHERE ". The key condition is
		' assigned on the next line and appended in the LoadFromSql call, giving prefix + SELECT +
		' WHERE + key condition.
		sql += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + WhereSql
		WhereSql = MyBase.GetWherePrimaryKey()

		' Returns whatever LoadFromSql reports for the assembled statement, with the three key
		' values supplied through parametros.
		Return MyBase.LoadFromSql(sql + WhereSql, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	Private __ColumnNamesCOM As _VoltaProUAU.VoltaProUAUColumnNames 
	''' <summary>
	''' The instance is created on the first call and reused after that. VoltaProUAUColumnNames is
	''' marked ComClass, so COM callers read the same column names through its instance properties.
	''' They cannot reach the Const members of the ComVisible(False) ColumnNames class.
	''' </summary>
	Public Function ColumnNamesCOM() As _VoltaProUAU.VoltaProUAUColumnNames 
		If __ColumnNamesCOM Is Nothing Then
			__ColumnNamesCOM = New _VoltaProUAU.VoltaProUAUColumnNames()
		End If 
		Return __ColumnNamesCOM
	End Function

#Region "Fields Methods"	

	''' <summary>
	''' Each typed property reads or writes the current row's column through GetField and the
	''' Get/Set helper for its .NET type, matching the SQL type declared in Parameters. For example,
	''' SmallInt maps to Short, DateTime to DateTime and Bit to Boolean.
	''' </summary>
	Public Overridable Property Empresa_vop As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_vop, ColumnNames.Empresa_vop))
		End Get
		Set(value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_vop, ColumnNames.Empresa_vop), value)
		End Set
	End Property

	''' <summary>
	''' Parameters declares this column as VarChar of size 5. This property performs no length check
	''' of its own.
	''' </summary>
	Public Overridable Property Obra_vop As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_vop, ColumnNames.Obra_vop))
		End Get
		Set(value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_vop, ColumnNames.Obra_vop), value)
		End Set
	End Property

	Public Overridable Property Mes_vop As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_vop, ColumnNames.Mes_vop))
		End Get
		Set(value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Mes_vop, ColumnNames.Mes_vop), value)
		End Set
	End Property

	''' <summary>
	''' TransfQtdeServ_vop, TransfSiVerba_vop and TransfSiQtde_vop are TinyInt in Parameters and
	''' exposed as Byte. A caller's value outside 0 to 255 fails in the VB conversion to Byte before
	''' the setter runs.
	''' </summary>
	Public Overridable Property TransfQtdeServ_vop As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TransfQtdeServ_vop, ColumnNames.TransfQtdeServ_vop))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TransfQtdeServ_vop, ColumnNames.TransfQtdeServ_vop), value)
		End Set
	End Property

	Public Overridable Property TransfSiVerba_vop As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TransfSiVerba_vop, ColumnNames.TransfSiVerba_vop))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TransfSiVerba_vop, ColumnNames.TransfSiVerba_vop), value)
		End Set
	End Property

	Public Overridable Property TransfSiQtde_vop As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.TransfSiQtde_vop, ColumnNames.TransfSiQtde_vop))
		End Get
		Set(value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.TransfSiQtde_vop, ColumnNames.TransfSiQtde_vop), value)
		End Set
	End Property

	Public Overridable Property TransfPedido_vop As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TransfPedido_vop, ColumnNames.TransfPedido_vop))
		End Get
		Set(value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TransfPedido_vop, ColumnNames.TransfPedido_vop), value)
		End Set
	End Property

	Public Overridable Property TransfEstoque_vop As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.TransfEstoque_vop, ColumnNames.TransfEstoque_vop))
		End Get
		Set(value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.TransfEstoque_vop, ColumnNames.TransfEstoque_vop), value)
		End Set
	End Property

	Public Overridable Property CopiarQtdePlanAc_vop As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.CopiarQtdePlanAc_vop, ColumnNames.CopiarQtdePlanAc_vop))
		End Get
		Set(value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.CopiarQtdePlanAc_vop, ColumnNames.CopiarQtdePlanAc_vop), value)
		End Set
	End Property

	Public Overridable Property FecharMes_vop As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.FecharMes_vop, ColumnNames.FecharMes_vop))
		End Get
		Set(value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.FecharMes_vop, ColumnNames.FecharMes_vop), value)
		End Set
	End Property

	Public Overridable Property LiberaPgtoObra_vop As Boolean
		Get
			Return MyBase.GetBoolean(MyBase.GetField(fields.LiberaPgtoObra_vop, ColumnNames.LiberaPgtoObra_vop))
		End Get
		Set(value As Boolean)
			MyBase.SetBoolean(MyBase.GetField(fields.LiberaPgtoObra_vop, ColumnNames.LiberaPgtoObra_vop), value)
		End Set
	End Property


#Region "String Property Convenience Methods"	

	''' <summary>
	''' The s_ properties give a string view of each column. A null column reads as an empty string.
	''' Assigning an empty string, or Nothing, which VB compares as equal to String.Empty, sets the
	''' column to null instead of converting. Any other text goes through the Set...AsString helper
	''' and then the typed property setter.
	''' </summary>
	Public Overridable Property s_Empresa_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_vop, ColumnNames.Empresa_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_vop)
			Else
				' For example, s_Empresa_vop = "12" converts the text with SetShortAsString and
				' stores it through Empresa_vop. s_Empresa_vop = "" instead nulls the column, and
				' a later read returns "" again.
				Me.Empresa_vop = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_vop, ColumnNames.Obra_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_vop)
			Else
				Me.Obra_vop = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_Mes_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Mes_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_vop, ColumnNames.Mes_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Mes_vop)
			Else
				' The text-to-date conversion belongs entirely to SetDateTimeAsString. This setter
				' adds only the empty-string-to-null rule before handing the result to Mes_vop.
				Me.Mes_vop = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TransfQtdeServ_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TransfQtdeServ_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TransfQtdeServ_vop, ColumnNames.TransfQtdeServ_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TransfQtdeServ_vop)
			Else
				Me.TransfQtdeServ_vop = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TransfSiVerba_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TransfSiVerba_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TransfSiVerba_vop, ColumnNames.TransfSiVerba_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TransfSiVerba_vop)
			Else
				Me.TransfSiVerba_vop = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TransfSiQtde_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TransfSiQtde_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.TransfSiQtde_vop, ColumnNames.TransfSiQtde_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TransfSiQtde_vop)
			Else
				Me.TransfSiQtde_vop = MyBase.SetByteAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TransfPedido_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TransfPedido_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TransfPedido_vop, ColumnNames.TransfPedido_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TransfPedido_vop)
			Else
				Me.TransfPedido_vop = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_TransfEstoque_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.TransfEstoque_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.TransfEstoque_vop, ColumnNames.TransfEstoque_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.TransfEstoque_vop)
			Else
				Me.TransfEstoque_vop = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_CopiarQtdePlanAc_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.CopiarQtdePlanAc_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.CopiarQtdePlanAc_vop, ColumnNames.CopiarQtdePlanAc_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.CopiarQtdePlanAc_vop)
			Else
				Me.CopiarQtdePlanAc_vop = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_FecharMes_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.FecharMes_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.FecharMes_vop, ColumnNames.FecharMes_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.FecharMes_vop)
			Else
				Me.FecharMes_vop = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property

	Public Overridable Property s_LiberaPgtoObra_vop As String
		Get
			If MyBase.IsColumnNull(ColumnNames.LiberaPgtoObra_vop) Then
				Return String.Empty
			Else
				Return MyBase.GetBooleanAsString(MyBase.GetField(fields.LiberaPgtoObra_vop, ColumnNames.LiberaPgtoObra_vop))
			End If
		End Get
		Set(value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.LiberaPgtoObra_vop)
			Else
				Me.LiberaPgtoObra_vop = MyBase.SetBooleanAsString(value)
			End If
		End Set
	End Property


#End Region



#End Region

#Region "Clauses"

	''' <summary>
	''' Created once per entity on first access, with a reference to this entity. Every condition
	''' added through it is registered on this entity's Query.
	''' </summary>
	Public ReadOnly Property Where As _VoltaProUAU.WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New _VoltaProUAU.WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Built the same way as Where: created once and tied to this entity. Aggregate parameters
	''' therefore land on the same Query as the where conditions.
	''' </summary>
	Public ReadOnly Property Aggregate As _VoltaProUAU.AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New _VoltaProUAU.AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

#End Region

#Region "Commands"

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim colunas As New StringBuilder()
		Dim valores As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		' CreateParameters appends all eleven parameters in a fixed order. The loop below derives
		' the column list from their names, so the columns and the ? placeholders stay in the same
		' order as the parameters they bind to.
		CreateParameters(cmd)

		For Each param As UAUADODB.Parameter In cmd.Parameters
			colunas.Append("[")
			' Parameter names carry an @ prefix, which is stripped to get the column name. For
			' example, @Obra_vop becomes "[Obra_vop],".
			colunas.Append(param.Name.Replace("@", ""))
			colunas.Append("],")
			valores.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from both lists. With the eleven
		' parameters the text becomes INSERT INTO [VoltaProUAU]
		' ([Empresa_vop],...,[LiberaPgtoObra_vop]) VALUES (?,...,?), with eleven placeholders
		' bound by position.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		' The update text comes from the base GetSQLUpdate, built from the same eleven parameters
		' in the same order as the insert.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the three key parameters are appended, since a delete needs nothing but the key.
		' The statement starts with the CriaDeclaracaoParametros text for these parameters and is
		' filtered by GetWherePrimaryKey.
		cmd.Parameters.Append(_VoltaProUAU.Parameters.Empresa_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.Obra_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.Mes_vop)

		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		' This order fixes the column order of the INSERT and the parameter order that
		' GetSQLUpdate receives. Adding a column needs a line here plus a Parameters property, a
		' ColumnNames constant, a MyFields slot and the typed properties.
		cmd.Parameters.Append(_VoltaProUAU.Parameters.Empresa_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.Obra_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.Mes_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.TransfQtdeServ_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.TransfSiVerba_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.TransfSiQtde_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.TransfPedido_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.TransfEstoque_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.CopiarQtdePlanAc_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.FecharMes_vop)
		cmd.Parameters.Append(_VoltaProUAU.Parameters.LiberaPgtoObra_vop)
	End Sub

	Protected Overrides Function GetPrimaryKeyFields() As String()
		' Names the key columns as Empresa_vop, Mes_vop and Obra_vop. These are the same three
		' values that LoadByPrimaryKey, ValidaDELETE and the key-based Delete take.
		Return New String() {ColumnNames.Empresa_vop, ColumnNames.Mes_vop, ColumnNames.Obra_vop}
	End Function

#End Region

#Region "Where Clause"
	''' <summary>
	''' Gives one cached WhereParameter per column. The first read of Where.X gets the parameter
	''' from TearOff, which registers it on the entity's Query. Later reads return that same object
	''' without registering it again, so each column is added at most once through these properties.
	''' </summary>
	<ComVisible(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Created once per clause and kept, so every column property below goes through the same
		''' tear-off object.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		Private _Empresa_vop_W As WhereParameter = Nothing
		Public ReadOnly Property Empresa_vop() As WhereParameter 
			Get
				If _Empresa_vop_W Is Nothing Then
					' The cached instance is registered only on this first access. To add a
					' further condition on the same column, read TearOff.Empresa_vop directly,
					' which registers a new parameter on every read.
					_Empresa_vop_W = TearOff.Empresa_vop
				End If
				Return _Empresa_vop_W
			End Get
		End Property

		Private _Obra_vop_W As WhereParameter = Nothing
		Public ReadOnly Property Obra_vop() As WhereParameter 
			Get
				If _Obra_vop_W Is Nothing Then
					_Obra_vop_W = TearOff.Obra_vop
				End If
				Return _Obra_vop_W
			End Get
		End Property

		Private _Mes_vop_W As WhereParameter = Nothing
		Public ReadOnly Property Mes_vop() As WhereParameter 
			Get
				If _Mes_vop_W Is Nothing Then
					_Mes_vop_W = TearOff.Mes_vop
				End If
				Return _Mes_vop_W
			End Get
		End Property

		Private _TransfQtdeServ_vop_W As WhereParameter = Nothing
		Public ReadOnly Property TransfQtdeServ_vop() As WhereParameter 
			Get
				If _TransfQtdeServ_vop_W Is Nothing Then
					_TransfQtdeServ_vop_W = TearOff.TransfQtdeServ_vop
				End If
				Return _TransfQtdeServ_vop_W
			End Get
		End Property

		Private _TransfSiVerba_vop_W As WhereParameter = Nothing
		Public ReadOnly Property TransfSiVerba_vop() As WhereParameter 
			Get
				If _TransfSiVerba_vop_W Is Nothing Then
					_TransfSiVerba_vop_W = TearOff.TransfSiVerba_vop
				End If
				Return _TransfSiVerba_vop_W
			End Get
		End Property

		Private _TransfSiQtde_vop_W As WhereParameter = Nothing
		Public ReadOnly Property TransfSiQtde_vop() As WhereParameter 
			Get
				If _TransfSiQtde_vop_W Is Nothing Then
					_TransfSiQtde_vop_W = TearOff.TransfSiQtde_vop
				End If
				Return _TransfSiQtde_vop_W
			End Get
		End Property

		Private _TransfPedido_vop_W As WhereParameter = Nothing
		Public ReadOnly Property TransfPedido_vop() As WhereParameter 
			Get
				If _TransfPedido_vop_W Is Nothing Then
					_TransfPedido_vop_W = TearOff.TransfPedido_vop
				End If
				Return _TransfPedido_vop_W
			End Get
		End Property

		Private _TransfEstoque_vop_W As WhereParameter = Nothing
		Public ReadOnly Property TransfEstoque_vop() As WhereParameter 
			Get
				If _TransfEstoque_vop_W Is Nothing Then
					_TransfEstoque_vop_W = TearOff.TransfEstoque_vop
				End If
				Return _TransfEstoque_vop_W
			End Get
		End Property

		Private _CopiarQtdePlanAc_vop_W As WhereParameter = Nothing
		Public ReadOnly Property CopiarQtdePlanAc_vop() As WhereParameter 
			Get
				If _CopiarQtdePlanAc_vop_W Is Nothing Then
					_CopiarQtdePlanAc_vop_W = TearOff.CopiarQtdePlanAc_vop
				End If
				Return _CopiarQtdePlanAc_vop_W
			End Get
		End Property

		Private _FecharMes_vop_W As WhereParameter = Nothing
		Public ReadOnly Property FecharMes_vop() As WhereParameter 
			Get
				If _FecharMes_vop_W Is Nothing Then
					_FecharMes_vop_W = TearOff.FecharMes_vop
				End If
				Return _FecharMes_vop_W
			End Get
		End Property

		Private _LiberaPgtoObra_vop_W As WhereParameter = Nothing
		Public ReadOnly Property LiberaPgtoObra_vop() As WhereParameter 
			Get
				If _LiberaPgtoObra_vop_W Is Nothing Then
					_LiberaPgtoObra_vop_W = TearOff.LiberaPgtoObra_vop
				End If
				Return _LiberaPgtoObra_vop_W
			End Get
		End Property

		Public Sub WhereClauseReset()

			' Clearing the caches is required as well as flushing. Otherwise, after
			' FlushWhereParameters empties the Query, Where.X would hand back its old object
			' without adding it to the Query again.
			_Empresa_vop_W = Nothing
			_Obra_vop_W = Nothing
			_Mes_vop_W = Nothing
			_TransfQtdeServ_vop_W = Nothing
			_TransfSiVerba_vop_W = Nothing
			_TransfSiQtde_vop_W = Nothing
			_TransfPedido_vop_W = Nothing
			_TransfEstoque_vop_W = Nothing
			_CopiarQtdePlanAc_vop_W = Nothing
			_FecharMes_vop_W = Nothing
			_LiberaPgtoObra_vop_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		''' <summary>
		''' Each property builds a new WhereParameter with the Equal operand and adds it to the
		''' owning entity's Query under QuerySource on every read. Reading the same property twice
		''' therefore adds two conditions. Access goes through _clause._entity, which is private to
		''' WhereClause but reachable from this nested class.
		''' </summary>
		<ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Private _clause as WhereClause

			Public ReadOnly Property Empresa_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_vop, Parameters.Empresa_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_vop, Parameters.Obra_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Mes_vop, Parameters.Mes_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfQtdeServ_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TransfQtdeServ_vop, Parameters.TransfQtdeServ_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfSiVerba_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TransfSiVerba_vop, Parameters.TransfSiVerba_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfSiQtde_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TransfSiQtde_vop, Parameters.TransfSiQtde_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfPedido_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TransfPedido_vop, Parameters.TransfPedido_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfEstoque_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TransfEstoque_vop, Parameters.TransfEstoque_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CopiarQtdePlanAc_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CopiarQtdePlanAc_vop, Parameters.CopiarQtdePlanAc_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FecharMes_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.FecharMes_vop, Parameters.FecharMes_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LiberaPgtoObra_vop() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.LiberaPgtoObra_vop, Parameters.LiberaPgtoObra_vop, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


		End Class

	End Class
#End Region	

#Region "Aggregate Clause"
	''' <summary>
	''' Works like WhereClause for aggregates. The first read of Aggregate.X takes an
	''' AggregateParameter from TearOff, which adds it to the Query, and later reads reuse the
	''' cached object.
	''' </summary>
	<ComVisible(False)>
	Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub		

		Private _tearOff As TearOffAggregateParameter
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Private _Empresa_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property Empresa_vop() As AggregateParameter 
			Get
				If _Empresa_vop_W Is Nothing Then
					_Empresa_vop_W = TearOff.Empresa_vop
				End If
				Return _Empresa_vop_W
			End Get
		End Property

		Private _Obra_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property Obra_vop() As AggregateParameter 
			Get
				If _Obra_vop_W Is Nothing Then
					_Obra_vop_W = TearOff.Obra_vop
				End If
				Return _Obra_vop_W
			End Get
		End Property

		Private _Mes_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property Mes_vop() As AggregateParameter 
			Get
				If _Mes_vop_W Is Nothing Then
					_Mes_vop_W = TearOff.Mes_vop
				End If
				Return _Mes_vop_W
			End Get
		End Property

		Private _TransfQtdeServ_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property TransfQtdeServ_vop() As AggregateParameter 
			Get
				If _TransfQtdeServ_vop_W Is Nothing Then
					_TransfQtdeServ_vop_W = TearOff.TransfQtdeServ_vop
				End If
				Return _TransfQtdeServ_vop_W
			End Get
		End Property

		Private _TransfSiVerba_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property TransfSiVerba_vop() As AggregateParameter 
			Get
				If _TransfSiVerba_vop_W Is Nothing Then
					_TransfSiVerba_vop_W = TearOff.TransfSiVerba_vop
				End If
				Return _TransfSiVerba_vop_W
			End Get
		End Property

		Private _TransfSiQtde_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property TransfSiQtde_vop() As AggregateParameter 
			Get
				If _TransfSiQtde_vop_W Is Nothing Then
					_TransfSiQtde_vop_W = TearOff.TransfSiQtde_vop
				End If
				Return _TransfSiQtde_vop_W
			End Get
		End Property

		Private _TransfPedido_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property TransfPedido_vop() As AggregateParameter 
			Get
				If _TransfPedido_vop_W Is Nothing Then
					_TransfPedido_vop_W = TearOff.TransfPedido_vop
				End If
				Return _TransfPedido_vop_W
			End Get
		End Property

		Private _TransfEstoque_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property TransfEstoque_vop() As AggregateParameter 
			Get
				If _TransfEstoque_vop_W Is Nothing Then
					_TransfEstoque_vop_W = TearOff.TransfEstoque_vop
				End If
				Return _TransfEstoque_vop_W
			End Get
		End Property

		Private _CopiarQtdePlanAc_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property CopiarQtdePlanAc_vop() As AggregateParameter 
			Get
				If _CopiarQtdePlanAc_vop_W Is Nothing Then
					_CopiarQtdePlanAc_vop_W = TearOff.CopiarQtdePlanAc_vop
				End If
				Return _CopiarQtdePlanAc_vop_W
			End Get
		End Property

		Private _FecharMes_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property FecharMes_vop() As AggregateParameter 
			Get
				If _FecharMes_vop_W Is Nothing Then
					_FecharMes_vop_W = TearOff.FecharMes_vop
				End If
				Return _FecharMes_vop_W
			End Get
		End Property

		Private _LiberaPgtoObra_vop_W As AggregateParameter = Nothing
		Public ReadOnly Property LiberaPgtoObra_vop() As AggregateParameter 
			Get
				If _LiberaPgtoObra_vop_W Is Nothing Then
					_LiberaPgtoObra_vop_W = TearOff.LiberaPgtoObra_vop
				End If
				Return _LiberaPgtoObra_vop_W
			End Get
		End Property

		Public Sub AggregateClauseReset()

		' Clears every cached AggregateParameter and then flushes the Query's aggregate list. The
		' next read of any column property therefore creates and registers a fresh parameter.
		_Empresa_vop_W = Nothing
		_Obra_vop_W = Nothing
		_Mes_vop_W = Nothing
		_TransfQtdeServ_vop_W = Nothing
		_TransfSiVerba_vop_W = Nothing
		_TransfSiQtde_vop_W = Nothing
		_TransfPedido_vop_W = Nothing
		_TransfEstoque_vop_W = Nothing
		_CopiarQtdePlanAc_vop_W = Nothing
		_FecharMes_vop_W = Nothing
		_LiberaPgtoObra_vop_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _entity As BusinessEntity
		''' <summary>
		''' Unlike the where tear-off, these parameters are added with AddAggregateParameter without
		''' the QuerySource argument, and no operand is set. Each read still adds a new parameter.
		''' </summary>
		<ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Private _clause as AggregateClause

			Public ReadOnly Property Empresa_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_vop, Parameters.Empresa_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_vop, Parameters.Obra_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Mes_vop, Parameters.Mes_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfQtdeServ_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TransfQtdeServ_vop, Parameters.TransfQtdeServ_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfSiVerba_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TransfSiVerba_vop, Parameters.TransfSiVerba_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfSiQtde_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TransfSiQtde_vop, Parameters.TransfSiQtde_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfPedido_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TransfPedido_vop, Parameters.TransfPedido_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfEstoque_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TransfEstoque_vop, Parameters.TransfEstoque_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property CopiarQtdePlanAc_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CopiarQtdePlanAc_vop, Parameters.CopiarQtdePlanAc_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property FecharMes_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.FecharMes_vop, Parameters.FecharMes_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property LiberaPgtoObra_vop() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.LiberaPgtoObra_vop, Parameters.LiberaPgtoObra_vop)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


		End Class

	End Class
#End Region	

#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter from the entity's join list. Column properties cache a JoinCondition
	''' taken from TearOff. Both the tear-off and AddJoinCondition first look in JoinConditions for
	''' an existing entry under the column key and return it if found.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Private _tearOff As TearOffJoinParameter
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' The tear-off receives the JoinParameter itself rather than this clause, so
					' the conditions it creates go straight into that parameter's JoinConditions.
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
			' Empties JoinConditions and the cached properties together. If only the dictionary
			' were cleared, a property could still hand back a condition that is no longer stored
			' there.
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_vop_J = Nothing
			Me._Obra_vop_J = Nothing
			Me._Mes_vop_J = Nothing
			Me._TransfQtdeServ_vop_J = Nothing
			Me._TransfSiVerba_vop_J = Nothing
			Me._TransfSiQtde_vop_J = Nothing
			Me._TransfPedido_vop_J = Nothing
			Me._TransfEstoque_vop_J = Nothing
			Me._CopiarQtdePlanAc_vop_J = Nothing
			Me._FecharMes_vop_J = Nothing
			Me._LiberaPgtoObra_vop_J = Nothing
		End Sub

		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim FromColumnName as String

			' With no source clause the key is the bare column name, such as Obra_vop. With a
			' source whose JoinedAlias is T1, it becomes [T1].[Obra_vop], so the same column from
			' different aliases gets separate entries.
			If FromJoinClause Is Nothing Then
				FromColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				FromColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			Dim JoinCondition As JoinCondition
			' When a condition already exists under this key, it is returned as is and keeps its
			' original Operand. The Operand argument only takes effect when a new condition is
			' created.
			If Me._joinparameter.JoinConditions.ContainsKey(FromColumnName) Then
				JoinCondition = Me._joinparameter.JoinConditions(FromColumnName)
			Else
				JoinCondition = New JoinCondition(FromColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(JoinCondition)
			End If
			Return JoinCondition
		End Function

		Private _Empresa_vop_J As JoinCondition = Nothing
		Public ReadOnly Property Empresa_vop() As JoinCondition 
			Get
				If _Empresa_vop_J Is Nothing Then
					_Empresa_vop_J = TearOff.Empresa_vop
				End If
				Return _Empresa_vop_J
			End Get
		End Property

		Private _Obra_vop_J As JoinCondition = Nothing
		Public ReadOnly Property Obra_vop() As JoinCondition 
			Get
				If _Obra_vop_J Is Nothing Then
					_Obra_vop_J = TearOff.Obra_vop
				End If
				Return _Obra_vop_J
			End Get
		End Property

		Private _Mes_vop_J As JoinCondition = Nothing
		Public ReadOnly Property Mes_vop() As JoinCondition 
			Get
				If _Mes_vop_J Is Nothing Then
					_Mes_vop_J = TearOff.Mes_vop
				End If
				Return _Mes_vop_J
			End Get
		End Property

		Private _TransfQtdeServ_vop_J As JoinCondition = Nothing
		Public ReadOnly Property TransfQtdeServ_vop() As JoinCondition 
			Get
				If _TransfQtdeServ_vop_J Is Nothing Then
					_TransfQtdeServ_vop_J = TearOff.TransfQtdeServ_vop
				End If
				Return _TransfQtdeServ_vop_J
			End Get
		End Property

		Private _TransfSiVerba_vop_J As JoinCondition = Nothing
		Public ReadOnly Property TransfSiVerba_vop() As JoinCondition 
			Get
				If _TransfSiVerba_vop_J Is Nothing Then
					_TransfSiVerba_vop_J = TearOff.TransfSiVerba_vop
				End If
				Return _TransfSiVerba_vop_J
			End Get
		End Property

		Private _TransfSiQtde_vop_J As JoinCondition = Nothing
		Public ReadOnly Property TransfSiQtde_vop() As JoinCondition 
			Get
				If _TransfSiQtde_vop_J Is Nothing Then
					_TransfSiQtde_vop_J = TearOff.TransfSiQtde_vop
				End If
				Return _TransfSiQtde_vop_J
			End Get
		End Property

		Private _TransfPedido_vop_J As JoinCondition = Nothing
		Public ReadOnly Property TransfPedido_vop() As JoinCondition 
			Get
				If _TransfPedido_vop_J Is Nothing Then
					_TransfPedido_vop_J = TearOff.TransfPedido_vop
				End If
				Return _TransfPedido_vop_J
			End Get
		End Property

		Private _TransfEstoque_vop_J As JoinCondition = Nothing
		Public ReadOnly Property TransfEstoque_vop() As JoinCondition 
			Get
				If _TransfEstoque_vop_J Is Nothing Then
					_TransfEstoque_vop_J = TearOff.TransfEstoque_vop
				End If
				Return _TransfEstoque_vop_J
			End Get
		End Property

		Private _CopiarQtdePlanAc_vop_J As JoinCondition = Nothing
		Public ReadOnly Property CopiarQtdePlanAc_vop() As JoinCondition 
			Get
				If _CopiarQtdePlanAc_vop_J Is Nothing Then
					_CopiarQtdePlanAc_vop_J = TearOff.CopiarQtdePlanAc_vop
				End If
				Return _CopiarQtdePlanAc_vop_J
			End Get
		End Property

		Private _FecharMes_vop_J As JoinCondition = Nothing
		Public ReadOnly Property FecharMes_vop() As JoinCondition 
			Get
				If _FecharMes_vop_J Is Nothing Then
					_FecharMes_vop_J = TearOff.FecharMes_vop
				End If
				Return _FecharMes_vop_J
			End Get
		End Property

		Private _LiberaPgtoObra_vop_J As JoinCondition = Nothing
		Public ReadOnly Property LiberaPgtoObra_vop() As JoinCondition 
			Get
				If _LiberaPgtoObra_vop_J Is Nothing Then
					_LiberaPgtoObra_vop_J = TearOff.LiberaPgtoObra_vop
				End If
				Return _LiberaPgtoObra_vop_J
			End Get
		End Property

		Private _joinparameter As JoinParameter
		''' <summary>
		''' Each property returns the condition stored under the column's ColumnNames key if there
		''' is one. Otherwise it creates one with the Equal operand and the table name VoltaProUAU,
		''' and adds it to the JoinParameter.
		''' </summary>
		<ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Private _clause as JoinParameter

			Public ReadOnly Property Empresa_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_vop)
					Else
						where = New JoinCondition(ColumnNames.Empresa_vop, Parameters.Empresa_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.Obra_vop)
					Else
						where = New JoinCondition(ColumnNames.Obra_vop, Parameters.Obra_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property Mes_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Mes_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.Mes_vop)
					Else
						where = New JoinCondition(ColumnNames.Mes_vop, Parameters.Mes_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfQtdeServ_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TransfQtdeServ_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.TransfQtdeServ_vop)
					Else
						where = New JoinCondition(ColumnNames.TransfQtdeServ_vop, Parameters.TransfQtdeServ_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfSiVerba_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TransfSiVerba_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.TransfSiVerba_vop)
					Else
						where = New JoinCondition(ColumnNames.TransfSiVerba_vop, Parameters.TransfSiVerba_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfSiQtde_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TransfSiQtde_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.TransfSiQtde_vop)
					Else
						where = New JoinCondition(ColumnNames.TransfSiQtde_vop, Parameters.TransfSiQtde_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfPedido_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TransfPedido_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.TransfPedido_vop)
					Else
						where = New JoinCondition(ColumnNames.TransfPedido_vop, Parameters.TransfPedido_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property TransfEstoque_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.TransfEstoque_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.TransfEstoque_vop)
					Else
						where = New JoinCondition(ColumnNames.TransfEstoque_vop, Parameters.TransfEstoque_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property CopiarQtdePlanAc_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.CopiarQtdePlanAc_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.CopiarQtdePlanAc_vop)
					Else
						where = New JoinCondition(ColumnNames.CopiarQtdePlanAc_vop, Parameters.CopiarQtdePlanAc_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property FecharMes_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.FecharMes_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.FecharMes_vop)
					Else
						where = New JoinCondition(ColumnNames.FecharMes_vop, Parameters.FecharMes_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property

			Public ReadOnly Property LiberaPgtoObra_vop() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.LiberaPgtoObra_vop) Then
						where = Me._clause.JoinConditions(ColumnNames.LiberaPgtoObra_vop)
					Else
						where = New JoinCondition(ColumnNames.LiberaPgtoObra_vop, Parameters.LiberaPgtoObra_vop, "", WhereParameter.Operand.Equal, False, Nothing, "VoltaProUAU")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property


		End Class

	End Class


	''' <summary>
	''' Item hides the base indexer and wraps the stored JoinParameter in a new JoinClause on each
	''' call. Cached column conditions of one JoinClause are therefore not shared with the next
	''' lookup. An alias that is not in the list yields Nothing rather than an exception.
	''' </summary>
	<ComVisible(False)>
	Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

		Public Sub New()

		End Sub

		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
						Return new JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property

	End Class

#End Region

#Region "DynamicQuery"
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Created and handed to Query.SetJoins on first access, so the Query and this property share
	''' one list. Later accesses return that list without calling SetJoins again.
	''' </summary>
	Public Shadows ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property


#End Region

#Region "Parameters"
	''' <summary>
	''' Each property calls CriaADODBAParameter on every access, passing the @-prefixed name, the
	''' SQL type and the size. GetInsertCommand and AddJoinCondition derive column names by
	''' stripping the @, so each name here must equal its ColumnNames constant plus that prefix.
	''' </summary>
	<ComVisible(false)>
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@Empresa_vop", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_vop As UAUADODB.Parameter
			Get
				' Size 5 is the only nonzero size in this class. The other columns use fixed-width
				' types (SmallInt, DateTime, TinyInt, Bit) and are passed with size 0.
				Return  UAUADODBUtil.CriaADODBAParameter("@Obra_vop", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Mes_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@Mes_vop", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TransfQtdeServ_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@TransfQtdeServ_vop", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TransfSiVerba_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@TransfSiVerba_vop", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TransfSiQtde_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@TransfSiQtde_vop", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TransfPedido_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@TransfPedido_vop", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property TransfEstoque_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@TransfEstoque_vop", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property CopiarQtdePlanAc_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@CopiarQtdePlanAc_vop", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property FecharMes_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@FecharMes_vop", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property
		Public Shared ReadOnly Property LiberaPgtoObra_vop As UAUADODB.Parameter
			Get
				Return  UAUADODBUtil.CriaADODBAParameter("@LiberaPgtoObra_vop", System.Data.SqlDbType.Bit, 0)
			End Get
		End Property

	End Class
#End Region	

#Region "ColumnNames"

	<ComClass()>
	Public Class VoltaProUAUColumnNames

		Public ReadOnly Property Empresa_vop() As String
			Get
				Return ColumnNames.Empresa_vop
			End Get
		End Property

		Public ReadOnly Property Obra_vop() As String
			Get
				Return ColumnNames.Obra_vop
			End Get
		End Property

		Public ReadOnly Property Mes_vop() As String
			Get
				Return ColumnNames.Mes_vop
			End Get
		End Property

		Public ReadOnly Property TransfQtdeServ_vop() As String
			Get
				Return ColumnNames.TransfQtdeServ_vop
			End Get
		End Property

		Public ReadOnly Property TransfSiVerba_vop() As String
			Get
				Return ColumnNames.TransfSiVerba_vop
			End Get
		End Property

		Public ReadOnly Property TransfSiQtde_vop() As String
			Get
				Return ColumnNames.TransfSiQtde_vop
			End Get
		End Property

		Public ReadOnly Property TransfPedido_vop() As String
			Get
				Return ColumnNames.TransfPedido_vop
			End Get
		End Property

		Public ReadOnly Property TransfEstoque_vop() As String
			Get
				Return ColumnNames.TransfEstoque_vop
			End Get
		End Property

		Public ReadOnly Property CopiarQtdePlanAc_vop() As String
			Get
				Return ColumnNames.CopiarQtdePlanAc_vop
			End Get
		End Property

		Public ReadOnly Property FecharMes_vop() As String
			Get
				Return ColumnNames.FecharMes_vop
			End Get
		End Property

		Public ReadOnly Property LiberaPgtoObra_vop() As String
			Get
				Return ColumnNames.LiberaPgtoObra_vop
			End Get
		End Property

	End Class

	''' <summary>
	''' These constants are the keys for GetField, IsColumnNull, SetColumnNull, the where, aggregate
	''' and join parameters, and GetPrimaryKeyFields. Each equals its parameter name without the @.
	''' </summary>
	<ComVisible(False)>
	Public Class ColumnNames
		Public Const Empresa_vop As String = "Empresa_vop"
		Public Const Obra_vop As String = "Obra_vop"
		Public Const Mes_vop As String = "Mes_vop"
		Public Const TransfQtdeServ_vop As String = "TransfQtdeServ_vop"
		Public Const TransfSiVerba_vop As String = "TransfSiVerba_vop"
		Public Const TransfSiQtde_vop As String = "TransfSiQtde_vop"
		Public Const TransfPedido_vop As String = "TransfPedido_vop"
		Public Const TransfEstoque_vop As String = "TransfEstoque_vop"
		Public Const CopiarQtdePlanAc_vop As String = "CopiarQtdePlanAc_vop"
		Public Const FecharMes_vop As String = "FecharMes_vop"
		Public Const LiberaPgtoObra_vop As String = "LiberaPgtoObra_vop"
	End Class

	Private Class MyFields

		Public Property Empresa_vop As UAUADODB.Field
		Public Property Obra_vop As UAUADODB.Field
		Public Property Mes_vop As UAUADODB.Field
		Public Property TransfQtdeServ_vop As UAUADODB.Field
		Public Property TransfSiVerba_vop As UAUADODB.Field
		Public Property TransfSiQtde_vop As UAUADODB.Field
		Public Property TransfPedido_vop As UAUADODB.Field
		Public Property TransfEstoque_vop As UAUADODB.Field
		Public Property CopiarQtdePlanAc_vop As UAUADODB.Field
		Public Property FecharMes_vop As UAUADODB.Field
		Public Property LiberaPgtoObra_vop As UAUADODB.Field
	End Class
#End Region


#Region "Index Column in Select order Methods"
	''' <summary>
	''' Positions the recordset on the row at the given zero-based index. For example, Index 3
	''' rewinds and then moves forward three times, landing on the fourth row. An index of
	''' RowCount or more moves to the last row. An index of 0 or less leaves it on the first
	''' row.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
		' For example, with RowCount 5 and Index 9 the loop runs j = 0 to 3: four MoveNext calls
		' from the first row, ending on the fifth and last row. With RowCount 0 the bound is -2,
		' so only Rewind runs.
		if Index >= MyBase.RowCount Then
			MyBase.Rewind()
			Dim j As Integer = 0
			For j = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Return
		End If

		If Index <=0 Then
			MyBase.Rewind()
			Return
		End If

		MyBase.Rewind()
		Dim i As Integer = 0
		' Reached only when Index is between 1 and RowCount - 1, so the loop never moves past the
		' last row.
		For i = 0 To Index - 1
			MyBase.MoveNext()
		Next
	End Sub
#End Region

#Region "Convenience validation/save methods"

	''' <summary>
	''' Only the not-null check runs. The bare Throw rethrows the original exception with its stack
	''' trace, so callers see ExceptionValoresInvalidos unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objVoltaProUAUInfo As VoltaProUAUInfo)
		Try 
			ValidaDadosNotNull(objVoltaProUAUInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Empresa_vop As Short, ByVal Mes_vop As DateTime, ByVal Obra_vop As String)

	End Sub

	Private Sub ValidaDadosNotNull(ByVal objVoltaProUAUInfo As VoltaProUAUInfo)
		' Every failing column is collected before a single throw, so one exception names all
		' problems. For example, "Obra_vop,Mes_vop," keeps its trailing comma when both are
		' missing.
		Dim ValoresInvalidos As String = ""

		Try

			' Only Nothing is rejected here; an empty Obra_vop string passes this check.
			If objVoltaProUAUInfo.Obra_vop Is Nothing Then
				ValoresInvalidos += "Obra_vop,"
			End If				

			' #12:00:00 AM# with no date part is the default DateTime, 1 January 0001 at midnight,
			' so an Info whose Mes_vop was never set is rejected. Empresa_vop and the remaining
			' columns are value types and are not checked.
			If objVoltaProUAUInfo.Mes_vop = #12:00:00 AM# Then
				ValoresInvalidos += "Mes_vop,"
			End If				


			If ValoresInvalidos <> "" Then
				Throw new  ExceptionValoresInvalidos("", ValoresInvalidos)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub AddNew(ByVal objVoltaProUAUInfo As VoltaProUAUInfo)
		Try
			ValidaDados(objVoltaProUAUInfo)
			' With rows loaded, the record is first looked up by its key. A miss, seen as EOF,
			' appends a new row. A hit leaves the found row current, so the assignments below
			' overwrite it. With no rows there is nothing to search, and a row is appended
			' directly.
			If (MyBase.RowCount <> 0)
				MyBase.FindByPrimaryKey(objVoltaProUAUInfo)

				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If 
			Else
				MyBase.AddNew()
			End If

			' All eleven columns, the key columns included, are copied through the typed setters
			' into whichever row is now current.
			Me.Empresa_vop = objVoltaProUAUInfo.Empresa_vop
			Me.Obra_vop = objVoltaProUAUInfo.Obra_vop
			Me.Mes_vop = objVoltaProUAUInfo.Mes_vop
			Me.TransfQtdeServ_vop = objVoltaProUAUInfo.TransfQtdeServ_vop
			Me.TransfSiVerba_vop = objVoltaProUAUInfo.TransfSiVerba_vop
			Me.TransfSiQtde_vop = objVoltaProUAUInfo.TransfSiQtde_vop
			Me.TransfPedido_vop = objVoltaProUAUInfo.TransfPedido_vop
			Me.TransfEstoque_vop = objVoltaProUAUInfo.TransfEstoque_vop
			Me.CopiarQtdePlanAc_vop = objVoltaProUAUInfo.CopiarQtdePlanAc_vop
			Me.FecharMes_vop = objVoltaProUAUInfo.FecharMes_vop
			Me.LiberaPgtoObra_vop = objVoltaProUAUInfo.LiberaPgtoObra_vop

		Catch ex As Exception
			Throw
		End Try

	End Sub

	Public Sub Insert(ByVal objVoltaProUAUInfo As VoltaProUAUInfo)
		Try
			' Validation runs before the base Insert, so an Info missing Obra_vop or Mes_vop never
			' reaches it.
			ValidaDados(objVoltaProUAUInfo)

			MyBase.Insert(objVoltaProUAUInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objVoltaProUAUInfo As VoltaProUAUInfo)
		Try
			' Same rule as Insert: the base Alter is reached only after the not-null check passes.
			ValidaDados(objVoltaProUAUInfo)

			MyBase.Alter(objVoltaProUAUInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal Empresa_vop As Short, ByVal Mes_vop As DateTime, ByVal Obra_vop As String)
		Try	

			ValidaDELETE(Empresa_vop, Mes_vop, Obra_vop)

			' Builds an Info holding only the three key values, with the other columns left at
			' their defaults. The Info overload below then does the table delete and the recordset
			' cleanup.
			Dim objVoltaProUAUInfo As VoltaProUAUInfo = new VoltaProUAUInfo()
			objVoltaProUAUInfo.Empresa_vop = Empresa_vop
			objVoltaProUAUInfo.Obra_vop = Obra_vop
			objVoltaProUAUInfo.Mes_vop = Mes_vop

			Me.Delete(objVoltaProUAUInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal objVoltaProUAUInfo as VoltaProUAUInfo)
		Dim objVoltaProUAU as VoltaProUAU = New VoltaProUAU()
		Try
			ValidaDELETE(objVoltaProUAUInfo.Empresa_vop, objVoltaProUAUInfo.Mes_vop, objVoltaProUAUInfo.Obra_vop)
			' After the base delete, the matching row is also removed from the loaded recordset
			' when rows are present, so the in-memory rows stay in line with the table.
			MyBase.Delete(objVoltaProUAUInfo)
			if (MyBase.RowCount <> 0)

				' ArmazenarPosicaoEFiltro here and RestaurarPosicaoFiltro below bracket the
				' search, since FindByPrimaryKey moves the current row.
				MyBase.ArmazenarPosicaoEFiltro()

				Dim objVoltaProUAUInfoTemp as VoltaProUAUInfo = New VoltaProUAUInfo()
				objVoltaProUAUInfoTemp.Empresa_vop = objVoltaProUAUInfo.Empresa_vop
				objVoltaProUAUInfoTemp.Obra_vop = objVoltaProUAUInfo.Obra_vop
				objVoltaProUAUInfoTemp.Mes_vop = objVoltaProUAUInfo.Mes_vop

				MyBase.FindByPrimaryKey(objVoltaProUAUInfoTemp)

				If Not Me.DefaultView.EOF Then
					' Deletes only the current row and accepts that change immediately through
					' AcceptChanges with adAffectCurrent, leaving other rows' pending edits alone.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If

				MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As VoltaProUAUInfo
		' Copies the current row into a new VoltaProUAUInfo without moving the cursor, so Item or
		' a load must have chosen the row first.
		Dim ObjVoltaProUAU As VoltaProUAUInfo = new VoltaProUAUInfo()
		' A recordset with no current row is at EOF or BOF. In that case the object is
		' returned with its default values and no column is read.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then 
			ObjVoltaProUAU.Empresa_vop = Me.Empresa_vop
			ObjVoltaProUAU.Obra_vop = Me.Obra_vop
			ObjVoltaProUAU.Mes_vop = Me.Mes_vop
			ObjVoltaProUAU.TransfQtdeServ_vop = Me.TransfQtdeServ_vop
			ObjVoltaProUAU.TransfSiVerba_vop = Me.TransfSiVerba_vop
			ObjVoltaProUAU.TransfSiQtde_vop = Me.TransfSiQtde_vop
			ObjVoltaProUAU.TransfPedido_vop = Me.TransfPedido_vop
			ObjVoltaProUAU.TransfEstoque_vop = Me.TransfEstoque_vop
			ObjVoltaProUAU.CopiarQtdePlanAc_vop = Me.CopiarQtdePlanAc_vop
			ObjVoltaProUAU.FecharMes_vop = Me.FecharMes_vop
			ObjVoltaProUAU.LiberaPgtoObra_vop = Me.LiberaPgtoObra_vop

		End If
		Return ObjVoltaProUAU

	End Function

#End Region

End Class
