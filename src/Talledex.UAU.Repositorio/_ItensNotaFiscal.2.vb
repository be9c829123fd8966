' Wraps a row of the entity's table (named by QuerySource) with string-typed accessors and builds
' the ADO commands used to save it. Each s_ property reads or writes a typed column property
' through the base class's string converters, and an empty string stands for a database null.
' CreateParameters is the one shared column list: the insert command derives its column names and
' placeholders from it, and the update command passes it to GetSQLUpdate. The delete command binds
' only the three key parameters. The Where, Aggregate and Joins helpers are created on first use
' and cached on the instance, and Item moves the row cursor to a position by rewinding and
' stepping forward.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB

Partial Public MustInherit Class _ItensNotaFiscal
    Inherits SqlClientEntity

#Region "Properties"
#Region "Campos"

#Region "Campos convertidos para string"

    ''' <summary>
    ''' Every s_ property follows this pattern. The getter returns an empty string for a null
    ''' column, and otherwise converts the typed field with the matching Get…AsString helper. The
    ''' setter turns an empty string into a null column and returns before the typed property is
    ''' touched. VB's string = treats Nothing as equal to String.Empty, so assigning Nothing also
    ''' nulls the column. As a result, a real empty text value cannot be stored in Tipo_inf through
    ''' this property.
    ''' </summary>
    Public Overridable Property s_Tipo_inf As String
        Get
            If (IsColumnNull("Tipo_inf")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.Tipo_inf, "Tipo_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("Tipo_inf")
                Return
            End If
            ' This line only runs for non-empty input. It writes through the typed Tipo_inf
            ' property rather than the column directly, so any logic in that property still
            ' applies.
            Tipo_inf = SetStringAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is an integer column exposed as text. Both directions go through the Integer helpers,
    ''' so the string form is whatever GetIntegerAsString produces and SetIntegerAsString accepts.
    ''' </summary>
    Public Overridable Property s_NumSTPis_inf As String
        Get
            If (IsColumnNull("NumSTPis_inf")) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumSTPis_inf, "NumSTPis_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumSTPis_inf")
                Return
            End If
            NumSTPis_inf = SetIntegerAsString(value)
        End Set
    End Property

    Public Overridable Property s_NumSTCofins_inf As String
        Get
            If (IsColumnNull("NumSTCofins_inf")) Then
                Return String.Empty
            Else
                Return GetIntegerAsString(GetField(fields.NumSTCofins_inf, "NumSTCofins_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumSTCofins_inf")
                Return
            End If
            NumSTCofins_inf = SetIntegerAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' The monetary and percentage columns from here on are doubles. They use the Double helpers,
    ''' so number formatting in the returned text is decided by GetDoubleAsString, not here.
    ''' </summary>
    Public Overridable Property s_ValBasePisDebito_inf As String
        Get
            If (IsColumnNull("ValBasePisDebito_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValBasePisDebito_inf, "ValBasePisDebito_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValBasePisDebito_inf")
                Return
            End If
            ValBasePisDebito_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_PorcPisDebito_inf As String
        Get
            If (IsColumnNull("PorcPisDebito_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcPisDebito_inf, "PorcPisDebito_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PorcPisDebito_inf")
                Return
            End If
            PorcPisDebito_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_ValPisDebito_inf As String
        Get
            If (IsColumnNull("ValPisDebito_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValPisDebito_inf, "ValPisDebito_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValPisDebito_inf")
                Return
            End If
            ValPisDebito_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_ValBaseCofinsDebito_inf As String
        Get
            If (IsColumnNull("ValBaseCofinsDebito_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValBaseCofinsDebito_inf, "ValBaseCofinsDebito_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValBaseCofinsDebito_inf")
                Return
            End If
            ValBaseCofinsDebito_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_PorcCofinsDebito_inf As String
        Get
            If (IsColumnNull("PorcCofinsDebito_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcCofinsDebito_inf, "PorcCofinsDebito_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PorcCofinsDebito_inf")
                Return
            End If
            PorcCofinsDebito_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_ValCofinsDebito_inf As String
        Get
            If (IsColumnNull("ValCofinsDebito_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValCofinsDebito_inf, "ValCofinsDebito_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValCofinsDebito_inf")
                Return
            End If
            ValCofinsDebito_inf = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' This is a text column, separate from the integer NumSTPis_inf above. Both exist on the row
    ''' and are set independently.
    ''' </summary>
    Public Overridable Property s_STPis_inf As String
        Get
            If (IsColumnNull("STPis_inf")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.STPis_inf, "STPis_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("STPis_inf")
                Return
            End If
            STPis_inf = SetStringAsString(value)
        End Set
    End Property

    Public Overridable Property s_STCofins_inf As String
        Get
            If (IsColumnNull("STCofins_inf")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.STCofins_inf, "STCofins_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("STCofins_inf")
                Return
            End If
            STCofins_inf = SetStringAsString(value)
        End Set
    End Property

    Public Overridable Property s_ValDesconto_inf As String
        Get
            If (IsColumnNull("ValDesconto_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValDesconto_inf, "ValDesconto_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValDesconto_inf")
                Return
            End If
            ValDesconto_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_ValBaseCalculoISS_inf As String
        Get
            If (IsColumnNull("ValBaseCalculoISS_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValBaseCalculoISS_inf, "ValBaseCalculoISS_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValBaseCalculoISS_inf")
                Return
            End If
            ValBaseCalculoISS_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_PorcISS_inf As String
        Get
            If (IsColumnNull("PorcISS_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcISS_inf, "PorcISS_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PorcISS_inf")
                Return
            End If
            PorcISS_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_ValISS_inf As String
        Get
            If (IsColumnNull("ValISS_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValISS_inf, "ValISS_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValISS_inf")
                Return
            End If
            ValISS_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_PorcISSRetido_inf As String
        Get
            If (IsColumnNull("PorcISSRetido_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.PorcISSRetido_inf, "PorcISSRetido_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("PorcISSRetido_inf")
                Return
            End If
            PorcISSRetido_inf = SetDoubleAsString(value)
        End Set
    End Property

    Public Overridable Property s_ValISSRetido_inf As String
        Get
            If (IsColumnNull("ValISSRetido_inf")) Then
                Return String.Empty
            Else
                Return GetDoubleAsString(GetField(fields.ValISSRetido_inf, "ValISSRetido_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ValISSRetido_inf")
                Return
            End If
            ValISSRetido_inf = SetDoubleAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' NumApi_inf, NumMscPlc_inf and AnoPlc_inf are Short columns. Values written here must fit the
    ''' range that SetShortAsString converts to.
    ''' </summary>
    Public Overridable Property s_NumApi_inf As String
        Get
            If (IsColumnNull("NumApi_inf")) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.NumApi_inf, "NumApi_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumApi_inf")
                Return
            End If
            NumApi_inf = SetShortAsString(value)
        End Set
    End Property

    Public Overridable Property s_NumMscPlc_inf As String
        Get
            If (IsColumnNull("NumMscPlc_inf")) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.NumMscPlc_inf, "NumMscPlc_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("NumMscPlc_inf")
                Return
            End If
            NumMscPlc_inf = SetShortAsString(value)
        End Set
    End Property

    Public Overridable Property s_AnoPlc_inf As String
        Get
            If (IsColumnNull("AnoPlc_inf")) Then
                Return String.Empty
            Else
                Return GetShortAsString(GetField(fields.AnoPlc_inf, "AnoPlc_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("AnoPlc_inf")
                Return
            End If
            AnoPlc_inf = SetShortAsString(value)
        End Set
    End Property

    ''' <summary>
    ''' ContaPlc_inf is the last column in the string wrapper set. Its position matches the last
    ''' parameter appended in CreateParameters.
    ''' </summary>
    Public Overridable Property s_ContaPlc_inf As String
        Get
            If (IsColumnNull("ContaPlc_inf")) Then
                Return String.Empty
            Else
                Return GetStringAsString(GetField(fields.ContaPlc_inf, "ContaPlc_inf"))
            End If
        End Get
        Set(value As String)
            If String.Empty = value Then
                SetColumnNull("ContaPlc_inf")
                Return
            End If
            ContaPlc_inf = SetStringAsString(value)
        End Set
    End Property

#End Region
#End Region
#End Region

    ''' <summary>
    ''' The clause is built on first access and kept in _whereClause. Every later read returns that
    ''' same instance bound to this entity rather than a fresh one.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If

            Return Me._whereClause
        End Get
    End Property

    ''' <summary>
    ''' This uses the same lazy, cached pattern as Where, storing the clause in _aggregateClause.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If

            Return Me._aggregateClause
        End Get
    End Property

    Protected Overrides Function GetInsertCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New CommandClass()
        Dim sqlStmtColumns As StringBuilder = New StringBuilder()
        Dim sqlStmtParams As StringBuilder = New StringBuilder()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' This must run before the loop, which reads cmd.Parameters to build the statement text.
        CreateParameters(cmd)

        For Each p As UAUADODB.Parameter In cmd.Parameters
            sqlStmtColumns.Append("[")
            ' The column name is the parameter name with every "@" removed, so each parameter name
            ' must equal its column name apart from that prefix.
            sqlStmtColumns.Append(p.Name.Replace("@", ""))
            sqlStmtColumns.Append("],")
            sqlStmtParams.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma left by the loop. This relies on
        ' CreateParameters having appended at least one parameter, and it appends 33. QuerySource
        ' is wrapped in brackets, so it is treated as a single identifier.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, sqlStmtColumns.ToString(0, sqlStmtColumns.Length - 1), sqlStmtParams.ToString(0, sqlStmtParams.Length - 1))

        Return cmd
    End Function

    ''' <summary>
    ''' The update shares the full parameter list with the insert. GetSQLUpdate turns that
    ''' collection into the statement text.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As UAUADODB.Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        ' The parameters must already be in the collection here, because the SQL is derived from
        ' them.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Only the key columns are bound for a delete, and no other column value affects which row is
    ''' removed.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sqlStmt As StringBuilder = New StringBuilder()
        Dim cmd As UAUADODB.Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.EmpresaNf_inf)
        cmd.Parameters.Append(Parameters.Num_inf)
        cmd.Parameters.Append(Parameters.NumNf_inf)

        ' The command text starts with whatever CriaDeclaracaoParametros generates from the
        ' appended key parameters. The DELETE statement is appended after it, so the key
        ' parameters must be added first.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE condition comes from GetWherePrimaryKey, which presumably builds on the key
        ' list in GetPrimaryKeyFields.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd
    End Function


    ''' <summary>
    ''' This is the single source of the column order for insert and update. Adding, removing or
    ''' reordering a line here changes the generated INSERT column list and its placeholder
    ''' positions together. It also includes the three key columns, so an insert writes the key
    ''' values.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.EmpresaNf_inf)
        cmd.Parameters.Append(Parameters.Num_inf)
        cmd.Parameters.Append(Parameters.Unid_inf)
        cmd.Parameters.Append(Parameters.Qtde_inf)
        cmd.Parameters.Append(Parameters.Desc_inf)
        cmd.Parameters.Append(Parameters.NumNf_inf)
        cmd.Parameters.Append(Parameters.NumServ_inf)
        cmd.Parameters.Append(Parameters.DescrServ_inf)
        cmd.Parameters.Append(Parameters.ValTotServ_inf)
        cmd.Parameters.Append(Parameters.CalcImposto_inf)
        cmd.Parameters.Append(Parameters.CFOP_inf)
        cmd.Parameters.Append(Parameters.ValUnit_inf)
        cmd.Parameters.Append(Parameters.Tipo_inf)
        cmd.Parameters.Append(Parameters.NumSTPis_inf)
        cmd.Parameters.Append(Parameters.NumSTCofins_inf)
        cmd.Parameters.Append(Parameters.ValBasePisDebito_inf)
        cmd.Parameters.Append(Parameters.PorcPisDebito_inf)
        cmd.Parameters.Append(Parameters.ValPisDebito_inf)
        cmd.Parameters.Append(Parameters.ValBaseCofinsDebito_inf)
        cmd.Parameters.Append(Parameters.PorcCofinsDebito_inf)
        cmd.Parameters.Append(Parameters.ValCofinsDebito_inf)
        cmd.Parameters.Append(Parameters.STPis_inf)
        cmd.Parameters.Append(Parameters.STCofins_inf)
        cmd.Parameters.Append(Parameters.ValDesconto_inf)
        cmd.Parameters.Append(Parameters.ValBaseCalculoISS_inf)
        cmd.Parameters.Append(Parameters.PorcISS_inf)
        cmd.Parameters.Append(Parameters.ValISS_inf)
        cmd.Parameters.Append(Parameters.PorcISSRetido_inf)
        cmd.Parameters.Append(Parameters.ValISSRetido_inf)
        cmd.Parameters.Append(Parameters.NumApi_inf)
        cmd.Parameters.Append(Parameters.NumMscPlc_inf)
        cmd.Parameters.Append(Parameters.AnoPlc_inf)
        cmd.Parameters.Append(Parameters.ContaPlc_inf)

    End Sub

    ''' <summary>
    ''' The key is composite, made of three columns. A row is identified only by all three values
    ''' together.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"EmpresaNf_inf", "NumNf_inf", "Num_inf"}
    End Function

    ''' <summary>
    ''' Moves the cursor by counting MoveNext calls from the first row, so the cost grows with
    ''' Index. An Index at or past RowCount makes RowCount - 1 calls, one for every row after the
    ''' first. A zero or negative Index only rewinds. For example, with 10 rows and Index 3 this is
    ''' a Rewind followed by three MoveNext calls.
    ''' </summary>
    Public Sub Item(Index As Integer)
        If Index >= Me.RowCount Then
            Me.Rewind()
            ' The loop runs RowCount - 1 times, which leaves the cursor on the last row. With 10
            ' rows and Index 15, there are 9 MoveNext calls. With 0 rows, any Index of 0 or more
            ' enters this branch and the loop body never runs.
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
            Return
        End If
        ' This branch is reached only when RowCount is greater than Index, so a zero Index here
        ' always has at least one row to land on.
        If Index <= 0 Then
            Me.Rewind()
            Exit Sub
        End If
        Me.Rewind()
        ' The loop runs Index times from the first row, which leaves the cursor on the zero-based
        ' row Index.
        For i As Integer = 0 To Index - 1
            Me.MoveNext()
        Next
    End Sub

    ''' <summary>
    ''' On first access the proxy is created and registered with the query through SetJoins. Later
    ''' reads return the same object, so joins added through it keep applying to this entity's
    ''' query.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#Region "Tratamento de Erro"
    ''' <summary>
    ''' This is the entry point for validating an info object before saving. Exceptions from the
    ''' null check are rethrown with Throw, which keeps their original stack trace.
    ''' </summary>
    Private Sub ValidaDados(objItensNotaFiscalInfo As ItensNotaFiscalInfo)
        Try
            ValidaDadosNotNull(objItensNotaFiscalInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(EmpresaNf_inf As Int16, NumNf_inf As Int32, Num_inf As Int16)
    End Sub

    ''' <summary>
    ''' The names of required fields left as Nothing are collected into a comma-separated list, and
    ''' one ExceptionValoresInvalidos is raised carrying them all. Only Tipo_inf is checked. For
    ''' example, a Nothing Tipo_inf gives campos = "Tipo_inf," with a trailing comma, and an empty
    ''' string passes this check.
    ''' </summary>
    Private Sub ValidaDadosNotNull(objItensNotaFiscalInfo As ItensNotaFiscalInfo)
        Dim campos As String = ""
        Try
            If objItensNotaFiscalInfo.Tipo_inf Is Nothing Then
                campos &= "Tipo_inf,"
            End If

            ' An empty list means every checked field was present, so the method returns without
            ' throwing.
            If campos <> "" Then
                Throw New ExceptionValoresInvalidos("", campos)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

End Class
