' Maps the SiSaida table onto an ADO-backed entity. Typed and string properties read and write the
' columns of the current recordset row, and the insert, update and delete commands are all built
' from one shared parameter list. The public write methods validate a SiSaidaInfo object first and
' then hand it to the base entity, and AddNew and Delete also keep the loaded recordset in step.
' Where, Aggregate and Joins lazily build nested helpers that register conditions on the base
' Query, caching one object per column until their reset methods clear them. Num_sisai is both the
' key and the identity column, so inserts leave it out and read it back.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Declared MustInherit, so only a derived class can be created. Every property below works against
''' the row the base SqlClientEntity cursor points at. Callers therefore position the recordset
''' first, through LoadAll, LoadByPrimaryKey, Item or FindByPrimaryKey, and only then read or write
''' values.
''' </summary>
Public MustInherit Class _SiSaida
   Inherits SqlClientEntity

   Public Sub New() 
      ' QuerySource is the table name that LoadAll, LoadByPrimaryKey, the three command builders
      ' and the where helpers splice into SQL or pass to Query. Setting it in the constructor
      ' makes it available before any of them can run.
      Me.QuerySource = "SiSaida"
   End Sub 

    ''' <summary>
    ''' Adds an empty row through the base entity with no validation. The overload taking
    ''' SiSaidaInfo further down validates and fills the row instead.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
        
    End Sub

    ''' <summary>
    ''' Loads every row with a plain text command. params is Nothing because the statement has no
    ''' placeholders, and the Boolean returned is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim params As ListDictionary = Nothing
        

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, params, CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_sisai As Integer) As Boolean

        Dim params As ListDictionary = New ListDictionary()
        Dim wherePK As String = ""
        
        params.Add(_SiSaida.Parameters.Num_sisai, Num_sisai)

        Dim sqlParamNames As String = UAUADODBUtil.CriaDeclaracaoParametros(params)
        
        sqlParamNames += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePK 
        ' wherePK is filled only after the SELECT text has been appended, so the key condition
        ' enters the SQL through the concatenation in the Return statement.
        wherePK = MyBase.GetWherePrimaryKey()
        

        Return MyBase.LoadFromSql(sqlParamNames & wherePK, params, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cache for the COM-visible column-name object, created on the first call to ColumnNamesCOM
    ''' and then reused for the entity's lifetime.
    ''' </summary>
    Private _columnNamesCOM As SiSaidaColumnNames
    ''' <summary>
    ''' Lazily creates one SiSaidaColumnNames per entity, so repeated calls from COM clients return
    ''' the same instance.
    ''' </summary>
    Public Function ColumnNamesCOM() As SiSaidaColumnNames
        If(_columnNamesCOM Is Nothing) Then
            _columnNamesCOM = New SiSaidaColumnNames()
        End If 

        Return _columnNamesCOM
    End Function
    
    ''' <summary>
    ''' Each typed property passes its MyFields slot and its column name to GetField, then converts
    ''' the result with the matching typed helper. The CLR type follows the parameter declared in
    ''' Parameters: SmallInt maps to Short, Int to Integer, VarChar to String, DateTime to DateTime,
    ''' and the adDouble columns map to Double. All are Overridable, so a subclass can intercept
    ''' single columns, and the s_ string setters route through these setters.
    ''' </summary>
    Public Overridable Property Num_sisai As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_sisai, ColumnNames.Num_sisai))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Num_sisai, ColumnNames.Num_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Short matches the SmallInt parameter, so values outside -32768 to 32767 cannot be assigned
    ''' here. s_Empresa_sisai parses its text with SetShortAsString before calling this setter.
    ''' </summary>
    Public Overridable Property Empresa_sisai As Short
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_sisai, ColumnNames.Empresa_sisai))
        End Get
        Set
            MyBase.SetShort(MyBase.GetField(fields.Empresa_sisai, ColumnNames.Empresa_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the string columns that ValidaDadosNotNull rejects when it is Nothing. Its parameter
    ''' is declared as VarChar with size 5.
    ''' </summary>
    Public Overridable Property Obra_sisai As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_sisai, ColumnNames.Obra_sisai))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Obra_sisai, ColumnNames.Obra_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with no not-null check in ValidaDadosNotNull. AddNew(info) and GetInfoData
    ''' copy it like every other non-key column.
    ''' </summary>
    Public Overridable Property NumSai_sisai As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumSai_sisai, ColumnNames.NumSai_sisai))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumSai_sisai, ColumnNames.NumSai_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column copied by AddNew(info) and GetInfoData. Its parameter is declared as Int with
    ''' size 0, like the other integer columns.
    ''' </summary>
    Public Overridable Property NumProc_sisai As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_sisai, ColumnNames.NumProc_sisai))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_sisai, ColumnNames.NumProc_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column required by ValidaDadosNotNull. Its parameter is declared as VarChar with size
    ''' 10.
    ''' </summary>
    Public Overridable Property InsumoProc_sisai As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.InsumoProc_sisai, ColumnNames.InsumoProc_sisai))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.InsumoProc_sisai, ColumnNames.InsumoProc_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column required by ValidaDadosNotNull. Its parameter is the longest VarChar here,
    ''' with size 50.
    ''' </summary>
    Public Overridable Property Item_sisai As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Item_sisai, ColumnNames.Item_sisai))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Item_sisai, ColumnNames.Item_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column without a not-null check. A zero assigned through AddNew(info) is stored as
    ''' zero, not as null.
    ''' </summary>
    Public Overridable Property Prod_sisai As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Prod_sisai, ColumnNames.Prod_sisai))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Prod_sisai, ColumnNames.Prod_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer column with no validation. A null can be stored only through s_Contrato_sisai with
    ''' an empty string.
    ''' </summary>
    Public Overridable Property Contrato_sisai As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Contrato_sisai, ColumnNames.Contrato_sisai))
        End Get
        Set
            MyBase.SetInteger(MyBase.GetField(fields.Contrato_sisai, ColumnNames.Contrato_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column required by ValidaDadosNotNull. Its parameter is declared as VarChar with size
    ''' 10.
    ''' </summary>
    Public Overridable Property Comp_sisai As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Comp_sisai, ColumnNames.Comp_sisai))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.Comp_sisai, ColumnNames.Comp_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' String column required by ValidaDadosNotNull. Its parameter is declared as VarChar with size
    ''' 10.
    ''' </summary>
    Public Overridable Property InsumoPL_sisai As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.InsumoPL_sisai, ColumnNames.InsumoPL_sisai))
        End Get
        Set
            MyBase.SetString(MyBase.GetField(fields.InsumoPL_sisai, ColumnNames.InsumoPL_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' DateTime column read with GetDateTime and written with SetDateTime. Its parameter is
    ''' declared as SqlDbType.DateTime.
    ''' </summary>
    Public Overridable Property PLMes_sisai As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.PLMes_sisai, ColumnNames.PLMes_sisai))
        End Get
        Set
            MyBase.SetDateTime(MyBase.GetField(fields.PLMes_sisai, ColumnNames.PLMes_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses the adDouble overload with the numbers 18 and 6, the same
    ''' pair Total_sisai uses.
    ''' </summary>
    Public Overridable Property QtdeSaida_sisai As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.QtdeSaida_sisai, ColumnNames.QtdeSaida_sisai))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.QtdeSaida_sisai, ColumnNames.QtdeSaida_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses the adDouble overload with 30 and 18, like Preco_sisai
    ''' and ValDiferenca_sisai.
    ''' </summary>
    Public Overridable Property Qtde_sisai As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Qtde_sisai, ColumnNames.Qtde_sisai))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Qtde_sisai, ColumnNames.Qtde_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column. GetInfoData and AddNew(info) copy it without any conversion beyond the Double
    ''' type.
    ''' </summary>
    Public Overridable Property Preco_sisai As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Preco_sisai, ColumnNames.Preco_sisai))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Preco_sisai, ColumnNames.Preco_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses the adDouble overload with 18 and 6. No code here derives
    ''' it from Qtde_sisai or Preco_sisai; it is stored as given.
    ''' </summary>
    Public Overridable Property Total_sisai As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Total_sisai, ColumnNames.Total_sisai))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.Total_sisai, ColumnNames.Total_sisai), Value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses the adDouble overload with 30 and 18. It has no
    ''' validation and is copied like the other doubles.
    ''' </summary>
    Public Overridable Property ValDiferenca_sisai As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.ValDiferenca_sisai, ColumnNames.ValDiferenca_sisai))
        End Get
        Set
            MyBase.SetDouble(MyBase.GetField(fields.ValDiferenca_sisai, ColumnNames.ValDiferenca_sisai), Value)
        End Set
    End Property


    ''' <summary>
    ''' String views of each column. Reading returns String.Empty for a null column, and otherwise
    ''' the typed value formatted by the As-String helper. Writing String.Empty sets the column to
    ''' null, while any other text is parsed and stored through the typed property. Example: setting
    ''' s_Num_sisai to an empty string marks the column null, and a later read returns an empty
    ''' string again, so the null survives a round trip through this property.
    ''' </summary>
    Public Overridable Property s_Num_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Num_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_sisai, ColumnNames.Num_sisai))
            End If
        End Get
        Set
            ' VB string equality treats Nothing as equal to String.Empty, so assigning Nothing
            ' also nulls the column. Text with spaces only is not empty and goes to the parser.
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Num_sisai)
            Else
                ' The parsed value goes through Me.Num_sisai rather than straight to the field, so
                ' an override of the typed property also sees string writes.
                Me.Num_sisai = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Empresa_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Empresa_sisai) Then
                Return String.Empty
            Else
                ' Formatting uses GetShortAsString, matching the Short storage of this column.
                Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_sisai, ColumnNames.Empresa_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Empresa_sisai)
            Else
                ' The text must parse to a value that SetShortAsString and the Short setter
                ' accept. An empty string never reaches the parser.
                Me.Empresa_sisai = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' For string columns the round trip is not exact: a stored empty string and a null both reach
    ''' the caller as String.Empty. Writing that value back therefore stores null.
    ''' </summary>
    Public Overridable Property s_Obra_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Obra_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_sisai, ColumnNames.Obra_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Obra_sisai)
            Else
                ' Non-empty text passes through SetStringAsString and then the typed Obra_sisai
                ' setter, so a subclass override of that property applies here too.
                Me.Obra_sisai = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumSai_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumSai_sisai) Then
                Return String.Empty
            Else
                ' Same integer path as s_Num_sisai, through GetIntegerAsString on read and
                ' SetIntegerAsString on write.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumSai_sisai, ColumnNames.NumSai_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.NumSai_sisai)
            Else
                Me.NumSai_sisai = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NumProc_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.NumProc_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_sisai, ColumnNames.NumProc_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.NumProc_sisai)
            Else
                Me.NumProc_sisai = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_InsumoProc_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.InsumoProc_sisai) Then
                Return String.Empty
            Else
                ' Same string path as s_Obra_sisai: an empty string is indistinguishable from null
                ' when read.
                Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoProc_sisai, ColumnNames.InsumoProc_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.InsumoProc_sisai)
            Else
                Me.InsumoProc_sisai = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Item_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Item_sisai, ColumnNames.Item_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Item_sisai)
            Else
                Me.Item_sisai = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Prod_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Prod_sisai) Then
                Return String.Empty
            Else
                ' Integer text is parsed by SetIntegerAsString. Only an exactly empty string
                ' produces null.
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Prod_sisai, ColumnNames.Prod_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Prod_sisai)
            Else
                Me.Prod_sisai = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Contrato_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Contrato_sisai, ColumnNames.Contrato_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Contrato_sisai)
            Else
                Me.Contrato_sisai = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Comp_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Comp_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Comp_sisai, ColumnNames.Comp_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Comp_sisai)
            Else
                Me.Comp_sisai = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_InsumoPL_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.InsumoPL_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.InsumoPL_sisai, ColumnNames.InsumoPL_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.InsumoPL_sisai)
            Else
                Me.InsumoPL_sisai = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text goes through GetDateTimeAsString and SetDateTimeAsString, so the text read back
    ''' has whatever format those helpers produce. An empty string means null, not a default date.
    ''' </summary>
    Public Overridable Property s_PLMes_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.PLMes_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.PLMes_sisai, ColumnNames.PLMes_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.PLMes_sisai)
            Else
                Me.PLMes_sisai = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The double columns format with GetDoubleAsString and parse with SetDoubleAsString. An empty
    ''' string nulls the column instead of storing zero.
    ''' </summary>
    Public Overridable Property s_QtdeSaida_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.QtdeSaida_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.QtdeSaida_sisai, ColumnNames.QtdeSaida_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.QtdeSaida_sisai)
            Else
                Me.QtdeSaida_sisai = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Qtde_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Qtde_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Qtde_sisai, ColumnNames.Qtde_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Qtde_sisai)
            Else
                Me.Qtde_sisai = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Preco_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Preco_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Preco_sisai, ColumnNames.Preco_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Preco_sisai)
            Else
                ' Parsed text is assigned through Me.Preco_sisai, so the value that reaches
                ' SetDouble is the one SetDoubleAsString returns.
                Me.Preco_sisai = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Total_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Total_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Total_sisai, ColumnNames.Total_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.Total_sisai)
            Else
                Me.Total_sisai = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ValDiferenca_sisai As String
        Get
            If MyBase.IsColumnNull(ColumnNames.ValDiferenca_sisai) Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValDiferenca_sisai, ColumnNames.ValDiferenca_sisai))
            End If
        End Get
        Set
            If String.Empty = value
                MyBase.SetColumnNull(ColumnNames.ValDiferenca_sisai)
            Else
                Me.ValDiferenca_sisai = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on first read with this entity as owner and kept for the entity's lifetime.
    ''' Conditions built through it accumulate on MyBase.Query until WhereClause.WhereClauseReset
    ''' flushes them.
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
    ''' Created once on first read. Aggregate parameters built through it collect on MyBase.Query
    ''' until AggregateClause.AggregateClauseReset flushes them.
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
    ''' Builds a parameterized INSERT that omits the identity column and then reads the generated
    ''' key into an output parameter in the same batch. The column list and the value markers are
    ''' built from the parameter collection itself, so they always have the same count and order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim query As StringBuilder = New StringBuilder

        Dim values As StringBuilder = New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters appends all seventeen parameters with @Num_sisai last. That order is
        ' what lets the positional ? markers below line up with the parameters.
        Me.CreateParameters(cmd)
        Dim enumerator As IEnumerator = Nothing
        Try
            enumerator = cmd.Parameters.GetEnumerator
            While enumerator.MoveNext
                Dim param As UAUADODB.Parameter = CType(enumerator.Current, UAUADODB.Parameter)
                ' The key is left out because the database assigns it. Every other parameter adds
                ' one bracketed column name with the @ removed and one ? marker, each followed by
                ' a comma.
                If param.Name <> _SiSaida.Parameters.Num_sisai.Name Then
                    query.Append("[")
                    query.Append(param.Name.Replace("@", ""))
                    query.Append("],")
                    values.Append("?,")
                End If

            End While
        Finally
            ' The TypeOf test lets the Finally block run whether or not the enumerator implements
            ' IDisposable.
            If TypeOf enumerator Is IDisposable Then
                TryCast(enumerator, IDisposable).Dispose()
            End If

        End Try

        Dim key As UAUADODB.Parameter = New ParameterClass
        ' The key is fetched by its @Num_sisai name from the collection CreateParameters filled,
        ' so the direction change applies to the parameter that is actually sent.
        key = cmd.Parameters.Item(_SiSaida.Parameters.Num_sisai.Name)
        ' Marking the key as output lets the trailing SELECT ? = SCOPE_IDENTITY() write the
        ' identity value produced by this insert into that parameter.
        key.Direction = ParameterDirectionEnum.adParamOutput


        ' With the sixteen non-key parameters, the text becomes INSERT INTO [SiSaida] with the
        ' bracketed columns from [Empresa_sisai] to [ValDiferenca_sisai], then VALUES with sixteen
        ' markers, then SELECT ? = SCOPE_IDENTITY(). ToString(0, Length - 1) drops the final comma
        ' of each builder. That needs at least one non-key parameter, because an empty builder
        ' would give a length of -1. The seventeenth marker binds to @Num_sisai only because that
        ' parameter was appended last.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2}) " & " SELECT {3} = SCOPE_IDENTITY()  ", New Object() {Me.QuerySource, query.ToString(0, query.Length - 1), values.ToString(0, values.Length - 1), "?"})

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seventeen-parameter list as the insert, key included, and leaves the SQL text
    ''' to MyBase.GetSQLUpdate, which receives the whole collection. A column added in
    ''' CreateParameters therefore reaches both commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function
      
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim whereBuilder As StringBuilder = New StringBuilder


        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_SiSaida.Parameters.Num_sisai)
        ' CommandText starts with the text CriaDeclaracaoParametros builds from the command's
        ' parameters. The DELETE is then appended with +=, so both run as one batch in that order.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
  


        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "]" & " WHERE " & MyBase.GetWherePrimaryKey()

        Return cmd

    End Function
      
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_SiSaida.Parameters.Empresa_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Obra_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.NumSai_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.NumProc_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.InsumoProc_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Item_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Prod_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Contrato_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Comp_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.InsumoPL_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.PLMes_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.QtdeSaida_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Qtde_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Preco_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Total_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.ValDiferenca_sisai)
        cmd.Parameters.Append(_SiSaida.Parameters.Num_sisai)
    End Sub

    ''' <summary>
    ''' Names the single key column. The base entity uses it for key conditions, as in
    ''' LoadByPrimaryKey and GetDeleteCommand.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() { "Num_sisai" }
    End Function

    ''' <summary>
    ''' The identity column is the key column itself, which is why the insert leaves it out of the
    ''' column list and reads it back through SCOPE_IDENTITY.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        return "Num_sisai" 
    End Function

    ''' <summary>
    ''' Positions the recordset by zero-based index, always counting forward from the first row.
    ''' With RowCount = 5: Index 2 leaves the cursor on the third row, Index 0 or a negative index
    ''' leaves it on the first, and Index 5 or more advances to the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Int32)

        If Index >= MyBase.RowCount Then
            MyBase.Rewind()

            ' Moving RowCount - 1 times from the first row goes to the last row, so an index
            ' that is too large ends on the last record.
            For i as Integer = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next i
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else 
            MyBase.Rewind()
            For i as Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next i
        End If

    End Sub


    ''' <summary>
    ''' Backing field for Joins. It stays Nothing until the first read, when the proxy is also
    ''' registered with the query.
    ''' </summary>
    Private _joins as JoinsProxy 
    ''' <summary>
    ''' Created on first read and registered with MyBase.Query.SetJoins at that moment only. Later
    ''' reads return the same registered collection, so joins added through it are seen by the query
    ''' without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If(_joins Is Nothing) Then
                _joins = New JoinsProxy
                MyBase.Query.SetJoins(_joins)
            End If 
            Return _joins
        End Get 
    End Property 

    ''' <summary>
    ''' The single validation entry used by AddNew(info), Insert and Alter. It runs the not-null
    ''' check, and any exception, including ExceptionValoresInvalidos, reaches the caller through
    ''' the bare Throw with its stack trace kept.
    ''' </summary>
    Private Sub ValidaDados(ByVal objSiSaidaInfo As SiSaidaInfo)
        Try

            ValidaDadosNotNull(objSiSaidaInfo)

        Catch ex As Exception
            Throw

        End Try

    End Sub

    Private Sub ValidaDELETE(ByVal Num_sisai As Integer)
    End Sub

 
    ''' <summary>
    ''' Collects the name of each failing field in a fixed order, each followed by a comma, and
    ''' throws ExceptionValoresInvalidos once with the whole list so the caller sees every failure
    ''' together. Example: if Obra_sisai and Item_sisai are both Nothing, the list is
    ''' Obra_sisai,Item_sisai, with its trailing comma. String fields are tested with Is Nothing, so
    ''' an empty string passes. Integer and double fields are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objSiSaidaInfo As SiSaidaInfo)
		
        Dim CamposNotNull As String = ""
        try
            
                        
            If objSiSaidaInfo.Obra_sisai Is Nothing Then
                CamposNotNull += "Obra_sisai,"
            End if
                        
            If objSiSaidaInfo.InsumoProc_sisai Is Nothing Then
                CamposNotNull += "InsumoProc_sisai,"
            End if
                        
            If objSiSaidaInfo.Item_sisai Is Nothing Then
                CamposNotNull += "Item_sisai,"
            End if
                        
            If objSiSaidaInfo.Comp_sisai Is Nothing Then
                CamposNotNull += "Comp_sisai,"
            End if
                        
            If objSiSaidaInfo.InsumoPL_sisai Is Nothing Then
                CamposNotNull += "InsumoPL_sisai,"
            End if
                        
            If objSiSaidaInfo.PLMes_sisai = "#12:00:00 AM#" Then
                CamposNotNull += "PLMes_sisai,"
            End if
            
            ' An empty list means every check passed, and the method returns without throwing.
            If CamposNotNull <> "" Then
                Throw New ExceptionValoresInvalidos("", CamposNotNull)
            End If
            
        Catch ex as Exception 
            Throw 
            
        End Try
    End Sub
 
    ''' <summary>
    ''' Validates first, so an invalid info object leaves the recordset untouched. With no rows
    ''' loaded, a row is always added. Otherwise FindByPrimaryKey searches the loaded rows for the
    ''' info's key, and a new row is added only when the search ends at EOF. When a match is found,
    ''' the assignments below overwrite that row in place. Example: with rows 7 and 9 loaded,
    ''' Num_sisai 9 updates row 9, while 12 adds a row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objSiSaidaInfo As SiSaidaInfo)
        Try

            
            ValidaDados(objSiSaidaInfo)

            If Me.RowCount = 0
                MyBase.AddNew()
            Else
                MyBase.FindByPrimaryKey(objSiSaidaInfo)
                If Me.DefaultView.EOF = True
                    MyBase.AddNew()
                End If
            End If
            
            ' Num_sisai is not copied, so a matched row keeps its own key and a new row's key
            ' stays as the base left it. The other sixteen columns are copied in full, including
            ' zero and default values, so no existing value survives an overwrite.
            Me.Empresa_sisai = objSiSaidaInfo.Empresa_sisai
            Me.Obra_sisai = objSiSaidaInfo.Obra_sisai
            Me.NumSai_sisai = objSiSaidaInfo.NumSai_sisai
            Me.NumProc_sisai = objSiSaidaInfo.NumProc_sisai
            Me.InsumoProc_sisai = objSiSaidaInfo.InsumoProc_sisai
            Me.Item_sisai = objSiSaidaInfo.Item_sisai
            Me.Prod_sisai = objSiSaidaInfo.Prod_sisai
            Me.Contrato_sisai = objSiSaidaInfo.Contrato_sisai
            Me.Comp_sisai = objSiSaidaInfo.Comp_sisai
            Me.InsumoPL_sisai = objSiSaidaInfo.InsumoPL_sisai
            Me.PLMes_sisai = objSiSaidaInfo.PLMes_sisai
            Me.QtdeSaida_sisai = objSiSaidaInfo.QtdeSaida_sisai
            Me.Qtde_sisai = objSiSaidaInfo.Qtde_sisai
            Me.Preco_sisai = objSiSaidaInfo.Preco_sisai
            Me.Total_sisai = objSiSaidaInfo.Total_sisai
            Me.ValDiferenca_sisai = objSiSaidaInfo.ValDiferenca_sisai
            
        Catch ex as Exception 
            Throw 
            
        End Try
    End Sub


    ''' <summary>
    ''' Validation runs before MyBase.Insert, so rejected data never reaches the base call. The
    ''' return value is objSiSaidaInfo.Num_sisai as it stands once MyBase.Insert returns.
    ''' </summary>
    Public Function Insert(ByVal objSiSaidaInfo As SiSaidaInfo) As Integer
        Try
        
            
            ValidaDados(objSiSaidaInfo)
            MyBase.Insert(objSiSaidaInfo)
            Return objSiSaidaInfo.Num_sisai 

        Catch ex as Exception 
            Throw 
            
        End Try
    End Function

    ''' <summary>
    ''' Applies the same validation as Insert, then passes the info object to MyBase.Alter. A
    ''' validation failure stops before the base call, and nothing is returned.
    ''' </summary>
    Public Sub Alter(ByVal objSiSaidaInfo As SiSaidaInfo)
        Try
        
            
            ValidaDados(objSiSaidaInfo)
            MyBase.Alter(objSiSaidaInfo)
            
        Catch ex as Exception 
            Throw 
            
        End Try
    End Sub
 
    ''' <summary>
    ''' Wraps the key in a new SiSaidaInfo whose other fields keep their defaults, then forwards it
    ''' to Delete(info). Both overloads therefore share the base delete and the removal of the
    ''' loaded row.
    ''' </summary>
    Public Sub Delete(ByVal Num_sisai As Integer)
        Try
        

            
            ValidaDELETE(Num_sisai)
            
            Dim objSiSaidaInfo As New SiSaidaInfo
            objSiSaidaInfo.Num_sisai = Num_sisai
            Me.Delete(objSiSaidaInfo)

        Catch ex as Exception 
            Throw 
            
        End Try
    End Sub


    ''' <summary>
    ''' Deletes through the base entity first, then mirrors the removal in the loaded recordset. The
    ''' cursor position and filter are saved before the search and restored after it, because
    ''' FindByPrimaryKey moves the cursor. Without that pair, the caller would be left on whatever
    ''' row the search stopped at.
    ''' </summary>
    Public Sub Delete(ByVal objSiSaidaInfo As SiSaidaInfo)
        Dim objSiSaida As New SiSaida
        Try
        

        
            ValidaDELETE(objSiSaidaInfo.Num_sisai)
            MyBase.Delete(objSiSaidaInfo)
            
            ' With no rows loaded there is nothing to remove locally, and the early exit also
            ' skips saving and restoring the position.
            If Me.RowCount = 0
                Exit Sub
            End If
            
            MyBase.ArmazenarPosicaoEFiltro()
            
            ' A fresh info object that carries only the key is used for the search, so the lookup
            ' depends on Num_sisai alone and not on the caller's other fields.
            Dim objSiSaidaInfoFind As New SiSaidaInfo
            objSiSaidaInfoFind.Num_sisai = objSiSaidaInfo.Num_sisai
            
            MyBase.FindByPrimaryKey(objSiSaidaInfoFind)
            
            ' When the key is not among the loaded rows, the search ends at EOF and both the local
            ' delete and AcceptChanges are skipped.
            If Me.DefaultView.EOF = False 
                ' Both calls are limited to the current row through AffectEnum.adAffectCurrent,
                ' which is the row FindByPrimaryKey positioned on.
                Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                Me.AcceptChanges(AffectEnum.adAffectCurrent)
            End If

            ' Restores the position and filter saved by ArmazenarPosicaoEFiltro. It must stay
            ' paired with that call and run after the local delete.
            MyBase.RestaurarPosicaoFiltro()
            
        Catch ex as Exception 
            Throw 
        End Try
        End Sub
    ''' <summary>
    ''' Copies the current row into a new info object. The fields are read only when neither BOF
    ''' nor EOF is true; ADO sets one of them when there is no current row. Otherwise an info
    ''' object with default values is returned.
    ''' </summary>
    Public Function GetInfoData() As SiSaidaInfo
		Dim objInfo As New SiSaidaInfo()
        ' Both flags must be false for the copy to run, so a cursor at either end skips the
        ' property reads.
        If (Me.DefaultView.EOF = False) AndAlso (Me.DefaultView.BOF = False) Then 
            objInfo.Num_sisai = Me.Num_sisai
            objInfo.Empresa_sisai = Me.Empresa_sisai
            objInfo.Obra_sisai = Me.Obra_sisai
            objInfo.NumSai_sisai = Me.NumSai_sisai
            objInfo.NumProc_sisai = Me.NumProc_sisai
            objInfo.InsumoProc_sisai = Me.InsumoProc_sisai
            objInfo.Item_sisai = Me.Item_sisai
            objInfo.Prod_sisai = Me.Prod_sisai
            objInfo.Contrato_sisai = Me.Contrato_sisai
            objInfo.Comp_sisai = Me.Comp_sisai
            objInfo.InsumoPL_sisai = Me.InsumoPL_sisai
            objInfo.PLMes_sisai = Me.PLMes_sisai
            objInfo.QtdeSaida_sisai = Me.QtdeSaida_sisai
            objInfo.Qtde_sisai = Me.Qtde_sisai
            objInfo.Preco_sisai = Me.Preco_sisai
            objInfo.Total_sisai = Me.Total_sisai
            objInfo.ValDiferenca_sisai = Me.ValDiferenca_sisai
            
        End If
        
        Return objInfo
    End Function

    ''' <summary>
    ''' Factory for the ADO parameter of each column. Every property calls CriaADODBAParameter on
    ''' each read instead of caching a result, passing the @ name, the SQL type and a size.
    ''' GetInsertCommand and AddJoinCondition strip the @ from these names to get column names, so
    ''' each name must stay equal to its ColumnNames constant with @ in front.
    ''' </summary>
    <ComVisible(False)>
    Public class Parameters 
        
        Public Shared ReadOnly Property Num_sisai As UAUADODB.Parameter
            get
                ' Int, SmallInt and DateTime parameters pass a size of 0, while the VarChar
                ' parameters pass their lengths.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_sisai", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Empresa_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_sisai", SqlDbType.SmallInt, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Obra_sisai As UAUADODB.Parameter
            get
                ' VarChar sizes: Obra_sisai uses 5; InsumoProc_sisai, Comp_sisai and
                ' InsumoPL_sisai use 10; Item_sisai uses 50.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_sisai", SqlDbType.VarChar, 5)
            End Get
        End Property
    
        Public Shared ReadOnly Property NumSai_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@NumSai_sisai", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property NumProc_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@NumProc_sisai", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property InsumoProc_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoProc_sisai", SqlDbType.VarChar, 10)
            End Get
        End Property
    
        Public Shared ReadOnly Property Item_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_sisai", SqlDbType.VarChar, 50)
            End Get
        End Property
    
        Public Shared ReadOnly Property Prod_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_sisai", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Contrato_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_sisai", SqlDbType.Int, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property Comp_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_sisai", SqlDbType.VarChar, 10)
            End Get
        End Property
    
        Public Shared ReadOnly Property InsumoPL_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@InsumoPL_sisai", SqlDbType.VarChar, 10)
            End Get
        End Property
    
        Public Shared ReadOnly Property PLMes_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@PLMes_sisai", SqlDbType.DateTime, 0)
            End Get
        End Property
    
        Public Shared ReadOnly Property QtdeSaida_sisai As UAUADODB.Parameter
            get
                ' The double columns use an overload with two numbers. QtdeSaida_sisai and
                ' Total_sisai pass 18 and 6, and Qtde_sisai, Preco_sisai and ValDiferenca_sisai
                ' pass 30 and 18.
                Return UAUADODBUtil.CriaADODBAParameter("@QtdeSaida_sisai", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property Qtde_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@Qtde_sisai", UAUADODB.DataTypeEnum.adDouble, 30, 18)
            End Get
        End Property
    
        Public Shared ReadOnly Property Preco_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@Preco_sisai", UAUADODB.DataTypeEnum.adDouble, 30, 18)
            End Get
        End Property
    
        Public Shared ReadOnly Property Total_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@Total_sisai", UAUADODB.DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    
        Public Shared ReadOnly Property ValDiferenca_sisai As UAUADODB.Parameter
            get
                Return UAUADODBUtil.CriaADODBAParameter("@ValDiferenca_sisai", UAUADODB.DataTypeEnum.adDouble, 30, 18)
            End Get
        End Property
    
    End Class

    ''' <summary>
    ''' Instance-property copy of the column names for COM callers, since the ColumnNames constants
    ''' below are marked ComVisible(False). Each string must match its ColumnNames constant.
    ''' </summary>
    <ComClass()>
    Public Class SiSaidaColumnNames

        Public ReadOnly Property Num_sisai() As String
            Get
                Return "Num_sisai"
            End Get
        End Property
        Public ReadOnly Property Empresa_sisai() As String
            Get
                Return "Empresa_sisai"
            End Get
        End Property
        Public ReadOnly Property Obra_sisai() As String
            Get
                Return "Obra_sisai"
            End Get
        End Property
        Public ReadOnly Property NumSai_sisai() As String
            Get
                Return "NumSai_sisai"
            End Get
        End Property
        Public ReadOnly Property NumProc_sisai() As String
            Get
                Return "NumProc_sisai"
            End Get
        End Property
        Public ReadOnly Property InsumoProc_sisai() As String
            Get
                Return "InsumoProc_sisai"
            End Get
        End Property
        Public ReadOnly Property Item_sisai() As String
            Get
                Return "Item_sisai"
            End Get
        End Property
        Public ReadOnly Property Prod_sisai() As String
            Get
                Return "Prod_sisai"
            End Get
        End Property
        Public ReadOnly Property Contrato_sisai() As String
            Get
                Return "Contrato_sisai"
            End Get
        End Property
        Public ReadOnly Property Comp_sisai() As String
            Get
                Return "Comp_sisai"
            End Get
        End Property
        Public ReadOnly Property InsumoPL_sisai() As String
            Get
                Return "InsumoPL_sisai"
            End Get
        End Property
        Public ReadOnly Property PLMes_sisai() As String
            Get
                Return "PLMes_sisai"
            End Get
        End Property
        Public ReadOnly Property QtdeSaida_sisai() As String
            Get
                Return "QtdeSaida_sisai"
            End Get
        End Property
        Public ReadOnly Property Qtde_sisai() As String
            Get
                Return "Qtde_sisai"
            End Get
        End Property
        Public ReadOnly Property Preco_sisai() As String
            Get
                Return "Preco_sisai"
            End Get
        End Property
        Public ReadOnly Property Total_sisai() As String
            Get
                Return "Total_sisai"
            End Get
        End Property
        Public ReadOnly Property ValDiferenca_sisai() As String
            Get
                Return "ValDiferenca_sisai"
            End Get
        End Property

    End Class
    ''' <summary>
    ''' Compile-time column names used by the property accessors, by IsColumnNull and SetColumnNull,
    ''' and by the where, aggregate and join helpers. Each value must equal the column name and the
    ''' matching parameter name without its @.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames 
        
        Public Const Num_sisai As String = "Num_sisai"
        Public Const Empresa_sisai As String = "Empresa_sisai"
        Public Const Obra_sisai As String = "Obra_sisai"
        Public Const NumSai_sisai As String = "NumSai_sisai"
        Public Const NumProc_sisai As String = "NumProc_sisai"
        Public Const InsumoProc_sisai As String = "InsumoProc_sisai"
        Public Const Item_sisai As String = "Item_sisai"
        Public Const Prod_sisai As String = "Prod_sisai"
        Public Const Contrato_sisai As String = "Contrato_sisai"
        Public Const Comp_sisai As String = "Comp_sisai"
        Public Const InsumoPL_sisai As String = "InsumoPL_sisai"
        Public Const PLMes_sisai As String = "PLMes_sisai"
        Public Const QtdeSaida_sisai As String = "QtdeSaida_sisai"
        Public Const Qtde_sisai As String = "Qtde_sisai"
        Public Const Preco_sisai As String = "Preco_sisai"
        Public Const Total_sisai As String = "Total_sisai"
        Public Const ValDiferenca_sisai As String = "ValDiferenca_sisai"
    End Class

    ''' <summary>
    ''' One ADO field slot per column. Every typed property passes its slot, together with the
    ''' column name, to GetField. Being private, the class is reachable only from this entity.
    ''' </summary>
    Private Class MyFields
        Public Property Num_sisai As UAUADODB.Field
        Public Property Empresa_sisai As UAUADODB.Field
        Public Property Obra_sisai As UAUADODB.Field
        Public Property NumSai_sisai As UAUADODB.Field
        Public Property NumProc_sisai As UAUADODB.Field
        Public Property InsumoProc_sisai As UAUADODB.Field
        Public Property Item_sisai As UAUADODB.Field
        Public Property Prod_sisai As UAUADODB.Field
        Public Property Contrato_sisai As UAUADODB.Field
        Public Property Comp_sisai As UAUADODB.Field
        Public Property InsumoPL_sisai As UAUADODB.Field
        Public Property PLMes_sisai As UAUADODB.Field
        Public Property QtdeSaida_sisai As UAUADODB.Field
        Public Property Qtde_sisai As UAUADODB.Field
        Public Property Preco_sisai As UAUADODB.Field
        Public Property Total_sisai As UAUADODB.Field
        Public Property ValDiferenca_sisai As UAUADODB.Field

    End Class

    ''' <summary>
    ''' A single MyFields instance, created with the entity and shared by all of its typed
    ''' properties.
    ''' </summary>
    Dim fields As New MyFields()

    ''' <summary>
    ''' Builds equality conditions on the entity's Query. Each column property caches the
    ''' WhereParameter it gets from TearOff on first read, so repeated reads return and configure
    ''' the same condition instead of registering another. TearOff itself registers a new condition
    ''' on every read, which is how two conditions are placed on one column.
    ''' </summary>
    <ComVisible(False)>
    Public class WhereClause 

        ''' <summary>
        ''' Takes the owning entity as a BusinessEntity. The helpers below use only its Query and
        ''' its QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As BusinessEntity) 
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity

        Private _tearOff As TearOffWhereParameter = Nothing        

        ''' <summary>
        ''' Created once per WhereClause. It holds a reference back to this clause so it can reach
        ''' _entity.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                if _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Num_sisai_W As WhereParameter = Nothing
        ''' <summary>
        ''' Example: reading Where.Num_sisai twice registers one condition and returns the same
        ''' object both times, while reading Where.TearOff.Num_sisai twice registers two separate
        ''' conditions.
        ''' </summary>
        Public ReadOnly Property Num_sisai As WhereParameter
            Get
                If _Num_sisai_W Is Nothing Then
                    _Num_sisai_W = TearOff.Num_sisai
                End If
                Return _Num_sisai_W
            End Get
        End Property

            Private _Empresa_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Empresa_sisai As WhereParameter
            Get
                If _Empresa_sisai_W Is Nothing Then
                    _Empresa_sisai_W = TearOff.Empresa_sisai
                End If
                Return _Empresa_sisai_W
            End Get
        End Property

            Private _Obra_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Obra_sisai As WhereParameter
            Get
                If _Obra_sisai_W Is Nothing Then
                    _Obra_sisai_W = TearOff.Obra_sisai
                End If
                Return _Obra_sisai_W
            End Get
        End Property

            Private _NumSai_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property NumSai_sisai As WhereParameter
            Get
                If _NumSai_sisai_W Is Nothing Then
                    _NumSai_sisai_W = TearOff.NumSai_sisai
                End If
                Return _NumSai_sisai_W
            End Get
        End Property

            Private _NumProc_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property NumProc_sisai As WhereParameter
            Get
                If _NumProc_sisai_W Is Nothing Then
                    _NumProc_sisai_W = TearOff.NumProc_sisai
                End If
                Return _NumProc_sisai_W
            End Get
        End Property

            Private _InsumoProc_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property InsumoProc_sisai As WhereParameter
            Get
                If _InsumoProc_sisai_W Is Nothing Then
                    _InsumoProc_sisai_W = TearOff.InsumoProc_sisai
                End If
                Return _InsumoProc_sisai_W
            End Get
        End Property

            Private _Item_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Item_sisai As WhereParameter
            Get
                If _Item_sisai_W Is Nothing Then
                    _Item_sisai_W = TearOff.Item_sisai
                End If
                Return _Item_sisai_W
            End Get
        End Property

            Private _Prod_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Prod_sisai As WhereParameter
            Get
                If _Prod_sisai_W Is Nothing Then
                    _Prod_sisai_W = TearOff.Prod_sisai
                End If
                Return _Prod_sisai_W
            End Get
        End Property

            Private _Contrato_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Contrato_sisai As WhereParameter
            Get
                If _Contrato_sisai_W Is Nothing Then
                    _Contrato_sisai_W = TearOff.Contrato_sisai
                End If
                Return _Contrato_sisai_W
            End Get
        End Property

            Private _Comp_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Comp_sisai As WhereParameter
            Get
                If _Comp_sisai_W Is Nothing Then
                    _Comp_sisai_W = TearOff.Comp_sisai
                End If
                Return _Comp_sisai_W
            End Get
        End Property

            Private _InsumoPL_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property InsumoPL_sisai As WhereParameter
            Get
                If _InsumoPL_sisai_W Is Nothing Then
                    _InsumoPL_sisai_W = TearOff.InsumoPL_sisai
                End If
                Return _InsumoPL_sisai_W
            End Get
        End Property

            Private _PLMes_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property PLMes_sisai As WhereParameter
            Get
                If _PLMes_sisai_W Is Nothing Then
                    _PLMes_sisai_W = TearOff.PLMes_sisai
                End If
                Return _PLMes_sisai_W
            End Get
        End Property

            Private _QtdeSaida_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property QtdeSaida_sisai As WhereParameter
            Get
                If _QtdeSaida_sisai_W Is Nothing Then
                    _QtdeSaida_sisai_W = TearOff.QtdeSaida_sisai
                End If
                Return _QtdeSaida_sisai_W
            End Get
        End Property

            Private _Qtde_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Qtde_sisai As WhereParameter
            Get
                If _Qtde_sisai_W Is Nothing Then
                    _Qtde_sisai_W = TearOff.Qtde_sisai
                End If
                Return _Qtde_sisai_W
            End Get
        End Property

            Private _Preco_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Preco_sisai As WhereParameter
            Get
                If _Preco_sisai_W Is Nothing Then
                    _Preco_sisai_W = TearOff.Preco_sisai
                End If
                Return _Preco_sisai_W
            End Get
        End Property

            Private _Total_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property Total_sisai As WhereParameter
            Get
                If _Total_sisai_W Is Nothing Then
                    _Total_sisai_W = TearOff.Total_sisai
                End If
                Return _Total_sisai_W
            End Get
        End Property

            Private _ValDiferenca_sisai_W As WhereParameter = Nothing
        Public ReadOnly Property ValDiferenca_sisai As WhereParameter
            Get
                If _ValDiferenca_sisai_W Is Nothing Then
                    _ValDiferenca_sisai_W = TearOff.ValDiferenca_sisai
                End If
                Return _ValDiferenca_sisai_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached condition and calls FlushWhereParameters on the query, so both sides
        ''' are emptied together. Clearing only the caches would leave the old conditions in the
        ''' query, and flushing only the query would let the caches return conditions that are no
        ''' longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_sisai_W = Nothing
            _Empresa_sisai_W = Nothing
            _Obra_sisai_W = Nothing
            _NumSai_sisai_W = Nothing
            _NumProc_sisai_W = Nothing
            _InsumoProc_sisai_W = Nothing
            _Item_sisai_W = Nothing
            _Prod_sisai_W = Nothing
            _Contrato_sisai_W = Nothing
            _Comp_sisai_W = Nothing
            _InsumoPL_sisai_W = Nothing
            _PLMes_sisai_W = Nothing
            _QtdeSaida_sisai_W = Nothing
            _Qtde_sisai_W = Nothing
            _Preco_sisai_W = Nothing
            _Total_sisai_W = Nothing
            _ValDiferenca_sisai_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' Each property builds a new WhereParameter from the column name, a fresh parameter from
        ''' Parameters and the Equal operand. It registers the parameter with the entity's Query
        ''' under QuerySource and returns it for the caller to fill in. Nothing is cached here; the
        ''' caching lives in WhereClause.
        ''' </summary>
        <ComVisible(False)>
        Public class TearOffWhereParameter
            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
    
            Public ReadOnly Property Num_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_sisai, Parameters.Num_sisai, WhereParameter.Operand.Equal)
                    ' Registration happens during the property read, so merely reading a TearOff
                    ' property adds a condition even if the caller never sets a value on it.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_sisai, Parameters.Empresa_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_sisai, Parameters.Obra_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSai_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumSai_sisai, Parameters.NumSai_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumProc_sisai, Parameters.NumProc_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoProc_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoProc_sisai, Parameters.InsumoProc_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_sisai, Parameters.Item_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_sisai, Parameters.Prod_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_sisai, Parameters.Contrato_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_sisai, Parameters.Comp_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPL_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.InsumoPL_sisai, Parameters.InsumoPL_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PLMes_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PLMes_sisai, Parameters.PLMes_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeSaida_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.QtdeSaida_sisai, Parameters.QtdeSaida_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Qtde_sisai, Parameters.Qtde_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Preco_sisai, Parameters.Preco_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Total_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Total_sisai, Parameters.Total_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDiferenca_sisai() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.ValDiferenca_sisai, Parameters.ValDiferenca_sisai, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Reference to the owning WhereClause. Its private _entity is reachable because this
            ''' class is nested inside WhereClause.
            ''' </summary>
            Private _clause as WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Aggregate counterpart of WhereClause. Each column property caches the AggregateParameter
    ''' from its first TearOff read, and TearOff registers a new parameter on every read.
    ''' Registration goes through Query.AddAggregateParameter, which, unlike the where path, is not
    ''' given the table name.
    ''' </summary>
    <ComVisible(false)>
    Public class AggregateClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _entity As BusinessEntity

        Private _tearOff As TearOffAggregateParameter = Nothing

        ''' <summary>
        ''' Created once per AggregateClause and linked back to it, so its properties reach the
        ''' entity's Query.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                if _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property


        Private _Num_sisai_W As AggregateParameter = Nothing
        ''' <summary>
        ''' The first read registers one aggregate on Num_sisai, and later reads return that same
        ''' object until AggregateClauseReset runs.
        ''' </summary>
        Public ReadOnly Property Num_sisai As AggregateParameter
            Get
                If _Num_sisai_W Is Nothing Then
                    _Num_sisai_W = TearOff.Num_sisai
                End If
                Return _Num_sisai_W
            End Get
        End Property

        Private _Empresa_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Empresa_sisai As AggregateParameter
            Get
                If _Empresa_sisai_W Is Nothing Then
                    _Empresa_sisai_W = TearOff.Empresa_sisai
                End If
                Return _Empresa_sisai_W
            End Get
        End Property

        Private _Obra_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Obra_sisai As AggregateParameter
            Get
                If _Obra_sisai_W Is Nothing Then
                    _Obra_sisai_W = TearOff.Obra_sisai
                End If
                Return _Obra_sisai_W
            End Get
        End Property

        Private _NumSai_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property NumSai_sisai As AggregateParameter
            Get
                If _NumSai_sisai_W Is Nothing Then
                    _NumSai_sisai_W = TearOff.NumSai_sisai
                End If
                Return _NumSai_sisai_W
            End Get
        End Property

        Private _NumProc_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property NumProc_sisai As AggregateParameter
            Get
                If _NumProc_sisai_W Is Nothing Then
                    _NumProc_sisai_W = TearOff.NumProc_sisai
                End If
                Return _NumProc_sisai_W
            End Get
        End Property

        Private _InsumoProc_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property InsumoProc_sisai As AggregateParameter
            Get
                If _InsumoProc_sisai_W Is Nothing Then
                    _InsumoProc_sisai_W = TearOff.InsumoProc_sisai
                End If
                Return _InsumoProc_sisai_W
            End Get
        End Property

        Private _Item_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Item_sisai As AggregateParameter
            Get
                If _Item_sisai_W Is Nothing Then
                    _Item_sisai_W = TearOff.Item_sisai
                End If
                Return _Item_sisai_W
            End Get
        End Property

        Private _Prod_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Prod_sisai As AggregateParameter
            Get
                If _Prod_sisai_W Is Nothing Then
                    _Prod_sisai_W = TearOff.Prod_sisai
                End If
                Return _Prod_sisai_W
            End Get
        End Property

        Private _Contrato_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Contrato_sisai As AggregateParameter
            Get
                If _Contrato_sisai_W Is Nothing Then
                    _Contrato_sisai_W = TearOff.Contrato_sisai
                End If
                Return _Contrato_sisai_W
            End Get
        End Property

        Private _Comp_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Comp_sisai As AggregateParameter
            Get
                If _Comp_sisai_W Is Nothing Then
                    _Comp_sisai_W = TearOff.Comp_sisai
                End If
                Return _Comp_sisai_W
            End Get
        End Property

        Private _InsumoPL_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property InsumoPL_sisai As AggregateParameter
            Get
                If _InsumoPL_sisai_W Is Nothing Then
                    _InsumoPL_sisai_W = TearOff.InsumoPL_sisai
                End If
                Return _InsumoPL_sisai_W
            End Get
        End Property

        Private _PLMes_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property PLMes_sisai As AggregateParameter
            Get
                If _PLMes_sisai_W Is Nothing Then
                    _PLMes_sisai_W = TearOff.PLMes_sisai
                End If
                Return _PLMes_sisai_W
            End Get
        End Property

        Private _QtdeSaida_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property QtdeSaida_sisai As AggregateParameter
            Get
                If _QtdeSaida_sisai_W Is Nothing Then
                    _QtdeSaida_sisai_W = TearOff.QtdeSaida_sisai
                End If
                Return _QtdeSaida_sisai_W
            End Get
        End Property

        Private _Qtde_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Qtde_sisai As AggregateParameter
            Get
                If _Qtde_sisai_W Is Nothing Then
                    _Qtde_sisai_W = TearOff.Qtde_sisai
                End If
                Return _Qtde_sisai_W
            End Get
        End Property

        Private _Preco_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Preco_sisai As AggregateParameter
            Get
                If _Preco_sisai_W Is Nothing Then
                    _Preco_sisai_W = TearOff.Preco_sisai
                End If
                Return _Preco_sisai_W
            End Get
        End Property

        Private _Total_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property Total_sisai As AggregateParameter
            Get
                If _Total_sisai_W Is Nothing Then
                    _Total_sisai_W = TearOff.Total_sisai
                End If
                Return _Total_sisai_W
            End Get
        End Property

        Private _ValDiferenca_sisai_W As AggregateParameter = Nothing
        Public ReadOnly Property ValDiferenca_sisai As AggregateParameter
            Get
                If _ValDiferenca_sisai_W Is Nothing Then
                    _ValDiferenca_sisai_W = TearOff.ValDiferenca_sisai
                End If
                Return _ValDiferenca_sisai_W
            End Get
        End Property

        ''' <summary>
        ''' Clears every cached aggregate and then flushes the query's aggregate list, so the next
        ''' property read registers afresh. Doing only one of the two would leave the caches and the
        ''' query out of step.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_sisai_W = Nothing
        _Empresa_sisai_W = Nothing
        _Obra_sisai_W = Nothing
        _NumSai_sisai_W = Nothing
        _NumProc_sisai_W = Nothing
        _InsumoProc_sisai_W = Nothing
        _Item_sisai_W = Nothing
        _Prod_sisai_W = Nothing
        _Contrato_sisai_W = Nothing
        _Comp_sisai_W = Nothing
        _InsumoPL_sisai_W = Nothing
        _PLMes_sisai_W = Nothing
        _QtdeSaida_sisai_W = Nothing
        _Qtde_sisai_W = Nothing
        _Preco_sisai_W = Nothing
        _Total_sisai_W = Nothing
        _ValDiferenca_sisai_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        ''' <summary>
        ''' Each read creates an AggregateParameter from the column name and a fresh parameter, adds
        ''' it to the entity's Query and returns it. Reading the same property twice therefore adds
        ''' two aggregates.
        ''' </summary>
        <ComVisible(False)> 
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_sisai, Parameters.Num_sisai)
                    ' The variable is named where but holds an aggregate. The parameter is added
                    ' as soon as the property is read.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Empresa_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_sisai, Parameters.Empresa_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_sisai, Parameters.Obra_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumSai_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumSai_sisai, Parameters.NumSai_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumProc_sisai, Parameters.NumProc_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoProc_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoProc_sisai, Parameters.InsumoProc_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Item_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_sisai, Parameters.Item_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Prod_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_sisai, Parameters.Prod_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Contrato_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_sisai, Parameters.Contrato_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Comp_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_sisai, Parameters.Comp_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property InsumoPL_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.InsumoPL_sisai, Parameters.InsumoPL_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PLMes_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PLMes_sisai, Parameters.PLMes_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property QtdeSaida_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.QtdeSaida_sisai, Parameters.QtdeSaida_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Qtde_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Qtde_sisai, Parameters.Qtde_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Preco_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Preco_sisai, Parameters.Preco_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Total_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Total_sisai, Parameters.Total_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property ValDiferenca_sisai() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.ValDiferenca_sisai, Parameters.ValDiferenca_sisai)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' Link to the owning AggregateClause, whose private _entity is reachable because this
            ''' class is nested inside it.
            ''' </summary>
            Private _clause as AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wrapper over one JoinParameter, which JoinsProxy hands out by joined alias. Conditions live
    ''' in the JoinParameter's JoinConditions dictionary, keyed by column text. This class only
    ''' caches the JoinCondition objects it has read, so two wrappers over the same JoinParameter
    ''' still reach the same conditions through dictionary lookups.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _joinparameter As JoinParameter

        Private _tearOff As TearOffJoinParameter = Nothing
        ''' <summary>
        ''' Created once per wrapper over the same JoinParameter. Its properties look up or add
        ''' conditions in that parameter's dictionary.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ColumnName as String)
            ' Forwards the column name to the joined table's result-column list on the underlying
            ' JoinParameter.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            ' Empties that result-column list. The join conditions are left in place.
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This clears every condition of the join, including those reached through the cached
        ''' properties. Those cached properties register new conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Num_sisai_J = Nothing
            _Empresa_sisai_J = Nothing
            _Obra_sisai_J = Nothing
            _NumSai_sisai_J = Nothing
            _NumProc_sisai_J = Nothing
            _InsumoProc_sisai_J = Nothing
            _Item_sisai_J = Nothing
            _Prod_sisai_J = Nothing
            _Contrato_sisai_J = Nothing
            _Comp_sisai_J = Nothing
            _InsumoPL_sisai_J = Nothing
            _PLMes_sisai_J = Nothing
            _QtdeSaida_sisai_J = Nothing
            _Qtde_sisai_J = Nothing
            _Preco_sisai_J = Nothing
            _Total_sisai_J = Nothing
            _ValDiferenca_sisai_J = Nothing
        End Sub
    
        ''' <summary>
        ''' Returns the join condition for a column, creating and registering it only when its key
        ''' is not yet in JoinConditions. The key depends on whether a source clause is given.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause as _SiSaida.JoinClause, ByVal ColumnParameter as UAUADODB.Parameter, ByVal Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            If FromJoinClause Is Nothing Then 
				' Without a source clause, the key is the bare column name with @ removed:
				' @Obra_sisai gives Obra_sisai. That is the key TearOffJoinParameter.Obra_sisai
				' uses, so the two paths return one shared condition.
				Dim ColumnName as String = ColumnParameter.Name.Replace("@", "")
				Dim join As JoinCondition
				' An existing key returns the stored condition unchanged, so the Operand of a
				' later call is ignored. The first call for a key fixes its operand.
				If( _joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
					join = _joinparameter.JoinConditions(ColumnName)
				Else
					join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
					_joinparameter.AddJoinCondition(join)
				End If
                Return join
            Else
                ' With a source clause, the key qualifies the column with that clause's joined
                ' alias: alias S2 with @Obra_sisai gives [S2].[Obra_sisai]. The other clause's
                ' private _joinparameter can be read because both are instances of the same class.
                Dim ColumnName As String = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
                Dim join As JoinCondition
                If(_joinparameter.JoinConditions.ContainsKey(ColumnName)) Then
                    join = _joinparameter.JoinConditions(ColumnName)
                Else
                    join = New JoinCondition(ColumnName, ColumnParameter, "", Operand, false, Nothing, Nothing)
                    _joinparameter.AddJoinCondition(join)
                End If
                Return join
            End If
         End Function
         
        Private _Num_sisai_J As JoinCondition = Nothing
        ''' <summary>
        ''' Cached on first read from TearOff. After ClearJoinConditions empties the dictionary and
        ''' this cache, the next read registers a new condition.
        ''' </summary>
        Public ReadOnly Property Num_sisai() As JoinCondition
            Get
                If _Num_sisai_J Is Nothing Then
                    _Num_sisai_J = TearOff.Num_sisai
                End If
                Return _Num_sisai_J
            End Get
        End Property

        Private _Empresa_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Empresa_sisai() As JoinCondition
            Get
                If _Empresa_sisai_J Is Nothing Then
                    _Empresa_sisai_J = TearOff.Empresa_sisai
                End If
                Return _Empresa_sisai_J
            End Get
        End Property

        Private _Obra_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Obra_sisai() As JoinCondition
            Get
                If _Obra_sisai_J Is Nothing Then
                    _Obra_sisai_J = TearOff.Obra_sisai
                End If
                Return _Obra_sisai_J
            End Get
        End Property

        Private _NumSai_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property NumSai_sisai() As JoinCondition
            Get
                If _NumSai_sisai_J Is Nothing Then
                    _NumSai_sisai_J = TearOff.NumSai_sisai
                End If
                Return _NumSai_sisai_J
            End Get
        End Property

        Private _NumProc_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property NumProc_sisai() As JoinCondition
            Get
                If _NumProc_sisai_J Is Nothing Then
                    _NumProc_sisai_J = TearOff.NumProc_sisai
                End If
                Return _NumProc_sisai_J
            End Get
        End Property

        Private _InsumoProc_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property InsumoProc_sisai() As JoinCondition
            Get
                If _InsumoProc_sisai_J Is Nothing Then
                    _InsumoProc_sisai_J = TearOff.InsumoProc_sisai
                End If
                Return _InsumoProc_sisai_J
            End Get
        End Property

        Private _Item_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Item_sisai() As JoinCondition
            Get
                If _Item_sisai_J Is Nothing Then
                    _Item_sisai_J = TearOff.Item_sisai
                End If
                Return _Item_sisai_J
            End Get
        End Property

        Private _Prod_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Prod_sisai() As JoinCondition
            Get
                If _Prod_sisai_J Is Nothing Then
                    _Prod_sisai_J = TearOff.Prod_sisai
                End If
                Return _Prod_sisai_J
            End Get
        End Property

        Private _Contrato_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Contrato_sisai() As JoinCondition
            Get
                If _Contrato_sisai_J Is Nothing Then
                    _Contrato_sisai_J = TearOff.Contrato_sisai
                End If
                Return _Contrato_sisai_J
            End Get
        End Property

        Private _Comp_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Comp_sisai() As JoinCondition
            Get
                If _Comp_sisai_J Is Nothing Then
                    _Comp_sisai_J = TearOff.Comp_sisai
                End If
                Return _Comp_sisai_J
            End Get
        End Property

        Private _InsumoPL_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property InsumoPL_sisai() As JoinCondition
            Get
                If _InsumoPL_sisai_J Is Nothing Then
                    _InsumoPL_sisai_J = TearOff.InsumoPL_sisai
                End If
                Return _InsumoPL_sisai_J
            End Get
        End Property

        Private _PLMes_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property PLMes_sisai() As JoinCondition
            Get
                If _PLMes_sisai_J Is Nothing Then
                    _PLMes_sisai_J = TearOff.PLMes_sisai
                End If
                Return _PLMes_sisai_J
            End Get
        End Property

        Private _QtdeSaida_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property QtdeSaida_sisai() As JoinCondition
            Get
                If _QtdeSaida_sisai_J Is Nothing Then
                    _QtdeSaida_sisai_J = TearOff.QtdeSaida_sisai
                End If
                Return _QtdeSaida_sisai_J
            End Get
        End Property

        Private _Qtde_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Qtde_sisai() As JoinCondition
            Get
                If _Qtde_sisai_J Is Nothing Then
                    _Qtde_sisai_J = TearOff.Qtde_sisai
                End If
                Return _Qtde_sisai_J
            End Get
        End Property

        Private _Preco_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Preco_sisai() As JoinCondition
            Get
                If _Preco_sisai_J Is Nothing Then
                    _Preco_sisai_J = TearOff.Preco_sisai
                End If
                Return _Preco_sisai_J
            End Get
        End Property

        Private _Total_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property Total_sisai() As JoinCondition
            Get
                If _Total_sisai_J Is Nothing Then
                    _Total_sisai_J = TearOff.Total_sisai
                End If
                Return _Total_sisai_J
            End Get
        End Property

        Private _ValDiferenca_sisai_J As JoinCondition = Nothing
        Public ReadOnly Property ValDiferenca_sisai() As JoinCondition
            Get
                If _ValDiferenca_sisai_J Is Nothing Then
                    _ValDiferenca_sisai_J = TearOff.ValDiferenca_sisai
                End If
                Return _ValDiferenca_sisai_J
            End Get
        End Property


    ''' <summary>
    ''' Unlike the where and aggregate tear-offs, each property first looks the column up in
    ''' JoinConditions and reuses an existing entry. Only a missing column gets a new Equal
    ''' condition, which is then added through AddJoinCondition, so repeated reads never duplicate a
    ''' condition.
    ''' </summary>
    <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
        Public ReadOnly Property Num_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Num_sisai)
                Else 
                    ' The last argument names SiSaida as the table of the column. The key is
                    ' ColumnNames.Num_sisai, which matches the unqualified key that
                    ' AddJoinCondition builds when no source clause is given.
                    where = New JoinCondition(ColumnNames.Num_sisai, Parameters.Num_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Empresa_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Empresa_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Empresa_sisai, Parameters.Empresa_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Obra_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Obra_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Obra_sisai, Parameters.Obra_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property NumSai_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.NumSai_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.NumSai_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.NumSai_sisai, Parameters.NumSai_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property NumProc_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.NumProc_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.NumProc_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.NumProc_sisai, Parameters.NumProc_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property InsumoProc_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoProc_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.InsumoProc_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.InsumoProc_sisai, Parameters.InsumoProc_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Item_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Item_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Item_sisai, Parameters.Item_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Prod_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Prod_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Prod_sisai, Parameters.Prod_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Contrato_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Contrato_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Contrato_sisai, Parameters.Contrato_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Comp_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Comp_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Comp_sisai, Parameters.Comp_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property InsumoPL_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.InsumoPL_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.InsumoPL_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.InsumoPL_sisai, Parameters.InsumoPL_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property PLMes_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.PLMes_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.PLMes_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.PLMes_sisai, Parameters.PLMes_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property QtdeSaida_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.QtdeSaida_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.QtdeSaida_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.QtdeSaida_sisai, Parameters.QtdeSaida_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Qtde_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Qtde_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Qtde_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Qtde_sisai, Parameters.Qtde_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Preco_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Preco_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Preco_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Preco_sisai, Parameters.Preco_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property Total_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.Total_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.Total_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.Total_sisai, Parameters.Total_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property

		
        Public ReadOnly Property ValDiferenca_sisai() As JoinCondition
            Get
                Dim where As JoinCondition
                If(Me._clause.JoinConditions.ContainsKey(ColumnNames.ValDiferenca_sisai)) Then
                    where = Me._clause.JoinConditions(ColumnNames.ValDiferenca_sisai)
                Else 
                    where = New JoinCondition(ColumnNames.ValDiferenca_sisai, Parameters.ValDiferenca_sisai, "", WhereParameter.Operand.Equal, False, Nothing, "SiSaida")
                    Me._clause.AddJoinCondition(where)
                End If    
                
                Return where
            End Get
        End Property


            ''' <summary>
            ''' The JoinParameter whose JoinConditions dictionary every property here reads and
            ''' fills.
            ''' </summary>
            Private _clause as JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Collection of joins registered with the query through the Joins property. The indexer adds
    ''' typed access by joined alias.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter
    
        ''' <summary>
        ''' Returns Nothing for an alias that is not in the collection, so callers must check the
        ''' result before using it.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then 
                    ' A new wrapper is created on every call, so the cached properties of an
                    ' earlier wrapper are not shared. Conditions already held by the JoinParameter
                    ' that MyBase.Item returns stay reachable through the TearOff lookups.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If 
            End Get
        End Property

               
    End Class

    

End Class
