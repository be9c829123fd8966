' Maps one row set of the table named by QuerySource, keyed on CodigoAec_csfc plus NumCsf_csfc,
' onto typed properties that read and write the current row of a base SqlClientEntity. Loading
' goes through LoadAll or LoadByPrimaryKey, and the insert, update and delete commands are all
' assembled from the same Parameters factory and ColumnNames constants, so column order and naming
' stay shared across reading and writing. Info objects carry values in and out: AddNew, Insert and
' Alter validate an Info first, Delete removes a row both through the base and from the loaded
' recordset, and GetInfoData copies the current row back out. Nested WhereClause, AggregateClause
' and JoinClause types register conditions on the entity's Query, caching one condition per column
' until their reset methods clear both the cache and the Query.
Imports System.Collections.Specialized
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' MustInherit, so callers work through a subclass; every SQL statement built here targets the
''' table whose name is stored in QuerySource.
''' </summary>
Public MustInherit Class _CodigoServicoFiscalCNAE
    Inherits SqlClientEntity

    Public Sub New() 
        ' Set before any load or command is built, because LoadAll, LoadByPrimaryKey, the insert
        ' and delete commands and every Where tear-off read QuerySource as the table name.
        Me.QuerySource = "CodigoServicoFiscalCNAE"
    End Sub

	''' <summary>
	''' Plain row creation with no validation or copying; the overload taking an Info adds
	''' validation, an in-memory key lookup and field copying on top of this.
	''' </summary>
	Public Overrides Sub AddNew()
		MyBase.AddNew()
    End Sub

	Public Function LoadAll() As Boolean
		
        ' Left as Nothing because the statement has no placeholders, so every row of the table is
        ' loaded.
        Dim parameters As ListDictionary = Nothing
        
		' The Boolean result is whatever LoadFromSql reports; nothing here inspects the loaded
		' rows.
		Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

	''' <summary>
	''' The values travel as parameters, and the SQL text only refers to them: a declaration prefix
	''' is built first, then the SELECT, then the primary-key condition supplied by the base.
	''' </summary>
	Public Overridable Function LoadByPrimaryKey(ByVal CodigoAec_csfc As String, ByVal NumCsf_csfc As Int32) As Boolean
    
    	'Select Where
		Dim parameters As ListDictionary = New ListDictionary()
        Dim whereParameter As String = ""
        
		' Same key order as GetDeleteCommand uses, NumCsf_csfc before CodigoAec_csfc.
		parameters.Add(_CodigoServicoFiscalCNAE.Parameters.NumCsf_csfc, NumCsf_csfc)
		parameters.Add(_CodigoServicoFiscalCNAE.Parameters.CodigoAec_csfc, CodigoAec_csfc)

		'Junto parametros e Cria e Select
		Dim sqlParameters = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
		
		' The table name is bracketed here so the text stays valid if QuerySource holds characters
		' that need quoting.
		sqlParameters = sqlParameters + "SELECT * FROM [" + Me.QuerySource + "] WHERE "

		' GetWherePrimaryKey comes from the base and supplies only the condition text; the
		' parameter values still come from the dictionary built above.
		whereParameter = Me.GetWherePrimaryKey()
		sqlParameters = sqlParameters + whereParameter

		Return MyBase.LoadFromSql(sqlParameters, parameters, CommandTypeEnum.adCmdText)
    End Function
	
	''' <summary>
	''' Cache for ColumnNamesCOM, created on the first call and then shared by every later call on
	''' this entity.
	''' </summary>
	Private ic As CodigoServicoFiscalCNAEColumnNames
	''' <summary>
	''' Returns the COM-visible instance that exposes the same column names as the ColumnNames
	''' constants, for callers that cannot read Const members.
	''' </summary>
	Public Function ColumnNamesCOM() As CodigoServicoFiscalCNAEColumnNames
        If ic Is Nothing Then
            ic = New CodigoServicoFiscalCNAEColumnNames() 
        End If
        Return ic
	End Function

    ''' <summary>
    ''' Each typed accessor passes the matching MyFields slot together with the column name to
    ''' GetField and converts through the base's typed helper, so every read and write acts on the
    ''' current row.
    ''' </summary>
    Public Overridable Property NumCsf_csfc as Int32
        Get
			Return MyBase.GetInteger(MyBase.GetField(Me.fields.NumCsf_csfc, ColumnNames.NumCsf_csfc))
		End Get
        Set(ByVal Value As Int32)
            SetInteger(MyBase.GetField(Me.fields.NumCsf_csfc, ColumnNames.NumCsf_csfc), Value)
		End Set
	End Property
	
    ''' <summary>
    ''' Part of the composite key; its parameter is declared VarChar with 8 as the size argument,
    ''' and that declaration is reused by loads, commands, where, aggregate and join conditions.
    ''' </summary>
    Public Overridable Property CodigoAec_csfc as String
        Get
			Return MyBase.GetString(MyBase.GetField(Me.fields.CodigoAec_csfc, ColumnNames.CodigoAec_csfc))
		End Get
        Set(ByVal Value As String)
            SetString(MyBase.GetField(Me.fields.CodigoAec_csfc, ColumnNames.CodigoAec_csfc), Value)
		End Set
	End Property
	
    ''' <summary>
    ''' The four Double columns are declared through the DataTypeEnum.adDouble overload of
    ''' CriaADODBAParameter, unlike the Int, Bit, VarChar and TinyInt columns, which use SqlDbType.
    ''' </summary>
    Public Overridable Property PorcBaseCalculoINSS_csfc as Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoINSS_csfc, ColumnNames.PorcBaseCalculoINSS_csfc))
		End Get
        Set(ByVal Value As Double)
            SetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoINSS_csfc, ColumnNames.PorcBaseCalculoINSS_csfc), Value)
		End Set
	End Property
	
    Public Overridable Property PorcINSS_csfc as Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcINSS_csfc, ColumnNames.PorcINSS_csfc))
		End Get
        Set(ByVal Value As Double)
            SetDouble(MyBase.GetField(Me.fields.PorcINSS_csfc, ColumnNames.PorcINSS_csfc), Value)
		End Set
	End Property
	
    Public Overridable Property DeduzirNfINSS_csfc as Boolean
        Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfINSS_csfc, ColumnNames.DeduzirNfINSS_csfc))
		End Get
        Set(ByVal Value As Boolean)
            SetBoolean(MyBase.GetField(Me.fields.DeduzirNfINSS_csfc, ColumnNames.DeduzirNfINSS_csfc), Value)
		End Set
	End Property
	
    Public Overridable Property ReterINSSMenorQueMinimo_csfc as Boolean
        Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.ReterINSSMenorQueMinimo_csfc, ColumnNames.ReterINSSMenorQueMinimo_csfc))
		End Get
        Set(ByVal Value As Boolean)
            SetBoolean(MyBase.GetField(Me.fields.ReterINSSMenorQueMinimo_csfc, ColumnNames.ReterINSSMenorQueMinimo_csfc), Value)
		End Set
	End Property
	
    Public Overridable Property PorcBaseCalculoINSSAdicional_csfc as Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoINSSAdicional_csfc, ColumnNames.PorcBaseCalculoINSSAdicional_csfc))
		End Get
        Set(ByVal Value As Double)
            SetDouble(MyBase.GetField(Me.fields.PorcBaseCalculoINSSAdicional_csfc, ColumnNames.PorcBaseCalculoINSSAdicional_csfc), Value)
		End Set
	End Property
	
    Public Overridable Property PorcINSSAdicional_csfc as Double
        Get
			Return MyBase.GetDouble(MyBase.GetField(Me.fields.PorcINSSAdicional_csfc, ColumnNames.PorcINSSAdicional_csfc))
		End Get
        Set(ByVal Value As Double)
            SetDouble(MyBase.GetField(Me.fields.PorcINSSAdicional_csfc, ColumnNames.PorcINSSAdicional_csfc), Value)
		End Set
	End Property
	
    Public Overridable Property DeduzirNfINSSAdicional_csfc as Boolean
        Get
			Return MyBase.GetBoolean(MyBase.GetField(Me.fields.DeduzirNfINSSAdicional_csfc, ColumnNames.DeduzirNfINSSAdicional_csfc))
		End Get
        Set(ByVal Value As Boolean)
            SetBoolean(MyBase.GetField(Me.fields.DeduzirNfINSSAdicional_csfc, ColumnNames.DeduzirNfINSSAdicional_csfc), Value)
		End Set
	End Property
	
    ''' <summary>
    ''' This is the one column whose NULL state is carried across explicitly, both in the
    ''' Info-taking AddNew and in GetInfoData; the other columns are copied as plain values.
    ''' </summary>
    Public Overridable Property TipoINSSAdicional_csfc as Byte
        Get
			Return MyBase.GetByte(MyBase.GetField(Me.fields.TipoINSSAdicional_csfc, ColumnNames.TipoINSSAdicional_csfc))
		End Get
        Set(ByVal Value As Byte)
            SetByte(MyBase.GetField(Me.fields.TipoINSSAdicional_csfc, ColumnNames.TipoINSSAdicional_csfc), Value)
		End Set
	End Property
	

    ''' <summary>
    ''' String views of each column: NULL reads as an empty string instead of being converted, and
    ''' assigning an empty string writes NULL. In VB a Nothing string compares equal to
    ''' String.Empty, so assigning Nothing also writes NULL; any other text, such as "15", goes
    ''' through SetIntegerAsString and is stored via the typed NumCsf_csfc property.
    ''' </summary>
    Public Overridable Property s_NumCsf_csfc as String
        Get
            ' Checked first so the typed conversion below is never attempted on a NULL column.
            If MyBase.IsColumnNull(ColumnNames.NumCsf_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(Me.fields.NumCsf_csfc, ColumnNames.NumCsf_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.NumCsf_csfc)
            Else
                Me.NumCsf_csfc = MyBase.SetIntegerAsString(value)
            End If
		End Set
	End Property
	
    ''' <summary>
    ''' Because an empty string maps to NULL here, this view cannot store an empty code; it stores
    ''' NULL instead.
    ''' </summary>
    Public Overridable Property s_CodigoAec_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.CodigoAec_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(Me.fields.CodigoAec_csfc, ColumnNames.CodigoAec_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            ' Any non-empty text, including whitespace, is passed on to SetStringAsString and then
            ' stored through CodigoAec_csfc.
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.CodigoAec_csfc)
            Else
                Me.CodigoAec_csfc = MyBase.SetStringAsString(value)
            End If
		End Set
	End Property
	
    Public Overridable Property s_PorcBaseCalculoINSS_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcBaseCalculoINSS_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcBaseCalculoINSS_csfc, ColumnNames.PorcBaseCalculoINSS_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PorcBaseCalculoINSS_csfc)
            Else
                Me.PorcBaseCalculoINSS_csfc = MyBase.SetDoubleAsString(value)
            End If
		End Set
	End Property
	
    Public Overridable Property s_PorcINSS_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcINSS_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcINSS_csfc, ColumnNames.PorcINSS_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PorcINSS_csfc)
            Else
                Me.PorcINSS_csfc = MyBase.SetDoubleAsString(value)
            End If
		End Set
	End Property
	
    ''' <summary>
    ''' Boolean columns use GetBooleanAsString and SetBooleanAsString, with the same rule that an
    ''' empty string means NULL.
    ''' </summary>
    Public Overridable Property s_DeduzirNfINSS_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.DeduzirNfINSS_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.DeduzirNfINSS_csfc, ColumnNames.DeduzirNfINSS_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DeduzirNfINSS_csfc)
            Else
                Me.DeduzirNfINSS_csfc = MyBase.SetBooleanAsString(value)
            End If
		End Set
	End Property
	
    Public Overridable Property s_ReterINSSMenorQueMinimo_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.ReterINSSMenorQueMinimo_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.ReterINSSMenorQueMinimo_csfc, ColumnNames.ReterINSSMenorQueMinimo_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.ReterINSSMenorQueMinimo_csfc)
            Else
                Me.ReterINSSMenorQueMinimo_csfc = MyBase.SetBooleanAsString(value)
            End If
		End Set
	End Property
	
    Public Overridable Property s_PorcBaseCalculoINSSAdicional_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcBaseCalculoINSSAdicional_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcBaseCalculoINSSAdicional_csfc, ColumnNames.PorcBaseCalculoINSSAdicional_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PorcBaseCalculoINSSAdicional_csfc)
            Else
                Me.PorcBaseCalculoINSSAdicional_csfc = MyBase.SetDoubleAsString(value)
            End If
		End Set
	End Property
	
    Public Overridable Property s_PorcINSSAdicional_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.PorcINSSAdicional_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(Me.fields.PorcINSSAdicional_csfc, ColumnNames.PorcINSSAdicional_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.PorcINSSAdicional_csfc)
            Else
                Me.PorcINSSAdicional_csfc = MyBase.SetDoubleAsString(value)
            End If
		End Set
	End Property
	
    Public Overridable Property s_DeduzirNfINSSAdicional_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.DeduzirNfINSSAdicional_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(Me.fields.DeduzirNfINSSAdicional_csfc, ColumnNames.DeduzirNfINSSAdicional_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.DeduzirNfINSSAdicional_csfc)
            Else
                Me.DeduzirNfINSSAdicional_csfc = MyBase.SetBooleanAsString(value)
            End If
		End Set
	End Property
	
    ''' <summary>
    ''' The Byte column uses the same pattern, so an empty string gives NULL and any other text goes
    ''' through SetByteAsString before it is stored.
    ''' </summary>
    Public Overridable Property s_TipoINSSAdicional_csfc as String
        Get
            If MyBase.IsColumnNull(ColumnNames.TipoINSSAdicional_csfc) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(Me.fields.TipoINSSAdicional_csfc, ColumnNames.TipoINSSAdicional_csfc))
            End If
		End Get
        Set(ByVal Value As String)
            If String.Empty = value Then
                MyBase.SetColumnNull(ColumnNames.TipoINSSAdicional_csfc)
            Else
                Me.TipoINSSAdicional_csfc = MyBase.SetByteAsString(value)
            End If
		End Set
	End Property
	
	
	''' <summary>
	''' Created lazily and then kept for the entity's lifetime, so the per-column WhereParameter
	''' caches inside it survive between reads of Where.
	''' </summary>
	Private _whereClause As WhereClause = Nothing
	Public ReadOnly Property Where() As WhereClause
		Get
			If _whereClause Is Nothing Then
				' Receives the entity so its tear-offs can reach Query and QuerySource.
				_whereClause = new WhereClause(Me) 
			End If
			Return _whereClause
		End Get
	End Property
	
	Private _aggregateClause As AggregateClause = Nothing
	''' <summary>
	''' Same lazy, single-instance rule as Where, so the aggregate parameter caches persist until
	''' AggregateClauseReset.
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
	''' Builds a positional INSERT in which the column list and the placeholders both come from
	''' cmd.Parameters, so they always agree in count and order with the parameters the command
	''' carries.
	''' </summary>
	Protected Overrides Function GetInsertCommand() As Command
    
		Dim cmd As Command = New CommandClass()
		Dim csvParameters As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim csvValues As System.Text.StringBuilder = New System.Text.StringBuilder()
		
        ' Text command, because the INSERT statement is assembled right here rather than referring
        ' to a stored procedure.
        cmd.CommandType = CommandTypeEnum.adCmdText

		' Appends all ten parameters in a fixed order; the loop below turns that order into the
		' column order, and each ? placeholder binds by position to the parameter at the same
		' place.
		Me.CreateParameters( cmd )

		Dim p As Parameter
		For Each p In cmd.Parameters
			csvParameters.Append("[")
			' Stripping "@" turns a name such as "@NumCsf_csfc" into "NumCsf_csfc", so parameter
			' names must stay equal to the column names apart from that prefix.
			csvParameters.Append(p.Name.Replace("@", ""))
			csvParameters.Append("],")			
			csvValues.Append("?,")
		Next

		' With the ten parameters the text becomes "INSERT INTO [CodigoServicoFiscalCNAE]
		' ([NumCsf_csfc],[CodigoAec_csfc],...) VALUES (?,?,...)". Length - 1 trims the trailing
		' comma, which works because CreateParameters always appends at least one parameter.
		cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", _
								Me.QuerySource,
								csvParameters.ToString(0, csvParameters.Length- 1), 
								csvValues.ToString(0, csvValues.Length- 1))

		Return cmd

    End Function
	
    ''' <summary>
    ''' Carries every column parameter, and GetSQLUpdate in the base builds the statement text from
    ''' that collection, so adding a column to CreateParameters reaches both the INSERT and the
    ''' UPDATE.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command

		Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText

		CreateParameters( cmd )

		cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

		Return cmd

    End Function
	
    ''' <summary>
    ''' Uses only the two key parameters, so a delete depends on nothing but CodigoAec_csfc and
    ''' NumCsf_csfc.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
    
		Dim sqlWhere As System.Text.StringBuilder = New System.Text.StringBuilder()
		Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText        

		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.NumCsf_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.CodigoAec_csfc)

        ' The command text starts with the declarations generated for the two key parameters, and
        ' the DELETE is appended after them.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

		' The table name is bracketed as in LoadByPrimaryKey, and the condition again comes from
		' GetWherePrimaryKey.
		cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + Me.GetWherePrimaryKey()
        
		Return cmd

	End Function
	
	''' <summary>
	''' The order here becomes the column order of the INSERT and the order in which values bind to
	''' the ? placeholders, so any reordering changes the insert layout; the two key columns come
	''' first.
	''' </summary>
	Private Sub CreateParameters(ByVal cmd As Command)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.NumCsf_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.CodigoAec_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.PorcBaseCalculoINSS_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.PorcINSS_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.DeduzirNfINSS_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.ReterINSSMenorQueMinimo_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.PorcBaseCalculoINSSAdicional_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.PorcINSSAdicional_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.DeduzirNfINSSAdicional_csfc)
		cmd.Parameters.Append(_CodigoServicoFiscalCNAE.Parameters.TipoINSSAdicional_csfc)
	End Sub
	
    ''' <summary>
    ''' Composite key listed as CodigoAec_csfc then NumCsf_csfc; both parts are needed to identify
    ''' one row.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {ColumnNames.CodigoAec_csfc, ColumnNames.NumCsf_csfc}
    End Function

	''' <summary>
	''' Positions the cursor by rewinding and stepping forward, so the cost grows with Index. For
	''' example, Index 3 is reached by Rewind and then three MoveNext calls, landing on the fourth
	''' row. An Index of zero or less stays on the rewound row. An Index at or past RowCount steps
	''' RowCount - 1 times from the rewound position.
	''' </summary>
	Public Sub Item (ByVal Index As Integer)
		' With RowCount 5 and Index 7 the loop below runs for i from 0 to 3, four MoveNext calls,
		' and stops on the fifth, last row. With RowCount 0 and Index 0 this branch is still
		' taken, since 0 >= 0, and the loop runs zero times.
		If Index >= RowCount Then
			Rewind()
			For i As Integer = 0 To RowCount - 2 Step 1
				MoveNext()
			Next
		ElseIf Index <= 0 Then
			Rewind()
		Else
			Rewind()
			' Runs exactly Index times; for example, Index 2 gives two MoveNext calls after
			' Rewind.
			For i As Integer = 0 To Index - 1 
				MoveNext()
			Next
		End If
	End Sub
	
	''' <summary>
	''' Created on the first read of Joins, which is also the only point where it is registered with
	''' Query.
	''' </summary>
	Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = new JoinsProxy()
                ' Done once, inside the Nothing check, so later reads return the same proxy that
                ' Query already holds instead of attaching a new one.
                Query.SetJoins(_joins)
            End If

            Return _joins
        End Get
    End Property		
	
	''' <summary>
	''' Validation consists only of the not-null check; the bare Throw rethrows the original
	''' exception with its stack trace intact.
	''' </summary>
	Private Sub ValidaDados(ByVal objCodigoServicoFiscalCNAEInfo As CodigoServicoFiscalCNAEInfo)
		Try
			ValidaDadosNotNull(objCodigoServicoFiscalCNAEInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub ValidaDELETE(ByVal CodigoAec_csfc As String, ByVal NumCsf_csfc As Int32)
	End Sub

	'NOT NULL
	Private Sub ValidaDadosNotNull(ByVal objCodigoServicoFiscalCNAEInfo As CodigoServicoFiscalCNAEInfo)
		' Collects the names of missing required columns, each followed by a comma, so that one
		' exception can report them all together.
		Dim sNotNull As String = ""
		Try
			' Only CodigoAec_csfc is tested, and only against Nothing: an empty string passes,
			' while Nothing makes sNotNull "CodigoAec_csfc,".
			If objCodigoServicoFiscalCNAEInfo.CodigoAec_csfc Is Nothing Then sNotNull += "CodigoAec_csfc,"
			If sNotNull <> "" Then
				' The first argument is an empty string, and the second carries the
				' comma-terminated list of failing columns.
				Throw New ExceptionValoresInvalidos("",sNotNull)
			End if
		Catch ex As Exception
			Throw
		End Try
    End Sub

	''' <summary>
	''' Acts as an in-memory upsert: when rows are loaded, FindByPrimaryKey positions the view on
	''' the Info's key, and reaching EOF means no row matched, so a new row is added; otherwise the
	''' values below overwrite the row that was found. With no rows loaded, a new row is always
	''' added.
	''' </summary>
	Public Overloads Sub AddNew(ByVal objCodigoServicoFiscalCNAEInfo As CodigoServicoFiscalCNAEInfo) 
		Try
            ValidaDados(objCodigoServicoFiscalCNAEInfo)
            If Not (Me.RowCount = 0) Then
            	Me.FindByPrimaryKey(objCodigoServicoFiscalCNAEInfo)
            	If (Me.DefaultView.EOF) Then
            		MyBase.AddNew()
            	End If
            Else
            	MyBase.AddNew()
            End If
		    ' All of this copying lands on whichever row is current after the branch above,
		    ' whether it was just added or was found by key.
		    Me.NumCsf_csfc = objCodigoServicoFiscalCNAEInfo.NumCsf_csfc
		    Me.CodigoAec_csfc = objCodigoServicoFiscalCNAEInfo.CodigoAec_csfc
		    Me.PorcBaseCalculoINSS_csfc = objCodigoServicoFiscalCNAEInfo.PorcBaseCalculoINSS_csfc
		    Me.PorcINSS_csfc = objCodigoServicoFiscalCNAEInfo.PorcINSS_csfc
		    Me.DeduzirNfINSS_csfc = objCodigoServicoFiscalCNAEInfo.DeduzirNfINSS_csfc
		    Me.ReterINSSMenorQueMinimo_csfc = objCodigoServicoFiscalCNAEInfo.ReterINSSMenorQueMinimo_csfc
		    Me.PorcBaseCalculoINSSAdicional_csfc = objCodigoServicoFiscalCNAEInfo.PorcBaseCalculoINSSAdicional_csfc
		    Me.PorcINSSAdicional_csfc = objCodigoServicoFiscalCNAEInfo.PorcINSSAdicional_csfc
		    Me.DeduzirNfINSSAdicional_csfc = objCodigoServicoFiscalCNAEInfo.DeduzirNfINSSAdicional_csfc
            ' Keeps a NULL on the Info as NULL on the row instead of copying the default Byte
            ' value into it.
            If objCodigoServicoFiscalCNAEInfo.IsColumnNull(objCodigoServicoFiscalCNAEInfo.ColumnNames.TipoINSSAdicional_csfc) Then
                Me.SetColumnNull(objCodigoServicoFiscalCNAEInfo.ColumnNames.TipoINSSAdicional_csfc)
            Else
                Me.TipoINSSAdicional_csfc = objCodigoServicoFiscalCNAEInfo.TipoINSSAdicional_csfc
            End if
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Validation runs first, so an Info whose code is Nothing raises ExceptionValoresInvalidos
	''' before MyBase.Insert is reached.
	''' </summary>
	Public Sub Insert(ByVal objCodigoServicoFiscalCNAEInfo As CodigoServicoFiscalCNAEInfo) 
		Try
			ValidaDados(objCodigoServicoFiscalCNAEInfo)
			MyBase.Insert(objCodigoServicoFiscalCNAEInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' The same validation gate as Insert applies, and it runs before the base update is attempted.
	''' </summary>
	Public Sub Alter(ByVal objCodigoServicoFiscalCNAEInfo As CodigoServicoFiscalCNAEInfo) 
		Try
			ValidaDados(objCodigoServicoFiscalCNAEInfo)
			MyBase.Alter(objCodigoServicoFiscalCNAEInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
	''' <summary>
	''' Builds an Info holding only the two key values, with every other field left at its default,
	''' and hands it to the Info-taking Delete.
	''' </summary>
	Public Sub Delete(ByVal CodigoAec_csfc As String, ByVal NumCsf_csfc As Int32) 
		Try
			ValidaDELETE(CodigoAec_csfc, NumCsf_csfc)
			Dim objCodigoServicoFiscalCNAEInfo As CodigoServicoFiscalCNAEInfo = New CodigoServicoFiscalCNAEInfo
		    objCodigoServicoFiscalCNAEInfo.NumCsf_csfc = NumCsf_csfc
		    objCodigoServicoFiscalCNAEInfo.CodigoAec_csfc = CodigoAec_csfc
            Me.Delete(objCodigoServicoFiscalCNAEInfo)
		Catch ex As Exception
			Throw
		End Try
	End Sub
	
    ''' <summary>
    ''' The base Delete runs first. Then, if rows are loaded, the matching row is also removed from
    ''' the local recordset, so the entity's view agrees with the deletion without needing a reload.
    ''' </summary>
    Public Sub Delete(ByVal objCodigoServicoFiscalCNAEInfo As CodigoServicoFiscalCNAEInfo) 
    	Dim objDeleteColecao as CodigoServicoFiscalCNAE = new CodigoServicoFiscalCNAE()

	    Try
            ValidaDELETE(objCodigoServicoFiscalCNAEInfo.CodigoAec_csfc, objCodigoServicoFiscalCNAEInfo.NumCsf_csfc)
	    
            MyBase.Delete(objCodigoServicoFiscalCNAEInfo)
            If Not (Me.RowCount = 0) Then
            	' Saves the cursor and filter because FindByPrimaryKey moves the view;
            	' RestaurarPosicaoFiltro puts them back afterwards.
            	Me.ArmazenarPosicaoEFiltro()

				 ' The search uses a separate Info that holds only the key values, copied from the
				 ' one that was passed in.
				 Dim objCodigoServicoFiscalCNAEChaves As CodigoServicoFiscalCNAEInfo = New CodigoServicoFiscalCNAEInfo
        		 objCodigoServicoFiscalCNAEChaves.NumCsf_csfc = objCodigoServicoFiscalCNAEInfo.NumCsf_csfc
        		 objCodigoServicoFiscalCNAEChaves.CodigoAec_csfc = objCodigoServicoFiscalCNAEInfo.CodigoAec_csfc
        		
        		Me.FindByPrimaryKey(objCodigoServicoFiscalCNAEChaves)
        		' When the key is not among the loaded rows, nothing is removed locally, but the
        		' base Delete has already run.
        		If Not (Me.DefaultView.EOF) Then
					Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
					' Both calls act only on the current record, so other pending changes in the
					' recordset are not accepted along with the deletion.
					Me.AcceptChanges(AffectEnum.adAffectCurrent)
				End If
                
                ' Reached whether or not a row was found, so the saved position and filter are
                ' always restored after the search.
                Me.RestaurarPosicaoFiltro()
			End If

	    Catch ex As Exception
	    	Throw
	    End Try     
    End Sub

    Public Function GetInfoData() As CodigoServicoFiscalCNAEInfo
            Dim objCodigoServicoFiscalCNAEInfo As CodigoServicoFiscalCNAEInfo = New CodigoServicoFiscalCNAEInfo
        ' With no current row, at EOF or BOF as in an empty recordset, the Info object comes
        ' back with every field at its default.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then
			objCodigoServicoFiscalCNAEInfo.NumCsf_csfc = Me.NumCsf_csfc
		    objCodigoServicoFiscalCNAEInfo.CodigoAec_csfc = Me.CodigoAec_csfc
		    objCodigoServicoFiscalCNAEInfo.PorcBaseCalculoINSS_csfc = Me.PorcBaseCalculoINSS_csfc
		    objCodigoServicoFiscalCNAEInfo.PorcINSS_csfc = Me.PorcINSS_csfc
		    objCodigoServicoFiscalCNAEInfo.DeduzirNfINSS_csfc = Me.DeduzirNfINSS_csfc
		    objCodigoServicoFiscalCNAEInfo.ReterINSSMenorQueMinimo_csfc = Me.ReterINSSMenorQueMinimo_csfc
		    objCodigoServicoFiscalCNAEInfo.PorcBaseCalculoINSSAdicional_csfc = Me.PorcBaseCalculoINSSAdicional_csfc
		    objCodigoServicoFiscalCNAEInfo.PorcINSSAdicional_csfc = Me.PorcINSSAdicional_csfc
		    objCodigoServicoFiscalCNAEInfo.DeduzirNfINSSAdicional_csfc = Me.DeduzirNfINSSAdicional_csfc
            ' Mirrors the Info-taking AddNew: a NULL TipoINSSAdicional_csfc leaves the Info's
            ' value at its default instead of reading the column.
            If Not Me.IsColumnNull(ColumnNames.TipoINSSAdicional_csfc) Then
                objCodigoServicoFiscalCNAEInfo.TipoINSSAdicional_csfc = Me.TipoINSSAdicional_csfc
            End If
		End If      
        Return objCodigoServicoFiscalCNAEInfo
    End Function

#Region "Enumerador de Colunas"
''' <summary>
''' Instance properties returning the same strings as the ColumnNames constants, exposed to COM
''' through ComClass, while ColumnNames is marked ComVisible(False).
''' </summary>
<ComClass()> _
Public Class CodigoServicoFiscalCNAEColumnNames
    ''' <summary>
    ''' A public parameterless constructor is what a ComClass type needs for COM clients to create
    ''' it.
    ''' </summary>
    Public Sub New () 
    End Sub
    Public ReadOnly Property NumCsf_csfc() As String 
        Get
            Return "NumCsf_csfc"
        End Get
    End Property
    Public ReadOnly Property CodigoAec_csfc() As String 
        Get
            Return "CodigoAec_csfc"
        End Get
    End Property
    Public ReadOnly Property PorcBaseCalculoINSS_csfc() As String 
        Get
            Return "PorcBaseCalculoINSS_csfc"
        End Get
    End Property
    Public ReadOnly Property PorcINSS_csfc() As String 
        Get
            Return "PorcINSS_csfc"
        End Get
    End Property
    Public ReadOnly Property DeduzirNfINSS_csfc() As String 
        Get
            Return "DeduzirNfINSS_csfc"
        End Get
    End Property
    Public ReadOnly Property ReterINSSMenorQueMinimo_csfc() As String 
        Get
            Return "ReterINSSMenorQueMinimo_csfc"
        End Get
    End Property
    Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfc() As String 
        Get
            Return "PorcBaseCalculoINSSAdicional_csfc"
        End Get
    End Property
    Public ReadOnly Property PorcINSSAdicional_csfc() As String 
        Get
            Return "PorcINSSAdicional_csfc"
        End Get
    End Property
    Public ReadOnly Property DeduzirNfINSSAdicional_csfc() As String 
        Get
            Return "DeduzirNfINSSAdicional_csfc"
        End Get
    End Property
    Public ReadOnly Property TipoINSSAdicional_csfc() As String 
        Get
            Return "TipoINSSAdicional_csfc"
        End Get
    End Property

End Class


    ''' <summary>
    ''' These constants name the columns for the accessors, GetPrimaryKeyFields and the where and
    ''' aggregate tear-offs; because the INSERT takes its column names from the parameter names,
    ''' each constant must equal its parameter's name without "@".
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames
		Public Const NumCsf_csfc As String = "NumCsf_csfc"
		Public Const CodigoAec_csfc As String = "CodigoAec_csfc"
		Public Const PorcBaseCalculoINSS_csfc As String = "PorcBaseCalculoINSS_csfc"
		Public Const PorcINSS_csfc As String = "PorcINSS_csfc"
		Public Const DeduzirNfINSS_csfc As String = "DeduzirNfINSS_csfc"
		Public Const ReterINSSMenorQueMinimo_csfc As String = "ReterINSSMenorQueMinimo_csfc"
		Public Const PorcBaseCalculoINSSAdicional_csfc As String = "PorcBaseCalculoINSSAdicional_csfc"
		Public Const PorcINSSAdicional_csfc As String = "PorcINSSAdicional_csfc"
		Public Const DeduzirNfINSSAdicional_csfc As String = "DeduzirNfINSSAdicional_csfc"
		Public Const TipoINSSAdicional_csfc As String = "TipoINSSAdicional_csfc"
	End Class
#End Region	

#Region "Enumerador de Parametros"

    ''' <summary>
    ''' Every property calls CriaADODBAParameter on each read rather than caching, so each command
    ''' or condition receives its own Parameter object.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

	#Region "NumCsf_csfc"
	Public Shared ReadOnly Property NumCsf_csfc() As Parameter
		Get
			' The name, including its "@" prefix, is what GetInsertCommand strips to get the
			' column name, so it has to match ColumnNames.NumCsf_csfc.
			Return UAUADODBUtil.CriaADODBAParameter("@NumCsf_csfc", System.Data.SqlDbType.Int, 0)
		End Get
	End Property
	#End Region
	
	#Region "CodigoAec_csfc"
	Public Shared ReadOnly Property CodigoAec_csfc() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@CodigoAec_csfc", System.Data.SqlDbType.VarChar, 8)
		End Get
	End Property
	#End Region
	
	#Region "PorcBaseCalculoINSS_csfc"
	Public Shared ReadOnly Property PorcBaseCalculoINSS_csfc() As Parameter
		Get
			' Passes two extra numeric arguments through the DataTypeEnum overload; the three
			' other Double parameters use the same values.
			Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSS_csfc", DataTypeEnum.adDouble, 18, 6)
		End Get
	End Property
	#End Region
	
	#Region "PorcINSS_csfc"
	Public Shared ReadOnly Property PorcINSS_csfc() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@PorcINSS_csfc", DataTypeEnum.adDouble, 18, 6)
		End Get
	End Property
	#End Region
	
	#Region "DeduzirNfINSS_csfc"
	Public Shared ReadOnly Property DeduzirNfINSS_csfc() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSS_csfc", System.Data.SqlDbType.Bit, 0)
		End Get
	End Property
	#End Region
	
	#Region "ReterINSSMenorQueMinimo_csfc"
	Public Shared ReadOnly Property ReterINSSMenorQueMinimo_csfc() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@ReterINSSMenorQueMinimo_csfc", System.Data.SqlDbType.Bit, 0)
		End Get
	End Property
	#End Region
	
	#Region "PorcBaseCalculoINSSAdicional_csfc"
	Public Shared ReadOnly Property PorcBaseCalculoINSSAdicional_csfc() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@PorcBaseCalculoINSSAdicional_csfc", DataTypeEnum.adDouble, 18, 6)
		End Get
	End Property
	#End Region
	
	#Region "PorcINSSAdicional_csfc"
	Public Shared ReadOnly Property PorcINSSAdicional_csfc() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@PorcINSSAdicional_csfc", DataTypeEnum.adDouble, 18, 6)
		End Get
	End Property
	#End Region
	
	#Region "DeduzirNfINSSAdicional_csfc"
	Public Shared ReadOnly Property DeduzirNfINSSAdicional_csfc() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@DeduzirNfINSSAdicional_csfc", System.Data.SqlDbType.Bit, 0)
		End Get
	End Property
	#End Region
	
	#Region "TipoINSSAdicional_csfc"
	Public Shared ReadOnly Property TipoINSSAdicional_csfc() As Parameter
		Get
			Return UAUADODBUtil.CriaADODBAParameter("@TipoINSSAdicional_csfc", System.Data.SqlDbType.TinyInt, 0)
		End Get
	End Property
	#End Region
	

	End Class
#End Region	

#Region "Propriedades de Instância dos Enumeradores de Colunas"

    ''' <summary>
    ''' One instance per entity, holding the Field slots that every typed accessor passes to
    ''' GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()
    ''' <summary>
    ''' One Field property per column, named like the ColumnNames constants so that each accessor
    ''' pairs a slot with its column.
    ''' </summary>
    Private Class MyFields
		
		Public Property NumCsf_csfc As Field
		Public Property CodigoAec_csfc As Field
		Public Property PorcBaseCalculoINSS_csfc As Field
		Public Property PorcINSS_csfc As Field
		Public Property DeduzirNfINSS_csfc As Field
		Public Property ReterINSSMenorQueMinimo_csfc As Field
		Public Property PorcBaseCalculoINSSAdicional_csfc As Field
		Public Property PorcINSSAdicional_csfc As Field
		Public Property DeduzirNfINSSAdicional_csfc As Field
		Public Property TipoINSSAdicional_csfc As Field

    End Class

#End Region
	
#Region "Clausula Where"
    ''' <summary>
    ''' Accumulates equality conditions on the entity's Query. Reading a column property registers a
    ''' condition only the first time it is read, while TearOff registers a new condition on every
    ''' read, and WhereClauseReset clears both the cached conditions and the Query's list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class WhereClause

        #Region "TearOff's"
		
       <System.Runtime.InteropServices.ComVisible(False)> _
       Public class TearOffWhereParameter

			Private _clause as WhereClause
		Public Sub New(ByVal clause as WhereClause)
			Me._clause = clause
		End Sub
		
			''' <summary>
			''' Every read creates a new WhereParameter with the Equals operand and registers it, so
			''' reading the same property twice adds two conditions on that column.
			''' </summary>
			Public ReadOnly Property NumCsf_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.NumCsf_csfc, Parameters.NumCsf_csfc, WhereParameter.Operand.Equals)
					' Registers the condition under QuerySource, and the entity's Query keeps it
					' until FlushWhereParameters runs.
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property CodigoAec_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.CodigoAec_csfc, Parameters.CodigoAec_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property PorcBaseCalculoINSS_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoINSS_csfc, Parameters.PorcBaseCalculoINSS_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property PorcINSS_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcINSS_csfc, Parameters.PorcINSS_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property DeduzirNfINSS_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfINSS_csfc, Parameters.DeduzirNfINSS_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property ReterINSSMenorQueMinimo_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.ReterINSSMenorQueMinimo_csfc, Parameters.ReterINSSMenorQueMinimo_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcBaseCalculoINSSAdicional_csfc, Parameters.PorcBaseCalculoINSSAdicional_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property PorcINSSAdicional_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.PorcINSSAdicional_csfc, Parameters.PorcINSSAdicional_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property DeduzirNfINSSAdicional_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.DeduzirNfINSSAdicional_csfc, Parameters.DeduzirNfINSSAdicional_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
			Public ReadOnly Property TipoINSSAdicional_csfc() As WhereParameter
				Get
					Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoINSSAdicional_csfc, Parameters.TipoINSSAdicional_csfc, WhereParameter.Operand.Equals)
					Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
					Return where
				End Get
			End Property 
		
		End Class

        ''' <summary>
        ''' Created once per WhereClause and bound to it, so the tear-off reaches the same entity as
        ''' the clause.
        ''' </summary>
        Private _tearOff As TearOffWhereParameter = Nothing
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        #End Region	

		''' <summary>
		''' The first read calls the tear-off, which registers the condition; later reads return the
		''' cached object without registering again. Reading Where.NumCsf_csfc three times yields
		''' one condition, but reading TearOff.NumCsf_csfc three times yields three.
		''' </summary>
		Public ReadOnly Property NumCsf_csfc() As WhereParameter 
			Get
				If _NumCsf_csfc_W Is Nothing Then
					_NumCsf_csfc_W = TearOff.NumCsf_csfc
				End If
				Return _NumCsf_csfc_W
			End Get
		End Property

		Public ReadOnly Property CodigoAec_csfc() As WhereParameter 
			Get
				If _CodigoAec_csfc_W Is Nothing Then
					_CodigoAec_csfc_W = TearOff.CodigoAec_csfc
				End If
				Return _CodigoAec_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoINSS_csfc() As WhereParameter 
			Get
				If _PorcBaseCalculoINSS_csfc_W Is Nothing Then
					_PorcBaseCalculoINSS_csfc_W = TearOff.PorcBaseCalculoINSS_csfc
				End If
				Return _PorcBaseCalculoINSS_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcINSS_csfc() As WhereParameter 
			Get
				If _PorcINSS_csfc_W Is Nothing Then
					_PorcINSS_csfc_W = TearOff.PorcINSS_csfc
				End If
				Return _PorcINSS_csfc_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfINSS_csfc() As WhereParameter 
			Get
				If _DeduzirNfINSS_csfc_W Is Nothing Then
					_DeduzirNfINSS_csfc_W = TearOff.DeduzirNfINSS_csfc
				End If
				Return _DeduzirNfINSS_csfc_W
			End Get
		End Property

		Public ReadOnly Property ReterINSSMenorQueMinimo_csfc() As WhereParameter 
			Get
				If _ReterINSSMenorQueMinimo_csfc_W Is Nothing Then
					_ReterINSSMenorQueMinimo_csfc_W = TearOff.ReterINSSMenorQueMinimo_csfc
				End If
				Return _ReterINSSMenorQueMinimo_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfc() As WhereParameter 
			Get
				If _PorcBaseCalculoINSSAdicional_csfc_W Is Nothing Then
					_PorcBaseCalculoINSSAdicional_csfc_W = TearOff.PorcBaseCalculoINSSAdicional_csfc
				End If
				Return _PorcBaseCalculoINSSAdicional_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcINSSAdicional_csfc() As WhereParameter 
			Get
				If _PorcINSSAdicional_csfc_W Is Nothing Then
					_PorcINSSAdicional_csfc_W = TearOff.PorcINSSAdicional_csfc
				End If
				Return _PorcINSSAdicional_csfc_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfINSSAdicional_csfc() As WhereParameter 
			Get
				If _DeduzirNfINSSAdicional_csfc_W Is Nothing Then
					_DeduzirNfINSSAdicional_csfc_W = TearOff.DeduzirNfINSSAdicional_csfc
				End If
				Return _DeduzirNfINSSAdicional_csfc_W
			End Get
		End Property

		Public ReadOnly Property TipoINSSAdicional_csfc() As WhereParameter 
			Get
				If _TipoINSSAdicional_csfc_W Is Nothing Then
					_TipoINSSAdicional_csfc_W = TearOff.TipoINSSAdicional_csfc
				End If
				Return _TipoINSSAdicional_csfc_W
			End Get
		End Property

		''' <summary>
		''' Cached conditions for the properties above; only WhereClauseReset sets them back to
		''' Nothing.
		''' </summary>
		Private _NumCsf_csfc_W As WhereParameter = Nothing
		Private _CodigoAec_csfc_W As WhereParameter = Nothing
		Private _PorcBaseCalculoINSS_csfc_W As WhereParameter = Nothing
		Private _PorcINSS_csfc_W As WhereParameter = Nothing
		Private _DeduzirNfINSS_csfc_W As WhereParameter = Nothing
		Private _ReterINSSMenorQueMinimo_csfc_W As WhereParameter = Nothing
		Private _PorcBaseCalculoINSSAdicional_csfc_W As WhereParameter = Nothing
		Private _PorcINSSAdicional_csfc_W As WhereParameter = Nothing
		Private _DeduzirNfINSSAdicional_csfc_W As WhereParameter = Nothing
		Private _TipoINSSAdicional_csfc_W As WhereParameter = Nothing

	''' <summary>
	''' Both halves are needed: clearing only the cache would leave the old conditions in Query, and
	''' flushing only Query would leave cached parameters that later reads return without
	''' registering them again.
	''' </summary>
	Public Sub WhereClauseReset()

		_NumCsf_csfc_W = Nothing
		_CodigoAec_csfc_W = Nothing
		_PorcBaseCalculoINSS_csfc_W = Nothing
		_PorcINSS_csfc_W = Nothing
		_DeduzirNfINSS_csfc_W = Nothing
		_ReterINSSMenorQueMinimo_csfc_W = Nothing
		_PorcBaseCalculoINSSAdicional_csfc_W = Nothing
		_PorcINSSAdicional_csfc_W = Nothing
		_DeduzirNfINSSAdicional_csfc_W = Nothing
		_TipoINSSAdicional_csfc_W = Nothing
		Me._entity.Query.FlushWhereParameters()
	End Sub
	
	''' <summary>
	''' Nested tear-offs read this private field through _clause._entity, which VB allows because
	''' they are nested inside this class.
	''' </summary>
	Private _entity As BusinessEntity
    Public Sub New(ByVal entity as BusinessEntity)
        Me._entity = entity
    End Sub	
