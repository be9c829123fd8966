' Maps the EstruturaPlan table onto a recordset-backed entity whose typed and string-form
' properties read and write whichever row the cursor is on, so loading, Item or a key lookup must
' position the cursor before those properties are used. LoadAll and LoadByPrimaryKey fill the
' recordset with SQL built from QuerySource, and the insert, update and delete commands are
' assembled from the Parameters factory. The same factory feeds the Where, Aggregate and join
' builders, which register conditions on the base Query that later loads apply. An eight-column
' key (Empresa_ep, Obra_ep, Item_ep, Mes_ep, Serv_ep, Prod_ep, Contrato_ep, Sequencia_ep) links
' LoadByPrimaryKey, GetDeleteCommand, GetPrimaryKeyFields and the key lookups in AddNew and
' Delete. Methods taking an EstruturaPlanInfo validate the required key values before handing work
' to the base class, and Delete also removes the matching row from the loaded recordset.
Option Explicit On
Option Infer On

Imports System.Text
Imports Talledex.UAU.DAL
''' <summary>
''' Declared MustInherit, so it is only used through a derived type. SqlClientEntity supplies the
''' recordset, DefaultView, Query, the Get/Set column helpers and the Insert, Alter, Delete and
''' FindByPrimaryKey plumbing that every member here relies on.
''' </summary>
Public MustInherit Class _EstruturaPlan
	Inherits Talledex.UAU.DAL.SqlClientEntity

	''' <summary>
	''' One slot per column, handed to GetField by each typed property together with that column's
	''' name; the twelve slots match the twelve columns in ColumnNames.
	''' </summary>
	Private fields As New MyFields()


	Public Sub New()
		' QuerySource is the table name that every SELECT, INSERT and DELETE built in this class
		' and every Where or Aggregate registration refers to, so it must be set before any of
		' them runs.
		Me.QuerySource = "EstruturaPlan"
	End Sub
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub
	''' <summary>
	''' Reads every row and column of the table into the recordset with no filter and no parameters,
	''' which is why parametros stays Nothing. The result is the Boolean the base LoadFromSql
	''' returns.
	''' </summary>
	Public Function LoadAll() As Boolean

		Dim parametros As System.Collections.Specialized.ListDictionary = Nothing

		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function

	''' <summary>
	''' Loads the single row whose eight key columns equal the arguments. The values travel as
	''' parameters, and the WHERE text comes from the base GetWherePrimaryKey, which is expected to
	''' refer to these same eight parameters.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(Contrato_ep As Int32, Empresa_ep As Int16, Item_ep As String, Mes_ep As DateTime, Obra_ep As String, Prod_ep As Int32, Sequencia_ep As String, Serv_ep As String) As Boolean

		' A ListDictionary keeps insertion order, so the parameters reach CriaDeclaracaoParametros
		' and LoadFromSql in the order they are added below.
		Dim parametros As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
		Dim SqlWhere As String = ""
		' Parameters are added in table column order (Empresa, Obra, Item, Mes, Serv, Prod,
		' Contrato, Sequencia), not in the alphabetical order of the method's arguments;
		' CreateParameters and GetDeleteCommand use the same column order.
		parametros.Add(_EstruturaPlan.Parameters.Empresa_ep, Empresa_ep)
		parametros.Add(_EstruturaPlan.Parameters.Obra_ep, Obra_ep)
		parametros.Add(_EstruturaPlan.Parameters.Item_ep, Item_ep)
		parametros.Add(_EstruturaPlan.Parameters.Mes_ep, Mes_ep)
		parametros.Add(_EstruturaPlan.Parameters.Serv_ep, Serv_ep)
		parametros.Add(_EstruturaPlan.Parameters.Prod_ep, Prod_ep)
		parametros.Add(_EstruturaPlan.Parameters.Contrato_ep, Contrato_ep)
		parametros.Add(_EstruturaPlan.Parameters.Sequencia_ep, Sequencia_ep)

		' The statement opens with whatever CriaDeclaracaoParametros builds from the parameter
		' list, and the SELECT is appended after it, so the two parts run as one command text.
		Dim SqlSelect As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' At this point SqlWhere is still empty, so the text ends in "WHERE ". The key condition
		' is only attached on the return line, by concatenating SqlWhere after it has been filled.
		SqlSelect += "SELECT * FROM [" & Me.QuerySource & "] WHERE " + SqlWhere
		SqlWhere = Me.GetWherePrimaryKey

		Return MyBase.LoadFromSql(SqlSelect + SqlWhere, parametros, UAUADODB.CommandTypeEnum.adCmdText)

	End Function
    ''' <summary>
    ''' Creates the EstruturaPlanColumnNames instance on first call and returns that same instance
    ''' afterwards. This gives COM clients an object they can read column names from, since the
    ''' nested ColumnNames class is marked ComVisible(False).
    ''' </summary>
    Public Function ColumnNamesCOM() As EstruturaPlanColumnNames
        If rq Is Nothing Then
            rq = New EstruturaPlanColumnNames()
        End If
        Return rq
    End Function
    Private rq As EstruturaPlanColumnNames

	''' <summary>
	''' Private holder of one UAUADODB.Field slot per column. The class-level fields instance passes
	''' these slots to GetField, so lookups by column name go through one place per column.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_ep As UAUADODB.Field
		Public Property Obra_ep As UAUADODB.Field
		Public Property Item_ep As UAUADODB.Field
		Public Property Mes_ep As UAUADODB.Field
		Public Property Serv_ep As UAUADODB.Field
		Public Property Prod_ep As UAUADODB.Field
		Public Property Contrato_ep As UAUADODB.Field
		Public Property Sequencia_ep As UAUADODB.Field
		Public Property Qtde_ep As UAUADODB.Field
		Public Property Usuario_ep As UAUADODB.Field
		Public Property Anexos_ep As UAUADODB.Field
		Public Property DataCad_ep As UAUADODB.Field
	End Class
	''' <summary>
	''' Each typed property reads or writes its column on the current row through the base Get/Set
	''' helper for its .NET type: Int16 maps to Short, Int32 to Integer, Double, Byte, String and
	''' DateTime to their own helpers. If the cursor has no current row, the behaviour is whatever
	''' the base helpers do.
	''' </summary>
	Public Overridable Property Empresa_ep() As Int16
		Get
			Return MyBase.GetShort(Me.GetField(Me.fields.Empresa_ep, "Empresa_ep"))
		End Get
		Set(ByVal Value As Int16)
			MyBase.SetShort(Me.GetField(Me.fields.Empresa_ep, "Empresa_ep"), Value)
		End Set
	End Property
	Public Overridable Property Obra_ep() As String
		Get
			Return MyBase.GetString(Me.GetField(Me.fields.Obra_ep, "Obra_ep"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(Me.fields.Obra_ep, "Obra_ep"), Value)
		End Set
	End Property
	Public Overridable Property Item_ep() As String
		Get
			Return MyBase.GetString(Me.GetField(Me.fields.Item_ep, "Item_ep"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(Me.fields.Item_ep, "Item_ep"), Value)
		End Set
	End Property
	Public Overridable Property Mes_ep() As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(Me.fields.Mes_ep, "Mes_ep"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(Me.fields.Mes_ep, "Mes_ep"), Value)
		End Set
	End Property
	Public Overridable Property Serv_ep() As String
		Get
			Return MyBase.GetString(Me.GetField(Me.fields.Serv_ep, "Serv_ep"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(Me.fields.Serv_ep, "Serv_ep"), Value)
		End Set
	End Property
	''' <summary>
	''' Prod_ep and Contrato_ep are both Int32 key columns; their values are written as given, and
	''' ValidaDadosNotNull never checks them because an Int32 cannot be Nothing.
	''' </summary>
	Public Overridable Property Prod_ep() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(Me.fields.Prod_ep, "Prod_ep"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(Me.GetField(Me.fields.Prod_ep, "Prod_ep"), Value)
		End Set
	End Property
	Public Overridable Property Contrato_ep() As Int32
		Get
			Return MyBase.GetInteger(Me.GetField(Me.fields.Contrato_ep, "Contrato_ep"))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(Me.GetField(Me.fields.Contrato_ep, "Contrato_ep"), Value)
		End Set
	End Property
	Public Overridable Property Sequencia_ep() As String
		Get
			Return MyBase.GetString(Me.GetField(Me.fields.Sequencia_ep, "Sequencia_ep"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(Me.fields.Sequencia_ep, "Sequencia_ep"), Value)
		End Set
	End Property
	Public Overridable Property Qtde_ep() As Double
		Get
			Return MyBase.GetDouble(Me.GetField(Me.fields.Qtde_ep, "Qtde_ep"))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(Me.GetField(Me.fields.Qtde_ep, "Qtde_ep"), Value)
		End Set
	End Property
	Public Overridable Property Usuario_ep() As String
		Get
			Return MyBase.GetString(Me.GetField(Me.fields.Usuario_ep, "Usuario_ep"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(Me.GetField(Me.fields.Usuario_ep, "Usuario_ep"), Value)
		End Set
	End Property
	''' <summary>
	''' Byte keeps Anexos_ep in the 0 to 255 range on the .NET side, which matches the TinyInt type
	''' used for its parameter in the Parameters class.
	''' </summary>
	Public Overridable Property Anexos_ep() As Byte
		Get
			Return MyBase.GetByte(Me.GetField(Me.fields.Anexos_ep, "Anexos_ep"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(Me.GetField(Me.fields.Anexos_ep, "Anexos_ep"), Value)
		End Set
	End Property
	Public Overridable Property DataCad_ep() As DateTime
		Get
			Return MyBase.GetDateTime(Me.GetField(Me.fields.DataCad_ep, "DataCad_ep"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(Me.GetField(Me.fields.DataCad_ep, "DataCad_ep"), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties expose each column as text. Reading returns String.Empty when the column
	''' is null, and the base xxxAsString helper is used otherwise. Writing an empty string stores
	''' null, while any other text is converted by the matching SetxxxAsString and goes through the
	''' typed property. For example, s_Empresa_ep = "" makes the column null, and s_Empresa_ep = "3"
	''' goes through SetShortAsString and then sets Empresa_ep.
	''' </summary>
	Public Overridable Property s_Empresa_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Empresa_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(Me.GetField(Me.fields.Empresa_ep, "Empresa_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' also takes this branch and stores null rather than reaching the conversion.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Empresa_ep)
			Else
				' A value that SetShortAsString cannot turn into an Int16 (for example text
				' outside the Short range) fails inside that helper, before the column is touched.
				Me.Empresa_ep = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Obra_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Obra_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.Obra_ep, "Obra_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Obra_ep)
			Else
				Me.Obra_ep = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Item_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Item_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.Item_ep, "Item_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Item_ep)
			Else
				Me.Item_ep = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Mes_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Mes_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.Mes_ep, "Mes_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Mes_ep)
			Else
				' How the text is parsed into a DateTime depends entirely on SetDateTimeAsString;
				' this property only decides between storing null and storing the converted value.
				Me.Mes_ep = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Serv_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Serv_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.Serv_ep, "Serv_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Serv_ep)
			Else
				Me.Serv_ep = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Prod_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Prod_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(Me.fields.Prod_ep, "Prod_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Prod_ep)
			Else
				Me.Prod_ep = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Contrato_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Contrato_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(Me.GetField(Me.fields.Contrato_ep, "Contrato_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Contrato_ep)
			Else
				Me.Contrato_ep = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Sequencia_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Sequencia_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.Sequencia_ep, "Sequencia_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Sequencia_ep)
			Else
				Me.Sequencia_ep = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Qtde_ep is one of the four columns outside the key. AddNew and GetInfoData treat these four
	''' (Qtde_ep, Usuario_ep, Anexos_ep, DataCad_ep) as nullable by checking IsColumnNull before
	''' copying.
	''' </summary>
	Public Overridable Property s_Qtde_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Qtde_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(Me.GetField(Me.fields.Qtde_ep, "Qtde_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Qtde_ep)
			Else
				Me.Qtde_ep = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Usuario_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Usuario_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(Me.GetField(Me.fields.Usuario_ep, "Usuario_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Usuario_ep)
			Else
				Me.Usuario_ep = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_Anexos_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.Anexos_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(Me.GetField(Me.fields.Anexos_ep, "Anexos_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Anexos_ep)
			Else
				Me.Anexos_ep = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_DataCad_ep() As String
		Get
			If MyBase.IsColumnNull(ColumnNames.DataCad_ep) Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(Me.GetField(Me.fields.DataCad_ep, "DataCad_ep"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.DataCad_ep)
			Else
				Me.DataCad_ep = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Builds a parameterised INSERT covering all twelve columns. The column list and the
	''' positional ? placeholders are produced by the same loop over cmd.Parameters, so the column
	''' order and the parameter order always match.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim campos As New StringBuilder()
		Dim valores As New StringBuilder()

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' CreateParameters always appends twelve parameters. That guarantees the StringBuilders
		' below are not empty, so trimming the last character never asks for a negative length.
		CreateParameters(cmd)

		For Each param As UAUADODB.Parameter In cmd.Parameters

			' Column names come from the parameter names with "@" removed, so "@Obra_ep" becomes
			' "[Obra_ep]". Renaming a parameter in the Parameters class therefore renames the
			' target column of the INSERT.
			campos.Append("[" + param.Name.Replace("@", "") + "]" + ",")
			valores.Append("?" + ",")
		Next

		' ToString(0, Length - 1) drops the trailing comma. With the twelve parameters the text
		' becomes "INSERT INTO [EstruturaPlan] ([Empresa_ep],[Obra_ep],…,[DataCad_ep]) VALUES
		' (?,?,…,?)", with twelve ? placeholders in all.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ",
						 Me.QuerySource,
						 campos.ToString(0, campos.Length - 1),
						 valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' The UPDATE statement text comes from the base GetSQLUpdate, which receives the same twelve
	''' parameters in the same order that CreateParameters gives the INSERT.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		CreateParameters(cmd)

		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

		Return cmd
	End Function

	''' <summary>
	''' Builds the DELETE for one row. Only the eight key parameters are appended, in column order,
	''' and the WHERE text comes from the base GetWherePrimaryKey, as it does in LoadByPrimaryKey.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim valores As New StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass

		cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Empresa_ep)
		cmd.Parameters.Append(Parameters.Obra_ep)
		cmd.Parameters.Append(Parameters.Item_ep)
		cmd.Parameters.Append(Parameters.Mes_ep)
		cmd.Parameters.Append(Parameters.Serv_ep)
		cmd.Parameters.Append(Parameters.Prod_ep)
		cmd.Parameters.Append(Parameters.Contrato_ep)
		cmd.Parameters.Append(Parameters.Sequencia_ep)

		' CommandText starts with what CriaDeclaracaoParametros builds from the command's
		' parameters, and the DELETE is appended with +=, so the declaration text must come first.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		cmd.CommandText += "DELETE FROM [" + Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey
		Return cmd
	End Function


	''' <summary>
	''' Appends the twelve column parameters in table order: the eight key columns first, then
	''' Qtde_ep, Usuario_ep, Anexos_ep and DataCad_ep. Each Parameters property returns a new
	''' parameter object, so separate commands never share a parameter instance.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_ep)
		cmd.Parameters.Append(Parameters.Obra_ep)
		cmd.Parameters.Append(Parameters.Item_ep)
		cmd.Parameters.Append(Parameters.Mes_ep)
		cmd.Parameters.Append(Parameters.Serv_ep)
		cmd.Parameters.Append(Parameters.Prod_ep)
		cmd.Parameters.Append(Parameters.Contrato_ep)
		cmd.Parameters.Append(Parameters.Sequencia_ep)
		cmd.Parameters.Append(Parameters.Qtde_ep)
		cmd.Parameters.Append(Parameters.Usuario_ep)
		cmd.Parameters.Append(Parameters.Anexos_ep)
		cmd.Parameters.Append(Parameters.DataCad_ep)
	End Sub


	''' <summary>
	''' Lists the eight key columns in alphabetical order, which differs from the column order used
	''' when parameters are appended. A new array is returned on every call, so a caller that
	''' changes it does not affect later calls.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim campos() As String = {"Contrato_ep", "Empresa_ep", "Item_ep", "Mes_ep", "Obra_ep", "Prod_ep", "Sequencia_ep", "Serv_ep"}
		Return campos
	End Function


	''' <summary>
	''' Positions the cursor by walking from the first row, so the cost grows with Index. Index 3
	''' rewinds and moves three times, landing on the fourth row. Zero or a negative value leaves
	''' the cursor on the first row. An Index at or beyond RowCount moves RowCount - 1 times, which
	''' goes to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		If Index >= Me.RowCount Then
			Me.Rewind()
			' With RowCount 0 the loop runs from 0 to -2, so it does not run at all and the method
			' only rewinds.
			For i As Integer = 0 To Me.RowCount - 2
				Me.MoveNext()
			Next
		ElseIf Index > 0 Then
			Me.Rewind()
			' For Index 2 the loop runs for i = 0 and 1, which is two MoveNext calls after Rewind.
			For i As Integer = 0 To Index - 1
				Me.MoveNext()
			Next


		Else
			Me.Rewind()
		End If


	End Sub

	''' <summary>
	''' Creates the JoinsProxy on first access and registers it once with Query.SetJoins, so joins
	''' added through later accesses all land in the same list that the query uses.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	Private _joins As JoinsProxy = Nothing


	''' <summary>
	''' Creates one WhereClause per entity on first access. Because that clause caches a
	''' WhereParameter per column, repeated Where.Obra_ep accesses return the same condition instead
	''' of adding new ones.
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
	''' Builds WHERE conditions for this entity's query. Each column property returns a cached
	''' WhereParameter that defaults to Equal, while TearOff creates and registers a fresh one on
	''' every access, which is how two conditions can be placed on the same column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' The TearOffWhereParameter is created once per clause. Its properties are not cached, so
		''' each read of a TearOff column property adds one more condition to the query.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' The first read takes a condition from TearOff, which also registers it with the query,
		''' and caches it. Later reads return the cached object, so changing its value or operand
		''' changes the condition already registered.
		''' </summary>
		Public ReadOnly Property Empresa_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Empresa_ep_W Is Nothing Then
					_Empresa_ep_W = TearOff.Empresa_ep
				End If
				Return _Empresa_ep_W
			End Get
		End Property
		Public ReadOnly Property Obra_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Obra_ep_W Is Nothing Then
					_Obra_ep_W = TearOff.Obra_ep
				End If
				Return _Obra_ep_W
			End Get
		End Property
		Public ReadOnly Property Item_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Item_ep_W Is Nothing Then
					_Item_ep_W = TearOff.Item_ep
				End If
				Return _Item_ep_W
			End Get
		End Property
		Public ReadOnly Property Mes_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Mes_ep_W Is Nothing Then
					_Mes_ep_W = TearOff.Mes_ep
				End If
				Return _Mes_ep_W
			End Get
		End Property
		Public ReadOnly Property Serv_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Serv_ep_W Is Nothing Then
					_Serv_ep_W = TearOff.Serv_ep
				End If
				Return _Serv_ep_W
			End Get
		End Property
		Public ReadOnly Property Prod_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Prod_ep_W Is Nothing Then
					_Prod_ep_W = TearOff.Prod_ep
				End If
				Return _Prod_ep_W
			End Get
		End Property
		Public ReadOnly Property Contrato_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Contrato_ep_W Is Nothing Then
					_Contrato_ep_W = TearOff.Contrato_ep
				End If
				Return _Contrato_ep_W
			End Get
		End Property
		Public ReadOnly Property Sequencia_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Sequencia_ep_W Is Nothing Then
					_Sequencia_ep_W = TearOff.Sequencia_ep
				End If
				Return _Sequencia_ep_W
			End Get
		End Property
		Public ReadOnly Property Qtde_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Qtde_ep_W Is Nothing Then
					_Qtde_ep_W = TearOff.Qtde_ep
				End If
				Return _Qtde_ep_W
			End Get
		End Property
		Public ReadOnly Property Usuario_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Usuario_ep_W Is Nothing Then
					_Usuario_ep_W = TearOff.Usuario_ep
				End If
				Return _Usuario_ep_W
			End Get
		End Property
		Public ReadOnly Property Anexos_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Anexos_ep_W Is Nothing Then
					_Anexos_ep_W = TearOff.Anexos_ep
				End If
				Return _Anexos_ep_W
			End Get
		End Property
		Public ReadOnly Property DataCad_ep() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataCad_ep_W Is Nothing Then
					_DataCad_ep_W = TearOff.DataCad_ep
				End If
				Return _DataCad_ep_W
			End Get
		End Property

		Private _Empresa_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Obra_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Item_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Mes_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Serv_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Prod_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Contrato_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Sequencia_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Qtde_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Usuario_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataCad_ep_W As Talledex.UAU.DAL.WhereParameter = Nothing

		''' <summary>
		''' Clears every cached condition and then calls FlushWhereParameters on the query. After a
		''' reset, the next column access registers a new condition instead of returning one the
		''' query no longer holds.
		''' </summary>
		Public Sub WhereClauseReset()

		_Empresa_ep_W = Nothing
		_Obra_ep_W = Nothing
		_Item_ep_W = Nothing
		_Mes_ep_W = Nothing
		_Serv_ep_W = Nothing
		_Prod_ep_W = Nothing
		_Contrato_ep_W = Nothing
		_Sequencia_ep_W = Nothing
		_Qtde_ep_W = Nothing
		_Usuario_ep_W = Nothing
		_Anexos_ep_W = Nothing
		_DataCad_ep_W = Nothing
			' The caches are cleared before the flush; both steps are needed, because clearing
			' only the caches would leave the old conditions active in the query.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
		''' <summary>
		''' Nested inside WhereClause so it can reach the clause's private _entity. Each property
		''' builds a new WhereParameter for its column using the column name, a fresh Parameters
		''' object and the Equal operand, and adds it to the entity's Query under the entity's
		''' QuerySource.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					' Registration happens inside the property getter, so merely reading
					' TearOff.Empresa_ep (for example in a debugger watch) adds a condition to the
					' query.
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_ep, Parameters.Empresa_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_ep, Parameters.Obra_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Item_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Item_ep, Parameters.Item_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Mes_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Mes_ep, Parameters.Mes_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Serv_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Serv_ep, Parameters.Serv_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Prod_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Prod_ep, Parameters.Prod_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Contrato_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Contrato_ep, Parameters.Contrato_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Sequencia_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Sequencia_ep, Parameters.Sequencia_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Qtde_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Qtde_ep, Parameters.Qtde_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Usuario_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Usuario_ep, Parameters.Usuario_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_ep, Parameters.Anexos_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_ep() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim parametro As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataCad_ep, Parameters.DataCad_ep, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property


			Private _clause As WhereClause
		End Class
	End Class

	''' <summary>
	''' Creates the AggregateClause on first access, following the same lazy pattern as Where.
	''' </summary>
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds aggregate entries for this entity's query. As with WhereClause, each column property
	''' caches one AggregateParameter, and TearOff creates and registers a new one on every read.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

		Public ReadOnly Property Empresa_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Empresa_ep_W Is Nothing Then
					_Empresa_ep_W = TearOff.Empresa_ep
				End If
				Return _Empresa_ep_W
			End Get
		End Property
		Public ReadOnly Property Obra_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Obra_ep_W Is Nothing Then
					_Obra_ep_W = TearOff.Obra_ep
				End If
				Return _Obra_ep_W
			End Get
		End Property
		Public ReadOnly Property Item_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Item_ep_W Is Nothing Then
					_Item_ep_W = TearOff.Item_ep
				End If
				Return _Item_ep_W
			End Get
		End Property
		Public ReadOnly Property Mes_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Mes_ep_W Is Nothing Then
					_Mes_ep_W = TearOff.Mes_ep
				End If
				Return _Mes_ep_W
			End Get
		End Property
		Public ReadOnly Property Serv_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Serv_ep_W Is Nothing Then
					_Serv_ep_W = TearOff.Serv_ep
				End If
				Return _Serv_ep_W
			End Get
		End Property
		Public ReadOnly Property Prod_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Prod_ep_W Is Nothing Then
					_Prod_ep_W = TearOff.Prod_ep
				End If
				Return _Prod_ep_W
			End Get
		End Property
		Public ReadOnly Property Contrato_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Contrato_ep_W Is Nothing Then
					_Contrato_ep_W = TearOff.Contrato_ep
				End If
				Return _Contrato_ep_W
			End Get
		End Property
		Public ReadOnly Property Sequencia_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Sequencia_ep_W Is Nothing Then
					_Sequencia_ep_W = TearOff.Sequencia_ep
				End If
				Return _Sequencia_ep_W
			End Get
		End Property
		Public ReadOnly Property Qtde_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Qtde_ep_W Is Nothing Then
					_Qtde_ep_W = TearOff.Qtde_ep
				End If
				Return _Qtde_ep_W
			End Get
		End Property
		Public ReadOnly Property Usuario_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Usuario_ep_W Is Nothing Then
					_Usuario_ep_W = TearOff.Usuario_ep
				End If
				Return _Usuario_ep_W
			End Get
		End Property
		Public ReadOnly Property Anexos_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Anexos_ep_W Is Nothing Then
					_Anexos_ep_W = TearOff.Anexos_ep
				End If
				Return _Anexos_ep_W
			End Get
		End Property
		Public ReadOnly Property DataCad_ep() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataCad_ep_W Is Nothing Then
					_DataCad_ep_W = TearOff.DataCad_ep
				End If
				Return _DataCad_ep_W
			End Get
		End Property

		Private _Empresa_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Obra_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Item_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Mes_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Serv_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Prod_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Contrato_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Sequencia_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Qtde_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Usuario_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataCad_ep_W As Talledex.UAU.DAL.AggregateParameter = Nothing


		''' <summary>
		''' Drops every cached aggregate parameter and then calls FlushAggregateParameters on the
		''' query, so the next column access registers a new one.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_ep_W = Nothing
		_Obra_ep_W = Nothing
		_Item_ep_W = Nothing
		_Mes_ep_W = Nothing
		_Serv_ep_W = Nothing
		_Prod_ep_W = Nothing
		_Contrato_ep_W = Nothing
		_Sequencia_ep_W = Nothing
		_Qtde_ep_W = Nothing
		_Usuario_ep_W = Nothing
		_Anexos_ep_W = Nothing
		_DataCad_ep_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
		''' <summary>
		''' Each property creates an AggregateParameter from the column name and a new Parameters
		''' object and passes it to Query.AddAggregateParameter. Unlike the WHERE path, no
		''' QuerySource is passed here.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			Public ReadOnly Property Empresa_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_ep, Parameters.Empresa_ep)
					' Registration happens on every read of these properties; only the cached
					' properties on AggregateClause prevent duplicate entries.
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_ep, Parameters.Obra_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Item_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Item_ep, Parameters.Item_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Mes_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Mes_ep, Parameters.Mes_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Serv_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Serv_ep, Parameters.Serv_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Prod_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Prod_ep, Parameters.Prod_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Contrato_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Contrato_ep, Parameters.Contrato_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Sequencia_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Sequencia_ep, Parameters.Sequencia_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Qtde_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Qtde_ep, Parameters.Qtde_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Usuario_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Usuario_ep, Parameters.Usuario_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Anexos_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_ep, Parameters.Anexos_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property DataCad_ep() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim parametro As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataCad_ep, Parameters.DataCad_ep)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
	End Class

	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Runs the required-value checks shared by AddNew, Insert and Alter. Any exception from
    ''' ValidaDadosNotNull is rethrown unchanged.
    ''' </summary>
    Private Sub ValidaDados(objEstruturaPlanInfo As EstruturaPlanInfo)
        Try
            ValidaDadosNotNull(objEstruturaPlanInfo)


        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace, so this handler
            ' leaves what callers see unchanged; the same holds for the other Try/Catch blocks in
            ' this class.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(Contrato_ep As Int32, Empresa_ep As Int16, Item_ep As String, Mes_ep As DateTime, Obra_ep As String, Prod_ep As Int32, Sequencia_ep As String, Serv_ep As String)



    End Sub

    ''' <summary>
    ''' Collects the names of required columns that are unset and throws one
    ''' ExceptionValoresInvalidos listing all of them, rather than stopping at the first one found.
    ''' Only the four string key columns and Mes_ep are checked. An empty string passes, because the
    ''' test is for Nothing only.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objEstruturaPlanInfo As EstruturaPlanInfo)
        Dim Colunas As String = ""
        Try

            If objEstruturaPlanInfo.Obra_ep Is Nothing Then
                Colunas &= "Obra_ep,"
            End If
            If objEstruturaPlanInfo.Item_ep Is Nothing Then
                Colunas &= "Item_ep,"
            End If
            ' A VB date literal with only a time part falls on 1 January of year 1, which is the
            ' default value of an unassigned Date; an Mes_ep left unset is therefore reported.
            If objEstruturaPlanInfo.Mes_ep = #12:00:00 AM# Then
                Colunas &= "Mes_ep,"
            End If
            If objEstruturaPlanInfo.Serv_ep Is Nothing Then
                Colunas &= "Serv_ep,"
            End If
            If objEstruturaPlanInfo.Sequencia_ep Is Nothing Then
                Colunas &= "Sequencia_ep,"
            End If
            ' The list keeps a trailing comma. For example, with Obra_ep Nothing and Mes_ep unset,
            ' the second argument is "Obra_ep,Mes_ep,".
            If Colunas <> "" Then
                Throw New ExceptionValoresInvalidos("", Colunas)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Fills a row of the recordset from an info object, reusing an existing row with the same key
    ''' when one is found, and otherwise adding a new one. The values are only placed in the
    ''' recordset here; no command is built.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEstruturaPlanInfo As EstruturaPlanInfo)
        Try
            ValidaDados(objEstruturaPlanInfo)

            ' When the recordset is empty there is nothing to search, so a row is added straight
            ' away.
            If Me.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' When the lookup leaves DefaultView at EOF, no row has this key and a new one is
                ' added. Otherwise the cursor stays on the matching row and the assignments below
                ' overwrite it.
                MyBase.FindByPrimaryKey(objEstruturaPlanInfo)
                If MyBase.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If
            ' The key columns are always copied. On a row that was found, they are rewritten with
            ' the same values the lookup matched on.
            Me.Empresa_ep = objEstruturaPlanInfo.Empresa_ep
            Me.Obra_ep = objEstruturaPlanInfo.Obra_ep
            Me.Item_ep = objEstruturaPlanInfo.Item_ep
            Me.Mes_ep = objEstruturaPlanInfo.Mes_ep
            Me.Serv_ep = objEstruturaPlanInfo.Serv_ep
            Me.Prod_ep = objEstruturaPlanInfo.Prod_ep
            Me.Contrato_ep = objEstruturaPlanInfo.Contrato_ep
            Me.Sequencia_ep = objEstruturaPlanInfo.Sequencia_ep
            ' For each nullable column, a null in the info object becomes a null in the row, so a
            ' found row loses any earlier value in that column instead of keeping it.
            If objEstruturaPlanInfo.IsColumnNull(objEstruturaPlanInfo.ColumnNames().Qtde_ep) Then
                MyBase.SetColumnNull(objEstruturaPlanInfo.ColumnNames().Qtde_ep)
            Else
                Me.Qtde_ep = objEstruturaPlanInfo.Qtde_ep
            End If
            If objEstruturaPlanInfo.IsColumnNull(objEstruturaPlanInfo.ColumnNames().Usuario_ep) Then
                MyBase.SetColumnNull(objEstruturaPlanInfo.ColumnNames().Usuario_ep)
            Else
                Me.Usuario_ep = objEstruturaPlanInfo.Usuario_ep
            End If
            If objEstruturaPlanInfo.IsColumnNull(objEstruturaPlanInfo.ColumnNames().Anexos_ep) Then
                MyBase.SetColumnNull(objEstruturaPlanInfo.ColumnNames().Anexos_ep)
            Else
                Me.Anexos_ep = objEstruturaPlanInfo.Anexos_ep
            End If
            If objEstruturaPlanInfo.IsColumnNull(objEstruturaPlanInfo.ColumnNames().DataCad_ep) Then
                MyBase.SetColumnNull(objEstruturaPlanInfo.ColumnNames().DataCad_ep)
            Else
                Me.DataCad_ep = objEstruturaPlanInfo.DataCad_ep
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Checks the required key values and then hands the info object to the base Insert; nothing is
    ''' passed to the base when validation throws.
    ''' </summary>
    Public Sub Insert(objEstruturaPlanInfo As EstruturaPlanInfo)
        Try
            ValidaDados(objEstruturaPlanInfo)

            MyBase.Insert(objEstruturaPlanInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Same order as Insert: the validation runs first, and the base Alter only runs if it passes.
    ''' </summary>
    Public Sub Alter(objEstruturaPlanInfo As EstruturaPlanInfo)
        Try
            ValidaDados(objEstruturaPlanInfo)

            MyBase.Alter(objEstruturaPlanInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Builds an EstruturaPlanInfo holding only the eight key values and passes it to the other
    ''' Delete overload, so both overloads end in the same code.
    ''' </summary>
    Public Sub Delete(Contrato_ep As Int32, Empresa_ep As Int16, Item_ep As String, Mes_ep As DateTime, Obra_ep As String, Prod_ep As Int32, Sequencia_ep As String, Serv_ep As String)
        Try
            ValidaDELETE(Contrato_ep, Empresa_ep, Item_ep, Mes_ep, Obra_ep, Prod_ep, Sequencia_ep, Serv_ep)

            Dim objEstruturaPlanInfo As New EstruturaPlanInfo
            objEstruturaPlanInfo.Empresa_ep = Empresa_ep
            objEstruturaPlanInfo.Obra_ep = Obra_ep
            objEstruturaPlanInfo.Item_ep = Item_ep
            objEstruturaPlanInfo.Mes_ep = Mes_ep
            objEstruturaPlanInfo.Serv_ep = Serv_ep
            objEstruturaPlanInfo.Prod_ep = Prod_ep
            objEstruturaPlanInfo.Contrato_ep = Contrato_ep
            objEstruturaPlanInfo.Sequencia_ep = Sequencia_ep
            Delete(objEstruturaPlanInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Runs the base Delete for the info object and then, if any rows are loaded, finds the row
    ''' with the same key in the recordset and removes it, so the loaded data no longer shows the
    ''' deleted row.
    ''' </summary>
    Public Sub Delete(objEstruturaPlanInfo As EstruturaPlanInfo)
        Dim objEstruturaPlan As New EstruturaPlan
        Try
            ValidaDELETE(objEstruturaPlanInfo.Contrato_ep, objEstruturaPlanInfo.Empresa_ep, objEstruturaPlanInfo.Item_ep, objEstruturaPlanInfo.Mes_ep, objEstruturaPlanInfo.Obra_ep, objEstruturaPlanInfo.Prod_ep, objEstruturaPlanInfo.Sequencia_ep, objEstruturaPlanInfo.Serv_ep)

            MyBase.Delete(objEstruturaPlanInfo)
            ' RowCount is an Integer used as a condition, so any nonzero count enters this branch
            ' and zero skips the local clean-up.
            If Me.RowCount Then
                ' This call before FindByPrimaryKey and RestaurarPosicaoFiltro after it form a
                ' pair around the lookup, which moves DefaultView; keep both calls whenever this
                ' block is changed.
                MyBase.ArmazenarPosicaoEFiltro()
                ' A separate object carrying only the key columns is used for the lookup, so that
                ' the search depends on the key alone.
                Dim objKey As New EstruturaPlanInfo
                objKey.Empresa_ep = objEstruturaPlanInfo.Empresa_ep
                objKey.Obra_ep = objEstruturaPlanInfo.Obra_ep
                objKey.Item_ep = objEstruturaPlanInfo.Item_ep
                objKey.Mes_ep = objEstruturaPlanInfo.Mes_ep
                objKey.Serv_ep = objEstruturaPlanInfo.Serv_ep
                objKey.Prod_ep = objEstruturaPlanInfo.Prod_ep
                objKey.Contrato_ep = objEstruturaPlanInfo.Contrato_ep
                objKey.Sequencia_ep = objEstruturaPlanInfo.Sequencia_ep
                MyBase.FindByPrimaryKey(objKey)
                If Not Me.DefaultView.EOF Then
                    ' Deletes only the current record, the one the lookup landed on, and then
                    ' calls AcceptChanges for that same record. Both steps are skipped when the
                    ' lookup found no row (EOF).
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Factory for the ADO parameters of each column, with name, type and size. Every property read
    ''' calls CriaADODBAParameter again and returns a new object, so a parameter's value or state
    ''' never carries over from one command to another.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

        Public Shared ReadOnly Property Empresa_ep As UAUADODB.Parameter
            Get
                ' A size of 0 is passed for the fixed-size types (SmallInt, Int, DateTime,
                ' TinyInt); only the VarChar columns give a length.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_ep", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_ep As UAUADODB.Parameter
            Get
                ' The VarChar lengths are Obra_ep 5, Item_ep 50, Serv_ep 10, Sequencia_ep 20 and
                ' Usuario_ep 8. A string longer than its column's length goes to the parameter as
                ' it is; this class does not trim it.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_ep", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_ep", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Mes_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Mes_ep", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_ep", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_ep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_ep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Sequencia_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Sequencia_ep", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_ep As UAUADODB.Parameter
            Get
                ' Unlike the other columns, Qtde_ep passes an ADO DataTypeEnum value instead of an
                ' SqlDbType, plus the two extra arguments 18 and 6.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_ep", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Usuario_ep", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Anexos_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_ep", SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataCad_ep", SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class

    Public Function GetInfoData() As EstruturaPlanInfo
        Dim objEstruturaPlanInfo As New EstruturaPlanInfo
        ' This is False when the cursor is at BOF or EOF, which in ADO means there is no
        ' current row. In that case an empty EstruturaPlanInfo is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objEstruturaPlanInfo.Empresa_ep = (Me.Empresa_ep)

            objEstruturaPlanInfo.Obra_ep = (Me.Obra_ep)

            objEstruturaPlanInfo.Item_ep = (Me.Item_ep)

            objEstruturaPlanInfo.Mes_ep = (Me.Mes_ep)

            objEstruturaPlanInfo.Serv_ep = (Me.Serv_ep)

            objEstruturaPlanInfo.Prod_ep = (Me.Prod_ep)

            objEstruturaPlanInfo.Contrato_ep = (Me.Contrato_ep)

            objEstruturaPlanInfo.Sequencia_ep = (Me.Sequencia_ep)
            ' A nullable column that is null in the row is not copied, so the returned object
            ' keeps its own default for that property, and callers must check for null on the info
            ' object rather than test the value.
            If Not MyBase.IsColumnNull(ColumnNames.Qtde_ep) Then
                objEstruturaPlanInfo.Qtde_ep = (Me.Qtde_ep)
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Usuario_ep) Then
                objEstruturaPlanInfo.Usuario_ep = (Me.Usuario_ep)
            End If
            If Not MyBase.IsColumnNull(ColumnNames.Anexos_ep) Then
                objEstruturaPlanInfo.Anexos_ep = (Me.Anexos_ep)
            End If
            If Not MyBase.IsColumnNull(ColumnNames.DataCad_ep) Then
                objEstruturaPlanInfo.DataCad_ep = (Me.DataCad_ep)
            End If
        End If
        Return objEstruturaPlanInfo
    End Function
    ''' <summary>
    ''' Compile-time constants for the twelve column names, used by the s_ properties, GetInfoData
    ''' and the Where, Aggregate and join builders. Their values must match the parameter names
    ''' without "@", since GetInsertCommand builds its column list from those.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

        Public Const Empresa_ep As String = "Empresa_ep"
        Public Const Obra_ep As String = "Obra_ep"
        Public Const Item_ep As String = "Item_ep"
        Public Const Mes_ep As String = "Mes_ep"
        Public Const Serv_ep As String = "Serv_ep"
        Public Const Prod_ep As String = "Prod_ep"
        Public Const Contrato_ep As String = "Contrato_ep"
        Public Const Sequencia_ep As String = "Sequencia_ep"
        Public Const Qtde_ep As String = "Qtde_ep"
        Public Const Usuario_ep As String = "Usuario_ep"
        Public Const Anexos_ep As String = "Anexos_ep"
        Public Const DataCad_ep As String = "DataCad_ep"

    End Class

    ''' <summary>
    ''' COM-visible copy of the column names as read-only properties, reached through
    ''' ColumnNamesCOM. Each property returns the same text as the matching ColumnNames constant, so
    ''' renaming a column means changing both.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class EstruturaPlanColumnNames
        Public ReadOnly Property Empresa_ep() As String
            Get
                Return "Empresa_ep"
            End Get
        End Property
        Public ReadOnly Property Obra_ep() As String
            Get
                Return "Obra_ep"
            End Get
        End Property
        Public ReadOnly Property Item_ep() As String
            Get
                Return "Item_ep"
            End Get
        End Property
        Public ReadOnly Property Mes_ep() As String
            Get
                Return "Mes_ep"
            End Get
        End Property
        Public ReadOnly Property Serv_ep() As String
            Get
                Return "Serv_ep"
            End Get
        End Property
        Public ReadOnly Property Prod_ep() As String
            Get
                Return "Prod_ep"
            End Get
        End Property
        Public ReadOnly Property Contrato_ep() As String
            Get
                Return "Contrato_ep"
            End Get
        End Property
        Public ReadOnly Property Sequencia_ep() As String
            Get
                Return "Sequencia_ep"
            End Get
        End Property
        Public ReadOnly Property Qtde_ep() As String
            Get
                Return "Qtde_ep"
            End Get
        End Property
        Public ReadOnly Property Usuario_ep() As String
            Get
                Return "Usuario_ep"
            End Get
        End Property
        Public ReadOnly Property Anexos_ep() As String
            Get
                Return "Anexos_ep"
            End Get
        End Property
        Public ReadOnly Property DataCad_ep() As String
            Get
                Return "DataCad_ep"
            End Get
        End Property

    End Class

	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and manages the conditions of that join.
	''' Column properties cache a JoinCondition each, and since JoinsProxy returns a new JoinClause
	''' on every lookup, duplicates are kept out by the keyed JoinConditions collection and not by
	''' these caches.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		Public ReadOnly Property [TearOff]() As JoinClause.TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New JoinClause.TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Result columns are added to the wrapped JoinParameter, not to this wrapper, so they stay
		''' in place after the JoinClause object itself is discarded.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions in the JoinParameter and also nulls every cached condition.
		''' Without the second step, the properties would keep returning conditions that are no
		''' longer in the collection.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_ep_J = Nothing
			Me._Obra_ep_J = Nothing
			Me._Item_ep_J = Nothing
			Me._Mes_ep_J = Nothing
			Me._Serv_ep_J = Nothing
			Me._Prod_ep_J = Nothing
			Me._Contrato_ep_J = Nothing
			Me._Sequencia_ep_J = Nothing
			Me._Qtde_ep_J = Nothing
			Me._Usuario_ep_J = Nothing
			Me._Anexos_ep_J = Nothing
			Me._DataCad_ep_J = Nothing
		End Sub

		''' <summary>
		''' Adds, or returns an existing, join condition keyed by column, optionally qualified by
		''' another join's alias. When a condition with the key is already present it is returned as
		''' it is, so the Operand argument has no effect on a second call for the same key.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

			Dim key As String
			' With no source join, the key is the bare column name, such as "Obra_ep". With a
			' source join whose JoinedAlias is P, the key becomes "[P].[Obra_ep]", so the same
			' column joined from different aliases yields separate conditions.
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			Dim condicao As Talledex.UAU.DAL.JoinCondition
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				condicao = _joinparameter.JoinConditions(key)
			Else
				' A new condition takes the key, the parameter and the chosen operand, and an
				' empty string, False and two Nothing values fill the remaining arguments. Unlike
				' TearOffJoinParameter, no table name is given.
				condicao = New Talledex.UAU.DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(condicao)
			End If

			Return condicao
		End Function

		''' <summary>
		''' The first read takes the condition from TearOff, which finds or creates it by column
		''' name, and caches it; later reads on this same JoinClause return the cached object.
		''' </summary>
		Public ReadOnly Property Empresa_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Empresa_ep_J Is Nothing Then
					_Empresa_ep_J = Me.TearOff.Empresa_ep
				End If
				Return _Empresa_ep_J
			End Get
		End Property

		Public ReadOnly Property Obra_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Obra_ep_J Is Nothing Then
					_Obra_ep_J = Me.TearOff.Obra_ep
				End If
				Return _Obra_ep_J
			End Get
		End Property

		Public ReadOnly Property Item_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Item_ep_J Is Nothing Then
					_Item_ep_J = Me.TearOff.Item_ep
				End If
				Return _Item_ep_J
			End Get
		End Property

		Public ReadOnly Property Mes_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Mes_ep_J Is Nothing Then
					_Mes_ep_J = Me.TearOff.Mes_ep
				End If
				Return _Mes_ep_J
			End Get
		End Property

		Public ReadOnly Property Serv_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Serv_ep_J Is Nothing Then
					_Serv_ep_J = Me.TearOff.Serv_ep
				End If
				Return _Serv_ep_J
			End Get
		End Property

		Public ReadOnly Property Prod_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Prod_ep_J Is Nothing Then
					_Prod_ep_J = Me.TearOff.Prod_ep
				End If
				Return _Prod_ep_J
			End Get
		End Property

		Public ReadOnly Property Contrato_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Contrato_ep_J Is Nothing Then
					_Contrato_ep_J = Me.TearOff.Contrato_ep
				End If
				Return _Contrato_ep_J
			End Get
		End Property

		Public ReadOnly Property Sequencia_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Sequencia_ep_J Is Nothing Then
					_Sequencia_ep_J = Me.TearOff.Sequencia_ep
				End If
				Return _Sequencia_ep_J
			End Get
		End Property

		Public ReadOnly Property Qtde_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Qtde_ep_J Is Nothing Then
					_Qtde_ep_J = Me.TearOff.Qtde_ep
				End If
				Return _Qtde_ep_J
			End Get
		End Property

		Public ReadOnly Property Usuario_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Usuario_ep_J Is Nothing Then
					_Usuario_ep_J = Me.TearOff.Usuario_ep
				End If
				Return _Usuario_ep_J
			End Get
		End Property

		Public ReadOnly Property Anexos_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Anexos_ep_J Is Nothing Then
					_Anexos_ep_J = Me.TearOff.Anexos_ep
				End If
				Return _Anexos_ep_J
			End Get
		End Property

		Public ReadOnly Property DataCad_ep As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DataCad_ep_J Is Nothing Then
					_DataCad_ep_J = Me.TearOff.DataCad_ep
				End If
				Return _DataCad_ep_J
			End Get
		End Property

		Private _Empresa_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Obra_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Item_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Mes_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Serv_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Prod_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Contrato_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Sequencia_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Qtde_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Usuario_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataCad_ep_J As Talledex.UAU.DAL.JoinCondition = Nothing

		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter
		''' <summary>
		''' Each property looks up its column's bare name in the JoinConditions collection and
		''' creates and adds a condition only when none exists. Reading a property twice therefore
		''' never adds a second condition, unlike the WHERE and aggregate tear-offs.
		''' </summary>
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub


			Public ReadOnly Property Empresa_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					' The key is the bare column name, the same key AddJoinCondition uses when it
					' gets no source join, so both paths find and share one condition for a given
					' column.
					If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Empresa_ep)
					Else
						' The new condition defaults to Equal and carries "EstruturaPlan" as its
						' last argument, where AddJoinCondition passes Nothing.
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Empresa_ep, Parameters.Empresa_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Obra_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Obra_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Obra_ep, Parameters.Obra_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Item_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Item_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Item_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Item_ep, Parameters.Item_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Mes_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Mes_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Mes_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Mes_ep, Parameters.Mes_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Serv_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Serv_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Serv_ep, Parameters.Serv_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Prod_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Prod_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Prod_ep, Parameters.Prod_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Contrato_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Contrato_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Contrato_ep, Parameters.Contrato_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Sequencia_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Sequencia_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Sequencia_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Sequencia_ep, Parameters.Sequencia_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Qtde_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Qtde_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Qtde_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Qtde_ep, Parameters.Qtde_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Usuario_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Usuario_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Usuario_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Usuario_ep, Parameters.Usuario_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Anexos_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.Anexos_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.Anexos_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.Anexos_ep, Parameters.Anexos_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property DataCad_ep() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim condicao As Talledex.UAU.DAL.JoinCondition
					If _clause.JoinConditions.ContainsKey(ColumnNames.DataCad_ep) Then
						condicao = _clause.JoinConditions(ColumnNames.DataCad_ep)
					Else
						condicao = New Talledex.UAU.DAL.JoinCondition(ColumnNames.DataCad_ep, Parameters.DataCad_ep, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "EstruturaPlan")
						_clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property


			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class
	End Class

	''' <summary>
	''' Joins list registered with the query by the Joins property. Lookup by alias is overridden to
	''' return typed JoinClause wrappers for this entity's columns.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If Me.Contains(JoinedAlias) Then
					' A new JoinClause is returned on every lookup, so any cached conditions
					' inside it last only as long as the caller keeps that object. When the alias
					' is not present, the result is Nothing, and the caller must check for that
					' before using it.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
End Class
