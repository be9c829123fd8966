' Data access for the MovFuncObra table. Rows load into the base SqlClientEntity's record set, and
' each column is exposed as a typed property and as a string property. The insert, update and
' delete commands the base runs are built here. Callers fill a MovFuncObraInfo and pass it to
' AddNew, Insert, Alter or Delete; each path validates the info first, then either changes the
' loaded rows or hands the info to the base. Nested classes supply per-column ADO parameters,
' column-name strings, and where, aggregate and join builders that register themselves on the
' base's Query object. The four key columns appear in one fixed order in the key load, the delete
' command and GetPrimaryKeyFields.
Imports System.Collections.Specialized

Public MustInherit Class _MovFuncObra
	Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Per-column Field slots that every typed property hands to the base's GetField together with
    ''' the column name; the class holds only the eleven references.
    ''' </summary>
    Private fields As New MyFields
    ''' <summary>
    ''' Created on first read of Where and kept for the life of the entity, so conditions added
    ''' through it pile up on the same Query until WhereClauseReset is called.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Created on first read of Aggregate and reused afterwards, in the same way as the where
    ''' clause; AggregateClauseReset is what clears what it has registered.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Created on first read of Joins, at which moment it is also handed to the base Query; later
	''' reads return this same proxy.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Filled lazily by ColumnNamesCOM and stays Nothing until that method is first called.
    ''' </summary>
    Private adr As MovFuncObraColumnNames

    Public Sub New()
        ' Table name reused by LoadAll, LoadByPrimaryKey, the generated insert and delete text,
        ' and every where-parameter registration, which passes QuerySource along.
        Me.QuerySource = "MovFuncObra"
    End Sub

	Public Overloads Overrides Sub AddNew()
		' Only forwards to the base. AddNew(info) calls MyBase.AddNew directly, so logic placed
		' here would not run on that path.
		MyBase.AddNew()
	End Sub

	''' <summary>
	''' Unfiltered load of the whole table through the base; the Boolean from LoadFromSql is
	''' returned unchanged.
	''' </summary>
	Public Function LoadAll() As Boolean

        ' An unfiltered select needs no parameters, so Nothing is passed to LoadFromSql as the
        ' parameter dictionary.
        Dim parametros As ListDictionary = Nothing

        Dim sql As String = "SELECT * FROM " + Me.QuerySource

        Return MyBase.LoadFromSql(sql, parametros)

    End Function

	''' <summary>
	''' Loads the rows matching all four key values, building the statement as declaration text,
	''' then the SELECT, then the key condition.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal Empresa_MovFObra As Int16, ByVal NumCapRH_MovFObra As Int32, ByVal NumMovFunc_MovFObra As Int32, ByVal Obra_MovFObra As String) As Boolean

        ' The key values are added to the dictionary keyed by their Parameter objects in the order
        ' Empresa, NumCapRH, NumMovFunc, Obra, the same order GetPrimaryKeyFields lists the key
        ' columns.
        Dim parametros As ListDictionary = New ListDictionary()
        Dim primaryKey As String = ""
		parametros.Add(_MovFuncObra.Parameters.Empresa_MovFObra, Empresa_MovFObra)
		parametros.Add(_MovFuncObra.Parameters.NumCapRH_MovFObra, NumCapRH_MovFObra)
		parametros.Add(_MovFuncObra.Parameters.NumMovFunc_MovFObra, NumMovFunc_MovFObra)
		parametros.Add(_MovFuncObra.Parameters.Obra_MovFObra, Obra_MovFObra)

		' The text produced from the filled dictionary becomes the start of the statement; it is
		' built only after all four Add calls so that it covers every key value.
		Dim pkDeclaracao As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' primaryKey is still empty here, so this text ends in "WHERE " and the key condition
        ' comes only from the append that follows GetWherePrimaryKey.
        Dim sql As String = pkDeclaracao + "SELECT * FROM [" + Me.QuerySource + "] WHERE " + primaryKey

        ' The base's GetWherePrimaryKey supplies the condition text, and whatever it returns is
        ' appended verbatim; the delete command uses the same call.
        primaryKey = Me.GetWherePrimaryKey()
		sql = sql + primaryKey

        ' The same dictionary used for the declaration text is passed with the SQL, so the prefix
        ' and the bound values describe the same four parameters.
        Return MyBase.LoadFromSql(sql, parametros)

    End Function

#Region "COM - Column Names"
    Public Function ColumnNamesCOM() As MovFuncObraColumnNames
		' Created on first call and then reused, so every caller of this entity shares one
		' MovFuncObraColumnNames instance.
		If Me.adr Is Nothing Then
           Me.adr = New MovFuncObraColumnNames
        End If
        Return Me.adr
    End Function
#End Region

#Region "Properties"
	''' <summary>
	''' Each typed getter resolves its column through GetField with the cached Field slot and the
	''' column name, then converts with the matching Get method; Empresa is read as Int16, matching
	''' its SmallInt parameter.
	''' </summary>
	Public Overridable Property Empresa_MovFObra() As Int16
		Get
			Return MyBase.GetShort(MyBase.GetField(Me.fields.Empresa_MovFObra, ColumnNames.Empresa_MovFObra))
		End Get
		Set(ByVal Value As Int16)
			' Setters resolve the column through the same GetField call as the getter before
			' writing with the matching Set method, so reads and writes address the same slot.
			MyBase.SetShort(MyBase.GetField(Me.fields.Empresa_MovFObra, ColumnNames.Empresa_MovFObra), Value)
		End Set
	End Property

	''' <summary>
	''' Obra is a string key column bound as VarChar of size 5, and it is the only field
	''' ValidaDadosNotNull requires.
	''' </summary>
	Public Overridable Property Obra_MovFObra() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.Obra_MovFObra, ColumnNames.Obra_MovFObra))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.Obra_MovFObra, ColumnNames.Obra_MovFObra), Value)
		End Set
	End Property

	''' <summary>
	''' NumCapRH and NumMovFunc are Int32 key columns bound as Int parameters.
	''' </summary>
	Public Overridable Property NumCapRH_MovFObra() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCapRH_MovFObra, ColumnNames.NumCapRH_MovFObra))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumCapRH_MovFObra, ColumnNames.NumCapRH_MovFObra), Value)
		End Set
	End Property

	Public Overridable Property NumMovFunc_MovFObra() As Int32
		Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumMovFunc_MovFObra, ColumnNames.NumMovFunc_MovFObra))
		End Get
		Set(ByVal Value As Int32)
			MyBase.SetInteger(MyBase.GetField(Me.fields.NumMovFunc_MovFObra, ColumnNames.NumMovFunc_MovFObra), Value)
		End Set
	End Property

	''' <summary>
	''' SemanaMov, TipoMov and Anexos are Byte properties bound as TinyInt parameters, so their
	''' values range from 0 to 255.
	''' </summary>
	Public Overridable Property SemanaMov_MovFObra() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.SemanaMov_MovFObra, ColumnNames.SemanaMov_MovFObra))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.SemanaMov_MovFObra, ColumnNames.SemanaMov_MovFObra), Value)
		End Set
	End Property

	Public Overridable Property TipoMov_MovFObra() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoMov_MovFObra, ColumnNames.TipoMov_MovFObra))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.TipoMov_MovFObra, ColumnNames.TipoMov_MovFObra), Value)
		End Set
	End Property

	''' <summary>
	''' Qtde and Valor are Double properties whose parameters are created through the ADO adDouble
	''' overload rather than a SqlDbType.
	''' </summary>
	Public Overridable Property Qtde_MovFObra() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Qtde_MovFObra, ColumnNames.Qtde_MovFObra))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Qtde_MovFObra, ColumnNames.Qtde_MovFObra), Value)
		End Set
	End Property

	Public Overridable Property Valor_MovFObra() As Double
		Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.Valor_MovFObra, ColumnNames.Valor_MovFObra))
		End Get
		Set(ByVal Value As Double)
			MyBase.SetDouble(MyBase.GetField(Me.fields.Valor_MovFObra, ColumnNames.Valor_MovFObra), Value)
		End Set
	End Property

	''' <summary>
	''' UsrAlt is a string column bound as VarChar of size 8; it is one of the three columns that
	''' AddNew(info) and GetInfoData treat as nullable.
	''' </summary>
	Public Overridable Property UsrAlt_MovFObra() As String
		Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.UsrAlt_MovFObra, ColumnNames.UsrAlt_MovFObra))
		End Get
		Set(ByVal Value As String)
			MyBase.SetString(MyBase.GetField(Me.fields.UsrAlt_MovFObra, ColumnNames.UsrAlt_MovFObra), Value)
		End Set
	End Property

	''' <summary>
	''' DataAlt is read and written as DateTime and is nullable in the same way as UsrAlt and
	''' Anexos.
	''' </summary>
	Public Overridable Property DataAlt_MovFObra() As DateTime
		Get
			Return MyBase.GetDateTime(MyBase.GetField(Me.fields.DataAlt_MovFObra, ColumnNames.DataAlt_MovFObra))
		End Get
		Set(ByVal Value As DateTime)
			MyBase.SetDateTime(MyBase.GetField(Me.fields.DataAlt_MovFObra, ColumnNames.DataAlt_MovFObra), Value)
		End Set
	End Property

	Public Overridable Property Anexos_MovFObra() As Byte
		Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.Anexos_MovFObra, ColumnNames.Anexos_MovFObra))
		End Get
		Set(ByVal Value As Byte)
			MyBase.SetByte(MyBase.GetField(Me.fields.Anexos_MovFObra, ColumnNames.Anexos_MovFObra), Value)
		End Set
	End Property

#End Region

#Region "String Properties"

	''' <summary>
	''' The s_ properties map a null column to String.Empty on read, and String.Empty to a null
	''' column on write; any other text is converted by the base's matching AsString helper and
	''' stored through the typed property. Example: setting s_Empresa_MovFObra to "" nulls the
	''' column, and reading it back returns "".
	''' </summary>
	Public Overridable Property s_Empresa_MovFObra() As String
		Get
			' The null check comes first, so the conversion helper is reached only for a column
			' that holds a value.
			If Me.IsColumnNull(ColumnNames.Empresa_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetShortAsString(MyBase.GetField(Me.fields.Empresa_MovFObra, ColumnNames.Empresa_MovFObra))
		End Get
		Set(ByVal Value As String)
			' In Visual Basic the = operator treats Nothing as equal to String.Empty, so assigning
			' Nothing also nulls the column.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_MovFObra)
			Else
				' Assigning through Me.Empresa_MovFObra instead of calling SetShort goes through
				' the Overridable typed setter, so an override of that property also runs for
				' string writes.
				Me.Empresa_MovFObra = MyBase.SetShortAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Obra_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.Obra_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.Obra_MovFObra, ColumnNames.Obra_MovFObra))
		End Get
		Set(ByVal Value As String)
			' For this string column an empty value cannot be stored through s_Obra_MovFObra: ""
			' becomes NULL, and NULL reads back as "", so the two cannot be told apart through
			' this property.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_MovFObra)
			Else
				Me.Obra_MovFObra = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumCapRH_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumCapRH_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCapRH_MovFObra, ColumnNames.NumCapRH_MovFObra))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumCapRH_MovFObra)
			Else
				Me.NumCapRH_MovFObra = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_NumMovFunc_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.NumMovFunc_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumMovFunc_MovFObra, ColumnNames.NumMovFunc_MovFObra))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumMovFunc_MovFObra)
			Else
				Me.NumMovFunc_MovFObra = MyBase.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_SemanaMov_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.SemanaMov_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.SemanaMov_MovFObra, ColumnNames.SemanaMov_MovFObra))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.SemanaMov_MovFObra)
			Else
				' The converted value is assigned to the Byte property, so whatever
				' SetByteAsString returns must fit that type.
				Me.SemanaMov_MovFObra = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_TipoMov_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoMov_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoMov_MovFObra, ColumnNames.TipoMov_MovFObra))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoMov_MovFObra)
			Else
				Me.TipoMov_MovFObra = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Qtde_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.Qtde_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Qtde_MovFObra, ColumnNames.Qtde_MovFObra))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Qtde_MovFObra)
			Else
				' Because empty text means NULL, a quantity of zero has to be written as "0", not
				' "", for the column to hold a number.
				Me.Qtde_MovFObra = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Valor_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.Valor_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.Valor_MovFObra, ColumnNames.Valor_MovFObra))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Valor_MovFObra)
			Else
				Me.Valor_MovFObra = MyBase.SetDoubleAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_UsrAlt_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.UsrAlt_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.UsrAlt_MovFObra, ColumnNames.UsrAlt_MovFObra))
		End Get
		Set(ByVal Value As String)
			' As with Obra, an empty user string is stored as NULL rather than as an empty value.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.UsrAlt_MovFObra)
			Else
				Me.UsrAlt_MovFObra = MyBase.SetStringAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_DataAlt_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.DataAlt_MovFObra) Then
				Return String.Empty
			End If
			' Reading and writing go through GetDateTimeAsString and SetDateTimeAsString, so
			' whatever text format those helpers use is the one this property produces and
			' accepts.
			Return MyBase.GetDateTimeAsString(MyBase.GetField(Me.fields.DataAlt_MovFObra, ColumnNames.DataAlt_MovFObra))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataAlt_MovFObra)
			Else
				Me.DataAlt_MovFObra = MyBase.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	Public Overridable Property s_Anexos_MovFObra() As String
		Get
			If Me.IsColumnNull(ColumnNames.Anexos_MovFObra) Then
				Return String.Empty
			End If
			Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.Anexos_MovFObra, ColumnNames.Anexos_MovFObra))
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Anexos_MovFObra)
			Else
				Me.Anexos_MovFObra = MyBase.SetByteAsString(Value)
			End If
		End Set
	End Property

#End Region

    Public ReadOnly Property Where() As WhereClause
        Get
            ' Built on first read around this entity, so its column properties register their
            ' where parameters on this entity's Query.
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Built on first read around this entity, so its column properties register their
            ' aggregate parameters on this entity's Query.
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

	Protected Overrides Function GetInsertCommand() As UAUADODB.Command
		' The INSERT text is built from the same parameter list the command binds. Each parameter
		' name, stripped of @, becomes a bracketed column, and each parameter adds one ?
		' placeholder, so the column order and the placeholder order both follow the order
		' CreateParameters appends.
		Dim columns As New Text.StringBuilder()
		Dim values As New Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        ' adCmdText marks CommandText as SQL text rather than a table or stored-procedure name.
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
			columns.Append("[")
			' Replace removes every @, so each parameter name must be @ followed by the exact
			' column name for the generated column list to name real columns.
			columns.Append(p.Name.Replace("@", ""))
			columns.Append("],")
			values.Append("?,")
		Next
		' ToString(0, Length - 1) drops the trailing comma from each list. With the eleven
		' parameters this gives INSERT INTO [MovFuncObra] ([Empresa_MovFObra],[Obra_MovFObra],...)
		' VALUES (?,?,...) with eleven placeholders; an empty parameter list would make the length
		' -1.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))
		Return cmd
	End Function

	Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' All eleven columns are bound the same way as for the insert, and then the base's
        ' GetSQLUpdate builds the statement text from that parameter collection.
        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd
	End Function

	Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim columns As New Text.StringBuilder()
		Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

		' Only the four key parameters are appended, in the key order Empresa, NumCapRH,
		' NumMovFunc, Obra; this differs from CreateParameters, where Obra comes second.
		cmd.Parameters.Append(Parameters.Empresa_MovFObra)
		cmd.Parameters.Append(Parameters.NumCapRH_MovFObra)
		cmd.Parameters.Append(Parameters.NumMovFunc_MovFObra)
		cmd.Parameters.Append(Parameters.Obra_MovFObra)

        ' CommandText starts with the text CriaDeclaracaoParametros builds from the command's
        ' parameters, so the key parameters have to be appended before this call; the DELETE is
        ' appended after it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The condition comes from the base's GetWherePrimaryKey, the same call LoadByPrimaryKey
        ' uses, so loads and deletes pick rows by the same key condition.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "]" + " WHERE " + Me.GetWherePrimaryKey()

		Return cmd
	End Function

	''' <summary>
	''' Appends all eleven column parameters. Insert and update both depend on this list, and the
	''' insert's column list is derived from it, so a new column needs an entry here as well as in
	''' Parameters, ColumnNames, MovFuncObraColumnNames and MyFields.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
		cmd.Parameters.Append(Parameters.Empresa_MovFObra)
		cmd.Parameters.Append(Parameters.Obra_MovFObra)
		cmd.Parameters.Append(Parameters.NumCapRH_MovFObra)
		cmd.Parameters.Append(Parameters.NumMovFunc_MovFObra)
		cmd.Parameters.Append(Parameters.SemanaMov_MovFObra)
		cmd.Parameters.Append(Parameters.TipoMov_MovFObra)
		cmd.Parameters.Append(Parameters.Qtde_MovFObra)
		cmd.Parameters.Append(Parameters.Valor_MovFObra)
		cmd.Parameters.Append(Parameters.UsrAlt_MovFObra)
		cmd.Parameters.Append(Parameters.DataAlt_MovFObra)
		cmd.Parameters.Append(Parameters.Anexos_MovFObra)
	End Sub

	''' <summary>
	''' The key column names appear in the same order as the dictionary entries in LoadByPrimaryKey
	''' and the parameters in GetDeleteCommand, so a change to the key should touch all three
	''' places.
	''' </summary>
	Protected Overrides Function GetPrimaryKeyFields() As String()
		Return New String() {ColumnNames.Empresa_MovFObra, ColumnNames.NumCapRH_MovFObra, ColumnNames.NumMovFunc_MovFObra, ColumnNames.Obra_MovFObra}
	End Function