End Class	
#End Region	

#Region "Clausula Agregada"
    ''' <summary>
    ''' Same caching pattern as WhereClause, but registration goes through AddAggregateParameter,
    ''' which takes no table name or operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class AggregateClause 

    	
	#Region "AggregateParameter TearOff's"
	
    	<System.Runtime.InteropServices.ComVisible(False)> _
    	Public Class TearOffAggregateParameter

        	Private _clause as AggregateClause
        	Public Sub New(ByVal clause as AggregateClause)
            	Me._clause = clause
        	End Sub

        	Public ReadOnly Property NumCsf_csfc() As AggregateParameter
            	Get
					' The variable named where holds an aggregate parameter, and each read of a
					' tear-off property registers one more of them.
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumCsf_csfc, Parameters.NumCsf_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property CodigoAec_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodigoAec_csfc, Parameters.CodigoAec_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property PorcBaseCalculoINSS_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoINSS_csfc, Parameters.PorcBaseCalculoINSS_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property PorcINSS_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcINSS_csfc, Parameters.PorcINSS_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property DeduzirNfINSS_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfINSS_csfc, Parameters.DeduzirNfINSS_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property ReterINSSMenorQueMinimo_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ReterINSSMenorQueMinimo_csfc, Parameters.ReterINSSMenorQueMinimo_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcBaseCalculoINSSAdicional_csfc, Parameters.PorcBaseCalculoINSSAdicional_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property PorcINSSAdicional_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PorcINSSAdicional_csfc, Parameters.PorcINSSAdicional_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property DeduzirNfINSSAdicional_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DeduzirNfINSSAdicional_csfc, Parameters.DeduzirNfINSSAdicional_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
		
        	Public ReadOnly Property TipoINSSAdicional_csfc() As AggregateParameter
            	Get
					Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoINSSAdicional_csfc, Parameters.TipoINSSAdicional_csfc)
					Me._clause._entity.Query.AddAggregateParameter(where)
					Return where
				End Get
			End Property 
    	    
    	End Class

    	Private _tearOff As TearOffAggregateParameter = Nothing
    	Public ReadOnly Property TearOff As TearOffAggregateParameter
        	Get
            	If _tearOff Is Nothing Then
                	_tearOff = new TearOffAggregateParameter(Me)
            	End If

            	Return _tearOff
        	End Get
    	End Property 

	#End Region	

		''' <summary>
		''' Caches the first registered aggregate parameter, so repeated reads of this property add
		''' only one entry to Query.
		''' </summary>
		Public ReadOnly Property NumCsf_csfc() As AggregateParameter 
			Get
				If _NumCsf_csfc_W Is Nothing Then
					_NumCsf_csfc_W = TearOff.NumCsf_csfc
				End If
				Return _NumCsf_csfc_W
			End Get
		End Property

		Public ReadOnly Property CodigoAec_csfc() As AggregateParameter 
			Get
				If _CodigoAec_csfc_W Is Nothing Then
					_CodigoAec_csfc_W = TearOff.CodigoAec_csfc
				End If
				Return _CodigoAec_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoINSS_csfc() As AggregateParameter 
			Get
				If _PorcBaseCalculoINSS_csfc_W Is Nothing Then
					_PorcBaseCalculoINSS_csfc_W = TearOff.PorcBaseCalculoINSS_csfc
				End If
				Return _PorcBaseCalculoINSS_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcINSS_csfc() As AggregateParameter 
			Get
				If _PorcINSS_csfc_W Is Nothing Then
					_PorcINSS_csfc_W = TearOff.PorcINSS_csfc
				End If
				Return _PorcINSS_csfc_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfINSS_csfc() As AggregateParameter 
			Get
				If _DeduzirNfINSS_csfc_W Is Nothing Then
					_DeduzirNfINSS_csfc_W = TearOff.DeduzirNfINSS_csfc
				End If
				Return _DeduzirNfINSS_csfc_W
			End Get
		End Property

		Public ReadOnly Property ReterINSSMenorQueMinimo_csfc() As AggregateParameter 
			Get
				If _ReterINSSMenorQueMinimo_csfc_W Is Nothing Then
					_ReterINSSMenorQueMinimo_csfc_W = TearOff.ReterINSSMenorQueMinimo_csfc
				End If
				Return _ReterINSSMenorQueMinimo_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfc() As AggregateParameter 
			Get
				If _PorcBaseCalculoINSSAdicional_csfc_W Is Nothing Then
					_PorcBaseCalculoINSSAdicional_csfc_W = TearOff.PorcBaseCalculoINSSAdicional_csfc
				End If
				Return _PorcBaseCalculoINSSAdicional_csfc_W
			End Get
		End Property

		Public ReadOnly Property PorcINSSAdicional_csfc() As AggregateParameter 
			Get
				If _PorcINSSAdicional_csfc_W Is Nothing Then
					_PorcINSSAdicional_csfc_W = TearOff.PorcINSSAdicional_csfc
				End If
				Return _PorcINSSAdicional_csfc_W
			End Get
		End Property

		Public ReadOnly Property DeduzirNfINSSAdicional_csfc() As AggregateParameter 
			Get
				If _DeduzirNfINSSAdicional_csfc_W Is Nothing Then
					_DeduzirNfINSSAdicional_csfc_W = TearOff.DeduzirNfINSSAdicional_csfc
				End If
				Return _DeduzirNfINSSAdicional_csfc_W
			End Get
		End Property

		Public ReadOnly Property TipoINSSAdicional_csfc() As AggregateParameter 
			Get
				If _TipoINSSAdicional_csfc_W Is Nothing Then
					_TipoINSSAdicional_csfc_W = TearOff.TipoINSSAdicional_csfc
				End If
				Return _TipoINSSAdicional_csfc_W
			End Get
		End Property

		Private _NumCsf_csfc_W As AggregateParameter = Nothing
		Private _CodigoAec_csfc_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoINSS_csfc_W As AggregateParameter = Nothing
		Private _PorcINSS_csfc_W As AggregateParameter = Nothing
		Private _DeduzirNfINSS_csfc_W As AggregateParameter = Nothing
		Private _ReterINSSMenorQueMinimo_csfc_W As AggregateParameter = Nothing
		Private _PorcBaseCalculoINSSAdicional_csfc_W As AggregateParameter = Nothing
		Private _PorcINSSAdicional_csfc_W As AggregateParameter = Nothing
		Private _DeduzirNfINSSAdicional_csfc_W As AggregateParameter = Nothing
		Private _TipoINSSAdicional_csfc_W As AggregateParameter = Nothing


	''' <summary>
	''' Clears the cached parameters and flushes Query together, for the same reason as
	''' WhereClauseReset.
	''' </summary>
	Public Sub AggregateClauseReset()

		_NumCsf_csfc_W = Nothing
		_CodigoAec_csfc_W = Nothing
		_PorcBaseCalculoINSS_csfc_W = Nothing
		_PorcINSS_csfc_W = Nothing
		_DeduzirNfINSS_csfc_W = Nothing
		_ReterINSSMenorQueMinimo_csfc_W = Nothing
		_PorcBaseCalculoINSSAdicional_csfc_W = Nothing
		_PorcINSSAdicional_csfc_W = Nothing
		_DeduzirNfINSSAdicional_csfc_W = Nothing
		_TipoINSSAdicional_csfc_W = Nothing
		Me._entity.Query.FlushAggregateParameters()

	End Sub
	
	Private _entity As BusinessEntity
	
	Public Sub New(ByVal entity As BusinessEntity)
		Me._entity = entity
	End Sub
		
	End Class
#End Region	
	
#Region "Conjunto de Clausulas de Join"

	''' <summary>
	''' Wraps one JoinParameter from JoinsProxy, with cached condition fields and a tear-off that
	''' looks up existing conditions by column name before it creates any.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinClause
    	Private _NumCsf_csfc_J As JoinCondition = Nothing
    	Private _CodigoAec_csfc_J As JoinCondition = Nothing
    	Private _PorcBaseCalculoINSS_csfc_J As JoinCondition = Nothing
    	Private _PorcINSS_csfc_J As JoinCondition = Nothing
    	Private _DeduzirNfINSS_csfc_J As JoinCondition = Nothing
    	Private _ReterINSSMenorQueMinimo_csfc_J As JoinCondition = Nothing
    	Private _PorcBaseCalculoINSSAdicional_csfc_J As JoinCondition = Nothing
    	Private _PorcINSSAdicional_csfc_J As JoinCondition = Nothing
    	Private _DeduzirNfINSSAdicional_csfc_J As JoinCondition = Nothing
    	Private _TipoINSSAdicional_csfc_J As JoinCondition = Nothing

		<System.Runtime.InteropServices.ComVisible(False)> _
		Public Class TearOffJoinParameter	
        	''' <summary>
        	''' Holds the JoinParameter directly rather than the JoinClause, since both the lookup
        	''' and the registration act on its JoinConditions.
        	''' </summary>
        	Private _clause as JoinParameter
        	Public Sub New(ByVal clause as JoinParameter)
            	Me._clause = clause
        	End Sub
        	
		
        	Public ReadOnly Property NumCsf_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					' Unlike the where tear-off, an existing condition stored under the same
					' column-name key is reused, so repeated reads do not add duplicates.
					If (Me._clause.JoinConditions.ContainsKey("NumCsf_csfc")) Then
						where = Me._clause.JoinConditions("NumCsf_csfc")
					Else
						' New conditions carry the literal table name "CodigoServicoFiscalCNAE"
						' rather than QuerySource, and the Equals operand.
						where = New JoinCondition("NumCsf_csfc", _CodigoServicoFiscalCNAE.Parameters.NumCsf_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property CodigoAec_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("CodigoAec_csfc")) Then
						where = Me._clause.JoinConditions("CodigoAec_csfc")
					Else
						where = New JoinCondition("CodigoAec_csfc", _CodigoServicoFiscalCNAE.Parameters.CodigoAec_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property PorcBaseCalculoINSS_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoINSS_csfc")) Then
						where = Me._clause.JoinConditions("PorcBaseCalculoINSS_csfc")
					Else
						where = New JoinCondition("PorcBaseCalculoINSS_csfc", _CodigoServicoFiscalCNAE.Parameters.PorcBaseCalculoINSS_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property PorcINSS_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("PorcINSS_csfc")) Then
						where = Me._clause.JoinConditions("PorcINSS_csfc")
					Else
						where = New JoinCondition("PorcINSS_csfc", _CodigoServicoFiscalCNAE.Parameters.PorcINSS_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property DeduzirNfINSS_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("DeduzirNfINSS_csfc")) Then
						where = Me._clause.JoinConditions("DeduzirNfINSS_csfc")
					Else
						where = New JoinCondition("DeduzirNfINSS_csfc", _CodigoServicoFiscalCNAE.Parameters.DeduzirNfINSS_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property ReterINSSMenorQueMinimo_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("ReterINSSMenorQueMinimo_csfc")) Then
						where = Me._clause.JoinConditions("ReterINSSMenorQueMinimo_csfc")
					Else
						where = New JoinCondition("ReterINSSMenorQueMinimo_csfc", _CodigoServicoFiscalCNAE.Parameters.ReterINSSMenorQueMinimo_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("PorcBaseCalculoINSSAdicional_csfc")) Then
						where = Me._clause.JoinConditions("PorcBaseCalculoINSSAdicional_csfc")
					Else
						where = New JoinCondition("PorcBaseCalculoINSSAdicional_csfc", _CodigoServicoFiscalCNAE.Parameters.PorcBaseCalculoINSSAdicional_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property PorcINSSAdicional_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("PorcINSSAdicional_csfc")) Then
						where = Me._clause.JoinConditions("PorcINSSAdicional_csfc")
					Else
						where = New JoinCondition("PorcINSSAdicional_csfc", _CodigoServicoFiscalCNAE.Parameters.PorcINSSAdicional_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property DeduzirNfINSSAdicional_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("DeduzirNfINSSAdicional_csfc")) Then
						where = Me._clause.JoinConditions("DeduzirNfINSSAdicional_csfc")
					Else
						where = New JoinCondition("DeduzirNfINSSAdicional_csfc", _CodigoServicoFiscalCNAE.Parameters.DeduzirNfINSSAdicional_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
        	Public ReadOnly Property TipoINSSAdicional_csfc() As JoinCondition
            	Get
					Dim where As JoinCondition
					If (Me._clause.JoinConditions.ContainsKey("TipoINSSAdicional_csfc")) Then
						where = Me._clause.JoinConditions("TipoINSSAdicional_csfc")
					Else
						where = New JoinCondition("TipoINSSAdicional_csfc", _CodigoServicoFiscalCNAE.Parameters.TipoINSSAdicional_csfc, "", WhereParameter.Operand.Equals, False, Nothing, "CodigoServicoFiscalCNAE")
						Me._clause.AddJoinCondition(where)
					End If
					Return where
				End Get
			End Property
		
		End Class

		Private _tearOff As TearOffJoinParameter = Nothing
		Public ReadOnly Property TearOff As TearOffJoinParameter
			Get
				If _tearOff Is Nothing Then
					' Built on _joinParameter, so conditions land in the wrapped JoinParameter and
					' not on this wrapper.
					_tearOff = New TearOffJoinParameter(Me._joinParameter)
				End If
				Return _tearOff
			End Get
		End Property
		
		Private _joinParameter as JoinParameter
		Public Sub New(ByVal JParameter as JoinParameter)
			Me._joinParameter = JParameter
		End Sub
		
		''' <summary>
		''' Forwards to the JoinParameter, so result columns are recorded there and not on this
		''' wrapper.
		''' </summary>
		Public Sub AddResultColumn(ByVal ColumnName as String) 
			Me._joinParameter.AddResultColumnFromJoinedTable(ColumnName)
		End Sub
		
		Public Sub ClearResultColumn()
			Me._joinParameter.ClearResultColumnFromJoinedTable()
		End Sub
			
		''' <summary>
		''' Empties the JoinParameter's conditions and this wrapper's caches together; clearing only
		''' the dictionary would leave the cached properties returning conditions that are no longer
		''' registered.
		''' </summary>
		Protected Sub ClearJoinConditions()
			Me._joinParameter.JoinConditions.Clear()
			Me._NumCsf_csfc_J = Nothing
			Me._CodigoAec_csfc_J = Nothing
			Me._PorcBaseCalculoINSS_csfc_J = Nothing
			Me._PorcINSS_csfc_J = Nothing
			Me._DeduzirNfINSS_csfc_J = Nothing
			Me._ReterINSSMenorQueMinimo_csfc_J = Nothing
			Me._PorcBaseCalculoINSSAdicional_csfc_J = Nothing
			Me._PorcINSSAdicional_csfc_J = Nothing
			Me._DeduzirNfINSSAdicional_csfc_J = Nothing
			Me._TipoINSSAdicional_csfc_J = Nothing
		End Sub
		
		Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter as Parameter, Optional ByVal Operand as WhereParameter.Operand = WhereParameter.Operand.Equals) As JoinCondition
			Dim C as String
			If (FromJoinClause Is Nothing) Then
				C = ColumnParameter.Name.Replace("@", "")
			Else
				' Reading the private _joinParameter of another JoinClause is allowed because both
				' belong to the same class.
				C = "[" & FromJoinClause._joinParameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
			End If
			
			Dim where As JoinCondition
			If (Me._joinParameter.JoinConditions.ContainsKey(C)) Then
				where = Me._joinParameter.JoinConditions(C)
			Else
				' Passes Nothing for the table argument where the tear-off passes the literal
				' table name.
				where = New JoinCondition(C, ColumnParameter, "", Operand, False, Nothing, Nothing)
				Me._joinParameter.AddJoinCondition(where)
			End If
			Return where
		End Function
				
#Region "TearOff Implicito na Classe JoinClause"
		
			''' <summary>
			''' Caches the tear-off result on this wrapper, while the tear-off itself also finds any
			''' existing condition in the JoinParameter, so a new wrapper for the same alias still
			''' reuses earlier conditions.
			''' </summary>
			Public ReadOnly Property NumCsf_csfc() As JoinCondition
            	Get
					If _NumCsf_csfc_J Is Nothing Then
						_NumCsf_csfc_J = TearOff.NumCsf_csfc
					End If
					Return _NumCsf_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property CodigoAec_csfc() As JoinCondition
            	Get
					If _CodigoAec_csfc_J Is Nothing Then
						_CodigoAec_csfc_J = TearOff.CodigoAec_csfc
					End If
					Return _CodigoAec_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property PorcBaseCalculoINSS_csfc() As JoinCondition
            	Get
					If _PorcBaseCalculoINSS_csfc_J Is Nothing Then
						_PorcBaseCalculoINSS_csfc_J = TearOff.PorcBaseCalculoINSS_csfc
					End If
					Return _PorcBaseCalculoINSS_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property PorcINSS_csfc() As JoinCondition
            	Get
					If _PorcINSS_csfc_J Is Nothing Then
						_PorcINSS_csfc_J = TearOff.PorcINSS_csfc
					End If
					Return _PorcINSS_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property DeduzirNfINSS_csfc() As JoinCondition
            	Get
					If _DeduzirNfINSS_csfc_J Is Nothing Then
						_DeduzirNfINSS_csfc_J = TearOff.DeduzirNfINSS_csfc
					End If
					Return _DeduzirNfINSS_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property ReterINSSMenorQueMinimo_csfc() As JoinCondition
            	Get
					If _ReterINSSMenorQueMinimo_csfc_J Is Nothing Then
						_ReterINSSMenorQueMinimo_csfc_J = TearOff.ReterINSSMenorQueMinimo_csfc
					End If
					Return _ReterINSSMenorQueMinimo_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property PorcBaseCalculoINSSAdicional_csfc() As JoinCondition
            	Get
					If _PorcBaseCalculoINSSAdicional_csfc_J Is Nothing Then
						_PorcBaseCalculoINSSAdicional_csfc_J = TearOff.PorcBaseCalculoINSSAdicional_csfc
					End If
					Return _PorcBaseCalculoINSSAdicional_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property PorcINSSAdicional_csfc() As JoinCondition
            	Get
					If _PorcINSSAdicional_csfc_J Is Nothing Then
						_PorcINSSAdicional_csfc_J = TearOff.PorcINSSAdicional_csfc
					End If
					Return _PorcINSSAdicional_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property DeduzirNfINSSAdicional_csfc() As JoinCondition
            	Get
					If _DeduzirNfINSSAdicional_csfc_J Is Nothing Then
						_DeduzirNfINSSAdicional_csfc_J = TearOff.DeduzirNfINSSAdicional_csfc
					End If
					Return _DeduzirNfINSSAdicional_csfc_J
				End Get
			End Property
		
			Public ReadOnly Property TipoINSSAdicional_csfc() As JoinCondition
            	Get
					If _TipoINSSAdicional_csfc_J Is Nothing Then
						_TipoINSSAdicional_csfc_J = TearOff.TipoINSSAdicional_csfc
					End If
					Return _TipoINSSAdicional_csfc_J
				End Get
			End Property
		
#End Region

	End Class

	#Region "JoinProxy class"
	''' <summary>
	''' Joins hands out this ListJoinsParameter subclass; indexing it by alias wraps the stored
	''' JoinParameter in a JoinClause.
	''' </summary>
	<System.Runtime.InteropServices.ComVisible(False)> _
	Public Class JoinsProxy
		Inherits ListJoinsParameter

		Default Public ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
			Get
  				' An alias that is not present yields Nothing instead of an exception, so callers
  				' must check the result before using it.
  				If (Me.Contains(JoinedAlias)) Then
					' Each read builds a new wrapper, so the wrapper's cached condition fields do
					' not carry over between reads, while conditions already stored in the
					' JoinParameter do.
					Return New JoinClause(MyBase.Item(JoinedAlias)) 
				End If
				Return Nothing
			End Get
		End Property

	End Class
	#End Region	

#End Region	

End Class
