' Maps one company's eSocial settings row to typed columns, exposed as string properties, and
' builds the ADO commands that persist it. Each s_ property turns text into a typed column value
' on write and back into text on read, with an empty string standing for a database null. Insert
' and update both take their parameters from CreateParameters, so column lists and "?"
' placeholders always share one order. Delete binds only the single key column that
' GetPrimaryKeyFields names. Where, Aggregate and Joins are created on first use and then reused,
' Item positions the row cursor by index, and ValidaDadosNotNull collects every missing required
' field before raising a single exception.
Imports UAUADODB
Imports Talledex.UAU.DAL
Partial Public MustInherit Class _EmpresaESocial
    Inherits SqlClientEntity

#Region "Consultar"

#Region " MyFields Class "
    Partial Class MyFields
#If False Then
        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_NumProcDeficiencia_empes
        ''' Tipo: int
        ''' Tamanho: 4
        ''' Tipo c#: int
        ''' </summary>
        Public NumProcDeficiencia_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_IndContrSubstituida_empes
        ''' Tipo: tinyint
        ''' Tamanho: 1
        ''' Tipo c#: short
        ''' </summary>
        Public IndContrSubstituida_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_IndDesFolha_empes
        ''' Tipo: tinyint
        ''' Tamanho: 1
        ''' Tipo c#: short
        ''' </summary>
        Public IndDesFolha_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_DtInicioF1_empes
        ''' Tipo: smalldatetime
        ''' Tamanho: 4
        ''' Tipo c#: DateTime
        ''' </summary>
        Public DtInicioF1_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_TipoAmbF1_empes
        ''' Tipo: tinyint
        ''' Tamanho: 1
        ''' Tipo c#: short
        ''' </summary>
        Public TipoAmbF1_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_DtInicioF2_empes
        ''' Tipo: smalldatetime
        ''' Tamanho: 4
        ''' Tipo c#: DateTime
        ''' </summary>
        Public DtInicioF2_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_TipoAmbF2_empes
        ''' Tipo: tinyint
        ''' Tamanho: 1
        ''' Tipo c#: short
        ''' </summary>
        Public TipoAmbF2_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_DtInicioF3_empes
        ''' Tipo: smalldatetime
        ''' Tamanho: 4
        ''' Tipo c#: DateTime
        ''' </summary>
        Public DtInicioF3_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_TipoAmbF3_empes
        ''' Tipo: tinyint
        ''' Tamanho: 1
        ''' Tipo c#: short
        ''' </summary>
        Public TipoAmbF3_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_DtInicioF4_empes
        ''' Tipo: smalldatetime
        ''' Tamanho: 4
        ''' Tipo c#: DateTime
        ''' </summary>
        Public DtInicioF4_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_TipoAmbF4_empes
        ''' Tipo: tinyint
        ''' Tamanho: 1
        ''' Tipo c#: short
        ''' </summary>
        Public TipoAmbF4_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_DtSEFIPAlocacao_empes
        ''' Tipo: smalldatetime
        ''' Tamanho: 4
        ''' Tipo c#: DateTime
        ''' </summary>
        Public DtSEFIPAlocacao_empes As Field

        ''' <summary>
        ''' TabelaRelativa: EmpresaESocial
        ''' Campo: ES_IndOptRegEletron_empes
        ''' Tipo: bit
        ''' Tamanho: 1
        ''' Tipo c#: bool
        ''' </summary>
        Public IndOptRegEletron_empes As Field
#End If

    End Class
#End Region

#Region " WhereClause "
    Partial Class WhereClause

    End Class
#End Region

#Region " Aggregate Clause "
    Partial Class AggregateClause

    End Class
#End Region

#End Region 'Where, Aggregate e MyFields

#Region "Propriedades"
    ''' <summary>
    ''' String view of an integer column: the setter parses the text with SetIntegerAsString, and
    ''' the getter formats the stored value back with GetIntegerAsString. Writing "" and then
    ''' reading gives "" again, because the column is set to null and a null column reads back as
    ''' String.Empty.
    ''' </summary>
    Public Overridable Property s_NumProcDeficiencia_empes() As String
        Set(ByVal Value As String)
            ' VB string equality treats Nothing as equal to String.Empty, so both an empty string
            ' and Nothing set the column to null instead of reaching the parser.
            If String.Empty = Value Then
                Me.SetColumnNull("NumProcDeficiencia_empes")
                Return
            End If
            Me.NumProcDeficiencia_empes = SetIntegerAsString(Value)
        End Set
        Get
            ' The null check comes before the field read, so a null column never reaches the
            ' GetIntegerAsString conversion.
            If Me.IsColumnNull("NumProcDeficiencia_empes") Then
                Return String.Empty
            Else
                Return GetIntegerAsString(Me.fields.NumProcDeficiencia_empes)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Same pattern as the integer property, but for a tinyint column through SetByteAsString and
    ''' GetByteAsString. The other TipoAmb and Ind byte properties below follow it column for
    ''' column.
    ''' </summary>
    Public Overridable Property s_IndContrSubstituida_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("IndContrSubstituida_empes")
                Return
            End If
            Me.IndContrSubstituida_empes = SetByteAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("IndContrSubstituida_empes") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.IndContrSubstituida_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_IndDesFolha_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("IndDesFolha_empes")
                Return
            End If
            Me.IndDesFolha_empes = SetByteAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("IndDesFolha_empes") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.IndDesFolha_empes)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Date column version of the same pattern: non-empty text is converted by SetDateTimeAsString,
    ''' and a null column reads as "". Each DtInicio property and s_DtSEFIPAlocacao_empes behave the
    ''' same way on their own columns.
    ''' </summary>
    Public Overridable Property s_DtInicioF1_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtInicioF1_empes")
                Return
            End If
            Me.DtInicioF1_empes = SetDateTimeAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("DtInicioF1_empes") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DtInicioF1_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_TipoAmbF1_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoAmbF1_empes")
                Return
            End If
            Me.TipoAmbF1_empes = SetByteAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("TipoAmbF1_empes") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.TipoAmbF1_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_DtInicioF2_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtInicioF2_empes")
                Return
            End If
            Me.DtInicioF2_empes = SetDateTimeAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("DtInicioF2_empes") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DtInicioF2_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_TipoAmbF2_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoAmbF2_empes")
                Return
            End If
            Me.TipoAmbF2_empes = SetByteAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("TipoAmbF2_empes") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.TipoAmbF2_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_DtInicioF3_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtInicioF3_empes")
                Return
            End If
            Me.DtInicioF3_empes = SetDateTimeAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("DtInicioF3_empes") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DtInicioF3_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_TipoAmbF3_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoAmbF3_empes")
                Return
            End If
            Me.TipoAmbF3_empes = SetByteAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("TipoAmbF3_empes") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.TipoAmbF3_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_DtInicioF4_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtInicioF4_empes")
                Return
            End If
            Me.DtInicioF4_empes = SetDateTimeAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("DtInicioF4_empes") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DtInicioF4_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_TipoAmbF4_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("TipoAmbF4_empes")
                Return
            End If
            Me.TipoAmbF4_empes = SetByteAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("TipoAmbF4_empes") Then
                Return String.Empty
            Else
                Return GetByteAsString(Me.fields.TipoAmbF4_empes)
            End If
        End Get
    End Property

    Public Overridable Property s_DtSEFIPAlocacao_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("DtSEFIPAlocacao_empes")
                Return
            End If
            Me.DtSEFIPAlocacao_empes = SetDateTimeAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("DtSEFIPAlocacao_empes") Then
                Return String.Empty
            Else
                Return GetDateTimeAsString(Me.fields.DtSEFIPAlocacao_empes)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Bit column version: non-empty text goes through SetBooleanAsString, and a null column reads
    ''' back as an empty string rather than a false value.
    ''' </summary>
    Public Overridable Property s_IndOptRegEletron_empes() As String
        Set(ByVal Value As String)
            If String.Empty = Value Then
                Me.SetColumnNull("IndOptRegEletron_empes")
                Return
            End If
            Me.IndOptRegEletron_empes = SetBooleanAsString(Value)
        End Set
        Get
            If Me.IsColumnNull("IndOptRegEletron_empes") Then
                Return String.Empty
            Else
                Return GetBooleanAsString(Me.fields.IndOptRegEletron_empes)
            End If
        End Get
    End Property

    ''' <summary>
    ''' The first read creates the WhereClause bound to this entity. Later reads return the same
    ''' instance, so conditions added through it accumulate on that single object.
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
    ''' Created lazily and cached in the same way as Where, so every caller shares one
    ''' AggregateClause tied to this entity.
    ''' </summary>
    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            If _aggregateClause Is Nothing Then
                _aggregateClause = New AggregateClause(Me)
            End If
            Return _aggregateClause
        End Get
    End Property

#End Region

#Region "INSERT,UPDATE e DELETE"

    ''' <summary>
    ''' Builds a positional INSERT over every parameter from CreateParameters. Column names come
    ''' from the parameter names, and the values are "?" markers that ADO fills in the order the
    ''' parameters were appended.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As UAUADODB.Command
        Dim cmd As New Command
        Dim sbWhere As New Text.StringBuilder
        Dim sbValues As New Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        ' CreateParameters must run first, because the loop below derives both the column list and
        ' the placeholder count from cmd.Parameters.
        CreateParameters(cmd)

        ' Each parameter adds one bracketed column and one "?", and each piece ends in a comma. A
        ' parameter named "@Empresa_empes" becomes "[Empresa_empes],", and any "@" is removed from
        ' the name.
        For Each p As Parameter In cmd.Parameters
            sbWhere.Append("[")
            sbWhere.Append(p.Name.Replace("@", ""))
            sbWhere.Append("],")
            sbValues.Append("?,")
        Next

        ' ToString(0, Length - 1) trims the trailing comma from both lists. With the parameters
        ' appended here, neither builder is empty, so the length never goes negative.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  " _
            , QuerySource _
            , sbWhere.ToString(0, sbWhere.Length - 1) _
            , sbValues.ToString(0, sbValues.Length - 1) _
        )

        Return cmd
    End Function

    ''' <summary>
    ''' Uses the same parameter set and order as the insert, so update and insert cover the same
    ''' columns.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command
        Dim cmd As New Command
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)

        ' GetSQLUpdate builds the SQL text from the parameter collection just filled, so it has to
        ' run after CreateParameters.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function

    ''' <summary>
    ''' Builds a delete keyed on the single primary key column. Only the key parameter is appended,
    ''' not the full column set.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command
        Dim sb As New Text.StringBuilder
        Dim cmd As New Command

        cmd.CommandType = CommandTypeEnum.adCmdText
        ' This parameter has to be in the collection before CriaDeclaracaoParametros runs, because
        ' that call builds its text from cmd.Parameters.
        cmd.Parameters.Append(Parameters.Empresa_empes)

        ' The command text starts with what CriaDeclaracaoParametros returns, and the DELETE
        ' statement is appended after it, so the statement comes last.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        With cmd
            .CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & Me.GetWherePrimaryKey

        End With

        Return cmd
    End Function

    ''' <summary>
    ''' Appends 48 parameters in a fixed order, starting with the key Empresa_empes. The insert
    ''' turns this order directly into its column list and "?" positions, so reordering, adding or
    ''' removing an entry here changes the generated SQL for both insert and update.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        cmd.Parameters.Append(Parameters.Empresa_empes)
        cmd.Parameters.Append(Parameters.CodSoftwareHouse_empes)
        cmd.Parameters.Append(Parameters.CodClasTributaria_empes)
        cmd.Parameters.Append(Parameters.TipoClasTributaria_empes)
        cmd.Parameters.Append(Parameters.IndCooperativa_empes)
        cmd.Parameters.Append(Parameters.IndConstrutora_empes)
        cmd.Parameters.Append(Parameters.IndDadosIsencao_empes)
        cmd.Parameters.Append(Parameters.SiglaMinisterio_empes)
        cmd.Parameters.Append(Parameters.NumCertificado_empes)
        cmd.Parameters.Append(Parameters.DataEmissaoCert_empes)
        cmd.Parameters.Append(Parameters.DataVenctoCert_empes)
        cmd.Parameters.Append(Parameters.NumProtRenovacao_empes)
        cmd.Parameters.Append(Parameters.DataProtRenovacao_empes)
        cmd.Parameters.Append(Parameters.DataDOU_empes)
        cmd.Parameters.Append(Parameters.NumPagDOU_empes)
        cmd.Parameters.Append(Parameters.IndInfoFGTS_empes)
        cmd.Parameters.Append(Parameters.FinanciamentoFGTS_empes)
        cmd.Parameters.Append(Parameters.DebitoAutomatico_empes)
        cmd.Parameters.Append(Parameters.AvisoSMS_empes)
        cmd.Parameters.Append(Parameters.AgendaRecolhimento_empes)
        cmd.Parameters.Append(Parameters.DataAlt_empes)
        cmd.Parameters.Append(Parameters.UsrAlt_empes)
        cmd.Parameters.Append(Parameters.IndAcordoIsencaoMulta_empes)
        cmd.Parameters.Append(Parameters.InfoComplementares_empes)
        cmd.Parameters.Append(Parameters.IndSocioOstensivo_empes)
        cmd.Parameters.Append(Parameters.IndSituacaoEspecial_empes)
        cmd.Parameters.Append(Parameters.IndSitucaoPesFis_empes)
        cmd.Parameters.Append(Parameters.ProcMenorAprendiz_empes)
        cmd.Parameters.Append(Parameters.ProcJudTerceiro_empes)
        cmd.Parameters.Append(Parameters.RegistroPonto_empes)
        cmd.Parameters.Append(Parameters.IndContratoAprendiz_empes)
        cmd.Parameters.Append(Parameters.IndEntidadeEducativa_empes)
        cmd.Parameters.Append(Parameters.IndContDeficiencia_empes)
        cmd.Parameters.Append(Parameters.IndTrabalhoTemporario_empes)
        cmd.Parameters.Append(Parameters.NumRegTrabalhoTemporario_empes)
        cmd.Parameters.Append(Parameters.NumProcDeficiencia_empes)
        cmd.Parameters.Append(Parameters.IndContrSubstituida_empes)
        cmd.Parameters.Append(Parameters.IndDesFolha_empes)
        cmd.Parameters.Append(Parameters.DtInicioF1_empes)
        cmd.Parameters.Append(Parameters.TipoAmbF1_empes)
        cmd.Parameters.Append(Parameters.DtInicioF2_empes)
        cmd.Parameters.Append(Parameters.TipoAmbF2_empes)
        cmd.Parameters.Append(Parameters.DtInicioF3_empes)
        cmd.Parameters.Append(Parameters.TipoAmbF3_empes)
        cmd.Parameters.Append(Parameters.DtInicioF4_empes)
        cmd.Parameters.Append(Parameters.TipoAmbF4_empes)
        cmd.Parameters.Append(Parameters.DtSEFIPAlocacao_empes)
        cmd.Parameters.Append(Parameters.IndOptRegEletron_empes)

    End Sub

    ''' <summary>
    ''' Names Empresa_empes as the only key column, which matches the single parameter that
    ''' GetDeleteCommand binds.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_empes"}
    End Function

