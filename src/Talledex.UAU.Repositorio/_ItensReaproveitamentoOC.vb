' Maps one database table, named in QuerySource, to a recordset-backed entity with one typed
' property and one string property per column, over eight columns of which seven form the primary
' key. Single rows are loaded, inserted, altered and deleted through Info objects, and the Info
' overloads validate the two string key columns before handing off to the base SqlClientEntity.
' Insert, update and delete commands are assembled from the shared Parameters factory, so the
' column lists in SQL always follow the order in which CreateParameters appends. Where, Aggregate
' and Joins are each created lazily on first access and hold state that is registered into the
' base Query object. Filters and aggregates therefore build up there until the matching Reset
' methods are called.
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
''' <summary>
''' Abstract base for the row entity; the concrete ItensReaproveitamentoOC that Delete instantiates
''' derives from it.
''' </summary>
Public MustInherit Class _ItensReaproveitamentoOC
	Inherits SqlClientEntity

	''' <summary>
	''' One Field slot per column, handed with the column name to GetField by every typed property
	''' getter and setter.
	''' </summary>
	Private fields As New MyFields()
	''' <summary>
	''' The next three fields stay Nothing until Where, Aggregate or Joins is first read, so an
	''' entity that never filters or joins never builds them.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Private _aggregateClause As AggregateClause = Nothing
	Private _joins As JoinsProxy = Nothing

	''' <summary>
	''' QuerySource is the table name inserted verbatim, inside brackets where brackets are written,
	''' into every SELECT, INSERT and DELETE built here and into each where parameter registration.
	''' </summary>
	Public Sub New() 
		Me.QuerySource = "ItensReaproveitamentoOC"
	End Sub

	''' <summary>
	''' Plain pass-through to the base; the overload taking an Info object further down is the one
	''' that validates and fills values.
	''' </summary>
	Public Overloads Overrides Sub AddNew()
		MyBase.AddNew()

	End Sub

	''' <summary>
	''' Loads every row of the table with no parameters and no filter; the result is whatever the
	''' base LoadFromSql returns.
	''' </summary>
	Public Function LoadAll() As Boolean
	    Dim parametros As ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The parameters arrive in alphabetical order, matching GetPrimaryKeyFields, but they are
	''' added to the dictionary in table order: Empresa, Obra, NumeroOC, ItemOc, CodInsumo,
	''' NumPedido, ItemPed.
	''' </summary>
	Public Overridable Overloads Function LoadByPrimaryKey(ByVal CodInsumo_iroc As String, ByVal Empresa_iroc As Short, ByVal ItemOc_iroc As Integer, ByVal ItemPed_iroc As Short, ByVal NumeroOC_iroc As Integer, ByVal NumPedido_iroc As Integer, ByVal Obra_iroc As String) As Boolean

		' Each key is a shared Parameters definition that carries the SQL name and type, and each
		' value is the matching argument, so the declaration text and the bound values come from
		' the same dictionary.
		Dim parametros As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As string = ""

		parametros.Add(_ItensReaproveitamentoOC.Parameters.Empresa_iroc, Empresa_iroc)
		parametros.Add(_ItensReaproveitamentoOC.Parameters.Obra_iroc, Obra_iroc)
		parametros.Add(_ItensReaproveitamentoOC.Parameters.NumeroOC_iroc, NumeroOC_iroc)
		parametros.Add(_ItensReaproveitamentoOC.Parameters.ItemOc_iroc, ItemOc_iroc)
		parametros.Add(_ItensReaproveitamentoOC.Parameters.CodInsumo_iroc, CodInsumo_iroc)
		parametros.Add(_ItensReaproveitamentoOC.Parameters.NumPedido_iroc, NumPedido_iroc)
		parametros.Add(_ItensReaproveitamentoOC.Parameters.ItemPed_iroc, ItemPed_iroc)
		
		' The query text opens with the parameter declarations that CriaDeclaracaoParametros
		' generates from the dictionary, and the SELECT follows them in the same batch.
		dim sqlQuery As String = UAUADODBUtil.CriaDeclaracaoParametros(parametros)
		' wherePrimaryKey is still the empty string here, so this line ends with "WHERE " and the
		' condition itself is attached by the LoadFromSql call below.
		sqlQuery = sqlQuery + "SELECT * FROM [" + QuerySource + "] WHERE " + wherePrimaryKey

		' Only now is the key condition fetched; it is concatenated after "WHERE " when the
		' command is sent.
		wherePrimaryKey = GetWherePrimaryKey()

		Return MyBase.LoadFromSql(sqlQuery + wherePrimaryKey, parametros, CommandTypeEnum.adCmdText)

    End Function
	
	''' <summary>
	''' Cached instance of the COM-visible column name class, built on the first call to
	''' ColumnNamesCOM and reused after that.
	''' </summary>
	Private _ColumnNamesCOM As ItensReaproveitamentoOCColumnNames
    
	''' <summary>
	''' Exposes the column names as instance properties for COM callers, because the ColumnNames
	''' class holds Const members and is marked ComVisible(False).
	''' </summary>
	Public Function ColumnNamesCOM() As ItensReaproveitamentoOCColumnNames
        If _ColumnNamesCOM Is Nothing Then
            _ColumnNamesCOM = new ItensReaproveitamentoOCColumnNames()
        End If
        Return _ColumnNamesCOM

    End Function
	
	''' <summary>
	''' The typed properties read and write the current recordset row through the base Get/Set
	''' helpers; Empresa_iroc and ItemPed_iroc are Short, matching their SmallInt parameters.
	''' </summary>
	Public Overridable Property Empresa_iroc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.Empresa_iroc, "Empresa_iroc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.Empresa_iroc, "Empresa_iroc"), Value)
		End Set
	End Property

	Public Overridable Property Obra_iroc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.Obra_iroc, "Obra_iroc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.Obra_iroc, "Obra_iroc"), Value)
		End Set
	End Property

	Public Overridable Property NumeroOC_iroc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumeroOC_iroc, "NumeroOC_iroc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumeroOC_iroc, "NumeroOC_iroc"), Value)
		End Set
	End Property

	Public Overridable Property ItemOc_iroc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.ItemOc_iroc, "ItemOc_iroc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.ItemOc_iroc, "ItemOc_iroc"), Value)
		End Set
	End Property

	''' <summary>
	''' CodInsumo_iroc and Obra_iroc are the only String key columns, and they are the only values
	''' ValidaDadosNotNull checks for Nothing.
	''' </summary>
	Public Overridable Property CodInsumo_iroc As String
		Get
			Return MyBase.GetString(MyBase.GetField(fields.CodInsumo_iroc, "CodInsumo_iroc"))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(fields.CodInsumo_iroc, "CodInsumo_iroc"), Value)
		End Set
	End Property

	Public Overridable Property NumPedido_iroc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPedido_iroc, "NumPedido_iroc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPedido_iroc, "NumPedido_iroc"), Value)
		End Set
	End Property

	Public Overridable Property ItemPed_iroc As Short
		Get
			Return MyBase.GetShort(MyBase.GetField(fields.ItemPed_iroc, "ItemPed_iroc"))
		End Get
		Set(ByVal Value As Short)
			MyBase.SetShort(MyBase.GetField(fields.ItemPed_iroc, "ItemPed_iroc"), Value)
		End Set
	End Property

	''' <summary>
	''' NumPedidoOrigem_iroc is the only column outside the primary key, so it appears in the insert
	''' and update parameter lists but never in delete or key lookups.
	''' </summary>
	Public Overridable Property NumPedidoOrigem_iroc As Integer
		Get
			Return MyBase.GetInteger(MyBase.GetField(fields.NumPedidoOrigem_iroc, "NumPedidoOrigem_iroc"))
		End Get
		Set(ByVal Value As Integer)
			MyBase.SetInteger(MyBase.GetField(fields.NumPedidoOrigem_iroc, "NumPedidoOrigem_iroc"), Value)
		End Set
	End Property

	''' <summary>
	''' The s_ properties give a string view in which NULL and the empty string are the same: the
	''' getter returns "" for a NULL column and the setter turns "" into NULL.
	''' </summary>
	Public Overridable Property s_Empresa_iroc As String
		Get
			If MyBase.IsColumnNull("Empresa_iroc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_iroc, "Empresa_iroc"))
			End If
		End Get
		Set(ByVal Value As String)
			' Only the exact empty string means NULL; a value such as "  " goes to the conversion
			' branch instead.
			If String.Empty = Value Then
				MyBase.SetColumnNull("Empresa_iroc")
			Else
				' Non-empty text is converted by SetShortAsString and then stored through the
				' typed setter; for example "12" becomes the Short 12 written to Empresa_iroc.
				Empresa_iroc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_iroc As String
		Get
			If MyBase.IsColumnNull("Obra_iroc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_iroc, "Obra_iroc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("Obra_iroc")
			Else
				Obra_iroc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Same pattern for an Integer column: "42" is stored as 42, and "" clears NumeroOC_iroc to
	''' NULL.
	''' </summary>
	Public Overridable Property s_NumeroOC_iroc As String
		Get
			If MyBase.IsColumnNull("NumeroOC_iroc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumeroOC_iroc, "NumeroOC_iroc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumeroOC_iroc")
			Else
				NumeroOC_iroc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ItemOc_iroc As String
		Get
			If MyBase.IsColumnNull("ItemOc_iroc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.ItemOc_iroc, "ItemOc_iroc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ItemOc_iroc")
			Else
				ItemOc_iroc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_CodInsumo_iroc As String
		Get
			If MyBase.IsColumnNull("CodInsumo_iroc") Then
				Return String.Empty
			Else
				Return MyBase.GetStringAsString(MyBase.GetField(fields.CodInsumo_iroc, "CodInsumo_iroc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("CodInsumo_iroc")
			Else
				CodInsumo_iroc = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumPedido_iroc As String
		Get
			If MyBase.IsColumnNull("NumPedido_iroc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPedido_iroc, "NumPedido_iroc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumPedido_iroc")
			Else
				NumPedido_iroc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_ItemPed_iroc As String
		Get
			If MyBase.IsColumnNull("ItemPed_iroc") Then
				Return String.Empty
			Else
				Return MyBase.GetShortAsString(MyBase.GetField(fields.ItemPed_iroc, "ItemPed_iroc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("ItemPed_iroc")
			Else
				ItemPed_iroc = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Round-trips the only non-key column; a NULL here gives "" from the getter, the same state
	''' that Info objects carry through IsColumnNull.
	''' </summary>
	Public Overridable Property s_NumPedidoOrigem_iroc As String
		Get
			If MyBase.IsColumnNull("NumPedidoOrigem_iroc") Then
				Return String.Empty
			Else
				Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumPedidoOrigem_iroc, "NumPedidoOrigem_iroc"))
			End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				MyBase.SetColumnNull("NumPedidoOrigem_iroc")
			Else
				NumPedidoOrigem_iroc = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' Created once per entity and bound to it, so every column filter taken from this clause is
	''' registered on this entity's Query.
	''' </summary>
	Public ReadOnly Property Where As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created once per entity; aggregate parameters read from it are added to this entity's Query
	''' in the same way as where parameters.
	''' </summary>
	Public ReadOnly Property Aggregate As AggregateClause
		Get
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Builds a positional INSERT covering all eight columns, with the column order fixed by
	''' CreateParameters.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		Dim colunas As New StringBuilder()
		Dim valores As New StringBuilder()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' The parameter names, with "@" removed, become the column names, so a name change in
		' Parameters changes the INSERT column list as well.
		CreateParameters(cmd)

		' Each parameter adds one bracketed column and one "?" marker, so the eight columns pair
		' with eight placeholders, bound by position in append order.
		For Each param As UAUADODB.Parameter In cmd.Parameters
			colunas.Append("[")
			colunas.Append(param.Name.Replace("@", ""))
			colunas.Append("],")
			valores.Append("?,")
		Next

		' ToString(0, Length - 1) drops the trailing comma from each list; both lists are
		' non-empty because CreateParameters always appends eight parameters. The result reads
		' INSERT INTO [table] ([Empresa_iroc],...,[NumPedidoOrigem_iroc]) VALUES (?,...,?).
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, colunas.ToString(0, colunas.Length - 1), valores.ToString(0, valores.Length - 1))
		Return cmd
	End Function

	''' <summary>
	''' The UPDATE text is left to the base GetSQLUpdate, which receives the full eight-parameter
	''' list including the non-key column.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		CreateParameters(cmd)
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	''' <summary>
	''' Delete uses only the seven key parameters, so the non-key NumPedidoOrigem_iroc never takes
	''' part in choosing the row to remove.
	''' </summary>
	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
		Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
		cmd.CommandType = CommandTypeEnum.adCmdText
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.Empresa_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.Obra_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.NumeroOC_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.ItemOc_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.CodInsumo_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.NumPedido_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.ItemPed_iroc)
		' As in LoadByPrimaryKey, the declaration block comes first and the DELETE statement is
		' appended to it in the same command text.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' Shared by insert and update; the append order here sets the column and placeholder order of
	''' the INSERT and the parameter list passed to GetSQLUpdate.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.Empresa_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.Obra_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.NumeroOC_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.ItemOc_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.CodInsumo_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.NumPedido_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.ItemPed_iroc)
		cmd.Parameters.Append(_ItensReaproveitamentoOC.Parameters.NumPedidoOrigem_iroc)
	End Sub

	''' <summary>
	''' The seven key column names in alphabetical order; NumPedidoOrigem_iroc is left out.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Dim retorno As String() = {ColumnNames.CodInsumo_iroc, ColumnNames.Empresa_iroc, ColumnNames.ItemOc_iroc, ColumnNames.ItemPed_iroc, ColumnNames.NumeroOC_iroc, ColumnNames.NumPedido_iroc, ColumnNames.Obra_iroc}
        Return retorno
    End Function

	''' <summary>
	''' Positions the recordset by counting MoveNext calls from the first row rather than seeking,
	''' so the cost grows with Index.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		Dim i As Integer

		' An index at or beyond RowCount steps to the last row. The recordset is then on the
		' last row.
		If Index >= MyBase.RowCount Then
			MyBase.Rewind()
			' Loops RowCount - 1 times; with RowCount 5 and Index 7 it moves four times, from row
			' 0 to row 4. With RowCount 0 and Index 0 this branch still runs, but the loop from 0
			' to -2 runs no times and only Rewind happens.
			For i = 0 To MyBase.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			' For 0 < Index < RowCount the loop moves Index times; Index 2 on five rows ends on
			' the third row, at zero-based position 2.
			MyBase.Rewind()
			For i = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' The first read creates the proxy and registers it with the query through SetJoins; later
	''' reads return the same registered instance.
	''' </summary>
	Public ReadOnly Property Joins As JoinsProxy
		Get
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	#Region "AddNew Insert Alter Delete - Overrides"

	''' <summary>
	''' Only the not-null check runs here, and any exception it raises reaches the caller unchanged.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensReaproveitamentoOCInfo As ItensReaproveitamentoOCInfo)

		Try

            Me.ValidaDadosNotNull(objItensReaproveitamentoOCInfo)

		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	Private Sub ValidaDELETE(ByVal CodInsumo_iroc As String, ByVal Empresa_iroc As Short, ByVal ItemOc_iroc As Integer, ByVal ItemPed_iroc As Short, ByVal NumeroOC_iroc As Integer, ByVal NumPedido_iroc As Integer, ByVal Obra_iroc As String)

	End Sub

	''' <summary>
	''' Only the two String key columns can be Nothing; the numeric columns are value types and are
	''' not checked. An empty string is not Nothing and passes.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensReaproveitamentoOCInfo As ItensReaproveitamentoOCInfo)

		dim sMensagemValoresNulos as string
        sMensagemValoresNulos = ""

		Try
			' The names of the missing columns are collected, each followed by a comma; with both
			' missing the message is "Obra_iroc,CodInsumo_iroc,".
			If objItensReaproveitamentoOCInfo.Obra_iroc Is Nothing Then sMensagemValoresNulos += "Obra_iroc,"
			If objItensReaproveitamentoOCInfo.CodInsumo_iroc Is Nothing Then sMensagemValoresNulos += "CodInsumo_iroc,"
			
			' One exception covers every missing column at once, instead of stopping at the first.
			if sMensagemValoresNulos <> "" Then
				Throw New ExceptionValoresInvalidos("", sMensagemValoresNulos)
			End If
		
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Fills the row with the Info values; if a row with the same key is already loaded it is
	''' overwritten in place, otherwise a new row is added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objItensReaproveitamentoOCInfo As ItensReaproveitamentoOCInfo)

		Try
            Me.ValidaDados(objItensReaproveitamentoOCInfo)

			' With no rows loaded there is nothing to search, so a new row is added straight away
			' without calling FindByPrimaryKey.
			If (Me.RowCount <> 0) Then
				MyBase.FindByPrimaryKey(objItensReaproveitamentoOCInfo)
				' EOF after the key search means no loaded row matched; when it is not EOF, the
				' assignments below write into the matched row instead of creating a duplicate.
				If DirectCast(Me.DefaultView, RecordsetClass).EOF Then
					MyBase.AddNew()
				End If
			Else
				MyBase.AddNew()
			End If

			' Each key column is copied straight across; Obra_iroc and CodInsumo_iroc are known
			' here not to be Nothing because ValidaDados has already run.
			Empresa_iroc = objItensReaproveitamentoOCInfo.Empresa_iroc
			Obra_iroc = objItensReaproveitamentoOCInfo.Obra_iroc
			NumeroOC_iroc = objItensReaproveitamentoOCInfo.NumeroOC_iroc
			ItemOc_iroc = objItensReaproveitamentoOCInfo.ItemOc_iroc
			CodInsumo_iroc = objItensReaproveitamentoOCInfo.CodInsumo_iroc
			NumPedido_iroc = objItensReaproveitamentoOCInfo.NumPedido_iroc
			ItemPed_iroc = objItensReaproveitamentoOCInfo.ItemPed_iroc
			' A NULL in the Info object stays NULL in the row instead of being read through the
			' typed property.
			If objItensReaproveitamentoOCInfo.IsColumnNull(objItensReaproveitamentoOCInfo.ColumnNames.NumPedidoOrigem_iroc) Then
				MyBase.SetColumnNull(objItensReaproveitamentoOCInfo.ColumnNames.NumPedidoOrigem_iroc)
			Else 
				NumPedidoOrigem_iroc = objItensReaproveitamentoOCInfo.NumPedidoOrigem_iroc
			End If
		
		Catch ex As Exception
			Throw
		End Try
			
	End Sub

	''' <summary>
	''' Validates first, so an Info with a missing string key never reaches the base Insert.
	''' </summary>
	Public Overloads Sub Insert(ByVal objItensReaproveitamentoOCInfo As ItensReaproveitamentoOCInfo)

		Try
	    	Me.ValidaDados(objItensReaproveitamentoOCInfo)
			MyBase.Insert(objItensReaproveitamentoOCInfo)
	
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Same validation as Insert, followed by the base Alter with the same Info object.
	''' </summary>
	Public Overloads Sub Alter(ByVal objItensReaproveitamentoOCInfo As ItensReaproveitamentoOCInfo)

		Try
       	   Me.ValidaDados(objItensReaproveitamentoOCInfo)
	   	   MyBase.Alter(objItensReaproveitamentoOCInfo)

		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Builds an Info holding only the seven key values and delegates to the Info overload;
	''' NumPedidoOrigem_iroc is left unset because the delete does not use it.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodInsumo_iroc As String, ByVal Empresa_iroc As Short, ByVal ItemOc_iroc As Integer, ByVal ItemPed_iroc As Short, ByVal NumeroOC_iroc As Integer, ByVal NumPedido_iroc As Integer, ByVal Obra_iroc As String)

		Try
            Me.ValidaDELETE(CodInsumo_iroc, Empresa_iroc, ItemOc_iroc, ItemPed_iroc, NumeroOC_iroc, NumPedido_iroc, Obra_iroc)
			Dim objInfo As New ItensReaproveitamentoOCInfo()
			objInfo.Empresa_iroc = Empresa_iroc
			objInfo.Obra_iroc = Obra_iroc
			objInfo.NumeroOC_iroc = NumeroOC_iroc
			objInfo.ItemOc_iroc = ItemOc_iroc
			objInfo.CodInsumo_iroc = CodInsumo_iroc
			objInfo.NumPedido_iroc = NumPedido_iroc
			objInfo.ItemPed_iroc = ItemPed_iroc

			' The Info overload does both the database delete and the removal from the loaded
			' rows.
			Delete(objInfo)
		
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	''' <summary>
	''' Deletes by key in the database and then removes the matching row from the rows already
	''' loaded, so the in-memory set matches the table.
	''' </summary>
	Public Overloads Sub Delete(ByVal objItensReaproveitamentoOCInfo As ItensReaproveitamentoOCInfo)
		Dim temp As New ItensReaproveitamentoOC()

		Try
			Me.ValidaDELETE(objItensReaproveitamentoOCInfo.CodInsumo_iroc, objItensReaproveitamentoOCInfo.Empresa_iroc, objItensReaproveitamentoOCInfo.ItemOc_iroc, objItensReaproveitamentoOCInfo.ItemPed_iroc, objItensReaproveitamentoOCInfo.NumeroOC_iroc, objItensReaproveitamentoOCInfo.NumPedido_iroc, objItensReaproveitamentoOCInfo.Obra_iroc)
 	    	' The database delete happens first; if it throws, the loaded rows are not touched.
 	    	MyBase.Delete(objItensReaproveitamentoOCInfo)

			' With no rows loaded there is no in-memory copy to remove.
			If (Not Me.RowCount = 0) Then
                ' Recarrega o DataControl
				MyBase.ArmazenarPosicaoEFiltro()
				' A fresh Info carrying only the key columns is used for the local search, so a
				' non-key value in the caller's object has no part in it.
				Dim objInfo As New ItensReaproveitamentoOCInfo()
 				objInfo.Empresa_iroc = objItensReaproveitamentoOCInfo.Empresa_iroc
				objInfo.Obra_iroc = objItensReaproveitamentoOCInfo.Obra_iroc
				objInfo.NumeroOC_iroc = objItensReaproveitamentoOCInfo.NumeroOC_iroc
				objInfo.ItemOc_iroc = objItensReaproveitamentoOCInfo.ItemOc_iroc
				objInfo.CodInsumo_iroc = objItensReaproveitamentoOCInfo.CodInsumo_iroc
				objInfo.NumPedido_iroc = objItensReaproveitamentoOCInfo.NumPedido_iroc
				objInfo.ItemPed_iroc = objItensReaproveitamentoOCInfo.ItemPed_iroc

                ' Para corrigir cache da Collection
                MyBase.FindByPrimaryKey(objInfo)
				' EOF means the row was never loaded or is already gone; then only position and
				' filter are restored.
				If (Not DirectCast(Me.DefaultView, RecordsetClass).EOF) Then
					' Removes just the current row from the recordset, and AcceptChanges on that
					' row records the removal as already done, since the database delete has
					' already run.
					DirectCast(Me.DefaultView, RecordsetClass).Delete(AffectEnum.adAffectCurrent)
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
                ' Restores what ArmazenarPosicaoEFiltro saved, so a caller's position and filter
                ' survive the local delete.
                MyBase.RestaurarPosicaoFiltro()
			End If

		Catch ex As Exception
			Throw
		End Try
		
	End Sub

	#End Region 

	''' <summary>
	''' Copies the current row into a new Info object; nothing in the entity is changed.
	''' </summary>
	Public Function GetInfoData() As ItensReaproveitamentoOCInfo
		dim objInfo as new ItensReaproveitamentoOCInfo()

		' Fields are copied only when there is a current row, that is, when the recordset is at
		' neither BOF nor EOF. Otherwise a blank Info object is returned.
		If (Not DirectCast(Me.DefaultView, RecordsetClass).EOF AndAlso Not DirectCast(Me.DefaultView, RecordsetClass).BOF) Then
		
			objInfo.Empresa_iroc = Empresa_iroc
			objInfo.Obra_iroc = Obra_iroc
			objInfo.NumeroOC_iroc = NumeroOC_iroc
			objInfo.ItemOc_iroc = ItemOc_iroc
			objInfo.CodInsumo_iroc = CodInsumo_iroc
			objInfo.NumPedido_iroc = NumPedido_iroc
			objInfo.ItemPed_iroc = ItemPed_iroc
			' A NULL non-key column is left unset in the Info instead of being read through the
			' typed getter.
			If Not MyBase.IsColumnNull("NumPedidoOrigem_iroc") Then
				objInfo.NumPedidoOrigem_iroc = NumPedidoOrigem_iroc
			End If
			
		End If
		
		Return objInfo
			
	End Function

	''' <summary>
	''' Factory for the ADO parameter definitions; each property calls CriaADODBAParameter with a
	''' fixed name, SQL type and size.
	''' </summary>
	<ComVisible(False)> _
	Public Class Parameters

		Public Sub New()
		End Sub

		Public Shared ReadOnly Property Empresa_iroc As UAUADODB.Parameter
			Get
				' Size 0 is passed for the fixed-size numeric types; only the VarChar parameters
				' give a length.
				Return UAUADODBUtil.CriaADODBAParameter("@Empresa_iroc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_iroc As UAUADODB.Parameter
			Get
				' Obra_iroc is VarChar with length 5.
				Return UAUADODBUtil.CriaADODBAParameter("@Obra_iroc", SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumeroOC_iroc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumeroOC_iroc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ItemOc_iroc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemOc_iroc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property CodInsumo_iroc As UAUADODB.Parameter
			Get
				' CodInsumo_iroc is VarChar with length 10.
				Return UAUADODBUtil.CriaADODBAParameter("@CodInsumo_iroc", SqlDbType.VarChar, 10)
			End Get
		End Property

		Public Shared ReadOnly Property NumPedido_iroc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPedido_iroc", SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property ItemPed_iroc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@ItemPed_iroc", SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumPedidoOrigem_iroc As UAUADODB.Parameter
			Get
				Return UAUADODBUtil.CriaADODBAParameter("@NumPedidoOrigem_iroc", SqlDbType.Int, 0)
			End Get
		End Property

	End Class

	''' <summary>
	''' COM-facing twin of ColumnNames: the same eight strings, returned from instance properties
	''' that COM callers can reach.
	''' </summary>
	<ComClass()> _
	Public Class ItensReaproveitamentoOCColumnNames

		Public Sub New()
			MyBase.New()
		End Sub

		Public ReadOnly Property Empresa_iroc As String
			Get
				Return "Empresa_iroc"
			End Get
		End Property

		Public ReadOnly Property Obra_iroc As String
			Get
				Return "Obra_iroc"
			End Get
		End Property

		Public ReadOnly Property NumeroOC_iroc As String
			Get
				Return "NumeroOC_iroc"
			End Get
		End Property

		Public ReadOnly Property ItemOc_iroc As String
			Get
				Return "ItemOc_iroc"
			End Get
		End Property

		Public ReadOnly Property CodInsumo_iroc As String
			Get
				Return "CodInsumo_iroc"
			End Get
		End Property

		Public ReadOnly Property NumPedido_iroc As String
			Get
				Return "NumPedido_iroc"
			End Get
		End Property

		Public ReadOnly Property ItemPed_iroc As String
			Get
				Return "ItemPed_iroc"
			End Get
		End Property

		Public ReadOnly Property NumPedidoOrigem_iroc As String
			Get
				Return "NumPedidoOrigem_iroc"
			End Get
		End Property

	End Class

	''' <summary>
	''' Compile-time constants used by GetPrimaryKeyFields and available to .NET callers; hidden
	''' from COM.
	''' </summary>
	<ComVisible(False)> _
	Public Class ColumnNames

		Public Const Empresa_iroc As String = "Empresa_iroc"
		Public Const Obra_iroc As String = "Obra_iroc"
		Public Const NumeroOC_iroc As String = "NumeroOC_iroc"
		Public Const ItemOc_iroc As String = "ItemOc_iroc"
		Public Const CodInsumo_iroc As String = "CodInsumo_iroc"
		Public Const NumPedido_iroc As String = "NumPedido_iroc"
		Public Const ItemPed_iroc As String = "ItemPed_iroc"
		Public Const NumPedidoOrigem_iroc As String = "NumPedidoOrigem_iroc"

		Public Sub New()
		End Sub

	End Class

	''' <summary>
	''' Holds one Field reference per column; the typed properties pass each one to GetField
	''' together with the column name.
	''' </summary>
	Private Class MyFields

		Private _Empresa_iroc As UAUADODB.Field
		Private _Obra_iroc As UAUADODB.Field
		Private _NumeroOC_iroc As UAUADODB.Field
		Private _ItemOc_iroc As UAUADODB.Field
		Private _CodInsumo_iroc As UAUADODB.Field
		Private _NumPedido_iroc As UAUADODB.Field
		Private _ItemPed_iroc As UAUADODB.Field
		Private _NumPedidoOrigem_iroc As UAUADODB.Field

		Public Sub New()
		End Sub

		Public Property Empresa_iroc As UAUADODB.Field
			Get
				Return _Empresa_iroc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Empresa_iroc = Value
			End Set
		End Property

		Public Property Obra_iroc As UAUADODB.Field
			Get
				Return _Obra_iroc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_Obra_iroc = Value
			End Set
		End Property

		Public Property NumeroOC_iroc As UAUADODB.Field
			Get
				Return _NumeroOC_iroc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumeroOC_iroc = Value
			End Set
		End Property

		Public Property ItemOc_iroc As UAUADODB.Field
			Get
				Return _ItemOc_iroc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ItemOc_iroc = Value
			End Set
		End Property

		Public Property CodInsumo_iroc As UAUADODB.Field
			Get
				Return _CodInsumo_iroc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_CodInsumo_iroc = Value
			End Set
		End Property

		Public Property NumPedido_iroc As UAUADODB.Field
			Get
				Return _NumPedido_iroc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumPedido_iroc = Value
			End Set
		End Property

		Public Property ItemPed_iroc As UAUADODB.Field
			Get
				Return _ItemPed_iroc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_ItemPed_iroc = Value
			End Set
		End Property

		Public Property NumPedidoOrigem_iroc As UAUADODB.Field
			Get
				Return _NumPedidoOrigem_iroc
			End Get
			Set(ByVal Value As UAUADODB.Field)
				_NumPedidoOrigem_iroc = Value
			End Set
		End Property

	End Class

	''' <summary>
	''' Fluent filter builder: each column property yields a WhereParameter that is already
	''' registered with the entity's query using an Equal operand.
	''' </summary>
	<ComVisible(False)> _
	Public Class WhereClause

		Private _Empresa_iroc_W As WhereParameter = Nothing
		Private _Obra_iroc_W As WhereParameter = Nothing
		Private _NumeroOC_iroc_W As WhereParameter = Nothing
		Private _ItemOc_iroc_W As WhereParameter = Nothing
		Private _CodInsumo_iroc_W As WhereParameter = Nothing
		Private _NumPedido_iroc_W As WhereParameter = Nothing
		Private _ItemPed_iroc_W As WhereParameter = Nothing
		Private _NumPedidoOrigem_iroc_W As WhereParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter

		''' <summary>
		''' Takes the owning entity, whose Query and QuerySource receive every parameter made
		''' through TearOff.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' One TearOff per clause, created on first use.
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
		''' Cached per column: the first read registers one condition, and later reads return that
		''' same parameter without adding another. Reading TearOff.Empresa_iroc directly registers a
		''' new condition on every call.
		''' </summary>
		Public ReadOnly Property Empresa_iroc As WhereParameter
			Get
				If _Empresa_iroc_W Is Nothing Then
					_Empresa_iroc_W = TearOff.Empresa_iroc
				End If
				Return _Empresa_iroc_W
			End Get
		End Property

		Public ReadOnly Property Obra_iroc As WhereParameter
			Get
				If _Obra_iroc_W Is Nothing Then
					_Obra_iroc_W = TearOff.Obra_iroc
				End If
				Return _Obra_iroc_W
			End Get
		End Property

		Public ReadOnly Property NumeroOC_iroc As WhereParameter
			Get
				If _NumeroOC_iroc_W Is Nothing Then
					_NumeroOC_iroc_W = TearOff.NumeroOC_iroc
				End If
				Return _NumeroOC_iroc_W
			End Get
		End Property

		Public ReadOnly Property ItemOc_iroc As WhereParameter
			Get
				If _ItemOc_iroc_W Is Nothing Then
					_ItemOc_iroc_W = TearOff.ItemOc_iroc
				End If
				Return _ItemOc_iroc_W
			End Get
		End Property

		Public ReadOnly Property CodInsumo_iroc As WhereParameter
			Get
				If _CodInsumo_iroc_W Is Nothing Then
					_CodInsumo_iroc_W = TearOff.CodInsumo_iroc
				End If
				Return _CodInsumo_iroc_W
			End Get
		End Property

		Public ReadOnly Property NumPedido_iroc As WhereParameter
			Get
				If _NumPedido_iroc_W Is Nothing Then
					_NumPedido_iroc_W = TearOff.NumPedido_iroc
				End If
				Return _NumPedido_iroc_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_iroc As WhereParameter
			Get
				If _ItemPed_iroc_W Is Nothing Then
					_ItemPed_iroc_W = TearOff.ItemPed_iroc
				End If
				Return _ItemPed_iroc_W
			End Get
		End Property

		Public ReadOnly Property NumPedidoOrigem_iroc As WhereParameter
			Get
				If _NumPedidoOrigem_iroc_W Is Nothing Then
					_NumPedidoOrigem_iroc_W = TearOff.NumPedidoOrigem_iroc
				End If
				Return _NumPedidoOrigem_iroc_W
			End Get
		End Property

		''' <summary>
		''' Clears the per-column cache and flushes the query's where parameters; both are needed,
		''' since clearing only the cache would leave old conditions on the query.
		''' </summary>
		Public Sub WhereClauseReset()
			_Empresa_iroc_W = Nothing
			_Obra_iroc_W = Nothing
			_NumeroOC_iroc_W = Nothing
			_ItemOc_iroc_W = Nothing
			_CodInsumo_iroc_W = Nothing
			_NumPedido_iroc_W = Nothing
			_ItemPed_iroc_W = Nothing
			_NumPedidoOrigem_iroc_W = Nothing
			' After the flush, the next column read registers a fresh condition.
			Me._entity.Query.FlushWhereParameters()
		End Sub

		''' <summary>
		''' Makes a new registered WhereParameter on each property read, allowing more than one
		''' condition on the same column, for example a lower and an upper bound.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffWhereParameter

			Private _clause As WhereClause

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_iroc As WhereParameter
				Get
					' Created with the Equal operand and the shared Parameters definition for the
					' column.
					Dim parametro As WhereParameter = New WhereParameter("Empresa_iroc", _ItensReaproveitamentoOC.Parameters.Empresa_iroc, WhereParameter.Operand.Equal)
					' Registered under the entity's QuerySource, so the condition applies to this
					' entity's table.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_iroc As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("Obra_iroc", _ItensReaproveitamentoOC.Parameters.Obra_iroc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumeroOC_iroc As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("NumeroOC_iroc", _ItensReaproveitamentoOC.Parameters.NumeroOC_iroc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ItemOc_iroc As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("ItemOc_iroc", _ItensReaproveitamentoOC.Parameters.ItemOc_iroc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodInsumo_iroc As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("CodInsumo_iroc", _ItensReaproveitamentoOC.Parameters.CodInsumo_iroc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumPedido_iroc As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("NumPedido_iroc", _ItensReaproveitamentoOC.Parameters.NumPedido_iroc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ItemPed_iroc As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("ItemPed_iroc", _ItensReaproveitamentoOC.Parameters.ItemPed_iroc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumPedidoOrigem_iroc As WhereParameter
				Get
					Dim parametro As WhereParameter = New WhereParameter("NumPedidoOrigem_iroc", _ItensReaproveitamentoOC.Parameters.NumPedidoOrigem_iroc, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, parametro)
					Return parametro
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' Same caching model as WhereClause, but the parameters are added to the query's aggregate
	''' list and carry no operand.
	''' </summary>
	<ComVisible(False)> _
	Public Class AggregateClause

		Private _Empresa_iroc_W As AggregateParameter = Nothing
		Private _Obra_iroc_W As AggregateParameter = Nothing
		Private _NumeroOC_iroc_W As AggregateParameter = Nothing
		Private _ItemOc_iroc_W As AggregateParameter = Nothing
		Private _CodInsumo_iroc_W As AggregateParameter = Nothing
		Private _NumPedido_iroc_W As AggregateParameter = Nothing
		Private _ItemPed_iroc_W As AggregateParameter = Nothing
		Private _NumPedidoOrigem_iroc_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter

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

		''' <summary>
		''' The first read adds one aggregate parameter, and later reads return it; TearOff adds
		''' another on each call.
		''' </summary>
		Public ReadOnly Property Empresa_iroc As AggregateParameter
			Get
				If _Empresa_iroc_W Is Nothing Then
					_Empresa_iroc_W = TearOff.Empresa_iroc
				End If
				Return _Empresa_iroc_W
			End Get
		End Property

		Public ReadOnly Property Obra_iroc As AggregateParameter
			Get
				If _Obra_iroc_W Is Nothing Then
					_Obra_iroc_W = TearOff.Obra_iroc
				End If
				Return _Obra_iroc_W
			End Get
		End Property

		Public ReadOnly Property NumeroOC_iroc As AggregateParameter
			Get
				If _NumeroOC_iroc_W Is Nothing Then
					_NumeroOC_iroc_W = TearOff.NumeroOC_iroc
				End If
				Return _NumeroOC_iroc_W
			End Get
		End Property

		Public ReadOnly Property ItemOc_iroc As AggregateParameter
			Get
				If _ItemOc_iroc_W Is Nothing Then
					_ItemOc_iroc_W = TearOff.ItemOc_iroc
				End If
				Return _ItemOc_iroc_W
			End Get
		End Property

		Public ReadOnly Property CodInsumo_iroc As AggregateParameter
			Get
				If _CodInsumo_iroc_W Is Nothing Then
					_CodInsumo_iroc_W = TearOff.CodInsumo_iroc
				End If
				Return _CodInsumo_iroc_W
			End Get
		End Property

		Public ReadOnly Property NumPedido_iroc As AggregateParameter
			Get
				If _NumPedido_iroc_W Is Nothing Then
					_NumPedido_iroc_W = TearOff.NumPedido_iroc
				End If
				Return _NumPedido_iroc_W
			End Get
		End Property

		Public ReadOnly Property ItemPed_iroc As AggregateParameter
			Get
				If _ItemPed_iroc_W Is Nothing Then
					_ItemPed_iroc_W = TearOff.ItemPed_iroc
				End If
				Return _ItemPed_iroc_W
			End Get
		End Property

		Public ReadOnly Property NumPedidoOrigem_iroc As AggregateParameter
			Get
				If _NumPedidoOrigem_iroc_W Is Nothing Then
					_NumPedidoOrigem_iroc_W = TearOff.NumPedidoOrigem_iroc
				End If
				Return _NumPedidoOrigem_iroc_W
			End Get
		End Property

		''' <summary>
		''' Clears the cache and flushes the query's aggregate parameters, the aggregate counterpart
		''' of WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()
			_Empresa_iroc_W = Nothing
			_Obra_iroc_W = Nothing
			_NumeroOC_iroc_W = Nothing
			_ItemOc_iroc_W = Nothing
			_CodInsumo_iroc_W = Nothing
			_NumPedido_iroc_W = Nothing
			_ItemPed_iroc_W = Nothing
			_NumPedidoOrigem_iroc_W = Nothing
			Me._entity.Query.FlushAggregateParameters()
		End Sub

		''' <summary>
		''' Each read makes a new AggregateParameter and appends it to the entity's query.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Private _clause As AggregateClause

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_iroc As AggregateParameter
				Get
					' Registered without a table name, unlike where parameters.
					Dim parametro As AggregateParameter = New AggregateParameter("Empresa_iroc", _ItensReaproveitamentoOC.Parameters.Empresa_iroc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property Obra_iroc As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("Obra_iroc", _ItensReaproveitamentoOC.Parameters.Obra_iroc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumeroOC_iroc As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("NumeroOC_iroc", _ItensReaproveitamentoOC.Parameters.NumeroOC_iroc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ItemOc_iroc As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("ItemOc_iroc", _ItensReaproveitamentoOC.Parameters.ItemOc_iroc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property CodInsumo_iroc As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("CodInsumo_iroc", _ItensReaproveitamentoOC.Parameters.CodInsumo_iroc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumPedido_iroc As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("NumPedido_iroc", _ItensReaproveitamentoOC.Parameters.NumPedido_iroc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property ItemPed_iroc As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("ItemPed_iroc", _ItensReaproveitamentoOC.Parameters.ItemPed_iroc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

			Public ReadOnly Property NumPedidoOrigem_iroc As AggregateParameter
				Get
					Dim parametro As AggregateParameter = New AggregateParameter("NumPedidoOrigem_iroc", _ItensReaproveitamentoOC.Parameters.NumPedidoOrigem_iroc)
					Me._clause._entity.Query.AddAggregateParameter(parametro)
					Return parametro
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' Wraps one JoinParameter, which is one joined table found by alias, and exposes its join
	''' conditions per column, alongside the result columns taken from the joined table.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinClause

		Private _Empresa_iroc_J As JoinCondition = Nothing
		Private _Obra_iroc_J As JoinCondition = Nothing
		Private _NumeroOC_iroc_J As JoinCondition = Nothing
		Private _ItemOc_iroc_J As JoinCondition = Nothing
		Private _CodInsumo_iroc_J As JoinCondition = Nothing
		Private _NumPedido_iroc_J As JoinCondition = Nothing
		Private _ItemPed_iroc_J As JoinCondition = Nothing
		Private _NumPedidoOrigem_iroc_J As JoinCondition = Nothing
		Private _joinparameter As JoinParameter
		Private _tearOff As TearOffJoinParameter

		Public Sub New(ByVal JParameter As JoinParameter)
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The TearOff shares this clause's JoinParameter, so conditions created through either
		''' path end up in the same dictionary.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(Me._joinparameter)
				End If
				Return _tearOff
			End Get
		End Property

		''' <summary>
		''' Adds a column of the joined table to the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' Clears the conditions on the JoinParameter as well as the local cache, so stale cached
		''' conditions cannot outlive the dictionary.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._Empresa_iroc_J = Nothing
			Me._Obra_iroc_J = Nothing
			Me._NumeroOC_iroc_J = Nothing
			Me._ItemOc_iroc_J = Nothing
			Me._CodInsumo_iroc_J = Nothing
			Me._NumPedido_iroc_J = Nothing
			Me._ItemPed_iroc_J = Nothing
			Me._NumPedidoOrigem_iroc_J = Nothing
		End Sub

		''' <summary>
		''' Returns an existing condition when one is already stored under the computed column name;
		''' in that case the Operand argument is not applied.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
			Dim condicao As JoinCondition
			Dim nomeColuna As String

			' With no source clause the key is the bare column name, for example "Obra_iroc", the
			' same key the TearOff properties use, so both paths share one condition.
			If FromJoinClause Is Nothing Then
				nomeColuna = ColumnParameter.Name.Replace("@", "")
			Else
				' With a source clause the name is qualified by that clause's alias; alias P and
				' parameter "@Obra_iroc" give "[P].[Obra_iroc]".
				nomeColuna = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
			End If

			' Lookup by name keeps a column from receiving a second condition under the same key.
			If Me._joinparameter.JoinConditions.ContainsKey(nomeColuna) Then
				condicao = Me._joinparameter.JoinConditions(nomeColuna)
			Else
				' New conditions made here pass Nothing as the last argument, whereas the TearOff
				' properties pass "ItensReaproveitamentoOC".
				condicao = New JoinCondition(nomeColuna, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinparameter.AddJoinCondition(condicao)
			End If

			Return condicao
		End Function

		''' <summary>
		''' Caches the condition on this JoinClause instance; because JoinsProxy returns a new
		''' JoinClause on each lookup, the dictionary in JoinParameter is what keeps the condition
		''' across lookups.
		''' </summary>
		Public ReadOnly Property Empresa_iroc As JoinCondition
			Get
				If _Empresa_iroc_J Is Nothing Then
					_Empresa_iroc_J = TearOff.Empresa_iroc
				End If
				Return _Empresa_iroc_J
			End Get
		End Property

		Public ReadOnly Property Obra_iroc As JoinCondition
			Get
				If _Obra_iroc_J Is Nothing Then
					_Obra_iroc_J = TearOff.Obra_iroc
				End If
				Return _Obra_iroc_J
			End Get
		End Property

		Public ReadOnly Property NumeroOC_iroc As JoinCondition
			Get
				If _NumeroOC_iroc_J Is Nothing Then
					_NumeroOC_iroc_J = TearOff.NumeroOC_iroc
				End If
				Return _NumeroOC_iroc_J
			End Get
		End Property

		Public ReadOnly Property ItemOc_iroc As JoinCondition
			Get
				If _ItemOc_iroc_J Is Nothing Then
					_ItemOc_iroc_J = TearOff.ItemOc_iroc
				End If
				Return _ItemOc_iroc_J
			End Get
		End Property

		Public ReadOnly Property CodInsumo_iroc As JoinCondition
			Get
				If _CodInsumo_iroc_J Is Nothing Then
					_CodInsumo_iroc_J = TearOff.CodInsumo_iroc
				End If
				Return _CodInsumo_iroc_J
			End Get
		End Property

		Public ReadOnly Property NumPedido_iroc As JoinCondition
			Get
				If _NumPedido_iroc_J Is Nothing Then
					_NumPedido_iroc_J = TearOff.NumPedido_iroc
				End If
				Return _NumPedido_iroc_J
			End Get
		End Property

		Public ReadOnly Property ItemPed_iroc As JoinCondition
			Get
				If _ItemPed_iroc_J Is Nothing Then
					_ItemPed_iroc_J = TearOff.ItemPed_iroc
				End If
				Return _ItemPed_iroc_J
			End Get
		End Property

		Public ReadOnly Property NumPedidoOrigem_iroc As JoinCondition
			Get
				If _NumPedidoOrigem_iroc_J Is Nothing Then
					_NumPedidoOrigem_iroc_J = TearOff.NumPedidoOrigem_iroc
				End If
				Return _NumPedidoOrigem_iroc_J
			End Get
		End Property

		''' <summary>
		''' Works on the JoinParameter directly and keys each condition by its bare column name.
		''' </summary>
		<ComVisible(False)> _
		Public Class TearOffJoinParameter

			Private _clause As JoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_iroc As JoinCondition
				Get
					Dim condicao As JoinCondition
					' A repeat read returns the stored condition, so the TearOff never adds a
					' duplicate for the same column.
					If Me._clause.JoinConditions.ContainsKey("Empresa_iroc") Then
						condicao = Me._clause.JoinConditions("Empresa_iroc")
					Else
						' New conditions use Equal, the shared parameter definition and
						' "ItensReaproveitamentoOC" as the last argument.
						condicao = New JoinCondition("Empresa_iroc", _ItensReaproveitamentoOC.Parameters.Empresa_iroc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoOC")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property Obra_iroc As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("Obra_iroc") Then
						condicao = Me._clause.JoinConditions("Obra_iroc")
					Else
						condicao = New JoinCondition("Obra_iroc", _ItensReaproveitamentoOC.Parameters.Obra_iroc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoOC")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumeroOC_iroc As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumeroOC_iroc") Then
						condicao = Me._clause.JoinConditions("NumeroOC_iroc")
					Else
						condicao = New JoinCondition("NumeroOC_iroc", _ItensReaproveitamentoOC.Parameters.NumeroOC_iroc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoOC")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ItemOc_iroc As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ItemOc_iroc") Then
						condicao = Me._clause.JoinConditions("ItemOc_iroc")
					Else
						condicao = New JoinCondition("ItemOc_iroc", _ItensReaproveitamentoOC.Parameters.ItemOc_iroc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoOC")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property CodInsumo_iroc As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("CodInsumo_iroc") Then
						condicao = Me._clause.JoinConditions("CodInsumo_iroc")
					Else
						condicao = New JoinCondition("CodInsumo_iroc", _ItensReaproveitamentoOC.Parameters.CodInsumo_iroc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoOC")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumPedido_iroc As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPedido_iroc") Then
						condicao = Me._clause.JoinConditions("NumPedido_iroc")
					Else
						condicao = New JoinCondition("NumPedido_iroc", _ItensReaproveitamentoOC.Parameters.NumPedido_iroc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoOC")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property ItemPed_iroc As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("ItemPed_iroc") Then
						condicao = Me._clause.JoinConditions("ItemPed_iroc")
					Else
						condicao = New JoinCondition("ItemPed_iroc", _ItensReaproveitamentoOC.Parameters.ItemPed_iroc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoOC")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

			Public ReadOnly Property NumPedidoOrigem_iroc As JoinCondition
				Get
					Dim condicao As JoinCondition
					If Me._clause.JoinConditions.ContainsKey("NumPedidoOrigem_iroc") Then
						condicao = Me._clause.JoinConditions("NumPedidoOrigem_iroc")
					Else
						condicao = New JoinCondition("NumPedidoOrigem_iroc", _ItensReaproveitamentoOC.Parameters.NumPedidoOrigem_iroc, "", WhereParameter.Operand.Equal, False, Nothing, "ItensReaproveitamentoOC")
						Me._clause.AddJoinCondition(condicao)
					End If
					Return condicao
				End Get
			End Property

		End Class

	End Class

	''' <summary>
	''' Join list registered with the entity's query; the indexer hands out typed JoinClause
	''' wrappers over the stored join parameters.
	''' </summary>
	<ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Public Sub New()
		End Sub

		''' <summary>
		''' Shadows the base indexer so callers get a JoinClause rather than the raw JoinParameter.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				If MyBase.Contains(JoinedAlias) Then
					' A new wrapper is built on each lookup, so its cached condition fields start
					' empty, while the conditions themselves persist in the underlying
					' JoinParameter.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					' An unknown alias gives Nothing rather than an exception, so a caller that
					' uses the result without checking fails at that later use.
					Return Nothing
				End If
			End Get
		End Property

	End Class
		
End Class
