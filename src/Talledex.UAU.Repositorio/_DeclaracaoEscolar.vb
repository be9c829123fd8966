' Maps the DeclaracaoEscolar table onto an abstract SqlClientEntity, exposing its seven columns as
' typed and string properties over the current row. Loads go through LoadFromSql with ADODB
' parameters from the nested Parameters class. The insert, update and delete commands are built
' from those same parameters and the QuerySource set in the constructor. The Info-based AddNew,
' Insert, Alter and Delete run ValidaDados before handing work to the base class, and Delete also
' removes the matching row from the rows already loaded. Nested Where, Aggregate and Joins helpers
' register conditions on the shared Query lazily and cache them per instance.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Collections.Specialized
Imports System.Text

''' <summary>
''' Declared MustInherit, so instances come from a derived class. Column values are not stored in
''' this class. Every typed property reads and writes through the base entity's GetField and Get/Set
''' helpers, keyed by the constant names in ColumnNames.
''' </summary>
Public MustInherit Class _DeclaracaoEscolar
    Inherits SqlClientEntity

    ''' <summary>
    ''' Sets the table name first. LoadAll, LoadByPrimaryKey, the command builders and every
    ''' WhereParameter registration read QuerySource, so changing it here retargets all of them at
    ''' once.
    ''' </summary>
    Public Sub New()
        Me.QuerySource = "DeclaracaoEscolar"

    End Sub

    ''' <summary>
    ''' Only forwards to the base. The overload that takes a DeclaracaoEscolarInfo is the one that
    ''' validates and fills the row.
    ''' </summary>
    Public Overrides Sub AddNew()
        MyBase.AddNew()

    End Sub

    ''' <summary>
    ''' Loads every row of the table with no filter. The parameter list is Nothing because the
    ''' statement has no placeholders, and the method returns whatever LoadFromSql reports.
    ''' </summary>
    Public Function LoadAll() As Boolean

        Dim listaParametros As ListDictionary = Nothing

        ' Sent as plain command text (adCmdText). With the constructor's value the text is SELECT
        ' * FROM DeclaracaoEscolar.
        Return MyBase.LoadFromSql("SELECT * FROM " + Me.QuerySource, listaParametros, UAUADODB.CommandTypeEnum.adCmdText)
    End Function

    ''' <summary>
    ''' Loads the row whose three key columns equal the arguments. The values travel as named ADODB
    ''' parameters. The command text is the declaration produced by CriaDeclaracaoParametros, then
    ''' the SELECT, then the key condition from GetWherePrimaryKey. Returns the LoadFromSql result.
    ''' </summary>
    Public Overridable Function LoadByPrimaryKey(ByVal CodDepCad_DecEscolar As Integer, ByVal CodFunc_DecEscolar As Integer, ByVal DataDeclaracao_DecEscolar As Date) As Boolean

        Dim listaParametros As ListDictionary = New ListDictionary()
        Dim strWhere As String = ""

        ' Each key value is paired with its parameter object from the nested Parameters class. The
        ' same list is turned into the declaration text below and is also passed to LoadFromSql,
        ' where it carries the values.
        listaParametros.Add(_DeclaracaoEscolar.Parameters.CodFunc_DecEscolar, CodFunc_DecEscolar)
        listaParametros.Add(_DeclaracaoEscolar.Parameters.CodDepCad_DecEscolar, CodDepCad_DecEscolar)
        listaParametros.Add(_DeclaracaoEscolar.Parameters.DataDeclaracao_DecEscolar, DataDeclaracao_DecEscolar)

        ' The statement begins with whatever CriaDeclaracaoParametros builds from the list, and
        ' the SELECT is appended after it in the same command text.
        Dim sql As String = UAUADODBUtil.CriaDeclaracaoParametros(listaParametros)

        ' strWhere is still empty at this point, so sql ends in "WHERE ". The condition itself is
        ' appended through the StringBuilder after GetWherePrimaryKey has run.
        sql += "SELECT * FROM [" & Me.QuerySource & "] WHERE " & strWhere

        ' The key condition text is supplied by the base class. GetPrimaryKeyFields below is this
        ' class's override listing the three key columns.
        strWhere = Me.GetWherePrimaryKey()

        Dim strSql As System.Text.StringBuilder = New System.Text.StringBuilder()

        strSql.Append(sql)
        strSql.Append(strWhere)

        ' With the constructor's table name, the final text is the declaration text, then SELECT *
        ' FROM [DeclaracaoEscolar] WHERE , then the base class's key condition.
        Return MyBase.LoadFromSql(strSql.ToString(), listaParametros, UAUADODB.CommandTypeEnum.adCmdText)

    End Function

    ''' <summary>
    ''' Cache for the COM-visible column-name object. It is created on the first call to
    ''' ColumnNamesCOM and reused for the life of this instance.
    ''' </summary>
    Private nz As DeclaracaoEscolarColumnNames

    ''' <summary>
    ''' Every call after the first returns the same DeclaracaoEscolarColumnNames object. It gives
    ''' COM callers the column names, because the Const-based ColumnNames class is marked as not
    ''' visible to COM.
    ''' </summary>
    Public Function ColumnNamesCOM() As DeclaracaoEscolarColumnNames

        If nz Is Nothing Then
            nz = New DeclaracaoEscolarColumnNames()
        End If

        Return nz

    End Function

    ''' <summary>
    ''' These are the typed accessors for the current row. Each one passes its cached Field slot
    ''' from MyFields, together with the column name, to GetField. The base GetInteger, GetString,
    ''' GetDateTime or GetByte then converts the value, and the setters go the same way through the
    ''' matching Set helper.
    ''' </summary>
    Public Overridable Property CodFunc_DecEscolar() As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodFunc_DecEscolar, ColumnNames.CodFunc_DecEscolar))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodFunc_DecEscolar, ColumnNames.CodFunc_DecEscolar), Value)
        End Set
    End Property

    Public Overridable Property CodDepCad_DecEscolar() As Integer

        Get
            Return MyBase.GetInteger(MyBase.GetField(fields.CodDepCad_DecEscolar, ColumnNames.CodDepCad_DecEscolar))

        End Get
        Set(ByVal Value As Integer)
            MyBase.SetInteger(MyBase.GetField(fields.CodDepCad_DecEscolar, ColumnNames.CodDepCad_DecEscolar), Value)
        End Set
    End Property

    ''' <summary>
    ''' Third key column. ValidaDadosNotNull tests the Info copy of this value before AddNew, Insert
    ''' or Alter go on.
    ''' </summary>
    Public Overridable Property DataDeclaracao_DecEscolar() As Date

        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataDeclaracao_DecEscolar, ColumnNames.DataDeclaracao_DecEscolar))

        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataDeclaracao_DecEscolar, ColumnNames.DataDeclaracao_DecEscolar), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable text column, sent as VarChar of size 1000. AddNew and GetInfoData copy it only when
    ''' the source column is not null, so a null stays null instead of being read through GetString.
    ''' </summary>
    Public Overridable Property Observacao_DecEscolar() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.Observacao_DecEscolar, ColumnNames.Observacao_DecEscolar))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.Observacao_DecEscolar, ColumnNames.Observacao_DecEscolar), Value)
        End Set
    End Property

    ''' <summary>
    ''' ValidaDadosNotNull rejects the Info when this value is Nothing. It is sent as VarChar of
    ''' size 8.
    ''' </summary>
    Public Overridable Property UsrAlt_DecEscolar() As String

        Get
            Return MyBase.GetString(MyBase.GetField(fields.UsrAlt_DecEscolar, ColumnNames.UsrAlt_DecEscolar))

        End Get
        Set(ByVal Value As String)
            MyBase.SetString(MyBase.GetField(fields.UsrAlt_DecEscolar, ColumnNames.UsrAlt_DecEscolar), Value)
        End Set
    End Property

    ''' <summary>
    ''' Validated the same way as DataDeclaracao_DecEscolar in ValidaDadosNotNull before any write.
    ''' </summary>
    Public Overridable Property DataAlt_DecEscolar() As Date

        Get
            Return MyBase.GetDateTime(MyBase.GetField(fields.DataAlt_DecEscolar, ColumnNames.DataAlt_DecEscolar))

        End Get
        Set(ByVal Value As Date)
            MyBase.SetDateTime(MyBase.GetField(fields.DataAlt_DecEscolar, ColumnNames.DataAlt_DecEscolar), Value)
        End Set
    End Property

    ''' <summary>
    ''' Nullable single-byte column, sent as TinyInt. Being a Byte, it only holds values from 0 to
    ''' 255. AddNew and GetInfoData handle its null case the same way as Observacao_DecEscolar.
    ''' </summary>
    Public Overridable Property Anexos_DecEscolar() As Byte

        Get
            Return MyBase.GetByte(MyBase.GetField(fields.Anexos_DecEscolar, ColumnNames.Anexos_DecEscolar))

        End Get
        Set(ByVal Value As Byte)
            MyBase.SetByte(MyBase.GetField(fields.Anexos_DecEscolar, ColumnNames.Anexos_DecEscolar), Value)
        End Set
    End Property

    ''' <summary>
    ''' The s_ properties give string views of the columns for callers that work with text. In the
    ''' getter, a null column reads as String.Empty and any other value goes through the base
    ''' AsString conversion. In the setter, String.Empty marks the column null and any other text is
    ''' converted by the matching SetXAsString helper and assigned through the typed property.
    ''' Example: setting "" and then reading returns "", and IsColumnNull is true in between.
    ''' </summary>
    Public Overridable Property s_CodFunc_DecEscolar() As String

        Get
            If Me.IsColumnNull(ColumnNames.CodFunc_DecEscolar) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodFunc_DecEscolar, ColumnNames.CodFunc_DecEscolar))
            End If

        End Get
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so Nothing also nulls
            ' the column. A string of spaces does not match and goes to SetIntegerAsString.
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CodFunc_DecEscolar)
            Else
                Me.CodFunc_DecEscolar = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Same empty-means-null rule as s_CodFunc_DecEscolar, applied to the second key column.
    ''' </summary>
    Public Overridable Property s_CodDepCad_DecEscolar() As String

        Get
            If Me.IsColumnNull(ColumnNames.CodDepCad_DecEscolar) Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.CodDepCad_DecEscolar, ColumnNames.CodDepCad_DecEscolar))
            End If

        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.CodDepCad_DecEscolar)
            Else
                Me.CodDepCad_DecEscolar = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Date text is parsed by SetDateTimeAsString and formatted by GetDateTimeAsString in the base
    ''' class, so the accepted and produced formats are those helpers' formats.
    ''' </summary>
    Public Overridable Property s_DataDeclaracao_DecEscolar() As String

        Get
            If Me.IsColumnNull(ColumnNames.DataDeclaracao_DecEscolar) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataDeclaracao_DecEscolar, ColumnNames.DataDeclaracao_DecEscolar))
            End If

        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.DataDeclaracao_DecEscolar)
            Else
                Me.DataDeclaracao_DecEscolar = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Reading cannot tell an empty string from a null column, because both return String.Empty.
    ''' Setting String.Empty stores null, not an empty string.
    ''' </summary>
    Public Overridable Property s_Observacao_DecEscolar() As String

        Get
            If Me.IsColumnNull(ColumnNames.Observacao_DecEscolar) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.Observacao_DecEscolar, ColumnNames.Observacao_DecEscolar))
            End If

        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Observacao_DecEscolar)
            Else
                Me.Observacao_DecEscolar = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAlt_DecEscolar() As String

        Get
            If Me.IsColumnNull(ColumnNames.UsrAlt_DecEscolar) Then
                Return String.Empty
            Else
                Return MyBase.GetStringAsString(MyBase.GetField(fields.UsrAlt_DecEscolar, ColumnNames.UsrAlt_DecEscolar))
            End If

        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.UsrAlt_DecEscolar)
            Else
                Me.UsrAlt_DecEscolar = MyBase.SetStringAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same base parsing and formatting helpers as s_DataDeclaracao_DecEscolar.
    ''' </summary>
    Public Overridable Property s_DataAlt_DecEscolar() As String

        Get
            If Me.IsColumnNull(ColumnNames.DataAlt_DecEscolar) Then
                Return String.Empty
            Else
                Return MyBase.GetDateTimeAsString(MyBase.GetField(fields.DataAlt_DecEscolar, ColumnNames.DataAlt_DecEscolar))
            End If

        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.DataAlt_DecEscolar)
            Else
                Me.DataAlt_DecEscolar = MyBase.SetDateTimeAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The text is converted by SetByteAsString and then assigned to the Byte-typed property, so
    ''' the result must fit in 0 to 255.
    ''' </summary>
    Public Overridable Property s_Anexos_DecEscolar() As String

        Get
            If Me.IsColumnNull(ColumnNames.Anexos_DecEscolar) Then
                Return String.Empty
            Else
                Return MyBase.GetByteAsString(MyBase.GetField(fields.Anexos_DecEscolar, ColumnNames.Anexos_DecEscolar))
            End If

        End Get
        Set(ByVal Value As String)
            If (String.Empty = Value) Then
                Me.SetColumnNull(ColumnNames.Anexos_DecEscolar)
            Else
                Me.Anexos_DecEscolar = MyBase.SetByteAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Holds one Field slot per column. Every typed property passes its slot to GetField.
    ''' </summary>
    Private fields As MyFields = New MyFields()

    ''' <summary>
    ''' Created on the first read of Where and then kept. Conditions registered through it build up
    ''' on this entity's Query until WhereClauseReset is called.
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

    Private _aggregateClause As AggregateClause = Nothing

    ''' <summary>
    ''' Created lazily in the same way as Where. AggregateClauseReset on it flushes the Query's
    ''' aggregate parameters.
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
    ''' Builds an INSERT that covers every column, in the order CreateParameters appends them.
    ''' Column names come from the parameter names with the @ removed, and each column gets a
    ''' positional ? placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()

        Dim sql As StringBuilder = New StringBuilder()
        Dim sql2 As StringBuilder = New StringBuilder()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        ' Fills cmd.Parameters. The loop below builds both lists from this one collection, so the
        ' column order and the placeholder order always match.
        Me.CreateParameters(cmd)

        ' Only the Name of each parameter is read here, and no value is touched.
        For Each p As UAUADODB.Parameter In cmd.Parameters

            sql.Append("[")
            sql.Append(p.Name.Replace("@", ""))
            sql.Append("],")

            sql2.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list, which needs at least
        ' one parameter; CreateParameters always appends seven. Example: the text becomes INSERT
        ' INTO [DeclaracaoEscolar] ([CodFunc_DecEscolar],...,[Anexos_DecEscolar]) VALUES
        ' (?,?,?,?,?,?,?).
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sql.ToString(0, sql.Length - 1), sql2.ToString(0, sql2.Length - 1))

        Return cmd

    End Function

    ''' <summary>
    ''' Uses the same seven parameters as the insert. The statement text comes from the base
    ''' GetSQLUpdate, built over that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)

        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)
        Return cmd

    End Function

    ''' <summary>
    ''' Attaches only the three key parameters, in the order CodFunc, CodDepCad, DataDeclaracao. The
    ''' other columns take no part in a delete.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim Where As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass()
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.CodFunc_DecEscolar)
        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.CodDepCad_DecEscolar)
        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.DataDeclaracao_DecEscolar)

        ' The command text starts with what CriaDeclaracaoParametros builds from the command's
        ' parameters, and the DELETE is appended after it. This is the same shape LoadByPrimaryKey
        ' uses.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)

        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function

    ''' <summary>
    ''' Appends all seven column parameters in a fixed order. GetInsertCommand reads that order to
    ''' build its column list, and GetUpdateCommand passes the same collection to GetSQLUpdate.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.CodFunc_DecEscolar)
        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.CodDepCad_DecEscolar)
        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.DataDeclaracao_DecEscolar)
        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.Observacao_DecEscolar)
        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.UsrAlt_DecEscolar)
        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.DataAlt_DecEscolar)
        cmd.Parameters.Append(_DeclaracaoEscolar.Parameters.Anexos_DecEscolar)

    End Sub

    ''' <summary>
    ''' Names the key columns for the base class. The array is declared with upper bound 2, which in
    ''' VB means three elements.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String(2) {"CodDepCad_DecEscolar", "CodFunc_DecEscolar", "DataDeclaracao_DecEscolar"}

    End Function

    ''' <summary>
    ''' This positions the cursor by walking from the first row. It costs Index MoveNext calls.
    ''' Index 0 or below lands on the first row. Index equal to or above RowCount makes
    ''' RowCount - 1 moves, which ends on the last row. Example: Index 2 runs Rewind and then
    ''' two MoveNext calls, landing on the third row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)

        ' Handles an Index past the end. Example: with RowCount 5 and Index 9, Rewind runs and
        ' then the loop 0 To 3 makes four moves, ending on the fifth row. With RowCount 0 and
        ' Index 0 this branch is also taken, and the loop 0 To -2 makes no moves.
        If Index >= Me.RowCount Then
            Me.Rewind()

            For i As Integer = 0 To Me.RowCount - 2

                Me.MoveNext()

            Next

        Else
            If Index <= 0 Then
                Me.Rewind()
            Else
                Me.Rewind()
                For i As Integer = 0 To (Index - 1)

                    Me.MoveNext()

                Next
            End If

        End If

    End Sub

    ''' <summary>
    ''' Created on the first read of Joins.
    ''' </summary>
    Private _joins As JoinsProxy = Nothing

    ''' <summary>
    ''' SetJoins runs only when the proxy is first created. Later reads return the same proxy
    ''' without registering it again.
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

    ''' <summary>
    ''' Single validation entry point, used by AddNew, Insert and Alter, and it runs only the
    ''' not-null checks. The bare Throw in the Catch rethrows, so the original exception and its
    ''' stack reach the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objDeclaracaoEscolarInfo As DeclaracaoEscolarInfo)

        Try
            ValidaDadosNotNull(objDeclaracaoEscolarInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal CodDepCad_DecEscolar As Integer, ByVal CodFunc_DecEscolar As Integer, ByVal DataDeclaracao_DecEscolar As DateTime)

    End Sub

    ''' <summary>
    ''' Collects the name of each required column whose Info value is missing into one
    ''' comma-separated list. It then throws a single ExceptionValoresInvalidos carrying that list,
    ''' so the caller sees every missing column at once rather than only the first. Example: if only
    ''' UsrAlt_DecEscolar is Nothing, the list is "UsrAlt_DecEscolar," with its trailing comma.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objDeclaracaoEscolarInfo As DeclaracaoEscolarInfo)

        Dim PropertyValues As StringBuilder = New StringBuilder()

        Try

            ' Observacao_DecEscolar and Anexos_DecEscolar are not checked here. They are the
            ' columns that AddNew and GetInfoData treat as nullable.
            If objDeclaracaoEscolarInfo.DataDeclaracao_DecEscolar = "#12:00:00 AM#" Then
                PropertyValues.Append(ColumnNames.DataDeclaracao_DecEscolar)
                PropertyValues.Append(",")
            End If
            ' The string column counts as missing only when it is Nothing, so an empty string
            ' passes this check.
            If objDeclaracaoEscolarInfo.UsrAlt_DecEscolar Is Nothing Then
                PropertyValues.Append(ColumnNames.UsrAlt_DecEscolar)
                PropertyValues.Append(",")
            End If
            If objDeclaracaoEscolarInfo.DataAlt_DecEscolar = "#12:00:00 AM#" Then
                PropertyValues.Append(ColumnNames.DataAlt_DecEscolar)
                PropertyValues.Append(",")
            End If

            ' The list is non-empty only when at least one check appended a name. Otherwise the
            ' method returns with no effect.
            If PropertyValues.ToString() <> "" Then
                Throw New ExceptionValoresInvalidos("", PropertyValues.ToString())
            End If

        Catch ex As Exception

            Throw

        End Try

    End Sub

    ''' <summary>
    ''' Puts the Info values into a row of the loaded set: the row with the same key if it is
    ''' loaded, otherwise a new row. Validation runs first, so an Info missing a required column
    ''' changes nothing.
    ''' </summary>
    Public Overloads Sub AddNew(ByVal objDeclaracaoEscolarInfo As DeclaracaoEscolarInfo)

        Try
            ValidaDados(objDeclaracaoEscolarInfo)

            ' With rows loaded, the key is searched with FindByPrimaryKey. A new row is added only
            ' when the view ends at EOF; otherwise the current row is the one overwritten below.
            ' With no rows loaded there is nothing to search, so a new row is always added.
            If Not Me.RowCount = 0 Then
                Me.FindByPrimaryKey(objDeclaracaoEscolarInfo)

                If Me.DefaultView.EOF Then
                    MyBase.AddNew()
                End If
            Else
                MyBase.AddNew()
            End If

            ' The key columns are assigned first, then the rest. Observacao_DecEscolar and
            ' Anexos_DecEscolar are set to null when they are null on the Info, so the typed
            ' setters never turn a null into a value.
            Me.CodFunc_DecEscolar = objDeclaracaoEscolarInfo.CodFunc_DecEscolar
            Me.CodDepCad_DecEscolar = objDeclaracaoEscolarInfo.CodDepCad_DecEscolar
            Me.DataDeclaracao_DecEscolar = objDeclaracaoEscolarInfo.DataDeclaracao_DecEscolar
            If objDeclaracaoEscolarInfo.IsColumnNull(objDeclaracaoEscolarInfo.ColumnNames().Observacao_DecEscolar) Then
                Me.SetColumnNull(objDeclaracaoEscolarInfo.ColumnNames().Observacao_DecEscolar)
            Else
                Me.Observacao_DecEscolar = objDeclaracaoEscolarInfo.Observacao_DecEscolar
            End If
            Me.UsrAlt_DecEscolar = objDeclaracaoEscolarInfo.UsrAlt_DecEscolar
            Me.DataAlt_DecEscolar = objDeclaracaoEscolarInfo.DataAlt_DecEscolar
            If objDeclaracaoEscolarInfo.IsColumnNull(objDeclaracaoEscolarInfo.ColumnNames().Anexos_DecEscolar) Then
                Me.SetColumnNull(objDeclaracaoEscolarInfo.ColumnNames().Anexos_DecEscolar)
            Else
                Me.Anexos_DecEscolar = objDeclaracaoEscolarInfo.Anexos_DecEscolar
            End If
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Validates, then leaves the write to the base Insert with the same Info. A validation failure
    ''' throws before the base is reached.
    ''' </summary>
    Public Sub Insert(ByVal objDeclaracaoEscolarInfo As DeclaracaoEscolarInfo)

        Try
            ValidaDados(objDeclaracaoEscolarInfo)

            MyBase.Insert(objDeclaracaoEscolarInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Same order as Insert: validation first, then the base Alter.
    ''' </summary>
    Public Sub Alter(ByVal objDeclaracaoEscolarInfo As DeclaracaoEscolarInfo)

        Try
            ValidaDados(objDeclaracaoEscolarInfo)

            MyBase.Alter(objDeclaracaoEscolarInfo)

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Note the argument order: CodDepCad_DecEscolar comes before CodFunc_DecEscolar, which matches
    ''' GetPrimaryKeyFields. The method builds an Info that holds only the three key values and
    ''' hands it to the Info overload, so both overloads end in the same delete path.
    ''' </summary>
    Public Sub Delete(ByVal CodDepCad_DecEscolar As Integer, ByVal CodFunc_DecEscolar As Integer, ByVal DataDeclaracao_DecEscolar As DateTime)
        Try

            ValidaDELETE(CodDepCad_DecEscolar, CodFunc_DecEscolar, DataDeclaracao_DecEscolar)

            Dim objDeclaracaoEscolarInfo As DeclaracaoEscolarInfo = New DeclaracaoEscolarInfo()

            objDeclaracaoEscolarInfo.CodFunc_DecEscolar = CodFunc_DecEscolar
            objDeclaracaoEscolarInfo.CodDepCad_DecEscolar = CodDepCad_DecEscolar
            objDeclaracaoEscolarInfo.DataDeclaracao_DecEscolar = DataDeclaracao_DecEscolar
            Delete(objDeclaracaoEscolarInfo)
        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the base class with the Info, then keeps the loaded rows in step. If any
    ''' rows are loaded, the row with the matching key is removed from them as well.
    ''' </summary>
    Public Sub Delete(ByVal objDeclaracaoEscolarInfo As DeclaracaoEscolarInfo)

        Dim objDeclaracaoEscolar As DeclaracaoEscolar = New DeclaracaoEscolar()

        Try

            ValidaDELETE(objDeclaracaoEscolarInfo.CodDepCad_DecEscolar, objDeclaracaoEscolarInfo.CodFunc_DecEscolar, objDeclaracaoEscolarInfo.DataDeclaracao_DecEscolar)

            ' Runs before any change in memory, so if it throws, the loaded rows are left as they
            ' were.
            MyBase.Delete(objDeclaracaoEscolarInfo)

            ' With no rows loaded there is nothing in memory to keep in step, so only the base
            ' delete runs.
            If Not Me.RowCount = 0 Then

                ' Paired with RestaurarPosicaoFiltro at the end of this block. Together they wrap
                ' the FindByPrimaryKey search, which moves the cursor.
                Me.ArmazenarPosicaoEFiltro()

                ' A fresh Info holding only the key is used for the search, so no other value from
                ' the caller's Info takes part.
                Dim DeclaracaoEscolarInfoAux As DeclaracaoEscolarInfo = New DeclaracaoEscolarInfo()
                DeclaracaoEscolarInfoAux.CodFunc_DecEscolar = objDeclaracaoEscolarInfo.CodFunc_DecEscolar
                DeclaracaoEscolarInfoAux.CodDepCad_DecEscolar = objDeclaracaoEscolarInfo.CodDepCad_DecEscolar
                DeclaracaoEscolarInfoAux.DataDeclaracao_DecEscolar = objDeclaracaoEscolarInfo.DataDeclaracao_DecEscolar
                Me.FindByPrimaryKey(DeclaracaoEscolarInfoAux)

                ' EOF after the search means no loaded row has this key, so nothing is removed.
                ' Otherwise the current row is deleted from the view, and AcceptChanges is applied
                ' to that row alone (adAffectCurrent).
                If Not Me.DefaultView.EOF Then
                    Me.DefaultView.Delete(UAUADODB.AffectEnum.adAffectCurrent)
                    Me.AcceptChanges(UAUADODB.AffectEnum.adAffectCurrent)
                End If

                Me.RestaurarPosicaoFiltro()
            End If

        Catch ex As Exception

            Throw

        End Try
    End Sub

    ''' <summary>
    ''' Copies the current row into a new DeclaracaoEscolarInfo. Observacao_DecEscolar and
    ''' Anexos_DecEscolar are skipped when null, which leaves the Info's own value for them
    ''' untouched.
    ''' </summary>
    Public Function GetInfoData() As DeclaracaoEscolarInfo

        Dim objDeclaracaoEscolarInfo As DeclaracaoEscolarInfo = New DeclaracaoEscolarInfo()

        ' EOF or BOF means no current row. In that case the returned Info keeps all its default values.
        If Not (Me.DefaultView.EOF OrElse Me.DefaultView.BOF) Then

            objDeclaracaoEscolarInfo.CodFunc_DecEscolar = Me.CodFunc_DecEscolar
            objDeclaracaoEscolarInfo.CodDepCad_DecEscolar = Me.CodDepCad_DecEscolar
            objDeclaracaoEscolarInfo.DataDeclaracao_DecEscolar = Me.DataDeclaracao_DecEscolar
            If Not Me.IsColumnNull(ColumnNames.Observacao_DecEscolar) Then
                objDeclaracaoEscolarInfo.Observacao_DecEscolar = Me.Observacao_DecEscolar
            End If
            objDeclaracaoEscolarInfo.UsrAlt_DecEscolar = Me.UsrAlt_DecEscolar
            objDeclaracaoEscolarInfo.DataAlt_DecEscolar = Me.DataAlt_DecEscolar
            If Not Me.IsColumnNull(ColumnNames.Anexos_DecEscolar) Then
                objDeclaracaoEscolarInfo.Anexos_DecEscolar = Me.Anexos_DecEscolar
            End If

        End If
        Return objDeclaracaoEscolarInfo
    End Function

    ''' <summary>
    ''' Factory for the ADODB parameters. Every property read calls CriaADODBAParameter again, so
    ''' CreateParameters, GetDeleteCommand and the where, aggregate and join helpers each get the
    ''' result of a separate call. The names carry the @ prefix, which GetInsertCommand and
    ''' AddJoinCondition strip to get column names.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class Parameters

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Size 0 is passed for the fixed-size types (Int, DateTime, TinyInt). Only the VarChar
        ''' columns give a length.
        ''' </summary>
        Public Shared ReadOnly Property CodFunc_DecEscolar() As Parameter

            Get

                Return UAUADODBUtil.CriaADODBAParameter("@CodFunc_DecEscolar", System.Data.SqlDbType.Int, 0)

            End Get

        End Property

        Public Shared ReadOnly Property CodDepCad_DecEscolar() As Parameter

            Get

                Return UAUADODBUtil.CriaADODBAParameter("@CodDepCad_DecEscolar", System.Data.SqlDbType.Int, 0)

            End Get

        End Property

        Public Shared ReadOnly Property DataDeclaracao_DecEscolar() As Parameter

            Get

                Return UAUADODBUtil.CriaADODBAParameter("@DataDeclaracao_DecEscolar", System.Data.SqlDbType.DateTime, 0)

            End Get

        End Property

        Public Shared ReadOnly Property Observacao_DecEscolar() As Parameter

            Get

                Return UAUADODBUtil.CriaADODBAParameter("@Observacao_DecEscolar", System.Data.SqlDbType.VarChar, 1000)

            End Get

        End Property

        Public Shared ReadOnly Property UsrAlt_DecEscolar() As Parameter

            Get

                Return UAUADODBUtil.CriaADODBAParameter("@UsrAlt_DecEscolar", System.Data.SqlDbType.VarChar, 8)

            End Get

        End Property

        Public Shared ReadOnly Property DataAlt_DecEscolar() As Parameter

            Get

                Return UAUADODBUtil.CriaADODBAParameter("@DataAlt_DecEscolar", System.Data.SqlDbType.DateTime, 0)

            End Get

        End Property

        Public Shared ReadOnly Property Anexos_DecEscolar() As Parameter

            Get

                Return UAUADODBUtil.CriaADODBAParameter("@Anexos_DecEscolar", System.Data.SqlDbType.TinyInt, 0)

            End Get

        End Property

    End Class

    ''' <summary>
    ''' COM-visible copy of the column names, reached through ColumnNamesCOM. Its strings match the
    ''' constants in ColumnNames one for one.
    ''' </summary>
    <Microsoft.VisualBasic.ComClass()> _
    Public Class DeclaracaoEscolarColumnNames

        Public ReadOnly Property CodFunc_DecEscolar() As String

            Get

                Return "CodFunc_DecEscolar"

            End Get

        End Property

        Public ReadOnly Property CodDepCad_DecEscolar() As String

            Get

                Return "CodDepCad_DecEscolar"

            End Get

        End Property

        Public ReadOnly Property DataDeclaracao_DecEscolar() As String

            Get

                Return "DataDeclaracao_DecEscolar"

            End Get

        End Property

        Public ReadOnly Property Observacao_DecEscolar() As String

            Get

                Return "Observacao_DecEscolar"

            End Get

        End Property

        Public ReadOnly Property UsrAlt_DecEscolar() As String

            Get

                Return "UsrAlt_DecEscolar"

            End Get

        End Property

        Public ReadOnly Property DataAlt_DecEscolar() As String

            Get

                Return "DataAlt_DecEscolar"

            End Get

        End Property

        Public ReadOnly Property Anexos_DecEscolar() As String

            Get

                Return "Anexos_DecEscolar"

            End Get

        End Property

    End Class

    ''' <summary>
    ''' Compile-time constants used by the typed properties, ValidaDadosNotNull and the where,
    ''' aggregate and join helpers.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class ColumnNames

        Public Const CodFunc_DecEscolar As String = "CodFunc_DecEscolar"
        Public Const CodDepCad_DecEscolar As String = "CodDepCad_DecEscolar"
        Public Const DataDeclaracao_DecEscolar As String = "DataDeclaracao_DecEscolar"
        Public Const Observacao_DecEscolar As String = "Observacao_DecEscolar"
        Public Const UsrAlt_DecEscolar As String = "UsrAlt_DecEscolar"
        Public Const DataAlt_DecEscolar As String = "DataAlt_DecEscolar"
        Public Const Anexos_DecEscolar As String = "Anexos_DecEscolar"

    End Class

    ''' <summary>
    ''' One Field slot per column. Each slot starts as Nothing and is passed to GetField along with
    ''' the column name.
    ''' </summary>
    Private Class MyFields

        Private _CodFunc_DecEscolar As Field
        Public Property CodFunc_DecEscolar() As Field
            Get
                Return _CodFunc_DecEscolar
            End Get
            Set(ByVal value As Field)
                _CodFunc_DecEscolar = value
            End Set
        End Property

        Private _CodDepCad_DecEscolar As Field
        Public Property CodDepCad_DecEscolar() As Field
            Get
                Return _CodDepCad_DecEscolar
            End Get
            Set(ByVal value As Field)
                _CodDepCad_DecEscolar = value
            End Set
        End Property

        Private _DataDeclaracao_DecEscolar As Field
        Public Property DataDeclaracao_DecEscolar() As Field
            Get
                Return _DataDeclaracao_DecEscolar
            End Get
            Set(ByVal value As Field)
                _DataDeclaracao_DecEscolar = value
            End Set
        End Property

        Private _Observacao_DecEscolar As Field
        Public Property Observacao_DecEscolar() As Field
            Get
                Return _Observacao_DecEscolar
            End Get
            Set(ByVal value As Field)
                _Observacao_DecEscolar = value
            End Set
        End Property

        Private _UsrAlt_DecEscolar As Field
        Public Property UsrAlt_DecEscolar() As Field
            Get
                Return _UsrAlt_DecEscolar
            End Get
            Set(ByVal value As Field)
                _UsrAlt_DecEscolar = value
            End Set
        End Property

        Private _DataAlt_DecEscolar As Field
        Public Property DataAlt_DecEscolar() As Field
            Get
                Return _DataAlt_DecEscolar
            End Get
            Set(ByVal value As Field)
                _DataAlt_DecEscolar = value
            End Set
        End Property

        Private _Anexos_DecEscolar As Field
        Public Property Anexos_DecEscolar() As Field
            Get
                Return _Anexos_DecEscolar
            End Get
            Set(ByVal value As Field)
                _Anexos_DecEscolar = value
            End Set
        End Property

    End Class

    ''' <summary>
    ''' Builds equality conditions on this entity's Query. Each named property caches what TearOff
    ''' returned, so it registers at most one WhereParameter per column until WhereClauseReset.
    ''' TearOff itself registers a new parameter on every read, which makes two conditions on the
    ''' same column possible.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

        Private _CodFunc_DecEscolar_W As WhereParameter = Nothing
        Public ReadOnly Property CodFunc_DecEscolar() As WhereParameter

            Get
                If _CodFunc_DecEscolar_W Is Nothing Then
                    _CodFunc_DecEscolar_W = TearOff.CodFunc_DecEscolar
                End If
                Return _CodFunc_DecEscolar_W
            End Get

        End Property

        Private _CodDepCad_DecEscolar_W As WhereParameter = Nothing
        Public ReadOnly Property CodDepCad_DecEscolar() As WhereParameter

            Get
                If _CodDepCad_DecEscolar_W Is Nothing Then
                    _CodDepCad_DecEscolar_W = TearOff.CodDepCad_DecEscolar
                End If
                Return _CodDepCad_DecEscolar_W
            End Get

        End Property

        Private _DataDeclaracao_DecEscolar_W As WhereParameter = Nothing
        Public ReadOnly Property DataDeclaracao_DecEscolar() As WhereParameter

            Get
                If _DataDeclaracao_DecEscolar_W Is Nothing Then
                    _DataDeclaracao_DecEscolar_W = TearOff.DataDeclaracao_DecEscolar
                End If
                Return _DataDeclaracao_DecEscolar_W
            End Get

        End Property

        Private _Observacao_DecEscolar_W As WhereParameter = Nothing
        Public ReadOnly Property Observacao_DecEscolar() As WhereParameter

            Get
                If _Observacao_DecEscolar_W Is Nothing Then
                    _Observacao_DecEscolar_W = TearOff.Observacao_DecEscolar
                End If
                Return _Observacao_DecEscolar_W
            End Get

        End Property

        Private _UsrAlt_DecEscolar_W As WhereParameter = Nothing
        Public ReadOnly Property UsrAlt_DecEscolar() As WhereParameter

            Get
                If _UsrAlt_DecEscolar_W Is Nothing Then
                    _UsrAlt_DecEscolar_W = TearOff.UsrAlt_DecEscolar
                End If
                Return _UsrAlt_DecEscolar_W
            End Get

        End Property

        Private _DataAlt_DecEscolar_W As WhereParameter = Nothing
        Public ReadOnly Property DataAlt_DecEscolar() As WhereParameter

            Get
                If _DataAlt_DecEscolar_W Is Nothing Then
                    _DataAlt_DecEscolar_W = TearOff.DataAlt_DecEscolar
                End If
                Return _DataAlt_DecEscolar_W
            End Get

        End Property

        Private _Anexos_DecEscolar_W As WhereParameter = Nothing
        Public ReadOnly Property Anexos_DecEscolar() As WhereParameter

            Get
                If _Anexos_DecEscolar_W Is Nothing Then
                    _Anexos_DecEscolar_W = TearOff.Anexos_DecEscolar
                End If
                Return _Anexos_DecEscolar_W
            End Get

        End Property

        ''' <summary>
        ''' Drops the cached parameters and flushes the Query's where list together. The next read
        ''' of a column property then registers a fresh condition instead of returning one that is
        ''' no longer in the query.
        ''' </summary>
        Public Sub WhereClauseReset()

            _CodFunc_DecEscolar_W = Nothing
            _CodDepCad_DecEscolar_W = Nothing
            _DataDeclaracao_DecEscolar_W = Nothing
            _Observacao_DecEscolar_W = Nothing
            _UsrAlt_DecEscolar_W = Nothing
            _DataAlt_DecEscolar_W = Nothing
            _Anexos_DecEscolar_W = Nothing
            Me._entity.Query.FlushWhereParameters()

        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Each property here creates a WhereParameter with Operand.Equal and the column's
        ''' Parameters object, adds it to the Query under the entity's QuerySource, and returns it
        ''' to the caller.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffWhereParameter

            Public Sub New(ByVal clause As WhereClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFunc_DecEscolar() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodFunc_DecEscolar, Parameters.CodFunc_DecEscolar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property CodDepCad_DecEscolar() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.CodDepCad_DecEscolar, Parameters.CodDepCad_DecEscolar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property DataDeclaracao_DecEscolar() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataDeclaracao_DecEscolar, Parameters.DataDeclaracao_DecEscolar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property Observacao_DecEscolar() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Observacao_DecEscolar, Parameters.Observacao_DecEscolar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property UsrAlt_DecEscolar() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.UsrAlt_DecEscolar, Parameters.UsrAlt_DecEscolar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property DataAlt_DecEscolar() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.DataAlt_DecEscolar, Parameters.DataAlt_DecEscolar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property Anexos_DecEscolar() As WhereParameter

                Get
                    Dim where As WhereParameter = New WhereParameter(ColumnNames.Anexos_DecEscolar, Parameters.Anexos_DecEscolar, WhereParameter.Operand.Equal)
                    Me._clause._entity.Query.AddWhereParemeter(Me._clause._entity.QuerySource, where)
                    Return where
                End Get

            End Property

            Private _clause As WhereClause
        End Class
    End Class

    ''' <summary>
    ''' Uses the same lazy caching pattern as WhereClause. The difference is that parameters are
    ''' added with AddAggregateParameter, with no table name and no operand.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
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

        Private _CodFunc_DecEscolar_W As AggregateParameter = Nothing
        Public ReadOnly Property CodFunc_DecEscolar() As AggregateParameter

            Get
                If _CodFunc_DecEscolar_W Is Nothing Then
                    _CodFunc_DecEscolar_W = TearOff.CodFunc_DecEscolar
                End If
                Return _CodFunc_DecEscolar_W
            End Get

        End Property

        Private _CodDepCad_DecEscolar_W As AggregateParameter = Nothing
        Public ReadOnly Property CodDepCad_DecEscolar() As AggregateParameter

            Get
                If _CodDepCad_DecEscolar_W Is Nothing Then
                    _CodDepCad_DecEscolar_W = TearOff.CodDepCad_DecEscolar
                End If
                Return _CodDepCad_DecEscolar_W
            End Get

        End Property

        Private _DataDeclaracao_DecEscolar_W As AggregateParameter = Nothing
        Public ReadOnly Property DataDeclaracao_DecEscolar() As AggregateParameter

            Get
                If _DataDeclaracao_DecEscolar_W Is Nothing Then
                    _DataDeclaracao_DecEscolar_W = TearOff.DataDeclaracao_DecEscolar
                End If
                Return _DataDeclaracao_DecEscolar_W
            End Get

        End Property

        Private _Observacao_DecEscolar_W As AggregateParameter = Nothing
        Public ReadOnly Property Observacao_DecEscolar() As AggregateParameter

            Get
                If _Observacao_DecEscolar_W Is Nothing Then
                    _Observacao_DecEscolar_W = TearOff.Observacao_DecEscolar
                End If
                Return _Observacao_DecEscolar_W
            End Get

        End Property

        Private _UsrAlt_DecEscolar_W As AggregateParameter = Nothing
        Public ReadOnly Property UsrAlt_DecEscolar() As AggregateParameter

            Get
                If _UsrAlt_DecEscolar_W Is Nothing Then
                    _UsrAlt_DecEscolar_W = TearOff.UsrAlt_DecEscolar
                End If
                Return _UsrAlt_DecEscolar_W
            End Get

        End Property

        Private _DataAlt_DecEscolar_W As AggregateParameter = Nothing
        Public ReadOnly Property DataAlt_DecEscolar() As AggregateParameter

            Get
                If _DataAlt_DecEscolar_W Is Nothing Then
                    _DataAlt_DecEscolar_W = TearOff.DataAlt_DecEscolar
                End If
                Return _DataAlt_DecEscolar_W
            End Get

        End Property

        Private _Anexos_DecEscolar_W As AggregateParameter = Nothing
        Public ReadOnly Property Anexos_DecEscolar() As AggregateParameter

            Get
                If _Anexos_DecEscolar_W Is Nothing Then
                    _Anexos_DecEscolar_W = TearOff.Anexos_DecEscolar
                End If
                Return _Anexos_DecEscolar_W
            End Get

        End Property

        ''' <summary>
        ''' Counterpart of WhereClauseReset for aggregates. The caches are cleared and the Query's
        ''' aggregate list is flushed together, so the two cannot drift apart.
        ''' </summary>
        Public Sub AggregateClauseReset()

            _CodFunc_DecEscolar_W = Nothing
            _CodDepCad_DecEscolar_W = Nothing
            _DataDeclaracao_DecEscolar_W = Nothing
            _Observacao_DecEscolar_W = Nothing
            _UsrAlt_DecEscolar_W = Nothing
            _DataAlt_DecEscolar_W = Nothing
            _Anexos_DecEscolar_W = Nothing
            Me._entity.Query.FlushAggregateParameters()

        End Sub

        Private _entity As BusinessEntity

        ''' <summary>
        ''' Each read creates and registers a new AggregateParameter with the Query, so reading the
        ''' same property here twice adds two of them.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffAggregateParameter

            Public Sub New(ByVal clause As AggregateClause)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFunc_DecEscolar() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodFunc_DecEscolar, Parameters.CodFunc_DecEscolar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property CodDepCad_DecEscolar() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.CodDepCad_DecEscolar, Parameters.CodDepCad_DecEscolar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property DataDeclaracao_DecEscolar() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataDeclaracao_DecEscolar, Parameters.DataDeclaracao_DecEscolar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property Observacao_DecEscolar() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Observacao_DecEscolar, Parameters.Observacao_DecEscolar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property UsrAlt_DecEscolar() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.UsrAlt_DecEscolar, Parameters.UsrAlt_DecEscolar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property DataAlt_DecEscolar() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.DataAlt_DecEscolar, Parameters.DataAlt_DecEscolar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get

            End Property

            Public ReadOnly Property Anexos_DecEscolar() As AggregateParameter

                Get
                    Dim where As AggregateParameter = New AggregateParameter(ColumnNames.Anexos_DecEscolar, Parameters.Anexos_DecEscolar)
                    Me._clause._entity.Query.AddAggregateParameter(where)
                    Return where
                End Get

            End Property

            Private _clause As AggregateClause
        End Class
    End Class

    ''' <summary>
    ''' Wraps one JoinParameter from the Joins list. Its column properties cache the JoinCondition
    ''' they receive. The TearOff behind them first looks for an existing condition under the column
    ''' name, so each column gets one condition per join even when a fresh JoinClause wraps the same
    ''' JoinParameter.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinClause

        Private _CodFunc_DecEscolar_J As JoinCondition = Nothing
        Private _CodDepCad_DecEscolar_J As JoinCondition = Nothing
        Private _DataDeclaracao_DecEscolar_J As JoinCondition = Nothing
        Private _Observacao_DecEscolar_J As JoinCondition = Nothing
        Private _UsrAlt_DecEscolar_J As JoinCondition = Nothing
        Private _DataAlt_DecEscolar_J As JoinCondition = Nothing
        Private _Anexos_DecEscolar_J As JoinCondition = Nothing

        Public Sub New(ByVal JParameter As JoinParameter)
            Me._joinparameter = JParameter
        End Sub

        Private _tearOff As TearOffJoinParameter

        ''' <summary>
        ''' Unlike the where and aggregate tear-offs, this one is built over the JoinParameter
        ''' itself, not over the clause.
        ''' </summary>
        Public ReadOnly Property TearOff As TearOffJoinParameter
            Get
                If _tearOff Is Nothing Then
                    _tearOff = New TearOffJoinParameter(_joinparameter)
                End If

                Return _tearOff
            End Get
        End Property

        ''' <summary>
        ''' Both calls go straight to the JoinParameter. Result columns are therefore stored there
        ''' and shared by every JoinClause that wraps it.
        ''' </summary>
        Public Sub AddResultColumn(ByVal ColumnName As String)
            _joinparameter.AddResultColumnFromJoinedTable(ColumnName)
        End Sub
        Public Sub ClearResultColumn()
            _joinparameter.ClearResultColumnFromJoinedTable()
        End Sub
        ''' <summary>
        ''' This clears every condition of the join, including those cached in this clause's
        ''' properties. Those properties register new conditions on their next read.
        ''' </summary>
        Protected Sub ClearJoinConditions()
            _joinparameter.JoinConditions.Clear()
            _CodFunc_DecEscolar_J = Nothing
            _CodDepCad_DecEscolar_J = Nothing
            _DataDeclaracao_DecEscolar_J = Nothing
            _Observacao_DecEscolar_J = Nothing
            _UsrAlt_DecEscolar_J = Nothing
            _DataAlt_DecEscolar_J = Nothing
            _Anexos_DecEscolar_J = Nothing
        End Sub

        ''' <summary>
        ''' Returns the condition for a column, reusing an existing one with the same key. When an
        ''' existing condition is found, the Operand argument is not applied to it.
        ''' </summary>
        Public Function AddJoinCondition(ByVal FromJoinClause As JoinClause, ByVal ColumnParameter As Parameter, Optional ByVal Operand As WhereParameter.Operand = WhereParameter.Operand.Equal) As JoinCondition

            Dim WhereColumnName As String

            ' Chooses the lookup key. Without a source clause, the key is the bare column name,
            ' the same text the TearOff properties look up. With a source clause, the key is
            ' qualified by that clause's alias. Example: alias D and parameter @CodFunc_DecEscolar
            ' give [D].[CodFunc_DecEscolar].
            If FromJoinClause Is Nothing Then

                WhereColumnName = ColumnParameter.Name.Replace("@", "")

            Else

                WhereColumnName = "[" & FromJoinClause._joinparameter.JoinedAlias & "].[" & ColumnParameter.Name.Replace("@", "") & "]"
            End If

            Dim joinCond As JoinCondition

            If _joinparameter.JoinConditions.ContainsKey(WhereColumnName) Then

                joinCond = _joinparameter.JoinConditions(WhereColumnName)

            Else

                ' A new condition is built with the given operand.
                joinCond = New JoinCondition(WhereColumnName, ColumnParameter, "", Operand, False, Nothing, Nothing)

                ' Registered on the JoinParameter, so a later call with the same key finds it
                ' through the ContainsKey test above.
                _joinparameter.AddJoinCondition(joinCond)

            End If

            Return joinCond

        End Function

        ''' <summary>
        ''' Cached per JoinClause instance. After ClearJoinConditions the cache is Nothing again,
        ''' and the next read goes back through TearOff.
        ''' </summary>
        Public ReadOnly Property CodFunc_DecEscolar() As JoinCondition
            Get
                If _CodFunc_DecEscolar_J Is Nothing Then
                    _CodFunc_DecEscolar_J = TearOff.CodFunc_DecEscolar
                End If
                Return _CodFunc_DecEscolar_J
            End Get

        End Property

        Public ReadOnly Property CodDepCad_DecEscolar() As JoinCondition
            Get
                If _CodDepCad_DecEscolar_J Is Nothing Then
                    _CodDepCad_DecEscolar_J = TearOff.CodDepCad_DecEscolar
                End If
                Return _CodDepCad_DecEscolar_J
            End Get

        End Property

        Public ReadOnly Property DataDeclaracao_DecEscolar() As JoinCondition
            Get
                If _DataDeclaracao_DecEscolar_J Is Nothing Then
                    _DataDeclaracao_DecEscolar_J = TearOff.DataDeclaracao_DecEscolar
                End If
                Return _DataDeclaracao_DecEscolar_J
            End Get

        End Property

        Public ReadOnly Property Observacao_DecEscolar() As JoinCondition
            Get
                If _Observacao_DecEscolar_J Is Nothing Then
                    _Observacao_DecEscolar_J = TearOff.Observacao_DecEscolar
                End If
                Return _Observacao_DecEscolar_J
            End Get

        End Property

        Public ReadOnly Property UsrAlt_DecEscolar() As JoinCondition
            Get
                If _UsrAlt_DecEscolar_J Is Nothing Then
                    _UsrAlt_DecEscolar_J = TearOff.UsrAlt_DecEscolar
                End If
                Return _UsrAlt_DecEscolar_J
            End Get

        End Property

        Public ReadOnly Property DataAlt_DecEscolar() As JoinCondition
            Get
                If _DataAlt_DecEscolar_J Is Nothing Then
                    _DataAlt_DecEscolar_J = TearOff.DataAlt_DecEscolar
                End If
                Return _DataAlt_DecEscolar_J
            End Get

        End Property

        Public ReadOnly Property Anexos_DecEscolar() As JoinCondition
            Get
                If _Anexos_DecEscolar_J Is Nothing Then
                    _Anexos_DecEscolar_J = TearOff.Anexos_DecEscolar
                End If
                Return _Anexos_DecEscolar_J
            End Get

        End Property

        Private _joinparameter As JoinParameter

        ''' <summary>
        ''' Each property looks up the condition by its bare column name. It adds a new Equal
        ''' condition tagged with the DeclaracaoEscolar table only when none exists, so repeated
        ''' reads through any clause over the same JoinParameter share one condition.
        ''' </summary>
        <System.Runtime.InteropServices.ComVisible(False)> _
        Public Class TearOffJoinParameter

            Public Sub New(ByVal clause As JoinParameter)
                Me._clause = clause
            End Sub

            Public ReadOnly Property CodFunc_DecEscolar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CodFunc_DecEscolar")) Then
                        where = Me._clause.JoinConditions("CodFunc_DecEscolar")
                    Else
                        where = New JoinCondition(ColumnNames.CodFunc_DecEscolar, _DeclaracaoEscolar.Parameters.CodFunc_DecEscolar, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracaoEscolar")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property

            Public ReadOnly Property CodDepCad_DecEscolar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("CodDepCad_DecEscolar")) Then
                        where = Me._clause.JoinConditions("CodDepCad_DecEscolar")
                    Else
                        where = New JoinCondition(ColumnNames.CodDepCad_DecEscolar, _DeclaracaoEscolar.Parameters.CodDepCad_DecEscolar, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracaoEscolar")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property

            Public ReadOnly Property DataDeclaracao_DecEscolar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataDeclaracao_DecEscolar")) Then
                        where = Me._clause.JoinConditions("DataDeclaracao_DecEscolar")
                    Else
                        where = New JoinCondition(ColumnNames.DataDeclaracao_DecEscolar, _DeclaracaoEscolar.Parameters.DataDeclaracao_DecEscolar, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracaoEscolar")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property

            Public ReadOnly Property Observacao_DecEscolar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Observacao_DecEscolar")) Then
                        where = Me._clause.JoinConditions("Observacao_DecEscolar")
                    Else
                        where = New JoinCondition(ColumnNames.Observacao_DecEscolar, _DeclaracaoEscolar.Parameters.Observacao_DecEscolar, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracaoEscolar")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property

            Public ReadOnly Property UsrAlt_DecEscolar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("UsrAlt_DecEscolar")) Then
                        where = Me._clause.JoinConditions("UsrAlt_DecEscolar")
                    Else
                        where = New JoinCondition(ColumnNames.UsrAlt_DecEscolar, _DeclaracaoEscolar.Parameters.UsrAlt_DecEscolar, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracaoEscolar")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property

            Public ReadOnly Property DataAlt_DecEscolar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("DataAlt_DecEscolar")) Then
                        where = Me._clause.JoinConditions("DataAlt_DecEscolar")
                    Else
                        where = New JoinCondition(ColumnNames.DataAlt_DecEscolar, _DeclaracaoEscolar.Parameters.DataAlt_DecEscolar, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracaoEscolar")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property

            Public ReadOnly Property Anexos_DecEscolar() As JoinCondition
                Get
                    Dim where As JoinCondition = Nothing
                    If (Me._clause.JoinConditions.ContainsKey("Anexos_DecEscolar")) Then
                        where = Me._clause.JoinConditions("Anexos_DecEscolar")
                    Else
                        where = New JoinCondition(ColumnNames.Anexos_DecEscolar, _DeclaracaoEscolar.Parameters.Anexos_DecEscolar, "", WhereParameter.Operand.Equal, False, Nothing, "DeclaracaoEscolar")
                        Me._clause.AddJoinCondition(where)
                    End If

                    Return where
                End Get

            End Property

            Private _clause As JoinParameter
        End Class
    End Class

    ''' <summary>
    ''' Adds only a typed indexer to ListJoinsParameter. This is the instance that Joins registers
    ''' with the Query through SetJoins.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class JoinsProxy
        Inherits ListJoinsParameter

        ''' <summary>
        ''' Each read builds a new JoinClause around the stored JoinParameter. State cached in one
        ''' JoinClause is therefore not seen through the next read, but conditions survive because
        ''' they live in the JoinParameter. An alias that is not in the list returns Nothing instead
        ''' of throwing.
        ''' </summary>
        Public Default ReadOnly Property Item(ByVal JoinedAlias As String) As JoinClause
            Get
                If (Me.Contains(JoinedAlias)) Then
                    Return New JoinClause(MyBase.Item(JoinedAlias))
                Else
                    Return Nothing
                End If
            End Get
        End Property

    End Class

End Class
