' Maps the InsumoFechado table onto an ADO recordset entity whose typed and string properties read
' and write the current row, while InsumoFechadoInfo objects carry whole rows in and out. Rows
' come in through LoadAll or LoadByPrimaryKey. AddNew, Insert, Alter and Delete check an
' InsumoFechadoInfo and pass it to the base class, and the overridden GetInsertCommand,
' GetUpdateCommand and GetDeleteCommand supply the SQL for those operations. All commands share
' the column order set in CreateParameters and the nine-column key from GetPrimaryKeyFields.
' Where, Aggregate and Joins build query conditions lazily and cache one object per column until
' their reset methods run.
Imports Talledex.UAU
Imports Talledex.UAU.Repositorio.Abstract
Imports Talledex.UAU.DAL
Imports System.Data
Imports UAUADODB
Imports System.Collections.Specialized

Imports System.Text
Imports System.Runtime.InteropServices

''' <summary>
''' Abstract base that holds all the column mapping for the table. QuerySource names the table in
''' every generated statement and is also the source passed with each Where filter, so everything
''' here targets that one table.
''' </summary>
Public MustInherit Class _InsumoFechado
    Inherits Talledex.UAU.DAL.SqlClientEntity

    ''' <summary>
    ''' QuerySource must be set before any load or command is built, because LoadAll,
    ''' LoadByPrimaryKey and all three Get...Command methods read it to name the table.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "InsumoFechado"
    End Sub

    ''' <summary>
    ''' Adds a blank row with no checks at all. The overload that takes an InsumoFechadoInfo is the
    ''' one that checks required fields and copies values into the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' The statement has no placeholders, so Nothing is passed as the parameter list. The Boolean
    ''' result comes straight from LoadFromSql. The table name is not bracketed here, while the
    ''' other statements in this class bracket it.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim parameters As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " & Me.QuerySource, parameters, CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' The arguments arrive in alphabetical order, but they are added to the list in the order
    ''' Empresa, Obra, MesVo, Ins, MesPl, Item, Comp, Prod, Contrato. That is the same order
    ''' GetDeleteCommand and CreateParameters use. Each key in the list is a fresh Parameter object
    ''' from the Parameters class, paired with its argument value.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Comp_if As System.String, ByVal Contrato_if As System.Int32, ByVal Empresa_if As System.Int16, ByVal Ins_if As System.String, ByVal Item_if As System.String, ByVal MesPl_if As System.DateTime, ByVal MesVo_if As System.DateTime, ByVal Obra_if As System.String, ByVal Prod_if As System.Int32) As Boolean

        Dim parameters As ListDictionary = New ListDictionary()
        Dim wherePrimaryKey As String = ""
        parameters.Add(_InsumoFechado.Parameters.Empresa_if, Empresa_if)
        parameters.Add(_InsumoFechado.Parameters.Obra_if, Obra_if)
        parameters.Add(_InsumoFechado.Parameters.MesVo_if, MesVo_if)
        parameters.Add(_InsumoFechado.Parameters.Ins_if, Ins_if)
        parameters.Add(_InsumoFechado.Parameters.MesPl_if, MesPl_if)
        parameters.Add(_InsumoFechado.Parameters.Item_if, Item_if)
        parameters.Add(_InsumoFechado.Parameters.Comp_if, Comp_if)
        parameters.Add(_InsumoFechado.Parameters.Prod_if, Prod_if)
        parameters.Add(_InsumoFechado.Parameters.Contrato_if, Contrato_if)
        ' CriaDeclaracaoParametros turns the parameter list into leading SQL text, and the SELECT
        ' is appended after it, so the declaration part always comes first in the batch that is
        ' sent.
        Dim sqlLoadByFilter As String = UAUADODBUtil.CriaDeclaracaoParametros(parameters)
        ' wherePrimaryKey is still the empty string at this point, so this line ends the text at
        ' the WHERE keyword. The key condition itself comes from GetWherePrimaryKey on the next
        ' lines.
        sqlLoadByFilter &= "SELECT * FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey

        wherePrimaryKey = Me.GetWherePrimaryKey
        sqlLoadByFilter &= wherePrimaryKey

        ' Runs the whole batch as plain text together with the nine key values. The returned
        ' Boolean is passed through unchanged from LoadFromSql.
        Return MyBase.LoadFromSql(sqlLoadByFilter, parameters, CommandTypeEnum.adCmdText)

    End Function




    ''' <summary>
    ''' Cached instance for COM callers. It is created on the first call to ColumnNamesCOM and
    ''' reused after that.
    ''' </summary>
    Dim _ColumnNames As InsumoFechadoColumnNames

    ''' <summary>
    ''' ColumnNames is hidden from COM and exposes only Const members, so COM clients get the same
    ''' column names through the instance properties of InsumoFechadoColumnNames returned here.
    ''' </summary>
    Public Function ColumnNamesCOM() As InsumoFechadoColumnNames
        If (_ColumnNames Is Nothing) Then
            _ColumnNames = New InsumoFechadoColumnNames()
        End If
        Return _ColumnNames
    End Function

    ''' <summary>
    ''' Each typed column property passes its MyFields slot and its column name to the base
    ''' GetField, then converts the result with the Get or Set helper that matches the column type.
    ''' The nine key columns and Valor_if all follow this same pattern, so a type change means
    ''' changing both the helper pair and the matching Parameters entry.
    ''' </summary>
    Public Overridable Property Empresa_if() As System.Int16
        Get
            Return Me.GetShort(MyBase.GetField(Fields.Empresa_if, ColumnNames.Empresa_if))
        End Get
        Set(ByVal Value As System.Int16)
            Me.SetShort(MyBase.GetField(Fields.Empresa_if, ColumnNames.Empresa_if), Value)
        End Set
    End Property

    Public Overridable Property Obra_if() As System.String
        Get
            Return Me.GetString(MyBase.GetField(Fields.Obra_if, ColumnNames.Obra_if))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(MyBase.GetField(Fields.Obra_if, ColumnNames.Obra_if), Value)
        End Set
    End Property

    Public Overridable Property MesVo_if() As System.DateTime
        Get
            Return Me.GetDateTime(MyBase.GetField(Fields.MesVo_if, ColumnNames.MesVo_if))
        End Get
        Set(ByVal Value As System.DateTime)
            Me.SetDateTime(MyBase.GetField(Fields.MesVo_if, ColumnNames.MesVo_if), Value)
        End Set
    End Property

    Public Overridable Property Ins_if() As System.String
        Get
            Return Me.GetString(MyBase.GetField(Fields.Ins_if, ColumnNames.Ins_if))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(MyBase.GetField(Fields.Ins_if, ColumnNames.Ins_if), Value)
        End Set
    End Property

    Public Overridable Property MesPl_if() As System.DateTime
        Get
            Return Me.GetDateTime(MyBase.GetField(Fields.MesPl_if, ColumnNames.MesPl_if))
        End Get
        Set(ByVal Value As System.DateTime)
            Me.SetDateTime(MyBase.GetField(Fields.MesPl_if, ColumnNames.MesPl_if), Value)
        End Set
    End Property

    Public Overridable Property Item_if() As System.String
        Get
            Return Me.GetString(MyBase.GetField(Fields.Item_if, ColumnNames.Item_if))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(MyBase.GetField(Fields.Item_if, ColumnNames.Item_if), Value)
        End Set
    End Property

    Public Overridable Property Comp_if() As System.String
        Get
            Return Me.GetString(MyBase.GetField(Fields.Comp_if, ColumnNames.Comp_if))
        End Get
        Set(ByVal Value As System.String)
            Me.SetString(MyBase.GetField(Fields.Comp_if, ColumnNames.Comp_if), Value)
        End Set
    End Property

    Public Overridable Property Prod_if() As System.Int32
        Get
            Return Me.GetInteger(MyBase.GetField(Fields.Prod_if, ColumnNames.Prod_if))
        End Get
        Set(ByVal Value As System.Int32)
            Me.SetInteger(MyBase.GetField(Fields.Prod_if, ColumnNames.Prod_if), Value)
        End Set
    End Property

    Public Overridable Property Contrato_if() As System.Int32
        Get
            Return Me.GetInteger(MyBase.GetField(Fields.Contrato_if, ColumnNames.Contrato_if))
        End Get
        Set(ByVal Value As System.Int32)
            Me.SetInteger(MyBase.GetField(Fields.Contrato_if, ColumnNames.Contrato_if), Value)
        End Set
    End Property

    ''' <summary>
    ''' Valor_if is the only column outside the key. It is read and written like the others, but
    ''' GetPrimaryKeyFields and the DELETE parameter list leave it out.
    ''' </summary>
    Public Overridable Property Valor_if() As System.Double
        Get
            Return Me.GetDouble(MyBase.GetField(Fields.Valor_if, ColumnNames.Valor_if))
        End Get
        Set(ByVal Value As System.Double)
            Me.SetDouble(MyBase.GetField(Fields.Valor_if, ColumnNames.Valor_if), Value)
        End Set
    End Property


    ''' <summary>
    ''' String wrapper. The getter returns an empty string for a null column and skips the typed
    ''' getter. The setter maps an empty string to a database null. In VB string comparison, Nothing
    ''' equals String.Empty, so assigning Nothing also nulls the column.
    ''' </summary>
    Public Overridable Property s_Empresa_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Empresa_if) Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(MyBase.GetField(Fields.Empresa_if, ColumnNames.Empresa_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            ' Any other text is converted by SetShortAsString and assigned through the typed
            ' Empresa_if setter, so it is written by the same GetField path as a direct
            ' assignment.
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Empresa_if)
            Else
                Me.Empresa_if = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same pattern for a string column. A non-empty value passes through SetStringAsString before
    ''' the typed setter stores it, and only the exact empty string becomes null.
    ''' </summary>
    Public Overridable Property s_Obra_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Obra_if) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Fields.Obra_if, ColumnNames.Obra_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Obra_if)
            Else
                Me.Obra_if = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Dates are turned into and out of text by GetDateTimeAsString and SetDateTimeAsString, so the
    ''' accepted and produced text format is whatever those base helpers use. An empty string still
    ''' means null.
    ''' </summary>
    Public Overridable Property s_MesVo_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.MesVo_if) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(Fields.MesVo_if, ColumnNames.MesVo_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.MesVo_if)
            Else
                Me.MesVo_if = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Ins_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Ins_if) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Fields.Ins_if, ColumnNames.Ins_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Ins_if)
            Else
                Me.Ins_if = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null handling for the second date column. A value that the base conversion rejects
    ''' fails inside SetDateTimeAsString, before the typed setter runs.
    ''' </summary>
    Public Overridable Property s_MesPl_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.MesPl_if) Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(MyBase.GetField(Fields.MesPl_if, ColumnNames.MesPl_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.MesPl_if)
            Else
                Me.MesPl_if = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Item_if) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Fields.Item_if, ColumnNames.Item_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Item_if)
            Else
                Me.Item_if = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Comp_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Comp_if) Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(MyBase.GetField(Fields.Comp_if, ColumnNames.Comp_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Comp_if)
            Else
                Me.Comp_if = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Example: assigning "" sets Prod_if to null, and IsColumnNull then makes the getter return
    ''' "". Assigning "42" is converted by SetIntegerAsString and written through Prod_if.
    ''' </summary>
    Public Overridable Property s_Prod_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Prod_if) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Fields.Prod_if, ColumnNames.Prod_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Prod_if)
            Else
                Me.Prod_if = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Contrato_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Contrato_if) Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(MyBase.GetField(Fields.Contrato_if, ColumnNames.Contrato_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Contrato_if)
            Else
                Me.Contrato_if = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same null handling for the Double column. GetDoubleAsString controls how the stored number
    ''' is formatted back to text.
    ''' </summary>
    Public Overridable Property s_Valor_if() As System.String
        Get
            If Me.IsColumnNull(ColumnNames.Valor_if) Then
                Return String.Empty
            Else
                Return Me.GetDoubleAsString(MyBase.GetField(Fields.Valor_if, ColumnNames.Valor_if))
            End If
        End Get
        Set(ByVal Value As System.String)
            If String.Empty = value Then
                Me.SetColumnNull(ColumnNames.Valor_if)
            Else
                Me.Valor_if = Me.SetDoubleAsString(value)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Created on the first read of Where and kept for the life of the entity. The WhereParameter
    ''' objects cached inside it therefore survive between queries until WhereClauseReset runs.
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
    ''' Created on the first read of Aggregate and kept afterwards, so its cached AggregateParameter
    ''' objects persist until AggregateClauseReset runs.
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
    ''' The column list and the placeholder list are built in the same loop over the ten parameters
    ''' from CreateParameters, so the ? markers bind by position in that order. The text becomes
    ''' INSERT INTO [InsumoFechado] ([Empresa_if],[Obra_if],...,[Valor_if]) VALUES (?,?,...,?) with
    ''' ten markers.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim strParameters As StringBuilder = New StringBuilder()
        Dim strValues As StringBuilder = New StringBuilder()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            ' Removing the @ prefix turns each parameter name back into its column name. For
            ' example, @Obra_if becomes [Obra_if].
            strParameters.Append("[" & param.Name.Replace("@", "") & "],")
            strValues.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the comma that the last loop pass left behind.
        ' CreateParameters always adds ten parameters, so neither builder is empty at this point.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strParameters.ToString(0, strParameters.Length - 1), strValues.ToString(0, strValues.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Fills the same ten parameters that the insert uses and lets the base GetSQLUpdate build the
    ''' statement text from that collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' A delete needs only the nine key columns, appended in the same order as in LoadByPrimaryKey,
    ''' so Valor_if is left out. The declaration text from CriaDeclaracaoParametros comes first, and
    ''' the DELETE with the key condition from GetWherePrimaryKey is appended after it.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim wherePrimaryKey As String = Nothing
        Dim sqlDelete As StringBuilder = New StringBuilder()
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(_InsumoFechado.Parameters.Empresa_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Obra_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.MesVo_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Ins_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.MesPl_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Item_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Comp_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Prod_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Contrato_if)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        wherePrimaryKey = Me.GetWherePrimaryKey
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & wherePrimaryKey
        Return cmd
    End Function

    ''' <summary>
    ''' Single source of column order for INSERT and UPDATE: the nine keys in Empresa-first order,
    ''' then Valor_if last. Changing this order changes the insert column list and the position each
    ''' ? marker binds to, both at once.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Empresa_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Obra_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.MesVo_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Ins_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.MesPl_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Item_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Comp_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Prod_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Contrato_if)
        cmd.Parameters.Append(_InsumoFechado.Parameters.Valor_if)
    End Sub

    ''' <summary>
    ''' The nine key column names in alphabetical order, which is a different order from the
    ''' parameter lists above. Valor_if is the only column not in the key.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return {ColumnNames.Comp_if, ColumnNames.Contrato_if, ColumnNames.Empresa_if, ColumnNames.Ins_if, ColumnNames.Item_if, ColumnNames.MesPl_if, ColumnNames.MesVo_if, ColumnNames.Obra_if, ColumnNames.Prod_if}
    End Function

    ''' <summary>
    ''' Moves the cursor to a zero-based row position. Index 0 or any negative value leaves it on
    ''' the first row. Index 2 rewinds and then calls MoveNext twice, ending on the third row.
    ''' </summary>
    Sub Item(ByVal Index As Integer)
        ' When Index is at or beyond RowCount, the cursor steps RowCount - 1 times from the
        ' first row, the same walk as Index = RowCount. This ends on the last row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For cont As Integer = 0 To RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            ' The loop runs Index times, counting from the first row after Rewind.
            For cont As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub


    ''' <summary>
    ''' The proxy is created on the first read of Joins and handed to Query.SetJoins in the same
    ''' step, so the query has no join list from this entity until Joins has been read at least
    ''' once.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' SetJoins is called only inside the Nothing check, so the query is given the
                ' proxy exactly once per entity.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property


    ''' <summary>
    ''' At present the only rule is the required-field check. The Catch block rethrows with Throw,
    ''' which keeps the original exception and its stack trace.
    ''' </summary>
    Private Sub ValidaDados(objInsumoFechadoInfo As InsumoFechadoInfo)
        Try

            ValidaDadosNotNull(objInsumoFechadoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub
    Private Sub ValidaDELETE(ByVal Comp_if As System.String, ByVal Contrato_if As System.Int32, ByVal Empresa_if As System.Int16, ByVal Ins_if As System.String, ByVal Item_if As System.String, ByVal MesPl_if As System.DateTime, ByVal MesVo_if As System.DateTime, ByVal Obra_if As System.String, ByVal Prod_if As System.Int32)
    End Sub
    ''' <summary>
    ''' Builds a comma-terminated list of required fields that are missing, then throws once with
    ''' all of them instead of stopping at the first one. Empresa_if, Prod_if, Contrato_if and
    ''' Valor_if are not checked here.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objInsumoFechadoInfo As InsumoFechadoInfo)
        Dim strCamposInvalidos As String = ""
        Try

            ' For string fields, only Nothing counts as missing. An empty string passes this
            ' check.
            If objInsumoFechadoInfo.Obra_if Is Nothing Then
                strCamposInvalidos &= "Obra_if,"
            End If

            ' A date field counts as unset when it equals the value CDate produces from the
            ' midnight literal, because a date field cannot be Nothing.
            If objInsumoFechadoInfo.MesVo_if = CDate("#12:00:00 AM#") Then
                strCamposInvalidos &= "MesVo_if,"
            End If

            If objInsumoFechadoInfo.Ins_if Is Nothing Then
                strCamposInvalidos &= "Ins_if,"
            End If

            If objInsumoFechadoInfo.MesPl_if = CDate("#12:00:00 AM#") Then
                strCamposInvalidos &= "MesPl_if,"
            End If

            If objInsumoFechadoInfo.Item_if Is Nothing Then
                strCamposInvalidos &= "Item_if,"
            End If

            If objInsumoFechadoInfo.Comp_if Is Nothing Then
                strCamposInvalidos &= "Comp_if,"
            End If


            ' Example: with Obra_if and Comp_if both Nothing, the list is "Obra_if,Comp_if," and
            ' one ExceptionValoresInvalidos carries it, trailing comma included, with an empty
            ' first argument.
            If strCamposInvalidos <> "" Then
                Throw New ExceptionValoresInvalidos("", strCamposInvalidos)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <param name='objInsumoFechadoInfo'>Entidade a ser validada</param>
    Public Overloads Sub AddNew(ByVal objInsumoFechadoInfo As InsumoFechadoInfo)
        ' Works as add-or-update on the loaded rows. With no rows, a new row is always added.
        ' Otherwise FindByPrimaryKey positions the cursor, and a new row is added only when it
        ' ends at EOF. When a match exists, the assignments below overwrite that row.
        Try
            ' Validation runs before any row is added, so a missing required field throws and
            ' leaves the recordset unchanged.
            ValidaDados(objInsumoFechadoInfo)
            If RowCount = 0 Then
                MyBase.AddNew()
            Else
                MyBase.FindByPrimaryKey(objInsumoFechadoInfo)
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            End If

            ' All ten columns are copied into whichever row is current after the branch above,
            ' either the new row or the one found by key.
            Empresa_if = objInsumoFechadoInfo.Empresa_if
            Obra_if = objInsumoFechadoInfo.Obra_if
            MesVo_if = objInsumoFechadoInfo.MesVo_if
            Ins_if = objInsumoFechadoInfo.Ins_if
            MesPl_if = objInsumoFechadoInfo.MesPl_if
            Item_if = objInsumoFechadoInfo.Item_if
            Comp_if = objInsumoFechadoInfo.Comp_if
            Prod_if = objInsumoFechadoInfo.Prod_if
            Contrato_if = objInsumoFechadoInfo.Contrato_if

            Valor_if = objInsumoFechadoInfo.Valor_if

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <param name='objInsumoFechadoInfo'>Entidade a ser inserida</param>
    Public Sub Insert(ByVal objInsumoFechadoInfo As InsumoFechadoInfo)
        ' Validates the object and then hands it to the base Insert. This method does not add to
        ' or move within the loaded rows itself, unlike AddNew.
        Try
            ValidaDados(objInsumoFechadoInfo)
            MyBase.Insert(objInsumoFechadoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <param name='objInsumoFechadoInfo'>Entidade a ser Alterada</param>
    Public Sub Alter(ByVal objInsumoFechadoInfo As InsumoFechadoInfo)
        ' Same required-field check as Insert, followed by the base Alter with the whole object.
        ' The key fields of the object decide which record the base class changes.
        Try
            ValidaDados(objInsumoFechadoInfo)
            MyBase.Alter(objInsumoFechadoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <param name='Comp_if'>Valor do campo da entidade</param> 
    ''' <param name='Contrato_if'>Valor do campo da entidade</param> 
    ''' <param name='Empresa_if'>Valor do campo da entidade</param> 
    ''' <param name='Ins_if'>Valor do campo da entidade</param> 
    ''' <param name='Item_if'>Valor do campo da entidade</param> 
    ''' <param name='MesPl_if'>Valor do campo da entidade</param> 
    ''' <param name='MesVo_if'>Valor do campo da entidade</param> 
    ''' <param name='Obra_if'>Valor do campo da entidade</param> 
    ''' <param name='Prod_if'>Valor do campo da entidade</param> 
    Public Sub Delete(ByVal Comp_if As System.String, ByVal Contrato_if As System.Int32, ByVal Empresa_if As System.Int16, ByVal Ins_if As System.String, ByVal Item_if As System.String, ByVal MesPl_if As System.DateTime, ByVal MesVo_if As System.DateTime, ByVal Obra_if As System.String, ByVal Prod_if As System.Int32)
        ' Builds an InsumoFechadoInfo that holds only the nine key values and leaves Valor_if at
        ' its default. It then passes this object to the other Delete overload, which does the
        ' actual removal.
        Try
            ValidaDELETE(Comp_if, Contrato_if, Empresa_if, Ins_if, Item_if, MesPl_if, MesVo_if, Obra_if, Prod_if)
            Dim objInsumoFechadoInfo As InsumoFechadoInfo = New InsumoFechadoInfo()
            objInsumoFechadoInfo.Empresa_if = Empresa_if
            objInsumoFechadoInfo.Obra_if = Obra_if
            objInsumoFechadoInfo.MesVo_if = MesVo_if
            objInsumoFechadoInfo.Ins_if = Ins_if
            objInsumoFechadoInfo.MesPl_if = MesPl_if
            objInsumoFechadoInfo.Item_if = Item_if
            objInsumoFechadoInfo.Comp_if = Comp_if
            objInsumoFechadoInfo.Prod_if = Prod_if
            objInsumoFechadoInfo.Contrato_if = Contrato_if
            Delete(objInsumoFechadoInfo)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' After the base Delete, the matching row is also removed from the rows already loaded, so the
    ''' in-memory set stays in step without a reload.
    ''' </summary>
    Public Sub Delete(ByVal objInsumoFechadoInfo As InsumoFechadoInfo)
        Dim objInsumofechado As New InsumoFechado
        Try
            Me.ValidaDELETE(objInsumoFechadoInfo.Comp_if, objInsumoFechadoInfo.Contrato_if, objInsumoFechadoInfo.Empresa_if, objInsumoFechadoInfo.Ins_if, objInsumoFechadoInfo.Item_if, objInsumoFechadoInfo.MesPl_if, objInsumoFechadoInfo.MesVo_if, objInsumoFechadoInfo.Obra_if, objInsumoFechadoInfo.Prod_if)
            MyBase.Delete(objInsumoFechadoInfo)

            ' Skipped when nothing is loaded, because there is no row to look for and no position
            ' or filter to save.
            If Not (Me.RowCount = 0) Then

                ' Saves the current position and filter before FindByPrimaryKey moves the cursor,
                ' so RestaurarPosicaoFiltro below can put the caller back where they were.
                Me.ArmazenarPosicaoEFiltro()
                ' The search uses a separate object that holds only the key fields, so only key
                ' values are passed to FindByPrimaryKey.
                Dim objFindByInsumoFechado As New InsumoFechadoInfo()
                objFindByInsumoFechado.Empresa_if = objInsumoFechadoInfo.Empresa_if
                objFindByInsumoFechado.Obra_if = objInsumoFechadoInfo.Obra_if
                objFindByInsumoFechado.MesVo_if = objInsumoFechadoInfo.MesVo_if
                objFindByInsumoFechado.Ins_if = objInsumoFechadoInfo.Ins_if
                objFindByInsumoFechado.MesPl_if = objInsumoFechadoInfo.MesPl_if
                objFindByInsumoFechado.Item_if = objInsumoFechadoInfo.Item_if
                objFindByInsumoFechado.Comp_if = objInsumoFechadoInfo.Comp_if
                objFindByInsumoFechado.Prod_if = objInsumoFechadoInfo.Prod_if
                objFindByInsumoFechado.Contrato_if = objInsumoFechadoInfo.Contrato_if

                MyBase.FindByPrimaryKey(objFindByInsumoFechado)
                ' EOF after the search means the key is not among the loaded rows, and then
                ' nothing is removed locally. Otherwise the current row is deleted, and
                ' AcceptChanges is called for that row alone.
                If (Not DefaultView.EOF) Then
                    DefaultView.Delete(AffectEnum.adAffectCurrent)
                    AcceptChanges(AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the ten column values of the current row into a new InsumoFechadoInfo. This is the
    ''' reverse of the copy that AddNew performs.
    ''' </summary>
    Public Function GetInfoData() As InsumoFechadoInfo
        Dim objInsumoFechado As InsumoFechadoInfo = New InsumoFechadoInfo()
        ' EOF or BOF true means the recordset has no current row. In that case the
        ' returned object keeps only default values and no field is read.
        If Not (Me.DefaultView.EOF = True Or Me.DefaultView.BOF = True) Then
            objInsumoFechado.Empresa_if = Empresa_if
            objInsumoFechado.Obra_if = Obra_if
            objInsumoFechado.MesVo_if = MesVo_if
            objInsumoFechado.Ins_if = Ins_if
            objInsumoFechado.MesPl_if = MesPl_if
            objInsumoFechado.Item_if = Item_if
            objInsumoFechado.Comp_if = Comp_if
            objInsumoFechado.Prod_if = Prod_if
            objInsumoFechado.Contrato_if = Contrato_if
            objInsumoFechado.Valor_if = Valor_if
        End If
        Return objInsumoFechado
    End Function


    ''' <summary>
    ''' Every property builds a new Parameter on each call, so no two callers share one object.
    ''' Names carry the @ prefix, which GetInsertCommand and AddJoinCondition strip to get the
    ''' column name back.
    ''' </summary>
    <ComVisible(False)> Public Class Parameters
        Public Shared ReadOnly Property Empresa_if() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Empresa_if", SqlDbType.SmallInt, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Obra_if() As UAUADODB.Parameter
            Get
                ' Size 5 is passed for Obra_if. Ins_if and Comp_if use 10 and Item_if uses 50,
                ' while the numeric and date parameters pass 0.
                Return UAUADODBUtil.CriaADODBAParameter("@Obra_if", SqlDbType.VarChar, 5)
            End Get
        End Property
        Public Shared ReadOnly Property MesVo_if() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesVo_if", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Ins_if() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Ins_if", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property MesPl_if() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@MesPl_if", SqlDbType.DateTime, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Item_if() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Item_if", SqlDbType.VarChar, 50)
            End Get
        End Property
        Public Shared ReadOnly Property Comp_if() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Comp_if", SqlDbType.VarChar, 10)
            End Get
        End Property
        Public Shared ReadOnly Property Prod_if() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Prod_if", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Contrato_if() As UAUADODB.Parameter
            Get
                Return UAUADODBUtil.CriaADODBAParameter("@Contrato_if", SqlDbType.Int, 0)
            End Get
        End Property
        Public Shared ReadOnly Property Valor_if() As UAUADODB.Parameter
            Get
                ' Valor_if is built through a different call form, with an ADO DataTypeEnum value
                ' instead of a SqlDbType and two size arguments instead of one.
                Return UAUADODBUtil.CriaADODBAParameter("@Valor_if", DataTypeEnum.adDouble, 18, 6)
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Instance properties that return the same strings as the ColumnNames constants, exposed as a
    ''' COM class so that COM callers can read the column names.
    ''' </summary>
    <ComClass()> Public Class InsumoFechadoColumnNames
        Public ReadOnly Property Empresa_if() As String
            Get
                Return "Empresa_if"
            End Get
        End Property
        Public ReadOnly Property Obra_if() As String
            Get
                Return "Obra_if"
            End Get
        End Property
        Public ReadOnly Property MesVo_if() As String
            Get
                Return "MesVo_if"
            End Get
        End Property
        Public ReadOnly Property Ins_if() As String
            Get
                Return "Ins_if"
            End Get
        End Property
        Public ReadOnly Property MesPl_if() As String
            Get
                Return "MesPl_if"
            End Get
        End Property
        Public ReadOnly Property Item_if() As String
            Get
                Return "Item_if"
            End Get
        End Property
        Public ReadOnly Property Comp_if() As String
            Get
                Return "Comp_if"
            End Get
        End Property
        Public ReadOnly Property Prod_if() As String
            Get
                Return "Prod_if"
            End Get
        End Property
        Public ReadOnly Property Contrato_if() As String
            Get
                Return "Contrato_if"
            End Get
        End Property
        Public ReadOnly Property Valor_if() As String
            Get
                Return "Valor_if"
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Compile-time constants used by every property and clause in this file. A column rename has
    ''' to change this class and InsumoFechadoColumnNames together, or COM callers will see the old
    ''' name.
    ''' </summary>
    <ComVisible(False)> Public Class ColumnNames
        Public Const Empresa_if As String = "Empresa_if"
        Public Const Obra_if As String = "Obra_if"
        Public Const MesVo_if As String = "MesVo_if"
        Public Const Ins_if As String = "Ins_if"
        Public Const MesPl_if As String = "MesPl_if"
        Public Const Item_if As String = "Item_if"
        Public Const Comp_if As String = "Comp_if"
        Public Const Prod_if As String = "Prod_if"
        Public Const Contrato_if As String = "Contrato_if"
        Public Const Valor_if As String = "Valor_if"
    End Class

    ''' <summary>
    ''' One Field slot per column, passed to GetField by the typed properties. Every slot starts as
    ''' Nothing.
    ''' </summary>
    Private Class MyFields
        Public Property Empresa_if() As UAUADODB.Field
        Public Property Obra_if() As UAUADODB.Field
        Public Property MesVo_if() As UAUADODB.Field
        Public Property Ins_if() As UAUADODB.Field
        Public Property MesPl_if() As UAUADODB.Field
        Public Property Item_if() As UAUADODB.Field
        Public Property Comp_if() As UAUADODB.Field
        Public Property Prod_if() As UAUADODB.Field
        Public Property Contrato_if() As UAUADODB.Field
        Public Property Valor_if() As UAUADODB.Field
    End Class
    ''' <summary>
    ''' Fields in the typed properties refers to this instance, because VB names are not case
    ''' sensitive.
    ''' </summary>
    Private fields As New MyFields()


    ''' <summary>
    ''' Each column property caches the WhereParameter it gets from TearOff on first access, so
    ''' reading Where.Obra_if twice adds one filter, not two. Reading TearOff.Obra_if directly adds
    ''' a new filter every time.
    ''' </summary>
    <ComVisible(False)> Public Class WhereClause
        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        Private _tearOff As TearOffWhereParameter
        ''' <summary>
        ''' The tear-off object is created once per WhereClause and keeps a reference back to it,
        ''' which gives it access to the owning entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Empresa_if_W As WhereParameter = Nothing
        Public ReadOnly Property Empresa_if() As WhereParameter 
            Get
                If _Empresa_if_W Is Nothing Then
                    _Empresa_if_W = TearOff.Empresa_if
                End If
                Return _Empresa_if_W
            End Get
        End Property

        Private _Obra_if_W As WhereParameter = Nothing
        Public ReadOnly Property Obra_if() As WhereParameter 
            Get
                If _Obra_if_W Is Nothing Then
                    _Obra_if_W = TearOff.Obra_if
                End If
                Return _Obra_if_W
            End Get
        End Property

        Private _MesVo_if_W As WhereParameter = Nothing
        Public ReadOnly Property MesVo_if() As WhereParameter 
            Get
                If _MesVo_if_W Is Nothing Then
                    _MesVo_if_W = TearOff.MesVo_if
                End If
                Return _MesVo_if_W
            End Get
        End Property

        Private _Ins_if_W As WhereParameter = Nothing
        Public ReadOnly Property Ins_if() As WhereParameter 
            Get
                If _Ins_if_W Is Nothing Then
                    _Ins_if_W = TearOff.Ins_if
                End If
                Return _Ins_if_W
            End Get
        End Property

        Private _MesPl_if_W As WhereParameter = Nothing
        Public ReadOnly Property MesPl_if() As WhereParameter 
            Get
                If _MesPl_if_W Is Nothing Then
                    _MesPl_if_W = TearOff.MesPl_if
                End If
                Return _MesPl_if_W
            End Get
        End Property

        Private _Item_if_W As WhereParameter = Nothing
        Public ReadOnly Property Item_if() As WhereParameter 
            Get
                If _Item_if_W Is Nothing Then
                    _Item_if_W = TearOff.Item_if
                End If
                Return _Item_if_W
            End Get
        End Property

        Private _Comp_if_W As WhereParameter = Nothing
        Public ReadOnly Property Comp_if() As WhereParameter 
            Get
                If _Comp_if_W Is Nothing Then
                    _Comp_if_W = TearOff.Comp_if
                End If
                Return _Comp_if_W
            End Get
        End Property

        Private _Prod_if_W As WhereParameter = Nothing
        Public ReadOnly Property Prod_if() As WhereParameter 
            Get
                If _Prod_if_W Is Nothing Then
                    _Prod_if_W = TearOff.Prod_if
                End If
                Return _Prod_if_W
            End Get
        End Property

        Private _Contrato_if_W As WhereParameter = Nothing
        Public ReadOnly Property Contrato_if() As WhereParameter 
            Get
                If _Contrato_if_W Is Nothing Then
                    _Contrato_if_W = TearOff.Contrato_if
                End If
                Return _Contrato_if_W
            End Get
        End Property

        Private _Valor_if_W As WhereParameter = Nothing
        Public ReadOnly Property Valor_if() As WhereParameter 
            Get
                If _Valor_if_W Is Nothing Then
                    _Valor_if_W = TearOff.Valor_if
                End If
                Return _Valor_if_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached parameters and flushes the query's where list in the same call. If
        ''' only one side were cleared, the next property read would either reuse a filter the query
        ''' no longer holds or add a second copy of a filter the query still has.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_if_W = Nothing
            _Obra_if_W = Nothing
            _MesVo_if_W = Nothing
            _Ins_if_W = Nothing
            _MesPl_if_W = Nothing
            _Item_if_W = Nothing
            _Comp_if_W = Nothing
            _Prod_if_W = Nothing
            _Contrato_if_W = Nothing
            _Valor_if_W = Nothing
                Me._entity.Query.FlushWhereParameters()

        End Sub
    
        Private _entity As BusinessEntity
    ''' <summary>
    ''' Each read creates an equality filter for one column and registers it with the owning
    ''' entity's query under QuerySource. Because this class is nested, it can reach the private
    ''' _entity field of its WhereClause.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffWhereParameter
        Public Sub New(ByVal clause As WhereClause)
            Me._clause = clause
        End Sub

        Public ReadOnly Property Empresa_if() As WhereParameter
            Get
                ' The operand starts as Equal. The WhereParameter is returned to the caller after
                ' it has been registered.
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Empresa_if, Parameters.Empresa_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Obra_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Obra_if, Parameters.Obra_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property MesVo_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.MesVo_if, Parameters.MesVo_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Ins_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Ins_if, Parameters.Ins_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property MesPl_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.MesPl_if, Parameters.MesPl_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Item_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Item_if, Parameters.Item_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Comp_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Comp_if, Parameters.Comp_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Prod_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Prod_if, Parameters.Prod_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Contrato_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Contrato_if, Parameters.Contrato_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property

        Public ReadOnly Property Valor_if() As WhereParameter
            Get
                Dim where As WhereParameter = New WhereParameter(ColumnNames.Valor_if, Parameters.Valor_if, WhereParameter.Operand.Equal)
                Me._clause._entity.Query.AddWhereParemeter(_clause._entity.QuerySource, where)
                Return where
            End Get
        End Property


        Private _clause as WhereClause
    End Class
    End Class


    ''' <summary>
    ''' Same lazy caching as WhereClause, for aggregate parameters: a column property adds its
    ''' parameter to the query once and returns the cached object on later reads.
    ''' </summary>
    <ComVisible(False)> Public Class AggregateClause
        Public Sub New(entity As BusinessEntity)
            Me._entity = entity
        End Sub
        
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Created on first use and kept, so every column property of this clause goes through the
        ''' same tear-off object.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = new TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _Empresa_if_W As AggregateParameter = Nothing
        Public ReadOnly Property Empresa_if() As AggregateParameter 
            Get
                If _Empresa_if_W Is Nothing Then
                    _Empresa_if_W = TearOff.Empresa_if
                End If
                Return _Empresa_if_W
            End Get
        End Property

        Private _Obra_if_W As AggregateParameter = Nothing
        Public ReadOnly Property Obra_if() As AggregateParameter 
            Get
                If _Obra_if_W Is Nothing Then
                    _Obra_if_W = TearOff.Obra_if
                End If
                Return _Obra_if_W
            End Get
        End Property

        Private _MesVo_if_W As AggregateParameter = Nothing
        Public ReadOnly Property MesVo_if() As AggregateParameter 
            Get
                If _MesVo_if_W Is Nothing Then
                    _MesVo_if_W = TearOff.MesVo_if
                End If
                Return _MesVo_if_W
            End Get
        End Property

        Private _Ins_if_W As AggregateParameter = Nothing
        Public ReadOnly Property Ins_if() As AggregateParameter 
            Get
                If _Ins_if_W Is Nothing Then
                    _Ins_if_W = TearOff.Ins_if
                End If
                Return _Ins_if_W
            End Get
        End Property

        Private _MesPl_if_W As AggregateParameter = Nothing
        Public ReadOnly Property MesPl_if() As AggregateParameter 
            Get
                If _MesPl_if_W Is Nothing Then
                    _MesPl_if_W = TearOff.MesPl_if
                End If
                Return _MesPl_if_W
            End Get
        End Property

        Private _Item_if_W As AggregateParameter = Nothing
        Public ReadOnly Property Item_if() As AggregateParameter 
            Get
                If _Item_if_W Is Nothing Then
                    _Item_if_W = TearOff.Item_if
                End If
                Return _Item_if_W
            End Get
        End Property

        Private _Comp_if_W As AggregateParameter = Nothing
        Public ReadOnly Property Comp_if() As AggregateParameter 
            Get
                If _Comp_if_W Is Nothing Then
                    _Comp_if_W = TearOff.Comp_if
                End If
                Return _Comp_if_W
            End Get
        End Property

        Private _Prod_if_W As AggregateParameter = Nothing
        Public ReadOnly Property Prod_if() As AggregateParameter 
            Get
                If _Prod_if_W Is Nothing Then
                    _Prod_if_W = TearOff.Prod_if
                End If
                Return _Prod_if_W
            End Get
        End Property

        Private _Contrato_if_W As AggregateParameter = Nothing
        Public ReadOnly Property Contrato_if() As AggregateParameter 
            Get
                If _Contrato_if_W Is Nothing Then
                    _Contrato_if_W = TearOff.Contrato_if
                End If
                Return _Contrato_if_W
            End Get
        End Property

        Private _Valor_if_W As AggregateParameter = Nothing
        Public ReadOnly Property Valor_if() As AggregateParameter 
            Get
                If _Valor_if_W Is Nothing Then
                    _Valor_if_W = TearOff.Valor_if
                End If
                Return _Valor_if_W
            End Get
        End Property

        ''' <summary>
        ''' Clears the cached aggregate parameters and flushes the query's aggregate list together,
        ''' so the next property read registers a fresh parameter.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_if_W = Nothing
            _Obra_if_W = Nothing
            _MesVo_if_W = Nothing
            _Ins_if_W = Nothing
            _MesPl_if_W = Nothing
            _Item_if_W = Nothing
            _Comp_if_W = Nothing
            _Prod_if_W = Nothing
            _Contrato_if_W = Nothing
            _Valor_if_W = Nothing
                Me._entity.Query.FlushAggregateParameters()

        End Sub
    
        Private _entity As BusinessEntity
    ''' <summary>
    ''' Registers a new AggregateParameter with the query on every read. Unlike the where tear-off,
    ''' it passes no QuerySource.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffAggregateParameter
        Public Sub New(ByVal clause As AggregateClause)
            Me._clause = clause
        End Sub
    
    
        Public ReadOnly Property Empresa_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Empresa_if, Parameters.Empresa_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property Obra_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Obra_if, Parameters.Obra_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property MesVo_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesVo_if, Parameters.MesVo_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property Ins_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Ins_if, Parameters.Ins_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property MesPl_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.MesPl_if, Parameters.MesPl_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property Item_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Item_if, Parameters.Item_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property Comp_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Comp_if, Parameters.Comp_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property Prod_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Prod_if, Parameters.Prod_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property Contrato_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Contrato_if, Parameters.Contrato_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property

        Public ReadOnly Property Valor_if() As AggregateParameter
            Get
                Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Valor_if, Parameters.Valor_if)
                Me._clause._entity.Query.AddAggregateParameter(where)
                Return where                
            End Get
        End Property


        Private _clause as AggregateClause
    End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter taken from the entity's JoinsProxy. The conditions themselves live
    ''' on that JoinParameter, and the _X_J fields only cache references to them for this wrapper.
    ''' </summary>
    <ComVisible(False)> Public Class JoinClause
        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub


        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' The tear-off is built over the JoinParameter rather than over this clause, so it adds
        ''' conditions directly to the shared condition list.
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
        ''' Result columns are stored on the JoinParameter, so they remain after this JoinClause
        ''' wrapper is discarded.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            Me._joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        ''' <summary>
        ''' Empties only the result columns of the joined table. Join conditions are cleared
        ''' separately by ClearJoinConditions.
        ''' </summary>
        Public Sub ClearResultColumn()
            Me._joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' Removes every condition on the shared JoinParameter and sets the conditions cached
        ''' in this JoinClause back to Nothing; other JoinClause objects keep theirs.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            Me._joinparameter.JoinConditions.Clear()
            Me._Empresa_if_J = Nothing
            Me._Obra_if_J = Nothing
            Me._MesVo_if_J = Nothing
            Me._Ins_if_J = Nothing
            Me._MesPl_if_J = Nothing
            Me._Item_if_J = Nothing
            Me._Comp_if_J = Nothing
            Me._Prod_if_J = Nothing
            Me._Contrato_if_J = Nothing
            Me._Valor_if_J = Nothing
        End Sub
        ''' <summary>
        ''' Returns the existing condition for the key when there is one, otherwise registers a
        ''' new condition with the given operand.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            ' Example: with no FromJoinClause and Parameters.Obra_if, the key is "Obra_if". With a
            ' FromJoinClause whose alias is P, the key is "[P].[Obra_if]". When the key already
            ' exists, the stored condition is returned and the Operand argument is ignored.
            Dim JCond As JoinCondition
            Dim key As String
            If FromJoinClause Is Nothing Then
                key = ColumnParameter.Name.Replace("@", "")
            Else
                key = String.Format("[{0}].[{1}]", FromJoinClause._joinparameter.JoinedAlias, ColumnParameter.Name.Replace("@", ""))
            End If

            ' The plain-column key has the same form as the keys TearOffJoinParameter uses. A
            ' condition added here with no FromJoinClause and the matching column property
            ' therefore share one entry, and whichever call comes first decides how that entry was
            ' constructed.
            If Me._joinparameter.JoinConditions.ContainsKey(key) Then
                JCond = Me._joinparameter.JoinConditions(key)
            Else
                ' The new condition gets Nothing as its last argument, where the tear-off
                ' properties pass "InsumoFechado".
                JCond = new JoinCondition(key, ColumnParameter , "", Operand, False, Nothing,Nothing)
                Me._joinparameter.AddJoinCondition(JCond)
            End If
            Return JCond
        End Function

        ''' <summary>
        ''' Caches the condition returned by TearOff. The tear-off checks the JoinParameter
        ''' dictionary first, so a new JoinClause over the same JoinParameter still reaches the same
        ''' condition.
        ''' </summary>
        Private _Empresa_if_J As JoinCondition = Nothing
        Public ReadOnly Property Empresa_if() As JoinCondition 
            Get
                If _Empresa_if_J Is Nothing Then
                    _Empresa_if_J = TearOff.Empresa_if
                End If
                Return _Empresa_if_J
            End Get
        End Property

        Private _Obra_if_J As JoinCondition = Nothing
        Public ReadOnly Property Obra_if() As JoinCondition 
            Get
                If _Obra_if_J Is Nothing Then
                    _Obra_if_J = TearOff.Obra_if
                End If
                Return _Obra_if_J
            End Get
        End Property

        Private _MesVo_if_J As JoinCondition = Nothing
        Public ReadOnly Property MesVo_if() As JoinCondition 
            Get
                If _MesVo_if_J Is Nothing Then
                    _MesVo_if_J = TearOff.MesVo_if
                End If
                Return _MesVo_if_J
            End Get
        End Property

        Private _Ins_if_J As JoinCondition = Nothing
        Public ReadOnly Property Ins_if() As JoinCondition 
            Get
                If _Ins_if_J Is Nothing Then
                    _Ins_if_J = TearOff.Ins_if
                End If
                Return _Ins_if_J
            End Get
        End Property

        Private _MesPl_if_J As JoinCondition = Nothing
        Public ReadOnly Property MesPl_if() As JoinCondition 
            Get
                If _MesPl_if_J Is Nothing Then
                    _MesPl_if_J = TearOff.MesPl_if
                End If
                Return _MesPl_if_J
            End Get
        End Property

        Private _Item_if_J As JoinCondition = Nothing
        Public ReadOnly Property Item_if() As JoinCondition 
            Get
                If _Item_if_J Is Nothing Then
                    _Item_if_J = TearOff.Item_if
                End If
                Return _Item_if_J
            End Get
        End Property

        Private _Comp_if_J As JoinCondition = Nothing
        Public ReadOnly Property Comp_if() As JoinCondition 
            Get
                If _Comp_if_J Is Nothing Then
                    _Comp_if_J = TearOff.Comp_if
                End If
                Return _Comp_if_J
            End Get
        End Property

        Private _Prod_if_J As JoinCondition = Nothing
        Public ReadOnly Property Prod_if() As JoinCondition 
            Get
                If _Prod_if_J Is Nothing Then
                    _Prod_if_J = TearOff.Prod_if
                End If
                Return _Prod_if_J
            End Get
        End Property

        Private _Contrato_if_J As JoinCondition = Nothing
        Public ReadOnly Property Contrato_if() As JoinCondition 
            Get
                If _Contrato_if_J Is Nothing Then
                    _Contrato_if_J = TearOff.Contrato_if
                End If
                Return _Contrato_if_J
            End Get
        End Property

        Private _Valor_if_J As JoinCondition = Nothing
        Public ReadOnly Property Valor_if() As JoinCondition 
            Get
                If _Valor_if_J Is Nothing Then
                    _Valor_if_J = TearOff.Valor_if
                End If
                Return _Valor_if_J
            End Get
        End Property

        Private _joinparameter As JoinParameter
    ''' <summary>
    ''' Looks up the column name among the JoinParameter's conditions and creates and adds a new
    ''' equality condition only when none exists. Each column therefore has at most one condition
    ''' under its plain name per JoinParameter.
    ''' </summary>
    <ComVisible(False)> Public Class TearOffJoinParameter
        Public Sub New(ByVal clause As JoinParameter)
            Me._clause = clause
        End Sub


        Public ReadOnly Property Empresa_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Empresa_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.Empresa_if)
                Else
                    ' The condition is keyed by the bare column name and tagged with
                    ' "InsumoFechado" as its last argument. Later reads through any wrapper find
                    ' this same object.
                    JCond = new JoinCondition(ColumnNames.Empresa_if, Parameters.Empresa_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property Obra_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Obra_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.Obra_if)
                Else
                    JCond = new JoinCondition(ColumnNames.Obra_if, Parameters.Obra_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property MesVo_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesVo_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.MesVo_if)
                Else
                    JCond = new JoinCondition(ColumnNames.MesVo_if, Parameters.MesVo_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property Ins_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Ins_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.Ins_if)
                Else
                    JCond = new JoinCondition(ColumnNames.Ins_if, Parameters.Ins_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property MesPl_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.MesPl_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.MesPl_if)
                Else
                    JCond = new JoinCondition(ColumnNames.MesPl_if, Parameters.MesPl_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property Item_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Item_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.Item_if)
                Else
                    JCond = new JoinCondition(ColumnNames.Item_if, Parameters.Item_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property Comp_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Comp_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.Comp_if)
                Else
                    JCond = new JoinCondition(ColumnNames.Comp_if, Parameters.Comp_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property Prod_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Prod_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.Prod_if)
                Else
                    JCond = new JoinCondition(ColumnNames.Prod_if, Parameters.Prod_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property Contrato_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Contrato_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.Contrato_if)
                Else
                    JCond = new JoinCondition(ColumnNames.Contrato_if, Parameters.Contrato_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property

        Public ReadOnly Property Valor_if() As JoinCondition
            Get
                Dim JCond As JoinCondition
                If Me._clause.JoinConditions.ContainsKey(ColumnNames.Valor_if) Then
                    JCond = Me._clause.JoinConditions(ColumnNames.Valor_if)
                Else
                    JCond = new JoinCondition(ColumnNames.Valor_if, Parameters.Valor_if, "", WhereParameter.Operand.Equal, False, Nothing, "InsumoFechado")
                    Me._clause.AddJoinCondition(JCond)
                End If
                Return JCond
            End Get
        End Property


        Private _clause As JoinParameter
End Class
End Class

    ''' <summary>
    ''' Indexed by join alias. A known alias yields a new JoinClause over the stored JoinParameter
    ''' on every read, and an unknown alias yields Nothing, so callers must check the result before
    ''' using it.
    ''' </summary>
    <ComVisible(False)> Public Class JoinsProxy
        Inherits Talledex.UAU.DAL.DynamicQuery.ListJoinsParameter
        Default Public ReadOnly Property [InsumoFechado](ByVal JoinedAlias As String) As JoinClause
            Get
                ' A new JoinClause is created on each read, so its cached condition fields start
                ' empty. The conditions already on the JoinParameter are still found again through
                ' TearOff.
                If MyBase.Contains(JoinedAlias) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