#Region "Indexer"

    ''' <summary>
    ''' Moves the cursor rather than returning a row. An Index of RowCount or more moves to the
    ''' last row. An Index of zero or less rests on the first row. Otherwise the cursor moves
    ''' Index steps from the start, so Index 3 ends on the fourth row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Int32
        ' With RowCount zero, every Index of zero or more takes this branch; the loop bound
        ' becomes -2, so no MoveNext runs after Rewind. Example: with RowCount 5 and Index 9 the
        ' loop makes four MoveNext calls and ends on the fifth row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' Calling MoveNext RowCount - 1 times from the first row always lands on the
            ' last row, whatever Index was.
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub
#End Region

	Public ReadOnly Property Joins() As JoinsProxy
		Get
			' The proxy is created and passed to Query.SetJoins together, and only on the first
			' read, so the Query and this property refer to the same JoinsProxy.
			If _joins Is Nothing Then
				_joins = New JoinsProxy()
				MyBase.Query.SetJoins(_joins)
			End If

			Return _joins
		End Get
	End Property

#Region "Inserir, Alterar e Excluir"

#Region "VAL_DadosNotNull_MovFuncObra"
    ''' <summary>
    ''' Single validation entry point for AddNew, Insert and Alter. The Catch rethrows with a bare
    ''' Throw, which keeps the original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(ByVal objMovFuncObraInfo As MovFuncObraInfo)
        Try
            ValidaDadosNotNull(objMovFuncObraInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "VAL_Delete_MovFuncObra"
    Private Sub ValidaDELETE(ByVal Empresa_MovFObra As Int16, ByVal NumCapRH_MovFObra As Int32, ByVal NumMovFunc_MovFObra As Int32, ByVal Obra_MovFObra As String)
    End Sub
#End Region

#Region "ValDadosNotNull"
    Private Sub ValidaDadosNotNull(ByVal objMovFuncObraInfo As MovFuncObraInfo)

        ' Collects the names of missing required fields, each followed by a comma; a missing Obra
        ' gives "Obra_MovFObra,".
        Dim strCampos As String = ""

        Try

            ' Obra is the only field checked, and only for Nothing; an empty string passes this
            ' check.
            If objMovFuncObraInfo.Obra_MovFObra Is Nothing Then
                strCampos += "Obra_MovFObra,"
            End If

            ' Raising once, after all checks, lets the exception carry every missing field in one
            ' comma-terminated list.
            If strCampos <> "" Then
                ' The first argument is an empty string, and the collected list goes in as the
                ' second.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "AddNew"
    ''' <summary>
    ''' Writes an info into the loaded rows. With rows present it first searches by key and reuses a
    ''' match; otherwise it appends a row. Either way, the info's fields are then copied onto the
    ''' current row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objMovFuncObraInfo As MovFuncObraInfo)
        Try

            ' Validation runs before any row is added or moved to, so a missing Obra throws with
            ' the rows unchanged. The If that follows treats RowCount as a Boolean, so any nonzero
            ' count means rows are loaded.
            ValidaDados(objMovFuncObraInfo)

            'SE A COLLECTION FOR POPULADA, IRÁ EXECUTAR UM UPDATE
            If MyBase.RowCount Then
                ' The search decides between update and insert. If it leaves the view at EOF, no
                ' loaded row has this key and a new row is added; otherwise the found row stays
                ' current and the copies below overwrite it. Example: loaded rows holding key (1,
                ' 10, 3, "A01") get that row's values replaced.
                MyBase.FindByPrimaryKey(objMovFuncObraInfo)

                'SE NÃO ACHAR UM REGISTRO COM A MESMA PRIMARY KEY, EXECUTA INSERT
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                'SE A COLLECTION ESTIVER VAZIA, EXECUTA INSERT
                MyBase.AddNew()
            End If

            ' The eight columns from here through Valor are copied unconditionally, so whatever
            ' the info holds for them is written to the row.
            Me.Empresa_MovFObra = objMovFuncObraInfo.Empresa_MovFObra

            Me.Obra_MovFObra = objMovFuncObraInfo.Obra_MovFObra

            Me.NumCapRH_MovFObra = objMovFuncObraInfo.NumCapRH_MovFObra

            Me.NumMovFunc_MovFObra = objMovFuncObraInfo.NumMovFunc_MovFObra

            Me.SemanaMov_MovFObra = objMovFuncObraInfo.SemanaMov_MovFObra

            Me.TipoMov_MovFObra = objMovFuncObraInfo.TipoMov_MovFObra

            Me.Qtde_MovFObra = objMovFuncObraInfo.Qtde_MovFObra

            Me.Valor_MovFObra = objMovFuncObraInfo.Valor_MovFObra

            ' The last three columns carry NULL over from the info: if the info reports the column
            ' null, the row's column is nulled; otherwise its value is copied. The column name
            ' comes from the info's own ColumnNames() method.
            If objMovFuncObraInfo.IsColumnNull(objMovFuncObraInfo.ColumnNames().UsrAlt_MovFObra) Then
                MyBase.SetColumnNull(objMovFuncObraInfo.ColumnNames().UsrAlt_MovFObra)
            Else
                Me.UsrAlt_MovFObra = objMovFuncObraInfo.UsrAlt_MovFObra
            End If

            If objMovFuncObraInfo.IsColumnNull(objMovFuncObraInfo.ColumnNames().DataAlt_MovFObra) Then
                MyBase.SetColumnNull(objMovFuncObraInfo.ColumnNames().DataAlt_MovFObra)
            Else
                Me.DataAlt_MovFObra = objMovFuncObraInfo.DataAlt_MovFObra
            End If

            If objMovFuncObraInfo.IsColumnNull(objMovFuncObraInfo.ColumnNames().Anexos_MovFObra) Then
                MyBase.SetColumnNull(objMovFuncObraInfo.ColumnNames().Anexos_MovFObra)
            Else
                Me.Anexos_MovFObra = objMovFuncObraInfo.Anexos_MovFObra
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub
#End Region

#Region "Insert"
    Public Sub Insert(ByVal objMovFuncObraInfo As MovFuncObraInfo)
        Try

            ValidaDados(objMovFuncObraInfo)

            ' Validation happens before the base Insert is reached; this method itself does not
            ' add to or move within the loaded rows, unlike AddNew(info).
            MyBase.Insert(objMovFuncObraInfo)


        Catch
            Throw 'Repassa a exceção para as camadas superiores da aplicação

        End Try
    End Sub
#End Region

#Region "Alter"
    Public Sub Alter(ByVal objMovFuncObraInfo As MovFuncObraInfo)
        Try

            ValidaDados(objMovFuncObraInfo)

            ' Same pattern as Insert, with the base Alter; updates are held to the same Obra rule
            ' as inserts.
            MyBase.Alter(objMovFuncObraInfo)


        Catch
            Throw 'Repassa a exceção para as camadas superiores da aplicação

        End Try
    End Sub
#End Region

#Region "Delete"
    ''' <summary>
    ''' Exclui uma MovFuncObra de acordo com a chave primária da tabela (TODOS OS CAMPOS).
    ''' </summary>
    ''' <param name="Obra_MovFObra">chave primária do tipo String.</param>
    Public Sub Delete(ByVal Empresa_MovFObra As Int16, ByVal NumCapRH_MovFObra As Int32, ByVal NumMovFunc_MovFObra As Int32, ByVal Obra_MovFObra As String)
        Try

            ValidaDELETE(Empresa_MovFObra, NumCapRH_MovFObra, NumMovFunc_MovFObra, Obra_MovFObra)
            ' The info carries only the four key values, and every other field stays as a new
            ' MovFuncObraInfo has it; the overload it is passed to works from the key alone.
            Dim objMovFuncObraInfo = New MovFuncObraInfo()

            objMovFuncObraInfo.Empresa_MovFObra = Empresa_MovFObra

            objMovFuncObraInfo.NumCapRH_MovFObra = NumCapRH_MovFObra

            objMovFuncObraInfo.NumMovFunc_MovFObra = NumMovFunc_MovFObra

            objMovFuncObraInfo.Obra_MovFObra = Obra_MovFObra


            ' Me.Delete resolves to the info overload, so the base delete and the removal from the
            ' loaded rows both happen there.
            Me.Delete(objMovFuncObraInfo)
        Catch
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Exclui uma MovFuncObra de acordo com a chave primária da tabela (TODOS OS CAMPOS).
    ''' </summary>
    ''' <param name="objMovFuncObraInfo">NViewMovFuncObra Info.</param>
    Public Sub Delete(ByVal objMovFuncObraInfo As MovFuncObraInfo)
        Dim objMovFuncObra As MovFuncObra = New MovFuncObra()
        Try

            ValidaDELETE(objMovFuncObraInfo.Empresa_MovFObra, objMovFuncObraInfo.NumCapRH_MovFObra, objMovFuncObraInfo.NumMovFunc_MovFObra, objMovFuncObraInfo.Obra_MovFObra)

            ' The base delete runs before the loaded rows are touched; if it throws, the Catch
            ' rethrows and the in-memory row is left in place.
            MyBase.Delete(objMovFuncObraInfo)

            ' EXCLUIR DA COLLECTION
            If MyBase.RowCount Then

                ' ARMAZENAR POSIÇÃO DA COLLECTION
                MyBase.ArmazenarPosicaoEFiltro()


                'CRIAR UMA NOVA INFO PESQUISANDO PELA PRIMARY KEY
                Dim objNewMovFuncObraInfo = New MovFuncObraInfo()

                ' The search uses a fresh info holding only the four key values copied from the
                ' caller's info.
                objNewMovFuncObraInfo.Empresa_MovFObra = objMovFuncObraInfo.Empresa_MovFObra

                objNewMovFuncObraInfo.NumCapRH_MovFObra = objMovFuncObraInfo.NumCapRH_MovFObra

                objNewMovFuncObraInfo.NumMovFunc_MovFObra = objMovFuncObraInfo.NumMovFunc_MovFObra

                objNewMovFuncObraInfo.Obra_MovFObra = objMovFuncObraInfo.Obra_MovFObra


                ' PESQUISAR OBJECT PELA PRIMARY KEY
                MyBase.FindByPrimaryKey(objNewMovFuncObraInfo)


                ' If the key is not among the loaded rows, the view is at EOF and nothing is
                ' removed; the saved position is restored in both cases.
                If Not Me.DefaultView.EOF Then
                    ' EXCLUIR DA COLLECTION
                    Me.DefaultView.Delete()
                    ' ACEITAR EXCLUSÂO NA COLLECTION
                    Me.AcceptChanges()
                End If

                ' RESTAURAR POSIÇÃO DA COLLECTION
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch
            Throw
        End Try
    End Sub

#End Region

#Region "GetInfoData"
    'Gera um object com informações da MovFuncObra
    Public Function GetInfoData() As MovFuncObraInfo
        ' When the view is at BOF or EOF there is no current row, so the new, unfilled info is
        ' returned as it is.
        Dim objMovFuncObraInfo As New MovFuncObraInfo

        'Se o recorset está preenchido, cria uma nova Info e preenche com os dados
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then

            objMovFuncObraInfo.Empresa_MovFObra = Me.Empresa_MovFObra

            objMovFuncObraInfo.Obra_MovFObra = Me.Obra_MovFObra

            objMovFuncObraInfo.NumCapRH_MovFObra = Me.NumCapRH_MovFObra

            objMovFuncObraInfo.NumMovFunc_MovFObra = Me.NumMovFunc_MovFObra

            objMovFuncObraInfo.SemanaMov_MovFObra = Me.SemanaMov_MovFObra

            objMovFuncObraInfo.TipoMov_MovFObra = Me.TipoMov_MovFObra

            objMovFuncObraInfo.Qtde_MovFObra = Me.Qtde_MovFObra

            objMovFuncObraInfo.Valor_MovFObra = Me.Valor_MovFObra

            ' The three nullable columns are copied only when they hold a value, which leaves the
            ' info's own value untouched otherwise; AddNew(info) reverses this by checking
            ' IsColumnNull on the info. These literals equal the ColumnNames constants.
            If Not IsColumnNull("UsrAlt_MovFObra") Then
                objMovFuncObraInfo.UsrAlt_MovFObra = Me.UsrAlt_MovFObra
            End If

            If Not IsColumnNull("DataAlt_MovFObra") Then
                objMovFuncObraInfo.DataAlt_MovFObra = Me.DataAlt_MovFObra
            End If

            If Not IsColumnNull("Anexos_MovFObra") Then
                objMovFuncObraInfo.Anexos_MovFObra = Me.Anexos_MovFObra
            End If

        End If

        Return objMovFuncObraInfo

    End Function
#End Region

#End Region

	''' <summary>
	''' Source of the ADO parameter for each column. Every getter calls CriaADODBAParameter on each
	''' read rather than keeping an instance, and each name is @ plus the column name, which is what
	''' GetInsertCommand strips to form its column list.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class Parameters
		Public Shared ReadOnly Property Empresa_MovFObra() As UAUADODB.Parameter
			Get
				' Fixed-width types pass size 0; among the SqlDbType parameters only the VarChar
				' ones pass a nonzero size, 5 for Obra and 8 for UsrAlt.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_MovFObra", System.Data.SqlDbType.SmallInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Obra_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_MovFObra", System.Data.SqlDbType.VarChar, 5)
			End Get
		End Property

		Public Shared ReadOnly Property NumCapRH_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumCapRH_MovFObra", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property NumMovFunc_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumMovFunc_MovFObra", System.Data.SqlDbType.Int, 0)
			End Get
		End Property

		Public Shared ReadOnly Property SemanaMov_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SemanaMov_MovFObra", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property TipoMov_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoMov_MovFObra", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Qtde_MovFObra() As UAUADODB.Parameter
			Get
				' Qtde and Valor use the overload that takes an ADO DataTypeEnum and two numbers,
				' instead of a SqlDbType and one size.
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_MovFObra", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property Valor_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_MovFObra", UAUADODB.DataTypeEnum.adDouble, 18, 6)
			End Get
		End Property

		Public Shared ReadOnly Property UsrAlt_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@UsrAlt_MovFObra", System.Data.SqlDbType.VarChar, 8)
			End Get
		End Property

		Public Shared ReadOnly Property DataAlt_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataAlt_MovFObra", System.Data.SqlDbType.DateTime, 0)
			End Get
		End Property

		Public Shared ReadOnly Property Anexos_MovFObra() As UAUADODB.Parameter
			Get
				Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Anexos_MovFObra", System.Data.SqlDbType.TinyInt, 0)
			End Get
		End Property

	End Class

#Region "MovFuncObraColumnNames - Nomes das Colunas"
	''' <summary>
	''' COM-visible twin of ColumnNames, with instance properties returning the same strings and
	''' reached through ColumnNamesCOM; a renamed column must be changed in both classes.
	''' </summary>
	<Microsoft.VisualBasic.ComClass()> _
    Public Class MovFuncObraColumnNames

		Public ReadOnly Property Empresa_MovFObra() As String
			Get
				Return "Empresa_MovFObra"
			End Get
		End Property

		Public ReadOnly Property Obra_MovFObra() As String
			Get
				Return "Obra_MovFObra"
			End Get
		End Property

		Public ReadOnly Property NumCapRH_MovFObra() As String
			Get
				Return "NumCapRH_MovFObra"
			End Get
		End Property

		Public ReadOnly Property NumMovFunc_MovFObra() As String
			Get
				Return "NumMovFunc_MovFObra"
			End Get
		End Property

		Public ReadOnly Property SemanaMov_MovFObra() As String
			Get
				Return "SemanaMov_MovFObra"
			End Get
		End Property

		Public ReadOnly Property TipoMov_MovFObra() As String
			Get
				Return "TipoMov_MovFObra"
			End Get
		End Property

		Public ReadOnly Property Qtde_MovFObra() As String
			Get
				Return "Qtde_MovFObra"
			End Get
		End Property

		Public ReadOnly Property Valor_MovFObra() As String
			Get
				Return "Valor_MovFObra"
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MovFObra() As String
			Get
				Return "UsrAlt_MovFObra"
			End Get
		End Property

		Public ReadOnly Property DataAlt_MovFObra() As String
			Get
				Return "DataAlt_MovFObra"
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFObra() As String
			Get
				Return "Anexos_MovFObra"
			End Get
		End Property

	End Class

	''' <summary>
	''' Compile-time constants used by the typed and string properties, the tear-offs and
	''' GetPrimaryKeyFields; this class is hidden from COM.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class ColumnNames
		''' <summary>
		''' The values equal the parameter names without @. GetInsertCommand derives its columns
		''' from the parameter names, not from these constants, so the two must stay in step.
		''' </summary>
		Public Const Empresa_MovFObra As String = "Empresa_MovFObra"
		Public Const Obra_MovFObra As String = "Obra_MovFObra"
		Public Const NumCapRH_MovFObra As String = "NumCapRH_MovFObra"
		Public Const NumMovFunc_MovFObra As String = "NumMovFunc_MovFObra"
		Public Const SemanaMov_MovFObra As String = "SemanaMov_MovFObra"
		Public Const TipoMov_MovFObra As String = "TipoMov_MovFObra"
		Public Const Qtde_MovFObra As String = "Qtde_MovFObra"
		Public Const Valor_MovFObra As String = "Valor_MovFObra"
		Public Const UsrAlt_MovFObra As String = "UsrAlt_MovFObra"
		Public Const DataAlt_MovFObra As String = "DataAlt_MovFObra"
		Public Const Anexos_MovFObra As String = "Anexos_MovFObra"
	End Class
