' Maps one table whose single key is a VarChar(30) column and whose other eleven columns are
' TinyInt values. Rows are loaded with SQL text, and the current row is exposed through typed and
' string properties, each of which hands a MyFields slot and the column name to GetField. Insert,
' update and delete commands take fresh parameters from the nested Parameters class, and
' CreateParameters fixes the order that binds each value to its positional placeholder. The
' Info-based methods validate first, then either hand the Info to the base class or copy it into
' the loaded rows, and GetInfoData copies the current row back out. The nested Where, Aggregate
' and Join helpers are created lazily, cache one condition per column, and register what they
' build with the entity's Query until their reset methods clear both sides.
Imports System.Collections.Specialized
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

''' <summary>
''' Base entity for the ConfigAprovacaoGruposDeObra table, keyed by CodGrpObra_caeo. Typed
''' properties hold the raw column values. The s_ properties map NULL to and from the empty
''' string.
''' </summary>
Public MustInherit Class _ConfigAprovacaoGruposDeObra
	Inherits SqlClientEntity

	''' <summary>
	''' Holds one slot per column, which GetField receives together with the column's name.
	''' </summary>
	Private fields As MyFields = New MyFields()
	''' <summary>
	''' Stays Nothing until the Where property is first read. From then on it is the one WhereClause
	''' for this entity, so its cached per-column conditions live as long as the entity does.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	''' <summary>
	''' Backing field for Aggregate. Only that property assigns it, so every caller shares one
	''' AggregateClause and its cached parameters.
	''' </summary>
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Holds Nothing until Joins is first read. That read is the only place the proxy is created
	''' and passed to Query.SetJoins, so the query has no proxy of this class before then.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
	''' <summary>
	''' Backing cache for ColumnNamesCOM. It is assigned only inside that function.
	''' </summary>
	Private _ConfigAprovacaoGruposDeObraColumnNames As ConfigAprovacaoGruposDeObraColumnNames

	''' <summary>
	''' QuerySource names the table for every load, insert and delete built in this class.
	''' </summary>
	Public Sub New()
		' The same value is passed as the table name to every where condition that
		' TearOffWhereParameter registers. Changing it here changes the loads, the commands and
		' the filters together.
		Me.QuerySource = "ConfigAprovacaoGruposDeObra"
	End Sub

	''' <summary>
	''' Forwards to the base class unchanged. The Info overload of AddNew calls MyBase.AddNew
	''' directly, so code added here would not run on that path.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' The result is whatever LoadFromSql reports for a SELECT of every row and column, with no
	''' filter and no parameters.
	''' </summary>
	Public Function LoadAll() As Boolean
		' LoadAll passes no parameters, so the statement carries no declaration text.
		Dim paramList As ListDictionary = Nothing
		' adCmdText tells the command that the string is SQL text to execute as written.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' The key value travels as a parameter in paramList and never as text inside the SQL string.
	''' Only the declaration text and the key condition are added to the statement.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodGrpObra_caeo As String) As Boolean

		' Maps each parameter object to the value it should carry. Here it holds a single entry,
		' for the key.
		Dim paramList As ListDictionary = New ListDictionary()
		Dim wherePrimaryKey As String = ""
		' The key parameter must be in paramList before CriaDeclaracaoParametros runs, because
		' the statement text begins with whatever that call builds from the list.
		paramList.Add(_ConfigAprovacaoGruposDeObra.Parameters.CodGrpObra_caeo, CodGrpObra_caeo)

		' strSQL starts with the declaration text that CriaDeclaracaoParametros builds from
		' paramList. The SELECT is appended after it.
		Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(paramList)
		' wherePrimaryKey is still empty at this point, so this text ends in "WHERE ". The
		' condition is assigned on the next line and appended in the LoadFromSql call. Keep
		' those steps in this order, or the condition ends up in the query twice or not at
		' all.
		strSQL &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
		wherePrimaryKey = MyBase.GetWherePrimaryKey()

		' The same paramList is passed, so the declared key parameter receives the CodGrpObra_caeo
		' argument when the statement runs.
		Return MyBase.LoadFromSql(strSQL & wherePrimaryKey, paramList, UAUADODB.CommandTypeEnum.adCmdText)
	End Function

	''' <summary>
	''' Created on first call and cached, so every caller shares one instance.
	''' </summary>
	Public Function ColumnNamesCOM() As ConfigAprovacaoGruposDeObraColumnNames
		' A second call finds the field already set and returns it without creating another
		' instance.
		If Not _ConfigAprovacaoGruposDeObraColumnNames Is Nothing Then Return _ConfigAprovacaoGruposDeObraColumnNames
		_ConfigAprovacaoGruposDeObraColumnNames = New ConfigAprovacaoGruposDeObraColumnNames()
		Return _ConfigAprovacaoGruposDeObraColumnNames
	End Function

	#Region "Properties"
	''' <summary>
	''' The typed key property does no NULL mapping in either direction. s_CodGrpObra_caeo is the
	''' variant that turns NULL into String.Empty and back.
	''' </summary>
	Public Overridable Property [CodGrpObra_caeo]() As String
		Get
			' GetString reads through whatever GetField returns for the slot and name pair. The
			' slot comes from this entity's own MyFields instance.
			Return Me.GetString(Me.GetField(Me.fields.CodGrpObra_caeo, "CodGrpObra_caeo"))
		End Get
		Set(ByVal Value As String)
			' The string is written as given, so an empty string is stored as an empty string and
			' not as NULL.
			Me.SetString(Me.GetField(Me.fields.CodGrpObra_caeo, "CodGrpObra_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' This getter makes no IsColumnNull check. Code that must tell NULL apart from a stored value
	''' checks IsColumnNull first, as GetInfoData does for this column.
	''' </summary>
	Public Overridable Property [NumAprovacaoContrato_caeo]() As Byte
		Get
			' The MyFields slot and the literal name both refer to NumAprovacaoContrato_caeo.
			' Every property in this region keeps that pairing, and a new column has to follow it.
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovacaoContrato_caeo, "NumAprovacaoContrato_caeo"))
		End Get
		Set(ByVal Value As Byte)
			' SetByte takes a Byte, so the value is already within 0 to 255 before it reaches the
			' column.
			Me.SetByte(Me.GetField(Me.fields.NumAprovacaoContrato_caeo, "NumAprovacaoContrato_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Same pattern as NumAprovacaoContrato_caeo, with its own slot and column name. There is no
	''' NULL check on read.
	''' </summary>
	Public Overridable Property [NumAprovacaoMedicao_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovacaoMedicao_caeo, "NumAprovacaoMedicao_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.NumAprovacaoMedicao_caeo, "NumAprovacaoMedicao_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Same pattern as the other Byte properties. GetInfoData and AddNew(Info) guard this column
	''' with IsColumnNull.
	''' </summary>
	Public Overridable Property [NumAprovacaoSolicitacaoPgto_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovacaoSolicitacaoPgto_caeo, "NumAprovacaoSolicitacaoPgto_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.NumAprovacaoSolicitacaoPgto_caeo, "NumAprovacaoSolicitacaoPgto_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Byte pattern. NULL is handled only by callers that check IsColumnNull first.
	''' </summary>
	Public Overridable Property [NumAprovacaoItensPedido_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovacaoItensPedido_caeo, "NumAprovacaoItensPedido_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.NumAprovacaoItensPedido_caeo, "NumAprovacaoItensPedido_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Byte pattern, with its own MyFields slot and column name.
	''' </summary>
	Public Overridable Property [NumAprovacaoCotacaoPorObra_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovacaoCotacaoPorObra_caeo, "NumAprovacaoCotacaoPorObra_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.NumAprovacaoCotacaoPorObra_caeo, "NumAprovacaoCotacaoPorObra_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Byte pattern. AddNew(Info) sets NULL here when the Info reports the column as NULL.
	''' </summary>
	Public Overridable Property [NumAprovacaoItensExtrapolados_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovacaoItensExtrapolados_caeo, "NumAprovacaoItensExtrapolados_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.NumAprovacaoItensExtrapolados_caeo, "NumAprovacaoItensExtrapolados_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Byte pattern, with its own slot and name.
	''' </summary>
	Public Overridable Property [NumAprovacaoRequisicao_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovacaoRequisicao_caeo, "NumAprovacaoRequisicao_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.NumAprovacaoRequisicao_caeo, "NumAprovacaoRequisicao_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Unlike most Byte columns, AddNew(Info) and GetInfoData copy this one without an IsColumnNull
	''' check, so this getter is read on every GetInfoData call that has a current row.
	''' </summary>
	Public Overridable Property [UtilizarAprovacoes_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.UtilizarAprovacoes_caeo, "UtilizarAprovacoes_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.UtilizarAprovacoes_caeo, "UtilizarAprovacoes_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Same Byte pattern. This column is guarded by IsColumnNull in both copy methods.
	''' </summary>
	Public Overridable Property [NumAprovFechaCompra_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovFechaCompra_caeo, "NumAprovFechaCompra_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.NumAprovFechaCompra_caeo, "NumAprovFechaCompra_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' Like UtilizarAprovacoes_caeo, this column is read and written by GetInfoData and
	''' AddNew(Info) with no IsColumnNull guard.
	''' </summary>
	Public Overridable Property [AlterarParcialContAprov_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.AlterarParcialContAprov_caeo, "AlterarParcialContAprov_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.AlterarParcialContAprov_caeo, "AlterarParcialContAprov_caeo"), Value)
		End Set
	End Property

	''' <summary>
	''' The last Byte column, and the last parameter appended by CreateParameters, so it is the last
	''' "?" in the INSERT text.
	''' </summary>
	Public Overridable Property [NumAprovacaoFatDireto_caeo]() As Byte
		Get
			Return Me.GetByte(Me.GetField(Me.fields.NumAprovacaoFatDireto_caeo, "NumAprovacaoFatDireto_caeo"))
		End Get
		Set(ByVal Value As Byte)
			Me.SetByte(Me.GetField(Me.fields.NumAprovacaoFatDireto_caeo, "NumAprovacaoFatDireto_caeo"), Value)
		End Set
	End Property
	#End Region

	#Region "String Properties"
	''' <summary>
	''' A NULL column reads as String.Empty, so NULL and an empty value look the same through
	''' the s_ properties.
	''' </summary>
	Public Overridable Property [s_CodGrpObra_caeo]() As String
		Get
			' The NULL test comes before GetField, so no field value is read for a NULL column.
			If Me.IsColumnNull("CodGrpObra_caeo") Then
				Return String.Empty
			Else
				' GetStringAsString gives the text form of the key. It runs only when the column
				' is not NULL.
				Return Me.GetStringAsString(Me.GetField(Me.fields.CodGrpObra_caeo, "CodGrpObra_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' Only the exact empty string maps to NULL. Any other text goes through
			' SetByteAsString or SetStringAsString. A value stored through this property can
			' never be an empty string, because that reads back as NULL.
			If (String.Empty = Value) Then
				' SetColumnNull receives the column name as a string, not the MyFields slot.
				Me.SetColumnNull("CodGrpObra_caeo")
			Else
				' The assignment goes through the typed CodGrpObra_caeo property, so the value
				' reaches the row through SetString, as a direct write would.
				Me.CodGrpObra_caeo = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	''' <summary>
	''' The column is TinyInt, so values that fit run from 0 to 255, the range of Byte.
	''' </summary>
	Public Overridable Property [s_NumAprovacaoContrato_caeo]() As String
		Get
			' A NULL column gives String.Empty, so a caller that binds this text to a control sees
			' a blank and not a number.
			If Me.IsColumnNull("NumAprovacaoContrato_caeo") Then
				Return String.Empty
			Else
				' For a stored value of 7, GetByteAsString produces the text form of 7. A NULL
				' column never reaches this line.
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovacaoContrato_caeo, "NumAprovacaoContrato_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' Only String.Empty maps to NULL. A string of spaces is passed on to SetByteAsString
			' like any other text.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovacaoContrato_caeo")
			Else
				' For "7", SetByteAsString returns a Byte that the typed property then writes with
				' SetByte. Text outside 0 to 255 fits no Byte, and what SetByteAsString does with
				' it is up to that method.
				Me.NumAprovacaoContrato_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumAprovacaoMedicao_caeo]() As String
		Get
			' Same NULL-to-empty mapping as s_NumAprovacaoContrato_caeo.
			If Me.IsColumnNull("NumAprovacaoMedicao_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovacaoMedicao_caeo, "NumAprovacaoMedicao_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' String.Empty writes NULL. Any other text is converted and written through the typed
			' property.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovacaoMedicao_caeo")
			Else
				Me.NumAprovacaoMedicao_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumAprovacaoSolicitacaoPgto_caeo]() As String
		Get
			' Returns String.Empty for NULL. Otherwise it returns the Byte as text.
			If Me.IsColumnNull("NumAprovacaoSolicitacaoPgto_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovacaoSolicitacaoPgto_caeo, "NumAprovacaoSolicitacaoPgto_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' Same rule as the other s_ setters: only the exact empty string becomes NULL.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovacaoSolicitacaoPgto_caeo")
			Else
				Me.NumAprovacaoSolicitacaoPgto_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumAprovacaoItensPedido_caeo]() As String
		Get
			' Same NULL-to-empty mapping, read through this column's own slot.
			If Me.IsColumnNull("NumAprovacaoItensPedido_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovacaoItensPedido_caeo, "NumAprovacaoItensPedido_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty value clears the column to NULL. Other text is converted by
			' SetByteAsString.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovacaoItensPedido_caeo")
			Else
				Me.NumAprovacaoItensPedido_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumAprovacaoCotacaoPorObra_caeo]() As String
		Get
			' Same mapping. A stored 0 reads back as the text form of 0, not as String.Empty, so
			' zero and NULL stay distinct here.
			If Me.IsColumnNull("NumAprovacaoCotacaoPorObra_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovacaoCotacaoPorObra_caeo, "NumAprovacaoCotacaoPorObra_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' An empty string clears the column. Any other text is converted and then assigned
			' through the typed property.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovacaoCotacaoPorObra_caeo")
			Else
				Me.NumAprovacaoCotacaoPorObra_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumAprovacaoItensExtrapolados_caeo]() As String
		Get
			' Same NULL-to-empty mapping for this column.
			If Me.IsColumnNull("NumAprovacaoItensExtrapolados_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovacaoItensExtrapolados_caeo, "NumAprovacaoItensExtrapolados_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' Same setter rule as the other s_ Byte properties.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovacaoItensExtrapolados_caeo")
			Else
				Me.NumAprovacaoItensExtrapolados_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumAprovacaoRequisicao_caeo]() As String
		Get
			' Same NULL-to-empty mapping for this column.
			If Me.IsColumnNull("NumAprovacaoRequisicao_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovacaoRequisicao_caeo, "NumAprovacaoRequisicao_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' Same setter rule: empty gives NULL, and other text goes through SetByteAsString.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovacaoRequisicao_caeo")
			Else
				Me.NumAprovacaoRequisicao_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_UtilizarAprovacoes_caeo]() As String
		Get
			' This string view does check IsColumnNull, unlike the Info copy methods, so a NULL
			' here shows as String.Empty.
			If Me.IsColumnNull("UtilizarAprovacoes_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.UtilizarAprovacoes_caeo, "UtilizarAprovacoes_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' Setting String.Empty stores NULL. AddNew(Info) never stores NULL in this column, but
			' this property can.
			If (String.Empty = Value) Then
				Me.SetColumnNull("UtilizarAprovacoes_caeo")
			Else
				Me.UtilizarAprovacoes_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumAprovFechaCompra_caeo]() As String
		Get
			' Same NULL-to-empty mapping for this column.
			If Me.IsColumnNull("NumAprovFechaCompra_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovFechaCompra_caeo, "NumAprovFechaCompra_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' Same setter rule as the other s_ Byte properties.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovFechaCompra_caeo")
			Else
				Me.NumAprovFechaCompra_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_AlterarParcialContAprov_caeo]() As String
		Get
			' Checks IsColumnNull, so a NULL reads as String.Empty even though GetInfoData copies
			' this column unguarded.
			If Me.IsColumnNull("AlterarParcialContAprov_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.AlterarParcialContAprov_caeo, "AlterarParcialContAprov_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' String.Empty stores NULL. Other text is converted and written through
			' AlterarParcialContAprov_caeo.
			If (String.Empty = Value) Then
				Me.SetColumnNull("AlterarParcialContAprov_caeo")
			Else
				Me.AlterarParcialContAprov_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property [s_NumAprovacaoFatDireto_caeo]() As String
		Get
			' Same NULL-to-empty mapping, for the last column.
			If Me.IsColumnNull("NumAprovacaoFatDireto_caeo") Then
				Return String.Empty
			Else
				Return Me.GetByteAsString(Me.GetField(Me.fields.NumAprovacaoFatDireto_caeo, "NumAprovacaoFatDireto_caeo"))
			End If
		End Get
		Set(ByVal Value As String)
			' Same setter rule as the other s_ properties.
			If (String.Empty = Value) Then
				Me.SetColumnNull("NumAprovacaoFatDireto_caeo")
			Else
				Me.NumAprovacaoFatDireto_caeo = Me.SetByteAsString(Value)
			End If
		End Set
	End Property
	#End Region

	''' <summary>
	''' Created on first read, so conditions added through it accumulate on this entity's query
	''' until WhereClauseReset.
	''' </summary>
	Public ReadOnly Property [Where]() As WhereClause
		Get
			' The clause receives this entity, so the conditions it builds go to this entity's
			' Query and QuerySource.
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
			Return _whereClause
		End Get
	End Property

	''' <summary>
	''' Created on first read, like Where, and kept until AggregateClauseReset.
	''' </summary>
	Public ReadOnly Property [Aggregate]() As AggregateClause
		Get
			' Created with this entity as its owner, so its parameters are added to this entity's
			' Query.
			If _aggregateClause Is Nothing Then
				_aggregateClause = New AggregateClause(Me)
			End If
			Return _aggregateClause
		End Get
	End Property

	''' <summary>
	''' Every loaded column parameter is listed, so an insert always writes all 12 columns.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
		' A new Command is built on every call, so no parameters or text carry over from an
		' earlier insert.
		Dim cmd As Command = New Command()
		Dim strInsert As StringBuilder = New StringBuilder()
		Dim strParam As StringBuilder = New StringBuilder()
		Dim param As UAUADODB.Parameter
		' The text built below is plain SQL with positional placeholders, not a stored procedure
		' name.
		cmd.CommandType = CommandTypeEnum.adCmdText
		' Filling the parameters first is what lets the loop below derive both the column list and
		' the placeholders from them.
		CreateParameters(cmd)
		For Each param In cmd.Parameters
			strInsert.Append("[")
			' Parameter names carry an "@" prefix. Removing it turns "@CodGrpObra_caeo" into the
			' column name "CodGrpObra_caeo", so each parameter name must equal its column name
			' after that prefix.
			strInsert.Append(param.Name.Replace("@", ""))
			strInsert.Append("],")
			' One "?" is appended per parameter, keeping the placeholder count equal to the column
			' count.
			strParam.Append("?,")
		Next
		' Each "?" placeholder is positional, so the column list and the values follow the
		' order of CreateParameters exactly. With its 12 parameters the text is "INSERT INTO
		' [ConfigAprovacaoGruposDeObra] ([CodGrpObra_caeo],...,[NumAprovacaoFatDireto_caeo])
		' VALUES (?,...,?)" with 12 placeholders. ToString(0, Length - 1) drops the trailing
		' comma that the loop leaves on both builders. It relies on at least one parameter
		' being present, which CreateParameters always provides.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strInsert.ToString(0, strInsert.Length - 1), strParam.ToString(0, strParam.Length - 1))
		' The command leaves with its 12 parameters in CreateParameters order. Values are not set
		' here.
		Return cmd
	End Function

	''' <summary>
	''' The parameter order comes from CreateParameters, the same order as the insert.
	''' </summary>
	Protected Overrides Function GetUpdateCommand() As Command
		' Each call builds a new Command, like the insert.
		Dim cmd As Command = New Command()

		cmd.CommandType = CommandTypeEnum.adCmdText
		' The update gets the same 12 parameters as the insert, the key first.
		CreateParameters(cmd)
		' GetSQLUpdate receives the whole parameter collection. Whatever text it returns replaces
		' any earlier CommandText.
		cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
		Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As Command
		Dim strDelete As StringBuilder = New StringBuilder()
		Dim cmd As Command = New Command()
		cmd.CommandType = CommandTypeEnum.adCmdText
		' The key parameter is appended before the text is built, because CriaDeclaracaoParametros
		' reads the command's parameter collection.
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.CodGrpObra_caeo)
		' This assignment replaces any earlier text, and the DELETE is appended after it. The
		' declaration text built from the command's parameters therefore always comes first.
		' Only the key parameter is appended, so the statement can refer to no other column.
		cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
		' GetWherePrimaryKey supplies the key condition text that follows WHERE, the same call
		' that LoadByPrimaryKey uses.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] " & "WHERE " & MyBase.GetWherePrimaryKey()
		Return cmd
	End Function

	''' <summary>
	''' The order here is the column order of the INSERT text and of the update built from the
	''' same collection. Moving a line changes which value binds to which "?". The primary key
	''' goes first.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		' The key goes first, so it binds to the first "?" and is the first column of the INSERT
		' column list.
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.CodGrpObra_caeo)
		' This position is the second "?". Each getter returns a newly built parameter, so every
		' command gets its own parameter objects.
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovacaoContrato_caeo)
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovacaoMedicao_caeo)
		' Positions continue in this same order in the INSERT column list and in the parameters
		' handed to GetSQLUpdate.
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovacaoSolicitacaoPgto_caeo)
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovacaoItensPedido_caeo)
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovacaoCotacaoPorObra_caeo)
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovacaoItensExtrapolados_caeo)
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovacaoRequisicao_caeo)
		' The ninth parameter. Moving it would shift the binding of every parameter after it.
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.UtilizarAprovacoes_caeo)
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovFechaCompra_caeo)
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.AlterarParcialContAprov_caeo)
		' Last parameter, so the last "?" of the INSERT text.
		cmd.Parameters.Append(_ConfigAprovacaoGruposDeObra.Parameters.NumAprovacaoFatDireto_caeo)
	End Sub

	''' <summary>
	''' The table's key is this single column. The FindByPrimaryKey calls here fill only this
	''' member of the Info they pass.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		' A one-element array. The column name must match ColumnNames.CodGrpObra_caeo and the name
		' of the key parameter without its "@".
		Return New String() {"CodGrpObra_caeo"}
	End Function

	''' <summary>
	''' Index is zero-based and counted from the first row. With RowCount 5, Index 3 rewinds and
	''' then moves 3 times, reaching the fourth row. Index 0 or a negative value stays on the
	''' first row. Index 5 or more moves 4 times, to the last row.
	''' </summary>
	Public Sub Item(ByVal Index As Integer)
		' With RowCount 0 every Index of 0 or more lands here. Rewind runs, and the loop below
		' runs zero times because it goes from 0 to -2.
		If Index >= RowCount Then
			Rewind()
			Dim i As Integer
			' The loop runs RowCount - 1 times. For RowCount 1 it runs none, and the single row
			' stays current.
			For i = 0 To RowCount - 2
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			' Negative values land here too, so Index -3 behaves like Index 0.
			Rewind()
		Else
			Rewind()
			Dim i As Integer
			' The loop runs Index times, so Index 1 moves once and reaches the second row.
			For i = 0 To Index - 1
				MoveNext()
			Next
		End If
	End Sub

	''' <summary>
	''' The proxy is created once and registered with the query on first read. Later reads
	''' return the same instance, so joins added through it reach the query.
	''' </summary>
	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The check and the registration happen together, so SetJoins is called only once for
			' this entity.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				' Registering the proxy with Query is what makes the joins added through it part
				' of the generated query.
				Me.Query.SetJoins(_joins)
			End If
			Return _joins
		End Get
	End Property

	#Region "Validação"
	''' <summary>
	''' Both Insert and Alter run this before handing the Info to the base class. AddNew(Info)
	''' runs it before searching, so an invalid Info leaves the rows untouched.
	''' </summary>
	Private Sub ValidaDados(ByVal objConfigAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo)
		' The Try block only rethrows. The bare Throw keeps the original exception and its stack
		' trace, so callers see the failure from ValidaDadosNotNull unchanged.
		Try
			ValidaDadosNotNull(objConfigAprovacaoGruposDeObraInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodGrpObra_caeo As String)
	End Sub

	Private Sub ValidaDadosNotNull(ByVal objConfigAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo)

		' Starts empty. A non-empty value after the checks is what triggers the exception.
		Dim stError As String = ""
		Try
			' Only Nothing is rejected here. An empty string key passes.
			If objConfigAprovacaoGruposDeObraInfo.CodGrpObra_caeo Is Nothing Then
				stError &= "CodGrpObra_caeo,"
			End If
			' The message lists the failing columns, each followed by a comma. A missing key
			' gives "CodGrpObra_caeo,".
			If stError <> "" Then
				' The list of failing columns is passed as the second argument. The first argument
				' is an empty string.
				Throw New ExceptionValoresInvalidos("", stError)
			End If
		Catch e As Exception
			' A bare Throw, so the ExceptionValoresInvalidos raised above reaches the caller as it
			' was thrown.
			Throw
		End Try
	End Sub
	#End Region

	#Region "Métodos CRUD: AddNew(), Insert(), Alter(), Delete() e GetInfoData"
	''' <summary>
	''' Copies the Info into a row. Columns the Info marks as NULL are written as NULL, not as
	''' the Byte default.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objConfigAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo)
		Try

			' Validation runs before RowCount is read or any row is added, so a rejected Info
			' changes neither the current position nor the row count.
			ValidaDados(objConfigAprovacaoGruposDeObraInfo)
			' With rows already loaded, an Info whose key matches a loaded row overwrites that
			' row in memory and does not add a second one. A new row is added only when the
			' search ends at EOF. With no rows loaded, a new row is always added.
			If Me.RowCount <> 0 Then
				' The search moves the current row. The assignments below then write to
				' whichever row is current: the found one, or the one AddNew just created.
				Me.FindByPrimaryKey(objConfigAprovacaoGruposDeObraInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else
				' With no rows loaded there is nothing to search, so a row is added without
				' calling FindByPrimaryKey.
				MyBase.AddNew()
			End If
			' The key is copied without an IsColumnNull check. ValidaDados has already rejected a
			' key of Nothing.
			Me.[CodGrpObra_caeo] = objConfigAprovacaoGruposDeObraInfo.[CodGrpObra_caeo]
			' The column name comes from the Info's own ColumnNames and is passed to
			' Me.SetColumnNull as well. For an Info whose NumAprovacaoContrato_caeo is NULL, the
			' row's column becomes NULL and not 0.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoContrato_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoContrato_caeo])
			Else
				' Reached only when the Info holds a value, which SetByte writes through the typed
				' property.
				Me.[NumAprovacaoContrato_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovacaoContrato_caeo]
			End If
			' Same NULL-or-copy choice as NumAprovacaoContrato_caeo.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoMedicao_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoMedicao_caeo])
			Else
				Me.[NumAprovacaoMedicao_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovacaoMedicao_caeo]
			End If
			' Same NULL-or-copy choice for this column.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoSolicitacaoPgto_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoSolicitacaoPgto_caeo])
			Else
				Me.[NumAprovacaoSolicitacaoPgto_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovacaoSolicitacaoPgto_caeo]
			End If
			' Same NULL-or-copy choice for this column.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoItensPedido_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoItensPedido_caeo])
			Else
				Me.[NumAprovacaoItensPedido_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovacaoItensPedido_caeo]
			End If
			' Same NULL-or-copy choice for this column.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoCotacaoPorObra_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoCotacaoPorObra_caeo])
			Else
				Me.[NumAprovacaoCotacaoPorObra_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovacaoCotacaoPorObra_caeo]
			End If
			' Same NULL-or-copy choice for this column.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoItensExtrapolados_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoItensExtrapolados_caeo])
			Else
				Me.[NumAprovacaoItensExtrapolados_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovacaoItensExtrapolados_caeo]
			End If
			' Same NULL-or-copy choice for this column.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoRequisicao_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoRequisicao_caeo])
			Else
				Me.[NumAprovacaoRequisicao_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovacaoRequisicao_caeo]
			End If
			' This column and AlterarParcialContAprov_caeo are copied without an IsColumnNull
			' check. The row always gets the Info's value for them, never NULL.
			Me.[UtilizarAprovacoes_caeo] = objConfigAprovacaoGruposDeObraInfo.[UtilizarAprovacoes_caeo]
			' Guarded by IsColumnNull again, unlike the unconditional copy just above.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovFechaCompra_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovFechaCompra_caeo])
			Else
				Me.[NumAprovFechaCompra_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovFechaCompra_caeo]
			End If
			' Unconditional copy, as with UtilizarAprovacoes_caeo: the Info's value is written
			' even when the Info reports this column as NULL.
			Me.[AlterarParcialContAprov_caeo] = objConfigAprovacaoGruposDeObraInfo.[AlterarParcialContAprov_caeo]
			' The last NULL-or-copy choice. After it, every column of the current row has been
			' written from the Info.
			If objConfigAprovacaoGruposDeObraInfo.IsColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoFatDireto_caeo]) Then
				Me.SetColumnNull(objConfigAprovacaoGruposDeObraInfo.ColumnNames.[NumAprovacaoFatDireto_caeo])
			Else
				Me.[NumAprovacaoFatDireto_caeo] = objConfigAprovacaoGruposDeObraInfo.[NumAprovacaoFatDireto_caeo]
			End If
		Catch ex As Exception
			' A bare rethrow. A failure partway through leaves any columns already written in
			' place on the current row.
			Throw
		End Try
	End Sub

	''' <summary>
	''' Validation runs first, so an Info with a key of Nothing throws ExceptionValoresInvalidos and
	''' MyBase.Insert is never reached.
	''' </summary>
	Public Sub Insert(ByVal objConfigAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo)
		Try
			ValidaDados(objConfigAprovacaoGruposDeObraInfo)
			' The base class receives the whole Info. The shown code does not touch the loaded
			' rows on this path.
			MyBase.Insert(objConfigAprovacaoGruposDeObraInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Runs the same validation as Insert before the base class sees the Info.
	''' </summary>
	Public Sub Alter(ByVal objConfigAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo)
		Try
			ValidaDados(objConfigAprovacaoGruposDeObraInfo)
			' The Info is passed on as received. Local rows are not searched or changed here.
			MyBase.Alter(objConfigAprovacaoGruposDeObraInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	''' <summary>
	''' Builds an Info that holds only the key, then runs the same path as a Delete of a full
	''' Info.
	''' </summary>
	Public Overloads Sub Delete(ByVal CodGrpObra_caeo As String)
		Try
			ValidaDELETE(CodGrpObra_caeo)
			' A fresh Info holds only the key, so the Info overload of Delete receives no other
			' values.
			Dim objConfigAprovacaoGruposDeObraInfo As New ConfigAprovacaoGruposDeObraInfo
			objConfigAprovacaoGruposDeObraInfo.CodGrpObra_caeo = CodGrpObra_caeo
			' Me.Delete resolves to the Info overload below, so both overloads share one path.
			Me.Delete(objConfigAprovacaoGruposDeObraInfo)
		Catch e As Exception
			Throw
		End Try
	End Sub

	Public Overloads Sub Delete(ByVal objConfigAprovacaoGruposDeObraInfo As ConfigAprovacaoGruposDeObraInfo)
		Dim objConfigAprovacaoGruposDeObra As New ConfigAprovacaoGruposDeObra
		Try
			' The same check the key-only overload runs, repeated here because the Info overload
			' can be called directly.
			ValidaDELETE(objConfigAprovacaoGruposDeObraInfo.CodGrpObra_caeo)
			' The base delete runs before the loaded rows are touched. If it throws, the local
			' rows and the position stay as they were.
			MyBase.Delete(objConfigAprovacaoGruposDeObraInfo)
			' The local rows are touched only when some are loaded. ArmazenarPosicaoEFiltro
			' has to run before FindByPrimaryKey, because the search changes the current
			' position. RestaurarPosicaoFiltro then puts the caller's position and filter
			' back.
			If Me.RowCount <> 0 Then
				' The position and filter are stored only when rows exist, and they are restored
				' inside the same branch.
				Me.ArmazenarPosicaoEFiltro()
				' A fresh Info holding only the key is used, so the search matches on
				' CodGrpObra_caeo alone, whatever else the caller's Info carries.
				Dim objConfigAprovacaoGruposDeObraInfoPK As New ConfigAprovacaoGruposDeObraInfo
				objConfigAprovacaoGruposDeObraInfoPK.CodGrpObra_caeo = objConfigAprovacaoGruposDeObraInfo.CodGrpObra_caeo
				Me.FindByPrimaryKey(objConfigAprovacaoGruposDeObraInfoPK)
				' If the key is not among the loaded rows, nothing is removed locally and only the
				' position and filter are restored.
				If Not Me.DefaultView.EOF Then
					' Only the current row is removed and accepted, so other pending changes
					' in the loaded set are left as they were.
					Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
					Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
				End If
				' Runs whether or not a row was removed, so the caller's position and filter are
				' restored in both cases.
				Me.RestaurarPosicaoFiltro()
			End If
		Catch e As Exception
			Throw
		End Try
	End Sub

	Public Function GetInfoData() As ConfigAprovacaoGruposDeObraInfo
		' Assigning the function name sets the return value. The new Info is what the caller gets
		' when no row is current.
		GetInfoData = New ConfigAprovacaoGruposDeObraInfo
		' An empty Info is returned when the view is at EOF or BOF, which means no current
		' row. Otherwise the current row's values are copied.
		If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

			' The key is copied without a NULL check.
			GetInfoData.[CodGrpObra_caeo] = Me.[CodGrpObra_caeo]

			' A NULL column leaves the matching Info member at its default. The Info then
			' reports that column as not set, and AddNew(Info) turns it back into NULL.
			If Not Me.IsColumnNull("NumAprovacaoContrato_caeo") Then
				' Reached only for a non-NULL column, so the Byte getter is never read for NULL
				' here.
				GetInfoData.[NumAprovacaoContrato_caeo] = Me.[NumAprovacaoContrato_caeo]
			End If

			If Not Me.IsColumnNull("NumAprovacaoMedicao_caeo") Then
				' Same guard as the column above.
				GetInfoData.[NumAprovacaoMedicao_caeo] = Me.[NumAprovacaoMedicao_caeo]
			End If

			If Not Me.IsColumnNull("NumAprovacaoSolicitacaoPgto_caeo") Then
				' Same guard.
				GetInfoData.[NumAprovacaoSolicitacaoPgto_caeo] = Me.[NumAprovacaoSolicitacaoPgto_caeo]
			End If

			If Not Me.IsColumnNull("NumAprovacaoItensPedido_caeo") Then
				' Same guard.
				GetInfoData.[NumAprovacaoItensPedido_caeo] = Me.[NumAprovacaoItensPedido_caeo]
			End If

			If Not Me.IsColumnNull("NumAprovacaoCotacaoPorObra_caeo") Then
				' Same guard.
				GetInfoData.[NumAprovacaoCotacaoPorObra_caeo] = Me.[NumAprovacaoCotacaoPorObra_caeo]
			End If

			If Not Me.IsColumnNull("NumAprovacaoItensExtrapolados_caeo") Then
				' Same guard.
				GetInfoData.[NumAprovacaoItensExtrapolados_caeo] = Me.[NumAprovacaoItensExtrapolados_caeo]
			End If

			If Not Me.IsColumnNull("NumAprovacaoRequisicao_caeo") Then
				' Same guard.
				GetInfoData.[NumAprovacaoRequisicao_caeo] = Me.[NumAprovacaoRequisicao_caeo]
			End If

			' These two columns are copied without a null check, as in AddNew(Info).
			GetInfoData.[UtilizarAprovacoes_caeo] = Me.[UtilizarAprovacoes_caeo]

			If Not Me.IsColumnNull("NumAprovFechaCompra_caeo") Then
				' Guarded again, unlike UtilizarAprovacoes_caeo above.
				GetInfoData.[NumAprovFechaCompra_caeo] = Me.[NumAprovFechaCompra_caeo]
			End If

			' The second column copied without a guard, read through the typed getter like the one
			' above.
			GetInfoData.[AlterarParcialContAprov_caeo] = Me.[AlterarParcialContAprov_caeo]

			If Not Me.IsColumnNull("NumAprovacaoFatDireto_caeo") Then
				' The last guarded copy. It completes the Info.
				GetInfoData.[NumAprovacaoFatDireto_caeo] = Me.[NumAprovacaoFatDireto_caeo]
			End If

		End If
	End Function
	#End Region

	#Region "Parameters"
	''' <summary>
	''' Hidden from COM. Parameter objects are reached only from .NET code in this class and its
	''' helpers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class Parameters

		''' <summary>
		''' Every read calls CriaADODBAParameter, so each command builds its parameters afresh
		''' rather than sharing one stored instance. The key is VarChar with size 30.
		''' </summary>
		Public Shared ReadOnly Property [CodGrpObra_caeo]() As UAUADODB.Parameter
			Get
				' A new VarChar parameter of size 30 is built on each read. Its "@" name is
				' stripped elsewhere to give the column name.
				Return UAUADODBUtil.CriaADODBAParameter("@CodGrpObra_caeo", SqlDbType.VarChar, 30)
			End Get
		End Property

		''' <summary>
		''' TinyInt columns are sized 0. The Byte properties above cover their whole range, 0 to
		''' 255.
		''' </summary>
		Public Shared ReadOnly Property [NumAprovacaoContrato_caeo]() As UAUADODB.Parameter
			Get
				' A new TinyInt parameter on each read. GetInsertCommand and AddJoinCondition rely
				' on the "@" name becoming the column name once the prefix is removed.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoContrato_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumAprovacaoMedicao_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoMedicao_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumAprovacaoSolicitacaoPgto_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoSolicitacaoPgto_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumAprovacaoItensPedido_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoItensPedido_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumAprovacaoCotacaoPorObra_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoCotacaoPorObra_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumAprovacaoItensExtrapolados_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoItensExtrapolados_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumAprovacaoRequisicao_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoRequisicao_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [UtilizarAprovacoes_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@UtilizarAprovacoes_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumAprovFechaCompra_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovFechaCompra_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [AlterarParcialContAprov_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for this column.
				Return UAUADODBUtil.CriaADODBAParameter("@AlterarParcialContAprov_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property [NumAprovacaoFatDireto_caeo]() As UAUADODB.Parameter
			Get
				' Same TinyInt parameter shape, for the last column.
				Return UAUADODBUtil.CriaADODBAParameter("@NumAprovacaoFatDireto_caeo", SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class
	#End Region

	#Region "Column Names"
	''' <summary>
	''' ColumnNames is hidden from COM, so this class gives COM callers the same names as
	''' properties.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
	Public Class ConfigAprovacaoGruposDeObraColumnNames
		''' <summary>
		''' Returns the ColumnNames constant, so the COM view and the .NET view always give the same
		''' string.
		''' </summary>
		Public ReadOnly Property CodGrpObra_caeo() As String
			Get
				Return ColumnNames.CodGrpObra_caeo
			End Get
		End Property

		''' <summary>
		''' Returns the constant for this column, like the key property above.
		''' </summary>
		Public ReadOnly Property NumAprovacaoContrato_caeo() As String
			Get
				Return ColumnNames.NumAprovacaoContrato_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property NumAprovacaoMedicao_caeo() As String
			Get
				Return ColumnNames.NumAprovacaoMedicao_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caeo() As String
			Get
				Return ColumnNames.NumAprovacaoSolicitacaoPgto_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property NumAprovacaoItensPedido_caeo() As String
			Get
				Return ColumnNames.NumAprovacaoItensPedido_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property NumAprovacaoCotacaoPorObra_caeo() As String
			Get
				Return ColumnNames.NumAprovacaoCotacaoPorObra_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property NumAprovacaoItensExtrapolados_caeo() As String
			Get
				Return ColumnNames.NumAprovacaoItensExtrapolados_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property NumAprovacaoRequisicao_caeo() As String
			Get
				Return ColumnNames.NumAprovacaoRequisicao_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property UtilizarAprovacoes_caeo() As String
			Get
				Return ColumnNames.UtilizarAprovacoes_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property NumAprovFechaCompra_caeo() As String
			Get
				Return ColumnNames.NumAprovFechaCompra_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant.
		''' </summary>
		Public ReadOnly Property AlterarParcialContAprov_caeo() As String
			Get
				Return ColumnNames.AlterarParcialContAprov_caeo
			End Get
		End Property

		''' <summary>
		''' Forwards to the constant, the last of the 12.
		''' </summary>
		Public ReadOnly Property NumAprovacaoFatDireto_caeo() As String
			Get
				Return ColumnNames.NumAprovacaoFatDireto_caeo
			End Get
		End Property

	End Class

	''' <summary>
	''' Hidden from COM. ConfigAprovacaoGruposDeObraColumnNames exposes the same values there.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class ColumnNames

		''' <summary>
		''' Each constant equals its column name. The literal strings passed to GetField,
		''' IsColumnNull and SetColumnNull throughout the class must stay equal to these constants.
		''' </summary>
		Public Const [CodGrpObra_caeo] As String = "CodGrpObra_caeo"
		Public Const [NumAprovacaoContrato_caeo] As String = "NumAprovacaoContrato_caeo"
		Public Const [NumAprovacaoMedicao_caeo] As String = "NumAprovacaoMedicao_caeo"
		Public Const [NumAprovacaoSolicitacaoPgto_caeo] As String = "NumAprovacaoSolicitacaoPgto_caeo"
		Public Const [NumAprovacaoItensPedido_caeo] As String = "NumAprovacaoItensPedido_caeo"
		Public Const [NumAprovacaoCotacaoPorObra_caeo] As String = "NumAprovacaoCotacaoPorObra_caeo"
		Public Const [NumAprovacaoItensExtrapolados_caeo] As String = "NumAprovacaoItensExtrapolados_caeo"
		Public Const [NumAprovacaoRequisicao_caeo] As String = "NumAprovacaoRequisicao_caeo"
		Public Const [UtilizarAprovacoes_caeo] As String = "UtilizarAprovacoes_caeo"
		Public Const [NumAprovFechaCompra_caeo] As String = "NumAprovFechaCompra_caeo"
		Public Const [AlterarParcialContAprov_caeo] As String = "AlterarParcialContAprov_caeo"
		Public Const [NumAprovacaoFatDireto_caeo] As String = "NumAprovacaoFatDireto_caeo"
	End Class
	#End Region

	#Region "MyFields"
	''' <summary>
	''' Private to this class. One instance lives in the fields member of each entity, so each
	''' entity has its own slots.
	''' </summary>
	Private Class MyFields

		''' <summary>
		''' A plain get and set over the backing field. No conversion or check is done.
		''' </summary>
		Public Property [CodGrpObra_caeo]() As UAUADODB.Field
			Get
				Return Me._CodGrpObra_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._CodGrpObra_caeo = Value
			End Set
		End Property

		Public Property [NumAprovacaoContrato_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovacaoContrato_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovacaoContrato_caeo = Value
			End Set
		End Property

		Public Property [NumAprovacaoMedicao_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovacaoMedicao_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovacaoMedicao_caeo = Value
			End Set
		End Property

		Public Property [NumAprovacaoSolicitacaoPgto_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovacaoSolicitacaoPgto_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovacaoSolicitacaoPgto_caeo = Value
			End Set
		End Property

		Public Property [NumAprovacaoItensPedido_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovacaoItensPedido_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovacaoItensPedido_caeo = Value
			End Set
		End Property

		Public Property [NumAprovacaoCotacaoPorObra_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovacaoCotacaoPorObra_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovacaoCotacaoPorObra_caeo = Value
			End Set
		End Property

		Public Property [NumAprovacaoItensExtrapolados_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovacaoItensExtrapolados_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovacaoItensExtrapolados_caeo = Value
			End Set
		End Property

		Public Property [NumAprovacaoRequisicao_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovacaoRequisicao_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovacaoRequisicao_caeo = Value
			End Set
		End Property

		Public Property [UtilizarAprovacoes_caeo]() As UAUADODB.Field
			Get
				Return Me._UtilizarAprovacoes_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._UtilizarAprovacoes_caeo = Value
			End Set
		End Property

		Public Property [NumAprovFechaCompra_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovFechaCompra_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovFechaCompra_caeo = Value
			End Set
		End Property

		Public Property [AlterarParcialContAprov_caeo]() As UAUADODB.Field
			Get
				Return Me._AlterarParcialContAprov_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._AlterarParcialContAprov_caeo = Value
			End Set
		End Property

		Public Property [NumAprovacaoFatDireto_caeo]() As UAUADODB.Field
			Get
				Return Me._NumAprovacaoFatDireto_caeo
			End Get
			Set(ByVal Value As UAUADODB.Field)
				Me._NumAprovacaoFatDireto_caeo = Value
			End Set
		End Property

		''' <summary>
		''' Backing fields start as Nothing. Only the property setters above change them.
		''' </summary>
		Private _CodGrpObra_caeo As UAUADODB.Field
		Private _NumAprovacaoContrato_caeo As UAUADODB.Field
		Private _NumAprovacaoMedicao_caeo As UAUADODB.Field
		Private _NumAprovacaoSolicitacaoPgto_caeo As UAUADODB.Field
		Private _NumAprovacaoItensPedido_caeo As UAUADODB.Field
		Private _NumAprovacaoCotacaoPorObra_caeo As UAUADODB.Field
		Private _NumAprovacaoItensExtrapolados_caeo As UAUADODB.Field
		Private _NumAprovacaoRequisicao_caeo As UAUADODB.Field
		Private _UtilizarAprovacoes_caeo As UAUADODB.Field
		Private _NumAprovFechaCompra_caeo As UAUADODB.Field
		Private _AlterarParcialContAprov_caeo As UAUADODB.Field
		Private _NumAprovacaoFatDireto_caeo As UAUADODB.Field

	End Class
	#End Region

	#Region "Where Clause"
	''' <summary>
	''' Hidden from COM. It builds equality conditions on this table's columns and adds them to the
	''' owning entity's Query.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class WhereClause

		''' <summary>
		''' The entity passed in is where every condition built through this clause goes: its Query
		''' receives the conditions and its QuerySource names the table.
		''' </summary>
		Public Sub New(ByVal entity As BusinessEntity)
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once per clause, so the cached properties below and direct TearOff calls share
		''' one instance.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "TearOff's class"
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffWhereParameter

			''' <summary>
			''' Keeps the owning clause in order to reach its entity's Query and QuerySource.
			''' </summary>
			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read builds a new equality condition and adds it to the query. Reading
			''' twice gives two conditions on the column.
			''' </summary>
			Public ReadOnly Property CodGrpObra_caeo() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodGrpObra_caeo, Parameters.CodGrpObra_caeo, WhereParameter.Operand.Equal)
					' The condition is registered under the entity's QuerySource before it is
					' returned. A caller that sets its value later changes a condition the query
					' already holds.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoContrato_caeo() As WhereParameter
				Get
					' Same pattern as the key: a fresh TinyInt parameter with Equal, added to the
					' query on every read.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovacaoContrato_caeo, Parameters.NumAprovacaoContrato_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoMedicao_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovacaoMedicao_caeo, Parameters.NumAprovacaoMedicao_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovacaoSolicitacaoPgto_caeo, Parameters.NumAprovacaoSolicitacaoPgto_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoItensPedido_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovacaoItensPedido_caeo, Parameters.NumAprovacaoItensPedido_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoCotacaoPorObra_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovacaoCotacaoPorObra_caeo, Parameters.NumAprovacaoCotacaoPorObra_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoItensExtrapolados_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovacaoItensExtrapolados_caeo, Parameters.NumAprovacaoItensExtrapolados_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoRequisicao_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovacaoRequisicao_caeo, Parameters.NumAprovacaoRequisicao_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarAprovacoes_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.UtilizarAprovacoes_caeo, Parameters.UtilizarAprovacoes_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovFechaCompra_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovFechaCompra_caeo, Parameters.NumAprovFechaCompra_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AlterarParcialContAprov_caeo() As WhereParameter
				Get
					' Same pattern; each read adds another condition.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.AlterarParcialContAprov_caeo, Parameters.AlterarParcialContAprov_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoFatDireto_caeo() As WhereParameter
				Get
					' Same pattern, for the last column.
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumAprovacaoFatDireto_caeo, Parameters.NumAprovacaoFatDireto_caeo, WhereParameter.Operand.Equal)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Private _clause As WhereClause
		End Class
		#End Region

		''' <summary>
		''' The first read creates the condition and registers it with the query. Later reads
		''' return that same condition, so each column gets at most one condition through these
		''' properties. Use TearOff for a second condition on the same column.
		''' </summary>
		Public ReadOnly Property CodGrpObra_caeo() As WhereParameter
			Get
				' TearOff is read only while the cache is empty, so the query gets one condition
				' from here until WhereClauseReset clears the cache.
				If _CodGrpObra_caeo_W Is Nothing Then
					_CodGrpObra_caeo_W = TearOff.CodGrpObra_caeo
				End If
				Return _CodGrpObra_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoContrato_caeo() As WhereParameter
			Get
				' Same caching as CodGrpObra_caeo, with its own field.
				If _NumAprovacaoContrato_caeo_W Is Nothing Then
					_NumAprovacaoContrato_caeo_W = TearOff.NumAprovacaoContrato_caeo
				End If
				Return _NumAprovacaoContrato_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoMedicao_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _NumAprovacaoMedicao_caeo_W Is Nothing Then
					_NumAprovacaoMedicao_caeo_W = TearOff.NumAprovacaoMedicao_caeo
				End If
				Return _NumAprovacaoMedicao_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _NumAprovacaoSolicitacaoPgto_caeo_W Is Nothing Then
					_NumAprovacaoSolicitacaoPgto_caeo_W = TearOff.NumAprovacaoSolicitacaoPgto_caeo
				End If
				Return _NumAprovacaoSolicitacaoPgto_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoItensPedido_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _NumAprovacaoItensPedido_caeo_W Is Nothing Then
					_NumAprovacaoItensPedido_caeo_W = TearOff.NumAprovacaoItensPedido_caeo
				End If
				Return _NumAprovacaoItensPedido_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoCotacaoPorObra_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _NumAprovacaoCotacaoPorObra_caeo_W Is Nothing Then
					_NumAprovacaoCotacaoPorObra_caeo_W = TearOff.NumAprovacaoCotacaoPorObra_caeo
				End If
				Return _NumAprovacaoCotacaoPorObra_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoItensExtrapolados_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _NumAprovacaoItensExtrapolados_caeo_W Is Nothing Then
					_NumAprovacaoItensExtrapolados_caeo_W = TearOff.NumAprovacaoItensExtrapolados_caeo
				End If
				Return _NumAprovacaoItensExtrapolados_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoRequisicao_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _NumAprovacaoRequisicao_caeo_W Is Nothing Then
					_NumAprovacaoRequisicao_caeo_W = TearOff.NumAprovacaoRequisicao_caeo
				End If
				Return _NumAprovacaoRequisicao_caeo_W
			End Get
		End Property

		Public ReadOnly Property UtilizarAprovacoes_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _UtilizarAprovacoes_caeo_W Is Nothing Then
					_UtilizarAprovacoes_caeo_W = TearOff.UtilizarAprovacoes_caeo
				End If
				Return _UtilizarAprovacoes_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovFechaCompra_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _NumAprovFechaCompra_caeo_W Is Nothing Then
					_NumAprovFechaCompra_caeo_W = TearOff.NumAprovFechaCompra_caeo
				End If
				Return _NumAprovFechaCompra_caeo_W
			End Get
		End Property

		Public ReadOnly Property AlterarParcialContAprov_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _AlterarParcialContAprov_caeo_W Is Nothing Then
					_AlterarParcialContAprov_caeo_W = TearOff.AlterarParcialContAprov_caeo
				End If
				Return _AlterarParcialContAprov_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoFatDireto_caeo() As WhereParameter
			Get
				' Same caching, with its own field.
				If _NumAprovacaoFatDireto_caeo_W Is Nothing Then
					_NumAprovacaoFatDireto_caeo_W = TearOff.NumAprovacaoFatDireto_caeo
				End If
				Return _NumAprovacaoFatDireto_caeo_W
			End Get
		End Property

		''' <summary>
		''' One cache field per column. Nothing means no condition has been created through the
		''' cached property since the last reset.
		''' </summary>
		Private _CodGrpObra_caeo_W As WhereParameter = Nothing
		Private _NumAprovacaoContrato_caeo_W As WhereParameter = Nothing
		Private _NumAprovacaoMedicao_caeo_W As WhereParameter = Nothing
		Private _NumAprovacaoSolicitacaoPgto_caeo_W As WhereParameter = Nothing
		Private _NumAprovacaoItensPedido_caeo_W As WhereParameter = Nothing
		Private _NumAprovacaoCotacaoPorObra_caeo_W As WhereParameter = Nothing
		Private _NumAprovacaoItensExtrapolados_caeo_W As WhereParameter = Nothing
		Private _NumAprovacaoRequisicao_caeo_W As WhereParameter = Nothing
		Private _UtilizarAprovacoes_caeo_W As WhereParameter = Nothing
		Private _NumAprovFechaCompra_caeo_W As WhereParameter = Nothing
		Private _AlterarParcialContAprov_caeo_W As WhereParameter = Nothing
		Private _NumAprovacaoFatDireto_caeo_W As WhereParameter = Nothing

		''' <summary>
		''' The cached parameters are cleared together with the query's list. If only one side
		''' were reset, the properties above would go on returning parameters the query no
		''' longer holds, or the query would keep conditions nothing refers to.
		''' </summary>
		Public Sub WhereClauseReset()

			_CodGrpObra_caeo_W = Nothing
			_NumAprovacaoContrato_caeo_W = Nothing
			_NumAprovacaoMedicao_caeo_W = Nothing
			_NumAprovacaoSolicitacaoPgto_caeo_W = Nothing
			_NumAprovacaoItensPedido_caeo_W = Nothing
			_NumAprovacaoCotacaoPorObra_caeo_W = Nothing
			_NumAprovacaoItensExtrapolados_caeo_W = Nothing
			_NumAprovacaoRequisicao_caeo_W = Nothing
			_UtilizarAprovacoes_caeo_W = Nothing
			_NumAprovFechaCompra_caeo_W = Nothing
			_AlterarParcialContAprov_caeo_W = Nothing
			_NumAprovacaoFatDireto_caeo_W = Nothing
			' Flushing the query last means both the caches and the query's list end empty.
			' Conditions added earlier through TearOff are cleared here too.
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives the conditions. It is set once in the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffWhereParameter
	End Class
	#End Region

	#Region "Aggregate Clause"
	''' <summary>
	''' Hidden from COM. It mirrors WhereClause, but adds aggregate parameters with no operand.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class AggregateClause

		Public Sub New(ByVal entity As BusinessEntity)
			' The entity stored here is the one whose Query receives every aggregate parameter.
			Me._entity = entity
		End Sub

		''' <summary>
		''' Created once, so all cached aggregate properties share one tear-off.
		''' </summary>
		Public ReadOnly Property TearOff As TearOffAggregateParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffAggregateParameter(Me)
				End If
				Return _tearOff
			End Get
		End Property

		#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				' Keeps the clause in order to reach its entity's Query.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Every read adds a new aggregate parameter to the query. The cached properties of
			''' AggregateClause call this only once per column until AggregateClauseReset.
			''' </summary>
			Public ReadOnly Property CodGrpObra_caeo() As AggregateParameter
				Get
					' Built from the column name and a fresh parameter only. No operand is passed,
					' unlike the where conditions.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodGrpObra_caeo, Parameters.CodGrpObra_caeo)
					' The parameter joins the query's aggregate list before it is returned.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoContrato_caeo() As AggregateParameter
				Get
					' Same pattern; each read adds another aggregate parameter.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovacaoContrato_caeo, Parameters.NumAprovacaoContrato_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoMedicao_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovacaoMedicao_caeo, Parameters.NumAprovacaoMedicao_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovacaoSolicitacaoPgto_caeo, Parameters.NumAprovacaoSolicitacaoPgto_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoItensPedido_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovacaoItensPedido_caeo, Parameters.NumAprovacaoItensPedido_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoCotacaoPorObra_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovacaoCotacaoPorObra_caeo, Parameters.NumAprovacaoCotacaoPorObra_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoItensExtrapolados_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovacaoItensExtrapolados_caeo, Parameters.NumAprovacaoItensExtrapolados_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoRequisicao_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovacaoRequisicao_caeo, Parameters.NumAprovacaoRequisicao_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarAprovacoes_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UtilizarAprovacoes_caeo, Parameters.UtilizarAprovacoes_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovFechaCompra_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovFechaCompra_caeo, Parameters.NumAprovFechaCompra_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property AlterarParcialContAprov_caeo() As AggregateParameter
				Get
					' Same pattern for this column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.AlterarParcialContAprov_caeo, Parameters.AlterarParcialContAprov_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoFatDireto_caeo() As AggregateParameter
				Get
					' Same pattern, for the last column.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumAprovacaoFatDireto_caeo, Parameters.NumAprovacaoFatDireto_caeo)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Private _clause As AggregateClause
		End Class
		#End Region

		Public ReadOnly Property CodGrpObra_caeo() As AggregateParameter
			Get
				' Only the first read goes to TearOff and adds a parameter. Later reads return the
				' cached one until AggregateClauseReset.
				If _CodGrpObra_caeo_W Is Nothing Then
					_CodGrpObra_caeo_W = TearOff.CodGrpObra_caeo
				End If
				Return _CodGrpObra_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoContrato_caeo() As AggregateParameter
			Get
				' Same caching as the key.
				If _NumAprovacaoContrato_caeo_W Is Nothing Then
					_NumAprovacaoContrato_caeo_W = TearOff.NumAprovacaoContrato_caeo
				End If
				Return _NumAprovacaoContrato_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoMedicao_caeo() As AggregateParameter
			Get
				' Same caching.
				If _NumAprovacaoMedicao_caeo_W Is Nothing Then
					_NumAprovacaoMedicao_caeo_W = TearOff.NumAprovacaoMedicao_caeo
				End If
				Return _NumAprovacaoMedicao_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caeo() As AggregateParameter
			Get
				' Same caching.
				If _NumAprovacaoSolicitacaoPgto_caeo_W Is Nothing Then
					_NumAprovacaoSolicitacaoPgto_caeo_W = TearOff.NumAprovacaoSolicitacaoPgto_caeo
				End If
				Return _NumAprovacaoSolicitacaoPgto_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoItensPedido_caeo() As AggregateParameter
			Get
				' Same caching.
				If _NumAprovacaoItensPedido_caeo_W Is Nothing Then
					_NumAprovacaoItensPedido_caeo_W = TearOff.NumAprovacaoItensPedido_caeo
				End If
				Return _NumAprovacaoItensPedido_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoCotacaoPorObra_caeo() As AggregateParameter
			Get
				' Same caching.
				If _NumAprovacaoCotacaoPorObra_caeo_W Is Nothing Then
					_NumAprovacaoCotacaoPorObra_caeo_W = TearOff.NumAprovacaoCotacaoPorObra_caeo
				End If
				Return _NumAprovacaoCotacaoPorObra_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoItensExtrapolados_caeo() As AggregateParameter
			Get
				' Same caching.
				If _NumAprovacaoItensExtrapolados_caeo_W Is Nothing Then
					_NumAprovacaoItensExtrapolados_caeo_W = TearOff.NumAprovacaoItensExtrapolados_caeo
				End If
				Return _NumAprovacaoItensExtrapolados_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoRequisicao_caeo() As AggregateParameter
			Get
				' Same caching.
				If _NumAprovacaoRequisicao_caeo_W Is Nothing Then
					_NumAprovacaoRequisicao_caeo_W = TearOff.NumAprovacaoRequisicao_caeo
				End If
				Return _NumAprovacaoRequisicao_caeo_W
			End Get
		End Property

		Public ReadOnly Property UtilizarAprovacoes_caeo() As AggregateParameter
			Get
				' Same caching.
				If _UtilizarAprovacoes_caeo_W Is Nothing Then
					_UtilizarAprovacoes_caeo_W = TearOff.UtilizarAprovacoes_caeo
				End If
				Return _UtilizarAprovacoes_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovFechaCompra_caeo() As AggregateParameter
			Get
				' Same caching.
				If _NumAprovFechaCompra_caeo_W Is Nothing Then
					_NumAprovFechaCompra_caeo_W = TearOff.NumAprovFechaCompra_caeo
				End If
				Return _NumAprovFechaCompra_caeo_W
			End Get
		End Property

		Public ReadOnly Property AlterarParcialContAprov_caeo() As AggregateParameter
			Get
				' Same caching.
				If _AlterarParcialContAprov_caeo_W Is Nothing Then
					_AlterarParcialContAprov_caeo_W = TearOff.AlterarParcialContAprov_caeo
				End If
				Return _AlterarParcialContAprov_caeo_W
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoFatDireto_caeo() As AggregateParameter
			Get
				' Same caching.
				If _NumAprovacaoFatDireto_caeo_W Is Nothing Then
					_NumAprovacaoFatDireto_caeo_W = TearOff.NumAprovacaoFatDireto_caeo
				End If
				Return _NumAprovacaoFatDireto_caeo_W
			End Get
		End Property

		''' <summary>
		''' One cache per column, all reset together in AggregateClauseReset.
		''' </summary>
		Private _CodGrpObra_caeo_W As AggregateParameter = Nothing
		Private _NumAprovacaoContrato_caeo_W As AggregateParameter = Nothing
		Private _NumAprovacaoMedicao_caeo_W As AggregateParameter = Nothing
		Private _NumAprovacaoSolicitacaoPgto_caeo_W As AggregateParameter = Nothing
		Private _NumAprovacaoItensPedido_caeo_W As AggregateParameter = Nothing
		Private _NumAprovacaoCotacaoPorObra_caeo_W As AggregateParameter = Nothing
		Private _NumAprovacaoItensExtrapolados_caeo_W As AggregateParameter = Nothing
		Private _NumAprovacaoRequisicao_caeo_W As AggregateParameter = Nothing
		Private _UtilizarAprovacoes_caeo_W As AggregateParameter = Nothing
		Private _NumAprovFechaCompra_caeo_W As AggregateParameter = Nothing
		Private _AlterarParcialContAprov_caeo_W As AggregateParameter = Nothing
		Private _NumAprovacaoFatDireto_caeo_W As AggregateParameter = Nothing

		''' <summary>
		''' This mirrors WhereClauseReset: the cached parameters and the query's aggregate list
		''' must be cleared together.
		''' </summary>
		Public Sub AggregateClauseReset()

			_CodGrpObra_caeo_W = Nothing
			_NumAprovacaoContrato_caeo_W = Nothing
			_NumAprovacaoMedicao_caeo_W = Nothing
			_NumAprovacaoSolicitacaoPgto_caeo_W = Nothing
			_NumAprovacaoItensPedido_caeo_W = Nothing
			_NumAprovacaoCotacaoPorObra_caeo_W = Nothing
			_NumAprovacaoItensExtrapolados_caeo_W = Nothing
			_NumAprovacaoRequisicao_caeo_W = Nothing
			_UtilizarAprovacoes_caeo_W = Nothing
			_NumAprovFechaCompra_caeo_W = Nothing
			_AlterarParcialContAprov_caeo_W = Nothing
			_NumAprovacaoFatDireto_caeo_W = Nothing
			' The query's aggregate list is flushed after the caches are cleared, so both end
			' empty.
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' Owner entity, set once by the constructor.
		''' </summary>
		Private _entity As BusinessEntity
		Private _tearOff As TearOffAggregateParameter
	End Class
	#End Region

	#Region "Join Clause"
	''' <summary>
	''' Wraps one JoinParameter. Conditions live in that parameter's JoinConditions, so two
	''' JoinClause objects over the same JoinParameter see the same conditions.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinClause

		Public Sub New(ByVal JParameter As JoinParameter)
			' Stores the wrapped JoinParameter. Every method of this class acts on it.
			Me._joinparameter = JParameter
		End Sub

		''' <summary>
		''' The tear-off receives the JoinParameter itself, not this clause, so it checks and fills
		''' JoinConditions directly.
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
		''' Adds a column from the joined table to the result.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName As String)
			' Forwards the name unchanged. This clause does not check whether the column exists in
			' the joined table.
			Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub

		''' <summary>
		''' Forwards to the JoinParameter. Join conditions are not affected.
		''' </summary>
		Public Sub ClearResultColumn()
			Me._joinparameter.ClearResultColumnFromJoinedTable()
		End Sub

		''' <summary>
		''' The dictionary and the per-column caches are cleared together. Otherwise the cached
		''' properties would return conditions the JoinParameter no longer holds.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinparameter.JoinConditions.Clear()
			Me._CodGrpObra_caeo_J = Nothing
			Me._NumAprovacaoContrato_caeo_J = Nothing
			Me._NumAprovacaoMedicao_caeo_J = Nothing
			Me._NumAprovacaoSolicitacaoPgto_caeo_J = Nothing
			Me._NumAprovacaoItensPedido_caeo_J = Nothing
			Me._NumAprovacaoCotacaoPorObra_caeo_J = Nothing
			Me._NumAprovacaoItensExtrapolados_caeo_J = Nothing
			Me._NumAprovacaoRequisicao_caeo_J = Nothing
			Me._UtilizarAprovacoes_caeo_J = Nothing
			Me._NumAprovFechaCompra_caeo_J = Nothing
			Me._AlterarParcialContAprov_caeo_J = Nothing
			Me._NumAprovacaoFatDireto_caeo_J = Nothing
		End Sub

		''' <summary>
		''' A new condition is created with Operand, Equal by default.
		''' </summary>
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, _
										ByVal ColumnParameter As UAUADODB.Parameter, _
										Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal _
										) As JoinCondition

			' Without FromJoinClause the key is the bare column name, the same key the
			' TearOffJoinParameter properties use, so both routes reach one entry. With it,
			' alias "G" and parameter "@CodGrpObra_caeo" give "[G].[CodGrpObra_caeo]".
			Dim key As String
			If FromJoinClause Is Nothing Then
				key = ColumnParameter.Name.Replace("@", "")
			Else
				key = "[" & FromJoinClause._joinparameter.JoinedAlias & "]" & ".[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If

			Dim where As JoinCondition
			' A key that is already present returns the existing condition. Repeated calls for
			' one column never add a second condition.
			If _joinparameter.JoinConditions.ContainsKey(key) Then
				where = _joinparameter.JoinConditions(key)
			Else
				' This path passes the caller's Operand and Nothing as the last argument, whereas
				' the tear-off properties always pass Equal and the table name.
				where = New JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
				' Added through the JoinParameter under the key computed above, which is what the
				' ContainsKey check finds on the next call.
				_joinparameter.AddJoinCondition(where)
			End If

			Return where
		End Function

		Public ReadOnly Property CodGrpObra_caeo() As JoinCondition
			Get
				' The cache is per JoinClause instance. Because JoinsProxy builds a new JoinClause
				' on each lookup, the tear-off's JoinConditions check is what prevents duplicates
				' across lookups.
				If _CodGrpObra_caeo_J Is Nothing Then
					_CodGrpObra_caeo_J = TearOff.CodGrpObra_caeo
				End If
				Return _CodGrpObra_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoContrato_caeo() As JoinCondition
			Get
				' Same caching as the key.
				If _NumAprovacaoContrato_caeo_J Is Nothing Then
					_NumAprovacaoContrato_caeo_J = TearOff.NumAprovacaoContrato_caeo
				End If
				Return _NumAprovacaoContrato_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoMedicao_caeo() As JoinCondition
			Get
				' Same caching.
				If _NumAprovacaoMedicao_caeo_J Is Nothing Then
					_NumAprovacaoMedicao_caeo_J = TearOff.NumAprovacaoMedicao_caeo
				End If
				Return _NumAprovacaoMedicao_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caeo() As JoinCondition
			Get
				' Same caching.
				If _NumAprovacaoSolicitacaoPgto_caeo_J Is Nothing Then
					_NumAprovacaoSolicitacaoPgto_caeo_J = TearOff.NumAprovacaoSolicitacaoPgto_caeo
				End If
				Return _NumAprovacaoSolicitacaoPgto_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoItensPedido_caeo() As JoinCondition
			Get
				' Same caching.
				If _NumAprovacaoItensPedido_caeo_J Is Nothing Then
					_NumAprovacaoItensPedido_caeo_J = TearOff.NumAprovacaoItensPedido_caeo
				End If
				Return _NumAprovacaoItensPedido_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoCotacaoPorObra_caeo() As JoinCondition
			Get
				' Same caching.
				If _NumAprovacaoCotacaoPorObra_caeo_J Is Nothing Then
					_NumAprovacaoCotacaoPorObra_caeo_J = TearOff.NumAprovacaoCotacaoPorObra_caeo
				End If
				Return _NumAprovacaoCotacaoPorObra_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoItensExtrapolados_caeo() As JoinCondition
			Get
				' Same caching.
				If _NumAprovacaoItensExtrapolados_caeo_J Is Nothing Then
					_NumAprovacaoItensExtrapolados_caeo_J = TearOff.NumAprovacaoItensExtrapolados_caeo
				End If
				Return _NumAprovacaoItensExtrapolados_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoRequisicao_caeo() As JoinCondition
			Get
				' Same caching.
				If _NumAprovacaoRequisicao_caeo_J Is Nothing Then
					_NumAprovacaoRequisicao_caeo_J = TearOff.NumAprovacaoRequisicao_caeo
				End If
				Return _NumAprovacaoRequisicao_caeo_J
			End Get
		End Property

		Public ReadOnly Property UtilizarAprovacoes_caeo() As JoinCondition
			Get
				' Same caching.
				If _UtilizarAprovacoes_caeo_J Is Nothing Then
					_UtilizarAprovacoes_caeo_J = TearOff.UtilizarAprovacoes_caeo
				End If
				Return _UtilizarAprovacoes_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovFechaCompra_caeo() As JoinCondition
			Get
				' Same caching.
				If _NumAprovFechaCompra_caeo_J Is Nothing Then
					_NumAprovFechaCompra_caeo_J = TearOff.NumAprovFechaCompra_caeo
				End If
				Return _NumAprovFechaCompra_caeo_J
			End Get
		End Property

		Public ReadOnly Property AlterarParcialContAprov_caeo() As JoinCondition
			Get
				' Same caching.
				If _AlterarParcialContAprov_caeo_J Is Nothing Then
					_AlterarParcialContAprov_caeo_J = TearOff.AlterarParcialContAprov_caeo
				End If
				Return _AlterarParcialContAprov_caeo_J
			End Get
		End Property

		Public ReadOnly Property NumAprovacaoFatDireto_caeo() As JoinCondition
			Get
				' Same caching.
				If _NumAprovacaoFatDireto_caeo_J Is Nothing Then
					_NumAprovacaoFatDireto_caeo_J = TearOff.NumAprovacaoFatDireto_caeo
				End If
				Return _NumAprovacaoFatDireto_caeo_J
			End Get
		End Property

		#Region "TearOff's class"
		<System.Runtime.InteropServices.ComVisible(False)> Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As JoinParameter)
				' Holds the JoinParameter whose JoinConditions dictionary these properties read
				' and fill.
				Me._clause = clause
			End Sub

			''' <summary>
			''' Reuses the condition already stored under the bare column name and creates one
			''' only when it is missing. This keeps one condition per column for a given join.
			''' </summary>
			Public ReadOnly Property CodGrpObra_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' The lookup key is the bare column name, the same key AddJoinCondition builds
					' when FromJoinClause is Nothing.
					If _clause.JoinConditions.ContainsKey(ColumnNames.CodGrpObra_caeo) Then
						where = _clause.JoinConditions(ColumnNames.CodGrpObra_caeo)
					Else
						' A new condition uses Equal and names this table as the last argument.
						' Its key is the bare column name.
						where = New JoinCondition(ColumnNames.CodGrpObra_caeo, Parameters.CodGrpObra_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoContrato_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern as the key column.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoContrato_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovacaoContrato_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovacaoContrato_caeo, Parameters.NumAprovacaoContrato_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoMedicao_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoMedicao_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovacaoMedicao_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovacaoMedicao_caeo, Parameters.NumAprovacaoMedicao_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoSolicitacaoPgto_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoSolicitacaoPgto_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovacaoSolicitacaoPgto_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovacaoSolicitacaoPgto_caeo, Parameters.NumAprovacaoSolicitacaoPgto_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoItensPedido_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoItensPedido_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovacaoItensPedido_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovacaoItensPedido_caeo, Parameters.NumAprovacaoItensPedido_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoCotacaoPorObra_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoCotacaoPorObra_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovacaoCotacaoPorObra_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovacaoCotacaoPorObra_caeo, Parameters.NumAprovacaoCotacaoPorObra_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoItensExtrapolados_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoItensExtrapolados_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovacaoItensExtrapolados_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovacaoItensExtrapolados_caeo, Parameters.NumAprovacaoItensExtrapolados_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoRequisicao_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoRequisicao_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovacaoRequisicao_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovacaoRequisicao_caeo, Parameters.NumAprovacaoRequisicao_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UtilizarAprovacoes_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.UtilizarAprovacoes_caeo) Then
						where = _clause.JoinConditions(ColumnNames.UtilizarAprovacoes_caeo)
					Else
						where = New JoinCondition(ColumnNames.UtilizarAprovacoes_caeo, Parameters.UtilizarAprovacoes_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovFechaCompra_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovFechaCompra_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovFechaCompra_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovFechaCompra_caeo, Parameters.NumAprovFechaCompra_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property AlterarParcialContAprov_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern.
					If _clause.JoinConditions.ContainsKey(ColumnNames.AlterarParcialContAprov_caeo) Then
						where = _clause.JoinConditions(ColumnNames.AlterarParcialContAprov_caeo)
					Else
						where = New JoinCondition(ColumnNames.AlterarParcialContAprov_caeo, Parameters.AlterarParcialContAprov_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumAprovacaoFatDireto_caeo() As JoinCondition
				Get
					Dim where As JoinCondition
					' Same lookup-or-create pattern, for the last column.
					If _clause.JoinConditions.ContainsKey(ColumnNames.NumAprovacaoFatDireto_caeo) Then
						where = _clause.JoinConditions(ColumnNames.NumAprovacaoFatDireto_caeo)
					Else
						where = New JoinCondition(ColumnNames.NumAprovacaoFatDireto_caeo, Parameters.NumAprovacaoFatDireto_caeo, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigAprovacaoGruposDeObra")
						_clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Private _clause As JoinParameter
		End Class
		#End Region

		''' <summary>
		''' Per-instance caches, cleared by ClearJoinConditions together with the dictionary.
		''' </summary>
		Private _CodGrpObra_caeo_J As JoinCondition = Nothing
		Private _NumAprovacaoContrato_caeo_J As JoinCondition = Nothing
		Private _NumAprovacaoMedicao_caeo_J As JoinCondition = Nothing
		Private _NumAprovacaoSolicitacaoPgto_caeo_J As JoinCondition = Nothing
		Private _NumAprovacaoItensPedido_caeo_J As JoinCondition = Nothing
		Private _NumAprovacaoCotacaoPorObra_caeo_J As JoinCondition = Nothing
		Private _NumAprovacaoItensExtrapolados_caeo_J As JoinCondition = Nothing
		Private _NumAprovacaoRequisicao_caeo_J As JoinCondition = Nothing
		Private _UtilizarAprovacoes_caeo_J As JoinCondition = Nothing
		Private _NumAprovFechaCompra_caeo_J As JoinCondition = Nothing
		Private _AlterarParcialContAprov_caeo_J As JoinCondition = Nothing
		Private _NumAprovacaoFatDireto_caeo_J As JoinCondition = Nothing

		''' <summary>
		''' The wrapped join. It is set only by the constructor.
		''' </summary>
		Private _joinparameter As JoinParameter
		''' <summary>
		''' Lazily created in TearOff and then reused by this clause.
		''' </summary>
		Private _tearOff As TearOffJoinParameter
	End Class

	''' <summary>
	''' Hidden from COM. Entries are stored by joined alias in the base list, and lookups hand back
	''' fresh JoinClause wrappers.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> Public Class JoinsProxy
		Inherits DynamicQuery.ListJoinsParameter

		''' <summary>
		''' Each lookup wraps the stored JoinParameter in a new JoinClause, so the per-column
		''' caches of JoinClause start empty every time. Duplicates are still avoided, because
		''' the conditions live in JoinParameter.JoinConditions. An alias that was never added
		''' returns Nothing, not an exception.
		''' </summary>
		Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
				' Contains is checked first, so an unknown alias gives Nothing and the base
				' indexer is never reached for it.
				If MyBase.Contains(JoinedAlias) Then
					' The wrapper is new but the JoinParameter is the stored one, so conditions
					' added through it persist in the join.
					Return New JoinClause(MyBase.Item(JoinedAlias))
				Else
					Return Nothing
				End If
			End Get
		End Property
	End Class
	#End Region

End Class
