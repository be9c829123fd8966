' Part of an abstract entity over SqlClientEntity for the VendasRecebidas table, with string views
' of typed columns, lazily built query helpers, the INSERT, UPDATE and DELETE commands, row
' navigation and validation of required fields. Each s_ property maps an empty string to a column
' NULL and otherwise passes the text through a typed conversion helper into the matching typed
' property. CreateParameters fixes one ordered parameter list that both GetInsertCommand and
' GetUpdateCommand build their SQL from. GetDeleteCommand appends only the three key parameters,
' which must match GetPrimaryKeyFields. ValidaDados runs ValidaDadosNotNull, which gathers every
' missing required field and throws once for all of them.
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB
Imports System.Text
Imports Talledex.UAU.DAL


Partial Public MustInherit Class _VendasRecebidas
    Inherits SqlClientEntity

#Region "Propriedades"


#Region "ValProvisaoLongoCessao_vrec"

    ''' <summary>
    ''' String view of a Double column: a NULL column reads as an empty string, and a write of empty
    ''' text stores NULL. Any other text goes through SetDoubleAsString into the typed property. The
    ''' s_ properties below follow the same pattern and differ only in the conversion helpers they
    ''' call.
    ''' </summary>
    Public Overridable Property s_ValProvisaoLongoCessao_vrec() As String
        Get
            If IsColumnNull("ValProvisaoLongoCessao_vrec") Then Return String.Empty
            Return GetDoubleAsString(Me.GetField(fields.ValProvisaoLongoCessao_vrec, "ValProvisaoLongoCessao_vrec"))
        End Get
        Set(ByVal Value As String)

            ' In Visual Basic, the = operator treats a Nothing string as equal to String.Empty. So
            ' both "" and Nothing reach SetColumnNull, and Exit Property skips the conversion,
            ' which never sees empty text.
            If String.Empty = Value Then
                SetColumnNull("ValProvisaoLongoCessao_vrec")
                Exit Property
            End If

            Me.ValProvisaoLongoCessao_vrec = SetDoubleAsString(Value)
        End Set
    End Property

#End Region