#End Region

#Region "Fields Collection"
	''' <summary>
	''' One Field slot per column, held privately so that only this entity's typed properties pass
	''' them to GetField.
	''' </summary>
	Private Class MyFields
		Public Property Empresa_MovFObra() As UAUADODB.Field
		Public Property Obra_MovFObra() As UAUADODB.Field
		Public Property NumCapRH_MovFObra() As UAUADODB.Field
		Public Property NumMovFunc_MovFObra() As UAUADODB.Field
		Public Property SemanaMov_MovFObra() As UAUADODB.Field
		Public Property TipoMov_MovFObra() As UAUADODB.Field
		Public Property Qtde_MovFObra() As UAUADODB.Field
		Public Property Valor_MovFObra() As UAUADODB.Field
		Public Property UsrAlt_MovFObra() As UAUADODB.Field
		Public Property DataAlt_MovFObra() As UAUADODB.Field
		Public Property Anexos_MovFObra() As UAUADODB.Field
	End Class
#End Region

#Region "Where Clause"
	''' <summary>
	''' Where-condition builder bound to one entity. Each column property registers a WhereParameter
	''' with the entity's Query on first read and then caches it, while the TearOff properties
	''' register a new one on every read, so reading a tear-off twice adds two parameters for that
	''' column.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub

		Public ReadOnly Property TearOff As TearOffWhereParameter
			Get
				If _tearOff Is Nothing Then
					_tearOff = New TearOffWhereParameter(Me)
				End If

				Return _tearOff
			End Get
		End Property

#Region "TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffWhereParameter

			Public Sub New(ByVal clause As WhereClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					' Each read builds a WhereParameter from the column name and the parameter
					' obtained from Parameters, and adds it to the Query under the entity's
					' QuerySource before returning it.
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_MovFObra, Parameters.Empresa_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_MovFObra, Parameters.Obra_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumCapRH_MovFObra, Parameters.NumCapRH_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMovFunc_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumMovFunc_MovFObra, Parameters.NumMovFunc_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SemanaMov_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.SemanaMov_MovFObra, Parameters.SemanaMov_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMov_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.TipoMov_MovFObra, Parameters.TipoMov_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Qtde_MovFObra, Parameters.Qtde_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_MovFObra, Parameters.Valor_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.UsrAlt_MovFObra, Parameters.UsrAlt_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.DataAlt_MovFObra, Parameters.DataAlt_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_MovFObra() As Talledex.UAU.DAL.WhereParameter
				Get
					Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Anexos_MovFObra, Parameters.Anexos_MovFObra)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property


			''' <summary>
			''' Set once in the constructor, and the only path by which these properties reach the
			''' entity's Query and QuerySource.
			''' </summary>
			Private _clause As WhereClause
		End Class
#End Region

		Public ReadOnly Property Empresa_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				' The cached field makes repeated reads of Where.Empresa_MovFObra return the one
				' WhereParameter registered on the first read, instead of adding another.
				If _Empresa_MovFObra_W Is Nothing Then
					_Empresa_MovFObra_W = TearOff.Empresa_MovFObra
				End If
				Return _Empresa_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property Obra_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Obra_MovFObra_W Is Nothing Then
					_Obra_MovFObra_W = TearOff.Obra_MovFObra
				End If
				Return _Obra_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumCapRH_MovFObra_W Is Nothing Then
					_NumCapRH_MovFObra_W = TearOff.NumCapRH_MovFObra
				End If
				Return _NumCapRH_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property NumMovFunc_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _NumMovFunc_MovFObra_W Is Nothing Then
					_NumMovFunc_MovFObra_W = TearOff.NumMovFunc_MovFObra
				End If
				Return _NumMovFunc_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property SemanaMov_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _SemanaMov_MovFObra_W Is Nothing Then
					_SemanaMov_MovFObra_W = TearOff.SemanaMov_MovFObra
				End If
				Return _SemanaMov_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property TipoMov_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _TipoMov_MovFObra_W Is Nothing Then
					_TipoMov_MovFObra_W = TearOff.TipoMov_MovFObra
				End If
				Return _TipoMov_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property Qtde_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Qtde_MovFObra_W Is Nothing Then
					_Qtde_MovFObra_W = TearOff.Qtde_MovFObra
				End If
				Return _Qtde_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property Valor_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Valor_MovFObra_W Is Nothing Then
					_Valor_MovFObra_W = TearOff.Valor_MovFObra
				End If
				Return _Valor_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _UsrAlt_MovFObra_W Is Nothing Then
					_UsrAlt_MovFObra_W = TearOff.UsrAlt_MovFObra
				End If
				Return _UsrAlt_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _DataAlt_MovFObra_W Is Nothing Then
					_DataAlt_MovFObra_W = TearOff.DataAlt_MovFObra
				End If
				Return _DataAlt_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFObra() As Talledex.UAU.DAL.WhereParameter
			Get
				If _Anexos_MovFObra_W Is Nothing Then
					_Anexos_MovFObra_W = TearOff.Anexos_MovFObra
				End If
				Return _Anexos_MovFObra_W
			End Get
		End Property

		''' <summary>
		''' Caches for the column properties above; WhereClauseReset sets all of them back to
		''' Nothing.
		''' </summary>
		Private _Empresa_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Obra_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumCapRH_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _NumMovFunc_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _SemanaMov_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _TipoMov_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Qtde_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Valor_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _UsrAlt_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _DataAlt_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing
		Private _Anexos_MovFObra_W As Talledex.UAU.DAL.WhereParameter = Nothing


		''' <summary>
		''' Clears both the caches and the Query's where parameters. Clearing only one would leave a
		''' cached parameter that is no longer on the Query, or Query parameters that no column
		''' property can reach.
		''' </summary>
		Public Sub WhereClauseReset()

			_Empresa_MovFObra_W = Nothing
			_Obra_MovFObra_W = Nothing
			_NumCapRH_MovFObra_W = Nothing
			_NumMovFunc_MovFObra_W = Nothing
			_SemanaMov_MovFObra_W = Nothing
			_TipoMov_MovFObra_W = Nothing
			_Qtde_MovFObra_W = Nothing
			_Valor_MovFObra_W = Nothing
			_UsrAlt_MovFObra_W = Nothing
			_DataAlt_MovFObra_W = Nothing
			_Anexos_MovFObra_W = Nothing
			Me._entity.Query.FlushWhereParameters()

		End Sub

		''' <summary>
		''' Read by the nested tear-off class through its _clause reference, to reach the Query and
		''' the QuerySource.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffWhereParameter
    End Class

#End Region

#Region "Aggregate Clause"
	''' <summary>
	''' Same caching scheme as WhereClause, but for aggregate parameters, which are added to the
	''' Query without a QuerySource.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause

        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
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

