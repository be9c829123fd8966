' Maps the ConfigIntegracoes table onto an entity backed by an ADO recordset. Typed and
' string-form properties read and write the current row, and the load, insert, update and delete
' paths build command text with positional ? markers from the shared Parameters factory. Info
' objects carry row data in and out: AddNew, Insert and Alter validate them first, GetInfoData
' copies the current row out, and Delete removes the row from the database and from the loaded
' view. The nested Where, Aggregate and Join clause types register conditions on the base Query
' object. The Where and Aggregate clauses cache one parameter per column until their reset methods
' clear them. Num_ci is the key and identity column, so it is left out of the insert column list
' and comes back through an output parameter.
Imports System
Imports System.Collections.Specialized
Imports System.Data

Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Imports UAUADODB

''' <summary>
''' Abstract base for the ConfigIntegracoes entity. All SQL it builds targets the table name held in
''' QuerySource. Rows live in the base entity's recordset, and DefaultView's EOF and BOF flags
''' decide whether there is a current row.
''' </summary>
Public MustInherit Class _ConfigIntegracoes
    Inherits SqlClientEntity

    ''' <summary>
    ''' Holds one UAUADODB.Field slot per column. Each typed property passes its slot to the base
    ''' GetField, together with the column name.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    Public Sub New() 
        ' Every query builder below reads QuerySource, so changing this value redirects LoadAll,
        ' LoadByPrimaryKey, the insert text and the delete text together.
        Me.QuerySource = "ConfigIntegracoes"
    End Sub

    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Loads every row with a plain text command and no parameters. The Boolean result comes
    ''' straight from the base LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing
        ' A Nothing parameter list is passed on purpose, because the statement has no markers to
        ' bind.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Public Overridable Function LoadByPrimaryKey(ByVal Num_ci As Integer) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
    
        ' Parameters.Num_ci builds a new ADO parameter on each access. The dictionary entry pairs
        ' that fresh object with the requested key value.
        parameters.Add(_ConfigIntegracoes.Parameters.Num_ci, Num_ci)
    
        Dim paramDeclaration As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        Dim sql As String = paramDeclaration & "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        ' The key condition is fetched after sql is composed. It reaches the statement only
        ' through the concatenation in the LoadFromSql call below, so both pieces must stay in
        ' that call.
        wherePrimaryKey = MyBase.GetWherePrimaryKey()

        Return MyBase.LoadFromSql(sql + wherePrimaryKey, parameters, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    Private _columnNamesCOM As ConfigIntegracoesColumnNames

    ''' <summary>
    ''' Creates a single ConfigIntegracoesColumnNames instance on first use and returns that same
    ''' instance afterwards. It exposes the column names as instance properties, where the nested
    ''' ColumnNames class offers them as constants.
    ''' </summary>
    Public Function ColumnNamesCOM() As ConfigIntegracoesColumnNames

        If Me._columnNamesCOM Is Nothing Then 
            Me._columnNamesCOM = New ConfigIntegracoesColumnNames()
        End If
         
        Return Me._columnNamesCOM

    End Function

    ''' <summary>
    ''' Each typed accessor passes its fields slot and column name to GetField and converts through
    ''' the matching base Get or Set helper. Null handling is left to those helpers; the s_
    ''' properties below handle null explicitly.
    ''' </summary>
    Public Overridable Property Num_ci As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Num_ci, "Num_ci"))
        End Get
        Set(Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Num_ci, "Num_ci"), Value)
        End Set
    End Property

    Public Overridable Property Descricao_ci As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_ci, "Descricao_ci"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_ci, "Descricao_ci"), Value)
        End Set
    End Property

    Public Overridable Property Chave_ci As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Chave_ci, "Chave_ci"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.Chave_ci, "Chave_ci"), Value)
        End Set
    End Property

    Public Overridable Property Url_ci As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Url_ci, "Url_ci"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.Url_ci, "Url_ci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The Byte type limits values to 0 through 255, which matches the TinyInt parameter declared
    ''' for this column.
    ''' </summary>
    Public Overridable Property Tipo_ci As Byte
        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Tipo_ci, "Tipo_ci"))
        End Get
        Set(Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Tipo_ci, "Tipo_ci"), Value)
        End Set
    End Property

    Public Overridable Property UsrCad_ci As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrCad_ci, "UsrCad_ci"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrCad_ci, "UsrCad_ci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull rejects a DataCad_ci equal to the midnight value, so callers must set it
    ''' before AddNew, Insert or Alter.
    ''' </summary>
    Public Overridable Property DataCad_ci As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataCad_ci, "DataCad_ci"))
        End Get
        Set(Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataCad_ci, "DataCad_ci"), Value)
        End Set
    End Property

    Public Overridable Property UsrAlt_ci As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_ci, "UsrAlt_ci"))
        End Get
        Set(Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_ci, "UsrAlt_ci"), Value)
        End Set
    End Property

    Public Overridable Property DataAlt_ci As DateTime
        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_ci, "DataAlt_ci"))
        End Get
        Set(Value As DateTime)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_ci, "DataAlt_ci"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String forms of the columns. A null column reads as an empty string, and assigning an empty
    ''' string sets the column to null instead of converting it. Example: s_Num_ci = "" makes
    ''' IsColumnNull true, and reading s_Num_ci then returns "" again.
    ''' </summary>
    Public Overridable Property s_Num_ci As String
        Get
            ' The null test uses the ColumnNames constant, while the value read goes through the
            ' fields slot. Both refer to the same column name.
            If MyBase.IsColumnNull(ColumnNames.Num_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Num_ci, ColumnNames.Num_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Num_ci)
            Else
                ' Non-empty text is converted by the base SetIntegerAsString and then stored
                ' through the typed Num_ci setter. A bad number therefore surfaces from that
                ' conversion, not here.
                Me.Num_ci = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty description and a null description become the same thing: empty text is stored as
    ''' null, so an empty string cannot be round-tripped through this property.
    ''' </summary>
    Public Overridable Property s_Descricao_ci As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Descricao_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_ci, ColumnNames.Descricao_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Descricao_ci)
            Else
                ' The converted text goes through the typed setter, so both property forms write
                ' the row the same way.
                Me.Descricao_ci = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Chave_ci As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Chave_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Chave_ci, ColumnNames.Chave_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Chave_ci)
            Else
                Me.Chave_ci = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_Url_ci As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Url_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Url_ci, ColumnNames.Url_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Url_ci)
            Else
                Me.Url_ci = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Non-empty text must survive SetByteAsString before it reaches the Byte setter. Whether
    ''' out-of-range or non-numeric text is rejected depends on that base conversion.
    ''' </summary>
    Public Overridable Property s_Tipo_ci As String
        Get
            If MyBase.IsColumnNull(ColumnNames.Tipo_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Tipo_ci, ColumnNames.Tipo_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.Tipo_ci)
            Else
                Me.Tipo_ci = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrCad_ci As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrCad_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrCad_ci, ColumnNames.UsrCad_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrCad_ci)
            Else
                Me.UsrCad_ci = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is read and written through the base DateTime string helpers. The format used is
    ''' whatever those helpers apply.
    ''' </summary>
    Public Overridable Property s_DataCad_ci As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataCad_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataCad_ci, ColumnNames.DataCad_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataCad_ci)
            Else
                ' An empty string here gives a null DataCad_ci column. ValidaDadosNotNull checks
                ' the info object, not this row.
                Me.DataCad_ci = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_ci As String
        Get
            If MyBase.IsColumnNull(ColumnNames.UsrAlt_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_ci, ColumnNames.UsrAlt_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.UsrAlt_ci)
            Else
                Me.UsrAlt_ci = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAlt_ci As String
        Get
            If MyBase.IsColumnNull(ColumnNames.DataAlt_ci) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_ci, ColumnNames.DataAlt_ci))
            End If
        End Get
        Set(Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull(ColumnNames.DataAlt_ci)
            Else
                Me.DataAlt_ci = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Per-column Field slots used only as the first argument of GetField in the typed properties.
    ''' </summary>
    Private Class MyFields
        Public Property Num_ci As UAUADODB.Field
        Public Property Descricao_ci As UAUADODB.Field
        Public Property Chave_ci As UAUADODB.Field
        Public Property Url_ci As UAUADODB.Field
        Public Property Tipo_ci As UAUADODB.Field
        Public Property UsrCad_ci As UAUADODB.Field
        Public Property DataCad_ci As UAUADODB.Field
        Public Property UsrAlt_ci As UAUADODB.Field
        Public Property DataAlt_ci As UAUADODB.Field

    End Class

    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Creates one WhereClause bound to this entity on first use. Reusing it keeps the per-column
    ''' parameters it has cached.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property
    Private _aggregateClause As AggregateClause = Nothing
    ''' <summary>
    ''' Same lazy pattern as Where. The single AggregateClause keeps its cached aggregate parameters
    ''' across reads.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    ''' <summary>
    ''' Builds the INSERT text from the same parameter list the update uses, skipping Num_ci in the
    ''' column and value lists because it is the identity. Each remaining parameter adds [name
    ''' without @] and one ? marker, in append order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        Dim sqlFields As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim sqlValues As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)

        Dim p As UAUADODB.Parameter
        For Each p In cmd.Parameters

            ' The match is by name because each Parameters access yields a distinct object, so a
            ' reference comparison would never match.
            If p.Name = _ConfigIntegracoes.Parameters.Num_ci.Name Then
                Continue For
            End If

            sqlFields.Append("[")
            ' Parameter names carry the @ prefix, and column names do not. Removing it turns
            ' @Url_ci into the column Url_ci.
            sqlFields.Append(p.Name.Replace("@", ""))
            sqlFields.Append("],")
            sqlValues.Append("?,")

        Next

        Dim pCreated As UAUADODB.Parameter = New UAUADODB.Parameter()
        ' Num_ci is marked as output, and its marker is the last ? in the text. This lines up with
        ' Num_ci being the last parameter appended by CreateParameters; moving it would bind
        ' values to the wrong markers.
        cmd.Parameters(_ConfigIntegracoes.Parameters.Num_ci.Name).Direction = ParameterDirectionEnum.adParamOutput
        ' With the eight non-key columns, sqlFields ends as "[Descricao_ci],…,[DataAlt_ci]," and
        ' ToString(0, Length - 1) drops the trailing comma. The values part is eight ? markers.
        ' The trailing SELECT assigns SCOPE_IDENTITY() to the final marker so the new key comes
        ' back in the Num_ci parameter.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  SELECT {3} = SCOPE_IDENTITY()  ", _
            Me.QuerySource, sqlFields.ToString(0, sqlFields.Length - 1), sqlValues.ToString(0, sqlValues.Length - 1), "?" _
        )
        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same nine parameters in the same order as the insert. The UPDATE text is produced
    ''' from this parameter collection by the base GetSQLUpdate.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Only the key parameter is appended. The declaration text built from it is placed ahead of
    ''' the DELETE, whose condition comes from the base GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim sqlDelete As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.Command()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
    
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.Num_ci)

        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText = cmd.CommandText & "DELETE FROM [" & Me.QuerySource & "] WHERE " & MyBase.GetWherePrimaryKey()
        Return cmd

    End Function

    ''' <summary>
    ''' Appends all nine column parameters in a fixed order, with Num_ci last. GetInsertCommand
    ''' relies on Num_ci being last so that its output marker is the final ?.
    ''' </summary>
    Private Sub CreateParameters(cmd As UAUADODB.Command)
    
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.Descricao_ci)
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.Chave_ci)
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.Url_ci)
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.Tipo_ci)
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.UsrCad_ci)
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.DataCad_ci)
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.UsrAlt_ci)
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.DataAlt_ci)
        cmd.Parameters.Append(_ConfigIntegracoes.Parameters.Num_ci)
    
    End Sub
    
    ''' <summary>
    ''' Num_ci is the only key column. These names feed the base's key condition used by
    ''' LoadByPrimaryKey and the delete command.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(){"Num_ci"}
    End Function

    ''' <summary>
    ''' The identity column is the same Num_ci that the insert leaves out of its column list.
    ''' </summary>
    Protected Overrides Function GetIdentityField() As String
        Return "Num_ci"
    End Function

    ''' <summary>
    ''' Index runs from 0. Index 0 or less positions on the first row. Index RowCount or more
    ''' moves RowCount - 1 times from the start, which leaves the cursor on the last row.
    ''' Example with RowCount 3: Index 2 rewinds and moves twice, landing on the third row.
    ''' Index 5 moves twice and ends on the last row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' When RowCount is 0, any Index is at least 0 and takes this branch. The loop bound is
        ' then -2, so no moves run and the cursor is only rewound.
        If Index >= Me.RowCount Then
            MyBase.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                MyBase.MoveNext()
            Next
        ElseIf Index <= 0 Then
            MyBase.Rewind()
        Else
            MyBase.Rewind()

            ' For 0 To Index - 1 runs Index times. Example: Index 1 rewinds and moves once,
            ' landing on the second row.
            For i As Integer = 0 To Index - 1
                MyBase.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' The proxy is created on first use and registered with the base Query once through SetJoins.
    ''' Later reads return the same instance, so joins added through it stay attached to this
    ''' entity's query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy 
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                MyBase.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Single validation entry point used by AddNew, Insert and Alter. It runs the not-null checks,
    ''' and the Catch rethrows without changing the exception.
    ''' </summary>
    Private Sub ValidaDados(ByVal objConfigIntegracoesInfo As ConfigIntegracoesInfo)
        Try
            ValidaDadosNotNull(objConfigIntegracoesInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Num_ci As Integer)
    
    End Sub

    ''' <summary>
    ''' Collects the name of each missing required value, each followed by a comma, and throws one
    ''' ExceptionValoresInvalidos with the whole list. Example: with Descricao_ci and Url_ci set to
    ''' Nothing and the rest set, the list is "Descricao_ci,Url_ci,". Tipo_ci, UsrAlt_ci and
    ''' DataAlt_ci are not checked. A Nothing argument fails at the first property access with a
    ''' NullReferenceException.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objConfigIntegracoesInfo As ConfigIntegracoesInfo)
        Dim ex As String = ""

        Try
            If objConfigIntegracoesInfo.Descricao_ci Is Nothing Then
                ex += "Descricao_ci,"
            End If

            If objConfigIntegracoesInfo.Chave_ci Is Nothing Then
                ex += "Chave_ci,"
            End If

            If objConfigIntegracoesInfo.Url_ci Is Nothing Then
                ex += "Url_ci,"
            End If

            If objConfigIntegracoesInfo.UsrCad_ci Is Nothing Then
                ex += "UsrCad_ci,"
            End If

            ' DataCad_ci is a DateTime value and can never be Nothing. An unset date is therefore
            ' detected by comparing it with the midnight value CDate produces here.
            If objConfigIntegracoesInfo.DataCad_ci = CDate("#12:00:00 AM#") Then
                ex += "DataCad_ci,"
            End If

            ' The exception is raised only after every field is checked, so one call reports all
            ' missing names at once.
            If ex <> "" Then Throw New ExceptionValoresInvalidos("", ex)

        Catch exc As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates first, then chooses the row to write into. With rows loaded, it searches for the
    ''' info's key and adds a new row only when none matches, so an existing row with that key is
    ''' overwritten in place. With no rows loaded, it always adds one. Num_ci itself is never copied
    ''' onto the row.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objConfigIntegracoesInfo As ConfigIntegracoesInfo)
    
        Try
            ValidaDados(objConfigIntegracoesInfo)
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objConfigIntegracoesInfo)

                ' EOF after the key search means no loaded row has that key.
                If Me.DefaultView.EOF Then 
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If
            
            ' The required columns are copied without null checks. ValidaDados has already ensured
            ' the checked ones are present.
            Me.Descricao_ci = objConfigIntegracoesInfo.Descricao_ci
        
            Me.Chave_ci = objConfigIntegracoesInfo.Chave_ci
        
            Me.Url_ci = objConfigIntegracoesInfo.Url_ci
        
            Me.Tipo_ci = objConfigIntegracoesInfo.Tipo_ci
        
            Me.UsrCad_ci = objConfigIntegracoesInfo.UsrCad_ci
        
            Me.DataCad_ci = objConfigIntegracoesInfo.DataCad_ci
        
            ' The optional alteration columns copy the info's null state rather than a value, so a
            ' null UsrAlt_ci or DataAlt_ci stays null on the row.
            If objConfigIntegracoesInfo.IsColumnNull(objConfigIntegracoesInfo.ColumnNames().UsrAlt_ci) Then
                Me.SetColumnNull(objConfigIntegracoesInfo.ColumnNames().UsrAlt_ci)
            Else
                Me.UsrAlt_ci = objConfigIntegracoesInfo.UsrAlt_ci
            End If
        
            If objConfigIntegracoesInfo.IsColumnNull(objConfigIntegracoesInfo.ColumnNames().DataAlt_ci) Then
                Me.SetColumnNull(objConfigIntegracoesInfo.ColumnNames().DataAlt_ci)
            Else
                Me.DataAlt_ci = objConfigIntegracoesInfo.DataAlt_ci
            End If
        
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Validation runs before the base insert, so invalid info stops before any database call. The
    ''' returned key is read from the info object after MyBase.Insert returns, so it is whatever
    ''' Num_ci holds at that point.
    ''' </summary>
    Public Function Insert(ByVal objConfigIntegracoesInfo As ConfigIntegracoesInfo) As Integer

        Try
            ValidaDados(objConfigIntegracoesInfo)
            MyBase.Insert(objConfigIntegracoesInfo)
            Return objConfigIntegracoesInfo.Num_ci
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub Alter(ByVal objConfigIntegracoesInfo As ConfigIntegracoesInfo)

        Try
            ' Same validation as Insert. It runs before the base update, so a missing required
            ' value raises ExceptionValoresInvalidos and nothing is sent.
            ValidaDados(objConfigIntegracoesInfo)
            MyBase.Alter(objConfigIntegracoesInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Wraps a bare key in a new info object so both Delete overloads share one path. Only Num_ci
    ''' is set on that object.
    ''' </summary>
    Public Sub Delete(ByVal Num_ci As Integer)

        Try
            ValidaDELETE(Num_ci)
            Dim objConfigIntegracoesInfo As ConfigIntegracoesInfo = New ConfigIntegracoesInfo()
            objConfigIntegracoesInfo.Num_ci = Num_ci
            Me.Delete(objConfigIntegracoesInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row in the database through the base and then, if rows are loaded, also removes
    ''' the matching row from the local view. The position and filter are saved before the key
    ''' search moves the cursor and restored afterwards, so callers keep their place.
    ''' </summary>
    Public Sub Delete(ByVal objConfigIntegracoesInfo As ConfigIntegracoesInfo)
        Dim oConfigIntegracoes As ConfigIntegracoes = New ConfigIntegracoes()
        
        Try
            ValidaDELETE(objConfigIntegracoesInfo.Num_ci)

            MyBase.Delete(objConfigIntegracoesInfo)

            If Me.RowCount <> 0 Then
                ' Must run before FindByPrimaryKey, which changes the cursor and possibly the
                ' filter that RestaurarPosicaoFiltro later puts back.
                MyBase.ArmazenarPosicaoEFiltro()
                Dim objConfigIntegracoesInfoF As ConfigIntegracoesInfo = New ConfigIntegracoesInfo()
            
                objConfigIntegracoesInfoF.Num_ci = objConfigIntegracoesInfo.Num_ci
                ' FindByPrimaryKey repositions DefaultView. EOF means the row was not loaded
                ' locally, so there is nothing to remove from the view.
                MyBase.FindByPrimaryKey(objConfigIntegracoesInfoF)
                                        
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(AffectEnum.adAffectCurrent)
                    ' Commits the local deletion of the current record, so the view holds it as
                    ' done rather than as a pending change.
                    Me.AcceptChanges(AffectEnum.adAffectCurrent)
                End If
            
                MyBase.RestaurarPosicaoFiltro()
            End If
        
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Function GetInfoData() As ConfigIntegracoesInfo

        Dim objConfigIntegracoesInfo As ConfigIntegracoesInfo = New ConfigIntegracoesInfo()
                 
        ' The condition is false when the view is at BOF or EOF, which is the case when there
        ' is no current row. In that case an info object with default values is returned.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
        
            ' Values are read from the row under the cursor, so callers position it first, for
            ' example with Item or FindByPrimaryKey.
            objConfigIntegracoesInfo.Num_ci = Me.Num_ci
                     
            objConfigIntegracoesInfo.Descricao_ci = Me.Descricao_ci
                     
            objConfigIntegracoesInfo.Chave_ci = Me.Chave_ci
                     
            objConfigIntegracoesInfo.Url_ci = Me.Url_ci
                     
            objConfigIntegracoesInfo.Tipo_ci = Me.Tipo_ci
                     
            objConfigIntegracoesInfo.UsrCad_ci = Me.UsrCad_ci
                     
            objConfigIntegracoesInfo.DataCad_ci = Me.DataCad_ci
                     
            ' Null alteration columns are skipped, so the info keeps its default for them. The
            ' other columns are copied without a null check.
            If Not MyBase.IsColumnNull("UsrAlt_ci") Then
                objConfigIntegracoesInfo.UsrAlt_ci = Me.UsrAlt_ci
            End If

            If Not MyBase.IsColumnNull("DataAlt_ci") Then
                objConfigIntegracoesInfo.DataAlt_ci = Me.DataAlt_ci
            End If
        End If
        Return objConfigIntegracoesInfo

    End Function


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Num_ci As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Num_ci", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_ci As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Descricao_ci", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Chave_ci As UAUADODB.Parameter
            Get
                ' Chave_ci is the widest text column, up to 500 characters, compared with 50 for
                ' Descricao_ci and 255 for Url_ci.
                Return UAUADODBUtil.CriaADODBAParameter("@Chave_ci", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

        Public Shared ReadOnly Property Url_ci As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Url_ci", System.Data.SqlDbType.VarChar, 255)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_ci As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Tipo_ci", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrCad_ci As UAUADODB.Parameter
            Get
                ' The user columns UsrCad_ci and UsrAlt_ci are both limited to 8 characters.
                Return UAUADODBUtil.CriaADODBAParameter("@UsrCad_ci", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataCad_ci As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataCad_ci", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property UsrAlt_ci As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_ci", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property DataAlt_ci As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_ci", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

    End Class


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class ColumnNames

        Public Const Num_ci As String = "Num_ci"

        Public Const Descricao_ci As String = "Descricao_ci"

        Public Const Chave_ci As String = "Chave_ci"

        Public Const Url_ci As String = "Url_ci"

        Public Const Tipo_ci As String = "Tipo_ci"

        Public Const UsrCad_ci As String = "UsrCad_ci"

        Public Const DataCad_ci As String = "DataCad_ci"

        Public Const UsrAlt_ci As String = "UsrAlt_ci"

        Public Const DataAlt_ci As String = "DataAlt_ci"

    End Class


    <Microsoft.VisualBasic.ComClass()>
    Public Class ConfigIntegracoesColumnNames

        Public ReadOnly Property Num_ci As String
            Get
                Return "Num_ci"
            End Get
        End Property

        Public ReadOnly Property Descricao_ci As String
            Get
                Return "Descricao_ci"
            End Get
        End Property

        Public ReadOnly Property Chave_ci As String
            Get
                Return "Chave_ci"
            End Get
        End Property

        Public ReadOnly Property Url_ci As String
            Get
                Return "Url_ci"
            End Get
        End Property

        Public ReadOnly Property Tipo_ci As String
            Get
                Return "Tipo_ci"
            End Get
        End Property

        Public ReadOnly Property UsrCad_ci As String
            Get
                Return "UsrCad_ci"
            End Get
        End Property

        Public ReadOnly Property DataCad_ci As String
            Get
                Return "DataCad_ci"
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ci As String
            Get
                Return "UsrAlt_ci"
            End Get
        End Property

        Public ReadOnly Property DataAlt_ci As String
            Get
                Return "DataAlt_ci"
            End Get
        End Property

    End Class


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub
    
        Private _tearOff As TearOffWhereParameter
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Num_ci, Parameters.Num_ci, WhereParameter.Operand.Equal)
                    ' QuerySource is passed along with the parameter, so the condition is tied to
                    ' this entity's table.
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Descricao_ci, Parameters.Descricao_ci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Chave_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Chave_ci, Parameters.Chave_ci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Url_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Url_ci, Parameters.Url_ci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Tipo_ci, Parameters.Tipo_ci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrCad_ci, Parameters.UsrCad_ci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataCad_ci, Parameters.DataCad_ci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_ci, Parameters.UsrAlt_ci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ci() As WhereParameter
                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_ci, Parameters.DataAlt_ci, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Private _clause As WhereClause
        End Class

        Public ReadOnly Property Num_ci() As WhereParameter
            Get
                If _Num_ci_W Is Nothing Then
                    ' TearOff is read only while the cache is empty, so a second read of
                    ' Where.Num_ci returns the same parameter without registering another.
                    _Num_ci_W = TearOff.Num_ci
                End If
                Return _Num_ci_W
            End Get
        End Property

        Public ReadOnly Property Descricao_ci() As WhereParameter
            Get
                If _Descricao_ci_W Is Nothing Then
                    _Descricao_ci_W = TearOff.Descricao_ci
                End If
                Return _Descricao_ci_W
            End Get
        End Property

        Public ReadOnly Property Chave_ci() As WhereParameter
            Get
                If _Chave_ci_W Is Nothing Then
                    _Chave_ci_W = TearOff.Chave_ci
                End If
                Return _Chave_ci_W
            End Get
        End Property

        Public ReadOnly Property Url_ci() As WhereParameter
            Get
                If _Url_ci_W Is Nothing Then
                    _Url_ci_W = TearOff.Url_ci
                End If
                Return _Url_ci_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ci() As WhereParameter
            Get
                If _Tipo_ci_W Is Nothing Then
                    _Tipo_ci_W = TearOff.Tipo_ci
                End If
                Return _Tipo_ci_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ci() As WhereParameter
            Get
                If _UsrCad_ci_W Is Nothing Then
                    _UsrCad_ci_W = TearOff.UsrCad_ci
                End If
                Return _UsrCad_ci_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ci() As WhereParameter
            Get
                If _DataCad_ci_W Is Nothing Then
                    _DataCad_ci_W = TearOff.DataCad_ci
                End If
                Return _DataCad_ci_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ci() As WhereParameter
            Get
                If _UsrAlt_ci_W Is Nothing Then
                    _UsrAlt_ci_W = TearOff.UsrAlt_ci
                End If
                Return _UsrAlt_ci_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ci() As WhereParameter
            Get
                If _DataAlt_ci_W Is Nothing Then
                    _DataAlt_ci_W = TearOff.DataAlt_ci
                End If
                Return _DataAlt_ci_W
            End Get
        End Property

        Private _Num_ci_W As WhereParameter = Nothing
        Private _Descricao_ci_W As WhereParameter = Nothing
        Private _Chave_ci_W As WhereParameter = Nothing
        Private _Url_ci_W As WhereParameter = Nothing
        Private _Tipo_ci_W As WhereParameter = Nothing
        Private _UsrCad_ci_W As WhereParameter = Nothing
        Private _DataCad_ci_W As WhereParameter = Nothing
        Private _UsrAlt_ci_W As WhereParameter = Nothing
        Private _DataAlt_ci_W As WhereParameter = Nothing
        ''' <summary>
        ''' Clearing the caches alone would leave old conditions in the Query, and flushing alone
        ''' would leave cached parameters that are no longer registered. Both are done together.
        ''' </summary>
        Public Sub WhereClauseReset()

            Me._Num_ci_W = Nothing
            Me._Descricao_ci_W = Nothing
            Me._Chave_ci_W = Nothing
            Me._Url_ci_W = Nothing
            Me._Tipo_ci_W = Nothing
            Me._UsrCad_ci_W = Nothing
            Me._DataCad_ci_W = Nothing
            Me._UsrAlt_ci_W = Nothing
            Me._DataAlt_ci_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class


    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffAggregateParameter
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Num_ci, Parameters.Num_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Descricao_ci, Parameters.Descricao_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Chave_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Chave_ci, Parameters.Chave_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Url_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Url_ci, Parameters.Url_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Tipo_ci, Parameters.Tipo_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrCad_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrCad_ci, Parameters.UsrCad_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataCad_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataCad_ci, Parameters.DataCad_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property UsrAlt_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_ci, Parameters.UsrAlt_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property DataAlt_ci() As AggregateParameter
                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_ci, Parameters.DataAlt_ci)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Private _clause As AggregateClause
        End Class

        Public ReadOnly Property Num_ci() As AggregateParameter 
            Get
                If _Num_ci_W Is Nothing Then
                    ' The cache keeps one aggregate per column until AggregateClauseReset clears
                    ' it.
                    _Num_ci_W = TearOff.Num_ci
                End If
                Return _Num_ci_W
            End Get
        End Property

        Public ReadOnly Property Descricao_ci() As AggregateParameter 
            Get
                If _Descricao_ci_W Is Nothing Then
                    _Descricao_ci_W = TearOff.Descricao_ci
                End If
                Return _Descricao_ci_W
            End Get
        End Property

        Public ReadOnly Property Chave_ci() As AggregateParameter 
            Get
                If _Chave_ci_W Is Nothing Then
                    _Chave_ci_W = TearOff.Chave_ci
                End If
                Return _Chave_ci_W
            End Get
        End Property

        Public ReadOnly Property Url_ci() As AggregateParameter 
            Get
                If _Url_ci_W Is Nothing Then
                    _Url_ci_W = TearOff.Url_ci
                End If
                Return _Url_ci_W
            End Get
        End Property

        Public ReadOnly Property Tipo_ci() As AggregateParameter 
            Get
                If _Tipo_ci_W Is Nothing Then
                    _Tipo_ci_W = TearOff.Tipo_ci
                End If
                Return _Tipo_ci_W
            End Get
        End Property

        Public ReadOnly Property UsrCad_ci() As AggregateParameter 
            Get
                If _UsrCad_ci_W Is Nothing Then
                    _UsrCad_ci_W = TearOff.UsrCad_ci
                End If
                Return _UsrCad_ci_W
            End Get
        End Property

        Public ReadOnly Property DataCad_ci() As AggregateParameter 
            Get
                If _DataCad_ci_W Is Nothing Then
                    _DataCad_ci_W = TearOff.DataCad_ci
                End If
                Return _DataCad_ci_W
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ci() As AggregateParameter 
            Get
                If _UsrAlt_ci_W Is Nothing Then
                    _UsrAlt_ci_W = TearOff.UsrAlt_ci
                End If
                Return _UsrAlt_ci_W
            End Get
        End Property

        Public ReadOnly Property DataAlt_ci() As AggregateParameter 
            Get
                If _DataAlt_ci_W Is Nothing Then
                    _DataAlt_ci_W = TearOff.DataAlt_ci
                End If
                Return _DataAlt_ci_W
            End Get
        End Property

        Private _Num_ci_W As AggregateParameter = Nothing
        Private _Descricao_ci_W As AggregateParameter = Nothing
        Private _Chave_ci_W As AggregateParameter = Nothing
        Private _Url_ci_W As AggregateParameter = Nothing
        Private _Tipo_ci_W As AggregateParameter = Nothing
        Private _UsrCad_ci_W As AggregateParameter = Nothing
        Private _DataCad_ci_W As AggregateParameter = Nothing
        Private _UsrAlt_ci_W As AggregateParameter = Nothing
        Private _DataAlt_ci_W As AggregateParameter = Nothing

        Public Sub AggregateClauseReset()

            Me._Num_ci_W = Nothing
            Me._Descricao_ci_W = Nothing
            Me._Chave_ci_W = Nothing
            Me._Url_ci_W = Nothing
            Me._Tipo_ci_W = Nothing
            Me._UsrCad_ci_W = Nothing
            Me._DataCad_ci_W = Nothing
            Me._UsrAlt_ci_W = Nothing
            Me._DataAlt_ci_W = Nothing
            ' Flushing the Query's aggregates keeps them in step with the cleared cache, as in
            ' WhereClauseReset.
            Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinClause

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    ' The tear-off gets the JoinParameter itself rather than this clause, so every
                    ' condition it creates lands in the shared dictionary.
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Public Sub AddResultColumn(ByVal ColumnName As String)
            ' Result columns are kept on the JoinParameter, so they outlive this wrapper and any
            ' later wrapper for the same alias sees them.
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' This removes every condition of the join and sets the cached JoinCondition
        ''' fields of this clause back to Nothing.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The cached fields are cleared along with the dictionary. Otherwise the column
            ' properties would keep returning conditions that are no longer part of the join.
            _joinparameter.JoinConditions.Clear()
            _Num_ci_J = Nothing
            _Descricao_ci_J = Nothing
            _Chave_ci_J = Nothing
            _Url_ci_J = Nothing
            _Tipo_ci_J = Nothing
            _UsrCad_ci_J = Nothing
            _DataCad_ci_J = Nothing
            _UsrAlt_ci_J = Nothing
            _DataAlt_ci_J = Nothing
        End Sub

        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim jc As JoinCondition
            Dim formatted_name As String

            If FromJoinClause Is Nothing Then
                formatted_name = ColumnParameter.Name.Replace("@", "")
            Else
                formatted_name = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            ' An unqualified key such as "Num_ci" is the same key the tear-off properties use, so
            ' both paths share one condition for that column.
            If _joinparameter.JoinConditions.ContainsKey(formatted_name) Then
                jc = _joinparameter.JoinConditions(formatted_name)
            Else
                jc = New JoinCondition(formatted_name, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(jc)
            End If

            Return jc
        End Function

        ''' <summary>
        ''' JoinsProxy builds a new JoinClause on every lookup, so this cache lasts only as long as
        ''' the wrapper. Repeats across wrappers are avoided by the dictionary check in the
        ''' tear-off.
        ''' </summary>
        Public ReadOnly Property Num_ci() As JoinCondition
            Get
                If _Num_ci_J Is Nothing Then
                    _Num_ci_J = TearOff.Num_ci
                End If
                Return _Num_ci_J
            End Get
        End Property

        Public ReadOnly Property Descricao_ci() As JoinCondition
            Get
                If _Descricao_ci_J Is Nothing Then
                    _Descricao_ci_J = TearOff.Descricao_ci
                End If
                Return _Descricao_ci_J
            End Get
        End Property

        Public ReadOnly Property Chave_ci() As JoinCondition
            Get
                If _Chave_ci_J Is Nothing Then
                    _Chave_ci_J = TearOff.Chave_ci
                End If
                Return _Chave_ci_J
            End Get
        End Property

        Public ReadOnly Property Url_ci() As JoinCondition
            Get
                If _Url_ci_J Is Nothing Then
                    _Url_ci_J = TearOff.Url_ci
                End If
                Return _Url_ci_J
            End Get
        End Property

        Public ReadOnly Property Tipo_ci() As JoinCondition
            Get
                If _Tipo_ci_J Is Nothing Then
                    _Tipo_ci_J = TearOff.Tipo_ci
                End If
                Return _Tipo_ci_J
            End Get
        End Property

        Public ReadOnly Property UsrCad_ci() As JoinCondition
            Get
                If _UsrCad_ci_J Is Nothing Then
                    _UsrCad_ci_J = TearOff.UsrCad_ci
                End If
                Return _UsrCad_ci_J
            End Get
        End Property

        Public ReadOnly Property DataCad_ci() As JoinCondition
            Get
                If _DataCad_ci_J Is Nothing Then
                    _DataCad_ci_J = TearOff.DataCad_ci
                End If
                Return _DataCad_ci_J
            End Get
        End Property

        Public ReadOnly Property UsrAlt_ci() As JoinCondition
            Get
                If _UsrAlt_ci_J Is Nothing Then
                    _UsrAlt_ci_J = TearOff.UsrAlt_ci
                End If
                Return _UsrAlt_ci_J
            End Get
        End Property

        Public ReadOnly Property DataAlt_ci() As JoinCondition
            Get
                If _DataAlt_ci_J Is Nothing Then
                    _DataAlt_ci_J = TearOff.DataAlt_ci
                End If
                Return _DataAlt_ci_J
            End Get
        End Property

        <System.Runtime.InteropServices.ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Num_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Num_ci") Then
                        where = _clause.JoinConditions("Num_ci")
                    Else
                        where = New JoinCondition("Num_ci", Parameters.Num_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Descricao_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Descricao_ci") Then
                        where = _clause.JoinConditions("Descricao_ci")
                    Else
                        where = New JoinCondition("Descricao_ci", Parameters.Descricao_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Chave_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Chave_ci") Then
                        where = _clause.JoinConditions("Chave_ci")
                    Else
                        where = New JoinCondition("Chave_ci", Parameters.Chave_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Url_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Url_ci") Then
                        where = _clause.JoinConditions("Url_ci")
                    Else
                        where = New JoinCondition("Url_ci", Parameters.Url_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property Tipo_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("Tipo_ci") Then
                        where = _clause.JoinConditions("Tipo_ci")
                    Else
                        where = New JoinCondition("Tipo_ci", Parameters.Tipo_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrCad_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrCad_ci") Then
                        where = _clause.JoinConditions("UsrCad_ci")
                    Else
                        where = New JoinCondition("UsrCad_ci", Parameters.UsrCad_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataCad_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataCad_ci") Then
                        where = _clause.JoinConditions("DataCad_ci")
                    Else
                        where = New JoinCondition("DataCad_ci", Parameters.DataCad_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property UsrAlt_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("UsrAlt_ci") Then
                        where = _clause.JoinConditions("UsrAlt_ci")
                    Else
                        where = New JoinCondition("UsrAlt_ci", Parameters.UsrAlt_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Public ReadOnly Property DataAlt_ci() As JoinCondition
                Get
                    Dim where As JoinCondition
                    If _clause.JoinConditions.ContainsKey("DataAlt_ci") Then
                        where = _clause.JoinConditions("DataAlt_ci")
                    Else
                        where = New JoinCondition("DataAlt_ci", Parameters.DataAlt_ci, "", WhereParameter.Operand.Equal, False, Nothing, "ConfigIntegracoes")
                        _clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property
            Private _clause As JoinParameter
        End Class

        Private _Num_ci_J As JoinCondition = Nothing
        Private _Descricao_ci_J As JoinCondition = Nothing
        Private _Chave_ci_J As JoinCondition = Nothing
        Private _Url_ci_J As JoinCondition = Nothing
        Private _Tipo_ci_J As JoinCondition = Nothing
        Private _UsrCad_ci_J As JoinCondition = Nothing
        Private _DataCad_ci_J As JoinCondition = Nothing
        Private _UsrAlt_ci_J As JoinCondition = Nothing
        Private _DataAlt_ci_J As JoinCondition = Nothing

        Private _joinparameter As JoinParameter
    End Class

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        Public Sub New ()

        End Sub

        Default Public Shadows ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' The Contains check is what keeps an unknown alias from reaching the base
                ' indexer.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