#Region "CapProvisaoCurtoBaixa_vrec"

    Public Overridable Property s_CapProvisaoCurtoBaixa_vrec() As String
        Get
            If IsColumnNull("CapProvisaoCurtoBaixa_vrec") Then Return String.Empty
            ' Text column: GetStringAsString and SetStringAsString carry the value, so the column
            ' round-trips as text, and only an empty value becomes NULL.
            Return GetStringAsString(Me.GetField(fields.CapProvisaoCurtoBaixa_vrec, "CapProvisaoCurtoBaixa_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("CapProvisaoCurtoBaixa_vrec")
                Exit Property
            End If

            Me.CapProvisaoCurtoBaixa_vrec = SetStringAsString(Value)
        End Set
    End Property

#End Region

#Region "CapProvisaoLongoBaixa_vrec"

    Public Overridable Property s_CapProvisaoLongoBaixa_vrec() As String
        Get
            If IsColumnNull("CapProvisaoLongoBaixa_vrec") Then Return String.Empty
            Return GetStringAsString(Me.GetField(fields.CapProvisaoLongoBaixa_vrec, "CapProvisaoLongoBaixa_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("CapProvisaoLongoBaixa_vrec")
                Exit Property
            End If

            Me.CapProvisaoLongoBaixa_vrec = SetStringAsString(Value)
        End Set
    End Property

#End Region

#Region "HistLancBaixaProvisao_vrec"

    Public Overridable Property s_HistLancBaixaProvisao_vrec() As String
        Get
            If IsColumnNull("HistLancBaixaProvisao_vrec") Then Return String.Empty
            Return GetStringAsString(Me.GetField(fields.HistLancBaixaProvisao_vrec, "HistLancBaixaProvisao_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("HistLancBaixaProvisao_vrec")
                Exit Property
            End If

            Me.HistLancBaixaProvisao_vrec = SetStringAsString(Value)
        End Set
    End Property

#End Region

#Region "Validador_vrec"

    Public Overridable Property s_Validador_vrec() As String
        Get
            If IsColumnNull("Validador_vrec") Then Return String.Empty
            Return GetDoubleAsString(Me.GetField(fields.Validador_vrec, "Validador_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("Validador_vrec")
                Exit Property
            End If

            Me.Validador_vrec = SetDoubleAsString(Value)
        End Set
    End Property

#End Region

#Region "JurosAnual_vrec"

    Public Overridable Property s_JurosAnual_vrec() As String
        Get
            If IsColumnNull("JurosAnual_vrec") Then Return String.Empty
            ' Uses the Byte pair of helpers, GetByteAsString and SetByteAsString, unlike the
            ' Double and Short columns around it.
            Return GetByteAsString(Me.GetField(fields.JurosAnual_vrec, "JurosAnual_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("JurosAnual_vrec")
                Exit Property
            End If

            Me.JurosAnual_vrec = SetByteAsString(Value)
        End Set
    End Property

#End Region

#Region "PeriodoMesJuros_vrec"

    Public Overridable Property s_PeriodoMesJuros_vrec() As String
        Get
            If IsColumnNull("PeriodoMesJuros_vrec") Then Return String.Empty
            Return GetShortAsString(Me.GetField(fields.PeriodoMesJuros_vrec, "PeriodoMesJuros_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("PeriodoMesJuros_vrec")
                Exit Property
            End If

            Me.PeriodoMesJuros_vrec = SetShortAsString(Value)
        End Set
    End Property

#End Region

#Region "ValPrestServico_vrec"

    Public Overridable Property s_ValPrestServico_vrec() As String
        Get
            If IsColumnNull("ValPrestServico_vrec") Then Return String.Empty
            Return GetDoubleAsString(Me.GetField(fields.ValPrestServico_vrec, "ValPrestServico_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("ValPrestServico_vrec")
                Exit Property
            End If

            Me.ValPrestServico_vrec = SetDoubleAsString(Value)
        End Set
    End Property

#End Region

#Region "AnteciparCorrecaoProxPer_vrec"

    Public Overridable Property s_AnteciparCorrecaoProxPer_vrec() As String
        Get
            If IsColumnNull("AnteciparCorrecaoProxPer_vrec") Then Return String.Empty
            ' Boolean column: the text read here comes from GetBooleanAsString, and text written
            ' must be something SetBooleanAsString accepts.
            Return GetBooleanAsString(Me.GetField(fields.AnteciparCorrecaoProxPer_vrec, "AnteciparCorrecaoProxPer_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("AnteciparCorrecaoProxPer_vrec")
                Exit Property
            End If

            Me.AnteciparCorrecaoProxPer_vrec = SetBooleanAsString(Value)
        End Set
    End Property

#End Region

#Region "RET_vrec"

    Public Overridable Property s_RET_vrec() As String
        Get
            If IsColumnNull("RET_vrec") Then Return String.Empty
            Return GetBooleanAsString(Me.GetField(fields.RET_vrec, "RET_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("RET_vrec")
                Exit Property
            End If

            Me.RET_vrec = SetBooleanAsString(Value)
        End Set
    End Property

#End Region

#Region "NumRet_vrec"

    Public Overridable Property s_NumRet_vrec() As String
        Get
            If IsColumnNull("NumRet_vrec") Then Return String.Empty
            Return GetShortAsString(Me.GetField(fields.NumRet_vrec, "NumRet_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("NumRet_vrec")
                Exit Property
            End If

            Me.NumRet_vrec = SetShortAsString(Value)
        End Set
    End Property

#End Region

#Region "NumCsf_vrec"

    Public Overridable Property s_NumCsf_vrec() As String
        Get
            If IsColumnNull("NumCsf_vrec") Then Return String.Empty
            ' Integer column, converted through GetIntegerAsString and SetIntegerAsString, while
            ' NumRet_vrec above uses the Short helpers.
            Return GetIntegerAsString(Me.GetField(fields.NumCsf_vrec, "NumCsf_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("NumCsf_vrec")
                Exit Property
            End If

            Me.NumCsf_vrec = SetIntegerAsString(Value)
        End Set
    End Property

#End Region

#Region "UtilizarDescUltimaParc_vrec"

    Public Overridable Property s_UtilizarDescUltimaParc_vrec() As String
        Get
            If IsColumnNull("UtilizarDescUltimaParc_vrec") Then Return String.Empty
            Return GetBooleanAsString(Me.GetField(fields.UtilizarDescUltimaParc_vrec, "UtilizarDescUltimaParc_vrec"))
        End Get
        Set(ByVal Value As String)

            If String.Empty = Value Then
                SetColumnNull("UtilizarDescUltimaParc_vrec")
                Exit Property
            End If

            Me.UtilizarDescUltimaParc_vrec = SetBooleanAsString(Value)
        End Set
    End Property
#End Region


#Region "ClauseWhere Classes"

    Public ReadOnly Property Where() As WhereClause
        Get
            ' The clause is built once and kept in _whereClause. Every later call returns that
            ' same instance, so whatever state it holds carries over between calls.
            If Me._whereClause Is Nothing Then
                Me._whereClause = New WhereClause(Me)
            End If
            Return Me._whereClause
        End Get
    End Property

#End Region

#Region "ClauseAggreate Classes"

    Public ReadOnly Property Aggregate() As AggregateClause
        Get
            ' Same lazy pattern as Where: the first access builds the AggregateClause bound to
            ' this entity, and later accesses reuse it.
            If Me._aggregateClause Is Nothing Then
                Me._aggregateClause = New AggregateClause(Me)
            End If
            Return Me._aggregateClause
        End Get
    End Property

#End Region


#End Region

#Region "Metodos"

#Region "Commands INSERT UPDATE DELETE"

    ''' <summary>
    ''' Builds a positional INSERT from the full parameter list: each parameter name, with any "@"
    ''' removed, becomes a bracketed column, and each one adds a "?" placeholder. Values therefore
    ''' bind by position in CreateParameters order.
    ''' </summary>
    Protected Overrides Function GetInsertCommand() As Command
        Dim cmd As Command = New CommandClass
        Dim sqlFIELD As New StringBuilder
        Dim sqlVALUES As New StringBuilder

        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        ' For parameters named "@A" and "@B", the loop yields "[A],[B]," and "?,?,". The
        ' ToString(0, Length - 1) calls below drop the final comma to give "[A],[B]" and "?,?".
        ' The trimming relies on CreateParameters appending at least one parameter.
        For Each p As Parameter In cmd.Parameters
            sqlFIELD.Append("[")
            sqlFIELD.Append(p.Name.Replace("@", ""))
            sqlFIELD.Append("],")
            sqlVALUES.Append("?,")
        Next
        ' QuerySource is wrapped in brackets as the table name, and the two trimmed lists fill the
        ' column and VALUES parts.
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", QuerySource, sqlFIELD.ToString(0, sqlFIELD.Length - 1), sqlVALUES.ToString(0, sqlVALUES.Length - 1))
        Return cmd
    End Function

    ''' <summary>
    ''' Pega o comando de UPDATE
    ''' </summary>
    ''' <returns>cmd</returns>
    ''' <remarks>Os parametros não serão iguais a tabela caso a tabela tenha um campo com o nome IDENTITY</remarks>
    Protected Overrides Function GetUpdateCommand() As Command
        ' Uses the same full parameter set as the insert, and GetSQLUpdate builds the statement
        ' text from that collection.
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        CreateParameters(cmd)
        cmd.CommandText = GetSQLUpdate(cmd.Parameters)
        Return cmd
    End Function

    ''' <summary>
    ''' Only the three key parameters are appended, in the same order as GetPrimaryKeyFields. The
    ''' WHERE text comes from GetWherePrimaryKey, so the two must stay in step.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As Command
        Dim sql As New StringBuilder
        Dim cmd As Command = New CommandClass
        cmd.CommandType = CommandTypeEnum.adCmdText
        cmd.Parameters.Append(Parameters.Empresa_vrec)
        cmd.Parameters.Append(Parameters.Num_VRec)
        cmd.Parameters.Append(Parameters.Obra_VRec)

        ' CriaDeclaracaoParametros reads the parameters already on cmd, so the three Append calls
        ' must run before it. Its output becomes the start of the command text, and the DELETE
        ' statement is concatenated after it.
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText &= "DELETE FROM [" & QuerySource & "] WHERE " & GetWherePrimaryKey()
        Return cmd
    End Function

#End Region

#Region "Create Parameters"

    ''' <summary>
    ''' Appends 91 parameters in a fixed order, key columns first. GetInsertCommand turns this order
    ''' into its column list and "?" placeholders, and GetUpdateCommand passes the same collection
    ''' to GetSQLUpdate. A new column must be appended here, or neither statement will include it.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As Command)

        cmd.Parameters.Append(Parameters.Empresa_vrec)
        cmd.Parameters.Append(Parameters.Num_VRec)
        cmd.Parameters.Append(Parameters.Obra_VRec)
        cmd.Parameters.Append(Parameters.Contrato_VRec)
        cmd.Parameters.Append(Parameters.Vendedor_VRec)
        cmd.Parameters.Append(Parameters.Cliente_VRec)
        cmd.Parameters.Append(Parameters.ValorTot_VRec)
        cmd.Parameters.Append(Parameters.Juros_VRec)
        cmd.Parameters.Append(Parameters.Multa_VRec)
        cmd.Parameters.Append(Parameters.Desconto_VRec)
        cmd.Parameters.Append(Parameters.User_VRec)
        cmd.Parameters.Append(Parameters.IntExt_VRec)
        cmd.Parameters.Append(Parameters.Data_VRec)
        cmd.Parameters.Append(Parameters.Status_VRec)
        cmd.Parameters.Append(Parameters.UserStatus_VRec)
        cmd.Parameters.Append(Parameters.Acrescimo_VRec)
        cmd.Parameters.Append(Parameters.PlanoIndexador_VRec)
        cmd.Parameters.Append(Parameters.JurContrato_VRec)
        cmd.Parameters.Append(Parameters.Adiantamento_VRec)
        cmd.Parameters.Append(Parameters.StatusEscritura_VRec)
        cmd.Parameters.Append(Parameters.StatusCobranca_VRec)
        cmd.Parameters.Append(Parameters.VlrCorretagem_VRec)
        cmd.Parameters.Append(Parameters.VlrLiberarCorretor_VRec)
        cmd.Parameters.Append(Parameters.ReajusteAnual_VRec)
        cmd.Parameters.Append(Parameters.GerarResiduo_VRec)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_VRec)
        cmd.Parameters.Append(Parameters.RetroagirIdx_VRec)
        cmd.Parameters.Append(Parameters.DataBaseResiduo_Vrec)
        cmd.Parameters.Append(Parameters.CorrecaoAtr_VRec)
        cmd.Parameters.Append(Parameters.CorrecaoProRata_VRec)
        cmd.Parameters.Append(Parameters.Anexos_Vrec)
        cmd.Parameters.Append(Parameters.DataCessao_Vrec)
        cmd.Parameters.Append(Parameters.DataCancel_Vrec)
        cmd.Parameters.Append(Parameters.CodDvg_Vrec)
        cmd.Parameters.Append(Parameters.NumFin_Vrec)
        cmd.Parameters.Append(Parameters.AniversarioContr_Vrec)
        cmd.Parameters.Append(Parameters.CobrarTaxaBol_Vrec)
        cmd.Parameters.Append(Parameters.DataCad_Vrec)
        cmd.Parameters.Append(Parameters.AlmoxCentral_Vrec)
        cmd.Parameters.Append(Parameters.ObraFiscal_Vrec)
        cmd.Parameters.Append(Parameters.TipoVenda_VRec)
        cmd.Parameters.Append(Parameters.DiaRepasse_VRec)
        cmd.Parameters.Append(Parameters.ValProvisaoCurto_Vrec)
        cmd.Parameters.Append(Parameters.ValProvisaoLongo_VRec)
        cmd.Parameters.Append(Parameters.CapProvisaoCurto_Vrec)
        cmd.Parameters.Append(Parameters.CapProvisaoLongo_Vrec)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_Vrec)
        cmd.Parameters.Append(Parameters.AntecipaCorrecao_Vrec)
        cmd.Parameters.Append(Parameters.CobrarJurosRecPosChave_Vrec)
        cmd.Parameters.Append(Parameters.DataIniContrato_Vrec)
        cmd.Parameters.Append(Parameters.DataFimContrato_Vrec)
        cmd.Parameters.Append(Parameters.TipoFianca_vrec)
        cmd.Parameters.Append(Parameters.Txt1Fianca_vrec)
        cmd.Parameters.Append(Parameters.Txt2Fianca_vrec)
        cmd.Parameters.Append(Parameters.Txt3Fianca_vrec)
        cmd.Parameters.Append(Parameters.DataFianca_vrec)
        cmd.Parameters.Append(Parameters.ValFianca_vrec)
        cmd.Parameters.Append(Parameters.NomeSegIncendio_vrec)
        cmd.Parameters.Append(Parameters.ApoliceSegIncendio_vrec)
        cmd.Parameters.Append(Parameters.ValSegIncendio_vrec)
        cmd.Parameters.Append(Parameters.DataVencSegIncendio_vrec)
        cmd.Parameters.Append(Parameters.MultaFracionada_Vrec)
        cmd.Parameters.Append(Parameters.AntecipaJurosLinear_vrec)
        cmd.Parameters.Append(Parameters.ValDescontoImposto_vrec)
        cmd.Parameters.Append(Parameters.PeriodoMesReajuste_vrec)
        cmd.Parameters.Append(Parameters.HistLanc_vrec)
        cmd.Parameters.Append(Parameters.HistLancRec_vrec)
        cmd.Parameters.Append(Parameters.HistLancJurosCorrecao_vrec)
        cmd.Parameters.Append(Parameters.ZerarCorrecaoNegativa_vrec)
        cmd.Parameters.Append(Parameters.JuroAtrasoMensal_vrec)
        cmd.Parameters.Append(Parameters.CorrecaoCrescente_VRec)
        cmd.Parameters.Append(Parameters.SPEDPisCofins_vrec)
        cmd.Parameters.Append(Parameters.CorrecaoAtrasoPerson_vrec)
        cmd.Parameters.Append(Parameters.ContratoCEF_vrec)
        cmd.Parameters.Append(Parameters.Atividade_vrec)
        cmd.Parameters.Append(Parameters.ValProvisaoCurtoBaixa_vrec)
        cmd.Parameters.Append(Parameters.ValProvisaoLongoBaixa_vrec)
        cmd.Parameters.Append(Parameters.ValProvisaoCurtoCessao_vrec)
        cmd.Parameters.Append(Parameters.ValProvisaoLongoCessao_vrec)
        cmd.Parameters.Append(Parameters.CapProvisaoCurtoBaixa_vrec)
        cmd.Parameters.Append(Parameters.CapProvisaoLongoBaixa_vrec)
        cmd.Parameters.Append(Parameters.HistLancBaixaProvisao_vrec)
        cmd.Parameters.Append(Parameters.Validador_vrec)
        cmd.Parameters.Append(Parameters.JurosAnual_vrec)
        cmd.Parameters.Append(Parameters.PeriodoMesJuros_vrec)
        cmd.Parameters.Append(Parameters.ValPrestServico_vrec)
        cmd.Parameters.Append(Parameters.AnteciparCorrecaoProxPer_vrec)
        cmd.Parameters.Append(Parameters.RET_vrec)
        cmd.Parameters.Append(Parameters.NumRet_vrec)
        cmd.Parameters.Append(Parameters.NumCsf_vrec)
        cmd.Parameters.Append(Parameters.UtilizarDescUltimaParc_vrec)
    End Sub

#End Region

#Region "Primary Keys"

    ''' <summary>
    ''' Key columns in the same order as the parameters appended in GetDeleteCommand. A change here
    ''' needs the same change there.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_vrec", "Num_VRec", "Obra_VRec"}
    End Function

#End Region

#Region "Navegations"

    ''' <summary>
    ''' Positions the cursor on the zero-based row Index by rewinding and then calling MoveNext
    ''' Index times. Out-of-range indexes are clamped to the first or last row rather than rejected.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        ' An Index at or beyond RowCount stops on the last row. It steps RowCount - 1 times
        ' from the start. For example, RowCount 3 and Index 5 give two MoveNext calls.
        If Index >= RowCount Then
            Rewind()
            ' With no rows, RowCount 0 and any Index of 0 or more enter this branch. The loop runs
            ' 0 To -2, so no MoveNext is called and only Rewind takes effect.
            For i As Integer = 0 To RowCount - 2
                MoveNext()
            Next
        Else
            ' Zero and negative indexes both land on the first row. For example, Index -4 only
            ' rewinds.
            If Index <= 0 Then
                Rewind()
            Else
                Rewind()
                ' For Index 2 with RowCount 5, the loop runs for i = 0 and 1, so two MoveNext
                ' calls leave the cursor on the third row.
                For i As Integer = 0 To Index - 1
                    MoveNext()
                Next
            End If
        End If
    End Sub

#End Region

#Region "Joins Class"

    ''' <summary>
    ''' Utilizada para fazer joins de consultas
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            ' The proxy is created and passed to Query.SetJoins only on first access. Every later
            ' call returns the instance Query already holds, so joins added through it reach the
            ' query.
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(Me._joins)
            End If

            Return Me._joins
        End Get
    End Property

#End Region
    ''' <summary>
    ''' Validation goes through ValidaDadosNotNull. The bare Throw rethrows the original exception
    ''' with its stack trace, so callers see ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendasRecebidasInfo As VendasRecebidasInfo)
        Try
            ValidaDadosNotNull(objVendasRecebidasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_vrec As Int16, ByVal Num_VRec As Int32, ByVal Obra_VRec As String)
        Try

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Gathers the names of required fields that are missing into one comma-separated string, so a
    ''' single exception reports all of them instead of stopping at the first.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendasRecebidasInfo As VendasRecebidasInfo)
        Dim campos As String = ""

        Try

            ' Obra_VRec and ObraFiscal_Vrec count as missing only when they are Nothing. An empty
            ' string passes this check.
            If objVendasRecebidasInfo.Obra_VRec Is Nothing Then
                campos &= "Obra_VRec,"
            End If

            'Data nula
            If objVendasRecebidasInfo.DataCad_Vrec = "#12:00:00 AM#" Then
                campos &= "DataCad_Vrec,"
            End If

            If objVendasRecebidasInfo.ObraFiscal_Vrec Is Nothing Then
                campos &= "ObraFiscal_Vrec,"
            End If

            ' The exception is thrown only when at least one name was collected. For example, if
            ' both Obra_VRec and ObraFiscal_Vrec are Nothing, campos is
            ' "Obra_VRec,ObraFiscal_Vrec," with its trailing comma kept, and it goes as the second
            ' argument.
            If campos <> "" Then Throw New ExceptionValoresInvalidos("", campos)

        Catch ex As Exception
            Throw
        End Try
    End Sub


#End Region

End Class
