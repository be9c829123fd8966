' Maps the ApuracaoIRPJCSLLVendas table onto a recordset entity. Typed properties read and write
' the current row's columns through the base class, and their string-typed s_ twins turn an empty
' string into a column null and back. Loading runs SELECT text against QuerySource, and the
' overridden insert, update and delete builders return parameterised commands assembled from the
' same Parameters factory and the same parameter order. The nested WhereClause, AggregateClause
' and JoinClause hand out one filter object per column and register it on the entity's Query.
' AddNew, Insert and Alter run ValidaDados on the Info object before writing, and Delete also
' drops the matching row from the loaded recordset.
#Region "Includes"
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System
Imports System.Data
Imports System.Collections.Specialized
Imports System.Text
Imports UAUADODB
Imports System.Runtime.InteropServices
#End Region
''' <summary>
''' Must be inherited, and Delete creates an ApuracaoIRPJCSLLVendas, so that subclass is the
''' concrete type. Per-instance state beyond the base recordset is the lazily created column-names
''' object, MyFields slots, where, aggregate and join helpers declared below.
''' </summary>
Public MustInherit Class _ApuracaoIRPJCSLLVendas
	Inherits SqlClientEntity

	Public Sub New() 
		' Every statement this class builds uses QuerySource as the table name: LoadAll,
		' LoadByPrimaryKey, the insert and delete text, and the table passed when a where
		' parameter is registered. Changing it here retargets all of them at once.
		Me.QuerySource = "ApuracaoIRPJCSLLVendas"
	End Sub

	''' <summary>
	''' Adds nothing to the base behaviour. The overload that takes an Info object also calls
	''' MyBase.AddNew when it needs a fresh row.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	Public Function LoadAll() As Boolean

		' The statement has no placeholders, so no parameter list is passed.
		Dim param As ListDictionary = Nothing
		
		' Selects every column of every row, and the result is whatever LoadFromSql reports. The
		' table name is not wrapped in brackets here, while LoadByPrimaryKey and the insert and
		' delete text wrap it in brackets.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, param, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Loads at most the row whose identity key equals Num_aicvd, using a one-entry parameter list
	''' and the key condition text from the base class.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Num_aicvd As Integer) As Boolean
		Dim parms As ListDictionary
		parms = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		' Parameters.Num_aicvd builds a new Parameter object on each read, so this dictionary key
		' is a fresh object bound to the requested key value.
		parms.Add(Parameters.Num_aicvd,Num_aicvd)

		' Text generated from the parameter list is placed in front of the SELECT, so the
		' statement carries its parameter setup with it.
		Dim sqlBuilder As String = UAUADODBUtil.CriaDeclaracaoParametros(parms) 
		sqlBuilder &= "SELECT * FROM [" + Me.QuerySource + "] WHERE " + wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlBuilder & wherePrimaryKey, parms, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Cache for the COM-visible column-names object. It is created on the first ColumnNamesCOM
	''' call and reused for the rest of the instance's life.
	''' </summary>
	Dim da As ApuracaoIRPJCSLLVendasColumnNames

	''' <summary>
	''' ColumnNames holds only constants and is hidden from COM, while
	''' ApuracaoIRPJCSLLVendasColumnNames is a ComClass. This method gives COM callers the same
	''' names as instance properties.
	''' </summary>
	Public Function ColumnNamesCOM() As ApuracaoIRPJCSLLVendasColumnNames
		If da Is Nothing Then
			da = new ApuracaoIRPJCSLLVendasColumnNames()
		End If

		Return da
	End Function

	''' <summary>
	''' Every typed property passes both its MyFields slot and its ColumnNames constant to GetField,
	''' then converts the result with the matching Get or Set helper. Nothing in this class assigns
	''' the MyFields slots, so what GetField does with them rests on the base class. For null-aware
	''' access, use the s_ twin of each property.
	''' </summary>
	Public Overridable Property Num_aicvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.Num_aicvd, ColumnNames.Num_aicvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.Num_aicvd, ColumnNames.Num_aicvd), Value)
		End Set
	End Property
	''' <summary>
	''' Same pattern as Num_aicvd, for an Int column written by every insert and update.
	''' </summary>
	Public Overridable Property NumAicv_aicvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumAicv_aicvd, ColumnNames.NumAicv_aicvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumAicv_aicvd, ColumnNames.NumAicv_aicvd), Value)
		End Set
	End Property
	''' <summary>
	''' Short matches the SmallInt parameter that Parameters.EmpresaVend_aicvd builds, so values
	''' outside the Short range cannot be stored through this property.
	''' </summary>
	Public Overridable Property EmpresaVend_aicvd As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.EmpresaVend_aicvd, ColumnNames.EmpresaVend_aicvd))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.EmpresaVend_aicvd, ColumnNames.EmpresaVend_aicvd), Value)
		End Set
	End Property
	''' <summary>
	''' Each Double property pairs with an adDouble parameter declared with 18 and 2 in Parameters.
	''' </summary>
	Public Overridable Property ValRecOperacional_aicvd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValRecOperacional_aicvd, ColumnNames.ValRecOperacional_aicvd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValRecOperacional_aicvd, ColumnNames.ValRecOperacional_aicvd), Value)
		End Set
	End Property
	Public Overridable Property ValRecFinanceira_aicvd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValRecFinanceira_aicvd, ColumnNames.ValRecFinanceira_aicvd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValRecFinanceira_aicvd, ColumnNames.ValRecFinanceira_aicvd), Value)
		End Set
	End Property
	''' <summary>
	''' The only string column. It pairs with a VarChar parameter of size 5, and ValidaDadosNotNull
	''' rejects an Info object whose value for it is Nothing.
	''' </summary>
	Public Overridable Property ObraVend_aicvd As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.ObraVend_aicvd, ColumnNames.ObraVend_aicvd))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.ObraVend_aicvd, ColumnNames.ObraVend_aicvd), Value)
		End Set
	End Property
	Public Overridable Property ValOutrasReceitas_aicvd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValOutrasReceitas_aicvd, ColumnNames.ValOutrasReceitas_aicvd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValOutrasReceitas_aicvd, ColumnNames.ValOutrasReceitas_aicvd), Value)
		End Set
	End Property
	''' <summary>
	''' An Int column, copied from the Info object by AddNew and by GetInfoData.
	''' </summary>
	Public Overridable Property NumVend_aicvd As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumVend_aicvd, ColumnNames.NumVend_aicvd))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumVend_aicvd, ColumnNames.NumVend_aicvd), Value)
		End Set
	End Property
	''' <summary>
	''' The last non-key column, and the last non-key parameter added in CreateParameters.
	''' </summary>
	Public Overridable Property ValExclusao_aicvd As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(fields.ValExclusao_aicvd, ColumnNames.ValExclusao_aicvd))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(fields.ValExclusao_aicvd, ColumnNames.ValExclusao_aicvd), Value)
		End Set
	End Property


	''' <summary>
	''' Each s_ property reads a null column as String.Empty and otherwise returns the value as text
	''' through the base GetXAsString helper. Writing String.Empty sets the column to null. Any
	''' other text is converted by the matching SetXAsString helper and stored through the typed
	''' property. For example, s_Num_aicvd = "" nulls the column, while "42" goes through
	''' SetIntegerAsString into Num_aicvd.
	''' </summary>
	Public Overridable Property s_Num_aicvd As String
		Get
			If IsColumnNull(ColumnNames.Num_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_aicvd, ColumnNames.Num_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
			' here also sets the column to null instead of reaching the conversion.
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.Num_aicvd)
			Else
				Me.Num_aicvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_NumAicv_aicvd As String
		Get
			If IsColumnNull(ColumnNames.NumAicv_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumAicv_aicvd, ColumnNames.NumAicv_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumAicv_aicvd)
			Else
				Me.NumAicv_aicvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Text written here is turned into a Short by SetShortAsString before it reaches
	''' EmpresaVend_aicvd.
	''' </summary>
	Public Overridable Property s_EmpresaVend_aicvd As String
		Get
			If IsColumnNull(ColumnNames.EmpresaVend_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.EmpresaVend_aicvd, ColumnNames.EmpresaVend_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.EmpresaVend_aicvd)
			Else
				Me.EmpresaVend_aicvd = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Text written here is turned into a Double by SetDoubleAsString, and reading uses
	''' GetDoubleAsString. How the number is formatted depends on those base helpers.
	''' </summary>
	Public Overridable Property s_ValRecOperacional_aicvd As String
		Get
			If IsColumnNull(ColumnNames.ValRecOperacional_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecOperacional_aicvd, ColumnNames.ValRecOperacional_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValRecOperacional_aicvd)
			Else
				Me.ValRecOperacional_aicvd = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_ValRecFinanceira_aicvd As String
		Get
			If IsColumnNull(ColumnNames.ValRecFinanceira_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValRecFinanceira_aicvd, ColumnNames.ValRecFinanceira_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValRecFinanceira_aicvd)
			Else
				Me.ValRecFinanceira_aicvd = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' For this string column, null and the empty string fold together. A null reads back as "",
	''' and writing "" stores a null, so an empty value cannot be kept as an empty string through
	''' this property.
	''' </summary>
	Public Overridable Property s_ObraVend_aicvd As String
		Get
			If IsColumnNull(ColumnNames.ObraVend_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.ObraVend_aicvd, ColumnNames.ObraVend_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ObraVend_aicvd)
			Else
				Me.ObraVend_aicvd = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property
	Public Overridable Property s_ValOutrasReceitas_aicvd As String
		Get
			If IsColumnNull(ColumnNames.ValOutrasReceitas_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValOutrasReceitas_aicvd, ColumnNames.ValOutrasReceitas_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValOutrasReceitas_aicvd)
			Else
				Me.ValOutrasReceitas_aicvd = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null handling as s_Num_aicvd, for the NumVend_aicvd Int column.
	''' </summary>
	Public Overridable Property s_NumVend_aicvd As String
		Get
			If IsColumnNull(ColumnNames.NumVend_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumVend_aicvd, ColumnNames.NumVend_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.NumVend_aicvd)
			Else
				Me.NumVend_aicvd = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property
	''' <summary>
	''' Same null handling as the other Double twins, for ValExclusao_aicvd.
	''' </summary>
	Public Overridable Property s_ValExclusao_aicvd As String
		Get
			If IsColumnNull(ColumnNames.ValExclusao_aicvd) Then
				Return String.Empty
			Else
				Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValExclusao_aicvd, ColumnNames.ValExclusao_aicvd))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull(ColumnNames.ValExclusao_aicvd)
			Else
				Me.ValExclusao_aicvd = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Passed as the first argument to every GetField call above, one slot per column.
	''' </summary>
	Private fields As New MyFields()

	''' <summary>
	''' Created on the first read of Where and then kept for the entity's life, so column parameters
	''' cached inside it survive between queries until WhereClauseReset runs.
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

	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Lazily created like Where. Its cached aggregate parameters persist until
	''' AggregateClauseReset runs.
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
	''' Builds the insert. There is one column and one ? for each parameter except the key, in
	''' CreateParameters order, followed by a SELECT that assigns SCOPE_IDENTITY() to a last ? bound
	''' to the Num_aicvd output parameter. The ? markers bind by position, so the key must stay last
	''' in CreateParameters. With the eight non-key columns, the values list becomes
	''' "?,?,?,?,?,?,?,?" once its trailing comma is cut.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		
		Dim cmd As Command = New CommandClass()
		Dim columns As StringBuilder = New StringBuilder()
		Dim values As StringBuilder = New StringBuilder()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		
		For Each param As Parameter In cmd.Parameters
			' The key is the identity column, so the database supplies it and it is left out of
			' the column and value lists.
			If param.Name <> Parameters.Num_aicvd.Name Then
				columns.Append("[")
				' The column name is the parameter name with "@" removed, so every parameter name
				' must be "@" followed by its exact column name.
				columns.Append(param.Name.Replace("@", ""))
				columns.Append("],")
	
				values.Append("?,")
			End If
		Next

		Dim myParam As Parameter = New ParameterClass()

		' Marks the key as output so the value assigned from SCOPE_IDENTITY() in the trailing
		' SELECT comes back through this parameter.
		cmd.Parameters.Item(Parameters.Num_aicvd.Name).Direction = ParameterDirectionEnum.adParamOutput

		' ToString(0, Length - 1) drops the trailing comma from each builder. Both builders hold
		' eight entries here, so the length is never zero.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
			Me.QuerySource, _
			columns.ToString(0, columns.Length - 1), _
			values.ToString(0, values.Length - 1), _
			"?")

		Return cmd
	End Function
	
	''' <summary>
	''' Uses the same full parameter list as the insert, including the key appended last, and lets
	''' the base GetSQLUpdate turn it into the UPDATE text.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		
		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText
		
		CreateParameters(cmd)
		
		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
		
		Return cmd
	End Function
	
	''' <summary>
	''' A delete needs only the key. The parameter setup text goes first, followed by a DELETE that
	''' uses the base class's primary-key condition, as LoadByPrimaryKey does.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As Command
		
		Dim sqlBuilder As New StringBuilder()

		Dim cmd As Command = New CommandClass()
		
		cmd.CommandType = CommandTypeEnum.adCmdText

		cmd.Parameters.Append(Parameters.Num_aicvd)
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		
		cmd.CommandText &= "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' The order matters. The eight data columns come first and the key last, and
	''' GetInsertCommand's positional ? markers, including the final SCOPE_IDENTITY() target, rely
	''' on this exact order.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)

		cmd.Parameters.Append(Parameters.NumAicv_aicvd)
		cmd.Parameters.Append(Parameters.EmpresaVend_aicvd)
		cmd.Parameters.Append(Parameters.ValRecOperacional_aicvd)
		cmd.Parameters.Append(Parameters.ValRecFinanceira_aicvd)
		cmd.Parameters.Append(Parameters.ObraVend_aicvd)
		cmd.Parameters.Append(Parameters.ValOutrasReceitas_aicvd)
		cmd.Parameters.Append(Parameters.NumVend_aicvd)
		cmd.Parameters.Append(Parameters.ValExclusao_aicvd)
		cmd.Parameters.Append(Parameters.Num_aicvd)
		
	End Sub

	''' <summary>
	''' Must name the same column as ColumnNames.Num_aicvd, because the base class builds its
	''' primary-key condition from these names.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		
		Return New String() {"Num_aicvd"}
		
	End Function

	''' <summary>
	''' The identity column is also the only primary-key field, which is why the insert skips it and
	''' reads it back.
	''' </summary>
	Protected Overrides Function GetIdentityField() As String

		Return "Num_aicvd"
		
	End Function


	''' <summary>
	''' Lands on zero-based row Index by rewinding and stepping forward one row at a time, so the
	''' cost grows with Index. Index at or below 0 stays on the first row. Index at or above
	''' RowCount steps RowCount - 1 times. For example, with RowCount 5, Index 3 makes three moves
	''' and lands on the fourth row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer
		' With RowCount 0, Index 0 takes this branch because 0 >= 0. The loop then runs from 0 to
		' -2, which performs no moves, so only Rewind runs.
		If Index >= RowCount Then
			Rewind()
			For i = 0 To RowCount - 2
				MoveNext()
			Next i
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			For i = 0 To Index - 1
				MoveNext()
			Next i
		End If
	End Sub

	
	''' <summary>
	''' One Field slot per column, each starting as Nothing. Every typed property passes its slot to
	''' GetField.
	''' </summary>
	Private Class MyFields

		Private _Num_aicvd As UAUADODB.Field
		Public Property Num_aicvd() As UAUADODB.Field
			Get
				Return _Num_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_Num_aicvd = value
			End Set
		End Property
		Private _NumAicv_aicvd As UAUADODB.Field
		Public Property NumAicv_aicvd() As UAUADODB.Field
			Get
				Return _NumAicv_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_NumAicv_aicvd = value
			End Set
		End Property
		Private _EmpresaVend_aicvd As UAUADODB.Field
		Public Property EmpresaVend_aicvd() As UAUADODB.Field
			Get
				Return _EmpresaVend_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_EmpresaVend_aicvd = value
			End Set
		End Property
		Private _ValRecOperacional_aicvd As UAUADODB.Field
		Public Property ValRecOperacional_aicvd() As UAUADODB.Field
			Get
				Return _ValRecOperacional_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_ValRecOperacional_aicvd = value
			End Set
		End Property
		Private _ValRecFinanceira_aicvd As UAUADODB.Field
		Public Property ValRecFinanceira_aicvd() As UAUADODB.Field
			Get
				Return _ValRecFinanceira_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_ValRecFinanceira_aicvd = value
			End Set
		End Property
		Private _ObraVend_aicvd As UAUADODB.Field
		Public Property ObraVend_aicvd() As UAUADODB.Field
			Get
				Return _ObraVend_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_ObraVend_aicvd = value
			End Set
		End Property
		Private _ValOutrasReceitas_aicvd As UAUADODB.Field
		Public Property ValOutrasReceitas_aicvd() As UAUADODB.Field
			Get
				Return _ValOutrasReceitas_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_ValOutrasReceitas_aicvd = value
			End Set
		End Property
		Private _NumVend_aicvd As UAUADODB.Field
		Public Property NumVend_aicvd() As UAUADODB.Field
			Get
				Return _NumVend_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_NumVend_aicvd = value
			End Set
		End Property
		Private _ValExclusao_aicvd As UAUADODB.Field
		Public Property ValExclusao_aicvd() As UAUADODB.Field
			Get
				Return _ValExclusao_aicvd
			End Get
			Set (ByVal Value as UAUADODB.Field)
				_ValExclusao_aicvd = value
			End Set
		End Property
		
	End Class

	''' <summary>
	''' Each column property returns a WhereParameter. The first read creates it through TearOff,
	''' which registers it on the entity's Query, and later reads return the cached one without
	''' registering again. For example, reading Where.Num_aicvd twice adds one condition, while
	''' reading Where.TearOff.Num_aicvd twice adds two.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class WhereClause

		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub
		
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = new TearOffWhereParameter(Me)
				End If
		
				Return _tearOff
			End Get
		End Property
		Public ReadOnly Property Num_aicvd() As WhereParameter
			Get
				' The cache check is what keeps repeated reads from adding duplicate conditions to
				' the query.
				If Not _Num_aicvd_W Is Nothing Then
					Return _Num_aicvd_W
				End If
				_Num_aicvd_W = TearOff.Num_aicvd
				Return _Num_aicvd_W
			End Get
		End Property
		Private _Num_aicvd_W As WhereParameter = Nothing
		Public ReadOnly Property NumAicv_aicvd() As WhereParameter
			Get
				If Not _NumAicv_aicvd_W Is Nothing Then
					Return _NumAicv_aicvd_W
				End If
				_NumAicv_aicvd_W = TearOff.NumAicv_aicvd
				Return _NumAicv_aicvd_W
			End Get
		End Property
		Private _NumAicv_aicvd_W As WhereParameter = Nothing
		Public ReadOnly Property EmpresaVend_aicvd() As WhereParameter
			Get
				If Not _EmpresaVend_aicvd_W Is Nothing Then
					Return _EmpresaVend_aicvd_W
				End If
				_EmpresaVend_aicvd_W = TearOff.EmpresaVend_aicvd
				Return _EmpresaVend_aicvd_W
			End Get
		End Property
		Private _EmpresaVend_aicvd_W As WhereParameter = Nothing
		Public ReadOnly Property ValRecOperacional_aicvd() As WhereParameter
			Get
				If Not _ValRecOperacional_aicvd_W Is Nothing Then
					Return _ValRecOperacional_aicvd_W
				End If
				_ValRecOperacional_aicvd_W = TearOff.ValRecOperacional_aicvd
				Return _ValRecOperacional_aicvd_W
			End Get
		End Property
		Private _ValRecOperacional_aicvd_W As WhereParameter = Nothing
		Public ReadOnly Property ValRecFinanceira_aicvd() As WhereParameter
			Get
				If Not _ValRecFinanceira_aicvd_W Is Nothing Then
					Return _ValRecFinanceira_aicvd_W
				End If
				_ValRecFinanceira_aicvd_W = TearOff.ValRecFinanceira_aicvd
				Return _ValRecFinanceira_aicvd_W
			End Get
		End Property
		Private _ValRecFinanceira_aicvd_W As WhereParameter = Nothing
		Public ReadOnly Property ObraVend_aicvd() As WhereParameter
			Get
				If Not _ObraVend_aicvd_W Is Nothing Then
					Return _ObraVend_aicvd_W
				End If
				_ObraVend_aicvd_W = TearOff.ObraVend_aicvd
				Return _ObraVend_aicvd_W
			End Get
		End Property
		Private _ObraVend_aicvd_W As WhereParameter = Nothing
		Public ReadOnly Property ValOutrasReceitas_aicvd() As WhereParameter
			Get
				If Not _ValOutrasReceitas_aicvd_W Is Nothing Then
					Return _ValOutrasReceitas_aicvd_W
				End If
				_ValOutrasReceitas_aicvd_W = TearOff.ValOutrasReceitas_aicvd
				Return _ValOutrasReceitas_aicvd_W
			End Get
		End Property
		Private _ValOutrasReceitas_aicvd_W As WhereParameter = Nothing
		Public ReadOnly Property NumVend_aicvd() As WhereParameter
			Get
				If Not _NumVend_aicvd_W Is Nothing Then
					Return _NumVend_aicvd_W
				End If
				_NumVend_aicvd_W = TearOff.NumVend_aicvd
				Return _NumVend_aicvd_W
			End Get
		End Property
		Private _NumVend_aicvd_W As WhereParameter = Nothing
		Public ReadOnly Property ValExclusao_aicvd() As WhereParameter
			Get
				If Not _ValExclusao_aicvd_W Is Nothing Then
					Return _ValExclusao_aicvd_W
				End If
				_ValExclusao_aicvd_W = TearOff.ValExclusao_aicvd
				Return _ValExclusao_aicvd_W
			End Get
		End Property
		Private _ValExclusao_aicvd_W As WhereParameter = Nothing

		''' <summary>
		''' Both steps are needed. Clearing only the cached fields would leave the old conditions in
		''' Query, and a later read would add a second copy. Flushing only Query would leave stale
		''' cached objects that are no longer registered.
		''' </summary>
		Public Sub WhereClauseReset()

		_Num_aicvd_W = Nothing
		_NumAicv_aicvd_W = Nothing
		_EmpresaVend_aicvd_W = Nothing
		_ValRecOperacional_aicvd_W = Nothing
		_ValRecFinanceira_aicvd_W = Nothing
		_ObraVend_aicvd_W = Nothing
		_ValOutrasReceitas_aicvd_W = Nothing
		_NumVend_aicvd_W = Nothing
		_ValExclusao_aicvd_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub
	
		''' <summary>
		''' The entity whose Query receives the registered parameters. The nested tear-off reaches
		''' it through its clause.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Unlike the cached properties of WhereClause, every property read here creates a new
		''' Equal condition and registers it, so each read adds another condition.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub
		
	
			Public ReadOnly Property Num_aicvd() As WhereParameter
				Get
					' The condition starts with the Equal operand and a new key parameter, and is
					' registered against the entity's QuerySource on the next line.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_aicvd, Parameters.Num_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAicv_aicvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAicv_aicvd, Parameters.NumAicv_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaVend_aicvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.EmpresaVend_aicvd, Parameters.EmpresaVend_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRecOperacional_aicvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecOperacional_aicvd, Parameters.ValRecOperacional_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRecFinanceira_aicvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValRecFinanceira_aicvd, Parameters.ValRecFinanceira_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVend_aicvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ObraVend_aicvd, Parameters.ObraVend_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValOutrasReceitas_aicvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValOutrasReceitas_aicvd, Parameters.ValOutrasReceitas_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_aicvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumVend_aicvd, Parameters.NumVend_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValExclusao_aicvd() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ValExclusao_aicvd, Parameters.ValExclusao_aicvd, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			Private _clause as WhereClause
		End Class
	End Class

	''' <summary>
	''' Works like WhereClause. Column properties cache the AggregateParameter that the tear-off
	''' creates and registers on the entity's Query, until AggregateClauseReset clears both.
	''' </summary>
	<ComVisibleAttribute(False)>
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

		Public ReadOnly Property Num_aicvd() As AggregateParameter
			Get
				If Not _Num_aicvd_W Is Nothing Then
					Return _Num_aicvd_W
				End If
				_Num_aicvd_W = TearOff.Num_aicvd
				Return _Num_aicvd_W
			End Get
		End Property
		Private _Num_aicvd_W As AggregateParameter = Nothing
		Public ReadOnly Property NumAicv_aicvd() As AggregateParameter
			Get
				If Not _NumAicv_aicvd_W Is Nothing Then
					Return _NumAicv_aicvd_W
				End If
				_NumAicv_aicvd_W = TearOff.NumAicv_aicvd
				Return _NumAicv_aicvd_W
			End Get
		End Property
		Private _NumAicv_aicvd_W As AggregateParameter = Nothing
		Public ReadOnly Property EmpresaVend_aicvd() As AggregateParameter
			Get
				If Not _EmpresaVend_aicvd_W Is Nothing Then
					Return _EmpresaVend_aicvd_W
				End If
				_EmpresaVend_aicvd_W = TearOff.EmpresaVend_aicvd
				Return _EmpresaVend_aicvd_W
			End Get
		End Property
		Private _EmpresaVend_aicvd_W As AggregateParameter = Nothing
		Public ReadOnly Property ValRecOperacional_aicvd() As AggregateParameter
			Get
				If Not _ValRecOperacional_aicvd_W Is Nothing Then
					Return _ValRecOperacional_aicvd_W
				End If
				_ValRecOperacional_aicvd_W = TearOff.ValRecOperacional_aicvd
				Return _ValRecOperacional_aicvd_W
			End Get
		End Property
		Private _ValRecOperacional_aicvd_W As AggregateParameter = Nothing
		Public ReadOnly Property ValRecFinanceira_aicvd() As AggregateParameter
			Get
				If Not _ValRecFinanceira_aicvd_W Is Nothing Then
					Return _ValRecFinanceira_aicvd_W
				End If
				_ValRecFinanceira_aicvd_W = TearOff.ValRecFinanceira_aicvd
				Return _ValRecFinanceira_aicvd_W
			End Get
		End Property
		Private _ValRecFinanceira_aicvd_W As AggregateParameter = Nothing
		Public ReadOnly Property ObraVend_aicvd() As AggregateParameter
			Get
				If Not _ObraVend_aicvd_W Is Nothing Then
					Return _ObraVend_aicvd_W
				End If
				_ObraVend_aicvd_W = TearOff.ObraVend_aicvd
				Return _ObraVend_aicvd_W
			End Get
		End Property
		Private _ObraVend_aicvd_W As AggregateParameter = Nothing
		Public ReadOnly Property ValOutrasReceitas_aicvd() As AggregateParameter
			Get
				If Not _ValOutrasReceitas_aicvd_W Is Nothing Then
					Return _ValOutrasReceitas_aicvd_W
				End If
				_ValOutrasReceitas_aicvd_W = TearOff.ValOutrasReceitas_aicvd
				Return _ValOutrasReceitas_aicvd_W
			End Get
		End Property
		Private _ValOutrasReceitas_aicvd_W As AggregateParameter = Nothing
		Public ReadOnly Property NumVend_aicvd() As AggregateParameter
			Get
				If Not _NumVend_aicvd_W Is Nothing Then
					Return _NumVend_aicvd_W
				End If
				_NumVend_aicvd_W = TearOff.NumVend_aicvd
				Return _NumVend_aicvd_W
			End Get
		End Property
		Private _NumVend_aicvd_W As AggregateParameter = Nothing
		Public ReadOnly Property ValExclusao_aicvd() As AggregateParameter
			Get
				If Not _ValExclusao_aicvd_W Is Nothing Then
					Return _ValExclusao_aicvd_W
				End If
				_ValExclusao_aicvd_W = TearOff.ValExclusao_aicvd
				Return _ValExclusao_aicvd_W
			End Get
		End Property
		Private _ValExclusao_aicvd_W As AggregateParameter = Nothing


		''' <summary>
		''' Clears the cached parameters and flushes them from Query together, for the same reason
		''' as WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

		_Num_aicvd_W = Nothing
		_NumAicv_aicvd_W = Nothing
		_EmpresaVend_aicvd_W = Nothing
		_ValRecOperacional_aicvd_W = Nothing
		_ValRecFinanceira_aicvd_W = Nothing
		_ObraVend_aicvd_W = Nothing
		_ValOutrasReceitas_aicvd_W = Nothing
		_NumVend_aicvd_W = Nothing
		_ValExclusao_aicvd_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub
	
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

		<ComVisibleAttribute(False)>
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub
		
		
			''' <summary>
			''' Registered with AddAggregateParameter, which, unlike the where registration, is not
			''' given QuerySource.
			''' </summary>
			Public ReadOnly Property Num_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_aicvd, Parameters.Num_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAicv_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAicv_aicvd, Parameters.NumAicv_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property EmpresaVend_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.EmpresaVend_aicvd, Parameters.EmpresaVend_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRecOperacional_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecOperacional_aicvd, Parameters.ValRecOperacional_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValRecFinanceira_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValRecFinanceira_aicvd, Parameters.ValRecFinanceira_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ObraVend_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ObraVend_aicvd, Parameters.ObraVend_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValOutrasReceitas_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValOutrasReceitas_aicvd, Parameters.ValOutrasReceitas_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumVend_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumVend_aicvd, Parameters.NumVend_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property ValExclusao_aicvd() As AggregateParameter
				Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValExclusao_aicvd, Parameters.ValExclusao_aicvd)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause as AggregateClause
		End Class
	End Class

	''' <summary>
	''' Wraps one JoinParameter. Its column properties cache JoinCondition objects, and the tear-off
	''' looks conditions up by column name before creating any. Repeated reads therefore reuse the
	''' condition already stored in the JoinParameter instead of adding another.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinClause

		Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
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

		''' <summary>
		''' Passes the column name straight to the wrapped JoinParameter so the column is returned
		''' from the joined table.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			_joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		Public Sub ClearResultColumn()
			_joinparameter.ClearResultColumnFromJoinedTable()
		End Sub
		''' <summary>
		''' Clears the JoinParameter's conditions and this wrapper's cached conditions together.
		''' Otherwise a cached property would hand back a condition that is no longer in the
		''' dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			_joinparameter.JoinConditions.Clear()
			_Num_aicvd_J = Nothing
			_NumAicv_aicvd_J = Nothing
			_EmpresaVend_aicvd_J = Nothing
			_ValRecOperacional_aicvd_J = Nothing
			_ValRecFinanceira_aicvd_J = Nothing
			_ObraVend_aicvd_J = Nothing
			_ValOutrasReceitas_aicvd_J = Nothing
			_NumVend_aicvd_J = Nothing
			_ValExclusao_aicvd_J = Nothing
		End Sub
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter , Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim JoinCondition As JoinCondition
			Dim columnName As String

			If FromJoinClause is Nothing  Then
				columnName = ColumnParameter.Name.Replace("@", "")
			Else
				columnName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			If _joinparameter.JoinConditions.ContainsKey(columnName) Then
				JoinCondition = _joinparameter.JoinConditions(columnName)
			Else
				' A new condition takes the caller's Operand and otherwise the same empty and
				' Nothing arguments for every call.
				JoinCondition = New JoinCondition(columnName, ColumnParameter, "", Operand, False, Nothing, Nothing)
				_joinparameter.AddJoinCondition(JoinCondition)
			End If
			Return JoinCondition
		End Function
		''' <summary>
		''' Caches the first condition returned by the tear-off, so later reads skip the dictionary
		''' lookup.
		''' </summary>
		Public ReadOnly Property Num_aicvd() As JoinCondition
			Get
				If _Num_aicvd_J is Nothing Then
					_Num_aicvd_J = TearOff.Num_aicvd
				End If
				Return _Num_aicvd_J
			End Get
		End Property

		Private _Num_aicvd_J As JoinCondition = Nothing
		Public ReadOnly Property NumAicv_aicvd() As JoinCondition
			Get
				If _NumAicv_aicvd_J is Nothing Then
					_NumAicv_aicvd_J = TearOff.NumAicv_aicvd
				End If
				Return _NumAicv_aicvd_J
			End Get
		End Property

		Private _NumAicv_aicvd_J As JoinCondition = Nothing
		Public ReadOnly Property EmpresaVend_aicvd() As JoinCondition
			Get
				If _EmpresaVend_aicvd_J is Nothing Then
					_EmpresaVend_aicvd_J = TearOff.EmpresaVend_aicvd
				End If
				Return _EmpresaVend_aicvd_J
			End Get
		End Property

		Private _EmpresaVend_aicvd_J As JoinCondition = Nothing
		Public ReadOnly Property ValRecOperacional_aicvd() As JoinCondition
			Get
				If _ValRecOperacional_aicvd_J is Nothing Then
					_ValRecOperacional_aicvd_J = TearOff.ValRecOperacional_aicvd
				End If
				Return _ValRecOperacional_aicvd_J
			End Get
		End Property

		Private _ValRecOperacional_aicvd_J As JoinCondition = Nothing
		Public ReadOnly Property ValRecFinanceira_aicvd() As JoinCondition
			Get
				If _ValRecFinanceira_aicvd_J is Nothing Then
					_ValRecFinanceira_aicvd_J = TearOff.ValRecFinanceira_aicvd
				End If
				Return _ValRecFinanceira_aicvd_J
			End Get
		End Property

		Private _ValRecFinanceira_aicvd_J As JoinCondition = Nothing
		Public ReadOnly Property ObraVend_aicvd() As JoinCondition
			Get
				If _ObraVend_aicvd_J is Nothing Then
					_ObraVend_aicvd_J = TearOff.ObraVend_aicvd
				End If
				Return _ObraVend_aicvd_J
			End Get
		End Property

		Private _ObraVend_aicvd_J As JoinCondition = Nothing
		Public ReadOnly Property ValOutrasReceitas_aicvd() As JoinCondition
			Get
				If _ValOutrasReceitas_aicvd_J is Nothing Then
					_ValOutrasReceitas_aicvd_J = TearOff.ValOutrasReceitas_aicvd
				End If
				Return _ValOutrasReceitas_aicvd_J
			End Get
		End Property

		Private _ValOutrasReceitas_aicvd_J As JoinCondition = Nothing
		Public ReadOnly Property NumVend_aicvd() As JoinCondition
			Get
				If _NumVend_aicvd_J is Nothing Then
					_NumVend_aicvd_J = TearOff.NumVend_aicvd
				End If
				Return _NumVend_aicvd_J
			End Get
		End Property

		Private _NumVend_aicvd_J As JoinCondition = Nothing
		Public ReadOnly Property ValExclusao_aicvd() As JoinCondition
			Get
				If _ValExclusao_aicvd_J is Nothing Then
					_ValExclusao_aicvd_J = TearOff.ValExclusao_aicvd
				End If
				Return _ValExclusao_aicvd_J
			End Get
		End Property

		Private _ValExclusao_aicvd_J As JoinCondition = Nothing

		Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter

		''' <summary>
		''' Each property looks up the bare column name, the same form AddJoinCondition uses when
		''' FromJoinClause is Nothing. The two routes therefore meet on the same dictionary key.
		''' </summary>
		<ComVisibleAttribute(False)>
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub
		
			Public ReadOnly Property Num_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("Num_aicvd") Then
						JoinCondition = _clause.JoinConditions("Num_aicvd")
					Else
						' The table name is written as a literal equal to the one the constructor
						' assigns to QuerySource. Changing QuerySource does not change the table
						' named here.
						JoinCondition = New JoinCondition(ColumnNames.Num_aicvd, Parameters.Num_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property

			Public ReadOnly Property NumAicv_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumAicv_aicvd") Then
						JoinCondition = _clause.JoinConditions("NumAicv_aicvd")
					Else
						JoinCondition = New JoinCondition(ColumnNames.NumAicv_aicvd, Parameters.NumAicv_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property

			Public ReadOnly Property EmpresaVend_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("EmpresaVend_aicvd") Then
						JoinCondition = _clause.JoinConditions("EmpresaVend_aicvd")
					Else
						JoinCondition = New JoinCondition(ColumnNames.EmpresaVend_aicvd, Parameters.EmpresaVend_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property

			Public ReadOnly Property ValRecOperacional_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValRecOperacional_aicvd") Then
						JoinCondition = _clause.JoinConditions("ValRecOperacional_aicvd")
					Else
						JoinCondition = New JoinCondition(ColumnNames.ValRecOperacional_aicvd, Parameters.ValRecOperacional_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property

			Public ReadOnly Property ValRecFinanceira_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValRecFinanceira_aicvd") Then
						JoinCondition = _clause.JoinConditions("ValRecFinanceira_aicvd")
					Else
						JoinCondition = New JoinCondition(ColumnNames.ValRecFinanceira_aicvd, Parameters.ValRecFinanceira_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property

			Public ReadOnly Property ObraVend_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("ObraVend_aicvd") Then
						JoinCondition = _clause.JoinConditions("ObraVend_aicvd")
					Else
						JoinCondition = New JoinCondition(ColumnNames.ObraVend_aicvd, Parameters.ObraVend_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property

			Public ReadOnly Property ValOutrasReceitas_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValOutrasReceitas_aicvd") Then
						JoinCondition = _clause.JoinConditions("ValOutrasReceitas_aicvd")
					Else
						JoinCondition = New JoinCondition(ColumnNames.ValOutrasReceitas_aicvd, Parameters.ValOutrasReceitas_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property

			Public ReadOnly Property NumVend_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("NumVend_aicvd") Then
						JoinCondition = _clause.JoinConditions("NumVend_aicvd")
					Else
						JoinCondition = New JoinCondition(ColumnNames.NumVend_aicvd, Parameters.NumVend_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property

			Public ReadOnly Property ValExclusao_aicvd() As JoinCondition
				Get
					Dim JoinCondition As JoinCondition
					If _clause.JoinConditions.ContainsKey("ValExclusao_aicvd") Then
						JoinCondition = _clause.JoinConditions("ValExclusao_aicvd")
					Else
						JoinCondition = New JoinCondition(ColumnNames.ValExclusao_aicvd, Parameters.ValExclusao_aicvd,"", WhereParameter.Operand.Equal,False, Nothing,"ApuracaoIRPJCSLLVendas")
						_clause.AddJoinCondition(JoinCondition)
					End If
					Return JoinCondition
				End Get
			End Property


			Private _clause as Talledex.UAU.DAL.JoinParameter
		End Class
		End Class

	''' <summary>
	''' The indexer returns a new JoinClause on every access for an alias it holds, and Nothing
	''' otherwise. The per-column caches therefore do not carry over between two Joins(alias) reads.
	''' The conditions themselves do, because they are stored in the shared JoinParameter.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(JoinedAlias As string) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					Item = new JoinClause(MyBase.item(JoinedAlias))
				Else 
					Item = Nothing
				End If
			End Get
		End Property

	End Class    

	Private _joins as JoinsProxy = Nothing
	''' <summary>
	''' Created on first read and handed once to Query.SetJoins, so joins added later through this
	''' proxy belong to that same query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			if _joins Is Nothing Then
				_joins =  new JoinsProxy()
				Query.SetJoins(_joins)
			End If
		
			Return _joins
		End Get
	End Property

	''' <summary>
	''' Validation currently means only the not-null check. Any exception is rethrown unchanged to
	''' the caller.
	''' </summary>
	Private Sub ValidaDados(ByVal objApuracaoIRPJCSLLVendasInfo As ApuracaoIRPJCSLLVendasInfo)
		Try
			ValidaDadosNotNull(objApuracaoIRPJCSLLVendasInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal Num_aicvd As Integer)


	End Sub
	
	''' <summary>
	''' Collects the name of each failing field followed by a comma and throws once. For example, an
	''' Info object whose ObraVend_aicvd is Nothing raises ExceptionValoresInvalidos with
	''' "ObraVend_aicvd,". An empty string passes, because only Nothing is tested. A Nothing Info
	''' object fails on the first property access and that exception is rethrown.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objApuracaoIRPJCSLLVendasInfo as ApuracaoIRPJCSLLVendasInfo)
		Dim erros As String = ""
		Try

			If objApuracaoIRPJCSLLVendasInfo.ObraVend_aicvd is Nothing Then
				erros += "ObraVend_aicvd,"
			End If

			If erros <> "" Then
				Throw New ExceptionValoresInvalidos("", erros)
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' When rows are already loaded, this first seeks the row with the Info object's key. If the
	''' search leaves the view at EOF, a new row is added. Otherwise the found row is overwritten.
	''' With no rows loaded, a new row is always added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objApuracaoIRPJCSLLVendasInfo as ApuracaoIRPJCSLLVendasInfo)
	
		Try
	
			ValidaDados(objApuracaoIRPJCSLLVendasInfo)

			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objApuracaoIRPJCSLLVendasInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If
			' Writes onto whichever row is now current. Num_aicvd is not copied, so a new row gets
			' no key from the Info object.
			Me.NumAicv_aicvd = objApuracaoIRPJCSLLVendasInfo.NumAicv_aicvd
			Me.EmpresaVend_aicvd = objApuracaoIRPJCSLLVendasInfo.EmpresaVend_aicvd
			Me.ValRecOperacional_aicvd = objApuracaoIRPJCSLLVendasInfo.ValRecOperacional_aicvd
			Me.ValRecFinanceira_aicvd = objApuracaoIRPJCSLLVendasInfo.ValRecFinanceira_aicvd
			Me.ObraVend_aicvd = objApuracaoIRPJCSLLVendasInfo.ObraVend_aicvd
			Me.ValOutrasReceitas_aicvd = objApuracaoIRPJCSLLVendasInfo.ValOutrasReceitas_aicvd
			Me.NumVend_aicvd = objApuracaoIRPJCSLLVendasInfo.NumVend_aicvd
			Me.ValExclusao_aicvd = objApuracaoIRPJCSLLVendasInfo.ValExclusao_aicvd


		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validates, then hands the Info object to the base insert. The return value is read from the
	''' Info object afterwards, so it reflects any key the base call writes back into it.
	''' </summary>
	Public Function Insert(ByVal objApuracaoIRPJCSLLVendasInfo As ApuracaoIRPJCSLLVendasInfo) As Integer
	
		Try

			ValidaDados(objApuracaoIRPJCSLLVendasInfo)


			MyBase.Insert(objApuracaoIRPJCSLLVendasInfo)

			Return objApuracaoIRPJCSLLVendasInfo.Num_aicvd

		Catch ex As Exception
			Throw
		End Try
	End Function
	
	''' <summary>
	''' Validates with the same not-null rule as Insert before the base update runs.
	''' </summary>
	Public Sub Alter(ByVal objApuracaoIRPJCSLLVendasInfo As ApuracaoIRPJCSLLVendasInfo)

		Try

			ValidaDados(objApuracaoIRPJCSLLVendasInfo)
						
			MyBase.Alter(objApuracaoIRPJCSLLVendasInfo)
	
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an Info object holding only the key, leaving every other field at its default, and
	''' passes it to the Info overload.
	''' </summary>
	Public Sub Delete(ByVal Num_aicvd as Integer)

		Try
			ValidaDELETE(Num_aicvd)
			Dim objApuracaoIRPJCSLLVendasInfo = New ApuracaoIRPJCSLLVendasInfo()
			objApuracaoIRPJCSLLVendasInfo.Num_aicvd = Num_aicvd
			Delete(objApuracaoIRPJCSLLVendasInfo)

		Catch ex As Exception
			Throw
		End Try
	End Sub


	''' <summary>
	''' Removes the row through the base class first. Then, if rows are loaded locally, it saves the
	''' position and filter, finds the same key, deletes that row from the view, commits the change
	''' on the current row and restores the position and filter, so the loaded recordset no longer
	''' shows the deleted row.
	''' </summary>
	Public Sub Delete(ByVal objApuracaoIRPJCSLLVendasInfo as ApuracaoIRPJCSLLVendasInfo)
		Dim _objApuracaoIRPJCSLLVendas as New ApuracaoIRPJCSLLVendas()

		Try
			ValidaDELETE(objApuracaoIRPJCSLLVendasInfo.Num_aicvd)
			MyBase.Delete(objApuracaoIRPJCSLLVendasInfo)
			
				
			If Me.RowCount <> 0 Then
	
				Me.ArmazenarPosicaoEFiltro()
		
				' The search uses an Info object holding only the key, rather than the caller's
				' object.
				Dim iInfo as New ApuracaoIRPJCSLLVendasInfo()
	
				iInfo.Num_aicvd = objApuracaoIRPJCSLLVendasInfo.Num_aicvd
				Me.FindByPrimaryKey(iInfo)
				
				' EOF after the search means the key is not among the loaded rows, so the
				' recordset is left untouched.
				If Not Me.DefaultView.EOF  Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
				
				Me.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Copies every column, including Num_aicvd, from the current row into a new Info object
	''' through the typed getters.
	''' </summary>
	Public Function GetInfoData() As ApuracaoIRPJCSLLVendasInfo
		Dim _objApuracaoIRPJCSLLVendasInfo as New ApuracaoIRPJCSLLVendasInfo()

		' Copies unless the view is at EOF or BOF, which means there is no current row. In that
		' case the result keeps its defaults: 0 for numbers and Nothing for ObraVend_aicvd.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
			_objApuracaoIRPJCSLLVendasInfo.Num_aicvd = Me.Num_aicvd
			_objApuracaoIRPJCSLLVendasInfo.NumAicv_aicvd = Me.NumAicv_aicvd
			_objApuracaoIRPJCSLLVendasInfo.EmpresaVend_aicvd = Me.EmpresaVend_aicvd
			_objApuracaoIRPJCSLLVendasInfo.ValRecOperacional_aicvd = Me.ValRecOperacional_aicvd
			_objApuracaoIRPJCSLLVendasInfo.ValRecFinanceira_aicvd = Me.ValRecFinanceira_aicvd
			_objApuracaoIRPJCSLLVendasInfo.ObraVend_aicvd = Me.ObraVend_aicvd
			_objApuracaoIRPJCSLLVendasInfo.ValOutrasReceitas_aicvd = Me.ValOutrasReceitas_aicvd
			_objApuracaoIRPJCSLLVendasInfo.NumVend_aicvd = Me.NumVend_aicvd
			_objApuracaoIRPJCSLLVendasInfo.ValExclusao_aicvd = Me.ValExclusao_aicvd

		End If		

		Return _objApuracaoIRPJCSLLVendasInfo
	End Function
	
	''' <summary>
	''' Each property builds a new Parameter on every read, so each command gets its own objects.
	''' Names carry a leading "@" that GetInsertCommand and AddJoinCondition strip to get the column
	''' name.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class Parameters
		
		Public Sub New()
		End Sub
		
	
		Public Shared ReadOnly Property Num_aicvd As UAUADODB.Parameter
			Get
				' Int parameter with size 0 for the identity key. Its direction is changed to
				' output only inside GetInsertCommand.
				Return UAUADODBUtil.CriaADODBAParameter("@Num_aicvd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property NumAicv_aicvd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumAicv_aicvd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property EmpresaVend_aicvd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@EmpresaVend_aicvd", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValRecOperacional_aicvd As UAUADODB.Parameter
			Get
				' The four money-style columns are built as adDouble with 18 and 2, matching the
				' Double properties.
				Return UAUADODBUtil.CriaADODBAParameter("@ValRecOperacional_aicvd", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		Public Shared ReadOnly Property ValRecFinanceira_aicvd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValRecFinanceira_aicvd", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		Public Shared ReadOnly Property ObraVend_aicvd As UAUADODB.Parameter
			Get
				' VarChar of size 5, paired with the ObraVend_aicvd string property.
				Return UAUADODBUtil.CriaADODBAParameter("@ObraVend_aicvd", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property
		Public Shared ReadOnly Property ValOutrasReceitas_aicvd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValOutrasReceitas_aicvd", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property
		Public Shared ReadOnly Property NumVend_aicvd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumVend_aicvd", System.Data.SqlDbType.Int, 0)
			End Get
		End Property
		Public Shared ReadOnly Property ValExclusao_aicvd As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ValExclusao_aicvd", UAUADODB.DataTypeEnum.adDouble, 18, 2)
			End Get
		End Property

	End Class
	
	''' <summary>
	''' Gives COM callers, through ColumnNamesCOM, the same names as the constants in ColumnNames,
	''' as instance properties.
	''' </summary>
	<ComClass()> _
	Public Class ApuracaoIRPJCSLLVendasColumnNames
	
		Public Sub New()
		End Sub


		Public ReadOnly Property Num_aicvd() As String
			Get
				Return "Num_aicvd"
			End Get
		End Property
	
		Public ReadOnly Property NumAicv_aicvd() As String
			Get
				Return "NumAicv_aicvd"
			End Get
		End Property
	
		Public ReadOnly Property EmpresaVend_aicvd() As String
			Get
				Return "EmpresaVend_aicvd"
			End Get
		End Property
	
		Public ReadOnly Property ValRecOperacional_aicvd() As String
			Get
				Return "ValRecOperacional_aicvd"
			End Get
		End Property
	
		Public ReadOnly Property ValRecFinanceira_aicvd() As String
			Get
				Return "ValRecFinanceira_aicvd"
			End Get
		End Property
	
		Public ReadOnly Property ObraVend_aicvd() As String
			Get
				Return "ObraVend_aicvd"
			End Get
		End Property
	
		Public ReadOnly Property ValOutrasReceitas_aicvd() As String
			Get
				Return "ValOutrasReceitas_aicvd"
			End Get
		End Property
	
		Public ReadOnly Property NumVend_aicvd() As String
			Get
				Return "NumVend_aicvd"
			End Get
		End Property
	
		Public ReadOnly Property ValExclusao_aicvd() As String
			Get
				Return "ValExclusao_aicvd"
			End Get
		End Property
	
	End Class

	''' <summary>
	''' These constants are passed to GetField, IsColumnNull, SetColumnNull and the where, aggregate
	''' and join builders. Each must equal a real column name in the table.
	''' </summary>
	<ComVisibleAttribute(False)>
	Public Class ColumnNames
		
		Public Const Num_aicvd As String = "Num_aicvd"
		Public Const NumAicv_aicvd As String = "NumAicv_aicvd"
		Public Const EmpresaVend_aicvd As String = "EmpresaVend_aicvd"
		Public Const ValRecOperacional_aicvd As String = "ValRecOperacional_aicvd"
		Public Const ValRecFinanceira_aicvd As String = "ValRecFinanceira_aicvd"
		Public Const ObraVend_aicvd As String = "ObraVend_aicvd"
		Public Const ValOutrasReceitas_aicvd As String = "ValOutrasReceitas_aicvd"
		Public Const NumVend_aicvd As String = "NumVend_aicvd"
		Public Const ValExclusao_aicvd As String = "ValExclusao_aicvd"
	End Class
End Class
