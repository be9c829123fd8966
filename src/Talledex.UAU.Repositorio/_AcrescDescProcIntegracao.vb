''' <summary>
''' Maps one database table, named by QuerySource, onto an ADO recordset held by the SqlClientEntity
''' base class. The typed properties read and write the ten columns of the current row. The s_
''' properties offer the same columns as text, where an empty string stands for database null. Rows
''' come in through LoadAll or LoadByPrimaryKey and are changed in memory by AddNew, Insert, Alter
''' and Delete, each taking an info object, while the overridden GetInsertCommand, GetUpdateCommand
''' and GetDeleteCommand build the commands for saving them. Nested classes supply ADO parameters,
''' column names, and where, aggregate and join conditions registered on the entity's Query object.
''' </summary>
Public MustInherit Class _AcrescDescProcIntegracao
    Inherits Talledex.UAU.DAL.SqlClientEntity


    ''' <summary>
    ''' Holds one Field slot per column. Every typed property hands its slot to GetField together
    ''' with the column name, so the slot and the name must be kept in step when a column is added
    ''' or renamed.
    ''' </summary>
    Private fields As New MyFields()

    ''' <summary>
    ''' Every SQL text this class builds, and every where registration, depends on QuerySource. The
    ''' join tear-offs repeat the same table name as a literal, so renaming the table means changing
    ''' both.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        ' QuerySource is set before any load can run, because LoadAll, LoadByPrimaryKey and all
        ' three command builders read it.
        MyBase.QuerySource = "AcrescDescProcIntegracao"
    End Sub

    ''' <summary>
    ''' Only forwards to the base. The AddNew overload that takes an info object calls MyBase.AddNew
    ''' directly, not this override.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row of the table with no filter. The Boolean comes straight from LoadFromSql.
    ''' </summary>
    Public Function LoadAll() As Boolean

        ' Stays Nothing because the SELECT below has no placeholders to bind.
        Dim parameters As System.Collections.Specialized.ListDictionary = Nothing

        Return MyBase.LoadFromSql(("SELECT * FROM " + MyBase.QuerySource), parameters)
    End Function

    ''' <summary>
    ''' Takes the six key columns in alphabetical order, the same order as GetPrimaryKeyFields. It
    ''' adds them to the parameter list in table order instead (Empresa, Obra, NumProc, NumParc,
    ''' Numero, Tipo), which matches CreateParameters and GetDeleteCommand.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_acd As Int16, ByVal Numero_acd As Integer, ByVal NumParc_acd As Int16, ByVal NumProc_acd As Integer, ByVal Obra_acd As String, ByVal Tipo_acd As Integer) As Boolean

        ' Keys are new Parameter objects from the Parameters class and values are the caller's
        ' arguments. ListDictionary keeps them in the order they are added.
        Dim parameters As System.Collections.Specialized.ListDictionary = New System.Collections.Specialized.ListDictionary()

        Dim strWhere As String = ""

        ' Each Parameters property builds a new object on every read, so these six keys never
        ' collide inside the ListDictionary.
        parameters.Add(_AcrescDescProcIntegracao.Parameters.Empresa_acd, Empresa_acd)
        parameters.Add(_AcrescDescProcIntegracao.Parameters.Obra_acd, Obra_acd)
        parameters.Add(_AcrescDescProcIntegracao.Parameters.NumProc_acd, NumProc_acd)
        parameters.Add(_AcrescDescProcIntegracao.Parameters.NumParc_acd, NumParc_acd)
        parameters.Add(_AcrescDescProcIntegracao.Parameters.Numero_acd, Numero_acd)
        parameters.Add(_AcrescDescProcIntegracao.Parameters.Tipo_acd, Tipo_acd)

        ' The text that CriaDeclaracaoParametros builds from the parameters goes ahead of the
        ' SELECT. GetDeleteCommand uses the same layout.
        Dim strHeader As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parameters)

        ' strWhere is still empty at this point, so the header ends with WHERE and a space. The
        ' key condition is appended only in the LoadFromSql call.
        strHeader += "SELECT * FROM [" + MyBase.QuerySource + "] WHERE " + strWhere

        ' GetWherePrimaryKey supplies the condition text on the key columns. strHeader plus this
        ' value forms the whole statement passed to LoadFromSql.
        strWhere = MyBase.GetWherePrimaryKey()
        Return MyBase.LoadFromSql(strHeader + strWhere, parameters)
    End Function

    Private _UpToAcrescDescProcIntegracaoColumnNames_CPM As AcrescDescProcIntegracaoColumnNames
    ''' <summary>
    ''' Created on the first call and reused for the life of this entity, so repeated calls return
    ''' the same AcrescDescProcIntegracaoColumnNames object.
    ''' </summary>
    Public Function ColumnNamesCOM() As AcrescDescProcIntegracaoColumnNames
        If _UpToAcrescDescProcIntegracaoColumnNames_CPM Is Nothing Then
            _UpToAcrescDescProcIntegracaoColumnNames_CPM = New AcrescDescProcIntegracaoColumnNames()
        End If
        Return _UpToAcrescDescProcIntegracaoColumnNames_CPM
    End Function


    ''' <summary>
    ''' Typed access to the current row. Reads and writes act on whichever row the recordset is
    ''' positioned on at the time. The Int16 type matches the SmallInt parameter built in
    ''' Parameters.Empresa_acd.
    ''' </summary>
    Public Overridable Property Empresa_acd As Int16
        Get
            ' GetField receives the slot from fields together with the literal column name.
            ' GetShort then reads the value from what GetField returns.
            Return MyBase.GetShort(MyBase.GetField(fields.Empresa_acd, "Empresa_acd"))
        End Get
        Set(ByVal Value As Int16)
            ' Writes through the same GetField lookup as the getter, so both directions address
            ' the same column.
            MyBase.SetShort(MyBase.GetField(fields.Empresa_acd, "Empresa_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' String key column. Its parameter allows 5 characters, and ValidaDadosNotNull rejects an info
    ''' object whose Obra_acd is Nothing.
    ''' </summary>
    Public Overridable Property Obra_acd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Obra_acd, "Obra_acd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Obra_acd, "Obra_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer key column paired with an Int parameter. Text written through s_NumProc_acd is
    ''' converted by SetIntegerAsString before it lands here.
    ''' </summary>
    Public Overridable Property NumProc_acd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.NumProc_acd, "NumProc_acd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.NumProc_acd, "NumProc_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Int16 like Empresa_acd, so only values from -32768 to 32767 can pass through this property.
    ''' </summary>
    Public Overridable Property NumParc_acd As Int16
        Get
            Return MyBase.GetShort(MyBase.GetField(fields.NumParc_acd, "NumParc_acd"))
        End Get
        Set(ByVal Value As Int16)
            MyBase.SetShort(MyBase.GetField(fields.NumParc_acd, "NumParc_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' One of the six key columns. It is the fifth of the key parameters appended by
    ''' CreateParameters and GetDeleteCommand.
    ''' </summary>
    Public Overridable Property Numero_acd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Numero_acd, "Numero_acd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Numero_acd, "Numero_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Integer key column. WhereClause.Tipo_acd compares it with the Equal operand only.
    ''' </summary>
    Public Overridable Property Tipo_acd As Integer
        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.Tipo_acd, "Tipo_acd"))
        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.Tipo_acd, "Tipo_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional text column, 150 characters by its parameter. AddNew and GetInfoData check it for
    ''' null before copying it, unlike the key columns.
    ''' </summary>
    Public Overridable Property Descricao_acd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Descricao_acd, "Descricao_acd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Descricao_acd, "Descricao_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' The only Double column. AddNew and GetInfoData copy it without any null check, unlike
    ''' Descricao_acd, Cap_acd and HistLanc_acd.
    ''' </summary>
    Public Overridable Property Valor_acd As Double
        Get
            Return MyBase.GetDouble(MyBase.GetField(fields.Valor_acd, "Valor_acd"))
        End Get
        Set(ByVal Value As Double)
            MyBase.SetDouble(MyBase.GetField(fields.Valor_acd, "Valor_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional text column, 30 characters by its parameter. It is copied between row and info
    ''' object only when it is not null.
    ''' </summary>
    Public Overridable Property Cap_acd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.Cap_acd, "Cap_acd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Cap_acd, "Cap_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Optional text column, 500 characters by its parameter, the widest in the table. It follows
    ''' the same null handling as Cap_acd.
    ''' </summary>
    Public Overridable Property HistLanc_acd As String
        Get
            Return MyBase.GetString(MyBase.GetField(fields.HistLanc_acd, "HistLanc_acd"))
        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.HistLanc_acd, "HistLanc_acd"), Value)
        End Set
    End Property

    ''' <summary>
    ''' Text view of Empresa_acd. The getter tests IsColumnNull first and returns an empty string
    ''' for null. The setter turns an empty string into null; any other text is handed to
    ''' SetShortAsString, and the result is assigned through Empresa_acd.
    ''' </summary>
    Public Overridable Property s_Empresa_acd As String
        Get
            If MyBase.IsColumnNull("Empresa_acd") Then
                Return String.Empty
            End If

            ' Reached only when the column holds a value, so GetShortAsString never sees a null
            ' column.
            Return MyBase.GetShortAsString(MyBase.GetField(fields.Empresa_acd, "Empresa_acd"))
        End Get
        Set(ByVal Value As String)
            ' String.Empty = Value is also true when Value is Nothing, because VB string
            ' comparison treats Nothing as an empty string. Assigning Nothing therefore nulls the
            ' column too.
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Empresa_acd")
            Else
                ' Assigning through Me.Empresa_acd keeps the typed setter as the single place that
                ' writes this field.
                Me.Empresa_acd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for strings. An empty Obra_acd can never be stored through this property,
    ''' because empty text becomes null. Writing Obra_acd directly is the only way to keep an empty
    ''' value.
    ''' </summary>
    Public Overridable Property s_Obra_acd As String
        Get
            If MyBase.IsColumnNull("Obra_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.Obra_acd, "Obra_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Obra_acd")
            Else
                Me.Obra_acd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null-as-empty rule for the integer NumProc_acd. The null test runs before GetField, so
    ''' GetIntegerAsString only ever formats a real value.
    ''' </summary>
    Public Overridable Property s_NumProc_acd As String
        Get
            If MyBase.IsColumnNull("NumProc_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumProc_acd, "NumProc_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("NumProc_acd")
            Else
                Me.NumProc_acd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the short converters, as s_Empresa_acd does, because NumParc_acd is also Int16.
    ''' </summary>
    Public Overridable Property s_NumParc_acd As String
        Get
            If MyBase.IsColumnNull("NumParc_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetShortAsString(MyBase.GetField(fields.NumParc_acd, "NumParc_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("NumParc_acd")
            Else
                Me.NumParc_acd = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer converters. Reading returns an empty string for null and the text of the integer
    ''' otherwise.
    ''' </summary>
    Public Overridable Property s_Numero_acd As String
        Get
            If MyBase.IsColumnNull("Numero_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Numero_acd, "Numero_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Numero_acd")
            Else
                Me.Numero_acd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same rule for Tipo_acd. Setting "" nulls the key column in the current row.
    ''' </summary>
    Public Overridable Property s_Tipo_acd As String
        Get
            If MyBase.IsColumnNull("Tipo_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetIntegerAsString(MyBase.GetField(fields.Tipo_acd, "Tipo_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Tipo_acd")
            Else
                Me.Tipo_acd = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' As with s_Obra_acd, an empty description cannot be saved through this property, only null.
    ''' </summary>
    Public Overridable Property s_Descricao_acd As String
        Get
            If MyBase.IsColumnNull("Descricao_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.Descricao_acd, "Descricao_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Descricao_acd")
            Else
                Me.Descricao_acd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parsing the text is left to SetDoubleAsString. An empty string nulls the column instead of
    ''' storing zero.
    ''' </summary>
    Public Overridable Property s_Valor_acd As String
        Get
            If MyBase.IsColumnNull("Valor_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetDoubleAsString(MyBase.GetField(fields.Valor_acd, "Valor_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Valor_acd")
            Else
                Me.Valor_acd = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls Cap_acd. Other text passes through SetStringAsString into the typed
    ''' property.
    ''' </summary>
    Public Overridable Property s_Cap_acd As String
        Get
            If MyBase.IsColumnNull("Cap_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.Cap_acd, "Cap_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("Cap_acd")
            Else
                Me.Cap_acd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for the longest text column.
    ''' </summary>
    Public Overridable Property s_HistLanc_acd As String
        Get
            If MyBase.IsColumnNull("HistLanc_acd") Then
                Return String.Empty
            End If

            Return MyBase.GetStringAsString(MyBase.GetField(fields.HistLanc_acd, "HistLanc_acd"))
        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                MyBase.SetColumnNull("HistLanc_acd")
            Else
                Me.HistLanc_acd = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property


    Private _whereClause As WhereClause = Nothing
    ''' <summary>
    ''' Built on first read and kept. Every condition registered through it belongs to this entity's
    ''' Query until WhereClauseReset flushes them.
    ''' </summary>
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
    ''' Same lazy creation as Where. Aggregates registered through it stay on the Query until
    ''' AggregateClauseReset flushes them.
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
    ''' Builds a positional INSERT. Each parameter contributes its name, without the at sign, as a
    ''' bracketed column and a question mark as its value slot. The columns and placeholders
    ''' therefore stay in the order CreateParameters appended them.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()
        Dim strValues As System.Text.StringBuilder = New System.Text.StringBuilder()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Appends all ten parameters, so the loop below always runs and the Length - 1 trims never
        ' act on an empty builder.
        CreateParameters(cmd)


        ' After the first two parameters the builders hold "[Empresa_acd],[Obra_acd]," and "?,?,".
        ' The trailing comma is dropped when the text is assembled.
        For Each p As UAUADODB.Parameter In cmd.Parameters

            strSQL.Append("[")
            strSQL.Append(p.Name.Replace("@", ""))
            strSQL.Append("],")

            strValues.Append("?,")

        Next

        ' ToString(0, Length - 1) cuts the final comma. The result reads INSERT INTO
        ' [AcrescDescProcIntegracao] ([Empresa_acd],...,[HistLanc_acd]) VALUES (?,...,?) with ten
        ' question marks.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, strSQL.ToString(0, strSQL.Length - 1), strValues.ToString(0, strValues.Length - 1))
        Return cmd

    End Function

    ''' <summary>
    ''' Appends the same ten parameters as the insert and hands the whole collection to GetSQLUpdate
    ''' for the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function

    ''' <summary>
    ''' Binds only the six key parameters, in the same order LoadByPrimaryKey adds them. The
    ''' declaration text from CriaDeclaracaoParametros comes first, followed by the DELETE and the
    ''' key condition from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strSQL As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()


        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Empresa_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Obra_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.NumProc_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.NumParc_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Numero_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Tipo_acd)


        ' CommandText is assigned here and then extended with +=, so the declaration must come
        ' before the DELETE text.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)


        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' The single list of all ten columns, shared by the insert and update commands. Adding a
    ''' column means adding its Parameters property here too; otherwise the INSERT built from this
    ''' collection leaves the column out.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' Each Parameters property creates a new Parameter on every read, so this command gets its
        ' own instances.
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Empresa_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Obra_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.NumProc_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.NumParc_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Numero_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Tipo_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Descricao_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Valor_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.Cap_acd)
        cmd.Parameters.Append(_AcrescDescProcIntegracao.Parameters.HistLanc_acd)

    End Sub

    ''' <summary>
    ''' The names are sorted alphabetically. That differs from the order in which the key parameters
    ''' are appended elsewhere in this class.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Empresa_acd", "Numero_acd", "NumParc_acd", "NumProc_acd", "Obra_acd", "Tipo_acd"}

    End Function

    ''' <summary>
    ''' Positions the recordset on the zero-based row Index. For example, Index 2 rewinds and then
    ''' moves twice, landing on the third row. Index of 0 or less gives the first row. Index equal
    ''' to or above RowCount steps to the last row.
    ''' </summary>
    Sub Item(ByVal Index As Integer)

        ' With RowCount 0, any Index of 0 or more takes this branch. The loop below then runs no
        ' times, leaving only the rewind.
        If Index >= Me.RowCount Then

            MyBase.Rewind()

            ' Steps RowCount - 1 times from the first row. That reaches the last row.
            For i As Integer = 0 To Me.RowCount - 2

                Me.MoveNext()

            Next

        ElseIf Index <= 0 Then

            MyBase.Rewind()

        Else

            MyBase.Rewind()

            ' For Index 3 this runs i from 0 to 2: three MoveNext calls after the rewind, landing
            ' on the fourth row.
            For i As Integer = 0 To Index - 1

                Me.MoveNext()

            Next

        End If

    End Sub


    Private _joins As JoinsProxy = Nothing
    ''' <summary>
    ''' Created on first read and registered once through Query.SetJoins. Later reads return the
    ''' same proxy without registering it again.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

#Region "Métodos para incluir"
    ''' <summary>
    ''' The single validation entry used by AddNew, Insert and Alter.
    ''' </summary>
    Private Sub ValidaDados(objAcrescDescProcIntegracaoInfo As AcrescDescProcIntegracaoInfo)

        ' The catch only rethrows with Throw, which keeps the original stack trace, so the
        ' exception from ValidaDadosNotNull reaches the caller unchanged.
        Try
            ValidaDadosNotNull(objAcrescDescProcIntegracaoInfo)

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region "Métodos para deletar"
    ''' <summary>
    ''' Both Delete overloads call this with the key before doing any work. Its body is empty, so it
    ''' never throws.
    ''' </summary>
    Private Sub ValidaDELETE(ByVal Empresa_acd As Int16, ByVal Numero_acd As Integer, ByVal NumParc_acd As Int16, ByVal NumProc_acd As Integer, ByVal Obra_acd As String, ByVal Tipo_acd As Integer)

    End Sub


#End Region

#Region "Validações"
    ''' <summary>
    ''' Collects the names of required columns that are Nothing into a comma-separated list and
    ''' throws ExceptionValoresInvalidos with it. Only Obra_acd is tested; the other key columns are
    ''' value types and cannot hold Nothing.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objAcrescDescProcIntegracaoInfo As AcrescDescProcIntegracaoInfo)
        Dim ColunasObrigatorias As String = ""
        Try

            If (objAcrescDescProcIntegracaoInfo.Obra_acd Is Nothing) Then
                ColunasObrigatorias += "Obra_acd,"
            End If


            'Testa se NotNull foram preenchidas
            If ColunasObrigatorias <> "" Then

                ' For a missing Obra_acd the list passed is "Obra_acd," including the trailing
                ' comma, and the first argument is an empty string.
                Throw New ExceptionValoresInvalidos("", ColunasObrigatorias)

            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

#Region "Métodos para incluir"
    ''' <summary>
    ''' Efetua cadastramento de uma nova instância de AcrescDescProcIntegracao, 
    ''' sendo que irá verificar se a chave já existe, 
    ''' caso sim, ela atualizará, caso não, incluirá um novo registro.
    ''' </summary>
    ''' <param name="objAcrescDescProcIntegracaoInfo">objeto que será cadastrado</param>
    Public Overloads Sub AddNew(objAcrescDescProcIntegracaoInfo As AcrescDescProcIntegracaoInfo)

        Try
            ' Validation runs before the recordset moves, so a rejected info object leaves the
            ' current row and position untouched.
            ValidaDados(objAcrescDescProcIntegracaoInfo)

            ' Upsert in memory. When rows are loaded, FindByPrimaryKey moves to the row whose six
            ' key values match the info object. Reaching EOF means no row matched, so a new one is
            ' appended; otherwise the found row is overwritten below.
            If Me.RowCount <> 0 Then
                Me.FindByPrimaryKey(objAcrescDescProcIntegracaoInfo)
                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a row is appended directly.
                MyBase.AddNew()
            End If

            ' Key columns are written on both paths, which fills them in on a newly appended row.
            Empresa_acd = objAcrescDescProcIntegracaoInfo.Empresa_acd
            Obra_acd = objAcrescDescProcIntegracaoInfo.Obra_acd
            NumProc_acd = objAcrescDescProcIntegracaoInfo.NumProc_acd
            NumParc_acd = objAcrescDescProcIntegracaoInfo.NumParc_acd
            Numero_acd = objAcrescDescProcIntegracaoInfo.Numero_acd
            Tipo_acd = objAcrescDescProcIntegracaoInfo.Tipo_acd

            ' Null in the info object is carried over as null instead of going through the typed
            ' setter. The same test guards Cap_acd and HistLanc_acd.
            If (objAcrescDescProcIntegracaoInfo.IsColumnNull(objAcrescDescProcIntegracaoInfo.ColumnNames.Descricao_acd)) Then
                MyBase.SetColumnNull(objAcrescDescProcIntegracaoInfo.ColumnNames.Descricao_acd)
            Else
                Descricao_acd = objAcrescDescProcIntegracaoInfo.Descricao_acd
            End If
            ' Valor_acd is always copied, with no null test, so whatever the info object holds is
            ' written.
            Valor_acd = objAcrescDescProcIntegracaoInfo.Valor_acd
            If (objAcrescDescProcIntegracaoInfo.IsColumnNull(objAcrescDescProcIntegracaoInfo.ColumnNames.Cap_acd)) Then
                MyBase.SetColumnNull(objAcrescDescProcIntegracaoInfo.ColumnNames.Cap_acd)
            Else
                Cap_acd = objAcrescDescProcIntegracaoInfo.Cap_acd
            End If
            If (objAcrescDescProcIntegracaoInfo.IsColumnNull(objAcrescDescProcIntegracaoInfo.ColumnNames.HistLanc_acd)) Then
                MyBase.SetColumnNull(objAcrescDescProcIntegracaoInfo.ColumnNames.HistLanc_acd)
            Else
                HistLanc_acd = objAcrescDescProcIntegracaoInfo.HistLanc_acd
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Efetua cadastramento de uma nova instância de AcrescDescProcIntegracao, 
    ''' caso a chave já exista, dará exceção
    ''' </summary>
    Public Sub Insert(objAcrescDescProcIntegracaoInfo As AcrescDescProcIntegracaoInfo)
        Try
            ' Unlike AddNew, no loaded rows are searched here. The base Insert receives the info
            ' object straight after validation.
            ValidaDados(objAcrescDescProcIntegracaoInfo)

            MyBase.Insert(objAcrescDescProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera as informações do item AcrescDescProcIntegracao
    ''' </summary>
    Public Sub Alter(objAcrescDescProcIntegracaoInfo As AcrescDescProcIntegracaoInfo)
        Try
            ' Same validation as Insert and AddNew, then the base Alter applies the info object.
            ValidaDados(objAcrescDescProcIntegracaoInfo)

            MyBase.Alter(objAcrescDescProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos para deletar"
    ''' <summary>
    ''' Packs the six key values into a new info object and calls the info overload. Both routes
    ''' therefore end in the same deletion and in-memory sync.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_acd As Int16, ByVal Numero_acd As Integer, ByVal NumParc_acd As Int16, ByVal NumProc_acd As Integer, ByVal Obra_acd As String, ByVal Tipo_acd As Integer)
        Try
            ValidaDELETE(Empresa_acd, Numero_acd, NumParc_acd, NumProc_acd, Obra_acd, Tipo_acd)

            ' Only the key columns are filled; the other properties of this info object keep their
            ' defaults.
            Dim AcrescDescProcIntegracaoInfo As New AcrescDescProcIntegracaoInfo()
            AcrescDescProcIntegracaoInfo.Empresa_acd = Empresa_acd
            AcrescDescProcIntegracaoInfo.Obra_acd = Obra_acd
            AcrescDescProcIntegracaoInfo.NumProc_acd = NumProc_acd
            AcrescDescProcIntegracaoInfo.NumParc_acd = NumParc_acd
            AcrescDescProcIntegracaoInfo.Numero_acd = Numero_acd
            AcrescDescProcIntegracaoInfo.Tipo_acd = Tipo_acd
            Delete(AcrescDescProcIntegracaoInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Efetua a Deleção de uma pesquisa de AcrescDescProcIntegracao 
    ''' a partir de um objeto.
    ''' </summary>
    Public Sub Delete(ByVal objAcrescDescProcIntegracaoInfo As AcrescDescProcIntegracaoInfo)
        Dim ObjIntegracao As New AcrescDescProcIntegracao()


        Try
            ValidaDELETE(objAcrescDescProcIntegracaoInfo.Empresa_acd, objAcrescDescProcIntegracaoInfo.Numero_acd, objAcrescDescProcIntegracaoInfo.NumParc_acd, objAcrescDescProcIntegracaoInfo.NumProc_acd, objAcrescDescProcIntegracaoInfo.Obra_acd, objAcrescDescProcIntegracaoInfo.Tipo_acd)

            ' The base Delete receives the caller's info object first. The local recordset is
            ' brought in line only afterwards.
            MyBase.Delete(objAcrescDescProcIntegracaoInfo)


            If Me.RowCount <> 0 Then 'verificação para controlar a exceção feita em sql

                ' The filter and position are saved before FindByPrimaryKey moves the recordset.
                ' RestaurarPosicaoFiltro later puts them back, so the caller's view of the rows is
                ' not left on the searched row.
                Me.ArmazenarPosicaoEFiltro() 'chamar método que foi criado no dal para armazenar o filtro atual e a posição do recordset

                ' A new info object holding only the six key values drives the search, so non-key
                ' values in the caller's object play no part in finding the row.
                Dim AcrescDescProcIntegracaoInfo As New AcrescDescProcIntegracaoInfo()
                AcrescDescProcIntegracaoInfo.Empresa_acd = objAcrescDescProcIntegracaoInfo.Empresa_acd
                AcrescDescProcIntegracaoInfo.Obra_acd = objAcrescDescProcIntegracaoInfo.Obra_acd
                AcrescDescProcIntegracaoInfo.NumProc_acd = objAcrescDescProcIntegracaoInfo.NumProc_acd
                AcrescDescProcIntegracaoInfo.NumParc_acd = objAcrescDescProcIntegracaoInfo.NumParc_acd
                AcrescDescProcIntegracaoInfo.Numero_acd = objAcrescDescProcIntegracaoInfo.Numero_acd
                AcrescDescProcIntegracaoInfo.Tipo_acd = objAcrescDescProcIntegracaoInfo.Tipo_acd
                Me.FindByPrimaryKey(AcrescDescProcIntegracaoInfo)

                ' EOF after the search means the key is not in the local set. In that case only
                ' the restore runs.
                If Not Me.DefaultView.EOF Then
                    ' The delete is limited to the current record by adAffectCurrent, and
                    ' AcceptChanges is given the same scope.
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                'chama método que vai efetuar a busca no recordset pelos parâmetros fornecidos e armazenados
                'e posicionar o recordset no registro exato.

                Me.RestaurarPosicaoFiltro()
            End If


        Catch ex As Exception
            Throw
        End Try


    End Sub

#End Region
    ''' <summary>
    ''' Retorna as informações relativas ao AcrescDescProcIntegracao
    ''' </summary>
    Public Function GetInfoData() As AcrescDescProcIntegracaoInfo
        ' A new info object is made on each call, so later changes to it do not touch the
        ' recordset.
        Dim objAcrescDescProcIntegracaoInfo As New AcrescDescProcIntegracaoInfo()
        ' The condition is false when the recordset is at BOF or EOF, that is, when there is no
        ' current row. In that case an empty object is returned with none of its fields set.
        If Not Me.DefaultView.EOF AndAlso Not Me.DefaultView.BOF Then
            objAcrescDescProcIntegracaoInfo.Empresa_acd = Empresa_acd
            objAcrescDescProcIntegracaoInfo.Obra_acd = Obra_acd
            objAcrescDescProcIntegracaoInfo.NumProc_acd = NumProc_acd
            objAcrescDescProcIntegracaoInfo.NumParc_acd = NumParc_acd
            objAcrescDescProcIntegracaoInfo.Numero_acd = Numero_acd
            objAcrescDescProcIntegracaoInfo.Tipo_acd = Tipo_acd
            ' The three optional text columns are copied only when not null. The keys and
            ' Valor_acd are always copied.
            If Not MyBase.IsColumnNull("Descricao_acd") Then
                objAcrescDescProcIntegracaoInfo.Descricao_acd = Descricao_acd
            End If
            objAcrescDescProcIntegracaoInfo.Valor_acd = Valor_acd
            If Not MyBase.IsColumnNull("Cap_acd") Then
                objAcrescDescProcIntegracaoInfo.Cap_acd = Cap_acd
            End If
            If Not MyBase.IsColumnNull("HistLanc_acd") Then
                objAcrescDescProcIntegracaoInfo.HistLanc_acd = HistLanc_acd
            End If

        End If


        ' At BOF or EOF this is the untouched object created at the top.
        Return objAcrescDescProcIntegracaoInfo
    End Function

    ''' <summary>
    ''' Compile-time constants for the ten column names, used by the where, aggregate and join
    ''' tear-offs. This class is marked ComVisible(False), while AcrescDescProcIntegracaoColumnNames
    ''' exposes the same strings as properties under ComClass.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class ColumnNames

        Public Const Empresa_acd As String = "Empresa_acd"
        Public Const Obra_acd As String = "Obra_acd"
        Public Const NumProc_acd As String = "NumProc_acd"
        Public Const NumParc_acd As String = "NumParc_acd"
        Public Const Numero_acd As String = "Numero_acd"
        Public Const Tipo_acd As String = "Tipo_acd"
        Public Const Descricao_acd As String = "Descricao_acd"
        Public Const Valor_acd As String = "Valor_acd"
        Public Const Cap_acd As String = "Cap_acd"
        Public Const HistLanc_acd As String = "HistLanc_acd"

    End Class

    ''' <summary>
    ''' Same ten names as ColumnNames, returned by read-only properties. The strings must stay
    ''' identical to those constants.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()>
    Public Class AcrescDescProcIntegracaoColumnNames

        Public ReadOnly Property Empresa_acd As String
            Get
                Return "Empresa_acd"
            End Get
        End Property

        Public ReadOnly Property Obra_acd As String
            Get
                Return "Obra_acd"
            End Get
        End Property

        Public ReadOnly Property NumProc_acd As String
            Get
                Return "NumProc_acd"
            End Get
        End Property

        Public ReadOnly Property NumParc_acd As String
            Get
                Return "NumParc_acd"
            End Get
        End Property

        Public ReadOnly Property Numero_acd As String
            Get
                Return "Numero_acd"
            End Get
        End Property

        Public ReadOnly Property Tipo_acd As String
            Get
                Return "Tipo_acd"
            End Get
        End Property

        Public ReadOnly Property Descricao_acd As String
            Get
                Return "Descricao_acd"
            End Get
        End Property

        Public ReadOnly Property Valor_acd As String
            Get
                Return "Valor_acd"
            End Get
        End Property

        Public ReadOnly Property Cap_acd As String
            Get
                Return "Cap_acd"
            End Get
        End Property

        Public ReadOnly Property HistLanc_acd As String
            Get
                Return "HistLanc_acd"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Private holder for one Field per column, read by the typed properties through the fields
    ''' instance.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_acd As UAUADODB.Field

        Public Property Obra_acd As UAUADODB.Field

        Public Property NumProc_acd As UAUADODB.Field

        Public Property NumParc_acd As UAUADODB.Field

        Public Property Numero_acd As UAUADODB.Field

        Public Property Tipo_acd As UAUADODB.Field

        Public Property Descricao_acd As UAUADODB.Field

        Public Property Valor_acd As UAUADODB.Field

        Public Property Cap_acd As UAUADODB.Field

        Public Property HistLanc_acd As UAUADODB.Field

    End Class

    ''' <summary>
    ''' Each column property registers an Equal condition with the entity's Query on its first read
    ''' and returns that same WhereParameter on later reads. Going through TearOff directly
    ''' registers a new condition on every read, which allows two conditions on one column.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class WhereClause
        ''' <summary>
        ''' The entity is kept as a BusinessEntity so the tear-off can reach its Query and
        ''' QuerySource.
        ''' </summary>
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub


        Private _Empresa_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        ''' <summary>
        ''' Reading Where.Empresa_acd twice adds one condition. Reading Where.TearOff.Empresa_acd
        ''' twice adds two.
        ''' </summary>
        Public ReadOnly Property Empresa_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Empresa_acd_W Is Nothing Then
                    _Empresa_acd_W = TearOff.Empresa_acd
                End If
                Return _Empresa_acd_W
            End Get
        End Property

        Private _Obra_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property Obra_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Obra_acd_W Is Nothing Then
                    _Obra_acd_W = TearOff.Obra_acd
                End If
                Return _Obra_acd_W
            End Get
        End Property

        Private _NumProc_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property NumProc_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumProc_acd_W Is Nothing Then
                    _NumProc_acd_W = TearOff.NumProc_acd
                End If
                Return _NumProc_acd_W
            End Get
        End Property

        Private _NumParc_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property NumParc_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _NumParc_acd_W Is Nothing Then
                    _NumParc_acd_W = TearOff.NumParc_acd
                End If
                Return _NumParc_acd_W
            End Get
        End Property

        Private _Numero_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property Numero_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Numero_acd_W Is Nothing Then
                    _Numero_acd_W = TearOff.Numero_acd
                End If
                Return _Numero_acd_W
            End Get
        End Property

        Private _Tipo_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property Tipo_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Tipo_acd_W Is Nothing Then
                    _Tipo_acd_W = TearOff.Tipo_acd
                End If
                Return _Tipo_acd_W
            End Get
        End Property

        Private _Descricao_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property Descricao_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Descricao_acd_W Is Nothing Then
                    _Descricao_acd_W = TearOff.Descricao_acd
                End If
                Return _Descricao_acd_W
            End Get
        End Property

        Private _Valor_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property Valor_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Valor_acd_W Is Nothing Then
                    _Valor_acd_W = TearOff.Valor_acd
                End If
                Return _Valor_acd_W
            End Get
        End Property

        Private _Cap_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property Cap_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _Cap_acd_W Is Nothing Then
                    _Cap_acd_W = TearOff.Cap_acd
                End If
                Return _Cap_acd_W
            End Get
        End Property

        Private _HistLanc_acd_W As Talledex.UAU.DAL.WhereParameter = Nothing
        Public ReadOnly Property HistLanc_acd() As Talledex.UAU.DAL.WhereParameter
            Get
                If _HistLanc_acd_W Is Nothing Then
                    _HistLanc_acd_W = TearOff.HistLanc_acd
                End If
                Return _HistLanc_acd_W
            End Get
        End Property

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Clears the cached parameters and flushes the Query's where list together. Without
        ''' clearing the cache, the next read would return a parameter that is no longer registered.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_acd_W = Nothing
            _Obra_acd_W = Nothing
            _NumProc_acd_W = Nothing
            _NumParc_acd_W = Nothing
            _Numero_acd_W = Nothing
            _Tipo_acd_W = Nothing
            _Descricao_acd_W = Nothing
            _Valor_acd_W = Nothing
            _Cap_acd_W = Nothing
            _HistLanc_acd_W = Nothing
            ' Flushing the Query removes conditions added through TearOff as well, which no cache
            ' field tracks.
            Me._entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' Created once per clause. The tear-off holds no cache, only the back reference to this
        ''' clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        Private _tearOff As TearOffWhereParameter


        ''' <summary>
        ''' Builds a WhereParameter from the column name constant and a new Parameter, with Equal as
        ''' the operand, and adds it under QuerySource through AddWhereParemeter.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    ' Parameters.Empresa_acd creates a new Parameter here, so each condition
                    ' carries its own parameter object.
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Empresa_acd, Parameters.Empresa_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Obra_acd, Parameters.Obra_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumProc_acd, Parameters.NumProc_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.NumParc_acd, Parameters.NumParc_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Numero_acd, Parameters.Numero_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Tipo_acd, Parameters.Tipo_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Descricao_acd, Parameters.Descricao_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Valor_acd, Parameters.Valor_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.Cap_acd, Parameters.Cap_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_acd() As Talledex.UAU.DAL.WhereParameter
                Get
                    Dim where As Talledex.UAU.DAL.WhereParameter = New Talledex.UAU.DAL.WhereParameter(ColumnNames.HistLanc_acd, Parameters.HistLanc_acd, Talledex.UAU.DAL.WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' Gives access to the owning WhereClause's private _entity. This is allowed because
            ''' this class is nested inside WhereClause.
            ''' </summary>
            Dim _clause As WhereClause

        End Class

    End Class

    ''' <summary>
    ''' Same lazy pattern as WhereClause, but the parameters go to Query.AddAggregateParameter and
    ''' carry no operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class AggregateClause
        Public Sub New(ByVal entity As Talledex.UAU.DAL.BusinessEntity)
            Me._entity = entity
        End Sub


        Private _Empresa_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property Empresa_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Empresa_acd_W Is Nothing Then
                    _Empresa_acd_W = TearOff.Empresa_acd
                End If
                Return _Empresa_acd_W
            End Get
        End Property

        Private _Obra_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property Obra_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Obra_acd_W Is Nothing Then
                    _Obra_acd_W = TearOff.Obra_acd
                End If
                Return _Obra_acd_W
            End Get
        End Property

        Private _NumProc_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property NumProc_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumProc_acd_W Is Nothing Then
                    _NumProc_acd_W = TearOff.NumProc_acd
                End If
                Return _NumProc_acd_W
            End Get
        End Property

        Private _NumParc_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property NumParc_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _NumParc_acd_W Is Nothing Then
                    _NumParc_acd_W = TearOff.NumParc_acd
                End If
                Return _NumParc_acd_W
            End Get
        End Property

        Private _Numero_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property Numero_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Numero_acd_W Is Nothing Then
                    _Numero_acd_W = TearOff.Numero_acd
                End If
                Return _Numero_acd_W
            End Get
        End Property

        Private _Tipo_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property Tipo_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Tipo_acd_W Is Nothing Then
                    _Tipo_acd_W = TearOff.Tipo_acd
                End If
                Return _Tipo_acd_W
            End Get
        End Property

        Private _Descricao_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property Descricao_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Descricao_acd_W Is Nothing Then
                    _Descricao_acd_W = TearOff.Descricao_acd
                End If
                Return _Descricao_acd_W
            End Get
        End Property

        Private _Valor_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property Valor_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Valor_acd_W Is Nothing Then
                    _Valor_acd_W = TearOff.Valor_acd
                End If
                Return _Valor_acd_W
            End Get
        End Property

        Private _Cap_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property Cap_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _Cap_acd_W Is Nothing Then
                    _Cap_acd_W = TearOff.Cap_acd
                End If
                Return _Cap_acd_W
            End Get
        End Property

        Private _HistLanc_acd_W As Talledex.UAU.DAL.AggregateParameter = Nothing
        Public ReadOnly Property HistLanc_acd() As Talledex.UAU.DAL.AggregateParameter
            Get
                If _HistLanc_acd_W Is Nothing Then
                    _HistLanc_acd_W = TearOff.HistLanc_acd
                End If
                Return _HistLanc_acd_W
            End Get
        End Property

        Private _entity As Talledex.UAU.DAL.BusinessEntity
        ''' <summary>
        ''' Drops the cached parameters and flushes the Query's aggregates, so the next read of any
        ''' column registers a new aggregate.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_acd_W = Nothing
            _Obra_acd_W = Nothing
            _NumProc_acd_W = Nothing
            _NumParc_acd_W = Nothing
            _Numero_acd_W = Nothing
            _Tipo_acd_W = Nothing
            _Descricao_acd_W = Nothing
            _Valor_acd_W = Nothing
            _Cap_acd_W = Nothing
            _HistLanc_acd_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If
                Return _tearOff
            End Get
        End Property


        Private _tearOff As TearOffAggregateParameter


        ''' <summary>
        ''' Every property read creates and registers a new AggregateParameter. The local is named
        ''' where, although it holds an aggregate.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Empresa_acd, Parameters.Empresa_acd)
                    ' Unlike the where tear-off, no QuerySource is passed when registering.
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Obra_acd, Parameters.Obra_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumProc_acd, Parameters.NumProc_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.NumParc_acd, Parameters.NumParc_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Numero_acd, Parameters.Numero_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Tipo_acd, Parameters.Tipo_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Descricao_acd, Parameters.Descricao_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Valor_acd, Parameters.Valor_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.Cap_acd, Parameters.Cap_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_acd() As Talledex.UAU.DAL.AggregateParameter
                Get
                    Dim where As Talledex.UAU.DAL.AggregateParameter = New Talledex.UAU.DAL.AggregateParameter(ColumnNames.HistLanc_acd, Parameters.HistLanc_acd)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get
            End Property

            Dim _clause As AggregateClause

        End Class

    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the joins list. The column properties cache the JoinCondition
    ''' obtained from TearOff. TearOff reuses any condition already stored under the column name in
    ''' JoinConditions, so a column maps to at most one condition per join.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinClause

        ''' <summary>
        ''' The wrapped JoinParameter owns the table of conditions; this wrapper only caches
        ''' references to entries in it.
        ''' </summary>
        Public Sub New(ByVal JParameter As Talledex.UAU.DAL.JoinParameter)
            Me._joinparameter = JParameter
        End Sub
        Private _Empresa_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Obra_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumProc_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _NumParc_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Numero_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Tipo_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Descricao_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Valor_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _Cap_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _HistLanc_acd_J As Talledex.UAU.DAL.JoinCondition = Nothing
        Private _joinparameter As Talledex.UAU.DAL.JoinParameter

        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(Me._joinparameter)
                End If
                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Forwards the column name to AddResultColumnFromJoinedTable on the wrapped join.
        ''' ClearResultColumn forwards to the matching clear call.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Clears every condition of this join at once and sets the _X_J fields back to Nothing,
        ''' so the next read registers a new condition.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            ' The shared condition table is cleared before the cached fields. This keeps the
            ' fields and the table from pointing at different conditions.
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_acd_J = Nothing
            Me._Obra_acd_J = Nothing
            Me._NumProc_acd_J = Nothing
            Me._NumParc_acd_J = Nothing
            Me._Numero_acd_J = Nothing
            Me._Tipo_acd_J = Nothing
            Me._Descricao_acd_J = Nothing
            Me._Valor_acd_J = Nothing
            Me._Cap_acd_J = Nothing
            Me._HistLanc_acd_J = Nothing
        End Sub
        ''' <summary>
        ''' Retorna uma nova condição de Join.
        ''' </summary>
        ''' <param name="FromJoinClause">Relação de Join.</param>
        ''' <param name="ColumnParameter">Descrição da coluna.</param>
        ''' <param name="Operand">Operador de condição.</param>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As Talledex.UAU.DAL.WhereParameter.Operand = Talledex.UAU.DAL.WhereParameter.Operand.Equal) As DAL.JoinCondition
            Dim ColumnString As String
            ' Without a source clause the key is the bare column name, for example "Empresa_acd".
            ' With a source whose alias is T2 it becomes "[T2].[Empresa_acd]", so the same column
            ' from two joined tables gives two distinct keys.
            If FromJoinClause Is Nothing Then
                ColumnString = ColumnParameter.Name.Replace("@", "")
            Else
                ColumnString = "[" + FromJoinClause._joinparameter.JoinedAlias + "]." + "[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If
            ' An existing key returns the stored condition as it is, and the Operand argument is
            ' not applied to it. Only a new key gets a condition with the requested operand.
            If Me._joinparameter.JoinConditions.ContainsKey(ColumnString) Then
                AddJoinCondition = Me._joinparameter.JoinConditions(ColumnString)
            Else
                ' New conditions get an empty string and Nothing for the last two arguments. The
                ' tear-offs pass the table name as the last one instead.
                AddJoinCondition = New Talledex.UAU.DAL.JoinCondition(ColumnString, ColumnParameter, "", Operand, False, Nothing, Nothing)
                Me._joinparameter.AddJoinCondition(AddJoinCondition)
            End If
        End Function

        ''' <summary>
        ''' Read-through cache: the first read takes the tear-off's condition, and later reads
        ''' return it until ClearJoinConditions sets the field back to Nothing.
        ''' </summary>
        Public ReadOnly Property Empresa_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Empresa_acd_J Is Nothing Then
                    _Empresa_acd_J = TearOff.Empresa_acd
                End If
                Return _Empresa_acd_J
            End Get
        End Property

        Public ReadOnly Property Obra_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Obra_acd_J Is Nothing Then
                    _Obra_acd_J = TearOff.Obra_acd
                End If
                Return _Obra_acd_J
            End Get
        End Property

        Public ReadOnly Property NumProc_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumProc_acd_J Is Nothing Then
                    _NumProc_acd_J = TearOff.NumProc_acd
                End If
                Return _NumProc_acd_J
            End Get
        End Property

        Public ReadOnly Property NumParc_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _NumParc_acd_J Is Nothing Then
                    _NumParc_acd_J = TearOff.NumParc_acd
                End If
                Return _NumParc_acd_J
            End Get
        End Property

        Public ReadOnly Property Numero_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Numero_acd_J Is Nothing Then
                    _Numero_acd_J = TearOff.Numero_acd
                End If
                Return _Numero_acd_J
            End Get
        End Property

        Public ReadOnly Property Tipo_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Tipo_acd_J Is Nothing Then
                    _Tipo_acd_J = TearOff.Tipo_acd
                End If
                Return _Tipo_acd_J
            End Get
        End Property

        Public ReadOnly Property Descricao_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Descricao_acd_J Is Nothing Then
                    _Descricao_acd_J = TearOff.Descricao_acd
                End If
                Return _Descricao_acd_J
            End Get
        End Property

        Public ReadOnly Property Valor_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Valor_acd_J Is Nothing Then
                    _Valor_acd_J = TearOff.Valor_acd
                End If
                Return _Valor_acd_J
            End Get
        End Property

        Public ReadOnly Property Cap_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _Cap_acd_J Is Nothing Then
                    _Cap_acd_J = TearOff.Cap_acd
                End If
                Return _Cap_acd_J
            End Get
        End Property

        Public ReadOnly Property HistLanc_acd() As Talledex.UAU.DAL.JoinCondition
            Get
                If _HistLanc_acd_J Is Nothing Then
                    _HistLanc_acd_J = TearOff.HistLanc_acd
                End If
                Return _HistLanc_acd_J
            End Get
        End Property

        ''' <summary>
        ''' Looks up the column name in the join's JoinConditions and returns the stored condition.
        ''' If none is stored, it builds one with the Equal operand and the table name and adds it,
        ''' so repeated reads never add a second condition for a column.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisibleAttribute(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As Talledex.UAU.DAL.JoinParameter)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    ' Keys here are plain column names, the same form AddJoinCondition uses when
                    ' FromJoinClause is Nothing. For that case both routes find each other's
                    ' conditions.
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.Empresa_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.Empresa_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.Empresa_acd, _AcrescDescProcIntegracao.Parameters.Empresa_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Obra_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.Obra_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.Obra_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.Obra_acd, _AcrescDescProcIntegracao.Parameters.Obra_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumProc_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.NumProc_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.NumProc_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.NumProc_acd, _AcrescDescProcIntegracao.Parameters.NumProc_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property NumParc_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.NumParc_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.NumParc_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.NumParc_acd, _AcrescDescProcIntegracao.Parameters.NumParc_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Numero_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.Numero_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.Numero_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.Numero_acd, _AcrescDescProcIntegracao.Parameters.Numero_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Tipo_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.Tipo_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.Tipo_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.Tipo_acd, _AcrescDescProcIntegracao.Parameters.Tipo_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Descricao_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.Descricao_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.Descricao_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.Descricao_acd, _AcrescDescProcIntegracao.Parameters.Descricao_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Valor_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.Valor_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.Valor_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.Valor_acd, _AcrescDescProcIntegracao.Parameters.Valor_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property Cap_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.Cap_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.Cap_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.Cap_acd, _AcrescDescProcIntegracao.Parameters.Cap_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            Public ReadOnly Property HistLanc_acd() As Talledex.UAU.DAL.JoinCondition
                Get
                    Dim where As Talledex.UAU.DAL.JoinCondition
                    If Me._clause.JoinConditions.ContainsKey(_AcrescDescProcIntegracao.ColumnNames.HistLanc_acd) Then
                        where = Me._clause.JoinConditions(_AcrescDescProcIntegracao.ColumnNames.HistLanc_acd)
                    Else
                        where = New Talledex.UAU.DAL.JoinCondition(_AcrescDescProcIntegracao.ColumnNames.HistLanc_acd, _AcrescDescProcIntegracao.Parameters.HistLanc_acd, "", Talledex.UAU.DAL.WhereParameter.Operand.Equal, False, Nothing, "AcrescDescProcIntegracao")
                        Me._clause.AddJoinCondition(where)
                    End If
                    Return where
                End Get
            End Property

            ''' <summary>
            ''' The JoinParameter shared with the owning JoinClause, whose JoinConditions this class
            ''' reads and fills.
            ''' </summary>
            Dim _clause As Talledex.UAU.DAL.JoinParameter

        End Class

    End Class

    ''' <summary>
    ''' Indexer by alias over the inherited join list. A known alias returns a new JoinClause around
    ''' the stored JoinParameter; an unknown one returns Nothing, which callers must test for.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter

        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause

            Get
                If MyBase.Contains(JoinedAlias) Then
                    ' A new wrapper on each read means its cached fields start empty every time.
                    ' The conditions themselves live in the shared JoinParameter, where TearOff
                    ' finds them again.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Factory for the ADO parameters of all ten columns. Each Shared property returns a new object
    ''' on every read, named with an at sign that GetInsertCommand and AddJoinCondition strip off to
    ''' get the column name.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisibleAttribute(False)>
    Public Class Parameters


        Public Shared ReadOnly Property Empresa_acd() As UAUADODB.Parameter
            Get
                ' Type and size must agree with the typed properties: SmallInt here backs the
                ' Int16 Empresa_acd. The size argument is 0 for the fixed-width numeric types.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_acd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_acd() As UAUADODB.Parameter
            Get
                ' VarChar of size 5, the narrowest text column and part of the key.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_acd", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumProc_acd() As UAUADODB.Parameter
            Get
                ' Int backs the Integer NumProc_acd.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumProc_acd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumParc_acd() As UAUADODB.Parameter
            Get
                ' SmallInt backs the Int16 NumParc_acd, as for Empresa_acd.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumParc_acd", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Numero_acd() As UAUADODB.Parameter
            Get
                ' Int backs the Integer Numero_acd.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Numero_acd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_acd() As UAUADODB.Parameter
            Get
                ' Int backs the Integer Tipo_acd.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_acd", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Descricao_acd() As UAUADODB.Parameter
            Get
                ' VarChar of size 150 for the description.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Descricao_acd", System.Data.SqlDbType.VarChar, 150)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_acd() As UAUADODB.Parameter
            Get
                ' Valor_acd alone is declared with the ADO DataTypeEnum instead of SqlDbType, and
                ' it passes two further numbers to CriaADODBAParameter.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_acd", UAUADODB.DataTypeEnum.adDouble, 18, 2S)
            End Get
        End Property

        Public Shared ReadOnly Property Cap_acd() As UAUADODB.Parameter
            Get
                ' VarChar of size 30.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Cap_acd", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property HistLanc_acd() As UAUADODB.Parameter
            Get
                ' VarChar of size 500, the widest column.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@HistLanc_acd", System.Data.SqlDbType.VarChar, 500)
            End Get
        End Property

    End Class

End Class
