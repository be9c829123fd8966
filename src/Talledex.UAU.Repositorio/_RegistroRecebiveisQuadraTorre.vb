' Maps the RegistroRecebiveisQuadraTorre table onto a SqlClientEntity. The abstract class sets the
' table name and exposes typed and string-typed properties for each column of the current
' recordset row. It also builds the ADO insert, update and delete commands that the base class
' runs when it saves. Callers either load rows (LoadAll, LoadByPrimaryKey, or queries shaped
' through Where, Aggregate and Joins) and move through them, or pass
' RegistroRecebiveisQuadraTorreInfo objects to AddNew, Insert and Alter, which check required
' fields first, and to Delete. CreateParameters appends the eight data columns and then Num_rrqt,
' and the positional placeholders in the insert text depend on that order. The nested Where,
' Aggregate and Join classes cache one parameter per column and register it with the base Query on
' first use, so their reset methods clear both the caches and the Query.
Imports System.Text
Imports System.Collections.Specialized
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

''' <summary>
''' Classe gerada automaticamente responsável por acessar os dados da tabela RegistroRecebiveisQuadraTorre no banco de dados
''' </summary>
Public MustInherit Class _RegistroRecebiveisQuadraTorre
    Inherits SqlClientEntity
    ''' <summary>
    ''' QuerySource holds the table name, and every SQL string and clause built below reads it: the
    ''' loads, the insert and delete text, and the where parameters added by the tear-offs.
    ''' </summary>
    Public sub New() 
        Me.QuerySource = "RegistroRecebiveisQuadraTorre"
    End Sub

''' <summary>
''' Adiciona uma nova linha na tabela RegistroRecebiveisQuadraTorre.
''' </summary>
    Public Overloads Overrides Sub AddNew()
        ' Adds an empty row through the base. Unlike the overload that takes an info object, it
        ' checks nothing and copies no values, so every column of the new row starts unset.
        MyBase.AddNew()
        
    End Sub


