' Wraps the nullable columns of a parcel row in string properties, where an empty string stands
' for a database NULL. It also lazily builds the Where, Aggregate and Joins helpers and creates
' the ADO text commands for insert, update and delete. Insert and update both fill their
' parameters through CreateParameters, so that single append order sets the column order and the
' placeholder order for both. Delete binds only the four key parameters. Item moves the cursor by
' rewinding and stepping forward, and ValidaDados checks the required fields of an info object
' before use.
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery

Partial Public MustInherit Class _Parc_Proc
    Inherits SqlClientEntity

#Region " String Properties "

    ''' <summary>
    ''' Each s_ property follows the same pattern. A NULL column reads back as String.Empty, and any
    ''' other value is read through fields.&lt;name&gt; and formatted by the type-specific
    ''' GetXxxAsString helper. Setting an empty string writes NULL, and any other text is parsed by
    ''' the matching SetXxxAsString helper and stored through the typed property.
    ''' </summary>
    Public Overridable Property s_DtDocFisc_Proc() As String
        Get
            ' The null check runs before GetField, so the formatting helper is never given a NULL
            ' column value.
            If Me.IsColumnNull("DtDocFisc_Proc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DtDocFisc_Proc, "DtDocFisc_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            ' VB's string equality treats Nothing the same as an empty string, so assigning
            ' Nothing also clears the column to NULL.
            If String.Empty = value Then
                Me.SetColumnNull("DtDocFisc_Proc")
            Else
                ' The assignment goes through the typed DtDocFisc_Proc property rather than the
                ' raw column, so any rules that property applies also cover text set here.
                Me.DtDocFisc_Proc = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DtEnvio_Proc() As String
        Get
            If Me.IsColumnNull("DtEnvio_Proc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DtEnvio_Proc, "DtEnvio_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DtEnvio_Proc")
            Else
                Me.DtEnvio_Proc = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_AgCedente_Proc() As String
        Get
            If Me.IsColumnNull("AgCedente_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.AgCedente_Proc, "AgCedente_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("AgCedente_Proc")
            Else
                Me.AgCedente_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CodigoCedente_Proc() As String
        Get
            If Me.IsColumnNull("CodigoCedente_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CodigoCedente_Proc, "CodigoCedente_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodigoCedente_Proc")
            Else
                Me.CodigoCedente_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_NossoNumero_Proc() As String
        Get
            If Me.IsColumnNull("NossoNumero_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.NossoNumero_Proc, "NossoNumero_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NossoNumero_Proc")
            Else
                Me.NossoNumero_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ObraFisc_Proc() As String
        Get
            If Me.IsColumnNull("ObraFisc_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ObraFisc_Proc, "ObraFisc_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ObraFisc_Proc")
            Else
                Me.ObraFisc_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EndEntr_Proc() As String
        Get
            If Me.IsColumnNull("EndEntr_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.EndEntr_Proc, "EndEntr_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("EndEntr_Proc")
            Else
                Me.EndEntr_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_EndPag_Proc() As String
        Get
            If Me.IsColumnNull("EndPag_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.EndPag_Proc, "EndPag_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("EndPag_Proc")
            Else
                Me.EndPag_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Short-typed column: the text is parsed and formatted with the Short helpers, so it has to
    ''' fit that type's range.
    ''' </summary>
    Public Overridable Property s_NumReg_Proc() As String
        Get
            If Me.IsColumnNull("NumReg_Proc") Then
                Return String.Empty
            Else
                Return Me.GetShortAsString(Me.GetField(fields.NumReg_Proc, "NumReg_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("NumReg_Proc")
            Else
                Me.NumReg_Proc = Me.SetShortAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLanc_Proc() As String
        Get
            If Me.IsColumnNull("HistLanc_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.HistLanc_Proc, "HistLanc_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("HistLanc_Proc")
            Else
                Me.HistLanc_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_CategMovFin_Proc() As String
        Get
            If Me.IsColumnNull("CategMovFin_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.CategMovFin_Proc, "CategMovFin_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CategMovFin_Proc")
            Else
                Me.CategMovFin_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_HistLancPago_Proc() As String
        Get
            If Me.IsColumnNull("HistLancPago_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.HistLancPago_Proc, "HistLancPago_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("HistLancPago_Proc")
            Else
                Me.HistLancPago_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_ConvenioConta_Proc() As String
        Get
            If Me.IsColumnNull("ConvenioConta_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.ConvenioConta_Proc, "ConvenioConta_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("ConvenioConta_Proc")
            Else
                Me.ConvenioConta_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataAprovEmissao_proc() As String
        Get
            If Me.IsColumnNull("DataAprovEmissao_proc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataAprovEmissao_proc, "DataAprovEmissao_proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataAprovEmissao_proc")
            Else
                Me.DataAprovEmissao_proc = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_UsrAprovEmissao_proc() As String
        Get
            If Me.IsColumnNull("UsrAprovEmissao_proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.UsrAprovEmissao_proc, "UsrAprovEmissao_proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("UsrAprovEmissao_proc")
            Else
                Me.UsrAprovEmissao_proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_DataInicioCorrecao_Proc() As String
        Get
            If Me.IsColumnNull("DataInicioCorrecao_Proc") Then
                Return String.Empty
            Else
                Return Me.GetDateTimeAsString(Me.GetField(fields.DataInicioCorrecao_Proc, "DataInicioCorrecao_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("DataInicioCorrecao_Proc")
            Else
                Me.DataInicioCorrecao_Proc = Me.SetDateTimeAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_IndiceReajuste_proc() As String
        Get
            If Me.IsColumnNull("IndiceReajuste_proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.IndiceReajuste_proc, "IndiceReajuste_proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("IndiceReajuste_proc")
            Else
                Me.IndiceReajuste_proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Boolean column: the stored flag round-trips through GetBooleanAsString and
    ''' SetBooleanAsString, and an empty string still means NULL rather than False.
    ''' </summary>
    Public Overridable Property s_EnviadoComoRiscoSacado_proc() As String
        Get
            If Me.IsColumnNull("EnviadoComoRiscoSacado_proc") Then
                Return String.Empty
            Else
                Return Me.GetBooleanAsString(Me.GetField(fields.EnviadoComoRiscoSacado_proc, "EnviadoComoRiscoSacado_proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("EnviadoComoRiscoSacado_proc")
            Else
                Me.EnviadoComoRiscoSacado_proc = Me.SetBooleanAsString(value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Integer column, handled with the Integer helpers.
    ''' </summary>
    Public Overridable Property s_CodPesNovoBeneficiario_proc() As String
        Get
            If Me.IsColumnNull("CodPesNovoBeneficiario_proc") Then
                Return String.Empty
            Else
                Return Me.GetIntegerAsString(Me.GetField(fields.CodPesNovoBeneficiario_proc, "CodPesNovoBeneficiario_proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("CodPesNovoBeneficiario_proc")
            Else
                Me.CodPesNovoBeneficiario_proc = Me.SetIntegerAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PixCopiaCola_Proc() As String
        Get
            If Me.IsColumnNull("PixCopiaCola_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.PixCopiaCola_Proc, "PixCopiaCola_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PixCopiaCola_Proc")
            Else
                Me.PixCopiaCola_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

    Public Overridable Property s_PixTxid_Proc() As String
        Get
            If Me.IsColumnNull("PixTxid_Proc") Then
                Return String.Empty
            Else
                Return Me.GetStringAsString(Me.GetField(fields.PixTxid_Proc, "PixTxid_Proc"))
            End If
        End Get
        Set(ByVal value As String)
            If String.Empty = value Then
                Me.SetColumnNull("PixTxid_Proc")
            Else
                Me.PixTxid_Proc = Me.SetStringAsString(value)
            End If
        End Set
    End Property

#End Region

#Region " Where Clause "
    ''' <summary>
    ''' The WhereClause is created on first access and bound to this entity. Every later call
    ''' returns that same instance, so conditions set through one reference can be seen through all
    ''' of them.
    ''' </summary>
    Public ReadOnly Property Where() As WhereClause
        Get
            If _whereClause Is Nothing Then
                _whereClause = New WhereClause(Me)
            End If
            Return _whereClause
        End Get
    End Property
#End Region

#Region " Aggregate Clause "
    ''' <summary>
    ''' Created lazily and cached the same way as Where, bound to this entity.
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

#Region "Insert, Update, Delete Methods"

#Region "Insert"

    ''' <summary>
    ''' Builds an INSERT over every parameter from CreateParameters. The column list comes from the
    ''' parameter names, and each value is a positional placeholder.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass()
        Dim names As New Text.StringBuilder
        Dim values As New Text.StringBuilder
        cmd.CommandType = CommandTypeEnum.adCmdText

        CreateParameters(cmd)
        For Each param As Parameter In cmd.Parameters
            ' The column name is the parameter name with "@" removed, so each parameter must be
            ' named after its column. For example, @Obra_Proc becomes [Obra_Proc],.
            names.Append("[" & param.Name.Replace("@", "") & "],")
            ' ADO binds ? placeholders by position, so the values line up with the columns only
            ' because both lists are built in the same loop over the same parameter order.
            values.Append("?,")
        Next

        ' ToString(0, Length - 1) drops the trailing comma from each list. With parameters @A and
        ' @B, the text becomes INSERT INTO [source] ([A],[B]) VALUES (?,?). CreateParameters
        ' always appends 55 parameters, so neither list is ever empty here.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, names.ToString(0, names.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd
    End Function
#End Region

#Region "Update"

    ''' <summary>
    ''' Update binds the same full parameter set as insert, and GetSQLUpdate builds the SQL text
    ''' from that parameter collection.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As Command
        Dim cmd As Command = New CommandClass()

        cmd.CommandType = CommandTypeEnum.adCmdText

        ' Gera os parametros
        CreateParameters(cmd)

        ' CreateParameters must run first, because the text is derived from the parameters already
        ' appended to cmd.
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd
    End Function
#End Region

#Region "Delete"

    ''' <summary>
    ''' Delete binds only the four key parameters, not the full column set used by insert and
    ''' update.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim pk As New Text.StringBuilder
        Dim cmd As Command = New CommandClass()
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_proc)
        cmd.Parameters.Append(Parameters.Num_Proc)
        cmd.Parameters.Append(Parameters.NumParc_Proc)
        cmd.Parameters.Append(Parameters.Obra_Proc)
        ' The text produced from the bound parameters comes first, and the DELETE statement is
        ' appended after it with &=. Swapping these two steps would overwrite the parameter text.
        cmd.CommandText = Talledex.UAU.DAL.UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        ' The WHERE condition comes from GetWherePrimaryKey, so the row to delete is chosen by the
        ' key columns alone.
        cmd.CommandText &= "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey
        Return cmd
    End Function
#End Region

#Region "Create Parameters"

    ''' <summary>
    ''' This append order is the single source of column order for INSERT and of parameter order for
    ''' UPDATE. A new column needs its Parameters entry appended here, or it will not be written.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        ' The four key columns are appended first, followed by the data columns.
        cmd.Parameters.Append(Parameters.Empresa_proc)
        cmd.Parameters.Append(Parameters.Obra_Proc)
        cmd.Parameters.Append(Parameters.Num_Proc)
        cmd.Parameters.Append(Parameters.NumParc_Proc)
        cmd.Parameters.Append(Parameters.DtVencParc_Proc)
        cmd.Parameters.Append(Parameters.DtPagParc_Proc)
        cmd.Parameters.Append(Parameters.ValorParc_Proc)
        cmd.Parameters.Append(Parameters.ProvParc_Proc)
        cmd.Parameters.Append(Parameters.VlDocFisc_Proc)
        cmd.Parameters.Append(Parameters.StatusParc_proc)
        cmd.Parameters.Append(Parameters.BanContParc_proc)
        cmd.Parameters.Append(Parameters.Conta_Proc)
        cmd.Parameters.Append(Parameters.TipopagParc_proc)
        cmd.Parameters.Append(Parameters.PrioParc_Proc)
        cmd.Parameters.Append(Parameters.UsrConfDt_Proc)
        cmd.Parameters.Append(Parameters.UsrConfVl_Proc)
        cmd.Parameters.Append(Parameters.UsrConfQdade_Proc)
        cmd.Parameters.Append(Parameters.UsrConfEmiss_Proc)
        cmd.Parameters.Append(Parameters.Conf_Proc)
        cmd.Parameters.Append(Parameters.ConfEmissao_Proc)
        cmd.Parameters.Append(Parameters.TipoChq_Proc)
        cmd.Parameters.Append(Parameters.ChqNome_Proc)
        cmd.Parameters.Append(Parameters.AcrescParc_Proc)
        cmd.Parameters.Append(Parameters.DescParc_Proc)
        cmd.Parameters.Append(Parameters.DocEntreg_Proc)
        cmd.Parameters.Append(Parameters.DataConfDt_Proc)
        cmd.Parameters.Append(Parameters.DataConfVl_Proc)
        cmd.Parameters.Append(Parameters.DataConfQdade_Proc)
        cmd.Parameters.Append(Parameters.CodigoBarra_Proc)
        cmd.Parameters.Append(Parameters.StatusBoleto_Proc)
        cmd.Parameters.Append(Parameters.Grupo_Proc)
        cmd.Parameters.Append(Parameters.DocFiscal_Proc)
        cmd.Parameters.Append(Parameters.ObsPag_Proc)
        cmd.Parameters.Append(Parameters.ObsEntreg_Proc)
        ' The date and string columns from here on are the same ones wrapped by the s_ properties
        ' above.
        cmd.Parameters.Append(Parameters.DtDocFisc_Proc)
        cmd.Parameters.Append(Parameters.DtEnvio_Proc)
        cmd.Parameters.Append(Parameters.AgCedente_Proc)
        cmd.Parameters.Append(Parameters.CodigoCedente_Proc)
        cmd.Parameters.Append(Parameters.NossoNumero_Proc)
        cmd.Parameters.Append(Parameters.ObraFisc_Proc)
        cmd.Parameters.Append(Parameters.EndEntr_Proc)
        cmd.Parameters.Append(Parameters.EndPag_Proc)
        cmd.Parameters.Append(Parameters.NumReg_Proc)
        cmd.Parameters.Append(Parameters.HistLanc_Proc)
        cmd.Parameters.Append(Parameters.CategMovFin_Proc)
        cmd.Parameters.Append(Parameters.HistLancPago_Proc)
        cmd.Parameters.Append(Parameters.ConvenioConta_Proc)
        cmd.Parameters.Append(Parameters.DataAprovEmissao_proc)
        cmd.Parameters.Append(Parameters.UsrAprovEmissao_proc)
        cmd.Parameters.Append(Parameters.DataInicioCorrecao_Proc)
        cmd.Parameters.Append(Parameters.IndiceReajuste_proc)
        cmd.Parameters.Append(Parameters.EnviadoComoRiscoSacado_proc)
        cmd.Parameters.Append(Parameters.CodPesNovoBeneficiario_proc)
        cmd.Parameters.Append(Parameters.PixCopiaCola_Proc)
        ' The last of 55 parameters; the INSERT placeholder count follows from this total.
        cmd.Parameters.Append(Parameters.PixTxid_Proc)

    End Sub
#End Region

#End Region

    ''' <summary>
    ''' Names the four key columns for the base class, whose key-based operations such as
    ''' GetWherePrimaryKey rely on them.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_proc", "NumParc_Proc", "Num_Proc", "Obra_Proc"}
    End Function

#Region " ItemXXX Methods "

    ''' <summary>
    ''' Positions the cursor on a zero-based row by rewinding and calling MoveNext, so each call
    ''' costs time in proportion to Index.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An Index at or past RowCount calls MoveNext RowCount - 1 times. With RowCount 3 and
        ' Index 7 there are two calls. On an empty set, Index 0 takes this branch and only
        ' rewinds, because the loop runs 0 to -2.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Index 0 and any negative Index just rewind to the first row.
            Me.Rewind()
        Else
            Me.Rewind()
            ' The loop runs Index times. Index 2 makes two MoveNext calls from the rewound
            ' position, which lands on the third row.
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

#End Region

#Region " JoinsProxy Implementation "
    ''' <summary>
    ''' On first access the proxy is created and passed to Query.SetJoins once. Later calls return
    ''' the same proxy without registering it again.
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

#Region " Validações "

    ''' <summary>
    ''' Only the not-null check runs. The bare Throw rethrows the original exception with its stack
    ''' intact.
    ''' </summary>
    Private Sub ValidaDados(ByVal objParc_ProcInfo As Parc_ProcInfo)
        Try
            ValidaDadosNotNull(objParc_ProcInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_proc As Int16 _
                                      , ByVal NumParc_Proc As Int16 _
                                      , ByVal Num_Proc As Int32 _
                                      , ByVal Obra_Proc As String _
                                      )
        Try


        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Collects the names of required fields that are Nothing into a comma-separated list and
    ''' raises a single exception that lists them all.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objParc_ProcInfo As Parc_ProcInfo)

        Dim strCampos As String = ""

        Try
            ' Obra_Proc is the only field checked, and only for Nothing. A value that is present
            ' but empty passes.
            If objParc_ProcInfo.Obra_Proc Is Nothing Then
                strCampos &= "Obra_Proc,"
            End If

            ' Each name is added with a trailing comma, so a single missing field gives
            ' "Obra_Proc,". An empty list means every checked field was present.
            If strCampos <> "" Then
                ' The collected list goes as the second argument. The first argument is passed
                ' empty.
                Throw New ExceptionValoresInvalidos("", strCampos)
            End If
        Catch ex As Exception
            ' The bare Throw passes the validation exception, or any other error, on to the caller
            ' unchanged.
            Throw
        End Try

    End Sub
#End Region

End Class
