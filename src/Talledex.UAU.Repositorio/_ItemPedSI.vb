' Maps the ItemPedSI table onto an ADO-recordset entity. Typed and string properties read and
' write the current row's columns, while AddNew, Insert, Alter and Delete take an ItemPedSIInfo,
' validate it and pass it to the SqlClientEntity base. SQL text for loading, inserting, updating
' and deleting is built from QuerySource and the per-column Parameters factory, with Num_PedSi as
' the only key. Where, Aggregate and Joins are created lazily and register their conditions in the
' base Query object they share with the entity. Each per-column condition stays cached until the
' matching reset or clear call. ColumnNames, ItemPedSIColumnNames and Parameters hold the column
' spellings and parameter definitions that every builder reuses.
Imports System
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Data.SqlTypes
Imports System.Data.SqlClient
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Text

Imports UAUADODB

Imports Talledex.UAU.DAL


''' <summary>
''' Declared MustInherit, so only subclasses are instantiated. Column values live in the base
''' recordset and are reached through GetField, IsColumnNull and SetColumnNull with a name from
''' ColumnNames.
''' </summary>
Public MustInherit Class _ItemPedSI
	Inherits SqlClientEntity

	Public Sub New() 
		' QuerySource is set before any other member can run. LoadAll, LoadByPrimaryKey, the
		' insert, update and delete builders and every where registration read it, so this one
		' assignment names the table for all of them.
		Me.QuerySource = "ItemPedSI"
	End Sub

	''' <summary>
	''' Only passes through to the base. The AddNew overload that takes an ItemPedSIInfo calls
	''' MyBase.AddNew directly rather than this override.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()		
	End Sub
	
	Public Function LoadAll() As Boolean

		' No values are bound, so a Nothing list is passed and the plain-text statement selects
		' every column of every row.
		Dim listaParametros As ListDictionary = Nothing
		
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads the rows whose Num_PedSi equals the argument and returns the Boolean from LoadFromSql;
	''' which row is current afterwards is left to the base load.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_PedSi As Integer) As Boolean

		Dim paramters As ListDictionary = New ListDictionary()
		Dim WhereParameterColumns As String = ""
		
		' The dictionary is keyed by the parameter definition and holds the value to bind.
		' Num_PedSi is the only entry because it is the single key column.
		paramters.Add(_ItemPedSI.Parameters.Num_PedSi, Num_PedSi)

		' The declaration text built from the dictionary goes in front of the SELECT, in the same
		' prefix-then-statement order that GetDeleteCommand uses.
		WhereParameterColumns = UAUADODBUtil.CriaDeclaracaoParametros(paramters)

		' For key 7 the text is the declaration prefix, then SELECT * FROM [ItemPedSI] WHERE, then
		' the base class's key condition. The value 7 travels in paramters, not in the string.
		Dim strSQL As String = WhereParameterColumns +"SELECT * FROM [" +Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(strSQL, paramters, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created on the first call to ColumnNamesCOM and reused afterwards, so repeated calls on one
	''' entity return the same instance.
	''' </summary>
	Private _columnNamesCOM As ItemPedSIColumnNames

	Public Function ColumnNamesCOM() As ItemPedSIColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New ItemPedSIColumnNames()
		End If
		Return _columnNamesCOM
	End Function

	''' <summary>
	''' Exposes the same names as ColumnNames, but as read-only properties on a COM class, because
	''' ColumnNames is marked ComVisible(False). The two lists are separate code and must be kept in
	''' step by hand.
	''' </summary>
	<ComClass()> _
	Public Class ItemPedSIColumnNames
		Public ReadOnly Property Empresa_pedsi() As String
			Get
				Return "Empresa_pedsi"
			End Get
		End Property
		Public ReadOnly Property Obra_pedsi() As String
			Get
				Return "Obra_pedsi"
			End Get
		End Property
		Public ReadOnly Property Insumo_pedsi() As String
			Get
				Return "Insumo_pedsi"
			End Get
		End Property
		Public ReadOnly Property Contrato_pedsi() As String
			Get
				Return "Contrato_pedsi"
			End Get
		End Property
		Public ReadOnly Property Produto_pedsi() As String
			Get
				Return "Produto_pedsi"
			End Get
		End Property
		Public ReadOnly Property Servico_pedsi() As String
			Get
				Return "Servico_pedsi"
			End Get
		End Property
		Public ReadOnly Property Item_pedsi() As String
			Get
				Return "Item_pedsi"
			End Get
		End Property
		Public ReadOnly Property PlMes_pedsi() As String
			Get
				Return "PlMes_pedsi"
			End Get
		End Property
		Public ReadOnly Property InsVinc_pedsi() As String
			Get
				Return "InsVinc_pedsi"
			End Get
		End Property
		Public ReadOnly Property NumPedido_pedsi() As String
			Get
				Return "NumPedido_pedsi"
			End Get
		End Property
		Public ReadOnly Property ItemPed_pedsi() As String
			Get
				Return "ItemPed_pedsi"
			End Get
		End Property
		Public ReadOnly Property Qtde_pedsi() As String
			Get
				Return "Qtde_pedsi"
			End Get
		End Property
		Public ReadOnly Property Num_PedSi() As String
			Get
				Return "Num_PedSi"
			End Get
		End Property
		Public ReadOnly Property ItemContrato_PedSi() As String
			Get
				Return "ItemContrato_PedSi"
			End Get
		End Property
	End Class
	
	''' <summary>
	''' Constants used by the typed properties, the s_ properties and the where, aggregate and join
	''' builders. Each string is the key passed to GetField, IsColumnNull and SetColumnNull, so a
	''' spelling change here changes which column all of them touch.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
	 Public Const Empresa_pedsi As String = "Empresa_pedsi"
	 Public Const Obra_pedsi As String = "Obra_pedsi"
	 Public Const Insumo_pedsi As String = "Insumo_pedsi"
	 Public Const Contrato_pedsi As String = "Contrato_pedsi"
	 Public Const Produto_pedsi As String = "Produto_pedsi"
	 Public Const Servico_pedsi As String = "Servico_pedsi"
	 Public Const Item_pedsi As String = "Item_pedsi"
	 Public Const PlMes_pedsi As String = "PlMes_pedsi"
	 Public Const InsVinc_pedsi As String = "InsVinc_pedsi"
	 Public Const NumPedido_pedsi As String = "NumPedido_pedsi"
	 Public Const ItemPed_pedsi As String = "ItemPed_pedsi"
	 Public Const Qtde_pedsi As String = "Qtde_pedsi"
	 Public Const Num_PedSi As String = "Num_PedSi"
	 Public Const ItemContrato_PedSi As String = "ItemContrato_PedSi"
	End Class

	''' <summary>
	''' Each property calls CriaADODBAParameter on every access and returns its result; none is
	''' stored in a field. Names carry an @ prefix that GetInsertCommand and AddJoinCondition strip
	''' to recover the column name. Size is 0 for fixed-width types and the column length for
	''' VarChar, for example 5 for Obra_pedsi and 50 for Item_pedsi.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters
	
		Public Shared ReadOnly Property Empresa_pedsi As UAUADODB.Parameter
			Get 
				' The same factory call is used for where, aggregate and join conditions and for
				' the insert, update and delete commands, so a type or size change here reaches
				' all of them.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_pedsi", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Obra_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_pedsi", SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property Insumo_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@Insumo_pedsi", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property Contrato_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@Contrato_pedsi", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Produto_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@Produto_pedsi", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Servico_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@Servico_pedsi", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property Item_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@Item_pedsi", SqlDbType.VarChar, 50)
			End Get
		End Property
		Public Shared ReadOnly Property PlMes_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@PlMes_pedsi", SqlDbType.DateTime, 0)
			End Get
		End Property
		Public Shared ReadOnly Property InsVinc_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@InsVinc_pedsi", SqlDbType.VarChar, 10)
			End Get
		End Property
		Public Shared ReadOnly Property NumPedido_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_pedsi", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ItemPed_pedsi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_pedsi", SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property Qtde_pedsi As UAUADODB.Parameter
			Get 
				' Unlike its siblings, this passes an ADO DataTypeEnum rather than a SqlDbType,
				' plus two trailing numbers, 18 and 6, so it goes through a different
				' CriaADODBAParameter overload.
				Return UAUADODBUtil.CriaADODBAParameter("@Qtde_pedsi", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property
		Public Shared ReadOnly Property Num_PedSi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@Num_PedSi", SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ItemContrato_PedSi As UAUADODB.Parameter
			Get 
				Return UAUADODBUtil.CriaADODBAParameter("@ItemContrato_PedSi", SqlDbType.SmallInt, 0)
			End Get
		End Property
	End Class	
	
	''' <summary>
	''' One ADODB field slot per column. Each slot is handed to GetField together with the column
	''' name every time the matching typed property is read or written.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_pedsi As UAUADODB.Field
		Public Property Obra_pedsi As UAUADODB.Field
		Public Property Insumo_pedsi As UAUADODB.Field
		Public Property Contrato_pedsi As UAUADODB.Field
		Public Property Produto_pedsi As UAUADODB.Field
		Public Property Servico_pedsi As UAUADODB.Field
		Public Property Item_pedsi As UAUADODB.Field
		Public Property PlMes_pedsi As UAUADODB.Field
		Public Property InsVinc_pedsi As UAUADODB.Field
		Public Property NumPedido_pedsi As UAUADODB.Field
		Public Property ItemPed_pedsi As UAUADODB.Field
		Public Property Qtde_pedsi As UAUADODB.Field
		Public Property Num_PedSi As UAUADODB.Field
		Public Property ItemContrato_PedSi As UAUADODB.Field
	End Class
	
	''' <summary>
	''' A per-instance holder, so each entity has its own slots.
	''' </summary>
	Private fields As New _ItemPedSI.MyFields()
	
	''' <summary>
	''' The typed properties read and write only the current row. Which row that is depends on the
	''' last load, Item, FindByPrimaryKey or AddNew. NULL handling is left to the base GetX and SetX
	''' calls; to store NULL, use the s_ properties or SetColumnNull.
	''' </summary>
	Public Overridable Property Empresa_pedsi As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.Empresa_pedsi, ColumnNames.Empresa_pedsi))
		End Get
		Set(ByVal Value As Short)
			' The setter changes the row in the recordset only. The change reaches the database
			' through the insert or update commands built further down.
			MyBase.SetShort(Me.GetField(fields.Empresa_pedsi, ColumnNames.Empresa_pedsi), Value)
		End Set
	End Property
	Public Overridable Property Obra_pedsi As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Obra_pedsi, ColumnNames.Obra_pedsi))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Obra_pedsi, ColumnNames.Obra_pedsi), Value)
		End Set
	End Property
	Public Overridable Property Insumo_pedsi As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Insumo_pedsi, ColumnNames.Insumo_pedsi))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Insumo_pedsi, ColumnNames.Insumo_pedsi), Value)
		End Set
	End Property
	Public Overridable Property Contrato_pedsi As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Contrato_pedsi, ColumnNames.Contrato_pedsi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.Contrato_pedsi, ColumnNames.Contrato_pedsi), Value)
		End Set
	End Property
	Public Overridable Property Produto_pedsi As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Produto_pedsi, ColumnNames.Produto_pedsi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.Produto_pedsi, ColumnNames.Produto_pedsi), Value)
		End Set
	End Property
	Public Overridable Property Servico_pedsi As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Servico_pedsi, ColumnNames.Servico_pedsi))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Servico_pedsi, ColumnNames.Servico_pedsi), Value)
		End Set
	End Property
	Public Overridable Property Item_pedsi As String
		Get
			Return MyBase.GetString(Me.GetField(fields.Item_pedsi, ColumnNames.Item_pedsi))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.Item_pedsi, ColumnNames.Item_pedsi), Value)
		End Set
	End Property
	Public Overridable Property PlMes_pedsi As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(fields.PlMes_pedsi, ColumnNames.PlMes_pedsi))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(fields.PlMes_pedsi, ColumnNames.PlMes_pedsi), Value)
		End Set
	End Property
	Public Overridable Property InsVinc_pedsi As String
		Get
			Return MyBase.GetString(Me.GetField(fields.InsVinc_pedsi, ColumnNames.InsVinc_pedsi))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(fields.InsVinc_pedsi, ColumnNames.InsVinc_pedsi), Value)
		End Set
	End Property
	Public Overridable Property NumPedido_pedsi As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.NumPedido_pedsi, ColumnNames.NumPedido_pedsi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.NumPedido_pedsi, ColumnNames.NumPedido_pedsi), Value)
		End Set
	End Property
	Public Overridable Property ItemPed_pedsi As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.ItemPed_pedsi, ColumnNames.ItemPed_pedsi))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(Me.GetField(fields.ItemPed_pedsi, ColumnNames.ItemPed_pedsi), Value)
		End Set
	End Property
	''' <summary>
	''' The quantity is exposed as Double on this property, and the string form below goes through
	''' GetDoubleAsString and SetDoubleAsString.
	''' </summary>
	Public Overridable Property Qtde_pedsi As Double
		Get
			Return MyBase.GetDouble(Me.GetField(fields.Qtde_pedsi, ColumnNames.Qtde_pedsi))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(fields.Qtde_pedsi, ColumnNames.Qtde_pedsi), Value)
		End Set
	End Property
	Public Overridable Property Num_PedSi As Integer
		Get
			Return MyBase.GetInteger(Me.GetField(fields.Num_PedSi, ColumnNames.Num_PedSi))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(Me.GetField(fields.Num_PedSi, ColumnNames.Num_PedSi), Value)
		End Set
	End Property
	Public Overridable Property ItemContrato_PedSi As Short
		Get
			Return MyBase.GetShort(Me.GetField(fields.ItemContrato_PedSi, ColumnNames.ItemContrato_PedSi))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(Me.GetField(fields.ItemContrato_PedSi, ColumnNames.ItemContrato_PedSi), Value)
		End Set
	End Property

	''' <summary>
	''' Reading a NULL column returns String.Empty without calling GetField, and assigning an empty
	''' string stores NULL. Any other text is converted by the base SetXAsString helper and then
	''' written through the typed property, so an override of the typed property also sees string
	''' writes.
	''' </summary>
	Public Overridable Property s_Empresa_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_pedsi, ColumnNames.Empresa_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also stores NULL.
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_pedsi)
			Else
				' For example, assigning "3" converts to Short 3 and then sets Empresa_pedsi. The
				' conversion finishes before the assignment, so the column changes only after the
				' helper returns.
				Me.Empresa_pedsi = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Obra_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_pedsi) Then
				Return String.Empty
			Else
				' For string columns both directions still go through the base AsString helpers,
				' so any trimming or formatting they apply is kept consistent with the numeric
				' columns.
				Return MyBase.GetStringAsString(Me.GetField(fields.Obra_pedsi, ColumnNames.Obra_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Obra_pedsi)
			Else
				Me.Obra_pedsi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Insumo_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Insumo_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.Insumo_pedsi, ColumnNames.Insumo_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Insumo_pedsi)
			Else
				Me.Insumo_pedsi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Contrato_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.Contrato_pedsi, ColumnNames.Contrato_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_pedsi)
			Else
				Me.Contrato_pedsi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Produto_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Produto_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.Produto_pedsi, ColumnNames.Produto_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Produto_pedsi)
			Else
				Me.Produto_pedsi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Servico_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Servico_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.Servico_pedsi, ColumnNames.Servico_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Servico_pedsi)
			Else
				Me.Servico_pedsi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Item_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Item_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.Item_pedsi, ColumnNames.Item_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Item_pedsi)
			Else
				Me.Item_pedsi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_PlMes_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.PlMes_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(fields.PlMes_pedsi, ColumnNames.PlMes_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.PlMes_pedsi)
			Else
				' Date text is parsed by SetDateTimeAsString and formatted by GetDateTimeAsString,
				' so both the accepted and the produced formats are decided there.
				Me.PlMes_pedsi = MyBase.SetDateTimeAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_InsVinc_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.InsVinc_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(fields.InsVinc_pedsi, ColumnNames.InsVinc_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.InsVinc_pedsi)
			Else
				Me.InsVinc_pedsi = MyBase.SetStringAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumPedido_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.NumPedido_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.NumPedido_pedsi, ColumnNames.NumPedido_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.NumPedido_pedsi)
			Else
				Me.NumPedido_pedsi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ItemPed_pedsi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ItemPed_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(fields.ItemPed_pedsi, ColumnNames.ItemPed_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ItemPed_pedsi)
			Else
				Me.ItemPed_pedsi = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Qtde_pedsi As String
		Get
			' With Qtde_pedsi NULL, this reads as an empty string, whereas the typed Qtde_pedsi
			' property goes straight to GetDouble with no NULL check.
			If MyBase.IsColumnNull(ColumnNames.Qtde_pedsi) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.GetField(fields.Qtde_pedsi, ColumnNames.Qtde_pedsi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Qtde_pedsi)
			Else
				Me.Qtde_pedsi = MyBase.SetDoubleAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_Num_PedSi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Num_PedSi) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(fields.Num_PedSi, ColumnNames.Num_PedSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.Num_PedSi)
			Else
				Me.Num_PedSi = MyBase.SetIntegerAsString(value)
			End If
		End Set
	End Property
	Public Overridable Property s_ItemContrato_PedSi As String
		Get
			If MyBase.IsColumnNull(ColumnNames.ItemContrato_PedSi) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(fields.ItemContrato_PedSi, ColumnNames.ItemContrato_PedSi))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = value Then
				MyBase.SetColumnNull(ColumnNames.ItemContrato_PedSi)
			Else
				Me.ItemContrato_PedSi = MyBase.SetShortAsString(value)
			End If
		End Set
	End Property


	''' <summary>
	''' Built on the first access of Where and kept for the entity's lifetime. Its cached per-column
	''' conditions survive until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property
	
	''' <summary>
	''' Built on the first access of Aggregate and kept for the entity's lifetime. Its cached
	''' per-column aggregates survive until AggregateClauseReset.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property


	''' <summary>
	''' Offers two access paths per column. The property on this class returns one cached condition,
	''' while TearOff.X creates and registers a new one on every access. TearOff is therefore the
	''' way to put several conditions on the same column into one query.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
  		End Sub
		
		''' <summary>
		''' The tear-off is created once per clause and holds a back reference to it. Through that
		''' reference it reaches the private _entity field, which a nested class may read.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Every property here has a side effect: reading it registers a new condition with the
		''' entity's Query, even if the returned object is discarded.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Empresa_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_pedsi, Parameters.Empresa_pedsi)
					' Each access builds a new WhereParameter and registers it under QuerySource,
					' so reading this property twice registers two conditions on Empresa_pedsi.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_pedsi, Parameters.Obra_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Insumo_pedsi, Parameters.Insumo_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_pedsi, Parameters.Contrato_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Produto_pedsi, Parameters.Produto_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Servico_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Servico_pedsi, Parameters.Servico_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_pedsi, Parameters.Item_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PlMes_pedsi, Parameters.PlMes_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsVinc_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.InsVinc_pedsi, Parameters.InsVinc_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedido_pedsi, Parameters.NumPedido_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemPed_pedsi, Parameters.ItemPed_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_pedsi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_pedsi, Parameters.Qtde_pedsi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_PedSi() As WhereParameter
				Get
					' Num_PedSi conditions follow the same rule: one new registration per read,
					' independent of the key condition that LoadByPrimaryKey builds.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_PedSi, Parameters.Num_PedSi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemContrato_PedSi() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemContrato_PedSi, Parameters.ItemContrato_PedSi)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
		
		''' <summary>
		''' The first read registers a condition through TearOff, and later reads return the same
		''' object without registering again. Setting its value twice therefore changes one
		''' condition rather than adding a second.
		''' </summary>
		Public ReadOnly Property Empresa_pedsi() As WhereParameter 
			Get
				If _Empresa_pedsi_W Is Nothing Then
					_Empresa_pedsi_W = TearOff.Empresa_pedsi
				End If
				Return _Empresa_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Obra_pedsi() As WhereParameter 
			Get
				If _Obra_pedsi_W Is Nothing Then
					_Obra_pedsi_W = TearOff.Obra_pedsi
				End If
				Return _Obra_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Insumo_pedsi() As WhereParameter 
			Get
				If _Insumo_pedsi_W Is Nothing Then
					_Insumo_pedsi_W = TearOff.Insumo_pedsi
				End If
				Return _Insumo_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Contrato_pedsi() As WhereParameter 
			Get
				If _Contrato_pedsi_W Is Nothing Then
					_Contrato_pedsi_W = TearOff.Contrato_pedsi
				End If
				Return _Contrato_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Produto_pedsi() As WhereParameter 
			Get
				If _Produto_pedsi_W Is Nothing Then
					_Produto_pedsi_W = TearOff.Produto_pedsi
				End If
				Return _Produto_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Servico_pedsi() As WhereParameter 
			Get
				If _Servico_pedsi_W Is Nothing Then
					_Servico_pedsi_W = TearOff.Servico_pedsi
				End If
				Return _Servico_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Item_pedsi() As WhereParameter 
			Get
				If _Item_pedsi_W Is Nothing Then
					_Item_pedsi_W = TearOff.Item_pedsi
				End If
				Return _Item_pedsi_W
			End Get
		End Property

		Public ReadOnly Property PlMes_pedsi() As WhereParameter 
			Get
				If _PlMes_pedsi_W Is Nothing Then
					_PlMes_pedsi_W = TearOff.PlMes_pedsi
				End If
				Return _PlMes_pedsi_W
			End Get
		End Property

		Public ReadOnly Property InsVinc_pedsi() As WhereParameter 
			Get
				If _InsVinc_pedsi_W Is Nothing Then
					_InsVinc_pedsi_W = TearOff.InsVinc_pedsi
				End If
				Return _InsVinc_pedsi_W
			End Get
		End Property

		Public ReadOnly Property NumPedido_pedsi() As WhereParameter 
			Get
				If _NumPedido_pedsi_W Is Nothing Then
					_NumPedido_pedsi_W = TearOff.NumPedido_pedsi
				End If
				Return _NumPedido_pedsi_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_pedsi() As WhereParameter 
			Get
				If _ItemPed_pedsi_W Is Nothing Then
					_ItemPed_pedsi_W = TearOff.ItemPed_pedsi
				End If
				Return _ItemPed_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Qtde_pedsi() As WhereParameter 
			Get
				If _Qtde_pedsi_W Is Nothing Then
					_Qtde_pedsi_W = TearOff.Qtde_pedsi
				End If
				Return _Qtde_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Num_PedSi() As WhereParameter 
			Get
				If _Num_PedSi_W Is Nothing Then
					_Num_PedSi_W = TearOff.Num_PedSi
				End If
				Return _Num_PedSi_W
			End Get
		End Property

		Public ReadOnly Property ItemContrato_PedSi() As WhereParameter 
			Get
				If _ItemContrato_PedSi_W Is Nothing Then
					_ItemContrato_PedSi_W = TearOff.ItemContrato_PedSi
				End If
				Return _ItemContrato_PedSi_W
			End Get
		End Property

		''' <summary>
		''' Caches for the per-column properties above. Nothing means no condition for that column
		''' has been registered through these properties since the last reset.
		''' </summary>
		Private _Empresa_pedsi_W As WhereParameter = Nothing
		Private _Obra_pedsi_W As WhereParameter = Nothing
		Private _Insumo_pedsi_W As WhereParameter = Nothing
		Private _Contrato_pedsi_W As WhereParameter = Nothing
		Private _Produto_pedsi_W As WhereParameter = Nothing
		Private _Servico_pedsi_W As WhereParameter = Nothing
		Private _Item_pedsi_W As WhereParameter = Nothing
		Private _PlMes_pedsi_W As WhereParameter = Nothing
		Private _InsVinc_pedsi_W As WhereParameter = Nothing
		Private _NumPedido_pedsi_W As WhereParameter = Nothing
		Private _ItemPed_pedsi_W As WhereParameter = Nothing
		Private _Qtde_pedsi_W As WhereParameter = Nothing
		Private _Num_PedSi_W As WhereParameter = Nothing
		Private _ItemContrato_PedSi_W As WhereParameter = Nothing
		
		''' <summary>
		''' Both steps are needed. Clearing only the caches leaves the old conditions in Query, and
		''' flushing only Query leaves the properties returning objects that Query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_pedsi_W = Nothing
		_Obra_pedsi_W = Nothing
		_Insumo_pedsi_W = Nothing
		_Contrato_pedsi_W = Nothing
		_Produto_pedsi_W = Nothing
		_Servico_pedsi_W = Nothing
		_Item_pedsi_W = Nothing
		_PlMes_pedsi_W = Nothing
		_InsVinc_pedsi_W = Nothing
		_NumPedido_pedsi_W = Nothing
		_ItemPed_pedsi_W = Nothing
		_Qtde_pedsi_W = Nothing
		_Num_PedSi_W = Nothing
		_ItemContrato_PedSi_W = Nothing
				Me._entity.Query.FlushWhereParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class

	''' <summary>
	''' Mirrors WhereClause for aggregates. TearOff adds a new AggregateParameter on every access,
	''' the per-column properties cache one each, and AggregateClauseReset clears both the caches
	''' and Query's aggregate list.
	''' </summary>
	<ComVisible(False)> _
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

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_pedsi, Parameters.Empresa_pedsi)
					' Unlike the where builder, no table name is passed; the aggregate is
					' registered with only its column and parameter definition.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_pedsi, Parameters.Obra_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Insumo_pedsi, Parameters.Insumo_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_pedsi, Parameters.Contrato_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Produto_pedsi, Parameters.Produto_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Servico_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Servico_pedsi, Parameters.Servico_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Item_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_pedsi, Parameters.Item_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PlMes_pedsi, Parameters.PlMes_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property InsVinc_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsVinc_pedsi, Parameters.InsVinc_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedido_pedsi, Parameters.NumPedido_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemPed_pedsi, Parameters.ItemPed_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_pedsi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_pedsi, Parameters.Qtde_pedsi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Num_PedSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_PedSi, Parameters.Num_PedSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ItemContrato_PedSi() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemContrato_PedSi, Parameters.ItemContrato_PedSi)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
		
		''' <summary>
		''' Caches the first registration; as with WhereClause, repeated reads add nothing to Query.
		''' </summary>
		Public ReadOnly Property Empresa_pedsi() As AggregateParameter 
			Get
				If _Empresa_pedsi_W Is Nothing Then
					_Empresa_pedsi_W = TearOff.Empresa_pedsi
				End If
				Return _Empresa_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Obra_pedsi() As AggregateParameter 
			Get
				If _Obra_pedsi_W Is Nothing Then
					_Obra_pedsi_W = TearOff.Obra_pedsi
				End If
				Return _Obra_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Insumo_pedsi() As AggregateParameter 
			Get
				If _Insumo_pedsi_W Is Nothing Then
					_Insumo_pedsi_W = TearOff.Insumo_pedsi
				End If
				Return _Insumo_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Contrato_pedsi() As AggregateParameter 
			Get
				If _Contrato_pedsi_W Is Nothing Then
					_Contrato_pedsi_W = TearOff.Contrato_pedsi
				End If
				Return _Contrato_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Produto_pedsi() As AggregateParameter 
			Get
				If _Produto_pedsi_W Is Nothing Then
					_Produto_pedsi_W = TearOff.Produto_pedsi
				End If
				Return _Produto_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Servico_pedsi() As AggregateParameter 
			Get
				If _Servico_pedsi_W Is Nothing Then
					_Servico_pedsi_W = TearOff.Servico_pedsi
				End If
				Return _Servico_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Item_pedsi() As AggregateParameter 
			Get
				If _Item_pedsi_W Is Nothing Then
					_Item_pedsi_W = TearOff.Item_pedsi
				End If
				Return _Item_pedsi_W
			End Get
		End Property

		Public ReadOnly Property PlMes_pedsi() As AggregateParameter 
			Get
				If _PlMes_pedsi_W Is Nothing Then
					_PlMes_pedsi_W = TearOff.PlMes_pedsi
				End If
				Return _PlMes_pedsi_W
			End Get
		End Property

		Public ReadOnly Property InsVinc_pedsi() As AggregateParameter 
			Get
				If _InsVinc_pedsi_W Is Nothing Then
					_InsVinc_pedsi_W = TearOff.InsVinc_pedsi
				End If
				Return _InsVinc_pedsi_W
			End Get
		End Property

		Public ReadOnly Property NumPedido_pedsi() As AggregateParameter 
			Get
				If _NumPedido_pedsi_W Is Nothing Then
					_NumPedido_pedsi_W = TearOff.NumPedido_pedsi
				End If
				Return _NumPedido_pedsi_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_pedsi() As AggregateParameter 
			Get
				If _ItemPed_pedsi_W Is Nothing Then
					_ItemPed_pedsi_W = TearOff.ItemPed_pedsi
				End If
				Return _ItemPed_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Qtde_pedsi() As AggregateParameter 
			Get
				If _Qtde_pedsi_W Is Nothing Then
					_Qtde_pedsi_W = TearOff.Qtde_pedsi
				End If
				Return _Qtde_pedsi_W
			End Get
		End Property

		Public ReadOnly Property Num_PedSi() As AggregateParameter 
			Get
				If _Num_PedSi_W Is Nothing Then
					_Num_PedSi_W = TearOff.Num_PedSi
				End If
				Return _Num_PedSi_W
			End Get
		End Property

		Public ReadOnly Property ItemContrato_PedSi() As AggregateParameter 
			Get
				If _ItemContrato_PedSi_W Is Nothing Then
					_ItemContrato_PedSi_W = TearOff.ItemContrato_PedSi
				End If
				Return _ItemContrato_PedSi_W
			End Get
		End Property

		Private _Empresa_pedsi_W As AggregateParameter = Nothing
		Private _Obra_pedsi_W As AggregateParameter = Nothing
		Private _Insumo_pedsi_W As AggregateParameter = Nothing
		Private _Contrato_pedsi_W As AggregateParameter = Nothing
		Private _Produto_pedsi_W As AggregateParameter = Nothing
		Private _Servico_pedsi_W As AggregateParameter = Nothing
		Private _Item_pedsi_W As AggregateParameter = Nothing
		Private _PlMes_pedsi_W As AggregateParameter = Nothing
		Private _InsVinc_pedsi_W As AggregateParameter = Nothing
		Private _NumPedido_pedsi_W As AggregateParameter = Nothing
		Private _ItemPed_pedsi_W As AggregateParameter = Nothing
		Private _Qtde_pedsi_W As AggregateParameter = Nothing
		Private _Num_PedSi_W As AggregateParameter = Nothing
		Private _ItemContrato_PedSi_W As AggregateParameter = Nothing
		
		''' <summary>
		''' Clears the caches and flushes Query together, for the same reason as WhereClauseReset.
		''' After this, the next property read registers a fresh aggregate.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_pedsi_W = Nothing
		_Obra_pedsi_W = Nothing
		_Insumo_pedsi_W = Nothing
		_Contrato_pedsi_W = Nothing
		_Produto_pedsi_W = Nothing
		_Servico_pedsi_W = Nothing
		_Item_pedsi_W = Nothing
		_PlMes_pedsi_W = Nothing
		_InsVinc_pedsi_W = Nothing
		_NumPedido_pedsi_W = Nothing
		_ItemPed_pedsi_W = Nothing
		_Qtde_pedsi_W = Nothing
		_Num_PedSi_W = Nothing
		_ItemContrato_PedSi_W = Nothing
				Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class

''' <summary>
''' Builds a positional INSERT covering all 14 columns, in the order CreateParameters appends them.
''' </summary>
Protected Overrides Function GetInsertCommand() As UAUADODB.Command

	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	
	' Create the SQL
	Dim SqlFields As StringBuilder = New StringBuilder()
	Dim SqlValues As StringBuilder = New StringBuilder()
	
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	CreateParameters(cmd)

	' The column list and the placeholder list are produced in the same loop. The nth ? therefore
	' lines up with the nth bracketed column and the nth parameter on cmd.
	For Each p As UAUADODB.Parameter in cmd.Parameters
		SqlFields.Append("[")
		' Example: the parameter @Num_PedSi contributes [Num_PedSi], to the column list and ?, to
		' the values list.
		SqlFields.Append(p.Name.Replace("@", ""))
		SqlFields.Append("],")
		SqlValues.Append("?,")
	Next

	' Each builder ends with one trailing comma, which ToString(0, Length - 1) drops. This needs
	' at least one parameter, which CreateParameters always supplies. The result reads INSERT INTO
	' [ItemPedSI] ([Empresa_pedsi],...,[ItemContrato_PedSi]) VALUES (?,...,?).
	cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, SqlFields.ToString(0, SqlFields.Length - 1), _
	SqlValues.ToString(0, SqlValues.Length - 1))

	Return cmd