''' <summary>
''' Carrega todos os dados da tabela RegistroRecebiveisQuadraTorre.
''' </summary>
    Public Function LoadAll() As Boolean

        ' The query text has no placeholders, so Nothing is passed as the parameter list.
        Dim parameters As ListDictionary = Nothing

        ' Selects every row of the table with no filter. The Boolean result is whatever
        ' LoadFromSql reports.
        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function


''' <summary>
''' Carrega todos os dados da tabela RegistroRecebiveisQuadraTorre baseado no PK informado.
''' </summary>
    Public Overridable Function LoadByPrimaryKey(Num_rrqt as Long) As Boolean

        ' The single key value is stored under the Num_rrqt Parameter object. Both the declaration
        ' prefix and the bound value come from this list.
        Dim parameters As ListDictionary = new ListDictionary
        Dim wherePkClause As String = ""

        parameters.Add(_RegistroRecebiveisQuadraTorre.Parameters.Num_rrqt, Num_rrqt)
        
        ' The statement starts with the text CriaDeclaracaoParametros builds from the parameter
        ' list, and the SELECT is appended after it.
        Dim strSQL As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        
        ' wherePkClause is still empty at this point, so strSQL ends with the bare word WHERE. The
        ' condition is filled in on the next line and joined on only in the LoadFromSql call, so
        ' that final concatenation must stay.
        strSQL +=  "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePkClause
        wherePkClause=MyBase.GetWherePrimaryKey()


        ' The final text is the declarations, then SELECT * FROM [table] WHERE, then the base's
        ' primary-key condition. It returns True or False as LoadFromSql reports.
        Return MyBase.LoadFromSql(strSQL + wherePkClause, parameters, CommandTypeEnum.adCmdText)

    End function


    ''' <summary>
    ''' Método auxiliar que retorna um objeto ColumnNames para esta classe.
    ''' </summary>
    Public Function ColumnNamesCOM() As RegistroRecebiveisQuadraTorreColumnNames
        ' Creates one column-name object per entity instance on the first call and returns that
        ' same object on every later call.
        If m_ColumnNamesCOM Is Nothing Then
            m_ColumnNamesCOM = New RegistroRecebiveisQuadraTorreColumnNames
        End If
        Return m_ColumnNamesCOM
    End Function
    ''' <summary>
    ''' Cache for ColumnNamesCOM. It stays Nothing until the first call.
    ''' </summary>
    Private m_ColumnNamesCOM As RegistroRecebiveisQuadraTorreColumnNames


    '=================================================================
    '	Public Overridable Properties
    '	
    '	Property return value represents the value of the specified field.
    '=================================================================

    ''' <summary>
    ''' Chave primária. Type: BigInt, Default: Auto Increment
    ''' </summary>
    Public Overridable Property Num_rrqt As Long
        Get
            ' Reads from the current row. The MyFields slot and the column-name constant are
            ' passed to GetField together, the same pairing every typed accessor below uses.
            Return MyBase.GetLong(MyBase.GetField(fields.Num_rrqt, ColumnNames.Num_rrqt))
        End Get
        Set(ByVal Value As Long)
            ' Writes to the current row. Num_rrqt is also the identity column, so the insert
            ' command leaves it out of the column list and reads it back as an output parameter
            ' instead.
            MyBase.SetLong(MyBase.GetField(fields.Num_rrqt, ColumnNames.Num_rrqt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Type: DateTime
    ''' </summary>
    Public Overridable Property DataCad_rrqt As DateTime
        Get
            ' The property type is DateTime, a value type. s_DataCad_rrqt checks IsColumnNull
            ' before reading, and this accessor does not, so use IsColumnNull or the s_ form to
            ' tell a null apart.
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_rrqt, ColumnNames.DataCad_rrqt))
        End Get
        Set(ByVal Value As DateTime)
            ' The setter always stores a value. Clearing the column to null goes through
            ' s_DataCad_rrqt with an empty string.
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_rrqt, ColumnNames.DataCad_rrqt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Type: VarChar
    ''' </summary>
    Public Overridable Property UsrCad_rrqt As String
        Get
            ' The matching parameter is VarChar with size 8.
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_rrqt, ColumnNames.UsrCad_rrqt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_rrqt, ColumnNames.UsrCad_rrqt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Type: Text
    ''' </summary>
    Public Overridable Property PayloadBody_rrqt As String
        Get
            ' A Text column. Its parameter is sized 2147483647.
            Return MyBase.GetString(MyBase.GetField(fields.PayloadBody_rrqt, ColumnNames.PayloadBody_rrqt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadBody_rrqt, ColumnNames.PayloadBody_rrqt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Type: Text
    ''' </summary>
    Public Overridable Property PayloadResponse_rrqt As String
        Get
            ' A Text column like PayloadBody_rrqt, read and written the same way.
            Return MyBase.GetString(MyBase.GetField(fields.PayloadResponse_rrqt, ColumnNames.PayloadResponse_rrqt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadResponse_rrqt, ColumnNames.PayloadResponse_rrqt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Type: VarChar
    ''' </summary>
    Public Overridable Property TipoOperacao_rrqt As String
        Get
            ' The matching parameter is VarChar with size 1.
            Return MyBase.GetString(MyBase.GetField(fields.TipoOperacao_rrqt, ColumnNames.TipoOperacao_rrqt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.TipoOperacao_rrqt, ColumnNames.TipoOperacao_rrqt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Type: BigInt
    ''' </summary>
    Public Overridable Property NumQTEmpreendimento_rrqt As Long
        Get
            ' A BigInt column mapped to Long. Unlike Num_rrqt, it is neither key nor identity, so
            ' the insert command writes it like any other data column.
            Return MyBase.GetLong(MyBase.GetField(fields.NumQTEmpreendimento_rrqt, ColumnNames.NumQTEmpreendimento_rrqt))
        End Get
        Set(ByVal Value As Long)
            MyBase.SetLong(MyBase.GetField(fields.NumQTEmpreendimento_rrqt, ColumnNames.NumQTEmpreendimento_rrqt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Type: VarChar
    ''' </summary>
    Public Overridable Property RefExtEmpreendimento_rrqt As String
        Get
            ' The matching parameter is VarChar with size 36.
            Return MyBase.GetString(MyBase.GetField(fields.RefExtEmpreendimento_rrqt, ColumnNames.RefExtEmpreendimento_rrqt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.RefExtEmpreendimento_rrqt, ColumnNames.RefExtEmpreendimento_rrqt), Value)
        End Set
    End Property

    ''' <summary>
    ''' Type: Text
    ''' </summary>
    Public Overridable Property PayloadBodyCompleto_rrpt As String
        Get
            ' This column's name ends in _rrpt rather than _rrqt. ColumnNames, Parameters and
            ' MyFields all use the same spelling, so any reference to it must match that spelling
            ' exactly.
            Return MyBase.GetString(MyBase.GetField(fields.PayloadBodyCompleto_rrpt, ColumnNames.PayloadBodyCompleto_rrpt))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.PayloadBodyCompleto_rrpt, ColumnNames.PayloadBodyCompleto_rrpt), Value)
        End Set
    End Property


    '=================================================================
    '	Public Overridable "s_" Methods and Properties
    '
    '	The "s_" indicates that these functions return values as Strings,
    '   and take Strings as input. The String value works both ways... 
    '   on the "Get" it will return the field value as a String. On the 
    '   "Set", it will attempt to parse the String back into it's native 
    '   type. 
    '
    '   These are useful when databinding to the UI, as all data bound
    '   web control properties are Strings.
    '=================================================================

    ''' <summary>
    ''' Chave primária. Type: BigInt, Default: Auto Increment
    ''' </summary>
    Public Overridable Property s_Num_rrqt As String
        Get
            ' A null column reads as the empty string, so an empty value and a null look the same
            ' through this property.
            If Me.IsColumnNull(ColumnNames.Num_rrqt) Then
                Return String.Empty
            Else
                ' Only non-null values reach the base formatter, so GetLongAsString never sees a
                ' null here.
                Return MyBase.GetLongAsString(MyBase.GetField(fields.Num_rrqt, ColumnNames.Num_rrqt))
            End If
        End Get
        Set(ByVal Value As String)
            ' The setter maps the empty string back to a database null. Any other text is parsed
            ' by SetLongAsString and stored through the typed Num_rrqt property, so "" clears the
            ' column and "42" stores 42.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.Num_rrqt)
            Else
                Me.Num_rrqt = MyBase.SetLongAsString(Value)
            End if
        End Set
    End Property

    Public Overridable Property s_DataCad_rrqt As String
        Get
            ' Same null handling as s_Num_rrqt: a null date reads back as "" rather than as a
            ' formatted default date.
            If Me.IsColumnNull(ColumnNames.DataCad_rrqt) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_rrqt, ColumnNames.DataCad_rrqt))
            End If
        End Get
        Set(ByVal Value As String)
            ' Setting "" nulls the date column instead of storing a default DateTime. In Visual
            ' Basic, String.Empty = Nothing is True, so assigning Nothing also nulls it.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.DataCad_rrqt)
            Else
                ' Non-empty text is converted by SetDateTimeAsString and then stored through the
                ' typed property, so it goes through the same write path as a direct assignment.
                Me.DataCad_rrqt = MyBase.SetDateTimeAsString(Value)
            End if
        End Set
    End Property

    Public Overridable Property s_UsrCad_rrqt As String
        Get
            ' For string columns, null and "" both read back as "".
            If Me.IsColumnNull(ColumnNames.UsrCad_rrqt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_rrqt, ColumnNames.UsrCad_rrqt))
            End If
        End Get
        Set(ByVal Value As String)
            ' An empty string can never be stored through this property, because it always becomes
            ' null. To store "" in a string column, use the typed UsrCad_rrqt property.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.UsrCad_rrqt)
            Else
                ' Non-empty text passes through SetStringAsString and then the typed setter.
                Me.UsrCad_rrqt = MyBase.SetStringAsString(Value)
            End if
        End Set
    End Property

    Public Overridable Property s_PayloadBody_rrqt As String
        Get
            ' A null PayloadBody_rrqt reads as "".
            If Me.IsColumnNull(ColumnNames.PayloadBody_rrqt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBody_rrqt, ColumnNames.PayloadBody_rrqt))
            End If
        End Get
        Set(ByVal Value As String)
            ' Both "" and Nothing null the column, by the same Visual Basic string comparison as
            ' above.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PayloadBody_rrqt)
            Else
                Me.PayloadBody_rrqt = MyBase.SetStringAsString(Value)
            End if
        End Set
    End Property

    Public Overridable Property s_PayloadResponse_rrqt As String
        Get
            ' A null PayloadResponse_rrqt reads as "".
            If Me.IsColumnNull(ColumnNames.PayloadResponse_rrqt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadResponse_rrqt, ColumnNames.PayloadResponse_rrqt))
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing nulls the column, and any other text goes through the typed setter.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PayloadResponse_rrqt)
            Else
                Me.PayloadResponse_rrqt = MyBase.SetStringAsString(Value)
            End if
        End Set
    End Property

    Public Overridable Property s_TipoOperacao_rrqt As String
        Get
            ' A null TipoOperacao_rrqt reads as "".
            If Me.IsColumnNull(ColumnNames.TipoOperacao_rrqt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.TipoOperacao_rrqt, ColumnNames.TipoOperacao_rrqt))
            End If
        End Get
        Set(ByVal Value As String)
            ' "" nulls the column. Any other text is stored through the typed property.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.TipoOperacao_rrqt)
            Else
                Me.TipoOperacao_rrqt = MyBase.SetStringAsString(Value)
            End if
        End Set
    End Property

    Public Overridable Property s_NumQTEmpreendimento_rrqt As String
        Get
            ' A null NumQTEmpreendimento_rrqt reads as "", while a value is formatted by
            ' GetLongAsString.
            If Me.IsColumnNull(ColumnNames.NumQTEmpreendimento_rrqt) Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(MyBase.GetField(fields.NumQTEmpreendimento_rrqt, ColumnNames.NumQTEmpreendimento_rrqt))
            End If
        End Get
        Set(ByVal Value As String)
            ' "" nulls the column. Other text is parsed to Long by SetLongAsString before it is
            ' stored, so "7" stores 7.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.NumQTEmpreendimento_rrqt)
            Else
                Me.NumQTEmpreendimento_rrqt = MyBase.SetLongAsString(Value)
            End if
        End Set
    End Property

    Public Overridable Property s_RefExtEmpreendimento_rrqt As String
        Get
            ' A null RefExtEmpreendimento_rrqt reads as "".
            If Me.IsColumnNull(ColumnNames.RefExtEmpreendimento_rrqt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.RefExtEmpreendimento_rrqt, ColumnNames.RefExtEmpreendimento_rrqt))
            End If
        End Get
        Set(ByVal Value As String)
            ' "" or Nothing nulls the column.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.RefExtEmpreendimento_rrqt)
            Else
                Me.RefExtEmpreendimento_rrqt = MyBase.SetStringAsString(Value)
            End if
        End Set
    End Property

    Public Overridable Property s_PayloadBodyCompleto_rrpt As String
        Get
            ' Same pattern for the _rrpt-spelled column: a null reads as "".
            If Me.IsColumnNull(ColumnNames.PayloadBodyCompleto_rrpt) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.PayloadBodyCompleto_rrpt, ColumnNames.PayloadBodyCompleto_rrpt))
            End If
        End Get
        Set(ByVal Value As String)
            ' "" nulls the column. Any other text is stored through PayloadBodyCompleto_rrpt.
            If String.Empty = Value Then
                Me.SetColumnNull(ColumnNames.PayloadBodyCompleto_rrpt)
            Else
                Me.PayloadBodyCompleto_rrpt = MyBase.SetStringAsString(Value)
            End if
        End Set
    End Property

    '=================================================================
    ' Public WhereClause
    '=================================================================        
    Public ReadOnly Property Where As WhereClause
        Get
            ' Built once per entity and reused. Conditions set through it accumulate on the same
            ' Query until WhereClauseReset is called.
            If (Not _whereClause Is Nothing) Then
                Return _whereClause
            End If
            
            _whereClause = New WhereClause(Me)
            
            Return _whereClause
        End Get
    End Property


    '=================================================================
    ' Public AggregateClause
    '=================================================================     

    Public ReadOnly Property Aggregate As AggregateClause
        Get
            ' Built once per entity and reused, like Where. Aggregates stay on the Query until
            ' AggregateClauseReset is called.
            If (Not _aggregateClause Is Nothing) Then
                Return _aggregateClause
            End If
            
            _aggregateClause = new AggregateClause(Me)
            
            Return _aggregateClause
            
        End Get
    End Property


    '=================================================================
    '	Public Overridable Methods
    '=================================================================

    ''' <summary>
    ''' Esse método é chamado no processo de atualização do banco de dados diretamenta pela classe DataProvider.
    ''' (Não deve ser sobrescrita)
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
    
        ' Builds a parameterized INSERT whose column list and placeholder list both come from the
        ' parameters that CreateParameters appends.
        Dim cmd As Command = new CommandClass
        Dim str As StringBuilder = new StringBuilder
        Dim strVals As StringBuilder = new StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' Fills cmd.Parameters in a fixed order: the eight data columns first, then Num_rrqt last.
        CreateParameters(cmd)
        
        Dim param As Parameter
        For Each param In cmd.Parameters
            ' The identity column is skipped so the database assigns it. Each other parameter adds
            ' its name, without the @, as a bracketed column, plus one ? placeholder; for example,
            ' @UsrCad_rrqt adds "[UsrCad_rrqt]," and "?,".
            If param.Name <> Parameters.Num_rrqt.Name Then
                str.Append("[")
                str.Append(param.Name.Replace("@", ""))
                str.Append("],")
                strVals.Append("?,")
            End If
        Next
        
        Dim pNum_rrqt as New ParameterClass
        ' Num_rrqt becomes an output parameter so that the value from SCOPE_IDENTITY can be read
        ' from it after the insert runs.
        cmd.Parameters( Parameters.Num_rrqt.Name ).Direction = ParameterDirectionEnum.adParamOutput
        
        ' ToString(0, Length - 1) drops the trailing comma from each list, which leaves eight
        ' column names and eight ? values. The ninth ?, in the trailing SELECT, binds to Num_rrqt
        ' because that parameter was appended last, so changing the order in CreateParameters
        ' would misalign the positional placeholders.
        cmd.CommandText = String.Format( "INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ",New Object() {Me.QuerySource, str.ToString(0, str.Length - 1), strVals.ToString(0, strVals.Length - 1), "?" }) 
    
        Return cmd
    
    End Function
    
    ''' <summary>
    ''' Esse método é chamado no processo de atualização do banco de dados diretamenta pela classe DataProvider.
    ''' (Não deve ser sobrescrita)
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
    
        ' Uses the same CreateParameters set and order as the insert.
        Dim cmd As Command = new CommandClass
        
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        CreateParameters(cmd)
        ' The base builds the UPDATE text from the parameter collection, so a column added to
        ' CreateParameters reaches both the insert and the update.
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        
        Return cmd
    End Function
    
    ''' <summary>
    ''' Esse método é chamado no processo de atualização do banco de dados diretamenta pela classe DataProvider.
    ''' (Não deve ser sobrescrita)
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        ' The delete binds only the key column.
        Dim strSQL As New StringBuilder
    
        Dim cmd as Command = new CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        
        ' Only the key parameter is appended, because the WHERE clause is the only part of this
        ' statement that needs a value.
        cmd.Parameters.Append( Parameters.Num_rrqt )
        
        ' CommandText starts as the declaration text for that one parameter. The DELETE is
        ' appended after it, using the base's primary-key condition.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        
        Return cmd
        
    End Function
    
    
    ''' <summary>
    ''' Shared by the insert and update commands. Each Parameters property read yields a new factory
    ''' result. Keep Num_rrqt last, because the final placeholder in the insert command depends on
    ''' it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command) 
        
        cmd.Parameters.Append( Parameters.DataCad_rrqt )
        cmd.Parameters.Append( Parameters.UsrCad_rrqt )
        cmd.Parameters.Append( Parameters.PayloadBody_rrqt )
        cmd.Parameters.Append( Parameters.PayloadResponse_rrqt )
        cmd.Parameters.Append( Parameters.TipoOperacao_rrqt )
        cmd.Parameters.Append( Parameters.NumQTEmpreendimento_rrqt )
        cmd.Parameters.Append( Parameters.RefExtEmpreendimento_rrqt )
        cmd.Parameters.Append( Parameters.PayloadBodyCompleto_rrpt )
        cmd.Parameters.Append( Parameters.Num_rrqt )

    End Sub
    
    ''' <summary>
    ''' Obtém um array de strings contendo o nome da(s) coluna(s) PK  nesta tabela.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String() 
        ' A one-element array (upper bound 0) holding the table's only key column.
        Dim PkCols(0) As String
    
        PkCols(0) = "Num_rrqt"
        Return PkCols
    End Function
    
    ''' <summary>
    ''' Obtém o nome da coluna IDENTITY (se houver) coluna nesta tabela.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
    
        ' Same column as the key. The insert command relies on this: it omits the column and reads
        ' it back through SCOPE_IDENTITY.
        Return "Num_rrqt"
    
    End Function


    ''' <summary>
    ''' Posiciona o cursor na linha index; índices menores ou iguais a zero vão para a primeira posição e índices além do fim vão para o fim.
    ''' </summary>
    Public Sub Item(ByVal Index as Integer)
    
        Dim i As Integer
        ' An index at or past RowCount lands on the last row: after Rewind, the loop runs RowCount
        ' - 1 times. With RowCount 5 and Index 9 there are four MoveNext calls, ending on the
        ' fifth row; with RowCount 0 the loop bound is -2, so the loop does not run.
        If Index >= MyBase.RowCount Then
            MyBase.Rewind()
            For i = 0 To MyBase.RowCount - 2
                MyBase.MoveNext()
            Next
        Else If Index <= 0 Then
            MyBase.Rewind()
            Return
        Else
            ' Otherwise the cursor moves Index steps from the first row, so positions are
            ' zero-based: Index 2 ends on the third row.
            MyBase.Rewind()
            For i = 0 To index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' Created on first use and registered with the base Query once through SetJoins. Later
            ' reads return the same proxy, so joins added through it stay on the query.
            If _Joins Is Nothing Then
                _Joins = new JoinsProxy()
                MyBase.Query.SetJoins( _joins )
            End If

            Return _Joins
        End Get
    End Property

    ''' <summary>
    ''' Backing field for Joins. It stays Nothing until the first read.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' Runs the not-null checks. Any exception from them propagates unchanged, because the Catch
    ''' rethrows with a bare Throw.
    ''' </summary>
    Private Sub ValidaDados (ByVal objRegistroRecebiveisQuadraTorreInfo As RegistroRecebiveisQuadraTorreInfo)

        Try
            ValidaDadosNotNull(objRegistroRecebiveisQuadraTorreInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE (ByVal Num_rrqt As Long)
    End Sub

    ''' <summary>
    ''' Collects every missing field before throwing, so one exception names all of them instead of
    ''' stopping at the first. Only the date and the six string fields are checked; the two Long
    ''' fields are not.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objRegistroRecebiveisQuadraTorreInfo As RegistroRecebiveisQuadraTorreInfo)

        ' The list grows with a trailing comma. With UsrCad_rrqt and TipoOperacao_rrqt both
        ' Nothing, it ends as "UsrCad_rrqt,TipoOperacao_rrqt,".
        Dim strError As String = ""
        Try
            If objRegistroRecebiveisQuadraTorreInfo.DataCad_rrqt = "#12:00:00 AM#" Then
                strError += "DataCad_rrqt,"
            End If
            ' Only Nothing fails this check. An empty string passes, and the same holds for the
            ' other string checks below.
            If objRegistroRecebiveisQuadraTorreInfo.UsrCad_rrqt Is Nothing Then
                strError += "UsrCad_rrqt,"
            End If
            If objRegistroRecebiveisQuadraTorreInfo.PayloadBody_rrqt Is Nothing Then
                strError += "PayloadBody_rrqt,"
            End If
            If objRegistroRecebiveisQuadraTorreInfo.PayloadResponse_rrqt Is Nothing Then
                strError += "PayloadResponse_rrqt,"
            End If
            If objRegistroRecebiveisQuadraTorreInfo.TipoOperacao_rrqt Is Nothing Then
                strError += "TipoOperacao_rrqt,"
            End If
            If objRegistroRecebiveisQuadraTorreInfo.RefExtEmpreendimento_rrqt Is Nothing Then
                strError += "RefExtEmpreendimento_rrqt,"
            End If
            If objRegistroRecebiveisQuadraTorreInfo.PayloadBodyCompleto_rrpt Is Nothing Then
                strError += "PayloadBodyCompleto_rrpt,"
            End If
            
            ' Throws once, with an empty first argument and the accumulated names as the second.
            If strError <> "" Then
                Throw New ExceptionValoresInvalidos("", strError)
            End If
        Catch ex as Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Writes an info object into the loaded recordset. It checks the info first, then either adds
    ''' a row or reuses the loaded row with the same key, and finally copies the values onto
    ''' whichever row is current.
    ''' </summary>
    Public Overloads Sub AddNew (ByVal objRegistroRecebiveisQuadraTorreInfo As RegistroRecebiveisQuadraTorreInfo)

        Try
            ValidaDados(objRegistroRecebiveisQuadraTorreInfo)    
            
            ' With no rows loaded there is nothing to match, so a new row is added directly.
            If MyBase.RowCount = 0 Then
                MyBase.AddNew()
            Else
                ' Otherwise the base searches the loaded rows by the info's key. EOF afterwards
                ' means no match, so a row is added; on a match, the current row is overwritten in
                ' place.
                MyBase.FindByPrimaryKey(objRegistroRecebiveisQuadraTorreInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            End If
            ' Num_rrqt is not copied. Only the eight data columns are written to the current row.
            Me.DataCad_rrqt = objRegistroRecebiveisQuadraTorreInfo.DataCad_rrqt
            Me.UsrCad_rrqt = objRegistroRecebiveisQuadraTorreInfo.UsrCad_rrqt
            Me.PayloadBody_rrqt = objRegistroRecebiveisQuadraTorreInfo.PayloadBody_rrqt
            Me.PayloadResponse_rrqt = objRegistroRecebiveisQuadraTorreInfo.PayloadResponse_rrqt
            Me.TipoOperacao_rrqt = objRegistroRecebiveisQuadraTorreInfo.TipoOperacao_rrqt
            Me.NumQTEmpreendimento_rrqt = objRegistroRecebiveisQuadraTorreInfo.NumQTEmpreendimento_rrqt
            Me.RefExtEmpreendimento_rrqt = objRegistroRecebiveisQuadraTorreInfo.RefExtEmpreendimento_rrqt
            Me.PayloadBodyCompleto_rrpt = objRegistroRecebiveisQuadraTorreInfo.PayloadBodyCompleto_rrpt
            
        Catch ex as Exception
            Throw
        End Try
    End Sub

	''' <summary>
	''' Checks the info, then lets the base insert it. The return value is the info's Num_rrqt as it
	''' stands after MyBase.Insert returns.
	''' </summary>
	Public Function Insert (ByVal objRegistroRecebiveisQuadraTorreInfo As RegistroRecebiveisQuadraTorreInfo) As Integer

        Try
            ValidaDados(objRegistroRecebiveisQuadraTorreInfo)    
            
            Call MyBase.Insert( objRegistroRecebiveisQuadraTorreInfo )
            Return (objRegistroRecebiveisQuadraTorreInfo.Num_rrqt)
        Catch ex as Exception
           Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks the info before handing it to the base Alter, so a failed check throws before the
    ''' base Alter is called.
    ''' </summary>
    Public Sub Alter (ByVal objRegistroRecebiveisQuadraTorreInfo As RegistroRecebiveisQuadraTorreInfo)

        Try
            ValidaDados(objRegistroRecebiveisQuadraTorreInfo)    
            
            Call MyBase.Alter( objRegistroRecebiveisQuadraTorreInfo )
        Catch ex as Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Key-only overload: it wraps the key in a new info, leaving the other fields at their
    ''' defaults, and forwards it so both overloads share one path.
    ''' </summary>
    Public Sub Delete (ByVal Num_rrqt as Long)
        Try
            ValidaDELETE(Num_rrqt) 
            Dim tmp as new RegistroRecebiveisQuadraTorreInfo
            tmp.Num_rrqt = Num_rrqt
           
            Me.Delete(tmp)
        Catch ex as Exception
           Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base, then also removes the matching row from the loaded recordset so
    ''' that the in-memory rows agree with the table.
    ''' </summary>
    Public Sub Delete (ByVal objRegistroRecebiveisQuadraTorreInfo as RegistroRecebiveisQuadraTorreInfo)
        Dim objRegistroRecebiveisQuadraTorre As New RegistroRecebiveisQuadraTorre()
        
        Try
            ValidaDELETE(objRegistroRecebiveisQuadraTorreInfo.Num_rrqt) 
            
            ' The base delete runs first, so the local row is touched only after that call returns
            ' without throwing.
            MyBase.Delete( objRegistroRecebiveisQuadraTorreInfo )
            
            ' This only happens when rows are loaded. The cursor position and filter are saved
            ' first, because FindByPrimaryKey moves the cursor, and they are restored at the end.
            If MyBase.RowCount <> 0 Then
                MyBase.ArmazenarPosicaoEFiltro()
                ' The search uses a new info carrying only the key.
                Dim tmp As New RegistroRecebiveisQuadraTorreInfo
                tmp.Num_rrqt = objRegistroRecebiveisQuadraTorreInfo.Num_rrqt
                MyBase.FindByPrimaryKey( tmp )
                ' EOF after the search means this key was not among the loaded rows, and then
                ' nothing local is changed.
                If Not Me.DefaultView.EOF Then
                    ' Removes just the current row and accepts the change for that row alone,
                    ' which leaves other rows' pending changes in the recordset as they were.
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
                MyBase.RestaurarPosicaoFiltro()
            End If
        Catch ex as Exception
            Throw
        End Try

    End Sub


    Public Function GetInfoData() As RegistroRecebiveisQuadraTorreInfo

        Dim objRegistroRecebiveisQuadraTorreInfo As New RegistroRecebiveisQuadraTorreInfo

        ' BOF or EOF true means the recordset has no current row. In that case the new, unfilled
        ' info is returned instead of Nothing, so callers must check its fields rather than test
        ' for Nothing.
        If MyBase.DefaultView.EOF Or MyBase.DefaultView.BOF Then
            GetInfoData = objRegistroRecebiveisQuadraTorreInfo
            Exit Function
        End If

        ' Copies every column from the current row, the key included, and each read goes through
        ' the typed properties above. Null handling therefore follows those getters, not the s_
        ' forms.
        objRegistroRecebiveisQuadraTorreInfo.Num_rrqt = Me.Num_rrqt
        objRegistroRecebiveisQuadraTorreInfo.DataCad_rrqt = Me.DataCad_rrqt
        objRegistroRecebiveisQuadraTorreInfo.UsrCad_rrqt = Me.UsrCad_rrqt
        objRegistroRecebiveisQuadraTorreInfo.PayloadBody_rrqt = Me.PayloadBody_rrqt
        objRegistroRecebiveisQuadraTorreInfo.PayloadResponse_rrqt = Me.PayloadResponse_rrqt
        objRegistroRecebiveisQuadraTorreInfo.TipoOperacao_rrqt = Me.TipoOperacao_rrqt
        objRegistroRecebiveisQuadraTorreInfo.NumQTEmpreendimento_rrqt = Me.NumQTEmpreendimento_rrqt
        objRegistroRecebiveisQuadraTorreInfo.RefExtEmpreendimento_rrqt = Me.RefExtEmpreendimento_rrqt
        objRegistroRecebiveisQuadraTorreInfo.PayloadBodyCompleto_rrpt = Me.PayloadBodyCompleto_rrpt


        Return objRegistroRecebiveisQuadraTorreInfo
    End Function

#Region "Parameters Inner Class"

    ''' <summary>
    ''' Classe de parâmetros responsável por todas as instâncias Parameters dos campos da tabela RegistroRecebiveisQuadraTorre.
    ''' </summary>
    <ComVisible(False)>
    Public class Parameters

        ''' <summary>
        ''' Each read calls CriaADODBAParameter again instead of caching a value, so every caller
        ''' gets the factory's result for that call.
        ''' </summary>
        Public Shared ReadOnly Property Num_rrqt As UAUADODB.Parameter
            Get
                ' Size 0 is passed for the BigInt and DateTime columns, while the variable-length
                ' columns below carry their own sizes.
                Return UAUADODBUtil.CriaADODBAParameter("@Num_rrqt", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_rrqt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_rrqt", SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_rrqt As UAUADODB.Parameter
            Get
                ' VarChar sizes in this class (8 here, then 1 and 36 below) are passed as the size
                ' argument to the parameter factory.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_rrqt", SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadBody_rrqt As UAUADODB.Parameter
            Get
                ' Text columns pass 2147483647, the largest Int32 value, as their size.
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBody_rrqt", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadResponse_rrqt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadResponse_rrqt", SqlDbType.Text, 2147483647)
            End Get
        End Property

        Public Shared ReadOnly Property TipoOperacao_rrqt As UAUADODB.Parameter
            Get
                ' Size 1 for TipoOperacao_rrqt.
                Return UAUADODBUtil.CriaADODBAParameter("@TipoOperacao_rrqt", SqlDbType.VarChar, 1)
            End Get
        End Property

        Public Shared ReadOnly Property NumQTEmpreendimento_rrqt As UAUADODB.Parameter
            Get
                ' Second BigInt parameter, also with size 0.
                Return UAUADODBUtil.CriaADODBAParameter("@NumQTEmpreendimento_rrqt", SqlDbType.BigInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property RefExtEmpreendimento_rrqt As UAUADODB.Parameter
            Get
                ' Size 36 for RefExtEmpreendimento_rrqt.
                Return UAUADODBUtil.CriaADODBAParameter("@RefExtEmpreendimento_rrqt", SqlDbType.VarChar, 36)
            End Get
        End Property

        Public Shared ReadOnly Property PayloadBodyCompleto_rrpt As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@PayloadBodyCompleto_rrpt", SqlDbType.Text, 2147483647)
            End Get
        End Property

    End Class
#End Region

#Region "ColumnNames Class"

    ''' <summary>
    ''' Classe gerada automaticamente para a COM Interop.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> Public Class RegistroRecebiveisQuadraTorreColumnNames
    
        ''' <summary>
        ''' Instance properties that return the same strings as the ColumnNames constants. They
        ''' reach COM clients through ColumnNamesCOM, while .NET code uses the constants.
        ''' </summary>
        Public ReadOnly Property Num_rrqt() As String
            Get
                Return "Num_rrqt"
            End Get
        End Property
    
        Public ReadOnly Property DataCad_rrqt() As String
            Get
                Return "DataCad_rrqt"
            End Get
        End Property
    
        Public ReadOnly Property UsrCad_rrqt() As String
            Get
                Return "UsrCad_rrqt"
            End Get
        End Property
    
        Public ReadOnly Property PayloadBody_rrqt() As String
            Get
                Return "PayloadBody_rrqt"
            End Get
        End Property
    
        Public ReadOnly Property PayloadResponse_rrqt() As String
            Get
                Return "PayloadResponse_rrqt"
            End Get
        End Property
    
        Public ReadOnly Property TipoOperacao_rrqt() As String
            Get
                Return "TipoOperacao_rrqt"
            End Get
        End Property
    
        Public ReadOnly Property NumQTEmpreendimento_rrqt() As String
            Get
                Return "NumQTEmpreendimento_rrqt"
            End Get
        End Property
    
        Public ReadOnly Property RefExtEmpreendimento_rrqt() As String
            Get
                Return "RefExtEmpreendimento_rrqt"
            End Get
        End Property
    
        Public ReadOnly Property PayloadBodyCompleto_rrpt() As String
            Get
                Return "PayloadBodyCompleto_rrpt"
            End Get
        End Property
    
    End Class
#End Region	


#Region "ColumnNames Inner Class"

    ''' <summary>
    ''' Classe que encapsula o nome de tdos os campos da tabela RegistroRecebiveisQuadraTorre. As constantes desta classe
    ''' são usadas no lugar de strings literais nas chamadas de métodos nesta classe para
    ''' garantir a checagem dos tipos de dados em tempo de compilação.
    ''' </summary>
    <ComVisible(False)>
    Public class ColumnNames
    
        ''' <summary>
        ''' Used by the typed accessors, IsColumnNull, SetColumnNull and every clause class. The
        ''' values must match the table's column names exactly.
        ''' </summary>
        Public Const Num_rrqt As String = "Num_rrqt"
        Public Const DataCad_rrqt As String = "DataCad_rrqt"
        Public Const UsrCad_rrqt As String = "UsrCad_rrqt"
        Public Const PayloadBody_rrqt As String = "PayloadBody_rrqt"
        Public Const PayloadResponse_rrqt As String = "PayloadResponse_rrqt"
        Public Const TipoOperacao_rrqt As String = "TipoOperacao_rrqt"
        Public Const NumQTEmpreendimento_rrqt As String = "NumQTEmpreendimento_rrqt"
        Public Const RefExtEmpreendimento_rrqt As String = "RefExtEmpreendimento_rrqt"
        Public Const PayloadBodyCompleto_rrpt As String = "PayloadBodyCompleto_rrpt"

    End class
#End Region	

#Region "MyFields Inner Class"

    ''' <summary>
    ''' Holds one slot per column. Each accessor passes its slot to GetField together with the
    ''' column name.
    ''' </summary>
    Private Class MyFields
        Public Property Num_rrqt As UAUADODB.Field
        Public Property DataCad_rrqt As UAUADODB.Field
        Public Property UsrCad_rrqt As UAUADODB.Field
        Public Property PayloadBody_rrqt As UAUADODB.Field
        Public Property PayloadResponse_rrqt As UAUADODB.Field
        Public Property TipoOperacao_rrqt As UAUADODB.Field
        Public Property NumQTEmpreendimento_rrqt As UAUADODB.Field
        Public Property RefExtEmpreendimento_rrqt As UAUADODB.Field
        Public Property PayloadBodyCompleto_rrpt As UAUADODB.Field
    End class

    ''' <summary>
    ''' A single instance per entity, shared by all the typed and s_ accessors.
    ''' </summary>
    Private fields As new MyFields
#End Region

#Region "WhereClause Inner Class"

    ''' <summary>
    ''' Encapsula a clausula WHERE que controla a execução das declarações SQL.
    ''' </summary>
    <ComVisible(False)>
    Public class WhereClause
    
        ''' <summary>
        ''' Keeps the entity so that where parameters can be added to its Query under its
        ''' QuerySource.
        ''' </summary>
        Public Sub New (ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        ''' <summary>
        ''' Created on first read. Its properties add a new condition every time they are read.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    #Region "TearOff's"
        <COMVisible(False)>
        Public class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub
        
    
            ''' <summary>
            ''' Each read creates a WhereParameter with the Equal operand and adds it to the query,
            ''' so reading it twice adds two conditions. The cached properties on WhereClause avoid
            ''' that.
            ''' </summary>
            Public ReadOnly Property Num_rrqt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_rrqt, Parameters.Num_rrqt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Same pattern as Num_rrqt, for the date column.
            ''' </summary>
            Public ReadOnly Property DataCad_rrqt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_rrqt, Parameters.DataCad_rrqt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rrqt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_rrqt, Parameters.UsrCad_rrqt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rrqt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBody_rrqt, Parameters.PayloadBody_rrqt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rrqt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadResponse_rrqt, Parameters.PayloadResponse_rrqt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rrqt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.TipoOperacao_rrqt, Parameters.TipoOperacao_rrqt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumQTEmpreendimento_rrqt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.NumQTEmpreendimento_rrqt, Parameters.NumQTEmpreendimento_rrqt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rrqt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.RefExtEmpreendimento_rrqt, Parameters.RefExtEmpreendimento_rrqt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rrpt() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.PayloadBodyCompleto_rrpt, Parameters.PayloadBodyCompleto_rrpt, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property


            ''' <summary>
            ''' The owning clause. The tear-off reaches the entity's Query through it.
            ''' </summary>
            Private _clause as WhereClause
        End Class
    #End Region	

        ''' <summary>
        ''' Returns the cached parameter and creates and registers it through TearOff only the first
        ''' time, so repeated access configures a single condition.
        ''' </summary>
        Public ReadOnly Property Num_rrqt() As WhereParameter 
            Get
                If _Num_rrqt_W Is Nothing Then
                    _Num_rrqt_W = TearOff.Num_rrqt
                End If
                Return _Num_rrqt_W
            End Get
        End Property

        Public ReadOnly Property DataCad_rrqt() As WhereParameter 
            Get
                If _DataCad_rrqt_W Is Nothing Then
                    _DataCad_rrqt_W = TearOff.DataCad_rrqt
                End If
                Return _DataCad_rrqt_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_rrqt() As WhereParameter 
            Get
                If _UsrCad_rrqt_W Is Nothing Then
                    _UsrCad_rrqt_W = TearOff.UsrCad_rrqt
                End If
                Return _UsrCad_rrqt_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rrqt() As WhereParameter 
            Get
                If _PayloadBody_rrqt_W Is Nothing Then
                    _PayloadBody_rrqt_W = TearOff.PayloadBody_rrqt
                End If
                Return _PayloadBody_rrqt_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rrqt() As WhereParameter 
            Get
                If _PayloadResponse_rrqt_W Is Nothing Then
                    _PayloadResponse_rrqt_W = TearOff.PayloadResponse_rrqt
                End If
                Return _PayloadResponse_rrqt_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rrqt() As WhereParameter 
            Get
                If _TipoOperacao_rrqt_W Is Nothing Then
                    _TipoOperacao_rrqt_W = TearOff.TipoOperacao_rrqt
                End If
                Return _TipoOperacao_rrqt_W
            End Get
        End Property

        Public ReadOnly Property NumQTEmpreendimento_rrqt() As WhereParameter 
            Get
                If _NumQTEmpreendimento_rrqt_W Is Nothing Then
                    _NumQTEmpreendimento_rrqt_W = TearOff.NumQTEmpreendimento_rrqt
                End If
                Return _NumQTEmpreendimento_rrqt_W
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rrqt() As WhereParameter 
            Get
                If _RefExtEmpreendimento_rrqt_W Is Nothing Then
                    _RefExtEmpreendimento_rrqt_W = TearOff.RefExtEmpreendimento_rrqt
                End If
                Return _RefExtEmpreendimento_rrqt_W
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rrpt() As WhereParameter 
            Get
                If _PayloadBodyCompleto_rrpt_W Is Nothing Then
                    _PayloadBodyCompleto_rrpt_W = TearOff.PayloadBodyCompleto_rrpt
                End If
                Return _PayloadBodyCompleto_rrpt_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column caches. Each stays Nothing until first access, and is Nothing again after
        ''' WhereClauseReset.
        ''' </summary>
        Private _Num_rrqt_W As WhereParameter = nothing
        Private _DataCad_rrqt_W As WhereParameter = nothing
        Private _UsrCad_rrqt_W As WhereParameter = nothing
        Private _PayloadBody_rrqt_W As WhereParameter = nothing
        Private _PayloadResponse_rrqt_W As WhereParameter = nothing
        Private _TipoOperacao_rrqt_W As WhereParameter = nothing
        Private _NumQTEmpreendimento_rrqt_W As WhereParameter = nothing
        Private _RefExtEmpreendimento_rrqt_W As WhereParameter = nothing
        Private _PayloadBodyCompleto_rrpt_W As WhereParameter = nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's where parameters together. Clearing only the
        ''' caches would leave old conditions on the query, and flushing only would leave properties
        ''' returning parameters that are no longer on it.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Num_rrqt_W = Nothing
            _DataCad_rrqt_W = Nothing
            _UsrCad_rrqt_W = Nothing
            _PayloadBody_rrqt_W = Nothing
            _PayloadResponse_rrqt_W = Nothing
            _TipoOperacao_rrqt_W = Nothing
            _NumQTEmpreendimento_rrqt_W = Nothing
            _RefExtEmpreendimento_rrqt_W = Nothing
            _PayloadBodyCompleto_rrpt_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        ''' <summary>
        ''' The entity whose Query receives the conditions.
        ''' </summary>
        Private _entity As BusinessEntity
        Private _tearOff As TearOffWhereParameter
    End class


    ''' <summary>
    ''' Encapsula as funções de agregação usadas nas declarações SQL.
    ''' </summary>
    <ComVisible(False)>
    Public class AggregateClause
    
        ''' <summary>
        ''' Keeps the entity so that aggregate parameters can be added to its Query.
        ''' </summary>
        Public Sub New (ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
                
        ''' <summary>
        ''' Created on first read, like the where tear-off.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

    #Region "AggregateParameter TearOff's"
        <COMVisible(False)>
        Public class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub
        
        
            ''' <summary>
            ''' Adds a new AggregateParameter on every read. Unlike the where tear-off, it passes no
            ''' operand and no QuerySource.
            ''' </summary>
            Public ReadOnly Property Num_rrqt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_rrqt, Parameters.Num_rrqt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_rrqt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_rrqt, Parameters.DataCad_rrqt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_rrqt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_rrqt, Parameters.UsrCad_rrqt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBody_rrqt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBody_rrqt, Parameters.PayloadBody_rrqt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadResponse_rrqt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadResponse_rrqt, Parameters.PayloadResponse_rrqt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property TipoOperacao_rrqt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.TipoOperacao_rrqt, Parameters.TipoOperacao_rrqt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumQTEmpreendimento_rrqt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.NumQTEmpreendimento_rrqt, Parameters.NumQTEmpreendimento_rrqt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property RefExtEmpreendimento_rrqt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.RefExtEmpreendimento_rrqt, Parameters.RefExtEmpreendimento_rrqt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property PayloadBodyCompleto_rrpt() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.PayloadBodyCompleto_rrpt, Parameters.PayloadBodyCompleto_rrpt)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property


            Private _clause as AggregateClause
        End Class
    #End Region	

        ''' <summary>
        ''' Cached the same way as the where properties, so one aggregate per column is registered
        ''' until AggregateClauseReset.
        ''' </summary>
        Public ReadOnly Property Num_rrqt() As AggregateParameter 
            Get
                If _Num_rrqt_W Is Nothing Then
                    _Num_rrqt_W = TearOff.Num_rrqt
                End If
                Return _Num_rrqt_W
            End Get
        End Property

        Public ReadOnly Property DataCad_rrqt() As AggregateParameter 
            Get
                If _DataCad_rrqt_W Is Nothing Then
                    _DataCad_rrqt_W = TearOff.DataCad_rrqt
                End If
                Return _DataCad_rrqt_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_rrqt() As AggregateParameter 
            Get
                If _UsrCad_rrqt_W Is Nothing Then
                    _UsrCad_rrqt_W = TearOff.UsrCad_rrqt
                End If
                Return _UsrCad_rrqt_W
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rrqt() As AggregateParameter 
            Get
                If _PayloadBody_rrqt_W Is Nothing Then
                    _PayloadBody_rrqt_W = TearOff.PayloadBody_rrqt
                End If
                Return _PayloadBody_rrqt_W
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rrqt() As AggregateParameter 
            Get
                If _PayloadResponse_rrqt_W Is Nothing Then
                    _PayloadResponse_rrqt_W = TearOff.PayloadResponse_rrqt
                End If
                Return _PayloadResponse_rrqt_W
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rrqt() As AggregateParameter 
            Get
                If _TipoOperacao_rrqt_W Is Nothing Then
                    _TipoOperacao_rrqt_W = TearOff.TipoOperacao_rrqt
                End If
                Return _TipoOperacao_rrqt_W
            End Get
        End Property

        Public ReadOnly Property NumQTEmpreendimento_rrqt() As AggregateParameter 
            Get
                If _NumQTEmpreendimento_rrqt_W Is Nothing Then
                    _NumQTEmpreendimento_rrqt_W = TearOff.NumQTEmpreendimento_rrqt
                End If
                Return _NumQTEmpreendimento_rrqt_W
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rrqt() As AggregateParameter 
            Get
                If _RefExtEmpreendimento_rrqt_W Is Nothing Then
                    _RefExtEmpreendimento_rrqt_W = TearOff.RefExtEmpreendimento_rrqt
                End If
                Return _RefExtEmpreendimento_rrqt_W
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rrpt() As AggregateParameter 
            Get
                If _PayloadBodyCompleto_rrpt_W Is Nothing Then
                    _PayloadBodyCompleto_rrpt_W = TearOff.PayloadBodyCompleto_rrpt
                End If
                Return _PayloadBodyCompleto_rrpt_W
            End Get
        End Property

        ''' <summary>
        ''' Per-column aggregate caches, Nothing until first access.
        ''' </summary>
        Private _Num_rrqt_W As AggregateParameter = nothing
        Private _DataCad_rrqt_W As AggregateParameter = nothing
        Private _UsrCad_rrqt_W As AggregateParameter = nothing
        Private _PayloadBody_rrqt_W As AggregateParameter = nothing
        Private _PayloadResponse_rrqt_W As AggregateParameter = nothing
        Private _TipoOperacao_rrqt_W As AggregateParameter = nothing
        Private _NumQTEmpreendimento_rrqt_W As AggregateParameter = nothing
        Private _RefExtEmpreendimento_rrqt_W As AggregateParameter = nothing
        Private _PayloadBodyCompleto_rrpt_W As AggregateParameter = nothing

        ''' <summary>
        ''' Clears the caches and flushes the query's aggregate parameters, for the same reason
        ''' WhereClauseReset does both.
        ''' </summary>
        Public Sub AggregateClauseReset()

        _Num_rrqt_W = Nothing
        _DataCad_rrqt_W = Nothing
        _UsrCad_rrqt_W = Nothing
        _PayloadBody_rrqt_W = Nothing
        _PayloadResponse_rrqt_W = Nothing
        _TipoOperacao_rrqt_W = Nothing
        _NumQTEmpreendimento_rrqt_W = Nothing
        _RefExtEmpreendimento_rrqt_W = Nothing
        _PayloadBodyCompleto_rrpt_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
    End class


    ''' <summary>
    ''' Wraps one JoinParameter. Conditions and result columns are stored on that parameter, not on
    ''' this wrapper.
    ''' </summary>
    <ComVisible(false)>
    Public class JoinClause    
        Public Sub New (ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter            
        End Sub

        ''' <summary>
        ''' The tear-off is built on the JoinParameter itself, so conditions it adds land there.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffJoinParameter(Me._joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Adds a column of the joined table to the result through the JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn( ColumnName As String )
            Me._joinparameter.AddResultColumnFromJoinedTable( ColumnName )
        End Sub

        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Clears the conditions on the JoinParameter and the cached properties together, so the
        ''' next property read creates its condition again.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Num_rrqt_J = Nothing
            Me._DataCad_rrqt_J = Nothing
            Me._UsrCad_rrqt_J = Nothing
            Me._PayloadBody_rrqt_J = Nothing
            Me._PayloadResponse_rrqt_J = Nothing
            Me._TipoOperacao_rrqt_J = Nothing
            Me._NumQTEmpreendimento_rrqt_J = Nothing
            Me._RefExtEmpreendimento_rrqt_J = Nothing
            Me._PayloadBodyCompleto_rrpt_J = Nothing
        End Sub

        Public Function AddJoinCondition( FromJoinClause as JoinClause, ColumnParameter As UAUADODB.Parameter,
                                            Optional Operand as WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim FromColumn as String 
            
            ' With no source clause, the column is the parameter name without the @. Otherwise it
            ' is qualified with that clause's alias: parameter @Num_rrqt with alias T1 gives
            ' [T1].[Num_rrqt].
            if FromJoinClause Is Nothing Then
                FromColumn = ColumnParameter.Name.Replace("@","") 
            Else
                FromColumn = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@","") & "]"
            End If

           
            
            ' A condition already keyed by that column string is returned as it is. Adding the
            ' same column twice therefore creates no duplicate, and the Operand of the second call
            ' is ignored.
            If Me._joinparameter.JoinConditions.ContainsKey( FromColumn ) Then
                Return Me._joinparameter.JoinConditions(FromColumn )
            End If            
            
            ' The new condition is keyed by FromColumn and passes Nothing as its last argument,
            ' while the tear-off conditions pass the table name there.
            Dim tmp As New JoinCondition( FromColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
            Me._joinparameter.AddJoinCondition( tmp )
            
            Return tmp
        End Function

        ''' <summary>
        ''' Cached on this wrapper. TearOff also looks the condition up by key, so reading it
        ''' through a new wrapper returns the existing condition.
        ''' </summary>
        Public ReadOnly Property Num_rrqt() As JoinCondition
            Get
                If(Me._Num_rrqt_J Is Nothing) Then
                    Me._Num_rrqt_J = TearOff.Num_rrqt
                End If
                Return Me._Num_rrqt_J
            End Get
        End Property

        Public ReadOnly Property DataCad_rrqt() As JoinCondition
            Get
                If(Me._DataCad_rrqt_J Is Nothing) Then
                    Me._DataCad_rrqt_J = TearOff.DataCad_rrqt
                End If
                Return Me._DataCad_rrqt_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_rrqt() As JoinCondition
            Get
                If(Me._UsrCad_rrqt_J Is Nothing) Then
                    Me._UsrCad_rrqt_J = TearOff.UsrCad_rrqt
                End If
                Return Me._UsrCad_rrqt_J
            End Get
        End Property

        Public ReadOnly Property PayloadBody_rrqt() As JoinCondition
            Get
                If(Me._PayloadBody_rrqt_J Is Nothing) Then
                    Me._PayloadBody_rrqt_J = TearOff.PayloadBody_rrqt
                End If
                Return Me._PayloadBody_rrqt_J
            End Get
        End Property

        Public ReadOnly Property PayloadResponse_rrqt() As JoinCondition
            Get
                If(Me._PayloadResponse_rrqt_J Is Nothing) Then
                    Me._PayloadResponse_rrqt_J = TearOff.PayloadResponse_rrqt
                End If
                Return Me._PayloadResponse_rrqt_J
            End Get
        End Property

        Public ReadOnly Property TipoOperacao_rrqt() As JoinCondition
            Get
                If(Me._TipoOperacao_rrqt_J Is Nothing) Then
                    Me._TipoOperacao_rrqt_J = TearOff.TipoOperacao_rrqt
                End If
                Return Me._TipoOperacao_rrqt_J
            End Get
        End Property

        Public ReadOnly Property NumQTEmpreendimento_rrqt() As JoinCondition
            Get
                If(Me._NumQTEmpreendimento_rrqt_J Is Nothing) Then
                    Me._NumQTEmpreendimento_rrqt_J = TearOff.NumQTEmpreendimento_rrqt
                End If
                Return Me._NumQTEmpreendimento_rrqt_J
            End Get
        End Property

        Public ReadOnly Property RefExtEmpreendimento_rrqt() As JoinCondition
            Get
                If(Me._RefExtEmpreendimento_rrqt_J Is Nothing) Then
                    Me._RefExtEmpreendimento_rrqt_J = TearOff.RefExtEmpreendimento_rrqt
                End If
                Return Me._RefExtEmpreendimento_rrqt_J
            End Get
        End Property

        Public ReadOnly Property PayloadBodyCompleto_rrpt() As JoinCondition
            Get
                If(Me._PayloadBodyCompleto_rrpt_J Is Nothing) Then
                    Me._PayloadBodyCompleto_rrpt_J = TearOff.PayloadBodyCompleto_rrpt
                End If
                Return Me._PayloadBodyCompleto_rrpt_J
            End Get
        End Property

        ''' <summary>
        ''' Per-column join caches. ClearJoinConditions resets them.
        ''' </summary>
        Private _Num_rrqt_J As JoinCondition = Nothing
        Private _DataCad_rrqt_J As JoinCondition = Nothing
        Private _UsrCad_rrqt_J As JoinCondition = Nothing
        Private _PayloadBody_rrqt_J As JoinCondition = Nothing
        Private _PayloadResponse_rrqt_J As JoinCondition = Nothing
        Private _TipoOperacao_rrqt_J As JoinCondition = Nothing
        Private _NumQTEmpreendimento_rrqt_J As JoinCondition = Nothing
        Private _RefExtEmpreendimento_rrqt_J As JoinCondition = Nothing
        Private _PayloadBodyCompleto_rrpt_J As JoinCondition = Nothing

        ''' <summary>
        ''' Its properties look a condition up by column name and add one only when none exists.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter
            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub
        
            Public ReadOnly Property Num_rrqt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.Num_rrqt) Then
                        Return Me._clause.JoinConditions(ColumnNames.Num_rrqt)
                    End If
                    
                    ' Keyed by the bare column name with the Equal operand, and tagged with the
                    ' table name as its last argument.
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.Num_rrqt, Parameters.Num_rrqt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property DataCad_rrqt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.DataCad_rrqt) Then
                        Return Me._clause.JoinConditions(ColumnNames.DataCad_rrqt)
                    End If
                    
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.DataCad_rrqt, Parameters.DataCad_rrqt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property UsrCad_rrqt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.UsrCad_rrqt) Then
                        Return Me._clause.JoinConditions(ColumnNames.UsrCad_rrqt)
                    End If
                    
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.UsrCad_rrqt, Parameters.UsrCad_rrqt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property PayloadBody_rrqt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadBody_rrqt) Then
                        Return Me._clause.JoinConditions(ColumnNames.PayloadBody_rrqt)
                    End If
                    
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.PayloadBody_rrqt, Parameters.PayloadBody_rrqt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property PayloadResponse_rrqt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadResponse_rrqt) Then
                        Return Me._clause.JoinConditions(ColumnNames.PayloadResponse_rrqt)
                    End If
                    
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.PayloadResponse_rrqt, Parameters.PayloadResponse_rrqt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property TipoOperacao_rrqt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.TipoOperacao_rrqt) Then
                        Return Me._clause.JoinConditions(ColumnNames.TipoOperacao_rrqt)
                    End If
                    
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.TipoOperacao_rrqt, Parameters.TipoOperacao_rrqt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property NumQTEmpreendimento_rrqt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.NumQTEmpreendimento_rrqt) Then
                        Return Me._clause.JoinConditions(ColumnNames.NumQTEmpreendimento_rrqt)
                    End If
                    
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.NumQTEmpreendimento_rrqt, Parameters.NumQTEmpreendimento_rrqt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property RefExtEmpreendimento_rrqt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.RefExtEmpreendimento_rrqt) Then
                        Return Me._clause.JoinConditions(ColumnNames.RefExtEmpreendimento_rrqt)
                    End If
                    
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.RefExtEmpreendimento_rrqt, Parameters.RefExtEmpreendimento_rrqt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property


            Public ReadOnly Property PayloadBodyCompleto_rrpt() As JoinCondition
                Get
                    If Me._clause.JoinConditions.ContainsKey(ColumnNames.PayloadBodyCompleto_rrpt) Then
                        Return Me._clause.JoinConditions(ColumnNames.PayloadBodyCompleto_rrpt)
                    End If
                    
                    Dim where As JoinCondition = New JoinCondition(ColumnNames.PayloadBodyCompleto_rrpt, Parameters.PayloadBodyCompleto_rrpt, "", WhereParameter.Operand.Equal, False, Nothing, "RegistroRecebiveisQuadraTorre")
                    Me._clause.AddJoinCondition(where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter whose conditions these properties read and add.
            ''' </summary>
            Private _clause as JoinParameter
        End Class

        ''' <summary>
        ''' The wrapped JoinParameter, fixed at construction.
        ''' </summary>
        Private _joinparameter As JoinParameter
        Private _tearOff As TearOffJoinParameter
    End class

    
    ''' <summary>
    ''' The join list registered on the Query by the Joins property.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause for a known alias and Nothing for an unknown one. Each lookup
        ''' builds a new wrapper with empty caches, but conditions already on the JoinParameter are
        ''' found again through the key lookups.
        ''' </summary>
        Public Default ReadOnly Property JoinedAs(JoinedAlias As String) As JoinClause
            Get
                If MyBase.Contains(JoinedAlias) Then
                    Return new JoinClause( MyBase.Item(JoinedAlias) )
                End If

                Return Nothing
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Backing fields for Where and Aggregate. They stay Nothing until each property's first read.
    ''' </summary>
    Private _whereClause As WhereClause = nothing
    Private _aggregateClause As AggregateClause = nothing
#End Region	

End Class