#Region "AggregateParameter TearOff's"
		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffAggregateParameter

			Public Sub New(ByVal clause As AggregateClause)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_MovFObra, Parameters.Empresa_MovFObra)
					' AddAggregateParameter takes only the parameter, unlike the where
					' registration, which also passes the entity's QuerySource.
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_MovFObra, Parameters.Obra_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumCapRH_MovFObra, Parameters.NumCapRH_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property NumMovFunc_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumMovFunc_MovFObra, Parameters.NumMovFunc_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property SemanaMov_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.SemanaMov_MovFObra, Parameters.SemanaMov_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMov_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.TipoMov_MovFObra, Parameters.TipoMov_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Qtde_MovFObra, Parameters.Qtde_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_MovFObra, Parameters.Valor_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.UsrAlt_MovFObra, Parameters.UsrAlt_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.DataAlt_MovFObra, Parameters.DataAlt_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_MovFObra() As Talledex.UAU.DAL.AggregateParameter
				Get
					Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Anexos_MovFObra, Parameters.Anexos_MovFObra)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property


			Private _clause As AggregateClause
		End Class
#End Region

		Public ReadOnly Property Empresa_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				' Cached on first read like the where columns, so one AggregateParameter per
				' column stays registered until AggregateClauseReset.
				If _Empresa_MovFObra_W Is Nothing Then
					_Empresa_MovFObra_W = TearOff.Empresa_MovFObra
				End If
				Return _Empresa_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property Obra_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Obra_MovFObra_W Is Nothing Then
					_Obra_MovFObra_W = TearOff.Obra_MovFObra
				End If
				Return _Obra_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property NumCapRH_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumCapRH_MovFObra_W Is Nothing Then
					_NumCapRH_MovFObra_W = TearOff.NumCapRH_MovFObra
				End If
				Return _NumCapRH_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property NumMovFunc_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _NumMovFunc_MovFObra_W Is Nothing Then
					_NumMovFunc_MovFObra_W = TearOff.NumMovFunc_MovFObra
				End If
				Return _NumMovFunc_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property SemanaMov_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _SemanaMov_MovFObra_W Is Nothing Then
					_SemanaMov_MovFObra_W = TearOff.SemanaMov_MovFObra
				End If
				Return _SemanaMov_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property TipoMov_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _TipoMov_MovFObra_W Is Nothing Then
					_TipoMov_MovFObra_W = TearOff.TipoMov_MovFObra
				End If
				Return _TipoMov_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property Qtde_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Qtde_MovFObra_W Is Nothing Then
					_Qtde_MovFObra_W = TearOff.Qtde_MovFObra
				End If
				Return _Qtde_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property Valor_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Valor_MovFObra_W Is Nothing Then
					_Valor_MovFObra_W = TearOff.Valor_MovFObra
				End If
				Return _Valor_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _UsrAlt_MovFObra_W Is Nothing Then
					_UsrAlt_MovFObra_W = TearOff.UsrAlt_MovFObra
				End If
				Return _UsrAlt_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property DataAlt_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _DataAlt_MovFObra_W Is Nothing Then
					_DataAlt_MovFObra_W = TearOff.DataAlt_MovFObra
				End If
				Return _DataAlt_MovFObra_W
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFObra() As Talledex.UAU.DAL.AggregateParameter
			Get
				If _Anexos_MovFObra_W Is Nothing Then
					_Anexos_MovFObra_W = TearOff.Anexos_MovFObra
				End If
				Return _Anexos_MovFObra_W
			End Get
		End Property

		Private _Empresa_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Obra_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumCapRH_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _NumMovFunc_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _SemanaMov_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _TipoMov_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Qtde_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Valor_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _UsrAlt_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _DataAlt_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing
		Private _Anexos_MovFObra_W As Talledex.UAU.DAL.AggregateParameter = Nothing


		''' <summary>
		''' Clears all eleven caches and calls FlushAggregateParameters on the Query, mirroring
		''' WhereClauseReset.
		''' </summary>
		Public Sub AggregateClauseReset()

			_Empresa_MovFObra_W = Nothing
			_Obra_MovFObra_W = Nothing
			_NumCapRH_MovFObra_W = Nothing
			_NumMovFunc_MovFObra_W = Nothing
			_SemanaMov_MovFObra_W = Nothing
			_TipoMov_MovFObra_W = Nothing
			_Qtde_MovFObra_W = Nothing
			_Valor_MovFObra_W = Nothing
			_UsrAlt_MovFObra_W = Nothing
			_DataAlt_MovFObra_W = Nothing
			_Anexos_MovFObra_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

		End Sub

		''' <summary>
		''' The entity whose Query receives every aggregate parameter built through this clause.
		''' </summary>
		Private _entity As Talledex.UAU.DAL.BusinessEntity
		Private _tearOff As TearOffAggregateParameter
    End Class

#End Region

#Region "JoinClause"
	''' <summary>
	''' Wraps one JoinParameter taken from JoinsProxy and builds join conditions on it. Conditions
	''' live in that JoinParameter's JoinConditions dictionary, keyed by left-column text, so a
	''' lookup by key finds a condition whichever JoinClause wrapper added it.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            _joinparameter = JParameter
        End Sub

		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				' Created on first read, around the same JoinParameter this clause wraps.
				If _tearOff Is Nothing Then
					_tearOff = New TearOffJoinParameter(_joinparameter)
				End If

				Return _tearOff
			End Get
		End Property

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter

			Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
				Me._clause = clause
			End Sub

			Public ReadOnly Property Empresa_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					' The key is the bare column name, so a condition added earlier, here or
					' through AddJoinCondition with no FromJoinClause, is returned instead of a
					' second one being made.
					If Me._clause.JoinConditions.ContainsKey("Empresa_MovFObra") Then
						where = Me._clause.JoinConditions.Item("Empresa_MovFObra")
					Else
						' New conditions are built with the Equal operand, the column's ADO
						' parameter and the table name MovFuncObra, and are stored in the
						' dictionary before being returned.
						where = New Talledex.UAU.DAL.JoinCondition("Empresa_MovFObra", _MovFuncObra.Parameters.Empresa_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Obra_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Obra_MovFObra") Then
						where = Me._clause.JoinConditions.Item("Obra_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Obra_MovFObra", _MovFuncObra.Parameters.Obra_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumCapRH_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("NumCapRH_MovFObra") Then
						where = Me._clause.JoinConditions.Item("NumCapRH_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumCapRH_MovFObra", _MovFuncObra.Parameters.NumCapRH_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property NumMovFunc_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("NumMovFunc_MovFObra") Then
						where = Me._clause.JoinConditions.Item("NumMovFunc_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("NumMovFunc_MovFObra", _MovFuncObra.Parameters.NumMovFunc_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property SemanaMov_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("SemanaMov_MovFObra") Then
						where = Me._clause.JoinConditions.Item("SemanaMov_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("SemanaMov_MovFObra", _MovFuncObra.Parameters.SemanaMov_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property TipoMov_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("TipoMov_MovFObra") Then
						where = Me._clause.JoinConditions.Item("TipoMov_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("TipoMov_MovFObra", _MovFuncObra.Parameters.TipoMov_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Qtde_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Qtde_MovFObra") Then
						where = Me._clause.JoinConditions.Item("Qtde_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Qtde_MovFObra", _MovFuncObra.Parameters.Qtde_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Valor_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Valor_MovFObra") Then
						where = Me._clause.JoinConditions.Item("Valor_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Valor_MovFObra", _MovFuncObra.Parameters.Valor_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property UsrAlt_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("UsrAlt_MovFObra") Then
						where = Me._clause.JoinConditions.Item("UsrAlt_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("UsrAlt_MovFObra", _MovFuncObra.Parameters.UsrAlt_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property DataAlt_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("DataAlt_MovFObra") Then
						where = Me._clause.JoinConditions.Item("DataAlt_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("DataAlt_MovFObra", _MovFuncObra.Parameters.DataAlt_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			Public ReadOnly Property Anexos_MovFObra() As Talledex.UAU.DAL.JoinCondition
				Get
					Dim where As Talledex.UAU.DAL.JoinCondition

					If Me._clause.JoinConditions.ContainsKey("Anexos_MovFObra") Then
						where = Me._clause.JoinConditions.Item("Anexos_MovFObra")
					Else
						where = New Talledex.UAU.DAL.JoinCondition("Anexos_MovFObra", _MovFuncObra.Parameters.Anexos_MovFObra, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "MovFuncObra")
						Me._clause.AddJoinCondition(where)
					End If

					Return where
				End Get
			End Property

			''' <summary>
			''' The wrapped JoinParameter; its JoinConditions dictionary is checked before any new
			''' condition is added.
			''' </summary>
			Private _clause As Talledex.UAU.DAL.JoinParameter
		End Class

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Forwards to the wrapped JoinParameter, which JoinsProxy still holds, so the column
            ' stays recorded after this wrapper is dropped.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the dictionary and this wrapper's caches together, so a later column read
        ''' rebuilds its condition rather than returning one no longer in the dictionary. Other
        ''' JoinClause wrappers of the same JoinParameter keep their own caches.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_MovFObra_J = Nothing
            _Obra_MovFObra_J = Nothing
            _NumCapRH_MovFObra_J = Nothing
            _NumMovFunc_MovFObra_J = Nothing
            _SemanaMov_MovFObra_J = Nothing
            _TipoMov_MovFObra_J = Nothing
            _Qtde_MovFObra_J = Nothing
            _Valor_MovFObra_J = Nothing
            _UsrAlt_MovFObra_J = Nothing
            _DataAlt_MovFObra_J = Nothing
            _Anexos_MovFObra_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

            Dim retVal As Talledex.UAU.DAL.JoinCondition
            Dim LeftColumn As String

            If FromJoinClause Is Nothing Then
                LeftColumn = ColumnParameter.Name.Replace("@", "")
            Else
                LeftColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' When a condition already exists under that key it is returned as it is, and the
            ' Operand argument is not applied to it.
            If _joinparameter.JoinConditions.ContainsKey(LeftColumn) Then
                retVal = _joinparameter.JoinConditions.Item(LeftColumn)
            Else
                ' The condition takes the given operand; no table name is passed here, unlike the
                ' tear-off properties.
                retVal = New Talledex.UAU.DAL.JoinCondition(LeftColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                ' Stored under LeftColumn, so the next call with the same column and alias finds
                ' this condition instead of adding another.
                _joinparameter.AddJoinCondition(retVal)
            End If

            Return retVal

        End Function

		Public ReadOnly Property Empresa_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				' Cached per wrapper. JoinsProxy.Item returns a new JoinClause on each call, so
				' this cache only helps repeated reads on one wrapper; the dictionary lookup in
				' the tear-off still returns the stored condition across wrappers.
				If Me._Empresa_MovFObra_J Is Nothing Then
					Me._Empresa_MovFObra_J = TearOff.Empresa_MovFObra
				End If
				Return Me._Empresa_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property Obra_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Obra_MovFObra_J Is Nothing Then
					Me._Obra_MovFObra_J = TearOff.Obra_MovFObra
				End If
				Return Me._Obra_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property NumCapRH_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumCapRH_MovFObra_J Is Nothing Then
					Me._NumCapRH_MovFObra_J = TearOff.NumCapRH_MovFObra
				End If
				Return Me._NumCapRH_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property NumMovFunc_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._NumMovFunc_MovFObra_J Is Nothing Then
					Me._NumMovFunc_MovFObra_J = TearOff.NumMovFunc_MovFObra
				End If
				Return Me._NumMovFunc_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property SemanaMov_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._SemanaMov_MovFObra_J Is Nothing Then
					Me._SemanaMov_MovFObra_J = TearOff.SemanaMov_MovFObra
				End If
				Return Me._SemanaMov_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property TipoMov_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._TipoMov_MovFObra_J Is Nothing Then
					Me._TipoMov_MovFObra_J = TearOff.TipoMov_MovFObra
				End If
				Return Me._TipoMov_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property Qtde_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Qtde_MovFObra_J Is Nothing Then
					Me._Qtde_MovFObra_J = TearOff.Qtde_MovFObra
				End If
				Return Me._Qtde_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property Valor_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Valor_MovFObra_J Is Nothing Then
					Me._Valor_MovFObra_J = TearOff.Valor_MovFObra
				End If
				Return Me._Valor_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property UsrAlt_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._UsrAlt_MovFObra_J Is Nothing Then
					Me._UsrAlt_MovFObra_J = TearOff.UsrAlt_MovFObra
				End If
				Return Me._UsrAlt_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property DataAlt_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._DataAlt_MovFObra_J Is Nothing Then
					Me._DataAlt_MovFObra_J = TearOff.DataAlt_MovFObra
				End If
				Return Me._DataAlt_MovFObra_J
			End Get
		End Property

		Public ReadOnly Property Anexos_MovFObra() As Talledex.UAU.DAL.JoinCondition
			Get
				If Me._Anexos_MovFObra_J Is Nothing Then
					Me._Anexos_MovFObra_J = TearOff.Anexos_MovFObra
				End If
				Return Me._Anexos_MovFObra_J
			End Get
		End Property

		''' <summary>
		''' Caches for the column properties above; ClearJoinConditions sets all of them back to
		''' Nothing.
		''' </summary>
		Private _Empresa_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Obra_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumCapRH_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _NumMovFunc_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _SemanaMov_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _TipoMov_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Qtde_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Valor_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _UsrAlt_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _DataAlt_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing
		Private _Anexos_MovFObra_J As Talledex.UAU.DAL.JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter this wrapper was built around; every condition and result column added
        ''' through this clause goes to it.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
		Private _tearOff As TearOffJoinParameter
    End Class

	''' <summary>
	''' Join list for this entity, registered on the Query by the Joins property; the default Item
	''' adds typed access by joined alias.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Default Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' Each read wraps the stored JoinParameter in a new JoinClause, so two reads with
                ' the same alias give different wrappers over the same conditions. An unknown
                ' alias returns Nothing rather than raising an error, so the result must be
                ' checked before use.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class
#End Region

End Class