#End Region

    ''' <summary>
    ''' Moves the cursor to a zero-based row by rewinding and stepping forward, and clamps Index
    ''' into range instead of raising an error.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or beyond RowCount makes RowCount - 1 steps from the first row. With
        ' RowCount 3 and Index 7, that is two MoveNext calls.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i As Integer = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' A zero or negative Index leaves the cursor on the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            ' An in-range Index makes exactly Index MoveNext calls. For example, Index 2 gives two
            ' steps from row 0, which lands on the third row. With RowCount 0, the first branch
            ' runs its loop from 0 to -2, so it does no steps at all.
            For i As Integer = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#Region "Colunas Mapeadas"

#End Region

#Region "JoinsProxy"

    ''' <summary>
    ''' The first read creates the proxy and registers it with the query. Later reads return the
    ''' cached proxy without calling SetJoins again, so the query keeps the same proxy that callers
    ''' modify.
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

#End Region

#Region "Validação"
#Region "Validaçoes Usuario"
    ''' <summary>
    ''' Runs the required-field checks on the info object before it is saved. Any
    ''' ExceptionValoresInvalidos raised there reaches the caller unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objEmpresaESocialInfo As EmpresaESocialInfo)
        Try

            Me.ValidaDadosNotNull(objEmpresaESocialInfo)

        Catch exValoresInvalidos As Exception
            ' A bare Throw rethrows the caught exception and keeps its original type and stack
            ' trace.
            Throw
        Finally

        End Try
    End Sub
