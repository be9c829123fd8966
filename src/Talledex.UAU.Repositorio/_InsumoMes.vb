' Maps rows of the InsumoMes table onto an ADO-based entity. Typed and string properties read and
' write the current row through the base class, while nested classes build parameters, column-name
' lists, and filter, aggregate and join criteria for the base query object. The constructor sets
' QuerySource, and every generated SQL text and where criterion reads that table name back.
' Changes go through AddNew, Insert, Alter and the two Delete overloads, and the base class
' obtains its insert, update and delete commands from the overridden Get*Command functions, which
' share CreateParameters so column order stays aligned. GetInfoData copies the current row back
' out into an InsumoMesInfo.
#Region "Imports"

Imports System
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports UAUADODB
Imports Talledex.UAU.DAL

#End Region
''' <summary>
''' This class maps to the table InsumoMes in the database.
'''
''' </summary>
Public MustInherit Class _InsumoMes
	Inherits SqlClientEntity

	''' <summary>
	''' QuerySource must be set before any load or command build, since LoadAll, LoadByPrimaryKey,
	''' the three command builders and TearOffWhereParameter all splice it into SQL or pass it as
	''' the table name.
	''' </summary>
	Public Sub New()
		Me.QuerySource = "InsumoMes"
	End Sub

	''' <summary>
	''' Only forwards to the base AddNew; the Overloads AddNew that takes an InsumoMesInfo calls
	''' MyBase.AddNew directly, so code placed in this override would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Passes Nothing as the parameter list because the statement has no placeholders; the table
	''' name is concatenated without the square brackets that the other statements in this class put
	''' around it.
	''' </summary>
	Public Function LoadAll() As Boolean
		Dim parametros As ListDictionary = Nothing
		Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Arguments are listed alphabetically, as in GetPrimaryKeyFields, but the parameters are added
	''' in column order Empresa, Obra, CodIns, Mes, which is the same order GetDeleteCommand uses.
	''' The result is whatever LoadFromSql reports; no row count is checked here.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodIns_insm As String, ByVal Empresa_insm As Short, ByVal Mes_insm As DateTime, ByVal Obra_insm As String) As Boolean
		Dim parametros As New ListDictionary()
		Dim condicao As String = ""
		' The ListDictionary pairs each Parameter built by the Parameters class with the value
		' supplied by the caller.
		parametros.Add(Parameters.Empresa_insm, Empresa_insm)
		parametros.Add(Parameters.Obra_insm, Obra_insm)
		parametros.Add(Parameters.CodIns_insm, CodIns_insm)
		parametros.Add(Parameters.Mes_insm, Mes_insm)
		' The SQL batch begins with the text that UAUADODBUtil.CriaDeclaracaoParametros builds
		' from the four parameters, and the SELECT is appended after it.
		Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' condicao is still empty at this point, so this text ends at WHERE, and the key condition
		' is appended only on the Return line after GetWherePrimaryKey fills condicao. Moving that
		' assignment above this line without removing the later append would put the condition
		' into the SQL twice.
		sql = sql & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & condicao
		condicao = MyBase.GetWherePrimaryKey()
		Return MyBase.LoadFromSql(sql & condicao, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Creates one InsumoMesColumnNames on the first call and returns that same instance on later
	''' calls, giving COM callers an object whose properties return the column names.
	''' </summary>
	Public Function ColumnNamesCOM() As InsumoMesColumnNames
		If _columnNamesCOM Is Nothing Then
			_columnNamesCOM = New InsumoMesColumnNames()
		End If
		Return _columnNamesCOM
	End Function
	Private _columnNamesCOM As InsumoMesColumnNames

#Region "Properties"

	''' <summary>
	''' Each typed accessor follows one pattern: GetField receives both the MyFields slot for the
	''' column and the column name, and the base GetShort, GetString, GetDateTime or GetByte reads
	''' the current row through its result. For Short, Byte and DateTime columns the setters take
	''' value types, so a null can only be written through SetColumnNull or the matching s_
	''' property.
	''' </summary>
	Public Overridable Property Empresa_insm() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_insm, "Empresa_insm"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_insm, "Empresa_insm"), Value)
		End Set
	End Property

	''' <summary>
	''' Part of the four-column key listed in GetPrimaryKeyFields; its parameter is VarChar with
	''' size 5.
	''' </summary>
	Public Overridable Property Obra_insm() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_insm, "Obra_insm"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_insm, "Obra_insm"), Value)
		End Set
	End Property

	''' <summary>
	''' Key column whose parameter is VarChar with size 10, the widest string column here.
	''' </summary>
	Public Overridable Property CodIns_insm() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodIns_insm, "CodIns_insm"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodIns_insm, "CodIns_insm"), Value)
		End Set
	End Property

	''' <summary>
	''' Key column of DateTime type; ValidaDadosNotNull checks it separately from the two string key
	''' columns.
	''' </summary>
	Public Overridable Property Mes_insm() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(fields.Mes_insm, "Mes_insm"))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(fields.Mes_insm, "Mes_insm"), Value)
		End Set
	End Property

	''' <summary>
	''' Tpagto_insm and FezFolha_insm are the two Byte columns, and both are bound as TinyInt in the
	''' Parameters class.
	''' </summary>
	Public Overridable Property Tpagto_insm() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.Tpagto_insm, "Tpagto_insm"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.Tpagto_insm, "Tpagto_insm"), Value)
		End Set
	End Property

	''' <summary>
	''' Ncompra_insm, NumPgto_insm, Compra_insm, AntCompra_insm and Util_insm are Short columns
	''' bound as SmallInt, like the key column Empresa_insm.
	''' </summary>
	Public Overridable Property Ncompra_insm() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Ncompra_insm, "Ncompra_insm"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Ncompra_insm, "Ncompra_insm"), Value)
		End Set
	End Property

	Public Overridable Property NumPgto_insm() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.NumPgto_insm, "NumPgto_insm"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.NumPgto_insm, "NumPgto_insm"), Value)
		End Set
	End Property

	Public Overridable Property Compra_insm() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Compra_insm, "Compra_insm"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Compra_insm, "Compra_insm"), Value)
		End Set
	End Property

	Public Overridable Property AntCompra_insm() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.AntCompra_insm, "AntCompra_insm"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.AntCompra_insm, "AntCompra_insm"), Value)
		End Set
	End Property

	Public Overridable Property Util_insm() As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Util_insm, "Util_insm"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Util_insm, "Util_insm"), Value)
		End Set
	End Property

	''' <summary>
	''' Tvenc_insm and Tcompra_insm are nullable string columns bound as VarChar with size 5; AddNew
	''' and GetInfoData check them for null before copying.
	''' </summary>
	Public Overridable Property Tvenc_insm() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tvenc_insm, "Tvenc_insm"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tvenc_insm, "Tvenc_insm"), Value)
		End Set
	End Property

	Public Overridable Property Tcompra_insm() As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Tcompra_insm, "Tcompra_insm"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Tcompra_insm, "Tcompra_insm"), Value)
		End Set
	End Property

	Public Overridable Property FezFolha_insm() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(fields.FezFolha_insm, "FezFolha_insm"))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(fields.FezFolha_insm, "FezFolha_insm"), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties map a null column to String.Empty and back. The getter checks IsColumnNull
	''' first, so a null never reaches GetShortAsString. The setter calls SetColumnNull for
	''' String.Empty and otherwise converts the text with SetShortAsString and stores it through the
	''' typed Empresa_insm setter, so "12" becomes 12.
	''' </summary>
	Public Overridable Property s_Empresa_insm() As String
		Get
			If MyBase.IsColumnNull("Empresa_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_insm, "Empresa_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			' Under VB string comparison a Nothing value also equals String.Empty, so both Nothing
			' and "" set the column to null. Any other text, including a single space, goes to the
			' conversion helper.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_insm")
			Else
				Empresa_insm = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' For string columns an empty string and a null cannot be told apart: assigning "" stores a
	''' null, and a stored null reads back as "".
	''' </summary>
	Public Overridable Property s_Obra_insm() As String
		Get
			If MyBase.IsColumnNull("Obra_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_insm, "Obra_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_insm")
			Else
				Obra_insm = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodIns_insm() As String
		Get
			If MyBase.IsColumnNull("CodIns_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodIns_insm, "CodIns_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodIns_insm")
			Else
				CodIns_insm = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Date text is parsed by SetDateTimeAsString and written through Mes_insm, while reading
	''' formats the value with GetDateTimeAsString, so the accepted and produced text format is
	''' decided by the base class.
	''' </summary>
	Public Overridable Property s_Mes_insm() As String
		Get
			If MyBase.IsColumnNull("Mes_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.Mes_insm, "Mes_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Mes_insm")
			Else
				Mes_insm = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Byte columns convert through SetByteAsString and GetByteAsString and reach the typed setter
	''' as Byte, so values must fit 0 to 255, matching the TinyInt parameter.
	''' </summary>
	Public Overridable Property s_Tpagto_insm() As String
		Get
			If MyBase.IsColumnNull("Tpagto_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.Tpagto_insm, "Tpagto_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Tpagto_insm")
			Else
				Tpagto_insm = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same null-to-empty pattern as s_Empresa_insm, using the Short conversion
	''' helpers.
	''' </summary>
	Public Overridable Property s_Ncompra_insm() As String
		Get
			If MyBase.IsColumnNull("Ncompra_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Ncompra_insm, "Ncompra_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Ncompra_insm")
			Else
				Ncompra_insm = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPgto_insm() As String
		Get
			If MyBase.IsColumnNull("NumPgto_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.NumPgto_insm, "NumPgto_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumPgto_insm")
			Else
				NumPgto_insm = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Compra_insm() As String
		Get
			If MyBase.IsColumnNull("Compra_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Compra_insm, "Compra_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Compra_insm")
			Else
				Compra_insm = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_AntCompra_insm() As String
		Get
			If MyBase.IsColumnNull("AntCompra_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.AntCompra_insm, "AntCompra_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("AntCompra_insm")
			Else
				AntCompra_insm = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Util_insm() As String
		Get
			If MyBase.IsColumnNull("Util_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Util_insm, "Util_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Util_insm")
			Else
				Util_insm = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the same pattern as s_Obra_insm, so an empty string assigned here is stored as null.
	''' </summary>
	Public Overridable Property s_Tvenc_insm() As String
		Get
			If MyBase.IsColumnNull("Tvenc_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tvenc_insm, "Tvenc_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Tvenc_insm")
			Else
				Tvenc_insm = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Tcompra_insm() As String
		Get
			If MyBase.IsColumnNull("Tcompra_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Tcompra_insm, "Tcompra_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Tcompra_insm")
			Else
				Tcompra_insm = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Follows the Byte pattern of s_Tpagto_insm.
	''' </summary>
	Public Overridable Property s_FezFolha_insm() As String
		Get
			If MyBase.IsColumnNull("FezFolha_insm") Then
				Return String.Empty
			Else
				Return MyBase.GetByteAsString(MyBase.GetField(fields.FezFolha_insm, "FezFolha_insm"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("FezFolha_insm")
			Else
				FezFolha_insm = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

#Region "Where Clause Usage"
	''' <summary>
	''' Created on the first access to Where and then reused, so the WhereParameter objects cached
	''' inside it survive across calls until WhereClauseReset.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Passing Me lets the WhereClause reach this entity's Query and QuerySource when its tear-off
	''' properties register new criteria.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If (Me._whereClause Is Nothing) Then
				Me._whereClause = New WhereClause(Me)
			End If

			Return Me._whereClause
		End Get
	End Property

#End Region

#Region "Aggregate Clause Usage"
	''' <summary>
	''' Uses the same lazy single-instance pattern as _whereClause and holds the cache of aggregate
	''' criteria.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	Public ReadOnly Property Aggregate() As AggregateClause
		Get
			If (Me._aggregateClause Is Nothing) Then
				Me._aggregateClause = New AggregateClause(Me)
			End If

			Return Me._aggregateClause
		End Get
	End Property

#End Region
  
	''' <summary>
	''' CreateParameters appends all thirteen columns, key columns first. For each parameter, the
	''' column list gets its name in brackets without the @, and the values list gets one positional
	''' ? marker, so the nth ? pairs with the nth appended parameter.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		Dim cmd As Command = New Command()
		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		For Each p As Parameter In cmd.Parameters
			columns.Append("[")
			columns.Append(p.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) cuts the trailing comma from both lists, so two parameters would
		' give [Empresa_insm],[Obra_insm] and ?,?. The lists are never empty here, because
		' CreateParameters always appends thirteen parameters; with none, Length - 1 would be -1
		' and ToString would throw.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

		Return cmd
	End Function

	''' <summary>
	''' Uses the same thirteen parameters as the insert command, and the base GetSQLUpdate produces
	''' the statement text from that collection.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Only the four key parameters are appended, in the order Empresa, Obra, CodIns, Mes that
	''' LoadByPrimaryKey also uses.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		Dim where As New StringBuilder
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(Parameters.Empresa_insm)
		cmd.Parameters.Append(Parameters.Obra_insm)
		cmd.Parameters.Append(Parameters.CodIns_insm)
		cmd.Parameters.Append(Parameters.Mes_insm)
		' The declaration text from CriaDeclaracaoParametros comes first, and the DELETE with the
		' key condition from GetWherePrimaryKey is appended to it, just as LoadByPrimaryKey does
		' for its SELECT.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Shared by the insert and update commands. The append order sets the order of both the column
	''' names and the ? markers in GetInsertCommand, so adding a column in the middle shifts both
	''' together.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(Parameters.Empresa_insm)
		cmd.Parameters.Append(Parameters.Obra_insm)
		cmd.Parameters.Append(Parameters.CodIns_insm)
		cmd.Parameters.Append(Parameters.Mes_insm)
		cmd.Parameters.Append(Parameters.Tpagto_insm)
		cmd.Parameters.Append(Parameters.Ncompra_insm)
		cmd.Parameters.Append(Parameters.NumPgto_insm)
		cmd.Parameters.Append(Parameters.Compra_insm)
		cmd.Parameters.Append(Parameters.AntCompra_insm)
		cmd.Parameters.Append(Parameters.Util_insm)
		cmd.Parameters.Append(Parameters.Tvenc_insm)
		cmd.Parameters.Append(Parameters.Tcompra_insm)
		cmd.Parameters.Append(Parameters.FezFolha_insm)
	End Sub

	''' <summary>
	''' Every property calls CriaADODBAParameter again on each access instead of caching the result.
	''' The size argument is the VarChar length for string columns and 0 for fixed-size types.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Shared ReadOnly Property Empresa_insm() As Parameter
			Get
				' SmallInt matches the Short type of the Empresa_insm entity property and of the
				' LoadByPrimaryKey argument.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_insm", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_insm() As Parameter
			Get
				' Size 5, the same as Tvenc_insm and Tcompra_insm; CodIns_insm uses 10.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_insm", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property CodIns_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@CodIns_insm", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property Mes_insm() As Parameter
			Get
				' Bound as DateTime with size 0, matching the DateTime argument of
				' LoadByPrimaryKey and of the key-based Delete.
				Return UAUADODBUtil.CriaADODBAParameter("@Mes_insm", SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tpagto_insm() As Parameter
			Get
				' TinyInt matches the Byte type of the Tpagto_insm property.
				Return UAUADODBUtil.CriaADODBAParameter("@Tpagto_insm", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Ncompra_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Ncompra_insm", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPgto_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPgto_insm", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Compra_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Compra_insm", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property AntCompra_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@AntCompra_insm", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Util_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Util_insm", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Tvenc_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tvenc_insm", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property Tcompra_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@Tcompra_insm", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property FezFolha_insm() As Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@FezFolha_insm", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
	''' <summary>
	''' ComClass exposes instance members to COM clients, so the column names are repeated here as
	''' read-only properties. ColumnNames below holds the same strings as constants and is hidden
	''' from COM.
	''' </summary>
	<ComClass()> _
	Public Class InsumoMesColumnNames

		Public ReadOnly Property Empresa_insm() As String
			Get
				Return "Empresa_insm"
			End Get
		End Property
		Public ReadOnly Property Obra_insm() As String
			Get
				Return "Obra_insm"
			End Get
		End Property
		Public ReadOnly Property CodIns_insm() As String
			Get
				Return "CodIns_insm"
			End Get
		End Property
		Public ReadOnly Property Mes_insm() As String
			Get
				Return "Mes_insm"
			End Get
		End Property
		Public ReadOnly Property Tpagto_insm() As String
			Get
				Return "Tpagto_insm"
			End Get
		End Property
		Public ReadOnly Property Ncompra_insm() As String
			Get
				Return "Ncompra_insm"
			End Get
		End Property
		Public ReadOnly Property NumPgto_insm() As String
			Get
				Return "NumPgto_insm"
			End Get
		End Property
		Public ReadOnly Property Compra_insm() As String
			Get
				Return "Compra_insm"
			End Get
		End Property
		Public ReadOnly Property AntCompra_insm() As String
			Get
				Return "AntCompra_insm"
			End Get
		End Property
		Public ReadOnly Property Util_insm() As String
			Get
				Return "Util_insm"
			End Get
		End Property
		Public ReadOnly Property Tvenc_insm() As String
			Get
				Return "Tvenc_insm"
			End Get
		End Property
		Public ReadOnly Property Tcompra_insm() As String
			Get
				Return "Tcompra_insm"
			End Get
		End Property
		Public ReadOnly Property FezFolha_insm() As String
			Get
				Return "FezFolha_insm"
			End Get
		End Property
	End Class

#Region "ColumnNames"
	''' <summary>
	''' Constants for .NET callers. The rest of this class uses string literals rather than these
	''' constants, so renaming a column means changing it here, in InsumoMesColumnNames and in each
	''' literal.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames
		Public Const Empresa_insm As String = "Empresa_insm"
		Public Const Obra_insm As String = "Obra_insm"
		Public Const CodIns_insm As String = "CodIns_insm"
		Public Const Mes_insm As String = "Mes_insm"
		Public Const Tpagto_insm As String = "Tpagto_insm"
		Public Const Ncompra_insm As String = "Ncompra_insm"
		Public Const NumPgto_insm As String = "NumPgto_insm"
		Public Const Compra_insm As String = "Compra_insm"
		Public Const AntCompra_insm As String = "AntCompra_insm"
		Public Const Util_insm As String = "Util_insm"
		Public Const Tvenc_insm As String = "Tvenc_insm"
		Public Const Tcompra_insm As String = "Tcompra_insm"
		Public Const FezFolha_insm As String = "FezFolha_insm"
	End Class
#End Region

	''' <summary>
	''' Lists the key columns alphabetically, the same order as the arguments of LoadByPrimaryKey
	''' and the key-based Delete, but not the order in which their parameters are appended.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {"CodIns_insm", "Empresa_insm", "Mes_insm", "Obra_insm"}
	End Function


	''' <summary>
	''' This moves the cursor to zero-based row Index by rewinding and stepping forward. For
	''' example, Index 3 in 10 rows makes three MoveNext calls and lands on the fourth row. An Index
	''' at or past RowCount steps RowCount - 1 times, which reaches the last row. Zero or a negative
	''' Index rewinds to the first row. Every call walks from the start.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With no rows, RowCount is 0 and any Index of 0 or more takes this branch. The loop bound
		' RowCount - 2 is then -2, so the loop runs zero times and only Rewind happens.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()

			For j As Integer = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
			Exit Sub
		End If
		If Index <= 0 Then
			MyBase.Rewind()
			Exit Sub
		End If
		MyBase.Rewind()

		For j As Integer = 0 To Index - 1
            MyBase.MoveNext()

        Next

    End Sub

	''' <summary>
	''' Retorna um objeto <see cref="JoinsProxy"/> que pode ser utilizado para acessar o método Joins
	'''
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		' Lazy Fetch
		Get
			' The proxy is handed to Query.SetJoins only on first access; later accesses return
			' the same object, so joins added through it remain the ones given to the query.
			If Me._joins Is Nothing Then
				Me._joins = New JoinsProxy()
				' JoinsProxy inherits DynamicQuery.ListJoinsParameter, so CType only changes the
				' static type and passes the same object.
				Me.Query.SetJoins(CType(_joins, DynamicQuery.ListJoinsParameter))
			End If

			Return Me._joins
		End Get
	End Property

    ''' <summary>
    ''' Stays Nothing until Joins is first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' Collection de todos os critérios de junção desta entidade
	'''
	''' </summary>

	<ComVisible(False)> _
	Public Class JoinClause
		''' <summary>
		''' A JoinClause is a thin wrapper around one JoinParameter. JoinsProxy.Item builds a new
		''' wrapper on every lookup, so the per-column caches below last only as long as the caller
		''' keeps that wrapper, while the conditions themselves stay in the JoinParameter.
		''' </summary>
		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub
		''' <summary>
		''' Created once per JoinClause. TearOffJoinParameter reads and writes the JoinConditions
		''' dictionary of _joinparameter directly, so clearing that dictionary does not require
		''' replacing the tear-off.
		''' </summary>
		Public ReadOnly Property [TearOff]() As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If
				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' The column name goes straight to the JoinParameter; nothing here checks it against the
		''' joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears both the dictionary and the thirteen cached JoinCondition fields. Without
		''' resetting the fields, the properties would keep returning conditions that are no longer
		''' in JoinConditions. Being Protected, it is callable only from derived classes.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Empresa_insm_J = Nothing
			_Obra_insm_J = Nothing
			_CodIns_insm_J = Nothing
			_Mes_insm_J = Nothing
			_Tpagto_insm_J = Nothing
			_Ncompra_insm_J = Nothing
			_NumPgto_insm_J = Nothing
			_Compra_insm_J = Nothing
			_AntCompra_insm_J = Nothing
			_Util_insm_J = Nothing
			_Tvenc_insm_J = Nothing
			_Tcompra_insm_J = Nothing
			_FezFolha_insm_J = Nothing
		End Sub

		''' <summary>
		''' Adiciona um critério de junção de duas colunas<example>Table.AddJoinCondition(TableB.C1,TableA.C1)</example>
		'''
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal [Operand] As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			' With no FromJoinClause, the key is the bare column name taken from the parameter, so
			' @Obra_insm gives Obra_insm. With one, the name is qualified by that clause's alias,
			' so alias B gives [B].[Obra_insm], and the same column from two aliases makes two
			' separate conditions.
			Dim cName As String
			If FromJoinClause Is Nothing Then
				cName = ColumnParameter.Name.Replace("@", "")

			Else
				cName = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", ""))
			End If

			Dim jc As JoinCondition
			' If a condition already exists under that key it is returned unchanged and the
			' Operand argument is ignored, so a second call cannot change the operator of an
			' existing condition.
			If _joinparameter.JoinConditions.ContainsKey(cName) Then
				jc = _joinparameter.JoinConditions(cName)
			Else
				jc = New JoinCondition(cName, ColumnParameter, "", [Operand], False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(jc)
			End If

			Return jc
		End Function
		''' <summary>
		''' Each column property caches the first JoinCondition obtained from TearOff, and later
		''' reads return that object without another dictionary lookup.
		''' </summary>
		Public ReadOnly Property Empresa_insm() As JoinCondition
			Get
				If _Empresa_insm_J Is Nothing Then
					_Empresa_insm_J = Me.TearOff.Empresa_insm
				End If
				Return _Empresa_insm_J
			End Get
		End Property
		Public ReadOnly Property Obra_insm() As JoinCondition
			Get
				If _Obra_insm_J Is Nothing Then
					_Obra_insm_J = Me.TearOff.Obra_insm
				End If
				Return _Obra_insm_J
			End Get
		End Property
		Public ReadOnly Property CodIns_insm() As JoinCondition
			Get
				If _CodIns_insm_J Is Nothing Then
					_CodIns_insm_J = Me.TearOff.CodIns_insm
				End If
				Return _CodIns_insm_J
			End Get
		End Property
		Public ReadOnly Property Mes_insm() As JoinCondition
			Get
				If _Mes_insm_J Is Nothing Then
					_Mes_insm_J = Me.TearOff.Mes_insm
				End If
				Return _Mes_insm_J
			End Get
		End Property
		Public ReadOnly Property Tpagto_insm() As JoinCondition
			Get
				If _Tpagto_insm_J Is Nothing Then
					_Tpagto_insm_J = Me.TearOff.Tpagto_insm
				End If
				Return _Tpagto_insm_J
			End Get
		End Property
		Public ReadOnly Property Ncompra_insm() As JoinCondition
			Get
				If _Ncompra_insm_J Is Nothing Then
					_Ncompra_insm_J = Me.TearOff.Ncompra_insm
				End If
				Return _Ncompra_insm_J
			End Get
		End Property
		Public ReadOnly Property NumPgto_insm() As JoinCondition
			Get
				If _NumPgto_insm_J Is Nothing Then
					_NumPgto_insm_J = Me.TearOff.NumPgto_insm
				End If
				Return _NumPgto_insm_J
			End Get
		End Property
		Public ReadOnly Property Compra_insm() As JoinCondition
			Get
				If _Compra_insm_J Is Nothing Then
					_Compra_insm_J = Me.TearOff.Compra_insm
				End If
				Return _Compra_insm_J
			End Get
		End Property
		Public ReadOnly Property AntCompra_insm() As JoinCondition
			Get
				If _AntCompra_insm_J Is Nothing Then
					_AntCompra_insm_J = Me.TearOff.AntCompra_insm
				End If
				Return _AntCompra_insm_J
			End Get
		End Property
		Public ReadOnly Property Util_insm() As JoinCondition
			Get
				If _Util_insm_J Is Nothing Then
					_Util_insm_J = Me.TearOff.Util_insm
				End If
				Return _Util_insm_J
			End Get
		End Property
		Public ReadOnly Property Tvenc_insm() As JoinCondition
			Get
				If _Tvenc_insm_J Is Nothing Then
					_Tvenc_insm_J = Me.TearOff.Tvenc_insm
				End If
				Return _Tvenc_insm_J
			End Get
		End Property
		Public ReadOnly Property Tcompra_insm() As JoinCondition
			Get
				If _Tcompra_insm_J Is Nothing Then
					_Tcompra_insm_J = Me.TearOff.Tcompra_insm
				End If
				Return _Tcompra_insm_J
			End Get
		End Property
		Public ReadOnly Property FezFolha_insm() As JoinCondition
			Get
				If _FezFolha_insm_J Is Nothing Then
					_FezFolha_insm_J = Me.TearOff.FezFolha_insm
				End If
				Return _FezFolha_insm_J
			End Get
		End Property


		''' <summary>
		''' Per-column caches, filled by the properties above and reset to Nothing by
		''' ClearJoinConditions.
		''' </summary>
		Private _Empresa_insm_J As JoinCondition = Nothing
		Private _Obra_insm_J As JoinCondition = Nothing
		Private _CodIns_insm_J As JoinCondition = Nothing
		Private _Mes_insm_J As JoinCondition = Nothing
		Private _Tpagto_insm_J As JoinCondition = Nothing
		Private _Ncompra_insm_J As JoinCondition = Nothing
		Private _NumPgto_insm_J As JoinCondition = Nothing
		Private _Compra_insm_J As JoinCondition = Nothing
		Private _AntCompra_insm_J As JoinCondition = Nothing
		Private _Util_insm_J As JoinCondition = Nothing
		Private _Tvenc_insm_J As JoinCondition = Nothing
		Private _Tcompra_insm_J As JoinCondition = Nothing
		Private _FezFolha_insm_J As JoinCondition = Nothing
		''' <summary>
		''' Set once in the constructor and shared with the tear-off; every condition of this clause
		''' lives in its JoinConditions dictionary.
		''' </summary>
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		<ComVisible(False)> _
		Public Class TearOffJoinParameter
			''' <summary>
			''' Wraps the same JoinParameter held by the owning JoinClause, so both see a single set
			''' of conditions.
			''' </summary>
			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub
			''' <summary>
			''' Looks up the column by its bare name in JoinConditions and returns the condition
			''' found, or else creates one with Equal and table name InsumoMes and registers it.
			''' Once a condition is stored under that name, a second call returns it instead of
			''' adding another. The other twelve properties repeat this for their own column.
			''' </summary>
			Public ReadOnly Property Empresa_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Empresa_insm") Then
						where = Me._clause.JoinConditions("Empresa_insm")
					Else
						where = New JoinCondition("Empresa_insm", [Parameters].Empresa_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Obra_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_insm") Then
						where = Me._clause.JoinConditions("Obra_insm")
					Else
						where = New JoinCondition("Obra_insm", [Parameters].Obra_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property CodIns_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodIns_insm") Then
						where = Me._clause.JoinConditions("CodIns_insm")
					Else
						where = New JoinCondition("CodIns_insm", [Parameters].CodIns_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Mes_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Mes_insm") Then
						where = Me._clause.JoinConditions("Mes_insm")
					Else
						where = New JoinCondition("Mes_insm", [Parameters].Mes_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Tpagto_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tpagto_insm") Then
						where = Me._clause.JoinConditions("Tpagto_insm")
					Else
						where = New JoinCondition("Tpagto_insm", [Parameters].Tpagto_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Ncompra_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Ncompra_insm") Then
						where = Me._clause.JoinConditions("Ncompra_insm")
					Else
						where = New JoinCondition("Ncompra_insm", [Parameters].Ncompra_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property NumPgto_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPgto_insm") Then
						where = Me._clause.JoinConditions("NumPgto_insm")
					Else
						where = New JoinCondition("NumPgto_insm", [Parameters].NumPgto_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Compra_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Compra_insm") Then
						where = Me._clause.JoinConditions("Compra_insm")
					Else
						where = New JoinCondition("Compra_insm", [Parameters].Compra_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property AntCompra_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("AntCompra_insm") Then
						where = Me._clause.JoinConditions("AntCompra_insm")
					Else
						where = New JoinCondition("AntCompra_insm", [Parameters].AntCompra_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Util_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Util_insm") Then
						where = Me._clause.JoinConditions("Util_insm")
					Else
						where = New JoinCondition("Util_insm", [Parameters].Util_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Tvenc_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tvenc_insm") Then
						where = Me._clause.JoinConditions("Tvenc_insm")
					Else
						where = New JoinCondition("Tvenc_insm", [Parameters].Tvenc_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property Tcompra_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Tcompra_insm") Then
						where = Me._clause.JoinConditions("Tcompra_insm")
					Else
						where = New JoinCondition("Tcompra_insm", [Parameters].Tcompra_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property
			Public ReadOnly Property FezFolha_insm() As JoinCondition
				Get
					Dim where As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("FezFolha_insm") Then
						where = Me._clause.JoinConditions("FezFolha_insm")
					Else
						where = New JoinCondition("FezFolha_insm", [Parameters].FezFolha_insm, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoMes")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property


			''' <summary>
			''' The JoinParameter shared with the owning JoinClause.
			''' </summary>
			Private _clause as JoinParameter
		End Class

	End Class


	''' <summary>
	''' Adds a string indexer over the inherited join list that wraps a stored JoinParameter in this
	''' entity's JoinClause, giving typed column properties for a join.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Returns Nothing for an alias that is not in the list, so callers must check the result.
		''' For a known alias, a new JoinClause is built around the stored JoinParameter on every
		''' call.
		''' </summary>
		Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				Dim res As JoinClause
				If MyBase.Contains(JoinedAlias) Then
					res = New JoinClause(MyBase.Item(JoinedAlias))
				Else
					res = Nothing
				End If
				Return res
			End Get
		End Property
	End Class

	''' <summary>
	''' Os campos desta entidade são mapeados através de <example>Public ReadOnly Property NomeDoCampo</example>
	''' </summary>
	Private Class MyFields
		''' <summary>
		''' Holders with one Field per column. All slots start as Nothing, and their only uses in
		''' this class are the GetField calls made by the entity's typed and string properties.
		''' </summary>
		Public Property Empresa_insm() As Field
			Get
				Return _Empresa_insm
			End Get
			Set(ByVal Value As Field)
				_Empresa_insm = Value
			End Set
		End Property
		Public Property Obra_insm() As Field
			Get
				Return _Obra_insm
			End Get
			Set(ByVal Value As Field)
				_Obra_insm = Value
			End Set
		End Property
		Public Property CodIns_insm() As Field
			Get
				Return _CodIns_insm
			End Get
			Set(ByVal Value As Field)
				_CodIns_insm = Value
			End Set
		End Property
		Public Property Mes_insm() As Field
			Get
				Return _Mes_insm
			End Get
			Set(ByVal Value As Field)
				_Mes_insm = Value
			End Set
		End Property
		Public Property Tpagto_insm() As Field
			Get
				Return _Tpagto_insm
			End Get
			Set(ByVal Value As Field)
				_Tpagto_insm = Value
			End Set
		End Property
		Public Property Ncompra_insm() As Field
			Get
				Return _Ncompra_insm
			End Get
			Set(ByVal Value As Field)
				_Ncompra_insm = Value
			End Set
		End Property
		Public Property NumPgto_insm() As Field
			Get
				Return _NumPgto_insm
			End Get
			Set(ByVal Value As Field)
				_NumPgto_insm = Value
			End Set
		End Property
		Public Property Compra_insm() As Field
			Get
				Return _Compra_insm
			End Get
			Set(ByVal Value As Field)
				_Compra_insm = Value
			End Set
		End Property
		Public Property AntCompra_insm() As Field
			Get
				Return _AntCompra_insm
			End Get
			Set(ByVal Value As Field)
				_AntCompra_insm = Value
			End Set
		End Property
		Public Property Util_insm() As Field
			Get
				Return _Util_insm
			End Get
			Set(ByVal Value As Field)
				_Util_insm = Value
			End Set
		End Property
		Public Property Tvenc_insm() As Field
			Get
				Return _Tvenc_insm
			End Get
			Set(ByVal Value As Field)
				_Tvenc_insm = Value
			End Set
		End Property
		Public Property Tcompra_insm() As Field
			Get
				Return _Tcompra_insm
			End Get
			Set(ByVal Value As Field)
				_Tcompra_insm = Value
			End Set
		End Property
		Public Property FezFolha_insm() As Field
			Get
				Return _FezFolha_insm
			End Get
			Set(ByVal Value As Field)
				_FezFolha_insm = Value
			End Set
		End Property


		Private _Empresa_insm As Field
		Private _Obra_insm As Field
		Private _CodIns_insm As Field
		Private _Mes_insm As Field
		Private _Tpagto_insm As Field
		Private _Ncompra_insm As Field
		Private _NumPgto_insm As Field
		Private _Compra_insm As Field
		Private _AntCompra_insm As Field
		Private _Util_insm As Field
		Private _Tvenc_insm As Field
		Private _Tcompra_insm As Field
		Private _FezFolha_insm As Field
	End Class
	''' <summary>
	''' Created with each entity, so field slots are not shared between entity instances.
	''' </summary>
	Private fields As MyFields = New MyFields()


	''' <summary>
	''' Coleção de todos os critérios de filtro da entidade
	''' </summary>

	<ComVisible(False)> _
	Public Class WhereClause
		''' <summary>
		''' Keeps the entity as a BusinessEntity so that the tear-off can reach its Query and
		''' QuerySource.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		''' <summary>
		''' Created once per WhereClause and reused; the tear-off holds no per-column state, only
		''' the back reference to this clause.
		''' </summary>
		Public ReadOnly Property [TearOff]() As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Empresa_insm() As WhereParameter
			Get
				' After the first read, the cached WhereParameter is returned, so
				' Table.Where.Empresa_insm used twice refers to one criterion. Reading
				' TearOff.Empresa_insm directly adds a new criterion every time instead. The other
				' twelve properties behave the same way.
				If _Empresa_insm_W Is Nothing Then
					_Empresa_insm_W = Me.TearOff.Empresa_insm
				End If
				Return _Empresa_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Obra_insm() As WhereParameter
			Get
				If _Obra_insm_W Is Nothing Then
					_Obra_insm_W = Me.TearOff.Obra_insm
				End If
				Return _Obra_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property CodIns_insm() As WhereParameter
			Get
				If _CodIns_insm_W Is Nothing Then
					_CodIns_insm_W = Me.TearOff.CodIns_insm
				End If
				Return _CodIns_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Mes_insm() As WhereParameter
			Get
				If _Mes_insm_W Is Nothing Then
					_Mes_insm_W = Me.TearOff.Mes_insm
				End If
				Return _Mes_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Tpagto_insm() As WhereParameter
			Get
				If _Tpagto_insm_W Is Nothing Then
					_Tpagto_insm_W = Me.TearOff.Tpagto_insm
				End If
				Return _Tpagto_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Ncompra_insm() As WhereParameter
			Get
				If _Ncompra_insm_W Is Nothing Then
					_Ncompra_insm_W = Me.TearOff.Ncompra_insm
				End If
				Return _Ncompra_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property NumPgto_insm() As WhereParameter
			Get
				If _NumPgto_insm_W Is Nothing Then
					_NumPgto_insm_W = Me.TearOff.NumPgto_insm
				End If
				Return _NumPgto_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Compra_insm() As WhereParameter
			Get
				If _Compra_insm_W Is Nothing Then
					_Compra_insm_W = Me.TearOff.Compra_insm
				End If
				Return _Compra_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property AntCompra_insm() As WhereParameter
			Get
				If _AntCompra_insm_W Is Nothing Then
					_AntCompra_insm_W = Me.TearOff.AntCompra_insm
				End If
				Return _AntCompra_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Util_insm() As WhereParameter
			Get
				If _Util_insm_W Is Nothing Then
					_Util_insm_W = Me.TearOff.Util_insm
				End If
				Return _Util_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Tvenc_insm() As WhereParameter
			Get
				If _Tvenc_insm_W Is Nothing Then
					_Tvenc_insm_W = Me.TearOff.Tvenc_insm
				End If
				Return _Tvenc_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property Tcompra_insm() As WhereParameter
			Get
				If _Tcompra_insm_W Is Nothing Then
					_Tcompra_insm_W = Me.TearOff.Tcompra_insm
				End If
				Return _Tcompra_insm_W
			End Get
		End Property
		''' <summary>
		''' Adiociona um critério de filtro <example>Table.Where.Campo.Equal = "Texto"</example>
		''' </summary>
		Public ReadOnly Property FezFolha_insm() As WhereParameter
			Get
				If _FezFolha_insm_W Is Nothing Then
					_FezFolha_insm_W = Me.TearOff.FezFolha_insm
				End If
				Return _FezFolha_insm_W
			End Get
		End Property


		''' <summary>
		''' Clears the thirteen cached criteria and then flushes the query's where parameters. Both
		''' steps are needed: flushing alone would leave the properties returning criteria the query
		''' no longer holds, and clearing alone would leave the old criteria in the query.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_insm_W = Nothing
			_Obra_insm_W = Nothing
			_CodIns_insm_W = Nothing
			_Mes_insm_W = Nothing
			_Tpagto_insm_W = Nothing
			_Ncompra_insm_W = Nothing
			_NumPgto_insm_W = Nothing
			_Compra_insm_W = Nothing
			_AntCompra_insm_W = Nothing
			_Util_insm_W = Nothing
			_Tvenc_insm_W = Nothing
			_Tcompra_insm_W = Nothing
			_FezFolha_insm_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		Private _Empresa_insm_W As WhereParameter = Nothing
		Private _Obra_insm_W As WhereParameter = Nothing
		Private _CodIns_insm_W As WhereParameter = Nothing
		Private _Mes_insm_W As WhereParameter = Nothing
		Private _Tpagto_insm_W As WhereParameter = Nothing
		Private _Ncompra_insm_W As WhereParameter = Nothing
		Private _NumPgto_insm_W As WhereParameter = Nothing
		Private _Compra_insm_W As WhereParameter = Nothing
		Private _AntCompra_insm_W As WhereParameter = Nothing
		Private _Util_insm_W As WhereParameter = Nothing
		Private _Tvenc_insm_W As WhereParameter = Nothing
		Private _Tcompra_insm_W As WhereParameter = Nothing
		Private _FezFolha_insm_W As WhereParameter = Nothing

		''' <summary>
		''' Set by the constructor, and used by WhereClauseReset and by TearOffWhereParameter
		''' through its _clause reference.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the WhereClause rather than the entity, and reaches the entity through the
			''' clause's private _entity field, which this nested class is allowed to read.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Builds a new Equal criterion on every read and registers it with the entity's query
			''' under QuerySource, so each read adds one more criterion. WhereClause.Empresa_insm
			''' caches the first one to avoid this, and the other twelve properties differ only in
			''' column and parameter.
			''' </summary>
			Public ReadOnly Property Empresa_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Empresa_insm", [Parameters].Empresa_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Obra_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Obra_insm", [Parameters].Obra_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property CodIns_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("CodIns_insm", [Parameters].CodIns_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Mes_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Mes_insm", [Parameters].Mes_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Tpagto_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tpagto_insm", [Parameters].Tpagto_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Ncompra_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Ncompra_insm", [Parameters].Ncompra_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property NumPgto_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("NumPgto_insm", [Parameters].NumPgto_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Compra_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Compra_insm", [Parameters].Compra_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property AntCompra_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("AntCompra_insm", [Parameters].AntCompra_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Util_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Util_insm", [Parameters].Util_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Tvenc_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tvenc_insm", [Parameters].Tvenc_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Tcompra_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("Tcompra_insm", [Parameters].Tcompra_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property
			Public ReadOnly Property FezFolha_insm() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter("FezFolha_insm", [Parameters].FezFolha_insm, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Back reference to the owning WhereClause.
			''' </summary>
			Private _clause as WhereClause
		End Class
	End Class


	''' <summary>
	''' Coleção de todos os critérios de agregação da entidade.
	''' </summary>

	<ComVisible(False)> _
	Public Class AggregateClause
		''' <summary>
		''' Same structure as WhereClause but for aggregate parameters; its cache fields reuse the
		''' _W suffix.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		Public ReadOnly Property [TearOff]() As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffAggregateParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property


		''' <summary>
		''' The first AggregateParameter is cached and reused until AggregateClauseReset, the same
		''' as the where criteria.
		''' </summary>
		Public ReadOnly Property Empresa_insm() As AggregateParameter
			Get
				If _Empresa_insm_W Is Nothing Then
					_Empresa_insm_W = Me.TearOff.Empresa_insm
				End If
				Return _Empresa_insm_W
			End Get
		End Property
		Public ReadOnly Property Obra_insm() As AggregateParameter
			Get
				If _Obra_insm_W Is Nothing Then
					_Obra_insm_W = Me.TearOff.Obra_insm
				End If
				Return _Obra_insm_W
			End Get
		End Property
		Public ReadOnly Property CodIns_insm() As AggregateParameter
			Get
				If _CodIns_insm_W Is Nothing Then
					_CodIns_insm_W = Me.TearOff.CodIns_insm
				End If
				Return _CodIns_insm_W
			End Get
		End Property
		Public ReadOnly Property Mes_insm() As AggregateParameter
			Get
				If _Mes_insm_W Is Nothing Then
					_Mes_insm_W = Me.TearOff.Mes_insm
				End If
				Return _Mes_insm_W
			End Get
		End Property
		Public ReadOnly Property Tpagto_insm() As AggregateParameter
			Get
				If _Tpagto_insm_W Is Nothing Then
					_Tpagto_insm_W = Me.TearOff.Tpagto_insm
				End If
				Return _Tpagto_insm_W
			End Get
		End Property
		Public ReadOnly Property Ncompra_insm() As AggregateParameter
			Get
				If _Ncompra_insm_W Is Nothing Then
					_Ncompra_insm_W = Me.TearOff.Ncompra_insm
				End If
				Return _Ncompra_insm_W
			End Get
		End Property
		Public ReadOnly Property NumPgto_insm() As AggregateParameter
			Get
				If _NumPgto_insm_W Is Nothing Then
					_NumPgto_insm_W = Me.TearOff.NumPgto_insm
				End If
				Return _NumPgto_insm_W
			End Get
		End Property
		Public ReadOnly Property Compra_insm() As AggregateParameter
			Get
				If _Compra_insm_W Is Nothing Then
					_Compra_insm_W = Me.TearOff.Compra_insm
				End If
				Return _Compra_insm_W
			End Get
		End Property
		Public ReadOnly Property AntCompra_insm() As AggregateParameter
			Get
				If _AntCompra_insm_W Is Nothing Then
					_AntCompra_insm_W = Me.TearOff.AntCompra_insm
				End If
				Return _AntCompra_insm_W
			End Get
		End Property
		Public ReadOnly Property Util_insm() As AggregateParameter
			Get
				If _Util_insm_W Is Nothing Then
					_Util_insm_W = Me.TearOff.Util_insm
				End If
				Return _Util_insm_W
			End Get
		End Property
		Public ReadOnly Property Tvenc_insm() As AggregateParameter
			Get
				If _Tvenc_insm_W Is Nothing Then
					_Tvenc_insm_W = Me.TearOff.Tvenc_insm
				End If
				Return _Tvenc_insm_W
			End Get
		End Property
		Public ReadOnly Property Tcompra_insm() As AggregateParameter
			Get
				If _Tcompra_insm_W Is Nothing Then
					_Tcompra_insm_W = Me.TearOff.Tcompra_insm
				End If
				Return _Tcompra_insm_W
			End Get
		End Property
		Public ReadOnly Property FezFolha_insm() As AggregateParameter
			Get
				If _FezFolha_insm_W Is Nothing Then
					_FezFolha_insm_W = Me.TearOff.FezFolha_insm
				End If
				Return _FezFolha_insm_W
			End Get
		End Property


		''' <summary>
		''' Clears the cached aggregate parameters and then calls FlushAggregateParameters on the
		''' query, keeping the cache and the query in step as WhereClauseReset does.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Empresa_insm_W = Nothing
		_Obra_insm_W = Nothing
		_CodIns_insm_W = Nothing
		_Mes_insm_W = Nothing
		_Tpagto_insm_W = Nothing
		_Ncompra_insm_W = Nothing
		_NumPgto_insm_W = Nothing
		_Compra_insm_W = Nothing
		_AntCompra_insm_W = Nothing
		_Util_insm_W = Nothing
		_Tvenc_insm_W = Nothing
		_Tcompra_insm_W = Nothing
		_FezFolha_insm_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		Private _Empresa_insm_W As AggregateParameter = Nothing
		Private _Obra_insm_W As AggregateParameter = Nothing
		Private _CodIns_insm_W As AggregateParameter = Nothing
		Private _Mes_insm_W As AggregateParameter = Nothing
		Private _Tpagto_insm_W As AggregateParameter = Nothing
		Private _Ncompra_insm_W As AggregateParameter = Nothing
		Private _NumPgto_insm_W As AggregateParameter = Nothing
		Private _Compra_insm_W As AggregateParameter = Nothing
		Private _AntCompra_insm_W As AggregateParameter = Nothing
		Private _Util_insm_W As AggregateParameter = Nothing
		Private _Tvenc_insm_W As AggregateParameter = Nothing
		Private _Tcompra_insm_W As AggregateParameter = Nothing
		Private _FezFolha_insm_W As AggregateParameter = Nothing

		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub


			''' <summary>
			''' Each read builds a new AggregateParameter for the column and adds it to the query;
			''' unlike the where tear-off, no table name is passed. The remaining properties repeat
			''' this for their own columns.
			''' </summary>
			Public ReadOnly Property Empresa_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Empresa_insm", [Parameters].Empresa_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Obra_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Obra_insm", [Parameters].Obra_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property CodIns_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("CodIns_insm", [Parameters].CodIns_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Mes_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Mes_insm", [Parameters].Mes_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Tpagto_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tpagto_insm", [Parameters].Tpagto_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Ncompra_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Ncompra_insm", [Parameters].Ncompra_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property NumPgto_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("NumPgto_insm", [Parameters].NumPgto_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Compra_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Compra_insm", [Parameters].Compra_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property AntCompra_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("AntCompra_insm", [Parameters].AntCompra_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Util_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Util_insm", [Parameters].Util_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Tvenc_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tvenc_insm", [Parameters].Tvenc_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property Tcompra_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("Tcompra_insm", [Parameters].Tcompra_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property
			Public ReadOnly Property FezFolha_insm() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter("FezFolha_insm", [Parameters].FezFolha_insm)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class

	End Class

#Region "Validar dados importados"
	''' <summary>
	''' Validações a serem feitas...
	'''
	''' </summary>
	Private Sub ValidaDados(objInsumoMesInfo As InsumoMesInfo)
		' Only the not-null checks run. The bare Throw rethrows any exception unchanged, keeping
		' its original stack trace.
		Try
			ValidaDadosNotNull(objInsumoMesInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Valida chave de exclusão
	'''
	''' </summary>
    Private Sub ValidaDELETE(ByVal CodIns_insm As String, ByVal Empresa_insm As Short, ByVal Mes_insm As DateTime, ByVal Obra_insm As String)
	End Sub

	''' <summary>
	''' Valida dados para impedir o armazenamento de nulos.
	''' </summary>
	Private Sub ValidaDadosNotNull(objInsumoMesInfo As InsumoMesInfo)
		' Collects the names of missing required columns into one comma-terminated string so that
		' a single exception reports all of them. With Obra_insm and CodIns_insm both Nothing, the
		' text is Obra_insm,CodIns_insm, including the trailing comma.
		Dim ColunasNulls As String
		ColunasNulls = ""
		Try
			' The two string key columns count as missing only when Nothing; an empty string
			' passes this check.
			If objInsumoMesInfo.Obra_insm Is Nothing Then ColunasNulls += "Obra_insm,"
			If objInsumoMesInfo.CodIns_insm Is Nothing Then ColunasNulls += "CodIns_insm,"
			If objInsumoMesInfo.Mes_insm = "#12:00:00 AM#" Then ColunasNulls += "Mes_insm,"
			' When any name was collected, one ExceptionValoresInvalidos carries the whole list;
			' when none was, the method returns normally.
			If Not ColunasNulls = "" Then
				Throw New ExceptionValoresInvalidos("", ColunasNulls)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

#End Region

	''' <summary>
	''' Insere uma nova linha no banco de dados.
	''' </summary>
	Public Overloads Sub AddNew([objInsumoMesInfo] As InsumoMesInfo)
		' Validation runs before any row is touched, so a missing key column leaves the current
		' row and the row count unchanged.
		Try
			ValidaDados(objInsumoMesInfo)

			' With no rows loaded, a new row is added directly. Otherwise FindByPrimaryKey looks
			' for a row with the same key, and a new row is added only when the search ends at
			' EOF; if a matching row is found, the assignments below overwrite it.
			If Me.RowCount = 0 Then
				MyBase.AddNew()
			Else
				FindByPrimaryKey(objInsumoMesInfo)
				If Me.DefaultView.EOF Then MyBase.AddNew()
			End If
			' The four key columns are copied without null checks, since ValidaDados has already
			' run on the info.
			Empresa_insm = objInsumoMesInfo.Empresa_insm
			Obra_insm = objInsumoMesInfo.Obra_insm
			CodIns_insm = objInsumoMesInfo.CodIns_insm
			Mes_insm = objInsumoMesInfo.Mes_insm

			' Optional columns mirror the info's null state. A column that is null on the info is
			' set null here rather than keeping the row's old value, which matters when an
			' existing row is being overwritten.
			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.Tpagto_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.Tpagto_insm)
			Else
				Tpagto_insm = objInsumoMesInfo.Tpagto_insm
			End If

			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.Ncompra_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.Ncompra_insm)
			Else
				Ncompra_insm = objInsumoMesInfo.Ncompra_insm
			End If

			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.NumPgto_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.NumPgto_insm)
			Else
				NumPgto_insm = objInsumoMesInfo.NumPgto_insm
			End If

			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.Compra_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.Compra_insm)
			Else
				Compra_insm = objInsumoMesInfo.Compra_insm
			End If

			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.AntCompra_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.AntCompra_insm)
			Else
				AntCompra_insm = objInsumoMesInfo.AntCompra_insm
			End If

			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.Util_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.Util_insm)
			Else
				Util_insm = objInsumoMesInfo.Util_insm
			End If

			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.Tvenc_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.Tvenc_insm)
			Else
				Tvenc_insm = objInsumoMesInfo.Tvenc_insm
			End If

			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.Tcompra_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.Tcompra_insm)
			Else
				Tcompra_insm = objInsumoMesInfo.Tcompra_insm
			End If

			If (objInsumoMesInfo.IsColumnNull(objInsumoMesInfo.ColumnNames.FezFolha_insm)) Then
				SetColumnNull(objInsumoMesInfo.ColumnNames.FezFolha_insm)
			Else
				FezFolha_insm = objInsumoMesInfo.FezFolha_insm
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Insere uma nova linha no banco de dados.
	''' </summary>
	Public Sub Insert([objInsumoMesInfo] As InsumoMesInfo)
		Try
			' Validation must pass before MyBase.Insert receives the info; on failure the
			' exception is rethrown and the base class is not called.
			ValidaDados(objInsumoMesInfo)
			MyBase.Insert(objInsumoMesInfo)
		Catch ex As Exception
			'*** Não remova esta origem de desvio a não ser que você saiba o que está fazendo.
			Throw
		End Try

	End Sub

	''' <summary>
	''' Altera uma linha no banco de dados.
	''' </summary>
	Public Sub Alter([objInsumoMesInfo] As InsumoMesInfo)
		Try
			' Uses the same validate-then-delegate order as Insert, calling the base Alter.
			ValidaDados(objInsumoMesInfo)
			MyBase.Alter(objInsumoMesInfo)

		Catch ex As Exception
			'*** Não remova esta origem de desvio a não ser que você saiba o que está fazendo.
			Throw
		End Try

	End Sub

	''' <summary>
	''' Exclui uma linha no banco de dados.
	''' </summary>
    Public Sub [Delete](ByVal CodIns_insm As String, ByVal Empresa_insm As Short, ByVal Mes_insm As DateTime, ByVal Obra_insm As String)
		' Only the four key columns are filled on the temporary info; these are the values the
		' other overload copies into its search object after MyBase.Delete.
		Try
			ValidaDELETE(CodIns_insm, Empresa_insm, Mes_insm, Obra_insm)
			Dim objInsumoMesInfo As New InsumoMesInfo
			
			objInsumoMesInfo.Empresa_insm = Empresa_insm
			objInsumoMesInfo.Obra_insm = Obra_insm
			objInsumoMesInfo.CodIns_insm = CodIns_insm
			objInsumoMesInfo.Mes_insm = Mes_insm
			' Calls the InsumoMesInfo overload, so the base delete and the in-memory cleanup both
			' run there.
			Delete(objInsumoMesInfo)
		Catch ex As Exception
			'*** Não remova esta origem de desvio a não ser que você saiba o que está fazendo.
			Throw
		End Try

	End Sub

	''' <summary>
	''' Exclui uma linha no banco de dados.
	''' </summary>
	Public Sub [Delete]([objInsumoMesInfo] As InsumoMesInfo)
		Dim objInsumoMes = new InsumoMes()
		Try
			ValidaDELETE(objInsumoMesInfo.CodIns_insm,objInsumoMesInfo.Empresa_insm,objInsumoMesInfo.Mes_insm,objInsumoMesInfo.Obra_insm)
			' The base delete runs first. The block below only keeps the loaded rows in line with
			' it and is skipped when no rows are loaded.
			MyBase.Delete(objInsumoMesInfo)
			If Me.RowCount() <> 0 Then
				' Position and filter are saved before FindByPrimaryKey moves the cursor and are
				' restored at the end, so the caller's current row and filter survive the lookup.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh info holding only the four key values from the argument is used for the
				' search.
				Dim objFiltrar As New InsumoMesInfo
				objFiltrar.Empresa_insm = objInsumoMesInfo.Empresa_insm
				objFiltrar.Obra_insm = objInsumoMesInfo.Obra_insm
				objFiltrar.CodIns_insm = objInsumoMesInfo.CodIns_insm
				objFiltrar.Mes_insm = objInsumoMesInfo.Mes_insm
				Me.FindByPrimaryKey(objFiltrar)
				' EOF means the deleted key was not among the loaded rows; in that case only the
				' saved position and filter are restored.
				If Not Me.DefaultView.EOF Then
					' Both this call and AcceptChanges act only on the current row because of
					' adAffectCurrent, leaving other pending row changes untouched.
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			'*** Não remova esta origem de desvio a não ser que você saiba o que está fazendo.
			Throw
		End Try

	End Sub

	''' <summary>
	''' Retorna um objeto <see cref="InsumoMesInfo"/> preenchido com os dados do objeto.
	''' </summary>
    Public Function GetInfoData() As InsumoMesInfo
		Dim objInfo As New InsumoMesInfo()
		' EOF or BOF means there is no current row, and then an empty info is returned. Otherwise
		' the current row is copied, and any null optional column is left unassigned on the info.
		If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

			' Key columns are copied without a null check, while each of the nine optional columns
			' below is copied only when it is not null.
			objInfo.Empresa_insm = Empresa_insm
			objInfo.Obra_insm = Obra_insm
			objInfo.CodIns_insm = CodIns_insm
			objInfo.Mes_insm = Mes_insm
			If Not IsColumnNull("Tpagto_insm") Then
				objInfo.Tpagto_insm = Tpagto_insm
			End If

			If Not IsColumnNull("Ncompra_insm") Then
				objInfo.Ncompra_insm = Ncompra_insm
			End If

			If Not IsColumnNull("NumPgto_insm") Then
				objInfo.NumPgto_insm = NumPgto_insm
			End If

			If Not IsColumnNull("Compra_insm") Then
				objInfo.Compra_insm = Compra_insm
			End If

			If Not IsColumnNull("AntCompra_insm") Then
				objInfo.AntCompra_insm = AntCompra_insm
			End If

			If Not IsColumnNull("Util_insm") Then
				objInfo.Util_insm = Util_insm
			End If

			If Not IsColumnNull("Tvenc_insm") Then
				objInfo.Tvenc_insm = Tvenc_insm
			End If

			If Not IsColumnNull("Tcompra_insm") Then
				objInfo.Tcompra_insm = Tcompra_insm
			End If

			If Not IsColumnNull("FezFolha_insm") Then
				objInfo.FezFolha_insm = FezFolha_insm
			End If
		End If
		Return objInfo
    End Function
End Class