End Function	

''' <summary>
''' Appends the same 14 parameters as the insert and lets the base GetSQLUpdate derive the statement
''' text from that collection, so column order again comes from CreateParameters.
''' </summary>
Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
	
	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

	CreateParameters(cmd)
	cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

	Return cmd
End Function

Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
	
	Dim SqlDeclaration As StringBuilder = New StringBuilder()

	Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
	
	cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
	' Only the key parameter is appended, matching the single name returned by
	' GetPrimaryKeyFields. The declaration text built from it is written first, and the DELETE is
	' appended after it.
	cmd.Parameters.Append(Parameters.Num_PedSi)
	cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

	cmd.CommandText = cmd.CommandText + "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

	Return cmd
End Function

	''' <summary>
	''' This fixed order defines both the INSERT column list and the positional order of values.
	''' Adding a column means adding it here, in Parameters, in ColumnNames and in
	''' ItemPedSIColumnNames.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

		cmd.Parameters.Append(Parameters.Empresa_pedsi)
		cmd.Parameters.Append(Parameters.Obra_pedsi)
		cmd.Parameters.Append(Parameters.Insumo_pedsi)
		cmd.Parameters.Append(Parameters.Contrato_pedsi)
		cmd.Parameters.Append(Parameters.Produto_pedsi)
		cmd.Parameters.Append(Parameters.Servico_pedsi)
		cmd.Parameters.Append(Parameters.Item_pedsi)
		cmd.Parameters.Append(Parameters.PlMes_pedsi)
		cmd.Parameters.Append(Parameters.InsVinc_pedsi)
		cmd.Parameters.Append(Parameters.NumPedido_pedsi)
		cmd.Parameters.Append(Parameters.ItemPed_pedsi)
		cmd.Parameters.Append(Parameters.Qtde_pedsi)
		cmd.Parameters.Append(Parameters.Num_PedSi)
		cmd.Parameters.Append(Parameters.ItemContrato_PedSi)

	End Sub	

	''' <summary>
	''' Num_PedSi is the only key column. LoadByPrimaryKey, GetDeleteCommand and both Delete
	''' overloads identify a row by this single value.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()

		Return New String(){"Num_PedSi"}
	End Function

	''' <summary>
	''' This positions the cursor by moving from the first row, so the cost grows with Index. Index
	''' &lt;= 0 gives the first row. Index &gt;= RowCount steps RowCount - 1 times and ends on the
	''' last row. For example, with RowCount 3, Index 2 gives the third row, while Index 5 leaves
	''' the cursor on row 3.
	''' </summary>
	Public Sub Item(ByVal Index as Integer)
		
		Dim i As Integer
		
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 0, any Index from 0 upward takes this branch; the cursor is rewound
			' and this loop, 0 To -2, runs zero times. A negative Index takes the Index <= 0
			' branch below and only rewinds.
			For i = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		Else
			If Index <=  0 Then
				Me.Rewind()
			Else
				Me.Rewind()
				For i = 0 To index - 1
					Me.MoveNext()
				Next
			End If
		End If	
	End Sub

	''' <summary>
	''' Created on first access and passed to Query.SetJoins at that moment, so the query holds this
	''' same proxy for later additions.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return _joins 
        End Get
    End Property

	''' <summary>
	''' Thin wrapper over one JoinParameter. The JoinsProxy indexer creates a new wrapper on each
	''' lookup, so the per-column caches below last only while the caller keeps the wrapper. The
	''' conditions themselves live in the JoinParameter's JoinConditions dictionary.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		
		''' <summary>
		''' Result columns are recorded on the shared JoinParameter, so they stay after this wrapper
		''' is discarded.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the dictionary and the local caches together, so no property keeps returning a
		''' condition the join no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_pedsi_J = Nothing
			Me._Obra_pedsi_J = Nothing
			Me._Insumo_pedsi_J = Nothing
			Me._Contrato_pedsi_J = Nothing
			Me._Produto_pedsi_J = Nothing
			Me._Servico_pedsi_J = Nothing
			Me._Item_pedsi_J = Nothing
			Me._PlMes_pedsi_J = Nothing
			Me._InsVinc_pedsi_J = Nothing
			Me._NumPedido_pedsi_J = Nothing
			Me._ItemPed_pedsi_J = Nothing
			Me._Qtde_pedsi_J = Nothing
			Me._Num_PedSi_J = Nothing
			Me._ItemContrato_PedSi_J = Nothing
		End Sub
		
		''' <summary>
		''' If a condition is already stored under the computed key, it is returned and the Operand
		''' passed this time is ignored. Otherwise a new one is created with that Operand and added.
		''' </summary>
		Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter ,Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim wparam As JoinCondition
			Dim p_ColumnName As String

			' Without a source clause the key is the bare column name, for example Num_PedSi,
			' which is the same key the TearOff properties use. With a source clause aliased P the
			' key becomes [P].[Num_PedSi], a separate entry.
			If FromJoinClause Is Nothing Then
				p_ColumnName = ColumnParameter.Name.Replace("@", "")
			Else
				p_ColumnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If
				
			If Me._joinparameter.JoinConditions.ContainsKey(p_ColumnName) Then
				wparam = Me._joinparameter.JoinConditions(p_ColumnName)
			Else
				wparam = New JoinCondition(p_ColumnName, ColumnParameter, "", Operand)
				Me._joinparameter.AddJoinCondition(wparam)
			End If
			Return wparam
				
		End Function	

		''' <summary>
		''' Built once per wrapper, and built around the shared JoinParameter rather than around
		''' this wrapper.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffJoinParameter(Me._joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			
			Public ReadOnly Property Empresa_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					' The lookup uses the bare column name first. Repeated reads, even through a
					' new JoinClause wrapper for the same alias, return the stored condition
					' instead of adding a duplicate.
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.Empresa_pedsi)
					Else
						' New conditions get an empty third argument and the literal ItemPedSI as
						' the last argument, rather than QuerySource.
						where = New JoinCondition(ColumnNames.Empresa_pedsi, Parameters.Empresa_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.Obra_pedsi)
					Else
						where = New JoinCondition(ColumnNames.Obra_pedsi, Parameters.Obra_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property Insumo_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Insumo_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.Insumo_pedsi)
					Else
						where = New JoinCondition(ColumnNames.Insumo_pedsi, Parameters.Insumo_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property Contrato_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.Contrato_pedsi)
					Else
						where = New JoinCondition(ColumnNames.Contrato_pedsi, Parameters.Contrato_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property Produto_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Produto_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.Produto_pedsi)
					Else
						where = New JoinCondition(ColumnNames.Produto_pedsi, Parameters.Produto_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property Servico_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Servico_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.Servico_pedsi)
					Else
						where = New JoinCondition(ColumnNames.Servico_pedsi, Parameters.Servico_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property Item_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.Item_pedsi)
					Else
						where = New JoinCondition(ColumnNames.Item_pedsi, Parameters.Item_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property PlMes_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.PlMes_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.PlMes_pedsi)
					Else
						where = New JoinCondition(ColumnNames.PlMes_pedsi, Parameters.PlMes_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property InsVinc_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.InsVinc_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.InsVinc_pedsi)
					Else
						where = New JoinCondition(ColumnNames.InsVinc_pedsi, Parameters.InsVinc_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property NumPedido_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumPedido_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.NumPedido_pedsi)
					Else
						where = New JoinCondition(ColumnNames.NumPedido_pedsi, Parameters.NumPedido_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property ItemPed_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemPed_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.ItemPed_pedsi)
					Else
						where = New JoinCondition(ColumnNames.ItemPed_pedsi, Parameters.ItemPed_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_pedsi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_pedsi) Then
						where = Me._clause.JoinConditions(ColumnNames.Qtde_pedsi)
					Else
						where = New JoinCondition(ColumnNames.Qtde_pedsi, Parameters.Qtde_pedsi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property Num_PedSi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_PedSi) Then
						where = Me._clause.JoinConditions(ColumnNames.Num_PedSi)
					Else
						where = New JoinCondition(ColumnNames.Num_PedSi, Parameters.Num_PedSi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property

			Public ReadOnly Property ItemContrato_PedSi() As JoinCondition
				Get
					Dim where As JoinCondition
					
					If Me._clause.JoinConditions.ContainsKey(ColumnNames.ItemContrato_PedSi) Then
						where = Me._clause.JoinConditions(ColumnNames.ItemContrato_PedSi)
					Else
						where = New JoinCondition(ColumnNames.ItemContrato_PedSi, Parameters.ItemContrato_PedSi,"",, False, , "ItemPedSI")
						Me._clause.AddJoinCondition(where)
					End If
					

					Return where
				End Get
			End Property


			Private _clause as JoinParameter
		End Class
		
		''' <summary>
		''' Caches the TearOff result on this wrapper. Because TearOff already looks up existing
		''' conditions by key, the cache only saves the dictionary lookup.
		''' </summary>
		Public ReadOnly Property Empresa_pedsi() As JoinCondition 
			Get
				If _Empresa_pedsi_J Is Nothing Then
					_Empresa_pedsi_J = TearOff.Empresa_pedsi
				End If
				Return _Empresa_pedsi_J
			End Get
		End Property

		Public ReadOnly Property Obra_pedsi() As JoinCondition 
			Get
				If _Obra_pedsi_J Is Nothing Then
					_Obra_pedsi_J = TearOff.Obra_pedsi
				End If
				Return _Obra_pedsi_J
			End Get
		End Property

		Public ReadOnly Property Insumo_pedsi() As JoinCondition 
			Get
				If _Insumo_pedsi_J Is Nothing Then
					_Insumo_pedsi_J = TearOff.Insumo_pedsi
				End If
				Return _Insumo_pedsi_J
			End Get
		End Property

		Public ReadOnly Property Contrato_pedsi() As JoinCondition 
			Get
				If _Contrato_pedsi_J Is Nothing Then
					_Contrato_pedsi_J = TearOff.Contrato_pedsi
				End If
				Return _Contrato_pedsi_J
			End Get
		End Property

		Public ReadOnly Property Produto_pedsi() As JoinCondition 
			Get
				If _Produto_pedsi_J Is Nothing Then
					_Produto_pedsi_J = TearOff.Produto_pedsi
				End If
				Return _Produto_pedsi_J
			End Get
		End Property

		Public ReadOnly Property Servico_pedsi() As JoinCondition 
			Get
				If _Servico_pedsi_J Is Nothing Then
					_Servico_pedsi_J = TearOff.Servico_pedsi
				End If
				Return _Servico_pedsi_J
			End Get
		End Property

		Public ReadOnly Property Item_pedsi() As JoinCondition 
			Get
				If _Item_pedsi_J Is Nothing Then
					_Item_pedsi_J = TearOff.Item_pedsi
				End If
				Return _Item_pedsi_J
			End Get
		End Property

		Public ReadOnly Property PlMes_pedsi() As JoinCondition 
			Get
				If _PlMes_pedsi_J Is Nothing Then
					_PlMes_pedsi_J = TearOff.PlMes_pedsi
				End If
				Return _PlMes_pedsi_J
			End Get
		End Property

		Public ReadOnly Property InsVinc_pedsi() As JoinCondition 
			Get
				If _InsVinc_pedsi_J Is Nothing Then
					_InsVinc_pedsi_J = TearOff.InsVinc_pedsi
				End If
				Return _InsVinc_pedsi_J
			End Get
		End Property

		Public ReadOnly Property NumPedido_pedsi() As JoinCondition 
			Get
				If _NumPedido_pedsi_J Is Nothing Then
					_NumPedido_pedsi_J = TearOff.NumPedido_pedsi
				End If
				Return _NumPedido_pedsi_J
			End Get
		End Property

		Public ReadOnly Property ItemPed_pedsi() As JoinCondition 
			Get
				If _ItemPed_pedsi_J Is Nothing Then
					_ItemPed_pedsi_J = TearOff.ItemPed_pedsi
				End If
				Return _ItemPed_pedsi_J
			End Get
		End Property

		Public ReadOnly Property Qtde_pedsi() As JoinCondition 
			Get
				If _Qtde_pedsi_J Is Nothing Then
					_Qtde_pedsi_J = TearOff.Qtde_pedsi
				End If
				Return _Qtde_pedsi_J
			End Get
		End Property

		Public ReadOnly Property Num_PedSi() As JoinCondition 
			Get
				If _Num_PedSi_J Is Nothing Then
					_Num_PedSi_J = TearOff.Num_PedSi
				End If
				Return _Num_PedSi_J
			End Get
		End Property

		Public ReadOnly Property ItemContrato_PedSi() As JoinCondition 
			Get
				If _ItemContrato_PedSi_J Is Nothing Then
					_ItemContrato_PedSi_J = TearOff.ItemContrato_PedSi
				End If
				Return _ItemContrato_PedSi_J
			End Get
		End Property

		''' <summary>
		''' Per-wrapper caches, reset only by ClearJoinConditions.
		''' </summary>
		Private _Empresa_pedsi_J As JoinCondition = Nothing
		Private _Obra_pedsi_J As JoinCondition = Nothing
		Private _Insumo_pedsi_J As JoinCondition = Nothing
		Private _Contrato_pedsi_J As JoinCondition = Nothing
		Private _Produto_pedsi_J As JoinCondition = Nothing
		Private _Servico_pedsi_J As JoinCondition = Nothing
		Private _Item_pedsi_J As JoinCondition = Nothing
		Private _PlMes_pedsi_J As JoinCondition = Nothing
		Private _InsVinc_pedsi_J As JoinCondition = Nothing
		Private _NumPedido_pedsi_J As JoinCondition = Nothing
		Private _ItemPed_pedsi_J As JoinCondition = Nothing
		Private _Qtde_pedsi_J As JoinCondition = Nothing
		Private _Num_PedSi_J As JoinCondition = Nothing
		Private _ItemContrato_PedSi_J As JoinCondition = Nothing
		
		
		Private _joinparameter As JoinParameter 
		Private _tearOff As TearOffJoinParameter
	End Class

	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias the list does not contain, so callers must check before
		''' use. A known alias gets a new JoinClause around the stored JoinParameter.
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


	''' <summary>
	''' Runs the null checks and lets any exception, including ExceptionValoresInvalidos, propagate.
	''' The bare Throw keeps the original stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objItemPedSIInfo As ItemPedSIInfo)
        Try
            ValidaDadosNotNull(objItemPedSIInfo)
       
        Catch ex As Exception
            Throw
        End Try
    End Sub

	Private Sub ValidaDELETE(ByVal Num_PedSi As Integer)

	End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception names all of them. If
    ''' Obra_pedsi and Item_pedsi are Nothing, the message argument is Obra_pedsi,Item_pedsi, with
    ''' the trailing comma left in. Only the string fields and PlMes_pedsi are checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objItemPedSIInfo As ItemPedSIInfo)
        Dim erro As String = ""
        Try
        
            If objItemPedSIInfo.Obra_pedsi Is Nothing Then
                erro &= "Obra_pedsi,"
            End If 
            
            If objItemPedSIInfo.Insumo_pedsi Is Nothing Then
                erro &= "Insumo_pedsi,"
            End If 
            
            If objItemPedSIInfo.Servico_pedsi Is Nothing Then
                erro &= "Servico_pedsi,"
            End If 
            
            If objItemPedSIInfo.Item_pedsi Is Nothing Then
                erro &= "Item_pedsi,"
            End If 
            
            ' DateTime is a value type and cannot be tested with Is Nothing. The date is therefore
            ' reported as missing when it equals the value CDate produces for this midnight
            ' literal.
            If objItemPedSIInfo.PlMes_pedsi = CDate("#12:00:00 AM#") Then 
                erro &= "PlMes_pedsi,"
            End If 
            
            If objItemPedSIInfo.InsVinc_pedsi Is Nothing Then
                erro &= "InsVinc_pedsi,"
            End If 
            
            If erro <> "" Then
                Throw New ExceptionValoresInvalidos("", erro)
            End If
            
        Catch ex As Exception
            
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first, so invalid input leaves the recordset untouched. When rows are
    ''' loaded, the key is searched: a match leaves the cursor on that row and the assignments below
    ''' overwrite it in place, while no match adds a new row. With no rows loaded, a new row is
    ''' always added.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItemPedSIInfo As ItemPedSIInfo)
        Try
            
            ValidaDados(objItemPedSIInfo)
        
            If MyBase.RowCount <> 0 Then
                
                MyBase.FindByPrimaryKey(objItemPedSIInfo)
                    
                If Me.DefaultView.EOF = True Then
                    MyBase.AddNew()
                End If

            Else
                MyBase.AddNew()
            End If
       
                ' Most columns are copied as they are. Only Qtde_pedsi and ItemContrato_PedSi
                ' consult the info object's NULL flags.
                Me.Empresa_pedsi = objItemPedSIInfo.Empresa_pedsi
            
                Me.Obra_pedsi = objItemPedSIInfo.Obra_pedsi
            
                Me.Insumo_pedsi = objItemPedSIInfo.Insumo_pedsi
            
                Me.Contrato_pedsi = objItemPedSIInfo.Contrato_pedsi
            
                Me.Produto_pedsi = objItemPedSIInfo.Produto_pedsi
            
                Me.Servico_pedsi = objItemPedSIInfo.Servico_pedsi
            
                Me.Item_pedsi = objItemPedSIInfo.Item_pedsi
            
                Me.PlMes_pedsi = objItemPedSIInfo.PlMes_pedsi
            
                Me.InsVinc_pedsi = objItemPedSIInfo.InsVinc_pedsi
            
                Me.NumPedido_pedsi = objItemPedSIInfo.NumPedido_pedsi
            
                Me.ItemPed_pedsi = objItemPedSIInfo.ItemPed_pedsi
            
                ' The info's NULL flag decides here, not its value. A NULL quantity in the info
                ' makes this column NULL instead of copying the info's default.
                If objItemPedSIInfo.IsColumnNull( objItemPedSIInfo.ColumnNames().Qtde_pedsi) Then
                    MyBase.SetColumnNull(objItemPedSIInfo.ColumnNames().Qtde_pedsi)
                Else
                    Me.Qtde_pedsi = objItemPedSIInfo.Qtde_pedsi
                End If
            
                ' The key is copied like any other column. On a matched row it rewrites the same
                ' value that FindByPrimaryKey found.
                Me.Num_PedSi = objItemPedSIInfo.Num_PedSi
            
                If objItemPedSIInfo.IsColumnNull( objItemPedSIInfo.ColumnNames().ItemContrato_PedSi) Then
                    MyBase.SetColumnNull(objItemPedSIInfo.ColumnNames().ItemContrato_PedSi)
                Else
                    Me.ItemContrato_PedSi = objItemPedSIInfo.ItemContrato_PedSi
                End If
            
        Catch ex As Exception
            Throw
        End Try
    
    End Sub

	Public Sub Insert(ByVal objItemPedSIInfo As ItemPedSIInfo)
		Try
	   
	
			' Validation comes before MyBase.Insert, so a failing check raises before the base is
			' called.
			ValidaDados(objItemPedSIInfo)
			MyBase.Insert(objItemPedSIInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Alter(ByVal objItemPedSIInfo As ItemPedSIInfo)
		Try
		

			' Validation comes before MyBase.Alter, so a failing check raises before the base is
			' called.
			ValidaDados(objItemPedSIInfo)
			MyBase.Alter(objItemPedSIInfo )
			

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Public Sub Delete(ByVal Num_PedSi As Integer)
		Try	
	
			ValidaDELETE(Num_PedSi)

			' Only Num_PedSi is set on this info, which is enough because deletion is keyed on
			' that single column. The work is done by the overload below.
			Dim objItemPedSIInfo As New ItemPedSIInfo()
			objItemPedSIInfo.Num_PedSi = Num_PedSi

			Delete(objItemPedSIInfo)
			

		Catch ex As Exception
			Throw
		End Try
	End Sub
	Public Sub Delete(ByVal objItemPedSIInfo As ItemPedSIInfo)

		Dim objItemPedSI As ItemPedSI
		objItemPedSI = New ItemPedSI()
	
		Try	
	
			ValidaDELETE(objItemPedSIInfo.Num_PedSi )

			' The base Delete runs first. The steps after it only mirror the deletion in the rows
			' already loaded in this entity.
			MyBase.Delete(objItemPedSIInfo)

			If MyBase.RowCount <> 0 Then
				' Position and filter are saved because FindByPrimaryKey moves the cursor.
				' RestaurarPosicaoFiltro below puts them back whether or not the row was found.
				MyBase.ArmazenarPosicaoEFiltro()				
				Dim pk As ItemPedSIInfo = New ItemPedSIInfo ()
				
				pk.Num_PedSi  = objItemPedSIInfo.Num_PedSi 
				
				' The search uses a new info carrying only the key, so the other fields of the
				' caller's object play no part in the match.
				MyBase.FindByPrimaryKey(pk)
				

				' EOF after the search means the key is not among the loaded rows, and nothing
				' local is removed. Otherwise the current row is deleted from DefaultView, and
				' AcceptChanges is applied to that row only.
				If not Me.DefaultView.EOF Then
				    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
				    Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				MyBase.RestaurarPosicaoFiltro()
			End If
			


		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' When the recordset has no current row (EOF or BOF true), the returned object has only default
	''' values. Callers cannot tell that result from a row of defaults by the return value alone.
	''' </summary>
	Public Function GetInfoData() as ItemPedSIInfo
		Dim objItemPedSIInfo As ItemPedSIInfo = New ItemPedSIInfo()
		
		' EOF or BOF means there is no current row, so the typed getters are never called and the
		' info keeps its defaults.
		If Not (Me.DefaultView.EOF or Me.DefaultView.BOF) Then

			objItemPedSIInfo.Empresa_pedsi = Me.Empresa_pedsi
		
			objItemPedSIInfo.Obra_pedsi = Me.Obra_pedsi
		
			objItemPedSIInfo.Insumo_pedsi = Me.Insumo_pedsi
		
			objItemPedSIInfo.Contrato_pedsi = Me.Contrato_pedsi
		
			objItemPedSIInfo.Produto_pedsi = Me.Produto_pedsi
		
			objItemPedSIInfo.Servico_pedsi = Me.Servico_pedsi
		
			objItemPedSIInfo.Item_pedsi = Me.Item_pedsi
		
			objItemPedSIInfo.PlMes_pedsi = Me.PlMes_pedsi
		
			objItemPedSIInfo.InsVinc_pedsi = Me.InsVinc_pedsi
		
			objItemPedSIInfo.NumPedido_pedsi = Me.NumPedido_pedsi
		
			objItemPedSIInfo.ItemPed_pedsi = Me.ItemPed_pedsi
		
			' Qtde_pedsi and ItemContrato_PedSi are read only when not NULL, matching AddNew,
			' which treats the same two columns as nullable. For a NULL value the info keeps its
			' default.
			If Not MyBase.IsColumnNull("Qtde_pedsi") Then
			    objItemPedSIInfo.Qtde_pedsi = Me.Qtde_pedsi
			End If
		
			objItemPedSIInfo.Num_PedSi = Me.Num_PedSi
		
			If Not MyBase.IsColumnNull("ItemContrato_PedSi") Then
			    objItemPedSIInfo.ItemContrato_PedSi = Me.ItemContrato_PedSi
			End If
		
		
			
		End If

		Return objItemPedSIInfo
	End Function
End Class	