#End Region
#Region "Validaçoes Delete"
    Private Sub ValidaDELETE(ByVal Empresa_empes As Short)
        Try

        Catch exValoresInvalidos As Exception
            Throw
        Finally

        End Try
    End Sub
#End Region
#Region "Validaçoes diversas"
    ''' <summary>
    ''' Checks each required field in turn and appends the name of each one that is empty. It raises
    ''' one exception at the end, so the caller learns about every missing field at once.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objEmpresaESocialInfo As EmpresaESocialInfo)

        ' Each missing field adds its name followed by a comma. With both fields missing, the
        ' message becomes "DataAlt_empes,UsrAlt_empes,", trailing comma included.
        Dim sMsgDadosVazio As String = ""
        Try

            ' DataAlt_empes is reported when it compares equal to the literal below. UsrAlt_empes
            ' is reported only when it is Nothing, so an empty-string user passes this check.
            If objEmpresaESocialInfo.DataAlt_empes = "#12:00:00 AM#" Then
                sMsgDadosVazio &= "DataAlt_empes,"
            End If
            If objEmpresaESocialInfo.UsrAlt_empes Is Nothing Then
                sMsgDadosVazio &= "UsrAlt_empes,"
            End If

            ' The exception is raised only when at least one name was collected. With both fields
            ' present, the method returns normally.
            If sMsgDadosVazio <> "" Then
                Throw New ExceptionValoresInvalidos("", sMsgDadosVazio)
            End If

        Catch exValoresInvalidos As Exception
            ' Rethrows unchanged, so the ExceptionValoresInvalidos and its list of field names
            ' reach ValidaDados and its caller as they were raised.
            Throw
        Finally

        End Try
    End Sub


#End Region


#End Region

End Class
