' Maps rows of the ItensContEstPl table onto a SqlClientEntity, with one typed property and one
' string-form property for each column of a ten-column composite key. Loading goes through
' LoadFromSql with parameter declarations placed before the query. Insert, update and delete
' commands are built from the shared Parameters factories in one fixed column order. The
' Info-based methods check the text columns for Nothing, write through the base entity and keep
' the locally loaded rows in step. Nested WhereClause, AggregateClause and JoinClause types create
' and cache per-column conditions on the entity's Query, and their reset methods clear the caches
' and the Query lists together.
Imports Talledex.UAU.DAL

''' <summary>
''' Delete creates a concrete ItensContEstPl from this base. The constructor sets QuerySource, which
''' the SQL text and the where-parameter registrations here read. The join conditions instead pass
''' the table name as a literal string, so renaming the table means changing both places.
''' </summary>
Public MustInherit Class _ItensContEstPl
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot, together with
    ''' the column name, to GetField.
    ''' </summary>
    Private fields As new MyFields()
    ''' <summary>
    ''' These three start as Nothing and are created on first access through Where, Aggregate and
    ''' Joins. After that the same objects are reused for the life of the entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing
    Private _aggregateClause As AggregateClause = Nothing
    Private _joins As JoinsProxy = Nothing

    Public Sub New() 
        ' QuerySource is the table name used in the FROM, INSERT INTO and DELETE FROM text below,
        ' so it has to be set before any load runs or any command is built.
        Me.QuerySource = "ItensContEstPl"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub
        
    ''' <summary>
    ''' Loads every row with a plain text command. parms is passed as Nothing because the statement
    ''' has no parameters to bind.
    ''' </summary>
    Public Function LoadAll() As Boolean
        Dim parms As System.Collections.Specialized.ListDictionary = Nothing
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' The arguments arrive in alphabetical order, from ContratoServ_icep first to Serv_icep last,
    ''' but are added to parms in column order below. Callers passing by position must follow the
    ''' signature, not the column order.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ContratoServ_icep as System.Int32, Contrato_icep as System.Int32, Empresa_icep as System.Int16, ItemContServ_icep as System.Int16, Item_icep as System.String, Obra_icep as System.String, Prod_icep as System.Int32, SequenciaContServ_icep as System.String, SequenciaPl_icep as System.String, Serv_icep as System.String) As Boolean
        ' ListDictionary keeps insertion order, so the declarations built from it follow the order
        ' of the Add calls.
        Dim parms as System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()
        Dim strWherePrimaryKey as System.String = ""

        parms.Add(Parameters.Empresa_icep, Empresa_icep)
        parms.Add(Parameters.Obra_icep, Obra_icep)
        parms.Add(Parameters.Item_icep, Item_icep)
        parms.Add(Parameters.Serv_icep, Serv_icep)
        parms.Add(Parameters.Prod_icep, Prod_icep)
        parms.Add(Parameters.Contrato_icep, Contrato_icep)
        parms.Add(Parameters.SequenciaPl_icep, SequenciaPl_icep)
        parms.Add(Parameters.ContratoServ_icep, ContratoServ_icep)
        parms.Add(Parameters.ItemContServ_icep, ItemContServ_icep)
        parms.Add(Parameters.SequenciaContServ_icep, SequenciaContServ_icep)

        ' The helper turns the ten parameters into a declaration prefix. The SELECT is appended to
        ' it, so the text sent is the declarations followed by the query.
        Dim strSqlExec As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parms)

        ' strWherePrimaryKey is still empty at this point, so this appends text only up to the
        ' WHERE keyword. The condition is filled in on the next line and joined on in the return
        ' statement. Any reordering has to keep that final concatenation.
        strSqlExec += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strWherePrimaryKey
        strWherePrimaryKey = MyBase.GetWherePrimaryKey()

        ' Passes parms along so the values bind to the declared parameters. It returns whatever
        ' LoadFromSql reports.
        Return MyBase.LoadFromSql(strSqlExec + strWherePrimaryKey, parms, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Backing field for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private _columnNames As ItensContEstPlColumnNames    
    ''' <summary>
    ''' Exposes the column names as instance properties of a ComClass type, because ColumnNames
    ''' holds constants and is marked not visible to COM. The wrapper is created once and then
    ''' reused.
    ''' </summary>
    Public Function ColumnNamesCOM() As ItensContEstPlColumnNames
        If _columnNames Is Nothing Then
            _columnNames = New ItensContEstPlColumnNames()
        End If
        Return _columnNames
    End Function

    ''' <summary>
    ''' Each typed property resolves its field through GetField with the MyFields slot and the
    ''' column name, then reads or writes through the base accessor for the column type. Int16
    ''' columns use GetShort and SetShort, Int32 columns use GetInteger and SetInteger, and text
    ''' columns use GetString and SetString.
    ''' </summary>
    Public Overridable Property Empresa_icep As System.Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.Empresa_icep, ColumnNames.Empresa_icep))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(Me.GetField(fields.Empresa_icep, ColumnNames.Empresa_icep), Value)
        End Set
    End Property

    Public Overridable Property Obra_icep As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.Obra_icep, ColumnNames.Obra_icep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.Obra_icep, ColumnNames.Obra_icep), Value)
        End Set
    End Property

    Public Overridable Property Item_icep As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.Item_icep, ColumnNames.Item_icep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.Item_icep, ColumnNames.Item_icep), Value)
        End Set
    End Property

    Public Overridable Property Serv_icep As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.Serv_icep, ColumnNames.Serv_icep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.Serv_icep, ColumnNames.Serv_icep), Value)
        End Set
    End Property

    ''' <summary>
    ''' Prod_icep, Contrato_icep and ContratoServ_icep are the Int32 columns, and each is bound as
    ''' SqlDbType.Int in Parameters.
    ''' </summary>
    Public Overridable Property Prod_icep As System.Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.Prod_icep, ColumnNames.Prod_icep))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(Me.GetField(fields.Prod_icep, ColumnNames.Prod_icep), Value)
        End Set
    End Property

    Public Overridable Property Contrato_icep As System.Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.Contrato_icep, ColumnNames.Contrato_icep))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(Me.GetField(fields.Contrato_icep, ColumnNames.Contrato_icep), Value)
        End Set
    End Property

    Public Overridable Property SequenciaPl_icep As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.SequenciaPl_icep, ColumnNames.SequenciaPl_icep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.SequenciaPl_icep, ColumnNames.SequenciaPl_icep), Value)
        End Set
    End Property

    Public Overridable Property ContratoServ_icep As System.Int32
        Get
            Return MyBase.GetInteger(Me.GetField(fields.ContratoServ_icep, ColumnNames.ContratoServ_icep))
        End Get
        Set(ByVal Value As System.Int32)
            MyBase.SetInteger(Me.GetField(fields.ContratoServ_icep, ColumnNames.ContratoServ_icep), Value)
        End Set
    End Property

    ''' <summary>
    ''' This is the second Int16 column besides Empresa_icep. Its parameter is SmallInt, matching
    ''' the property type's range of -32768 to 32767.
    ''' </summary>
    Public Overridable Property ItemContServ_icep As System.Int16
        Get
            Return MyBase.GetShort(Me.GetField(fields.ItemContServ_icep, ColumnNames.ItemContServ_icep))
        End Get
        Set(ByVal Value As System.Int16)
            MyBase.SetShort(Me.GetField(fields.ItemContServ_icep, ColumnNames.ItemContServ_icep), Value)
        End Set
    End Property

    Public Overridable Property SequenciaContServ_icep As System.String
        Get
            Return MyBase.GetString(Me.GetField(fields.SequenciaContServ_icep, ColumnNames.SequenciaContServ_icep))
        End Get
        Set(ByVal Value As System.String)
            MyBase.SetString(Me.GetField(fields.SequenciaContServ_icep, ColumnNames.SequenciaContServ_icep), Value)
        End Set
    End Property

    ''' <summary>
    ''' String-form accessor. Reading a null column returns String.Empty without calling the typed
    ''' getter. Writing String.Empty sets the column null. Any other text is converted by
    ''' SetShortAsString and stored through the typed Empresa_icep setter. Example: assigning "12"
    ''' stores 12, while assigning "" makes the column null and it reads back as "".
    ''' </summary>
    Public Overridable Property s_Empresa_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_icep, ColumnNames.Empresa_icep))
        End Get
        Set(ByVal Value As System.String)
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also sets the column null rather than reaching the converter.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Empresa_icep)
            Else
                Me.Empresa_icep = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For a text column, a null value and a stored empty string both read back as String.Empty
    ''' here, so the two cannot be told apart through this property.
    ''' </summary>
    Public Overridable Property s_Obra_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.Obra_icep, ColumnNames.Obra_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Obra_icep)
            Else
                ' Non-empty text passes through SetStringAsString before reaching the typed
                ' setter, the same route the numeric s_ properties take with their own converters.
                Me.Obra_icep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.Item_icep, ColumnNames.Item_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Item_icep)
            Else
                Me.Item_icep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Serv_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.Serv_icep, ColumnNames.Serv_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Serv_icep)
            Else
                Me.Serv_icep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer columns use GetIntegerAsString and SetIntegerAsString. How text that is not a number
    ''' is handled depends entirely on those base converters.
    ''' </summary>
    Public Overridable Property s_Prod_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Prod_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.Prod_icep, ColumnNames.Prod_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Prod_icep)
            Else
                Me.Prod_icep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.Contrato_icep, ColumnNames.Contrato_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.Contrato_icep)
            Else
                Me.Contrato_icep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_SequenciaPl_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.SequenciaPl_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.SequenciaPl_icep, ColumnNames.SequenciaPl_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.SequenciaPl_icep)
            Else
                Me.SequenciaPl_icep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ContratoServ_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ContratoServ_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetIntegerAsString(Me.GetField(fields.ContratoServ_icep, ColumnNames.ContratoServ_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ContratoServ_icep)
            Else
                Me.ContratoServ_icep = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern as s_Empresa_icep, using the Int16 converters for the second short column.
    ''' </summary>
    Public Overridable Property s_ItemContServ_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.ItemContServ_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetShortAsString(Me.GetField(fields.ItemContServ_icep, ColumnNames.ItemContServ_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ItemContServ_icep)
            Else
                Me.ItemContServ_icep = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_SequenciaContServ_icep As System.String
        Get
            If MyBase.IsColumnNull(ColumnNames.SequenciaContServ_icep) Then
                Return String.Empty
            End If
            Return MyBase.GetStringAsString(Me.GetField(fields.SequenciaContServ_icep, ColumnNames.SequenciaContServ_icep))
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.SequenciaContServ_icep)
            Else
                Me.SequenciaContServ_icep = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first access with this entity as its owner and returned unchanged afterwards. Its
    ''' cached per-column parameters therefore persist until WhereClauseReset is called.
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
    ''' Same lazy single instance as Where. The cached aggregate parameters persist until
    ''' AggregateClauseReset is called.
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
    ''' Builds a positional INSERT. The column list and the ? placeholders come from the same loop
    ''' over the parameters, so the nth column pairs with the nth value. Example: the ten parameters
    ''' from CreateParameters give INSERT INTO [ItensContEstPl]
    ''' ([Empresa_icep],[Obra_icep],...,[SequenciaContServ_icep]) VALUES (?,...,?) with ten
    ''' placeholders.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim strAllParams As New System.Text.StringBuilder()
        Dim strAllParamsInterrogacao As New System.Text.StringBuilder()
                        
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        For Each myParam As UAUADODB.Parameter In cmd.Parameters               
            ' The parameter name with its @ removed is used as the column name. Every Parameters
            ' entry is named @ plus its column, which is what makes this mapping hold.
            strAllParams.Append("[" + myParam.Name.Replace("@", "") + "],")
            strAllParamsInterrogacao.Append("?,")
        Next   
        
        ' ToString(0, Length - 1) drops the trailing comma. CreateParameters always appends ten
        ' parameters, so both builders hold text when they are trimmed.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strAllParams.ToString(0, strAllParams.Length - 1), strAllParamsInterrogacao.ToString(0, strAllParamsInterrogacao.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The parameters are appended before GetSQLUpdate runs, because the statement text is built
    ''' from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim strUpdate As String

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        strUpdate = MyBase.GetSQLUpdate(cmd.Parameters)
        
        cmd.CommandText = strUpdate
        Return cmd
    End Function

    ''' <summary>
    ''' Appends the same ten parameters, in the same order, as CreateParameters. It then puts their
    ''' declarations before a DELETE restricted by GetWherePrimaryKey. A change to the key columns
    ''' has to be made in both lists.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim strDelete As New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_icep)
        cmd.Parameters.Append(Parameters.Obra_icep)
        cmd.Parameters.Append(Parameters.Item_icep)
        cmd.Parameters.Append(Parameters.Serv_icep)
        cmd.Parameters.Append(Parameters.Prod_icep)
        cmd.Parameters.Append(Parameters.Contrato_icep)
        cmd.Parameters.Append(Parameters.SequenciaPl_icep)
        cmd.Parameters.Append(Parameters.ContratoServ_icep)
        cmd.Parameters.Append(Parameters.ItemContServ_icep)
        cmd.Parameters.Append(Parameters.SequenciaContServ_icep)

        ' The declaration text is assigned first and the DELETE is appended after it, so the
        ' declarations stay ahead of the statement that uses them.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Sets the column order shared by the insert and update commands: Empresa, Obra, Item, Serv,
    ''' Prod, Contrato, SequenciaPl, ContratoServ, ItemContServ, SequenciaContServ.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
        cmd.Parameters.Append(Parameters.Empresa_icep)
        cmd.Parameters.Append(Parameters.Obra_icep)
        cmd.Parameters.Append(Parameters.Item_icep)
        cmd.Parameters.Append(Parameters.Serv_icep)
        cmd.Parameters.Append(Parameters.Prod_icep)
        cmd.Parameters.Append(Parameters.Contrato_icep)
        cmd.Parameters.Append(Parameters.SequenciaPl_icep)
        cmd.Parameters.Append(Parameters.ContratoServ_icep)
        cmd.Parameters.Append(Parameters.ItemContServ_icep)
        cmd.Parameters.Append(Parameters.SequenciaContServ_icep)
    End Sub

    ''' <summary>
    ''' Lists the ten key columns alphabetically. This names the same columns as the parameter lists
    ''' but in a different order from CreateParameters and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"ContratoServ_icep", "Contrato_icep", "Empresa_icep", "ItemContServ_icep", "Item_icep", "Obra_icep", "Prod_icep", "SequenciaContServ_icep", "SequenciaPl_icep", "Serv_icep"}
    End Function

    ''' <summary>
    ''' Moves the cursor by rewinding and then stepping forward, so the cost grows with Index. Zero
    ''' or negative selects the first row. Index &gt;= RowCount steps RowCount - 1 times from the
    ''' start, which moves to the last row. Example: RowCount 5, Index 2 gives two MoveNext calls
    ''' and lands on the third row. Index 9 gives four calls.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
		If Index >= Me.RowCount Then
			MyBase.Rewind()
			For i As Integer = 0 To Me.RowCount - 2
				MyBase.MoveNext()
			Next
		ElseIf Index <= 0 Then
			MyBase.Rewind()
		Else
			MyBase.Rewind()
			For i As Integer = 0 To Index - 1
				MyBase.MoveNext()
			Next
		End If
    End Sub

    ''' <summary>
    ''' The first access creates the proxy and registers it with Query.SetJoins. Later accesses
    ''' return that same instance without registering again, so every access returns the object the
    ''' query was given.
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
	''' Single validation entry point for AddNew, Insert and Alter, and it runs only the null check.
	''' Throw inside the catch rethrows the same exception with its stack trace.
	''' </summary>
	Private Sub ValidaDados(ByVal objItensContEstPlInfo As ItensContEstPlInfo)
		Try
			ValidaDadosNotNull(objItensContEstPlInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

        Private Sub ValidaDELETE(ByVal ContratoServ_icep As Integer, ByVal Contrato_icep As Integer, ByVal Empresa_icep As Int16, ByVal ItemContServ_icep As Int16, ByVal Item_icep As String, ByVal Obra_icep As String, ByVal Prod_icep As Integer, ByVal SequenciaContServ_icep As String, ByVal SequenciaPl_icep As String, ByVal Serv_icep As String)

        End Sub


	''' <summary>
	''' Checks only the five String columns for Nothing; the Int16 and Int32 fields are value types
	''' and always hold a number. Missing names are collected with a trailing comma and thrown
	''' together. Example: Obra_icep and Serv_icep missing gives "Obra_icep,Serv_icep,". An empty
	''' string is not Nothing and passes the check.
	''' </summary>
	Private Sub ValidaDadosNotNull(ByVal objItensContEstPlInfo As ItensContEstPlInfo)
	
		Dim str_ExceptionMessage As String = ""
	
		Try
			'	Data Type System.String
				'Se Coluna Texto não permitir nulos				
				If objItensContEstPlInfo.Obra_icep Is Nothing Then
					str_ExceptionMessage += "Obra_icep,"
				End If
				'Se Coluna Texto não permitir nulos				
				If objItensContEstPlInfo.Item_icep Is Nothing Then
					str_ExceptionMessage += "Item_icep,"
				End If
				'Se Coluna Texto não permitir nulos				
				If objItensContEstPlInfo.Serv_icep Is Nothing Then
					str_ExceptionMessage += "Serv_icep,"
				End If
				'Se Coluna Texto não permitir nulos				
				If objItensContEstPlInfo.SequenciaPl_icep Is Nothing Then
					str_ExceptionMessage += "SequenciaPl_icep,"
				End If
				'Se Coluna Texto não permitir nulos				
				If objItensContEstPlInfo.SequenciaContServ_icep Is Nothing Then
					str_ExceptionMessage += "SequenciaContServ_icep,"
				End If
			'Se alguma propriedade obrigatória não foi preenchida então lança ExceptionValoresInvalidos
			If str_ExceptionMessage <> "" Then
				' The first argument is an empty string and the collected list of column names is
				' the second.
				Throw new ExceptionValoresInvalidos("", str_ExceptionMessage)
			End If
		Catch ex As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Adds a row, or reuses the row with the same key in the loaded recordset, then copies the ten
    ''' key values into it after validation.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objItensContEstPlInfo As ItensContEstPlInfo)
	
		Try
			
			ValidaDados(objItensContEstPlInfo)
		
			' When rows are loaded, the code first searches for a row with the same key and treats
			' EOF afterwards as no match; only in that case is a new row added. When a match is
			' found, no row is added and the matched row becomes the current one.
			If Me.RowCount <> 0 Then
				Me.FindByPrimaryKey(objItensContEstPlInfo)
				If Me.DefaultView.EOF Then
					MyBase.AddNew()
				End If
			Else        
				' An empty recordset has nothing to search, so a row is added unconditionally.
				MyBase.AddNew()
			End If     
			
			' These assignments land on whichever row is current after the branch above: either
			' the newly added row or the matched one.
			Me.Empresa_icep = objItensContEstPlInfo.Empresa_icep
			Me.Obra_icep = objItensContEstPlInfo.Obra_icep
			Me.Item_icep = objItensContEstPlInfo.Item_icep
			Me.Serv_icep = objItensContEstPlInfo.Serv_icep
			Me.Prod_icep = objItensContEstPlInfo.Prod_icep
			Me.Contrato_icep = objItensContEstPlInfo.Contrato_icep
			Me.SequenciaPl_icep = objItensContEstPlInfo.SequenciaPl_icep
			Me.ContratoServ_icep = objItensContEstPlInfo.ContratoServ_icep
			Me.ItemContServ_icep = objItensContEstPlInfo.ItemContServ_icep
			Me.SequenciaContServ_icep = objItensContEstPlInfo.SequenciaContServ_icep
		Catch ex As Exception
			Throw
		End Try
	End Sub

    ''' <summary>
    ''' Validates before delegating to the base Insert. An Info with a missing text key raises
    ''' ExceptionValoresInvalidos, and the base call is never reached.
    ''' </summary>
    Public Sub Insert(ByVal objItensContEstPlInfo As ItensContEstPlInfo)
		
		Try

			ValidaDados(objItensContEstPlInfo)
			
            MyBase.Insert(objItensContEstPlInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: the null check runs first, and only a passing Info reaches the base
    ''' Alter.
    ''' </summary>
    Public Sub Alter(ByVal objItensContEstPlInfo As ItensContEstPlInfo)

        Try

            ValidaDados(objItensContEstPlInfo)
			
            MyBase.Alter(objItensContEstPlInfo)
			
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Packs the ten key values into an Info and delegates to the Info overload. That overload does
    ''' the base delete and the removal of the local row.
    ''' </summary>
    Public Sub Delete(ByVal ContratoServ_icep As Integer, ByVal Contrato_icep As Integer, ByVal Empresa_icep As Int16, ByVal ItemContServ_icep As Int16, ByVal Item_icep As String, ByVal Obra_icep As String, ByVal Prod_icep As Integer, ByVal SequenciaContServ_icep As String, ByVal SequenciaPl_icep As String, ByVal Serv_icep As String)

		Try
            ValidaDELETE(ContratoServ_icep, Contrato_icep, Empresa_icep, ItemContServ_icep, Item_icep, Obra_icep, Prod_icep, SequenciaContServ_icep, SequenciaPl_icep, Serv_icep)
			
            Dim objItensContEstPlInfo As New ItensContEstPlInfo()
            objItensContEstPlInfo.Empresa_icep = Empresa_icep
            objItensContEstPlInfo.Obra_icep = Obra_icep
            objItensContEstPlInfo.Item_icep = Item_icep
            objItensContEstPlInfo.Serv_icep = Serv_icep
            objItensContEstPlInfo.Prod_icep = Prod_icep
            objItensContEstPlInfo.Contrato_icep = Contrato_icep
            objItensContEstPlInfo.SequenciaPl_icep = SequenciaPl_icep
            objItensContEstPlInfo.ContratoServ_icep = ContratoServ_icep
            objItensContEstPlInfo.ItemContServ_icep = ItemContServ_icep
            objItensContEstPlInfo.SequenciaContServ_icep = SequenciaContServ_icep

            Delete(objItensContEstPlInfo)
		Catch ex As Exception
			Throw
		End Try
		
	End Sub

    ''' <summary>
    ''' Deletes through the base entity, then removes the matching row from the loaded view so the
    ''' local rows match. The view step is skipped when nothing is loaded.
    ''' </summary>
    Public Sub Delete(ByVal objItensContEstPlInfo As ItensContEstPlInfo)

        Dim tmpBusinessEntity As New ItensContEstPl()

        Try
            ValidaDELETE(objItensContEstPlInfo.ContratoServ_icep, objItensContEstPlInfo.Contrato_icep, objItensContEstPlInfo.Empresa_icep, objItensContEstPlInfo.ItemContServ_icep, objItensContEstPlInfo.Item_icep, objItensContEstPlInfo.Obra_icep, objItensContEstPlInfo.Prod_icep, objItensContEstPlInfo.SequenciaContServ_icep, objItensContEstPlInfo.SequenciaPl_icep, objItensContEstPlInfo.Serv_icep)

            MyBase.Delete(objItensContEstPlInfo)
            If Me.RowCount <> 0 Then
                ' Position and filter are saved before FindByPrimaryKey moves the cursor. They are
                ' restored at the end, so the caller gets back its current row and filter.
                Me.ArmazenarPosicaoEFiltro()
                ' Only the ten key values are copied into a fresh Info, and that Info is what
                ' FindByPrimaryKey receives.
                Dim objItensContEstPlInfoPK As New ItensContEstPlInfo()
                objItensContEstPlInfoPK.Empresa_icep = objItensContEstPlInfo.Empresa_icep
                objItensContEstPlInfoPK.Obra_icep = objItensContEstPlInfo.Obra_icep
                objItensContEstPlInfoPK.Item_icep = objItensContEstPlInfo.Item_icep
                objItensContEstPlInfoPK.Serv_icep = objItensContEstPlInfo.Serv_icep
                objItensContEstPlInfoPK.Prod_icep = objItensContEstPlInfo.Prod_icep
                objItensContEstPlInfoPK.Contrato_icep = objItensContEstPlInfo.Contrato_icep
                objItensContEstPlInfoPK.SequenciaPl_icep = objItensContEstPlInfo.SequenciaPl_icep
                objItensContEstPlInfoPK.ContratoServ_icep = objItensContEstPlInfo.ContratoServ_icep
                objItensContEstPlInfoPK.ItemContServ_icep = objItensContEstPlInfo.ItemContServ_icep
                objItensContEstPlInfoPK.SequenciaContServ_icep = objItensContEstPlInfo.SequenciaContServ_icep
                Me.FindByPrimaryKey(objItensContEstPlInfoPK)
                If Not Me.DefaultView.EOF Then
                    ' adAffectCurrent limits both the view delete and AcceptChanges to the single
                    ' row the search found.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Runs on both outcomes of the search, so the state saved above is restored
                ' whether or not a row was removed.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the ten key values of the current row into a new Info object through the typed
    ''' properties.
    ''' </summary>
    Public Function GetInfoData() As ItensContEstPlInfo

        Dim objItensContEstPl As New ItensContEstPlInfo()

        ' The test is false when there is no current row, that is, when EOF or BOF is set. In
        ' that case nothing is copied and the newly constructed Info object is returned as built.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objItensContEstPl.Empresa_icep = Me.Empresa_icep
            objItensContEstPl.Obra_icep = Me.Obra_icep
            objItensContEstPl.Item_icep = Me.Item_icep
            objItensContEstPl.Serv_icep = Me.Serv_icep
            objItensContEstPl.Prod_icep = Me.Prod_icep
            objItensContEstPl.Contrato_icep = Me.Contrato_icep
            objItensContEstPl.SequenciaPl_icep = Me.SequenciaPl_icep
            objItensContEstPl.ContratoServ_icep = Me.ContratoServ_icep
            objItensContEstPl.ItemContServ_icep = Me.ItemContServ_icep
            objItensContEstPl.SequenciaContServ_icep = Me.SequenciaContServ_icep
        End If
        Return objItensContEstPl
    End Function

    ''' <summary>
    ''' Factory for the ADO parameter of each column, named @ plus the column name. Every getter
    ''' calls CriaADODBAParameter again, so this class caches nothing. Text columns carry their
    ''' VarChar length, and numeric ones pass a size of 0.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class Parameters 

        Public Shared ReadOnly Property Empresa_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_icep", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_icep As UAUADODB.Parameter
            Get
                ' VarChar lengths are Obra 5, Item 50, Serv 10, and 20 for both SequenciaPl and
                ' SequenciaContServ.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_icep", SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property Item_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_icep", SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_icep", SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Prod_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Prod_icep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Contrato_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Contrato_icep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SequenciaPl_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SequenciaPl_icep", SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property ContratoServ_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ContratoServ_icep", SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property ItemContServ_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@ItemContServ_icep", SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property SequenciaContServ_icep As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@SequenciaContServ_icep", SqlDbType.VarChar, 20)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Each property returns the matching ColumnNames constant, so both types yield identical
    ''' strings.
    ''' </summary>
    <ComClass()>
    Public class ItensContEstPlColumnNames

        Public ReadOnly Property Empresa_icep As String
            Get
                Return ColumnNames.Empresa_icep
            End Get
        End Property

        Public ReadOnly Property Obra_icep As String
            Get
                Return ColumnNames.Obra_icep
            End Get
        End Property

        Public ReadOnly Property Item_icep As String
            Get
                Return ColumnNames.Item_icep
            End Get
        End Property

        Public ReadOnly Property Serv_icep As String
            Get
                Return ColumnNames.Serv_icep
            End Get
        End Property

        Public ReadOnly Property Prod_icep As String
            Get
                Return ColumnNames.Prod_icep
            End Get
        End Property

        Public ReadOnly Property Contrato_icep As String
            Get
                Return ColumnNames.Contrato_icep
            End Get
        End Property

        Public ReadOnly Property SequenciaPl_icep As String
            Get
                Return ColumnNames.SequenciaPl_icep
            End Get
        End Property

        Public ReadOnly Property ContratoServ_icep As String
            Get
                Return ColumnNames.ContratoServ_icep
            End Get
        End Property

        Public ReadOnly Property ItemContServ_icep As String
            Get
                Return ColumnNames.ItemContServ_icep
            End Get
        End Property

        Public ReadOnly Property SequenciaContServ_icep As String
            Get
                Return ColumnNames.SequenciaContServ_icep
            End Get
        End Property

    End Class

        ''' <summary>
        ''' Column names as constants. They are the keys given to WhereParameter, AggregateParameter
        ''' and JoinCondition, and they equal the parameter names with the @ removed.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
    Public class ColumnNames
        Public Const Empresa_icep As String = "Empresa_icep"
        Public Const Obra_icep As String = "Obra_icep"
        Public Const Item_icep As String = "Item_icep"
        Public Const Serv_icep As String = "Serv_icep"
        Public Const Prod_icep As String = "Prod_icep"
        Public Const Contrato_icep As String = "Contrato_icep"
        Public Const SequenciaPl_icep As String = "SequenciaPl_icep"
        Public Const ContratoServ_icep As String = "ContratoServ_icep"
        Public Const ItemContServ_icep As String = "ItemContServ_icep"
        Public Const SequenciaContServ_icep As String = "SequenciaContServ_icep"

    End Class

    ''' <summary>
    ''' Plain storage with one Field slot per column. The typed properties pass these slots to
    ''' GetField.
    ''' </summary>
    Private Class MyFields
        
        Private _Empresa_icep As UAUADODB.Field
        Public Property Empresa_icep As UAUADODB.Field
            Get
                Return _Empresa_icep
            End Get
            Set
                _Empresa_icep = Value
            End Set
        End Property
        Private _Obra_icep As UAUADODB.Field
        Public Property Obra_icep As UAUADODB.Field
            Get
                Return _Obra_icep
            End Get
            Set
                _Obra_icep = Value
            End Set
        End Property
        Private _Item_icep As UAUADODB.Field
        Public Property Item_icep As UAUADODB.Field
            Get
                Return _Item_icep
            End Get
            Set
                _Item_icep = Value
            End Set
        End Property
        Private _Serv_icep As UAUADODB.Field
        Public Property Serv_icep As UAUADODB.Field
            Get
                Return _Serv_icep
            End Get
            Set
                _Serv_icep = Value
            End Set
        End Property
        Private _Prod_icep As UAUADODB.Field
        Public Property Prod_icep As UAUADODB.Field
            Get
                Return _Prod_icep
            End Get
            Set
                _Prod_icep = Value
            End Set
        End Property
        Private _Contrato_icep As UAUADODB.Field
        Public Property Contrato_icep As UAUADODB.Field
            Get
                Return _Contrato_icep
            End Get
            Set
                _Contrato_icep = Value
            End Set
        End Property
        Private _SequenciaPl_icep As UAUADODB.Field
        Public Property SequenciaPl_icep As UAUADODB.Field
            Get
                Return _SequenciaPl_icep
            End Get
            Set
                _SequenciaPl_icep = Value
            End Set
        End Property
        Private _ContratoServ_icep As UAUADODB.Field
        Public Property ContratoServ_icep As UAUADODB.Field
            Get
                Return _ContratoServ_icep
            End Get
            Set
                _ContratoServ_icep = Value
            End Set
        End Property
        Private _ItemContServ_icep As UAUADODB.Field
        Public Property ItemContServ_icep As UAUADODB.Field
            Get
                Return _ItemContServ_icep
            End Get
            Set
                _ItemContServ_icep = Value
            End Set
        End Property
        Private _SequenciaContServ_icep As UAUADODB.Field
        Public Property SequenciaContServ_icep As UAUADODB.Field
            Get
                Return _SequenciaContServ_icep
            End Get
            Set
                _SequenciaContServ_icep = Value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Builds equality conditions on the owning entity's Query. Each column property creates its
    ''' WhereParameter once through TearOff and caches it, so reading Where.Obra_icep twice
    ''' registers a single condition.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first use and kept, so all cached column properties share one tear-off
        ''' instance.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #Region "TearOffWhereParameter class"
        ''' <summary>
        ''' Unlike the cached properties of WhereClause, each getter here creates a new
        ''' WhereParameter with Operand.Equal and registers it under QuerySource on every access.
        ''' Reading TearOff.Obra_icep twice therefore adds two conditions on Obra_icep.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
	
            Public ReadOnly Property Empresa_icep() As WhereParameter
                Get
                    ' The Parameters factory supplies the parameter, with its type and size, for
                    ' this condition.
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_icep, Parameters.Empresa_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_icep, Parameters.Obra_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_icep, Parameters.Item_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Serv_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Serv_icep, Parameters.Serv_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_icep, Parameters.Prod_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_icep, Parameters.Contrato_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SequenciaPl_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SequenciaPl_icep, Parameters.SequenciaPl_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ContratoServ_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ContratoServ_icep, Parameters.ContratoServ_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ItemContServ_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ItemContServ_icep, Parameters.ItemContServ_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property SequenciaContServ_icep() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.SequenciaContServ_icep, Parameters.SequenciaContServ_icep, UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            Private _clause as WhereClause
        End Class
        #End Region	

        ''' <summary>
        ''' Caches the first TearOff result. The cache lasts until WhereClauseReset, so the
        ''' condition is registered once per reset cycle.
        ''' </summary>
        Public ReadOnly Property Empresa_icep() As WhereParameter 
            Get
                If _Empresa_icep_W Is Nothing Then
                    _Empresa_icep_W = TearOff.Empresa_icep
                End If
                Return _Empresa_icep_W
            End Get
        End Property

        Public ReadOnly Property Obra_icep() As WhereParameter 
            Get
                If _Obra_icep_W Is Nothing Then
                    _Obra_icep_W = TearOff.Obra_icep
                End If
                Return _Obra_icep_W
            End Get
        End Property

        Public ReadOnly Property Item_icep() As WhereParameter 
            Get
                If _Item_icep_W Is Nothing Then
                    _Item_icep_W = TearOff.Item_icep
                End If
                Return _Item_icep_W
            End Get
        End Property

        Public ReadOnly Property Serv_icep() As WhereParameter 
            Get
                If _Serv_icep_W Is Nothing Then
                    _Serv_icep_W = TearOff.Serv_icep
                End If
                Return _Serv_icep_W
            End Get
        End Property

        Public ReadOnly Property Prod_icep() As WhereParameter 
            Get
                If _Prod_icep_W Is Nothing Then
                    _Prod_icep_W = TearOff.Prod_icep
                End If
                Return _Prod_icep_W
            End Get
        End Property

        Public ReadOnly Property Contrato_icep() As WhereParameter 
            Get
                If _Contrato_icep_W Is Nothing Then
                    _Contrato_icep_W = TearOff.Contrato_icep
                End If
                Return _Contrato_icep_W
            End Get
        End Property

        Public ReadOnly Property SequenciaPl_icep() As WhereParameter 
            Get
                If _SequenciaPl_icep_W Is Nothing Then
                    _SequenciaPl_icep_W = TearOff.SequenciaPl_icep
                End If
                Return _SequenciaPl_icep_W
            End Get
        End Property

        Public ReadOnly Property ContratoServ_icep() As WhereParameter 
            Get
                If _ContratoServ_icep_W Is Nothing Then
                    _ContratoServ_icep_W = TearOff.ContratoServ_icep
                End If
                Return _ContratoServ_icep_W
            End Get
        End Property

        Public ReadOnly Property ItemContServ_icep() As WhereParameter 
            Get
                If _ItemContServ_icep_W Is Nothing Then
                    _ItemContServ_icep_W = TearOff.ItemContServ_icep
                End If
                Return _ItemContServ_icep_W
            End Get
        End Property

        Public ReadOnly Property SequenciaContServ_icep() As WhereParameter 
            Get
                If _SequenciaContServ_icep_W Is Nothing Then
                    _SequenciaContServ_icep_W = TearOff.SequenciaContServ_icep
                End If
                Return _SequenciaContServ_icep_W
            End Get
        End Property

	
        Private _Empresa_icep_W As WhereParameter = Nothing
        Private _Obra_icep_W As WhereParameter = Nothing
        Private _Item_icep_W As WhereParameter = Nothing
        Private _Serv_icep_W As WhereParameter = Nothing
        Private _Prod_icep_W As WhereParameter = Nothing
        Private _Contrato_icep_W As WhereParameter = Nothing
        Private _SequenciaPl_icep_W As WhereParameter = Nothing
        Private _ContratoServ_icep_W As WhereParameter = Nothing
        Private _ItemContServ_icep_W As WhereParameter = Nothing
        Private _SequenciaContServ_icep_W As WhereParameter = Nothing
        ''' <summary>
        ''' The owning entity, whose Query receives every condition created here.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter

        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list in one call. Flushing
        ''' alone would leave the caches holding conditions no longer registered, and the getters
        ''' would return them without adding them again.
        ''' </summary>
        Public Sub WhereClauseReset()

        _Empresa_icep_W = Nothing
            _Obra_icep_W = Nothing
            _Item_icep_W = Nothing
            _Serv_icep_W = Nothing
            _Prod_icep_W = Nothing
            _Contrato_icep_W = Nothing
            _SequenciaPl_icep_W = Nothing
            _ContratoServ_icep_W = Nothing
            _ItemContServ_icep_W = Nothing
            _SequenciaContServ_icep_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
    End Class

    ''' <summary>
    ''' Uses the same caching scheme as WhereClause, but for aggregate parameters.
    ''' AddAggregateParameter is called without QuerySource.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class AggregateClause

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

        #Region "AggregateParameter TearOff's"
        ''' <summary>
        ''' Each getter builds and registers a new AggregateParameter on every access. Only the
        ''' cached properties of AggregateClause limit registration to once per column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
	
		Public ReadOnly Property Empresa_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_icep, Parameters.Empresa_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Obra_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_icep, Parameters.Obra_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Item_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_icep, Parameters.Item_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Serv_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Serv_icep, Parameters.Serv_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Prod_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_icep, Parameters.Prod_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property Contrato_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_icep, Parameters.Contrato_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SequenciaPl_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SequenciaPl_icep, Parameters.SequenciaPl_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ContratoServ_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ContratoServ_icep, Parameters.ContratoServ_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property ItemContServ_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ItemContServ_icep, Parameters.ItemContServ_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property

		Public ReadOnly Property SequenciaContServ_icep() As AggregateParameter
			Get
				Dim where As AggregateParameter = New AggregateParameter(ColumnNames.SequenciaContServ_icep, Parameters.SequenciaContServ_icep)
				Me._clause._entity.Query.AddAggregateParameter(where)
				Return where
			End Get
		End Property


            Private _clause as AggregateClause
        End Class
        #End Region	

		''' <summary>
		''' Caches the first TearOff result, so each column is added to the aggregate list once
		''' until AggregateClauseReset is called.
		''' </summary>
		Public ReadOnly Property Empresa_icep() As AggregateParameter 
			Get
				If _Empresa_icep_W Is Nothing Then
					_Empresa_icep_W = TearOff.Empresa_icep
				End If
				Return _Empresa_icep_W
			End Get
		End Property

		Public ReadOnly Property Obra_icep() As AggregateParameter 
			Get
				If _Obra_icep_W Is Nothing Then
					_Obra_icep_W = TearOff.Obra_icep
				End If
				Return _Obra_icep_W
			End Get
		End Property

		Public ReadOnly Property Item_icep() As AggregateParameter 
			Get
				If _Item_icep_W Is Nothing Then
					_Item_icep_W = TearOff.Item_icep
				End If
				Return _Item_icep_W
			End Get
		End Property

		Public ReadOnly Property Serv_icep() As AggregateParameter 
			Get
				If _Serv_icep_W Is Nothing Then
					_Serv_icep_W = TearOff.Serv_icep
				End If
				Return _Serv_icep_W
			End Get
		End Property

		Public ReadOnly Property Prod_icep() As AggregateParameter 
			Get
				If _Prod_icep_W Is Nothing Then
					_Prod_icep_W = TearOff.Prod_icep
				End If
				Return _Prod_icep_W
			End Get
		End Property

		Public ReadOnly Property Contrato_icep() As AggregateParameter 
			Get
				If _Contrato_icep_W Is Nothing Then
					_Contrato_icep_W = TearOff.Contrato_icep
				End If
				Return _Contrato_icep_W
			End Get
		End Property

		Public ReadOnly Property SequenciaPl_icep() As AggregateParameter 
			Get
				If _SequenciaPl_icep_W Is Nothing Then
					_SequenciaPl_icep_W = TearOff.SequenciaPl_icep
				End If
				Return _SequenciaPl_icep_W
			End Get
		End Property

		Public ReadOnly Property ContratoServ_icep() As AggregateParameter 
			Get
				If _ContratoServ_icep_W Is Nothing Then
					_ContratoServ_icep_W = TearOff.ContratoServ_icep
				End If
				Return _ContratoServ_icep_W
			End Get
		End Property

		Public ReadOnly Property ItemContServ_icep() As AggregateParameter 
			Get
				If _ItemContServ_icep_W Is Nothing Then
					_ItemContServ_icep_W = TearOff.ItemContServ_icep
				End If
				Return _ItemContServ_icep_W
			End Get
		End Property

		Public ReadOnly Property SequenciaContServ_icep() As AggregateParameter 
			Get
				If _SequenciaContServ_icep_W Is Nothing Then
					_SequenciaContServ_icep_W = TearOff.SequenciaContServ_icep
				End If
				Return _SequenciaContServ_icep_W
			End Get
		End Property

	
        Private _Empresa_icep_W As AggregateParameter = Nothing
		Private _Obra_icep_W As AggregateParameter = Nothing
		Private _Item_icep_W As AggregateParameter = Nothing
		Private _Serv_icep_W As AggregateParameter = Nothing
		Private _Prod_icep_W As AggregateParameter = Nothing
		Private _Contrato_icep_W As AggregateParameter = Nothing
		Private _SequenciaPl_icep_W As AggregateParameter = Nothing
		Private _ContratoServ_icep_W As AggregateParameter = Nothing
		Private _ItemContServ_icep_W As AggregateParameter = Nothing
		Private _SequenciaContServ_icep_W As AggregateParameter = Nothing
		Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter

        ''' <summary>
        ''' Clears the caches and flushes the Query's aggregate list together, for the same reason
        ''' as WhereClauseReset.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Empresa_icep_W = Nothing
			_Obra_icep_W = Nothing
			_Item_icep_W = Nothing
			_Serv_icep_W = Nothing
			_Prod_icep_W = Nothing
			_Contrato_icep_W = Nothing
			_SequenciaPl_icep_W = Nothing
			_ContratoServ_icep_W = Nothing
			_ItemContServ_icep_W = Nothing
			_SequenciaContServ_icep_W = Nothing
			Me._entity.Query.FlushAggregateParameters()

        End Sub

    End Class	

    ''' <summary>
    ''' Wraps one JoinParameter from the entity's joins. The per-column properties return conditions
    ''' held in that parameter's JoinConditions dictionary, keyed by bare column name.
    ''' AddJoinCondition also accepts alias-qualified keys that point at another join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public class JoinClause

	    Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
	        Me._joinparameter = JParameter
	    End Sub
	
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property
       	
        #Region "JoinParameter TearOff's"
        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, each getter first looks the column up in
        ''' JoinConditions and returns the existing condition. Repeated access therefore yields the
        ''' same JoinCondition, and only a missing key creates one with Operand.Equal.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)>
        Public class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub
			
		Public ReadOnly Property Empresa_icep() As JoinCondition
                    Get
							' The lookup, the indexer and the new JoinCondition all use the same
							' ColumnNames string, so the check and the insert agree on the key.
							If _clause.JoinConditions.ContainsKey(ColumnNames.Empresa_icep) Then
                                Return _clause.JoinConditions(ColumnNames.Empresa_icep)
                            Else
                                ' The table name is passed as the literal ItensContEstPl rather
                                ' than QuerySource, and the bare column name is the condition's
                                ' first argument.
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.Empresa_icep, Parameters.Empresa_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property Obra_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.Obra_icep) Then
                                Return _clause.JoinConditions(ColumnNames.Obra_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.Obra_icep, Parameters.Obra_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property Item_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.Item_icep) Then
                                Return _clause.JoinConditions(ColumnNames.Item_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.Item_icep, Parameters.Item_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property Serv_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.Serv_icep) Then
                                Return _clause.JoinConditions(ColumnNames.Serv_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.Serv_icep, Parameters.Serv_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property Prod_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.Prod_icep) Then
                                Return _clause.JoinConditions(ColumnNames.Prod_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.Prod_icep, Parameters.Prod_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property Contrato_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.Contrato_icep) Then
                                Return _clause.JoinConditions(ColumnNames.Contrato_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.Contrato_icep, Parameters.Contrato_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property SequenciaPl_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.SequenciaPl_icep) Then
                                Return _clause.JoinConditions(ColumnNames.SequenciaPl_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.SequenciaPl_icep, Parameters.SequenciaPl_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property ContratoServ_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.ContratoServ_icep) Then
                                Return _clause.JoinConditions(ColumnNames.ContratoServ_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.ContratoServ_icep, Parameters.ContratoServ_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property ItemContServ_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.ItemContServ_icep) Then
                                Return _clause.JoinConditions(ColumnNames.ItemContServ_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.ItemContServ_icep, Parameters.ItemContServ_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
            
		Public ReadOnly Property SequenciaContServ_icep() As JoinCondition
                    Get
							If _clause.JoinConditions.ContainsKey(ColumnNames.SequenciaContServ_icep) Then
                                Return _clause.JoinConditions(ColumnNames.SequenciaContServ_icep)
                            Else
                                Dim jWhere As JoinCondition = New JoinCondition(ColumnNames.SequenciaContServ_icep, Parameters.SequenciaContServ_icep, "", UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "ItensContEstPl")
                                _clause.AddJoinCondition(jWhere)
                                Return jWhere
                            End If
                    End Get
                End Property
            
	

	Private _clause as Talledex.UAU.DAL.JoinParameter
        End Class
        #End Region


            ''' <summary>
            ''' Adds a column of the joined table to the result through the wrapped JoinParameter.
            ''' </summary>
            Public Sub AddResultColumn(ByVal ColumnName As String)
                _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
            End Sub

            ''' <summary>
            ''' Removes every joined-table result column added through AddResultColumn on the
            ''' wrapped JoinParameter.
            ''' </summary>
            Public Sub ClearResultColumn()
                _joinparameter.ClearResultColumnFromJoinedTable()
            End Sub

            ''' <summary>
            ''' Clears the dictionary and the cached _J fields together. The per-column properties
            ''' then create fresh conditions on next access instead of returning removed ones.
            ''' </summary>
            Protected Sub ClearJoinConditions()
                _joinparameter.JoinConditions.Clear()
                _Empresa_icep_J = Nothing
                _Obra_icep_J = Nothing
                _Item_icep_J = Nothing
                _Serv_icep_J = Nothing
                _Prod_icep_J = Nothing
                _Contrato_icep_J = Nothing
                _SequenciaPl_icep_J = Nothing
                _ContratoServ_icep_J = Nothing
                _ItemContServ_icep_J = Nothing
                _SequenciaContServ_icep_J = Nothing
            End Sub

    ''' <summary>
    ''' Returns the condition stored under the computed key and creates one only when that key is
    ''' absent. On a repeat call with the same key, the existing condition is returned as it is, and
    ''' the Operand argument is not applied to it.
    ''' </summary>
    Public Overloads Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = UAU.DAL.WhereParameter.Operand.Equal) As Talledex.UAU.DAL.JoinCondition

        Dim joinCondition As Talledex.UAU.DAL.JoinCondition
        Dim key As String

        ' With no source clause, the key is the bare column name, which is the key the TearOff
        ' getters use. So AddJoinCondition(Nothing, Parameters.Obra_icep) and TearOff.Obra_icep
        ' reach the same entry. With a source clause whose JoinedAlias is A, @Obra_icep becomes
        ' [A].[Obra_icep].
        If FromJoinClause Is Nothing Then
            key = ColumnParameter.Name.Replace("@", "")
        Else
            key = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
        End If

        If _joinparameter.JoinConditions.ContainsKey(key) Then
            joinCondition = _joinparameter.JoinConditions(key)
        Else
            ' Unlike the tear-off conditions, the last argument here is Nothing instead of a table
            ' name.
            Dim joinCond As New Talledex.UAU.DAL.JoinCondition(key, ColumnParameter, "", Operand, False, Nothing, Nothing)
            _joinparameter.AddJoinCondition(joinCond)
            joinCondition = joinCond
        End If

        Return joinCondition
    End Function    

        ''' <summary>
        ''' Caches the TearOff result per JoinClause instance. JoinsProxy builds a new JoinClause on
        ''' every lookup, so this cache lasts only while the caller holds that instance; the
        ''' conditions themselves stay in the JoinParameter.
        ''' </summary>
        Public ReadOnly Property Empresa_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_icep_J Is Nothing Then
                    _Empresa_icep_J = TearOff.Empresa_icep
                End If
                Return _Empresa_icep_J
            End Get
        End Property

            Public ReadOnly Property Obra_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obra_icep_J Is Nothing Then
                    _Obra_icep_J = TearOff.Obra_icep
                End If
                Return _Obra_icep_J
            End Get
        End Property

            Public ReadOnly Property Item_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Item_icep_J Is Nothing Then
                    _Item_icep_J = TearOff.Item_icep
                End If
                Return _Item_icep_J
            End Get
        End Property

            Public ReadOnly Property Serv_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Serv_icep_J Is Nothing Then
                    _Serv_icep_J = TearOff.Serv_icep
                End If
                Return _Serv_icep_J
            End Get
        End Property

            Public ReadOnly Property Prod_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Prod_icep_J Is Nothing Then
                    _Prod_icep_J = TearOff.Prod_icep
                End If
                Return _Prod_icep_J
            End Get
        End Property

            Public ReadOnly Property Contrato_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Contrato_icep_J Is Nothing Then
                    _Contrato_icep_J = TearOff.Contrato_icep
                End If
                Return _Contrato_icep_J
            End Get
        End Property

            Public ReadOnly Property SequenciaPl_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _SequenciaPl_icep_J Is Nothing Then
                    _SequenciaPl_icep_J = TearOff.SequenciaPl_icep
                End If
                Return _SequenciaPl_icep_J
            End Get
        End Property

            Public ReadOnly Property ContratoServ_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ContratoServ_icep_J Is Nothing Then
                    _ContratoServ_icep_J = TearOff.ContratoServ_icep
                End If
                Return _ContratoServ_icep_J
            End Get
        End Property

            Public ReadOnly Property ItemContServ_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _ItemContServ_icep_J Is Nothing Then
                    _ItemContServ_icep_J = TearOff.ItemContServ_icep
                End If
                Return _ItemContServ_icep_J
            End Get
        End Property

            Public ReadOnly Property SequenciaContServ_icep() As Talledex.UAU.DAL.JoinCondition
            Get
                If _SequenciaContServ_icep_J Is Nothing Then
                    _SequenciaContServ_icep_J = TearOff.SequenciaContServ_icep
                End If
                Return _SequenciaContServ_icep_J
            End Get
        End Property

	
        Private _Empresa_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Obra_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Item_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Serv_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Prod_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _Contrato_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _SequenciaPl_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _ContratoServ_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _ItemContServ_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
            Private _SequenciaContServ_icep_J As Talledex.UAU.DAL.JoinCondition = Nothing
        ''' <summary>
        ''' The join being wrapped, whose JoinConditions dictionary is the real store behind the _J
        ''' caches above.
        ''' </summary>
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter
        Private _tearOff As TearOffJoinParameter
    End Class
	
    ''' <summary>
    ''' Registered with the Query by the Joins property. It adds alias-based access that returns
    ''' JoinClause wrappers over the stored join parameters.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>	
    Public class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter       
		
        ''' <summary>
        ''' Returns a new JoinClause wrapping the stored JoinParameter on each call, or Nothing when
        ''' no join has that alias, so callers must test for Nothing. Conditions persist in the
        ''' JoinParameter across wrappers, but each wrapper's caches do not.
        ''' </summary>
        Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                    If MyBase.Contains(JoinedAlias) Then
                        Return new JoinClause(MyBase.Item(JoinedAlias))
                    Else
                        Return Nothing
                    End If
            End Get
        End Property       
        
    End Class
End Class
