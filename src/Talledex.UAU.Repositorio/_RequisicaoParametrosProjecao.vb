' Maps the RequisicaoParametrosProjecao table onto a recordset-backed entity: nine typed
' properties read and write the current row, and their s_ string twins turn an empty string into a
' database null and back. LoadAll and LoadByPrimaryKey fill the recordset. The overridden
' Get*Command methods build the parameterised INSERT, UPDATE and DELETE commands that the base
' class asks for. AddNew, Insert, Alter and Delete take a RequisicaoParametrosProjecaoInfo and
' validate it before touching the row or handing it to the base class, while GetInfoData copies
' the current row back out. The nested Where, Aggregate and Joins helpers add conditions to the
' entity's shared Query object, and the Parameters and ColumnNames classes supply the parameter
' definitions and column-name strings the rest of the class builds on.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL

''' <summary>
''' MustInherit, so callers work through a derived class; Delete(Info) below creates one named
''' RequisicaoParametrosProjecao. All SQL and every where or aggregate parameter uses the
''' QuerySource set in the constructor.
''' </summary>
Public MustInherit Class _RequisicaoParametrosProjecao
    Inherits SqlClientEntity
		
	''' <summary>
	''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot and the column
	''' name to GetField rather than reading the recordset directly.
	''' </summary>
	Private fields As New MyFields()
    ''' <summary>
    ''' Created on the first read of Where and kept for the life of the entity, so conditions cached
    ''' inside it survive between reads.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing	
    ''' <summary>
    ''' Same lazy pattern as _whereClause: created on the first read of Aggregate and reused
    ''' afterwards.
    ''' </summary>
    Private _aggregateClause As AggregateClause = Nothing	
    ''' <summary>
    ''' Backing field for ColumnNamesCOM; stays Nothing until that method is first called.
    ''' </summary>
    Private apt As RequisicaoParametrosProjecaoColumnNames

    Public Sub New() 
        ' Table name used by LoadAll, LoadByPrimaryKey, the insert and delete builders and every
        ' where parameter. A derived class that changes it redirects all of them.
        Me.QuerySource = "RequisicaoParametrosProjecao"
    End Sub

    '=================================================================
    '	Public Overrides Sub AddNew()
    '=================================================================
    Public Overrides Sub AddNew()
	    ' Adds an empty row through the base class. The overload that takes an Info object further
	    ' down calls this only when no row with the same key is already in the recordset.
	    MyBase.AddNew()		
    End Sub

    '=================================================================
    '	Public Function LoadAll() As Boolean
    '=================================================================
    '	Loads all of the records in the database, and sets the currentRow to the first row
    '=================================================================
    Public Function LoadAll() As Boolean
   
    	' LoadFromSql gets Nothing as its parameter list because the statement has no
    	' placeholders.
    	Dim parameters As ListDictionary = Nothing
    
    	' The table name goes in without brackets here, unlike the bracketed form used by the key
    	' lookup and the insert and delete builders.
    	Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)
	
    End Function

    '=================================================================
    '	Public Overridable Function LoadByPrimaryKey() As Boolean
    '=================================================================
    '	Loads a single row of via the primary key
    '=================================================================
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_rpp As Short, ByVal NumPedReq_rpp As Integer, ByVal Obra_rpp As String) As Boolean

		' The dictionary holds the three key values for this query only; it is not shared with any
		' command object.
		Dim parameters As ListDictionary = New ListDictionary
		Dim select_string As String = ""

		' The keys are added as Empresa, Obra, NumPedReq. GetDeleteCommand appends its parameters
		' in this same order, although GetPrimaryKeyFields lists them as Empresa, NumPedReq, Obra.
		parameters.Add(_RequisicaoParametrosProjecao.Parameters.Empresa_rpp, Empresa_rpp)
		parameters.Add(_RequisicaoParametrosProjecao.Parameters.Obra_rpp, Obra_rpp)
		parameters.Add(_RequisicaoParametrosProjecao.Parameters.NumPedReq_rpp, NumPedReq_rpp)

		' CriaDeclaracaoParametros produces text from the parameter list. That text comes first,
		' and the SELECT is appended after it, so both go to the server as one batch.
		select_string = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		' The WHERE keyword is written here, and the condition that follows comes entirely from
		' GetWherePrimaryKey in the base class.
		select_string &= "SELECT * FROM [" & Me.QuerySource & "] WHERE "

		Dim wher_clause As String = ""
     
		' Because the condition text comes from the base class, the key names it uses must match
		' the parameters added above for the lookup to bind.
		wher_clause = Me.GetWherePrimaryKey()
		select_string &= wher_clause

		' load the data
		Return MyBase.LoadFromSql(select_string, parameters, UAUADODB.CommandTypeEnum.adCmdText)

	End Function	

    ''' <summary>
    ''' Gives COM clients one reusable object exposing the column names. It is built on the first
    ''' call, and each later call returns the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As RequisicaoParametrosProjecaoColumnNames
		if apt is nothing then
			apt = new RequisicaoParametrosProjecaoColumnNames()
		end if	
		return apt		
	End Function


	''' <summary>
	''' Each typed getter and setter converts through the base helpers, such as GetShort and
	''' SetShort, on the field that GetField resolves for the current row. Reading on an empty
	''' recordset is left to those helpers.
	''' </summary>
	Public Overridable Property Empresa_rpp As Short
		Get
			Return Me.GetShort(MyBase.GetField(fields.Empresa_rpp, "Empresa_rpp"))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(MyBase.GetField(fields.Empresa_rpp, "Empresa_rpp"), Value)
		End Set
	End Property

	''' <summary>
	''' Obra_rpp is one of the three key columns. Its parameter is a VarChar of size 5.
	''' </summary>
	Public Overridable Property Obra_rpp As String
		Get
			Return Me.GetString(MyBase.GetField(fields.Obra_rpp, "Obra_rpp"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.Obra_rpp, "Obra_rpp"), Value)
		End Set
	End Property

	''' <summary>
	''' NumPedReq_rpp is the third key column. It is an Int parameter, and the s_ twin uses the
	''' integer string helpers.
	''' </summary>
	Public Overridable Property NumPedReq_rpp As Integer
		Get
			Return Me.GetInteger(MyBase.GetField(fields.NumPedReq_rpp, "NumPedReq_rpp"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(MyBase.GetField(fields.NumPedReq_rpp, "NumPedReq_rpp"), Value)
		End Set
	End Property

	''' <summary>
	''' CategMovFin_rpp is a non-key string column. ValidaDadosNotNull rejects an Info object whose
	''' value for it is Nothing.
	''' </summary>
	Public Overridable Property CategMovFin_rpp As String
		Get
			Return Me.GetString(MyBase.GetField(fields.CategMovFin_rpp, "CategMovFin_rpp"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.CategMovFin_rpp, "CategMovFin_rpp"), Value)
		End Set
	End Property

	''' <summary>
	''' Banco_rpp is stored as a SmallInt. Being a value type, it cannot be Nothing on the Info
	''' object, so validation does not check it.
	''' </summary>
	Public Overridable Property Banco_rpp As Short
		Get
			Return Me.GetShort(MyBase.GetField(fields.Banco_rpp, "Banco_rpp"))
		End Get
		Set(ByVal Value As Short)
			Me.SetShort(MyBase.GetField(fields.Banco_rpp, "Banco_rpp"), Value)
		End Set
	End Property

	''' <summary>
	''' Conta_rpp is the widest string parameter, with size 20; the other VarChar parameters use
	''' size 5.
	''' </summary>
	Public Overridable Property Conta_rpp As String
		Get
			Return Me.GetString(MyBase.GetField(fields.Conta_rpp, "Conta_rpp"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.Conta_rpp, "Conta_rpp"), Value)
		End Set
	End Property

	''' <summary>
	''' QtdeParc_rpp is an Int. Like Banco_rpp, it has no not-null check in ValidaDadosNotNull.
	''' </summary>
	Public Overridable Property QtdeParc_rpp As Integer
		Get
			Return Me.GetInteger(MyBase.GetField(fields.QtdeParc_rpp, "QtdeParc_rpp"))
		End Get
		Set(ByVal Value As Integer)
			Me.SetInteger(MyBase.GetField(fields.QtdeParc_rpp, "QtdeParc_rpp"), Value)
		End Set
	End Property

	''' <summary>
	''' DataInicParc_rpp is the only date column. Its parameter is SqlDbType.DateTime, and its s_
	''' twin converts through GetDateTimeAsString and SetDateTimeAsString.
	''' </summary>
	Public Overridable Property DataInicParc_rpp As DateTime
		Get
			Return Me.GetDateTime(MyBase.GetField(fields.DataInicParc_rpp, "DataInicParc_rpp"))
		End Get
		Set(ByVal Value As DateTime)
			Me.SetDateTime(MyBase.GetField(fields.DataInicParc_rpp, "DataInicParc_rpp"), Value)
		End Set
	End Property

	''' <summary>
	''' TipoVencParc_rpp is a VarChar(5) column that validation requires to be non-Nothing on
	''' insert, alter and AddNew.
	''' </summary>
	Public Overridable Property TipoVencParc_rpp As String
		Get
			Return Me.GetString(MyBase.GetField(fields.TipoVencParc_rpp, "TipoVencParc_rpp"))
		End Get
		Set(ByVal Value As String)
			Me.SetString(MyBase.GetField(fields.TipoVencParc_rpp, "TipoVencParc_rpp"), Value)
		End Set
	End Property


	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_Empresa_rpp As String
		Get
			' A null column reads as String.Empty instead of going through the short conversion,
			' so a caller cannot tell a null from a value by looking for an exception.
			If Me.IsColumnNull(ColumnNames.Empresa_rpp) Then
				Return String.Empty
			Else
				' For a non-null value, the text comes from GetShortAsString, so its format is
				' whatever that base helper produces.
				Return Me.GetShortAsString(MyBase.GetField(fields.Empresa_rpp, "Empresa_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			' Only an exact empty string clears the column. Whitespace or other text goes to the
			' parse branch below.
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Empresa_rpp)
			Else
				' The text is parsed by SetShortAsString and then stored through the typed
				' Empresa_rpp setter. Input that cannot be parsed is handled by that helper, not
				' by this property.
				Me.Empresa_rpp = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_Obra_rpp As String
		Get
			' For string columns as well, a null column and an empty string are the same thing
			' through the s_ property. Writing "" sets null, and reading null returns "".
			If Me.IsColumnNull(ColumnNames.Obra_rpp) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.Obra_rpp, "Obra_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Obra_rpp)
			Else
				Me.Obra_rpp = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_NumPedReq_rpp As String
		Get
			' Same null mapping for the integer key column. With s_NumPedReq_rpp = "", the key
			' becomes a database null rather than 0.
			If Me.IsColumnNull(ColumnNames.NumPedReq_rpp) Then
				Return String.Empty
			Else
				Return Me.GetIntegerAsString(MyBase.GetField(fields.NumPedReq_rpp, "NumPedReq_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.NumPedReq_rpp)
			Else
				Me.NumPedReq_rpp = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_CategMovFin_rpp As String
		Get
			If Me.IsColumnNull(ColumnNames.CategMovFin_rpp) Then
				Return String.Empty
			Else
				' Reading goes through GetStringAsString, which keeps the round trip symmetric
				' with SetStringAsString in the setter.
				Return Me.GetStringAsString(MyBase.GetField(fields.CategMovFin_rpp, "CategMovFin_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.CategMovFin_rpp)
			Else
				Me.CategMovFin_rpp = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_Banco_rpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Banco_rpp) Then
				Return String.Empty
			Else
				' Banco_rpp is a SmallInt, so any value the setter below stores has to fit the
				' Short range accepted by SetShortAsString.
				Return Me.GetShortAsString(MyBase.GetField(fields.Banco_rpp, "Banco_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Banco_rpp)
			Else
				Me.Banco_rpp = Me.SetShortAsString(Value)
			End If
		End Set
	End Property

	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_Conta_rpp As String
		Get
			If Me.IsColumnNull(ColumnNames.Conta_rpp) Then
				Return String.Empty
			Else
				Return Me.GetStringAsString(MyBase.GetField(fields.Conta_rpp, "Conta_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.Conta_rpp)
			Else
				Me.Conta_rpp = Me.SetStringAsString(Value)
			End If
		End Set
	End Property

	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_QtdeParc_rpp As String
		Get
			If Me.IsColumnNull(ColumnNames.QtdeParc_rpp) Then
				Return String.Empty
			Else
				' A non-null integer column is turned into text by GetIntegerAsString. Assigning
				' that text back through the setter parses it again with SetIntegerAsString.
				Return Me.GetIntegerAsString(MyBase.GetField(fields.QtdeParc_rpp, "QtdeParc_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.QtdeParc_rpp)
			Else
				Me.QtdeParc_rpp = Me.SetIntegerAsString(Value)
			End If
		End Set
	End Property

	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_DataInicParc_rpp As String
		Get
			If Me.IsColumnNull(ColumnNames.DataInicParc_rpp) Then
				Return String.Empty
			Else
				' The date text comes from GetDateTimeAsString. The same formatting needs to be
				' accepted by SetDateTimeAsString below, or a read-then-write round trip will not
				' reproduce the value.
				Return Me.GetDateTimeAsString(MyBase.GetField(fields.DataInicParc_rpp, "DataInicParc_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.DataInicParc_rpp)
			Else
				' Parsed date text is stored through the typed DataInicParc_rpp setter, so it goes
				' through SetDateTime as well.
				Me.DataInicParc_rpp = Me.SetDateTimeAsString(Value)
			End If
		End Set
	End Property

	'===================================================
	'/// <summary>
	'///  Set the value of the underlying database colulmn.
	'/// </summary>
	Public Overridable Property s_TipoVencParc_rpp As String
		Get
			If Me.IsColumnNull(ColumnNames.TipoVencParc_rpp) Then
				Return String.Empty
			Else
				' This is the last s_ property. All nine follow the same pattern: test
				' IsColumnNull using the ColumnNames constant, then convert through the matching
				' AsString helper.
				Return Me.GetStringAsString(MyBase.GetField(fields.TipoVencParc_rpp, "TipoVencParc_rpp"))
            End If
		End Get
		Set(ByVal Value As String)
			If String.Empty = Value Then
				Me.SetColumnNull(ColumnNames.TipoVencParc_rpp)
			Else
				Me.TipoVencParc_rpp = Me.SetStringAsString(Value)
			End If
		End Set
	End Property


	''' <summary>
	''' Lazily builds one WhereClause bound to this entity. Every condition it creates is registered
	''' on Me.Query, so conditions build up until WhereClauseReset is called.
	''' </summary>
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				_whereClause = New WhereClause(Me)
			End If
	
			Return _whereClause
		End Get
	End property

	''' <summary>
	''' Lazily builds one AggregateClause bound to this entity. Its parameters build up on Me.Query
	''' until AggregateClauseReset flushes them.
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
    ''' The INSERT lists every parameter that CreateParameters appends, so the column list and the
    ''' placeholder list are built from one source and stay the same length.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim sqlcmd_insert As New Text.StringBuilder
        Dim sqlparam_insert As New Text.StringBuilder

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' CreateParameters appends nine parameters, so both builders below end up with a trailing
        ' comma that is cut off when the text is formatted.
        CreateParameters(cmd)

        For Each MyParameter As UAUADODB.Parameter In cmd.Parameters
            sqlcmd_insert.Append("[")
            ' The column name is taken from the parameter name with every "@" removed. Example:
            ' @Empresa_rpp becomes [Empresa_rpp],.
            sqlcmd_insert.Append(MyParameter.Name.Replace("@", ""))
            sqlcmd_insert.Append("],")
            ' Positional ? placeholders bind by order, so the parameters have to stay in the same
            ' order as the column list built above.
            sqlparam_insert.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the trailing comma. With nine parameters the result is
        ' INSERT INTO [RequisicaoParametrosProjecao] ([Empresa_rpp],...,[TipoVencParc_rpp]) VALUES
        ' (?,?,?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlcmd_insert.ToString(0, sqlcmd_insert.Length - 1) _
        , sqlparam_insert.ToString(0, sqlparam_insert.Length - 1))

		Return cmd

    End Function
    ''' <summary>
    ''' Uses the same nine parameters as the insert, but the statement text comes from GetSQLUpdate
    ''' in the base class, which receives the parameter collection to work from.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        ' CreateParameters must run before this line, because GetSQLUpdate builds its text from
        ' cmd.Parameters. An empty collection would give it nothing to work from.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

    End Function
    ''' <summary>
    ''' Only the three key parameters are appended, so the delete command binds Empresa, Obra and
    ''' NumPedReq and nothing else.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

		Dim wher_clause As String
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' The order here matches LoadByPrimaryKey, so the declaration text and the base-class key
        ' condition use the same parameter set in both places.
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.Empresa_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.Obra_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.NumPedReq_rpp)

        ' The command text starts with the declaration block built from the command's parameters;
        ' the DELETE is appended after it.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The DELETE text is appended after the declarations so that both are sent as one command.
		cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE "

		wher_clause = Me.GetWherePrimaryKey()
		cmd.CommandText &= wher_clause
	
		Return cmd

    End Function

    ''' <summary>
    ''' Single source for the insert and update parameter lists. Adding a column means appending its
    ''' parameter here as well as in Parameters, ColumnNames and MyFields.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)

        ' The key columns come first, then the six data columns. The insert's column list follows
        ' this order exactly.
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.Empresa_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.Obra_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.NumPedReq_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.CategMovFin_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.Banco_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.Conta_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.QtdeParc_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.DataInicParc_rpp)
        cmd.Parameters.Append(_RequisicaoParametrosProjecao.Parameters.TipoVencParc_rpp)

    End Sub

    ''' <summary>
    ''' These names are handed to the base class, which uses them to locate a row by key, for
    ''' example in FindByPrimaryKey and GetWherePrimaryKey. The order here is Empresa, NumPedReq,
    ''' Obra.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_rpp", "NumPedReq_rpp", "Obra_rpp"}
    End Function


    ''' <summary>
    ''' Positions the cursor by stepping from the first row, so the cost grows with Index. Any Index
    ''' of RowCount or more moves RowCount - 1 times and leaves the cursor on the last row. Zero or
    ''' a negative Index stays on the first row. Example: with RowCount = 3, Index 2 rewinds and
    ''' moves twice, landing on the third row; Index 5 moves twice and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' Only the loop counter is needed; every branch starts with Rewind, so the previous cursor
        ' position never affects the result.
        Dim j As Integer
        If (Index >= MyBase.RowCount) Then
            MyBase.Rewind()
            For j = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf (Index <= 0) Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()
            For j = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Stays Nothing until Joins is first read. From then on, the same proxy is the one registered
    ''' with the query.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' On the first read, a new JoinsProxy is created and passed to Query.SetJoins. Later reads
    ''' return it without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single entry point for validation used by AddNew, Insert and Alter. It currently runs only
    ''' the not-null checks.
    ''' </summary>
    Private Sub ValidaDados(ByVal objRequisicaoParametrosProjecaoInfo As RequisicaoParametrosProjecaoInfo)

        'Tratamento de erros
        Try

            ValidaDadosNotNull(objRequisicaoParametrosProjecaoInfo)

        Catch ex As Exception

            ' Throw with no argument rethrows the same exception with its stack trace intact; the
            ' handlers in the methods below behave the same way.
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_rpp As Short, ByVal NumPedReq_rpp As Integer, ByVal Obra_rpp As String)

        'Tratamento de erros
        Try

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Collects the name of every failing field and then throws once, so a caller sees all invalid
    ''' fields together rather than only the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRequisicaoParametrosProjecaoInfo As RequisicaoParametrosProjecaoInfo)
        'Declaração de Variaveis
        Dim StrCamposInvalidos As String

        'Inicializar variaveis
        StrCamposInvalidos = ""

        'Tratamento de erros
        Try
            ' Only the reference-typed string fields can be Nothing. The Short and Integer fields
            ' (Empresa, NumPedReq, Banco, QtdeParc) are not checked.
            If objRequisicaoParametrosProjecaoInfo.Obra_rpp Is Nothing Then
                StrCamposInvalidos = StrCamposInvalidos & "Obra_rpp,"
            End If

            If objRequisicaoParametrosProjecaoInfo.CategMovFin_rpp Is Nothing Then
                StrCamposInvalidos = StrCamposInvalidos & "CategMovFin_rpp,"
            End If

            If objRequisicaoParametrosProjecaoInfo.Conta_rpp Is Nothing Then
                StrCamposInvalidos = StrCamposInvalidos & "Conta_rpp,"
            End If

            If objRequisicaoParametrosProjecaoInfo.DataInicParc_rpp = "#12:00:00 AM#" Then
                StrCamposInvalidos = StrCamposInvalidos & "DataInicParc_rpp,"
            End If

            If objRequisicaoParametrosProjecaoInfo.TipoVencParc_rpp Is Nothing Then
                StrCamposInvalidos = StrCamposInvalidos & "TipoVencParc_rpp,"
            End If

            ' The list keeps its trailing comma. Example: with Obra_rpp and Conta_rpp both
            ' Nothing, the text is "Obra_rpp,Conta_rpp,".
            If StrCamposInvalidos <> "" Then
                ' The exception gets an empty first argument and the comma-separated field list as
                ' its second.
                Throw New ExceptionValoresInvalidos("", StrCamposInvalidos)
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Works as an upsert on the in-memory recordset: it validates first, then reuses the row whose
    ''' key matches or adds one, and then copies all nine fields into that row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objRequisicaoParametrosProjecaoInfo As RequisicaoParametrosProjecaoInfo)

        'Tratamento de erros
        Try

            ' Validation runs before any row is added, so invalid input throws and leaves the
            ' recordset as it was.
            ValidaDados(objRequisicaoParametrosProjecaoInfo)

            'Verifica se o recordset não está vazio
            If MyBase.RowCount <> 0 Then
                'Busca pela chave primaria
                MyBase.FindByPrimaryKey(objRequisicaoParametrosProjecaoInfo)

                'Verifica se o recordset está vazio, caso esteja é adicionado um novo registro e os dados são populados
                If Me.DefaultView.EOF Then
                    ' When the key lookup finds nothing, the view is left at EOF and a fresh row
                    ' is added. When it finds a row, the assignments below overwrite that row.
                    MyBase.AddNew()
                End If
            Else 'Se o recordset não possuir registro é adicionado um novo registro com os dados
                ' With an empty recordset, no lookup is done and a new row is added directly.
                MyBase.AddNew()
            End If

            'Populando dados
            Me.Empresa_rpp = objRequisicaoParametrosProjecaoInfo.Empresa_rpp

            Me.Obra_rpp = objRequisicaoParametrosProjecaoInfo.Obra_rpp

            Me.NumPedReq_rpp = objRequisicaoParametrosProjecaoInfo.NumPedReq_rpp

            Me.CategMovFin_rpp = objRequisicaoParametrosProjecaoInfo.CategMovFin_rpp

            Me.Banco_rpp = objRequisicaoParametrosProjecaoInfo.Banco_rpp

            Me.Conta_rpp = objRequisicaoParametrosProjecaoInfo.Conta_rpp

            Me.QtdeParc_rpp = objRequisicaoParametrosProjecaoInfo.QtdeParc_rpp

            Me.DataInicParc_rpp = objRequisicaoParametrosProjecaoInfo.DataInicParc_rpp

            Me.TipoVencParc_rpp = objRequisicaoParametrosProjecaoInfo.TipoVencParc_rpp

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Validates and then passes the Info object to the base Insert, which does the actual write.
    ''' </summary>
    Public Sub Insert(ByVal objRequisicaoParametrosProjecaoInfo As RequisicaoParametrosProjecaoInfo)

        'Tratamento de erros
        Try

            ValidaDados(objRequisicaoParametrosProjecaoInfo)
            MyBase.Insert(objRequisicaoParametrosProjecaoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Same pattern as Insert: the not-null checks run first, then the base Alter gets the
    ''' unchanged Info object.
    ''' </summary>
    Public Sub Alter(ByVal objRequisicaoParametrosProjecaoInfo As RequisicaoParametrosProjecaoInfo)

        'Tratamento de erros
        Try

            ValidaDados(objRequisicaoParametrosProjecaoInfo)
            MyBase.Alter(objRequisicaoParametrosProjecaoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Convenience overload for callers that only have the key values.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_rpp As Short, ByVal NumPedReq_rpp As Integer, ByVal Obra_rpp As String)

        'Tratamento de erros
        Try

            ValidaDELETE(Empresa_rpp, NumPedReq_rpp, Obra_rpp)

            ' Only the three key fields are set; the other fields keep their default values, and
            ' the Info-based Delete below reads only the keys.
            Dim objRequisicaoParametrosProjecaoInfo As New RequisicaoParametrosProjecaoInfo

            objRequisicaoParametrosProjecaoInfo.Empresa_rpp = Empresa_rpp
            objRequisicaoParametrosProjecaoInfo.Obra_rpp = Obra_rpp
            objRequisicaoParametrosProjecaoInfo.NumPedReq_rpp = NumPedReq_rpp

            ' This resolves to the Delete(Info) overload, so the delete path runs the same way for
            ' both entry points.
            Delete(objRequisicaoParametrosProjecaoInfo)

        Catch ex As Exception

            Throw

        End Try

    End Sub

    Public Sub Delete(ByVal objRequisicaoParametrosProjecaoInfo As RequisicaoParametrosProjecaoInfo)

        'Declaração de Variaveis
        Dim objRequisicaoParametrosProjecao As New RequisicaoParametrosProjecao

        'Tratamento de erros
        Try

            ' The check gets the three key values from the Info object, the same key the base
            ' Delete uses next.
            ValidaDELETE(objRequisicaoParametrosProjecaoInfo.Empresa_rpp, objRequisicaoParametrosProjecaoInfo.NumPedReq_rpp, objRequisicaoParametrosProjecaoInfo.Obra_rpp)
            ' The base Delete runs first. The block below then removes any matching row that is
            ' still in this entity's loaded recordset, so the in-memory view matches the table.
            MyBase.Delete(objRequisicaoParametrosProjecaoInfo)


            'Verifica se recordset não está vazio
            If MyBase.RowCount <> 0 Then

                'Armazena posição e filtro temporário
                MyBase.ArmazenarPosicaoEFiltro()

                'Seta filtro para pegar apenas o registro excluido
                Dim objRequisicaoParametrosProjecaoInfoParam As New RequisicaoParametrosProjecaoInfo
                ' A separate Info object holding only the key values is used for the lookup, so
                ' the caller's object is not used for the search.
                objRequisicaoParametrosProjecaoInfoParam.Empresa_rpp = objRequisicaoParametrosProjecaoInfo.Empresa_rpp
                objRequisicaoParametrosProjecaoInfoParam.Obra_rpp = objRequisicaoParametrosProjecaoInfo.Obra_rpp
                objRequisicaoParametrosProjecaoInfoParam.NumPedReq_rpp = objRequisicaoParametrosProjecaoInfo.NumPedReq_rpp

                ' FindByPrimaryKey moves the view. That is why the position and filter are saved
                ' before this call and restored after it.
                MyBase.FindByPrimaryKey(objRequisicaoParametrosProjecaoInfoParam)

                'Verifica se recordset está vazio, caso não esteja o registro é excluido
                If Not (Me.DefaultView.EOF) Then
                    ' Only the current row is deleted, and AcceptChanges on that row alone commits
                    ' the removal locally without affecting other pending changes.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' An exception thrown between ArmazenarPosicaoEFiltro and
                    ' RestaurarPosicaoFiltro skips the restore, because the handler only rethrows.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                'Restaura posição e filtro
                MyBase.RestaurarPosicaoFiltro()

            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' The test is false when the cursor is at BOF or EOF, that is, when the recordset has no
    ''' current row. In that case the returned object keeps all its default values.
    ''' </summary>
    Public Function GetInfoData() As RequisicaoParametrosProjecaoInfo
		
        'Declaração de Variaveis
        Dim objRequisicaoParametrosProjecaoInfo As New RequisicaoParametrosProjecaoInfo()
		
        ' Verifica se o recordset possui registro corrente
        If ((Not (Me.DefaultView.EOF)) AndAlso ((Not (Me.DefaultView.BOF)))) Then

            'Populando variavel de retorno
            objRequisicaoParametrosProjecaoInfo.Empresa_rpp = Me.Empresa_rpp
            ' Each value is read through the typed getters, so the same conversion helpers apply
            ' here as for direct property reads.
            objRequisicaoParametrosProjecaoInfo.Obra_rpp = Me.Obra_rpp
            objRequisicaoParametrosProjecaoInfo.NumPedReq_rpp = Me.NumPedReq_rpp
            objRequisicaoParametrosProjecaoInfo.CategMovFin_rpp = Me.CategMovFin_rpp
            objRequisicaoParametrosProjecaoInfo.Banco_rpp = Me.Banco_rpp
            objRequisicaoParametrosProjecaoInfo.Conta_rpp = Me.Conta_rpp
            objRequisicaoParametrosProjecaoInfo.QtdeParc_rpp = Me.QtdeParc_rpp
            objRequisicaoParametrosProjecaoInfo.DataInicParc_rpp = Me.DataInicParc_rpp
            objRequisicaoParametrosProjecaoInfo.TipoVencParc_rpp = Me.TipoVencParc_rpp

        End If

        ' When there is no current row, this is a new Info object with only default field values,
        ' not Nothing, so callers cannot test the result for Nothing.
        Return objRequisicaoParametrosProjecaoInfo

    End Function

    ''' <summary>
    ''' Each property calls CriaADODBAParameter again on every read, so appending the same property
    ''' twice makes two separate factory calls.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_rpp As UAUADODB.Parameter
            Get
                ' SmallInt has a fixed width, so size 0 is passed; the VarChar parameters below
                ' pass their lengths instead.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_rpp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_rpp As UAUADODB.Parameter
            Get
                ' The size of 5 is the length given for the Obra_rpp parameter. It is shared by
                ' the insert, update, delete and key-lookup commands.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_rpp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumPedReq_rpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumPedReq_rpp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CategMovFin_rpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CategMovFin_rpp", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Banco_rpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Banco_rpp", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Conta_rpp As UAUADODB.Parameter
            Get
                ' Conta_rpp is the only parameter given size 20.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Conta_rpp", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property QtdeParc_rpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@QtdeParc_rpp", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataInicParc_rpp As UAUADODB.Parameter
            Get
                ' The date parameter passes size 0, like the other fixed-width types.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@DataInicParc_rpp", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property TipoVencParc_rpp As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@TipoVencParc_rpp", SqlDbType.VarChar, 5)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' COM clients see the interface that ComClass
    ''' generates. The other nested classes are hidden from COM.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class RequisicaoParametrosProjecaoColumnNames

        ''' <summary>
        ''' Each property returns the matching ColumnNames constant, so COM clients read the same
        ''' strings that the .NET code uses.
        ''' </summary>
        Public ReadOnly Property Empresa_rpp As String
            Get
                Return ColumnNames.Empresa_rpp
            End Get
        End Property

        Public ReadOnly Property Obra_rpp As String
            Get
                Return ColumnNames.Obra_rpp
            End Get
        End Property

        Public ReadOnly Property NumPedReq_rpp As String
            Get
                Return ColumnNames.NumPedReq_rpp
            End Get
        End Property

        Public ReadOnly Property CategMovFin_rpp As String
            Get
                Return ColumnNames.CategMovFin_rpp
            End Get
        End Property

        Public ReadOnly Property Banco_rpp As String
            Get
                Return ColumnNames.Banco_rpp
            End Get
        End Property

        Public ReadOnly Property Conta_rpp As String
            Get
                Return ColumnNames.Conta_rpp
            End Get
        End Property

        Public ReadOnly Property QtdeParc_rpp As String
            Get
                Return ColumnNames.QtdeParc_rpp
            End Get
        End Property

        Public ReadOnly Property DataInicParc_rpp As String
            Get
                Return ColumnNames.DataInicParc_rpp
            End Get
        End Property

        Public ReadOnly Property TipoVencParc_rpp As String
            Get
                Return ColumnNames.TipoVencParc_rpp
            End Get
        End Property

    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        ''' <summary>
        ''' These constants are the database column names. IsColumnNull, SetColumnNull, the where,
        ''' aggregate and join helpers and the COM wrapper all use them.
        ''' </summary>
        Public Const Empresa_rpp As String = "Empresa_rpp"
        Public Const Obra_rpp As String = "Obra_rpp"
        Public Const NumPedReq_rpp As String = "NumPedReq_rpp"
        Public Const CategMovFin_rpp As String = "CategMovFin_rpp"
        Public Const Banco_rpp As String = "Banco_rpp"
        Public Const Conta_rpp As String = "Conta_rpp"
        Public Const QtdeParc_rpp As String = "QtdeParc_rpp"
        Public Const DataInicParc_rpp As String = "DataInicParc_rpp"
        Public Const TipoVencParc_rpp As String = "TipoVencParc_rpp"

    End Class

    ''' <summary>
    ''' Private to this class, with one Field property per column, and passed to GetField by every
    ''' typed property.
    ''' </summary>
    Private Class MyFields
		Public Property Empresa_rpp As UAUADODB.Field
		Public Property Obra_rpp As UAUADODB.Field
		Public Property NumPedReq_rpp As UAUADODB.Field
		Public Property CategMovFin_rpp As UAUADODB.Field
		Public Property Banco_rpp As UAUADODB.Field
		Public Property Conta_rpp As UAUADODB.Field
		Public Property QtdeParc_rpp As UAUADODB.Field
		Public Property DataInicParc_rpp As UAUADODB.Field
		Public Property TipoVencParc_rpp As UAUADODB.Field
    End Class


    ''' <summary>
    ''' Keeps one cached Equal condition per column, so reading Where.Empresa_rpp twice returns the
    ''' same condition and registers it on the query only once.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        ''' <summary>
        ''' The entity is typed as BusinessEntity, and the tear-off reaches its Query and
        ''' QuerySource through this field.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

        ''' <summary>
        ''' The tear-off is created once per WhereClause. Unlike the cached column properties,
        ''' reading it does not register a condition by itself; only its column properties do.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Public ReadOnly Property Empresa_rpp() As WhereParameter
            Get
                If _Empresa_rpp_W Is Nothing Then
                    ' The cached condition comes from the tear-off, so the first read both creates
                    ' it and adds it to the query.
                    _Empresa_rpp_W = TearOff.Empresa_rpp
                End If
                Return _Empresa_rpp_W
            End Get
        End Property

        Public ReadOnly Property Obra_rpp() As WhereParameter
            Get
                If _Obra_rpp_W Is Nothing Then
                    _Obra_rpp_W = TearOff.Obra_rpp
                End If
                Return _Obra_rpp_W
            End Get
        End Property

        Public ReadOnly Property NumPedReq_rpp() As WhereParameter
            Get
                If _NumPedReq_rpp_W Is Nothing Then
                    _NumPedReq_rpp_W = TearOff.NumPedReq_rpp
                End If
                Return _NumPedReq_rpp_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_rpp() As WhereParameter
            Get
                If _CategMovFin_rpp_W Is Nothing Then
                    _CategMovFin_rpp_W = TearOff.CategMovFin_rpp
                End If
                Return _CategMovFin_rpp_W
            End Get
        End Property

        Public ReadOnly Property Banco_rpp() As WhereParameter
            Get
                If _Banco_rpp_W Is Nothing Then
                    _Banco_rpp_W = TearOff.Banco_rpp
                End If
                Return _Banco_rpp_W
            End Get
        End Property

        Public ReadOnly Property Conta_rpp() As WhereParameter
            Get
                If _Conta_rpp_W Is Nothing Then
                    _Conta_rpp_W = TearOff.Conta_rpp
                End If
                Return _Conta_rpp_W
            End Get
        End Property

        Public ReadOnly Property QtdeParc_rpp() As WhereParameter
            Get
                If _QtdeParc_rpp_W Is Nothing Then
                    _QtdeParc_rpp_W = TearOff.QtdeParc_rpp
                End If
                Return _QtdeParc_rpp_W
            End Get
        End Property

        Public ReadOnly Property DataInicParc_rpp() As WhereParameter
            Get
                If _DataInicParc_rpp_W Is Nothing Then
                    _DataInicParc_rpp_W = TearOff.DataInicParc_rpp
                End If
                Return _DataInicParc_rpp_W
            End Get
        End Property

        Public ReadOnly Property TipoVencParc_rpp() As WhereParameter
            Get
                If _TipoVencParc_rpp_W Is Nothing Then
                    _TipoVencParc_rpp_W = TearOff.TipoVencParc_rpp
                End If
                Return _TipoVencParc_rpp_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached conditions and flushes the query's where parameters together, so the
        ''' next column read creates and registers a fresh condition.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_rpp_W = Nothing
        _Obra_rpp_W = Nothing
        _NumPedReq_rpp_W = Nothing
        _CategMovFin_rpp_W = Nothing
        _Banco_rpp_W = Nothing
        _Conta_rpp_W = Nothing
        _QtdeParc_rpp_W = Nothing
        _DataInicParc_rpp_W = Nothing
        _TipoVencParc_rpp_W = Nothing
            ' The flush is on the entity's Query. Clearing only the cache would leave the old
            ' conditions in the query while the next read added new ones next to them.
            Me._entity.Query.FlushWhereParameters()

        End Sub
	
        ''' <summary>
        ''' One cache slot per column, filled by the column properties above and cleared by
        ''' WhereClauseReset.
        ''' </summary>
        Private _Empresa_rpp_W As WhereParameter = Nothing
        Private _Obra_rpp_W As WhereParameter = Nothing
        Private _NumPedReq_rpp_W As WhereParameter = Nothing
        Private _CategMovFin_rpp_W As WhereParameter = Nothing
        Private _Banco_rpp_W As WhereParameter = Nothing
        Private _Conta_rpp_W As WhereParameter = Nothing
        Private _QtdeParc_rpp_W As WhereParameter = Nothing
        Private _DataInicParc_rpp_W As WhereParameter = Nothing
        Private _TipoVencParc_rpp_W As WhereParameter = Nothing

        ''' <summary>
        ''' Produces a new condition on each read, with no caching. Use it when one column needs
        ''' several conditions.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
	
        ''' <summary>
        ''' Every read creates a new Equal condition and registers it on the query. Reading
        ''' TearOff.Empresa_rpp twice adds two conditions on the same column, for example for a
        ''' range. WhereClause.Empresa_rpp caches the first one and returns it on later reads.
        ''' </summary>
        Public ReadOnly Property Empresa_rpp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_rpp, Parameters.Empresa_rpp, WhereParameter.Operand.Equal)
                ' The condition is registered under the entity's QuerySource, the table name set
                ' in the constructor.
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_rpp() As WhereParameter
            Get
                ' Same pattern for every column: an Equal WhereParameter using the column name and
                ' a new parameter from the Parameters class, added to the query at once.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_rpp, Parameters.Obra_rpp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPedReq_rpp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.NumPedReq_rpp, Parameters.NumPedReq_rpp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CategMovFin_rpp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.CategMovFin_rpp, Parameters.CategMovFin_rpp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Banco_rpp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Banco_rpp, Parameters.Banco_rpp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Conta_rpp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Conta_rpp, Parameters.Conta_rpp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property QtdeParc_rpp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeParc_rpp, Parameters.QtdeParc_rpp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataInicParc_rpp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.DataInicParc_rpp, Parameters.DataInicParc_rpp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoVencParc_rpp() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoVencParc_rpp, Parameters.TipoVencParc_rpp, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' Back-reference that gives the tear-off access to the entity's _entity field, which
            ''' is Private on WhereClause but visible from this nested class.
            ''' </summary>
            Private _clause as WhereClause
        End Class

        ''' <summary>
        ''' Shared by both the cached column properties and the tear-off; set once, in the
        ''' constructor.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End Class

    ''' <summary>
    ''' Mirrors WhereClause for aggregates: a cached parameter per column, a tear-off that makes new
    ''' ones, and a reset that flushes the query.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)

            Me._entity = entity

        End Sub

        ''' <summary>
        ''' Built once per AggregateClause and reused by every cached column property.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The first read registers an aggregate parameter on the query, and later reads return
        ''' that same parameter without adding another.
        ''' </summary>
        Public ReadOnly Property Empresa_rpp() As AggregateParameter
            Get
                If _Empresa_rpp_W Is Nothing Then
                    _Empresa_rpp_W = TearOff.Empresa_rpp
                End If
                Return _Empresa_rpp_W
            End Get
        End Property

        Public ReadOnly Property Obra_rpp() As AggregateParameter
            Get
                If _Obra_rpp_W Is Nothing Then
                    _Obra_rpp_W = TearOff.Obra_rpp
                End If
                Return _Obra_rpp_W
            End Get
        End Property

        Public ReadOnly Property NumPedReq_rpp() As AggregateParameter
            Get
                If _NumPedReq_rpp_W Is Nothing Then
                    _NumPedReq_rpp_W = TearOff.NumPedReq_rpp
                End If
                Return _NumPedReq_rpp_W
            End Get
        End Property

        Public ReadOnly Property CategMovFin_rpp() As AggregateParameter
            Get
                If _CategMovFin_rpp_W Is Nothing Then
                    _CategMovFin_rpp_W = TearOff.CategMovFin_rpp
                End If
                Return _CategMovFin_rpp_W
            End Get
        End Property

        Public ReadOnly Property Banco_rpp() As AggregateParameter
            Get
                If _Banco_rpp_W Is Nothing Then
                    _Banco_rpp_W = TearOff.Banco_rpp
                End If
                Return _Banco_rpp_W
            End Get
        End Property

        Public ReadOnly Property Conta_rpp() As AggregateParameter
            Get
                If _Conta_rpp_W Is Nothing Then
                    _Conta_rpp_W = TearOff.Conta_rpp
                End If
                Return _Conta_rpp_W
            End Get
        End Property

        Public ReadOnly Property QtdeParc_rpp() As AggregateParameter
            Get
                If _QtdeParc_rpp_W Is Nothing Then
                    _QtdeParc_rpp_W = TearOff.QtdeParc_rpp
                End If
                Return _QtdeParc_rpp_W
            End Get
        End Property

        Public ReadOnly Property DataInicParc_rpp() As AggregateParameter
            Get
                If _DataInicParc_rpp_W Is Nothing Then
                    _DataInicParc_rpp_W = TearOff.DataInicParc_rpp
                End If
                Return _DataInicParc_rpp_W
            End Get
        End Property

        Public ReadOnly Property TipoVencParc_rpp() As AggregateParameter
            Get
                If _TipoVencParc_rpp_W Is Nothing Then
                    _TipoVencParc_rpp_W = TearOff.TipoVencParc_rpp
                End If
                Return _TipoVencParc_rpp_W
            End Get
        End Property

        ''' <summary>
        ''' Pairs the cache reset with FlushAggregateParameters, the same way WhereClauseReset does
        ''' for where conditions.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_rpp_W = Nothing
        _Obra_rpp_W = Nothing
        _NumPedReq_rpp_W = Nothing
        _CategMovFin_rpp_W = Nothing
        _Banco_rpp_W = Nothing
        _Conta_rpp_W = Nothing
        _QtdeParc_rpp_W = Nothing
        _DataInicParc_rpp_W = Nothing
        _TipoVencParc_rpp_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
	
        ''' <summary>
        ''' The fields keep the _W suffix used in WhereClause but hold AggregateParameter objects.
        ''' </summary>
        Private _Empresa_rpp_W As AggregateParameter = Nothing
        Private _Obra_rpp_W As AggregateParameter = Nothing
        Private _NumPedReq_rpp_W As AggregateParameter = Nothing
        Private _CategMovFin_rpp_W As AggregateParameter = Nothing
        Private _Banco_rpp_W As AggregateParameter = Nothing
        Private _Conta_rpp_W As AggregateParameter = Nothing
        Private _QtdeParc_rpp_W As AggregateParameter = Nothing
        Private _DataInicParc_rpp_W As AggregateParameter = Nothing
        Private _TipoVencParc_rpp_W As AggregateParameter = Nothing

        ''' <summary>
        ''' Each read adds a new aggregate parameter to the query. Unlike where conditions, these
        ''' are added without the QuerySource argument.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
		
        Public ReadOnly Property Empresa_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_rpp, Parameters.Empresa_rpp)
                ' AddAggregateParameter gets only the parameter object; the column name and
                ' parameter definition travel inside it.
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_rpp, Parameters.Obra_rpp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPedReq_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumPedReq_rpp, Parameters.NumPedReq_rpp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CategMovFin_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CategMovFin_rpp, Parameters.CategMovFin_rpp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Banco_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Banco_rpp, Parameters.Banco_rpp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Conta_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Conta_rpp, Parameters.Conta_rpp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property QtdeParc_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeParc_rpp, Parameters.QtdeParc_rpp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataInicParc_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataInicParc_rpp, Parameters.DataInicParc_rpp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoVencParc_rpp() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoVencParc_rpp, Parameters.TipoVencParc_rpp)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where
            End Get
        End Property


            Private _clause as AggregateClause
        End Class

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter held by the JoinsProxy. Conditions are stored in that parameter's
    ''' JoinConditions dictionary, so they outlive this wrapper object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The JoinParameter is the shared state; it is handed on to the tear-off as well.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)

            Me._joinparameter = JParameter

        End Sub

        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off receives the JoinParameter itself, not this JoinClause, so it
                    ' works directly on the same dictionary.
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' The column is added to the joined table's result columns through the wrapped
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)

            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)

        End Sub

        Public Sub ClearResultColumn()

            _joinparameter.ClearResultColumnFromJoinedTable()

        End Sub

        ''' <summary>
        ''' Clears the shared dictionary and the local caches together. Otherwise a cached condition
        ''' would point at an entry no longer in the join.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_rpp_J = Nothing
            _Obra_rpp_J = Nothing
            _NumPedReq_rpp_J = Nothing
            _CategMovFin_rpp_J = Nothing
            _Banco_rpp_J = Nothing
            _Conta_rpp_J = Nothing
            _QtdeParc_rpp_J = Nothing
            _DataInicParc_rpp_J = Nothing
            _TipoVencParc_rpp_J = Nothing
        End Sub

        ''' <summary>
        ''' Finds or creates a join condition in the shared dictionary. An existing key is returned
        ''' unchanged, so Operand takes effect only when the condition is first created.
        ''' </summary>
        Public Function AddJoinCondition(FromJoinClause As JoinClause, ColumnParameter As UAUADODB.Parameter, Optional Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim result As JoinCondition = Nothing
            Dim KeyName as string
            ' Without a source clause, the key is the bare column name. Example: @Obra_rpp gives
            ' Obra_rpp.
            If FromJoinClause Is nothing Then
                KeyName = ColumnParameter.Name.Replace("@", "")
            else
                ' With a source clause, the key is qualified by that clause's alias. Example:
                ' alias R and @Obra_rpp give [R].[Obra_rpp].
                KeyName = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A matching key means the condition already exists, so a repeated call returns the
            ' stored object instead of adding a duplicate.
            If _joinparameter.JoinConditions.ContainsKey(KeyName) then
                result = _joinparameter.JoinConditions.Item(KeyName)
            Else
                ' A new condition is built from the key, the parameter and the operand, then added
                ' to the wrapped JoinParameter.
                result = New JoinCondition(KeyName, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(result)
            End If

            Return result

        End Function

        ''' <summary>
        ''' Caches the tear-off result for this wrapper. The tear-off also checks the dictionary
        ''' first, so a new wrapper over the same join still finds the existing condition.
        ''' </summary>
        Public ReadOnly Property Empresa_rpp() As JoinCondition
            Get
                If _Empresa_rpp_J Is Nothing Then
                    _Empresa_rpp_J = TearOff.Empresa_rpp
                End If
                Return _Empresa_rpp_J
            End Get
        End Property

        Public ReadOnly Property Obra_rpp() As JoinCondition
            Get
                If _Obra_rpp_J Is Nothing Then
                    _Obra_rpp_J = TearOff.Obra_rpp
                End If
                Return _Obra_rpp_J
            End Get
        End Property

        Public ReadOnly Property NumPedReq_rpp() As JoinCondition
            Get
                If _NumPedReq_rpp_J Is Nothing Then
                    _NumPedReq_rpp_J = TearOff.NumPedReq_rpp
                End If
                Return _NumPedReq_rpp_J
            End Get
        End Property

        Public ReadOnly Property CategMovFin_rpp() As JoinCondition
            Get
                If _CategMovFin_rpp_J Is Nothing Then
                    _CategMovFin_rpp_J = TearOff.CategMovFin_rpp
                End If
                Return _CategMovFin_rpp_J
            End Get
        End Property

        Public ReadOnly Property Banco_rpp() As JoinCondition
            Get
                If _Banco_rpp_J Is Nothing Then
                    _Banco_rpp_J = TearOff.Banco_rpp
                End If
                Return _Banco_rpp_J
            End Get
        End Property

        Public ReadOnly Property Conta_rpp() As JoinCondition
            Get
                If _Conta_rpp_J Is Nothing Then
                    _Conta_rpp_J = TearOff.Conta_rpp
                End If
                Return _Conta_rpp_J
            End Get
        End Property

        Public ReadOnly Property QtdeParc_rpp() As JoinCondition
            Get
                If _QtdeParc_rpp_J Is Nothing Then
                    _QtdeParc_rpp_J = TearOff.QtdeParc_rpp
                End If
                Return _QtdeParc_rpp_J
            End Get
        End Property

        Public ReadOnly Property DataInicParc_rpp() As JoinCondition
            Get
                If _DataInicParc_rpp_J Is Nothing Then
                    _DataInicParc_rpp_J = TearOff.DataInicParc_rpp
                End If
                Return _DataInicParc_rpp_J
            End Get
        End Property

        Public ReadOnly Property TipoVencParc_rpp() As JoinCondition
            Get
                If _TipoVencParc_rpp_J Is Nothing Then
                    _TipoVencParc_rpp_J = TearOff.TipoVencParc_rpp
                End If
                Return _TipoVencParc_rpp_J
            End Get
        End Property


        ''' <summary>
        ''' These caches belong to one JoinClause instance. JoinsProxy returns a new instance on
        ''' every index read, so they do not carry over between reads.
        ''' </summary>
        Private _Empresa_rpp_J As JoinCondition = Nothing
        Private _Obra_rpp_J As JoinCondition = Nothing
        Private _NumPedReq_rpp_J As JoinCondition = Nothing
        Private _CategMovFin_rpp_J As JoinCondition = Nothing
        Private _Banco_rpp_J As JoinCondition = Nothing
        Private _Conta_rpp_J As JoinCondition = Nothing
        Private _QtdeParc_rpp_J As JoinCondition = Nothing
        Private _DataInicParc_rpp_J As JoinCondition = Nothing
        Private _TipoVencParc_rpp_J As JoinCondition = Nothing

        ''' <summary>
        ''' Keys conditions by the bare ColumnNames constant, the same form that AddJoinCondition
        ''' uses when no source clause is given.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
	
        Public ReadOnly Property Empresa_rpp() As JoinCondition
            Get
                ' The dictionary is checked first, so repeated reads, even through different
                ' JoinClause wrappers, return one condition per column.
                If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.Empresa_rpp)
                End If

                ' A new condition uses the column name, its parameter definition, Equal, and the
                ' table name passed as the last argument.
                Dim where As JoinCondition = New JoinCondition(ColumnNames.Empresa_rpp, Parameters.Empresa_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        ''' <summary>
        ''' Same find-or-create pattern for every column; only the ColumnNames constant and the
        ''' Parameters property change.
        ''' </summary>
        Public ReadOnly Property Obra_rpp() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.Obra_rpp)
                End If

                Dim where As JoinCondition = New JoinCondition(ColumnNames.Obra_rpp, Parameters.Obra_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property NumPedReq_rpp() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.NumPedReq_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.NumPedReq_rpp)
                End If

                Dim where As JoinCondition = New JoinCondition(ColumnNames.NumPedReq_rpp, Parameters.NumPedReq_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property CategMovFin_rpp() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.CategMovFin_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.CategMovFin_rpp)
                End If

                Dim where As JoinCondition = New JoinCondition(ColumnNames.CategMovFin_rpp, Parameters.CategMovFin_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Banco_rpp() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Banco_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.Banco_rpp)
                End If

                Dim where As JoinCondition = New JoinCondition(ColumnNames.Banco_rpp, Parameters.Banco_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Conta_rpp() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.Conta_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.Conta_rpp)
                End If

                Dim where As JoinCondition = New JoinCondition(ColumnNames.Conta_rpp, Parameters.Conta_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property QtdeParc_rpp() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.QtdeParc_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.QtdeParc_rpp)
                End If

                Dim where As JoinCondition = New JoinCondition(ColumnNames.QtdeParc_rpp, Parameters.QtdeParc_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property DataInicParc_rpp() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.DataInicParc_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.DataInicParc_rpp)
                End If

                Dim where As JoinCondition = New JoinCondition(ColumnNames.DataInicParc_rpp, Parameters.DataInicParc_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property

        Public ReadOnly Property TipoVencParc_rpp() As JoinCondition
            Get
                If _clause.JoinConditions.ContainsKey(ColumnNames.TipoVencParc_rpp) Then
                    Return _clause.JoinConditions(ColumnNames.TipoVencParc_rpp)
                End If

                Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoVencParc_rpp, Parameters.TipoVencParc_rpp, "", WhereParameter.Operand.Equal, False, Nothing, "RequisicaoParametrosProjecao")
                _clause.AddJoinCondition(where)
                Return where
            End Get
        End Property


            ''' <summary>
            ''' This is the JoinParameter itself, despite the name _clause used in the other
            ''' tear-offs.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Set once in the constructor; every method and tear-off of this clause works through it.
        ''' </summary>
        Private _joinparameter As JoinParameter
    End Class

    ''' <summary>
    ''' Registered with the query by the entity's Joins property, and looked up by join alias
    ''' through the default property.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        ''' <summary>
        ''' Default property, so callers can write Joins("alias") to get a clause for that alias.
        ''' </summary>
        Public Overloads Default ReadOnly Property This(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' Each read wraps the stored JoinParameter in a new JoinClause. Conditions
                    ' persist in the shared dictionary, not in the wrapper.
                    Return New JoinClause(MyBase.This(JoinedAlias))
                End If

                ' An alias that has not been registered returns Nothing, so callers must check the
                ' result before using it.
                Return Nothing
            End Get
        End Property

    End Class

End Class
