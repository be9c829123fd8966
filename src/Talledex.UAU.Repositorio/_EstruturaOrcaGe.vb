' Maps the EstruturaOrcaGe table onto an ADO recordset entity: typed and string properties read
' and write columns of the current row, and LoadAll or LoadByPrimaryKey fill the recordset from
' parameterized SELECT text. Insert, update and delete commands are built from the Parameters
' factory, and the order in which parameters are appended sets the order of the positional "?"
' placeholders. The Info-based AddNew, Insert, Alter and Delete methods first check the string key
' columns, then copy values between an EstruturaOrcaGeInfo and the current row. Delete also
' removes the matching row from the loaded recordset. Where, Aggregate and Joins are created
' lazily, once per instance, and register conditions in the base Query. Their cached per-column
' properties add a condition once, until the matching Reset clears the caches and flushes the
' query.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports System.Collections.Specialized
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL.Info
Imports Talledex.UAU.Repositorio.Generic
''' <summary>
''' Holds the seven-column key EstruturaOrcaGe row entity on top of SqlClientEntity; all SQL text
''' built here uses QuerySource as the table name and the nested Parameters class for every column's
''' ADO parameter.
''' </summary>
Public MustInherit Class _EstruturaOrcaGe
    Inherits SqlClientEntity

    Public Sub New()
        ' Every SELECT, INSERT and DELETE built in this class and every WhereParameter registered
        ' by WhereClause reads QuerySource, so it must be set before any of them run.
        Me.QuerySource = "EstruturaOrcaGe"
    End Sub

    Public Overrides Sub AddNew()
        ' Only forwards to the base; the Info overload below calls MyBase.AddNew directly, so code
        ' added here would not run for Info-based additions.
        MyBase.AddNew()
    End Sub

    ''' <summary>
    ''' Reads every row and column of the table into the recordset in one unfiltered text command;
    ''' the Boolean result is whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean


        ' No parameters are needed because the statement has no placeholders, so Nothing is passed
        ' where LoadByPrimaryKey passes its dictionary.
        Dim parametros As ListDictionary = Nothing

        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row or rows that match all seven key values. The arguments arrive in alphabetical
    ''' order, but they are stored in the dictionary in table-column order, and that insertion order
    ''' is what CriaDeclaracaoParametros and LoadFromSql receive.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal Empresa_eo As Int16, ByVal Item_eo As String, ByVal NumGe_eo As Int64, ByVal NumOrca_eo As Int32, ByVal Obra_eo As String, ByVal Sequencia_eo As String, ByVal Serv_eo As String) As Boolean
        Dim parametros As ListDictionary = New ListDictionary()
        Dim strPrepareString As String = ""


        ' The ListDictionary keeps insertion order, so this sequence of seven Add calls fixes the
        ' order in which the key parameters are declared and bound; reorder these lines only
        ' together with the matching Append order in GetDeleteCommand.
        parametros.Add(Parameters.Empresa_eo, Empresa_eo)
        parametros.Add(Parameters.Obra_eo, Obra_eo)
        parametros.Add(Parameters.NumOrca_eo, NumOrca_eo)
        parametros.Add(Parameters.Item_eo, Item_eo)
        parametros.Add(Parameters.Serv_eo, Serv_eo)
        parametros.Add(Parameters.Sequencia_eo, Sequencia_eo)
        parametros.Add(Parameters.NumGe_eo, NumGe_eo)

        ' The statement starts with whatever prefix CriaDeclaracaoParametros builds from the seven
        ' parameters, and the SELECT follows it in the same command text.
        Dim strSQL As String = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(parametros)
        ' strPrepareString is still "" at this point, so this line ends the text with "WHERE ";
        ' the key condition itself is concatenated only on the return line below.
        strSQL += "SELECT * FROM [" + Me.QuerySource + "] WHERE " + strPrepareString

        ' The key condition text comes from the base class, which works from the column list
        ' returned by GetPrimaryKeyFields, not from the dictionary built above.
        strPrepareString = MyBase.GetWherePrimaryKey()
        ' Final text is the declaration prefix, then "SELECT * FROM [EstruturaOrcaGe] WHERE ",
        ' then the base key condition, run as adCmdText with the seven-entry dictionary.
        Return MyBase.LoadFromSql(strSQL + strPrepareString, parametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function


    ''' <summary>
    ''' Returns the COM-visible column-name holder, creating it on the first call and then returning
    ''' the same instance every time after that.
    ''' </summary>
    Public Overloads Function ColumnNamesCOM() As EstruturaOrcaGeColumnNames
        If (rp Is Nothing) Then
            rp = New EstruturaOrcaGeColumnNames()
        End If
        Return rp
    End Function

    ''' <summary>
    ''' Cache behind ColumnNamesCOM; it stays Nothing until the first call to that function.
    ''' </summary>
    Private rp As EstruturaOrcaGeColumnNames

    ''' <summary>
    ''' Each typed property passes the column's slot in the private MyFields holder together with
    ''' its literal column name to GetField, then converts with the base Get or Set helper that
    ''' matches the column's CLR type. The name in the string must match ColumnNames exactly for the
    ''' base lookup to find the column.
    ''' </summary>
    Public Overridable Property Empresa_eo() As Int16
        Get
            Return GetShort(GetField(fields.Empresa_eo, "Empresa_eo"))
        End Get

        Set
            SetShort(GetField(fields.Empresa_eo, "Empresa_eo"), value)
        End Set
    End Property

    ''' <summary>
    ''' Key column of type String; its parameter is declared as VarChar of width 5 in the Parameters
    ''' class.
    ''' </summary>
    Public Overridable Property Obra_eo() As String
        Get
            Return GetString(GetField(fields.Obra_eo, "Obra_eo"))
        End Get

        Set
            SetString(GetField(fields.Obra_eo, "Obra_eo"), value)
        End Set
    End Property

    ''' <summary>
    ''' Key column read and written as Int32; its parameter is SqlDbType.Int.
    ''' </summary>
    Public Overridable Property NumOrca_eo() As Int32
        Get
            Return GetInteger(GetField(fields.NumOrca_eo, "NumOrca_eo"))
        End Get

        Set
            SetInteger(GetField(fields.NumOrca_eo, "NumOrca_eo"), value)
        End Set
    End Property

    Public Overridable Property Item_eo() As String
        Get
            Return GetString(GetField(fields.Item_eo, "Item_eo"))
        End Get

        Set
            SetString(GetField(fields.Item_eo, "Item_eo"), value)
        End Set
    End Property

    Public Overridable Property Serv_eo() As String
        Get
            Return GetString(GetField(fields.Serv_eo, "Serv_eo"))
        End Get

        Set
            SetString(GetField(fields.Serv_eo, "Serv_eo"), value)
        End Set
    End Property

    Public Overridable Property Sequencia_eo() As String
        Get
            Return GetString(GetField(fields.Sequencia_eo, "Sequencia_eo"))
        End Get

        Set
            SetString(GetField(fields.Sequencia_eo, "Sequencia_eo"), value)
        End Set
    End Property

    ''' <summary>
    ''' Byte maps to the TinyInt parameter, so the property only holds 0 to 255; a wider value
    ''' cannot reach this setter without first failing the conversion to Byte.
    ''' </summary>
    Public Overridable Property Tipo_eo() As Byte
        Get
            Return GetByte(GetField(fields.Tipo_eo, "Tipo_eo"))
        End Get

        Set
            SetByte(GetField(fields.Tipo_eo, "Tipo_eo"), value)
        End Set
    End Property

    Public Overridable Property CodItem_eo() As String
        Get
            Return GetString(GetField(fields.CodItem_eo, "CodItem_eo"))
        End Get

        Set
            SetString(GetField(fields.CodItem_eo, "CodItem_eo"), value)
        End Set
    End Property

    ''' <summary>
    ''' Double column whose parameter uses the adDouble overload of CriaADODBAParameter instead of a
    ''' SqlDbType, just as Valor_eo does.
    ''' </summary>
    Public Overridable Property Qtde_eo() As Double
        Get
            Return GetDouble(GetField(fields.Qtde_eo, "Qtde_eo"))
        End Get

        Set
            SetDouble(GetField(fields.Qtde_eo, "Qtde_eo"), value)
        End Set
    End Property

    Public Overridable Property Valor_eo() As Double
        Get
            Return GetDouble(GetField(fields.Valor_eo, "Valor_eo"))
        End Get

        Set
            SetDouble(GetField(fields.Valor_eo, "Valor_eo"), value)
        End Set
    End Property

    Public Overridable Property Usuario_eo() As String
        Get
            Return GetString(GetField(fields.Usuario_eo, "Usuario_eo"))
        End Get

        Set
            SetString(GetField(fields.Usuario_eo, "Usuario_eo"), value)
        End Set
    End Property

    ''' <summary>
    ''' Read through GetDateTime and written through SetDateTime; a null column is handled by the
    ''' s_Dini_eo wrapper and by the IsColumnNull checks in GetInfoData, not here.
    ''' </summary>
    Public Overridable Property Dini_eo() As DateTime
        Get
            Return GetDateTime(GetField(fields.Dini_eo, "Dini_eo"))
        End Get

        Set
            SetDateTime(GetField(fields.Dini_eo, "Dini_eo"), value)
        End Set
    End Property

    Public Overridable Property Dfim_eo() As DateTime
        Get
            Return GetDateTime(GetField(fields.Dfim_eo, "Dfim_eo"))
        End Get

        Set
            SetDateTime(GetField(fields.Dfim_eo, "Dfim_eo"), value)
        End Set
    End Property

    ''' <summary>
    ''' Int64 key column paired with the BigInt parameter. It is one of the seven key fields but is
    ''' not checked by ValidaDadosNotNull, because a Long can never be Nothing.
    ''' </summary>
    Public Overridable Property NumGe_eo() As Int64
        Get
            Return GetLong(GetField(fields.NumGe_eo, "NumGe_eo"))
        End Get

        Set
            SetLong(GetField(fields.NumGe_eo, "NumGe_eo"), value)
        End Set
    End Property


#Region "String Properties"


    ''' <summary>
    ''' The s_ properties give a string view of each column in which an empty string stands for a
    ''' database null. For example, reading s_Empresa_eo on a null column yields String.Empty, while
    ''' a value of 3 yields the text from GetShortAsString.
    ''' </summary>
    Public Overridable Property s_Empresa_eo() As String
        Get
            If Me.IsColumnNull("Empresa_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(Me.GetField(fields.Empresa_eo, "Empresa_eo"))
            End If
        End Get

        Set
            ' In Visual Basic, the = operator on strings treats Nothing as equal to String.Empty,
            ' so assigning either Nothing or "" sets the column to null instead of trying to parse
            ' it.
            If String.Empty = value Then
                Me.SetColumnNull("Empresa_eo")
            Else
                ' Non-empty text is converted by the base SetShortAsString and then goes through
                ' the typed Empresa_eo setter, so both write paths end in the same SetShort call.
                Me.Empresa_eo = MyBase.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Obra_eo() As String
        Get
            If Me.IsColumnNull("Obra_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Obra_eo, "Obra_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Obra_eo")
            Else
                Me.Obra_eo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null contract as the other s_ properties, for the Int32 key column; for
    ''' example, "42" becomes 42 through SetIntegerAsString, and "" makes NumOrca_eo null.
    ''' </summary>
    Public Overridable Property s_NumOrca_eo() As String
        Get
            If Me.IsColumnNull("NumOrca_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(Me.GetField(fields.NumOrca_eo, "NumOrca_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("NumOrca_eo")
            Else
                Me.NumOrca_eo = MyBase.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Item_eo() As String
        Get
            If Me.IsColumnNull("Item_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Item_eo, "Item_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Item_eo")
            Else
                Me.Item_eo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Serv_eo() As String
        Get
            If Me.IsColumnNull("Serv_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Serv_eo, "Serv_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Serv_eo")
            Else
                Me.Serv_eo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Sequencia_eo() As String
        Get
            If Me.IsColumnNull("Sequencia_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Sequencia_eo, "Sequencia_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Sequencia_eo")
            Else
                Me.Sequencia_eo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Text assigned here ends up in the Byte setter, so it must convert to a value from 0 to 255
    ''' for the write to succeed.
    ''' </summary>
    Public Overridable Property s_Tipo_eo() As String
        Get
            If Me.IsColumnNull("Tipo_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(Me.GetField(fields.Tipo_eo, "Tipo_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Tipo_eo")
            Else
                Me.Tipo_eo = MyBase.SetByteAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodItem_eo() As String
        Get
            If Me.IsColumnNull("CodItem_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.CodItem_eo, "CodItem_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("CodItem_eo")
            Else
                Me.CodItem_eo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Round-trips the Double quantity as text; the format of the text depends on the base
    ''' GetDoubleAsString and SetDoubleAsString, not on this class.
    ''' </summary>
    Public Overridable Property s_Qtde_eo() As String
        Get
            If Me.IsColumnNull("Qtde_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.Qtde_eo, "Qtde_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Qtde_eo")
            Else
                Me.Qtde_eo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Valor_eo() As String
        Get
            If Me.IsColumnNull("Valor_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(Me.GetField(fields.Valor_eo, "Valor_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Valor_eo")
            Else
                Me.Valor_eo = MyBase.SetDoubleAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Usuario_eo() As String
        Get
            If Me.IsColumnNull("Usuario_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(Me.GetField(fields.Usuario_eo, "Usuario_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Usuario_eo")
            Else
                Me.Usuario_eo = MyBase.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is parsed by the base SetDateTimeAsString; reading a null Dini_eo yields "" rather
    ''' than a default date.
    ''' </summary>
    Public Overridable Property s_Dini_eo() As String
        Get
            If Me.IsColumnNull("Dini_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.Dini_eo, "Dini_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Dini_eo")
            Else
                Me.Dini_eo = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_Dfim_eo() As String
        Get
            If Me.IsColumnNull("Dfim_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(Me.GetField(fields.Dfim_eo, "Dfim_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("Dfim_eo")
            Else
                Me.Dfim_eo = MyBase.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' An empty string nulls the BigInt key column here, even though AddNew(Info) always writes
    ''' NumGe_eo with no null check.
    ''' </summary>
    Public Overridable Property s_NumGe_eo() As String
        Get
            If Me.IsColumnNull("NumGe_eo") Then
                Return String.Empty
            Else
                Return MyBase.GetLongAsString(Me.GetField(fields.NumGe_eo, "NumGe_eo"))
            End If
        End Get

        Set
            If String.Empty = value Then
                Me.SetColumnNull("NumGe_eo")
            Else
                Me.NumGe_eo = MyBase.SetLongAsString(value)
            End If
        End Set
    End Property


#End Region

    ''' <summary>
    ''' One holder per entity instance; each slot is passed with its column name to GetField by the
    ''' typed properties above.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Created on the first access to Where and reused after that, so its cached per-column
    ''' conditions live as long as this entity.
    ''' </summary>
    Private _whereClause As WhereClause = Nothing

    ''' <summary>
    ''' The clause is bound to Me, so every condition it creates is registered in this entity's
    ''' Query under this entity's QuerySource.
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
    ''' Created on the first access to Aggregate; AggregateClauseReset clears its caches without
    ''' replacing the instance.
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
    ''' Builds "INSERT INTO [EstruturaOrcaGe] ([col],...) VALUES (?,...)" from the same fourteen
    ''' parameters that CriaParameters appends, so the column list and the positional placeholders
    ''' always line up.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()


        Dim strCampos As StringBuilder = New StringBuilder()
        Dim strValores As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Appends all fourteen column parameters; their order becomes the order of both the column
        ' list and the "?" values.
        Me.CreateParameters(cmd)

        ' For each parameter, one bracketed column name and one "?" are appended, each followed by
        ' a comma; the trailing comma is cut off when the text is assembled.
        For Each p As UAUADODB.Parameter In cmd.Parameters

            strCampos.Append("[")
            ' The column name is the parameter name without its "@", so "@Obra_eo" becomes
            ' "[Obra_eo]".
            strCampos.Append(p.Name.Replace("@", ""))
            strCampos.Append("],")

            strValores.Append("?,")
        Next
        ' ToString(0, Length - 1) drops the last comma. With fourteen parameters, strValores is
        ' "?," repeated fourteen times, 28 characters, and its first 27 characters are the
        ' placeholders with no trailing comma.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, strCampos.ToString(0, strCampos.Length - 1), strValores.ToString(0, strValores.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' The SET and WHERE text comes from the base GetSQLUpdate, which receives the fourteen
    ''' parameters that CreateParameters appended, in that order.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()


        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText
        ' Same parameter list and order as the insert, so both commands expect values bound in
        ' column order.
        Me.CreateParameters(cmd)
        cmd.CommandText = MyBase.GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Builds a delete for one row by key, made of the declaration prefix from
    ''' CriaDeclaracaoParametros and then "DELETE FROM [EstruturaOrcaGe] WHERE" followed by the base
    ''' primary-key condition.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim strPrepareString As StringBuilder = New System.Text.StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Only the seven key parameters are appended, in the same order as the dictionary in
        ' LoadByPrimaryKey.
        cmd.Parameters.Append(Parameters.Empresa_eo)
        cmd.Parameters.Append(Parameters.Obra_eo)
        cmd.Parameters.Append(Parameters.NumOrca_eo)
        cmd.Parameters.Append(Parameters.Item_eo)
        cmd.Parameters.Append(Parameters.Serv_eo)
        cmd.Parameters.Append(Parameters.Sequencia_eo)
        cmd.Parameters.Append(Parameters.NumGe_eo)

        ' The command text starts with the prefix built from the seven appended parameters; the
        ' DELETE is appended to it on the next line.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        ' The WHERE text comes from GetWherePrimaryKey, which works from GetPrimaryKeyFields in
        ' the base class.
        cmd.CommandText += "DELETE FROM [" + Me.QuerySource + "] WHERE " + MyBase.GetWherePrimaryKey()

        Return cmd
    End Function

    ''' <summary>
    ''' Single source of the full column list for the insert and update commands; add a new column
    ''' here as well as in the typed properties, MyFields, Parameters and the column-name classes.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_eo)
        cmd.Parameters.Append(Parameters.Obra_eo)
        cmd.Parameters.Append(Parameters.NumOrca_eo)
        cmd.Parameters.Append(Parameters.Item_eo)
        cmd.Parameters.Append(Parameters.Serv_eo)
        cmd.Parameters.Append(Parameters.Sequencia_eo)
        cmd.Parameters.Append(Parameters.Tipo_eo)
        cmd.Parameters.Append(Parameters.CodItem_eo)
        cmd.Parameters.Append(Parameters.Qtde_eo)
        cmd.Parameters.Append(Parameters.Valor_eo)
        cmd.Parameters.Append(Parameters.Usuario_eo)
        cmd.Parameters.Append(Parameters.Dini_eo)
        cmd.Parameters.Append(Parameters.Dfim_eo)
        cmd.Parameters.Append(Parameters.NumGe_eo)
    End Sub

    ''' <summary>
    ''' The seven key columns, listed alphabetically rather than in the table-column order that the
    ''' parameter lists use; the base class builds its primary-key WHERE text from this array.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_eo", "Item_eo", "NumGe_eo", "NumOrca_eo", "Obra_eo", "Sequencia_eo", "Serv_eo"}
    End Function

    ''' <summary>
    ''' Positions the cursor by rewinding and then stepping forward, so each call costs up to
    ''' Index steps. An Index of 0 or less leaves the cursor on the first row. An Index of
    ''' RowCount or more steps RowCount - 1 times from the start. With RowCount 5, Item(2) lands
    ''' on the third row and Item(9) takes four steps.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' With an empty recordset, RowCount is 0, so any Index of 0 or more takes this branch:
        ' Rewind runs and the loop from 0 to -2 does not execute.
        If Index >= RowCount Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times, leaving the cursor on the last row.
            For i As Integer = 0 To RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Covers negative indexes as well as 0.
            Me.Rewind()
        Else
            Me.Rewind()
            ' Index steps forward from the first row reach the zero-based row Index; for example,
            ' Item(1) calls MoveNext once.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    Private _joins As JoinsProxy

    ''' <summary>
    ''' On first access, creates the proxy and hands it to Query.SetJoins, so the query and this
    ''' property share the same instance from then on.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If _joins Is Nothing Then
                _joins = New JoinsProxy()
                ' Registration happens only once, inside the Nothing check, so later accesses
                ' return the already registered proxy.
                Me.Query.SetJoins(_joins)
            End If
            Return _joins
        End Get
    End Property

    ''' <summary>
    ''' Entry point for the checks that run before AddNew, Insert and Alter; any exception from
    ''' ValidaDadosNotNull reaches the caller, and the Catch only rethrows it.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEstruturaOrcaGeInfo As EstruturaOrcaGeInfo)
        Try
            'Valida se todos os campos significativos estão com dados
            ValidaDadosNotNull(objEstruturaOrcaGeInfo)
        Catch objExecption As Exception
            ' A bare Throw rethrows the same exception with its original stack trace, so this Try
            ' block leaves behaviour unchanged.
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_eo As Int16, ByVal Item_eo As String, ByVal NumGe_eo As Int64, ByVal NumOrca_eo As Int32, ByVal Obra_eo As String, ByVal Sequencia_eo As String, ByVal Serv_eo As String)

    End Sub

    ''' <summary>
    ''' Collects the names of the four String key columns that are Nothing and throws once with all
    ''' of them; the Int16, Int32 and Int64 keys cannot be Nothing, so they are not checked.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEstruturaOrcaGeInfo As EstruturaOrcaGeInfo)
        ' Each missing column adds its name and a comma; for example, if Obra_eo and Serv_eo are
        ' Nothing, the text becomes "Obra_eo,Serv_eo," with a trailing comma.
        Dim mensagemErro As String = ""
        Try
            'Verifica quais  campos significativos estão vazios
            If objEstruturaOrcaGeInfo.Obra_eo Is Nothing Then
                mensagemErro += "Obra_eo,"
            End If

            If objEstruturaOrcaGeInfo.Item_eo Is Nothing Then
                mensagemErro += "Item_eo,"
            End If

            If objEstruturaOrcaGeInfo.Serv_eo Is Nothing Then
                mensagemErro += "Serv_eo,"
            End If

            If objEstruturaOrcaGeInfo.Sequencia_eo Is Nothing Then
                mensagemErro += "Sequencia_eo,"
            End If


            ' Any missing field makes this text non-empty, so one exception reports every missing
            ' field at once instead of stopping at the first.
            If mensagemErro <> "" Then
                ' The column list goes into the second constructor argument of
                ' ExceptionValoresInvalidos, and the first argument is left as "".
                Throw New ExceptionValoresInvalidos("", mensagemErro)
            End If
        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a row from an Info or, when the loaded recordset already has a row with the same key,
    ''' overwrites that row instead. Validation runs first, so a missing string key throws before
    ''' the recordset changes.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objEstruturaOrcaGeInfo As EstruturaOrcaGeInfo)
        Try
            'Valida se todos os campos significativos estão sendo enviados
            ValidaDados(objEstruturaOrcaGeInfo)

            'Verifica se já Existe
            If (Me.RowCount <> 0) Then
                ' Searching only makes sense when rows are loaded. FindByPrimaryKey moves the
                ' current row, so when a match is found, the assignments below write into that
                ' existing row.
                Me.FindByPrimaryKey(objEstruturaOrcaGeInfo)

                ' EOF after the search means no row has this key, so a new row is appended;
                ' otherwise the matched row stays current and is updated in place.
                If (DefaultView.EOF) Then
                    MyBase.AddNew()
                End If
            Else
                ' With no rows loaded there is nothing to search, so a row is always appended.
                MyBase.AddNew()
            End If


            ' The key columns are copied without null checks, so each one gets the Info's value,
            ' including defaults of 0 for the numeric keys.
            Me.Empresa_eo = objEstruturaOrcaGeInfo.Empresa_eo
            Me.Obra_eo = objEstruturaOrcaGeInfo.Obra_eo
            Me.NumOrca_eo = objEstruturaOrcaGeInfo.NumOrca_eo
            Me.Item_eo = objEstruturaOrcaGeInfo.Item_eo
            Me.Serv_eo = objEstruturaOrcaGeInfo.Serv_eo
            Me.Sequencia_eo = objEstruturaOrcaGeInfo.Sequencia_eo
            ' Each optional column is either set to null or copied, depending on whether the Info
            ' marks it null, so an existing row being overwritten also loses any value the Info
            ' does not carry.
            If objEstruturaOrcaGeInfo.IsColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Tipo_eo) Then
                Me.SetColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Tipo_eo)
            Else
                Me.Tipo_eo = objEstruturaOrcaGeInfo.Tipo_eo
            End If
            If objEstruturaOrcaGeInfo.IsColumnNull(objEstruturaOrcaGeInfo.ColumnNames().CodItem_eo) Then
                Me.SetColumnNull(objEstruturaOrcaGeInfo.ColumnNames().CodItem_eo)
            Else
                Me.CodItem_eo = objEstruturaOrcaGeInfo.CodItem_eo
            End If
            If objEstruturaOrcaGeInfo.IsColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Qtde_eo) Then
                Me.SetColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Qtde_eo)
            Else
                Me.Qtde_eo = objEstruturaOrcaGeInfo.Qtde_eo
            End If
            If objEstruturaOrcaGeInfo.IsColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Valor_eo) Then
                Me.SetColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Valor_eo)
            Else
                Me.Valor_eo = objEstruturaOrcaGeInfo.Valor_eo
            End If
            If objEstruturaOrcaGeInfo.IsColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Usuario_eo) Then
                Me.SetColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Usuario_eo)
            Else
                Me.Usuario_eo = objEstruturaOrcaGeInfo.Usuario_eo
            End If
            If objEstruturaOrcaGeInfo.IsColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Dini_eo) Then
                Me.SetColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Dini_eo)
            Else
                Me.Dini_eo = objEstruturaOrcaGeInfo.Dini_eo
            End If
            If objEstruturaOrcaGeInfo.IsColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Dfim_eo) Then
                Me.SetColumnNull(objEstruturaOrcaGeInfo.ColumnNames().Dfim_eo)
            Else
                Me.Dfim_eo = objEstruturaOrcaGeInfo.Dfim_eo
            End If

            ' NumGe_eo is a key column but sits last, matching its place in the table-column
            ' order; like the other keys, it is copied unconditionally.
            Me.NumGe_eo = objEstruturaOrcaGeInfo.NumGe_eo
        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validates the string keys and then hands the Info to the base Insert; if validation throws,
    ''' the base is never called.
    ''' </summary>
    Public Sub Insert(ByVal objEstruturaOrcaGeInfo As EstruturaOrcaGeInfo)
        Try
            'Valida se todos os campos significativos estão sendo enviados
            ValidaDados(objEstruturaOrcaGeInfo)
            MyBase.Insert(objEstruturaOrcaGeInfo)
        Catch objException As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Same validate-then-delegate order as Insert, using the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objEstruturaOrcaGeInfo As EstruturaOrcaGeInfo)
        Try
            'Valida se todos os campos significativos estão sendo enviados
            ValidaDados(objEstruturaOrcaGeInfo)
            MyBase.Alter(objEstruturaOrcaGeInfo)
        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds an Info carrying only the seven key values and passes it to Delete(Info), so both
    ''' overloads follow the same path.
    ''' </summary>
    Public Sub Delete(ByVal Empresa_eo As Int16, ByVal Item_eo As String, ByVal NumGe_eo As Int64, ByVal NumOrca_eo As Int32, ByVal Obra_eo As String, ByVal Sequencia_eo As String, ByVal Serv_eo As String)
        Try
            ValidaDELETE(Empresa_eo, Item_eo, NumGe_eo, NumOrca_eo, Obra_eo, Sequencia_eo, Serv_eo)

            ' Only the key properties are set on this Info; no other column takes part in a
            ' delete.
            Dim objInfo As EstruturaOrcaGeInfo = New EstruturaOrcaGeInfo()

            objInfo.Empresa_eo = Empresa_eo
            objInfo.Obra_eo = Obra_eo
            objInfo.NumOrca_eo = NumOrca_eo
            objInfo.Item_eo = Item_eo
            objInfo.Serv_eo = Serv_eo
            objInfo.Sequencia_eo = Sequencia_eo
            objInfo.NumGe_eo = NumGe_eo

            ' Goes through the Info overload, which also removes the row from the loaded
            ' recordset.
            Me.Delete(objInfo)

        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row through the base class, then keeps the in-memory recordset in step by
    ''' removing any loaded row with the same key, while preserving the caller's current position
    ''' and filter.
    ''' </summary>
    Public Sub Delete(ByVal objEstruturaOrcaGeInfo As EstruturaOrcaGeInfo)
        Dim objEstruturaOrcaGe As New EstruturaOrcaGe
        Try
            ValidaDELETE(objEstruturaOrcaGeInfo.Empresa_eo, objEstruturaOrcaGeInfo.Item_eo, objEstruturaOrcaGeInfo.NumGe_eo, objEstruturaOrcaGeInfo.NumOrca_eo, objEstruturaOrcaGeInfo.Obra_eo, objEstruturaOrcaGeInfo.Sequencia_eo, objEstruturaOrcaGeInfo.Serv_eo)

            ' The base delete runs first; if it throws, the in-memory recordset is left as it was.
            MyBase.Delete(objEstruturaOrcaGeInfo)

            ' With nothing loaded there is no copy to remove, so the save, search and restore
            ' steps are skipped.
            If Me.RowCount <> 0 Then
                ' Saves the current position and filter before FindByPrimaryKey moves the cursor,
                ' so the restore call below can return the caller to where they were.
                Me.ArmazenarPosicaoEFiltro()
                ' A separate Info with only the seven key values is used for the search.
                Dim pkInfo As New EstruturaOrcaGeInfo()
                pkInfo.Empresa_eo = objEstruturaOrcaGeInfo.Empresa_eo
                pkInfo.Obra_eo = objEstruturaOrcaGeInfo.Obra_eo
                pkInfo.NumOrca_eo = objEstruturaOrcaGeInfo.NumOrca_eo
                pkInfo.Item_eo = objEstruturaOrcaGeInfo.Item_eo
                pkInfo.Serv_eo = objEstruturaOrcaGeInfo.Serv_eo
                pkInfo.Sequencia_eo = objEstruturaOrcaGeInfo.Sequencia_eo
                pkInfo.NumGe_eo = objEstruturaOrcaGeInfo.NumGe_eo

                ' Places the cursor on the loaded row with this key, if one exists; EOF means no
                ' such row is loaded.
                Me.FindByPrimaryKey(pkInfo)
                If Not DefaultView.EOF Then
                    ' Removes only the current row from the view; the delete in the database was
                    ' already done by MyBase.Delete.
                    DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    ' Accepting the change on the current row alone keeps the removal from being
                    ' treated as a pending edit for later saves, without touching the other rows.
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If
                ' Restores the position and filter saved above. If an exception is thrown between
                ' the save and this call, it propagates without this restore running.
                Me.RestaurarPosicaoFiltro()
            End If
        Catch objException As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new Info, the reverse of AddNew(Info).
    ''' </summary>
    Public Function GetInfoData() As EstruturaOrcaGeInfo
        Dim myInfo As New EstruturaOrcaGeInfo()
        ' This condition is false when EOF or BOF is true, which ADO reports when there is no
        ' current row. In that case an Info with nothing copied into it is returned.
        If Not DefaultView.EOF AndAlso Not DefaultView.BOF Then
            ' The six other key columns and NumGe_eo are copied without null checks.
            myInfo.Empresa_eo = Me.Empresa_eo
            myInfo.Obra_eo = Me.Obra_eo
            myInfo.NumOrca_eo = Me.NumOrca_eo
            myInfo.Item_eo = Me.Item_eo
            myInfo.Serv_eo = Me.Serv_eo
            myInfo.Sequencia_eo = Me.Sequencia_eo
            ' Optional columns are copied only when not null; otherwise the Info keeps whatever
            ' its constructor left in that property.
            If Not IsColumnNull("Tipo_eo") Then
                myInfo.Tipo_eo = Me.Tipo_eo
            End If
            If Not IsColumnNull("CodItem_eo") Then
                myInfo.CodItem_eo = Me.CodItem_eo
            End If
            If Not IsColumnNull("Qtde_eo") Then
                myInfo.Qtde_eo = Me.Qtde_eo
            End If
            If Not IsColumnNull("Valor_eo") Then
                myInfo.Valor_eo = Me.Valor_eo
            End If
            If Not IsColumnNull("Usuario_eo") Then
                myInfo.Usuario_eo = Me.Usuario_eo
            End If
            If Not IsColumnNull("Dini_eo") Then
                myInfo.Dini_eo = Me.Dini_eo
            End If
            If Not IsColumnNull("Dfim_eo") Then
                myInfo.Dfim_eo = Me.Dfim_eo
            End If
            myInfo.NumGe_eo = Me.NumGe_eo
        End If
        Return myInfo
    End Function


    ''' <summary>
    ''' Wraps one JoinParameter from the JoinsProxy and gives a per-column way to create or reuse
    ''' its join conditions. The per-column caches live only in this wrapper, while the conditions
    ''' are stored in the JoinParameter.
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinClause

        ''' <summary>
        ''' Per-column caches filled on first access from TearOff; ClearJoinConditions sets them all
        ''' back to Nothing.
        ''' </summary>
        Private _Empresa_eo_J As JoinCondition = Nothing
        Private _Obra_eo_J As JoinCondition = Nothing
        Private _NumOrca_eo_J As JoinCondition = Nothing
        Private _Item_eo_J As JoinCondition = Nothing
        Private _Serv_eo_J As JoinCondition = Nothing
        Private _Sequencia_eo_J As JoinCondition = Nothing
        Private _Tipo_eo_J As JoinCondition = Nothing
        Private _CodItem_eo_J As JoinCondition = Nothing
        Private _Qtde_eo_J As JoinCondition = Nothing
        Private _Valor_eo_J As JoinCondition = Nothing
        Private _Usuario_eo_J As JoinCondition = Nothing
        Private _Dini_eo_J As JoinCondition = Nothing
        Private _Dfim_eo_J As JoinCondition = Nothing
        Private _NumGe_eo_J As JoinCondition = Nothing

        ''' <summary>
        ''' The JoinParameter is kept as-is; everything this clause adds goes into that object's
        ''' JoinConditions.
        ''' </summary>
        Public Sub New(ByVal JParameter As JoinParameter)
            _joinparameter = JParameter
        End Sub

        ''' <summary>
        ''' Adds a column from the joined table to the result, passing the name straight to the
        ''' JoinParameter.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub

        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub

        ''' <summary>
        ''' Empties the JoinParameter's conditions and all fourteen caches together; clearing only
        ''' one side would leave a cached property holding a condition no longer in the list.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _Empresa_eo_J = Nothing
            _Obra_eo_J = Nothing
            _NumOrca_eo_J = Nothing
            _Item_eo_J = Nothing
            _Serv_eo_J = Nothing
            _Sequencia_eo_J = Nothing
            _Tipo_eo_J = Nothing
            _CodItem_eo_J = Nothing
            _Qtde_eo_J = Nothing
            _Valor_eo_J = Nothing
            _Usuario_eo_J = Nothing
            _Dini_eo_J = Nothing
            _Dfim_eo_J = Nothing
            _NumGe_eo_J = Nothing
        End Sub

        Private _tearOff As TearOffJoinParameter
        ''' <summary>
        ''' Created once per JoinClause and bound to the same JoinParameter, so its lookups see
        ''' every condition already added.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Returns the condition keyed by the column name, creating and registering it if absent.
        ''' Without FromJoinClause, the key is the bare name, so AddJoinCondition(Nothing,
        ''' Parameters.Empresa_eo) and TearOff.Empresa_eo share the key "Empresa_eo".
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As UAUADODB.Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition
            Dim join As JoinCondition
            Dim tableAndColumn As String
            ' With no source clause, the key is the parameter name without "@", for example
            ' "Obra_eo".
            If FromJoinClause Is Nothing Then
                tableAndColumn = ColumnParameter.Name.Replace("@", "")
            Else
                ' With a source clause, the key qualifies the column by that clause's alias; for
                ' alias "T1" it becomes "[T1].[Obra_eo]".
                tableAndColumn = "[" + FromJoinClause._joinparameter.JoinedAlias + "].[" + ColumnParameter.Name.Replace("@", "") + "]"
            End If

            ' A second call with the same key returns the existing condition instead of adding a
            ' duplicate, and the Operand argument is then ignored.
            If _joinparameter.JoinConditions.ContainsKey(tableAndColumn) Then
                join = _joinparameter.JoinConditions(tableAndColumn)
            Else
                ' A new condition is built with an empty string, the given operand, False and two
                ' Nothing values; unlike the tear-off conditions, it carries no table name in its
                ' last argument.
                join = New JoinCondition(tableAndColumn, ColumnParameter, "", Operand, False, Nothing, Nothing)
                _joinparameter.AddJoinCondition(join)
            End If

            Return join
        End Function

        ''' <summary>
        ''' The first access takes the condition from TearOff, which reuses or creates it by column
        ''' key; later accesses return the cached object.
        ''' </summary>
        Public ReadOnly Property Empresa_eo() As JoinCondition
            Get
                If _Empresa_eo_J Is Nothing Then
                    _Empresa_eo_J = TearOff.Empresa_eo
                End If
                Return _Empresa_eo_J
            End Get
        End Property

        Public ReadOnly Property Obra_eo() As JoinCondition
            Get
                If _Obra_eo_J Is Nothing Then
                    _Obra_eo_J = TearOff.Obra_eo
                End If
                Return _Obra_eo_J
            End Get
        End Property

        Public ReadOnly Property NumOrca_eo() As JoinCondition
            Get
                If _NumOrca_eo_J Is Nothing Then
                    _NumOrca_eo_J = TearOff.NumOrca_eo
                End If
                Return _NumOrca_eo_J
            End Get
        End Property

        Public ReadOnly Property Item_eo() As JoinCondition
            Get
                If _Item_eo_J Is Nothing Then
                    _Item_eo_J = TearOff.Item_eo
                End If
                Return _Item_eo_J
            End Get
        End Property

        Public ReadOnly Property Serv_eo() As JoinCondition
            Get
                If _Serv_eo_J Is Nothing Then
                    _Serv_eo_J = TearOff.Serv_eo
                End If
                Return _Serv_eo_J
            End Get
        End Property

        Public ReadOnly Property Sequencia_eo() As JoinCondition
            Get
                If _Sequencia_eo_J Is Nothing Then
                    _Sequencia_eo_J = TearOff.Sequencia_eo
                End If
                Return _Sequencia_eo_J
            End Get
        End Property

        Public ReadOnly Property Tipo_eo() As JoinCondition
            Get
                If _Tipo_eo_J Is Nothing Then
                    _Tipo_eo_J = TearOff.Tipo_eo
                End If
                Return _Tipo_eo_J
            End Get
        End Property

        Public ReadOnly Property CodItem_eo() As JoinCondition
            Get
                If _CodItem_eo_J Is Nothing Then
                    _CodItem_eo_J = TearOff.CodItem_eo
                End If
                Return _CodItem_eo_J
            End Get
        End Property

        Public ReadOnly Property Qtde_eo() As JoinCondition
            Get
                If _Qtde_eo_J Is Nothing Then
                    _Qtde_eo_J = TearOff.Qtde_eo
                End If
                Return _Qtde_eo_J
            End Get
        End Property

        Public ReadOnly Property Valor_eo() As JoinCondition
            Get
                If _Valor_eo_J Is Nothing Then
                    _Valor_eo_J = TearOff.Valor_eo
                End If
                Return _Valor_eo_J
            End Get
        End Property

        Public ReadOnly Property Usuario_eo() As JoinCondition
            Get
                If _Usuario_eo_J Is Nothing Then
                    _Usuario_eo_J = TearOff.Usuario_eo
                End If
                Return _Usuario_eo_J
            End Get
        End Property

        Public ReadOnly Property Dini_eo() As JoinCondition
            Get
                If _Dini_eo_J Is Nothing Then
                    _Dini_eo_J = TearOff.Dini_eo
                End If
                Return _Dini_eo_J
            End Get
        End Property

        Public ReadOnly Property Dfim_eo() As JoinCondition
            Get
                If _Dfim_eo_J Is Nothing Then
                    _Dfim_eo_J = TearOff.Dfim_eo
                End If
                Return _Dfim_eo_J
            End Get
        End Property

        Public ReadOnly Property NumGe_eo() As JoinCondition
            Get
                If _NumGe_eo_J Is Nothing Then
                    _NumGe_eo_J = TearOff.NumGe_eo
                End If
                Return _NumGe_eo_J
            End Get
        End Property

        ''' <summary>
        ''' The JoinParameter that every condition and result column of this clause is written to;
        ''' it belongs to the JoinsProxy list.
        ''' </summary>
        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Looks up each column's condition in the shared JoinParameter by the bare column name and
        ''' creates it only when absent, so repeated access never adds duplicates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property Empresa_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    ' Key lookup by the plain column name; it matches keys added by
                    ' AddJoinCondition when no source clause was given.
                    If Me._clause.JoinConditions.ContainsKey("Empresa_eo") Then
                        joinCond = Me._clause.JoinConditions("Empresa_eo")
                    Else
                        ' New conditions use the Equal operand and carry "EstruturaOrcaGe" as
                        ' their last argument before being added under the same key.
                        joinCond = New JoinCondition("Empresa_eo", _EstruturaOrcaGe.Parameters.Empresa_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Obra_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Obra_eo") Then
                        joinCond = Me._clause.JoinConditions("Obra_eo")
                    Else
                        joinCond = New JoinCondition("Obra_eo", _EstruturaOrcaGe.Parameters.Obra_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumOrca_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumOrca_eo") Then
                        joinCond = Me._clause.JoinConditions("NumOrca_eo")
                    Else
                        joinCond = New JoinCondition("NumOrca_eo", _EstruturaOrcaGe.Parameters.NumOrca_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Item_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Item_eo") Then
                        joinCond = Me._clause.JoinConditions("Item_eo")
                    Else
                        joinCond = New JoinCondition("Item_eo", _EstruturaOrcaGe.Parameters.Item_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Serv_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Serv_eo") Then
                        joinCond = Me._clause.JoinConditions("Serv_eo")
                    Else
                        joinCond = New JoinCondition("Serv_eo", _EstruturaOrcaGe.Parameters.Serv_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Sequencia_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Sequencia_eo") Then
                        joinCond = Me._clause.JoinConditions("Sequencia_eo")
                    Else
                        joinCond = New JoinCondition("Sequencia_eo", _EstruturaOrcaGe.Parameters.Sequencia_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Tipo_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Tipo_eo") Then
                        joinCond = Me._clause.JoinConditions("Tipo_eo")
                    Else
                        joinCond = New JoinCondition("Tipo_eo", _EstruturaOrcaGe.Parameters.Tipo_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property CodItem_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("CodItem_eo") Then
                        joinCond = Me._clause.JoinConditions("CodItem_eo")
                    Else
                        joinCond = New JoinCondition("CodItem_eo", _EstruturaOrcaGe.Parameters.CodItem_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Qtde_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Qtde_eo") Then
                        joinCond = Me._clause.JoinConditions("Qtde_eo")
                    Else
                        joinCond = New JoinCondition("Qtde_eo", _EstruturaOrcaGe.Parameters.Qtde_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Valor_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Valor_eo") Then
                        joinCond = Me._clause.JoinConditions("Valor_eo")
                    Else
                        joinCond = New JoinCondition("Valor_eo", _EstruturaOrcaGe.Parameters.Valor_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Usuario_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Usuario_eo") Then
                        joinCond = Me._clause.JoinConditions("Usuario_eo")
                    Else
                        joinCond = New JoinCondition("Usuario_eo", _EstruturaOrcaGe.Parameters.Usuario_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Dini_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Dini_eo") Then
                        joinCond = Me._clause.JoinConditions("Dini_eo")
                    Else
                        joinCond = New JoinCondition("Dini_eo", _EstruturaOrcaGe.Parameters.Dini_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property Dfim_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("Dfim_eo") Then
                        joinCond = Me._clause.JoinConditions("Dfim_eo")
                    Else
                        joinCond = New JoinCondition("Dfim_eo", _EstruturaOrcaGe.Parameters.Dfim_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property

            Public ReadOnly Property NumGe_eo() As JoinCondition
                Get
                    Dim joinCond As JoinCondition
                    If Me._clause.JoinConditions.ContainsKey("NumGe_eo") Then
                        joinCond = Me._clause.JoinConditions("NumGe_eo")
                    Else
                        joinCond = New JoinCondition("NumGe_eo", _EstruturaOrcaGe.Parameters.NumGe_eo, "", WhereParameter.Operand.Equal, False, Nothing, "EstruturaOrcaGe")
                        Me._clause.AddJoinCondition(joinCond)
                    End If

                    Return joinCond
                End Get
            End Property


            Private _clause As JoinParameter

        End Class

    End Class

    ''' <summary>
    ''' Collects aggregate expressions for this entity's Query, one per column. The cached
    ''' properties add each column once; TearOff adds a new one on every access.
    ''' </summary>
    <ComVisible(False)>
    Public Class AggregateClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' The per-column caches below are filled on first access; each cache, once set, makes
        ''' later accesses return the same registered parameter.
        ''' </summary>
        Private _Empresa_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Empresa_eo() As AggregateParameter
            Get
                If _Empresa_eo_W Is Nothing Then
                    _Empresa_eo_W = TearOff.Empresa_eo
                End If
                Return _Empresa_eo_W
            End Get
        End Property

        Private _Obra_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Obra_eo() As AggregateParameter
            Get
                If _Obra_eo_W Is Nothing Then
                    _Obra_eo_W = TearOff.Obra_eo
                End If
                Return _Obra_eo_W
            End Get
        End Property

        Private _NumOrca_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property NumOrca_eo() As AggregateParameter
            Get
                If _NumOrca_eo_W Is Nothing Then
                    _NumOrca_eo_W = TearOff.NumOrca_eo
                End If
                Return _NumOrca_eo_W
            End Get
        End Property

        Private _Item_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Item_eo() As AggregateParameter
            Get
                If _Item_eo_W Is Nothing Then
                    _Item_eo_W = TearOff.Item_eo
                End If
                Return _Item_eo_W
            End Get
        End Property

        Private _Serv_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Serv_eo() As AggregateParameter
            Get
                If _Serv_eo_W Is Nothing Then
                    _Serv_eo_W = TearOff.Serv_eo
                End If
                Return _Serv_eo_W
            End Get
        End Property

        Private _Sequencia_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Sequencia_eo() As AggregateParameter
            Get
                If _Sequencia_eo_W Is Nothing Then
                    _Sequencia_eo_W = TearOff.Sequencia_eo
                End If
                Return _Sequencia_eo_W
            End Get
        End Property

        Private _Tipo_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Tipo_eo() As AggregateParameter
            Get
                If _Tipo_eo_W Is Nothing Then
                    _Tipo_eo_W = TearOff.Tipo_eo
                End If
                Return _Tipo_eo_W
            End Get
        End Property

        Private _CodItem_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property CodItem_eo() As AggregateParameter
            Get
                If _CodItem_eo_W Is Nothing Then
                    _CodItem_eo_W = TearOff.CodItem_eo
                End If
                Return _CodItem_eo_W
            End Get
        End Property

        Private _Qtde_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Qtde_eo() As AggregateParameter
            Get
                If _Qtde_eo_W Is Nothing Then
                    _Qtde_eo_W = TearOff.Qtde_eo
                End If
                Return _Qtde_eo_W
            End Get
        End Property

        Private _Valor_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Valor_eo() As AggregateParameter
            Get
                If _Valor_eo_W Is Nothing Then
                    _Valor_eo_W = TearOff.Valor_eo
                End If
                Return _Valor_eo_W
            End Get
        End Property

        Private _Usuario_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Usuario_eo() As AggregateParameter
            Get
                If _Usuario_eo_W Is Nothing Then
                    _Usuario_eo_W = TearOff.Usuario_eo
                End If
                Return _Usuario_eo_W
            End Get
        End Property

        Private _Dini_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Dini_eo() As AggregateParameter
            Get
                If _Dini_eo_W Is Nothing Then
                    _Dini_eo_W = TearOff.Dini_eo
                End If
                Return _Dini_eo_W
            End Get
        End Property

        Private _Dfim_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property Dfim_eo() As AggregateParameter
            Get
                If _Dfim_eo_W Is Nothing Then
                    _Dfim_eo_W = TearOff.Dfim_eo
                End If
                Return _Dfim_eo_W
            End Get
        End Property

        Private _NumGe_eo_W As AggregateParameter = Nothing
        Public ReadOnly Property NumGe_eo() As AggregateParameter
            Get
                If _NumGe_eo_W Is Nothing Then
                    _NumGe_eo_W = TearOff.NumGe_eo
                End If
                Return _NumGe_eo_W
            End Get
        End Property


        ''' <summary>
        ''' Clears the fourteen caches and then flushes the Query's aggregate list. Both are needed:
        ''' clearing only the caches would let the next access add a second parameter for the same
        ''' column.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _Empresa_eo_W = Nothing
            _Obra_eo_W = Nothing
            _NumOrca_eo_W = Nothing
            _Item_eo_W = Nothing
            _Serv_eo_W = Nothing
            _Sequencia_eo_W = Nothing
            _Tipo_eo_W = Nothing
            _CodItem_eo_W = Nothing
            _Qtde_eo_W = Nothing
            _Valor_eo_W = Nothing
            _Usuario_eo_W = Nothing
            _Dini_eo_W = Nothing
            _Dfim_eo_W = Nothing
            _NumGe_eo_W = Nothing
            ' Flushing removes every aggregate parameter from the Query, including those added
            ' directly through TearOff.
            _entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity
        Private _tearOff As TearOffAggregateParameter
        ''' <summary>
        ''' Created once per clause and bound to it, so its properties reach the owning entity's
        ''' Query through the clause.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffAggregateParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffAggregateParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Each property creates a new AggregateParameter for its column and adds it to the Query
        ''' every time it is read; reading TearOff.Qtde_eo twice registers two separate aggregates.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_eo() As AggregateParameter
                Get
                    ' The column name comes from the ColumnNames constants and the ADO parameter
                    ' from the Parameters factory.
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Empresa_eo, _EstruturaOrcaGe.Parameters.Empresa_eo)
                    ' Registers the parameter right away, so even a read whose result is discarded
                    ' affects the query.
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Obra_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Obra_eo, _EstruturaOrcaGe.Parameters.Obra_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumOrca_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.NumOrca_eo, _EstruturaOrcaGe.Parameters.NumOrca_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Item_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Item_eo, _EstruturaOrcaGe.Parameters.Item_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Serv_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Serv_eo, _EstruturaOrcaGe.Parameters.Serv_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Sequencia_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Sequencia_eo, _EstruturaOrcaGe.Parameters.Sequencia_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Tipo_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Tipo_eo, _EstruturaOrcaGe.Parameters.Tipo_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property CodItem_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.CodItem_eo, _EstruturaOrcaGe.Parameters.CodItem_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Qtde_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Qtde_eo, _EstruturaOrcaGe.Parameters.Qtde_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Valor_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Valor_eo, _EstruturaOrcaGe.Parameters.Valor_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Usuario_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Usuario_eo, _EstruturaOrcaGe.Parameters.Usuario_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Dini_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Dini_eo, _EstruturaOrcaGe.Parameters.Dini_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property Dfim_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.Dfim_eo, _EstruturaOrcaGe.Parameters.Dfim_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property

            Public ReadOnly Property NumGe_eo() As AggregateParameter
                Get
                    Dim aggParam As AggregateParameter = New AggregateParameter(_EstruturaOrcaGe.ColumnNames.NumGe_eo, _EstruturaOrcaGe.Parameters.NumGe_eo)
                    Me._clause._entity.Query.AddAggregateParameter(aggParam)
                    Return aggParam
                End Get
            End Property


            Private _clause As AggregateClause

        End Class

    End Class

    ''' <summary>
    ''' Builds equality filters for this entity's Query, one per column, using the same
    ''' cache-then-tear-off pattern as AggregateClause.
    ''' </summary>
    <ComVisible(False)>
    Public Class WhereClause

        Public Sub New(ByVal entity As BusinessEntity)
            Me._entity = entity
        End Sub

        ''' <summary>
        ''' Created on first access and reused, bound to this clause and through it to the entity.
        ''' </summary>
        Public ReadOnly Property TearOff() As TearOffWhereParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffWhereParameter(Me)
                End If

                Return _tearOff
            End Get
        End Property

        Private _tearOff As TearOffWhereParameter


        ''' <summary>
        ''' Each property creates a new WhereParameter using the Equal operand and registers it on
        ''' every read, so TearOff is the way to add a second condition on the same column.
        ''' </summary>
        <ComVisible(False)>
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub


            Public ReadOnly Property Empresa_eo() As WhereParameter
                Get
                    ' The condition starts as Equal; a caller can change the returned object,
                    ' which is the same one the Query holds.
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Empresa_eo, Parameters.Empresa_eo, WhereParameter.Operand.Equal)
                    ' The condition is registered under the entity's QuerySource, which the
                    ' constructor sets to "EstruturaOrcaGe".
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Obra_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Obra_eo, Parameters.Obra_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumOrca_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumOrca_eo, Parameters.NumOrca_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Item_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Item_eo, Parameters.Item_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Serv_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Serv_eo, Parameters.Serv_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Sequencia_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Sequencia_eo, Parameters.Sequencia_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Tipo_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Tipo_eo, Parameters.Tipo_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property CodItem_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.CodItem_eo, Parameters.CodItem_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Qtde_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Qtde_eo, Parameters.Qtde_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Valor_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Valor_eo, Parameters.Valor_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Usuario_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Usuario_eo, Parameters.Usuario_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Dini_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Dini_eo, Parameters.Dini_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property Dfim_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.Dfim_eo, Parameters.Dfim_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property

            Public ReadOnly Property NumGe_eo() As WhereParameter
                Get
                    Dim whereParam As WhereParameter = New WhereParameter(ColumnNames.NumGe_eo, Parameters.NumGe_eo, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, whereParam)
                    Return whereParam
                End Get
            End Property


            Private _clause As WhereClause
        End Class

        ''' <summary>
        ''' The cache makes Where.Empresa_eo return the same registered condition on every read
        ''' until WhereClauseReset.
        ''' </summary>
        Private _Empresa_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Empresa_eo() As WhereParameter
            Get
                If _Empresa_eo_W Is Nothing Then
                    _Empresa_eo_W = TearOff.Empresa_eo
                End If
                Return _Empresa_eo_W
            End Get
        End Property

        Private _Obra_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Obra_eo() As WhereParameter
            Get
                If _Obra_eo_W Is Nothing Then
                    _Obra_eo_W = TearOff.Obra_eo
                End If
                Return _Obra_eo_W
            End Get
        End Property

        Private _NumOrca_eo_W As WhereParameter = Nothing
        Public ReadOnly Property NumOrca_eo() As WhereParameter
            Get
                If _NumOrca_eo_W Is Nothing Then
                    _NumOrca_eo_W = TearOff.NumOrca_eo
                End If
                Return _NumOrca_eo_W
            End Get
        End Property

        Private _Item_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Item_eo() As WhereParameter
            Get
                If _Item_eo_W Is Nothing Then
                    _Item_eo_W = TearOff.Item_eo
                End If
                Return _Item_eo_W
            End Get
        End Property

        Private _Serv_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Serv_eo() As WhereParameter
            Get
                If _Serv_eo_W Is Nothing Then
                    _Serv_eo_W = TearOff.Serv_eo
                End If
                Return _Serv_eo_W
            End Get
        End Property

        Private _Sequencia_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Sequencia_eo() As WhereParameter
            Get
                If _Sequencia_eo_W Is Nothing Then
                    _Sequencia_eo_W = TearOff.Sequencia_eo
                End If
                Return _Sequencia_eo_W
            End Get
        End Property

        Private _Tipo_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Tipo_eo() As WhereParameter
            Get
                If _Tipo_eo_W Is Nothing Then
                    _Tipo_eo_W = TearOff.Tipo_eo
                End If
                Return _Tipo_eo_W
            End Get
        End Property

        Private _CodItem_eo_W As WhereParameter = Nothing
        Public ReadOnly Property CodItem_eo() As WhereParameter
            Get
                If _CodItem_eo_W Is Nothing Then
                    _CodItem_eo_W = TearOff.CodItem_eo
                End If
                Return _CodItem_eo_W
            End Get
        End Property

        Private _Qtde_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Qtde_eo() As WhereParameter
            Get
                If _Qtde_eo_W Is Nothing Then
                    _Qtde_eo_W = TearOff.Qtde_eo
                End If
                Return _Qtde_eo_W
            End Get
        End Property

        Private _Valor_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Valor_eo() As WhereParameter
            Get
                If _Valor_eo_W Is Nothing Then
                    _Valor_eo_W = TearOff.Valor_eo
                End If
                Return _Valor_eo_W
            End Get
        End Property

        Private _Usuario_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Usuario_eo() As WhereParameter
            Get
                If _Usuario_eo_W Is Nothing Then
                    _Usuario_eo_W = TearOff.Usuario_eo
                End If
                Return _Usuario_eo_W
            End Get
        End Property

        Private _Dini_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Dini_eo() As WhereParameter
            Get
                If _Dini_eo_W Is Nothing Then
                    _Dini_eo_W = TearOff.Dini_eo
                End If
                Return _Dini_eo_W
            End Get
        End Property

        Private _Dfim_eo_W As WhereParameter = Nothing
        Public ReadOnly Property Dfim_eo() As WhereParameter
            Get
                If _Dfim_eo_W Is Nothing Then
                    _Dfim_eo_W = TearOff.Dfim_eo
                End If
                Return _Dfim_eo_W
            End Get
        End Property

        Private _NumGe_eo_W As WhereParameter = Nothing
        Public ReadOnly Property NumGe_eo() As WhereParameter
            Get
                If _NumGe_eo_W Is Nothing Then
                    _NumGe_eo_W = TearOff.NumGe_eo
                End If
                Return _NumGe_eo_W
            End Get
        End Property


        ''' <summary>
        ''' Clears all fourteen cached conditions and then flushes every where parameter from the
        ''' Query, so the next reads start a fresh filter.
        ''' </summary>
        Public Sub WhereClauseReset()

            _Empresa_eo_W = Nothing
            _Obra_eo_W = Nothing
            _NumOrca_eo_W = Nothing
            _Item_eo_W = Nothing
            _Serv_eo_W = Nothing
            _Sequencia_eo_W = Nothing
            _Tipo_eo_W = Nothing
            _CodItem_eo_W = Nothing
            _Qtde_eo_W = Nothing
            _Valor_eo_W = Nothing
            _Usuario_eo_W = Nothing
            _Dini_eo_W = Nothing
            _Dfim_eo_W = Nothing
            _NumGe_eo_W = Nothing
            ' Also removes conditions that were added directly through TearOff, since those were
            ' never cached here.
            _entity.Query.FlushWhereParameters()

        End Sub

        ''' <summary>
        ''' The owning entity, set by the constructor; the tear-off reaches the entity's Query and
        ''' QuerySource through it.
        ''' </summary>
        Private _entity As BusinessEntity
    End Class

    ''' <summary>
    ''' ADO parameter definitions, one per column, each with the column name prefixed by "@". Each
    ''' read calls CriaADODBAParameter again rather than returning a stored object.
    ''' </summary>
    <ComVisible(False)>
    Public Class Parameters

        Public Shared ReadOnly Property Empresa_eo() As UAUADODB.Parameter
            Get
                ' Integer columns pass size 0, as do the date columns; only VarChar columns pass a
                ' width.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Empresa_eo", System.Data.SqlDbType.SmallInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Obra_eo() As UAUADODB.Parameter
            Get
                ' VarChar widths are 5 for Obra_eo, 50 for Item_eo, 10 for Serv_eo, 20 for
                ' Sequencia_eo, 30 for CodItem_eo and 8 for Usuario_eo; any change here must
                ' follow a change in the table.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Obra_eo", System.Data.SqlDbType.VarChar, 5)
            End Get
        End Property

        Public Shared ReadOnly Property NumOrca_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumOrca_eo", System.Data.SqlDbType.Int, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Item_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Item_eo", System.Data.SqlDbType.VarChar, 50)
            End Get
        End Property

        Public Shared ReadOnly Property Serv_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Serv_eo", System.Data.SqlDbType.VarChar, 10)
            End Get
        End Property

        Public Shared ReadOnly Property Sequencia_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Sequencia_eo", System.Data.SqlDbType.VarChar, 20)
            End Get
        End Property

        Public Shared ReadOnly Property Tipo_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Tipo_eo", System.Data.SqlDbType.TinyInt, 0)
            End Get
        End Property

        Public Shared ReadOnly Property CodItem_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@CodItem_eo", System.Data.SqlDbType.VarChar, 30)
            End Get
        End Property

        Public Shared ReadOnly Property Qtde_eo() As UAUADODB.Parameter
            Get
                ' Uses the overload that takes an ADO DataTypeEnum and two more numeric arguments
                ' instead of a SqlDbType and one size; Valor_eo uses the same call.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Qtde_eo", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property Valor_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Valor_eo", UAUADODB.DataTypeEnum.adDouble, 18, 6S)
            End Get
        End Property

        Public Shared ReadOnly Property Usuario_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Usuario_eo", System.Data.SqlDbType.VarChar, 8)
            End Get
        End Property

        Public Shared ReadOnly Property Dini_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dini_eo", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property Dfim_eo() As UAUADODB.Parameter
            Get
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@Dfim_eo", System.Data.SqlDbType.DateTime, 0)
            End Get
        End Property

        Public Shared ReadOnly Property NumGe_eo() As UAUADODB.Parameter
            Get
                ' The BigInt type matches the Int64 NumGe_eo property.
                Return Talledex.UAU.DAL.UAUADODBUtil.CriaADODBAParameter("@NumGe_eo", System.Data.SqlDbType.BigInt, 0)
            End Get
        End Property

    End Class


    ''' <summary>
    ''' COM-exposed counterpart of ColumnNames, with read-only instance properties instead of
    ''' constants; ColumnNamesCOM returns a cached instance of it.
    ''' </summary>
    <ComClass()>
    Public Class EstruturaOrcaGeColumnNames

        Public Sub New()
            MyBase.New()
        End Sub

        Public ReadOnly Property Empresa_eo() As String
            Get
                Return "Empresa_eo"
            End Get
        End Property

        Public ReadOnly Property Obra_eo() As String
            Get
                Return "Obra_eo"
            End Get
        End Property

        Public ReadOnly Property NumOrca_eo() As String
            Get
                Return "NumOrca_eo"
            End Get
        End Property

        Public ReadOnly Property Item_eo() As String
            Get
                Return "Item_eo"
            End Get
        End Property

        Public ReadOnly Property Serv_eo() As String
            Get
                Return "Serv_eo"
            End Get
        End Property

        Public ReadOnly Property Sequencia_eo() As String
            Get
                Return "Sequencia_eo"
            End Get
        End Property

        Public ReadOnly Property Tipo_eo() As String
            Get
                Return "Tipo_eo"
            End Get
        End Property

        Public ReadOnly Property CodItem_eo() As String
            Get
                Return "CodItem_eo"
            End Get
        End Property

        Public ReadOnly Property Qtde_eo() As String
            Get
                Return "Qtde_eo"
            End Get
        End Property

        Public ReadOnly Property Valor_eo() As String
            Get
                Return "Valor_eo"
            End Get
        End Property

        Public ReadOnly Property Usuario_eo() As String
            Get
                Return "Usuario_eo"
            End Get
        End Property

        Public ReadOnly Property Dini_eo() As String
            Get
                Return "Dini_eo"
            End Get
        End Property

        Public ReadOnly Property Dfim_eo() As String
            Get
                Return "Dfim_eo"
            End Get
        End Property

        Public ReadOnly Property NumGe_eo() As String
            Get
                Return "NumGe_eo"
            End Get
        End Property

    End Class


    ''' <summary>
    ''' Column-name constants used by the where and aggregate tear-offs; each value must match both
    ''' the string passed to GetField and the parameter name without "@".
    ''' </summary>
    <ComVisible(False)>
    Public Class ColumnNames

        Public Const Empresa_eo As String = "Empresa_eo"
        Public Const Obra_eo As String = "Obra_eo"
        Public Const NumOrca_eo As String = "NumOrca_eo"
        Public Const Item_eo As String = "Item_eo"
        Public Const Serv_eo As String = "Serv_eo"
        Public Const Sequencia_eo As String = "Sequencia_eo"
        Public Const Tipo_eo As String = "Tipo_eo"
        Public Const CodItem_eo As String = "CodItem_eo"
        Public Const Qtde_eo As String = "Qtde_eo"
        Public Const Valor_eo As String = "Valor_eo"
        Public Const Usuario_eo As String = "Usuario_eo"
        Public Const Dini_eo As String = "Dini_eo"
        Public Const Dfim_eo As String = "Dfim_eo"
        Public Const NumGe_eo As String = "NumGe_eo"

    End Class


    ''' <summary>
    ''' One field slot per column, passed to the base GetField by the typed properties; the getters
    ''' and setters only store and return the reference.
    ''' </summary>
    Private Class MyFields

        Public Property Empresa_eo() As UAUADODB.Field
            Get
                Return _Empresa_eo
            End Get
            Set
                _Empresa_eo = Value
            End Set
        End Property
        Private _Empresa_eo As UAUADODB.Field
        Public Property Obra_eo() As UAUADODB.Field
            Get
                Return _Obra_eo
            End Get
            Set
                _Obra_eo = Value
            End Set
        End Property
        Private _Obra_eo As UAUADODB.Field
        Public Property NumOrca_eo() As UAUADODB.Field
            Get
                Return _NumOrca_eo
            End Get
            Set
                _NumOrca_eo = Value
            End Set
        End Property
        Private _NumOrca_eo As UAUADODB.Field
        Public Property Item_eo() As UAUADODB.Field
            Get
                Return _Item_eo
            End Get
            Set
                _Item_eo = Value
            End Set
        End Property
        Private _Item_eo As UAUADODB.Field
        Public Property Serv_eo() As UAUADODB.Field
            Get
                Return _Serv_eo
            End Get
            Set
                _Serv_eo = Value
            End Set
        End Property
        Private _Serv_eo As UAUADODB.Field
        Public Property Sequencia_eo() As UAUADODB.Field
            Get
                Return _Sequencia_eo
            End Get
            Set
                _Sequencia_eo = Value
            End Set
        End Property
        Private _Sequencia_eo As UAUADODB.Field
        Public Property Tipo_eo() As UAUADODB.Field
            Get
                Return _Tipo_eo
            End Get
            Set
                _Tipo_eo = Value
            End Set
        End Property
        Private _Tipo_eo As UAUADODB.Field
        Public Property CodItem_eo() As UAUADODB.Field
            Get
                Return _CodItem_eo
            End Get
            Set
                _CodItem_eo = Value
            End Set
        End Property
        Private _CodItem_eo As UAUADODB.Field
        Public Property Qtde_eo() As UAUADODB.Field
            Get
                Return _Qtde_eo
            End Get
            Set
                _Qtde_eo = Value
            End Set
        End Property
        Private _Qtde_eo As UAUADODB.Field
        Public Property Valor_eo() As UAUADODB.Field
            Get
                Return _Valor_eo
            End Get
            Set
                _Valor_eo = Value
            End Set
        End Property
        Private _Valor_eo As UAUADODB.Field
        Public Property Usuario_eo() As UAUADODB.Field
            Get
                Return _Usuario_eo
            End Get
            Set
                _Usuario_eo = Value
            End Set
        End Property
        Private _Usuario_eo As UAUADODB.Field
        Public Property Dini_eo() As UAUADODB.Field
            Get
                Return _Dini_eo
            End Get
            Set
                _Dini_eo = Value
            End Set
        End Property
        Private _Dini_eo As UAUADODB.Field
        Public Property Dfim_eo() As UAUADODB.Field
            Get
                Return _Dfim_eo
            End Get
            Set
                _Dfim_eo = Value
            End Set
        End Property
        Private _Dfim_eo As UAUADODB.Field
        Public Property NumGe_eo() As UAUADODB.Field
            Get
                Return _NumGe_eo
            End Get
            Set
                _NumGe_eo = Value
            End Set
        End Property
        Private _NumGe_eo As UAUADODB.Field
    End Class

    ''' <summary>
    ''' Esta classe serve para criar uma lista de elementos que serão unidos ou não por join.
    ''' Eles apenas existem para facilitar a escrita dos SQL de Joins. Ao fazer um join com outra tabela 
    ''' o sistema automaticamente insere o Alias no select e estipula esse elemento, ou seja, 
    ''' você deve apenas dizer qual join quer fazer e não precisa se preocupar mais com o resto.
    ''' 
    ''' </summary>
    <ComVisible(False)>
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Returns a new JoinClause around the stored JoinParameter each time, so per-column caches
        ''' do not carry over between lookups, while conditions stored in the JoinParameter do.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                ' A lookup by an alias that is not in the list returns Nothing instead of
                ' throwing.
                If MyBase.Contains(JoinedAlias) Then
                    ' Wraps the existing JoinParameter rather than copying it, so conditions added
                    ' through the returned clause change the list the Query holds.
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property


    End Class
End Class
