' Maps one sales record to string accessors, builds the ADODB insert, update and delete commands
' for it, and offers row positioning, lazily built query helpers and required-field checks. In the
' string properties an empty string stands for a database null in both directions.
' CreateParameters gives the one ordered parameter list that both the insert and update commands
' rely on; the insert text binds its "?" placeholders by position, so the order of that list
' decides which value lands in which column. Delete uses only the three key parameters, and Where,
' Aggregate and Joins are each created on first access and reused afterwards.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports UAUADODB

Partial Public MustInherit Class _Vendas
    Inherits SqlClientEntity

    ''' <summary>
    ''' A null column reads as an empty string, and any other value is formatted by
    ''' GetShortAsString. On write, VB's "=" treats Nothing as equal to String.Empty, so both
    ''' Nothing and "" null the column, while other text is converted by SetShortAsString and stored
    ''' through the typed property.
    ''' </summary>
    Public Overridable Property s_PeriodoMesJuros_ven() As String
        Get
            If MyBase.IsColumnNull("PeriodoMesJuros_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.PeriodoMesJuros_ven, "PeriodoMesJuros_ven"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("PeriodoMesJuros_ven")
            Else
                Me.PeriodoMesJuros_ven = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Uses the same null/empty mapping as the property above, but the value goes through the base
    ''' class's Double text conversions instead of Short.
    ''' </summary>
    Public Overridable Property s_ValPrestServico_ven() As String
        Get
            If MyBase.IsColumnNull("ValPrestServico_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetDoubleAsString(MyBase.GetField(fields.ValPrestServico_ven, "ValPrestServico_ven"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("ValPrestServico_ven")
            Else
                Me.ValPrestServico_ven = MyBase.SetDoubleAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This flag uses the Boolean text conversions, so the accepted text for a value is whatever
    ''' SetBooleanAsString parses; "" or Nothing clears the column to null.
    ''' </summary>
    Public Overridable Property s_AnteciparCorrecaoProxPer_ven() As String
        Get
            If MyBase.IsColumnNull("AnteciparCorrecaoProxPer_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.AnteciparCorrecaoProxPer_ven, "AnteciparCorrecaoProxPer_ven"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("AnteciparCorrecaoProxPer_ven")
            Else
                Me.AnteciparCorrecaoProxPer_ven = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This Boolean column follows the same pattern, so an empty string is the only way to write a
    ''' null here.
    ''' </summary>
    Public Overridable Property s_RET_ven() As String
        Get
            If MyBase.IsColumnNull("RET_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.RET_ven, "RET_ven"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("RET_ven")
            Else
                Me.RET_ven = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' A Short column, so the stored value must fit what SetShortAsString accepts; "" nulls it.
    ''' </summary>
    Public Overridable Property s_NumRet_ven() As String
        Get
            If MyBase.IsColumnNull("NumRet_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetShortAsString(MyBase.GetField(fields.NumRet_ven, "NumRet_ven"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumRet_ven")
            Else
                Me.NumRet_ven = MyBase.SetShortAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This one goes through the Integer conversions rather than Short, giving it a wider range
    ''' than the two count-style properties above.
    ''' </summary>
    Public Overridable Property s_NumCsf_ven() As String
        Get
            If MyBase.IsColumnNull("NumCsf_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetIntegerAsString(MyBase.GetField(fields.NumCsf_ven, "NumCsf_ven"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("NumCsf_ven")
            Else
                Me.NumCsf_ven = MyBase.SetIntegerAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' This is the last string accessor in this part of the class, and it is backed by a Boolean
    ''' column with the same empty-means-null rule.
    ''' </summary>
    Public Overridable Property s_UtilizarDescUltimaParc_ven() As String
        Get
            If MyBase.IsColumnNull("UtilizarDescUltimaParc_ven") Then
                Return String.Empty
            Else
                Return MyBase.GetBooleanAsString(MyBase.GetField(fields.UtilizarDescUltimaParc_ven, "UtilizarDescUltimaParc_ven"))
            End If
        End Get
        Set(ByVal Value As String)
            If String.Empty = Value Then
                MyBase.SetColumnNull("UtilizarDescUltimaParc_ven")
            Else
                Me.UtilizarDescUltimaParc_ven = MyBase.SetBooleanAsString(Value)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The clause is built once per entity and then cached, so every caller gets the same
    ''' WhereClause object and any settings made through it stay on the instance.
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
    ''' This property is cached the same way as Where, with one AggregateClause per entity created
    ''' on first read.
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

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        Dim columns As New System.Text.StringBuilder
        Dim values As New System.Text.StringBuilder
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Dim param As UAUADODB.Parameter
        Me.CreateParameters(cmd)
        For Each param In cmd.Parameters
            columns.Append("[")
            columns.Append(param.Name.Replace("@", ""))
            columns.Append("],")
            values.Append("?,")
        Next
        cmd.CommandText = String.Format("INSERT INTO [{0}] ({1}) VALUES ({2})  ", Me.QuerySource, columns.ToString(0, columns.Length - 1), values.ToString(0, values.Length - 1))

        Return cmd

    End Function 'GetInsertCommand

    ''' <summary>
    ''' This command uses the same full parameter list as the insert, and GetSQLUpdate builds the
    ''' statement text from that collection, so the parameter order must be the same in both
    ''' commands.
    ''' </summary>
    Protected Overrides Function GetUpdateCommand() As UAUADODB.Command

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        Me.CreateParameters(cmd)
        cmd.CommandText = Me.GetSQLUpdate(cmd.Parameters)

        Return cmd

    End Function 'GetUpdateCommand

    ''' <summary>
    ''' Only the three key parameters are appended, in the order Empresa_ven, Obra_Ven, Num_Ven.
    ''' CriaDeclaracaoParametros turns them into leading text, and the DELETE statement is
    ''' concatenated after it with the key condition from GetWherePrimaryKey.
    ''' </summary>
    Protected Overrides Function GetDeleteCommand() As UAUADODB.Command

        Dim whereBuilder As System.Text.StringBuilder = New System.Text.StringBuilder()

        Dim cmd As UAUADODB.Command = New UAUADODB.CommandClass
        cmd.CommandType = UAUADODB.CommandTypeEnum.adCmdText

        cmd.Parameters.Append(Parameters.Empresa_ven)
        cmd.Parameters.Append(Parameters.Obra_Ven)
        cmd.Parameters.Append(Parameters.Num_Ven)
        cmd.CommandText = UAUADODBUtil.CriaDeclaracaoParametros(cmd)
        cmd.CommandText += "DELETE FROM [" & Me.QuerySource & "] WHERE " & Me.GetWherePrimaryKey()

        Return cmd

    End Function 'GetDeleteCommand

    ''' <summary>
    ''' Both the insert and update commands get their parameters from this list, so a column that is
    ''' not appended here is left out of both statements. The three key columns come first, and
    ''' every later position must line up with the positional "?" list built in GetInsertCommand.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)

        cmd.Parameters.Append(Parameters.Empresa_ven)
        cmd.Parameters.Append(Parameters.Obra_Ven)
        cmd.Parameters.Append(Parameters.Num_Ven)
        cmd.Parameters.Append(Parameters.Contrato_Ven)
        cmd.Parameters.Append(Parameters.Vendedor_Ven)
        cmd.Parameters.Append(Parameters.Cliente_Ven)
        cmd.Parameters.Append(Parameters.ValorTot_Ven)
        cmd.Parameters.Append(Parameters.Juros_Ven)
        cmd.Parameters.Append(Parameters.Multa_Ven)
        cmd.Parameters.Append(Parameters.Desconto_Ven)
        cmd.Parameters.Append(Parameters.User_Ven)
        cmd.Parameters.Append(Parameters.IntExt_Ven)
        cmd.Parameters.Append(Parameters.Data_Ven)
        cmd.Parameters.Append(Parameters.Status_Ven)
        cmd.Parameters.Append(Parameters.UserStatus_Ven)
        cmd.Parameters.Append(Parameters.Acrescimo_Ven)
        cmd.Parameters.Append(Parameters.PlanoIndexador_Ven)
        cmd.Parameters.Append(Parameters.JurContrato_ven)
        cmd.Parameters.Append(Parameters.Adiantamento_ven)
        cmd.Parameters.Append(Parameters.StatusEscritura_Ven)
        cmd.Parameters.Append(Parameters.StatusCobranca_Ven)
        cmd.Parameters.Append(Parameters.VlrCorretagem_Ven)
        cmd.Parameters.Append(Parameters.VlrLiberarCorretor_Ven)
        cmd.Parameters.Append(Parameters.ReajusteAnual_Ven)
        cmd.Parameters.Append(Parameters.GerarResiduo_Ven)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_Ven)
        cmd.Parameters.Append(Parameters.RetroagirIdx_Ven)
        cmd.Parameters.Append(Parameters.DataBaseResiduo_Ven)
        cmd.Parameters.Append(Parameters.CorrecaoAtr_Ven)
        cmd.Parameters.Append(Parameters.CorrecaoProRata_Ven)
        cmd.Parameters.Append(Parameters.Anexos_ven)
        cmd.Parameters.Append(Parameters.DataCessao_Ven)
        cmd.Parameters.Append(Parameters.DataCancel_Ven)
        cmd.Parameters.Append(Parameters.CodDvg_Ven)
        cmd.Parameters.Append(Parameters.NumFin_Ven)
        cmd.Parameters.Append(Parameters.AniversarioContr_Ven)
        cmd.Parameters.Append(Parameters.CobrarTaxaBol_Ven)
        cmd.Parameters.Append(Parameters.DataCad_Ven)
        cmd.Parameters.Append(Parameters.AlmoxCentral_Ven)
        cmd.Parameters.Append(Parameters.ObraFiscal_Ven)
        cmd.Parameters.Append(Parameters.TipoVenda_Ven)
        cmd.Parameters.Append(Parameters.DiaRepasse_Ven)
        cmd.Parameters.Append(Parameters.ValProvisaoCurto_Ven)
        cmd.Parameters.Append(Parameters.ValProvisaoLongo_Ven)
        cmd.Parameters.Append(Parameters.CapProvisaoCurto_Ven)
        cmd.Parameters.Append(Parameters.CapProvisaoLongo_Ven)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_ven)
        cmd.Parameters.Append(Parameters.AntecipaCorrecao_ven)
        cmd.Parameters.Append(Parameters.CobrarJurosRecPosChave_ven)
        cmd.Parameters.Append(Parameters.DataIniContrato_Ven)
        cmd.Parameters.Append(Parameters.DataFimContrato_Ven)
        cmd.Parameters.Append(Parameters.TipoFianca_ven)
        cmd.Parameters.Append(Parameters.Txt1Fianca_ven)
        cmd.Parameters.Append(Parameters.Txt2Fianca_ven)
        cmd.Parameters.Append(Parameters.Txt3Fianca_ven)
        cmd.Parameters.Append(Parameters.DataFianca_ven)
        cmd.Parameters.Append(Parameters.ValFianca_ven)
        cmd.Parameters.Append(Parameters.NomeSegIncendio_ven)
        cmd.Parameters.Append(Parameters.ApoliceSegIncendio_ven)
        cmd.Parameters.Append(Parameters.ValSegIncendio_ven)
        cmd.Parameters.Append(Parameters.DataVencSegIncendio_ven)
        cmd.Parameters.Append(Parameters.MultaFracionada_ven)
        cmd.Parameters.Append(Parameters.AntecipaJurosLinear_ven)
        cmd.Parameters.Append(Parameters.ValDescontoImposto_ven)
        cmd.Parameters.Append(Parameters.PeriodoMesReajuste_ven)
        cmd.Parameters.Append(Parameters.HistLanc_ven)
        cmd.Parameters.Append(Parameters.HistLancRec_ven)
        cmd.Parameters.Append(Parameters.HistLancJurosCorrecao_ven)
        cmd.Parameters.Append(Parameters.ZerarCorrecaoNegativa_ven)
        cmd.Parameters.Append(Parameters.JuroAtrasoMensal_ven)
        cmd.Parameters.Append(Parameters.CorrecaoCrescente_ven)
        cmd.Parameters.Append(Parameters.SPEDPisCofins_ven)
        cmd.Parameters.Append(Parameters.CorrecaoAtrasoPerson_ven)
        cmd.Parameters.Append(Parameters.ContratoCEF_ven)
        cmd.Parameters.Append(Parameters.Atividade_ven)
        cmd.Parameters.Append(Parameters.ValProvisaoCurtoBaixa_ven)
        cmd.Parameters.Append(Parameters.ValProvisaoLongoBaixa_ven)
        cmd.Parameters.Append(Parameters.ValProvisaoCurtoCessao_ven)
        cmd.Parameters.Append(Parameters.ValProvisaoLongoCessao_ven)
        cmd.Parameters.Append(Parameters.CapProvisaoCurtoBaixa_ven)
        cmd.Parameters.Append(Parameters.CapProvisaoLongoBaixa_ven)
        cmd.Parameters.Append(Parameters.HistLancBaixaProvisao_ven)
        cmd.Parameters.Append(Parameters.Validador_ven)
        cmd.Parameters.Append(Parameters.JurosAnual_ven)
        cmd.Parameters.Append(Parameters.PeriodoMesJuros_ven)
        cmd.Parameters.Append(Parameters.ValPrestServico_ven)
        cmd.Parameters.Append(Parameters.AnteciparCorrecaoProxPer_ven)
        cmd.Parameters.Append(Parameters.RET_ven)
        cmd.Parameters.Append(Parameters.NumRet_ven)
        cmd.Parameters.Append(Parameters.NumCsf_ven)
        cmd.Parameters.Append(Parameters.UtilizarDescUltimaParc_ven)

    End Sub

    ''' <summary>
    ''' These names identify a row uniquely; the array order here is Empresa_ven, Num_Ven, Obra_Ven.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()

        Return New String() {"Empresa_ven", _
                "Num_Ven", _
                "Obra_Ven"}

    End Function 'GetPrimaryKeyFields

    ''' <summary>
    ''' The cursor is moved by rewinding and then stepping forward, so the cost grows with Index.
    ''' For example, with RowCount 5 and Index 2, Rewind is followed by two MoveNext calls, which
    ''' lands on the third row. Zero or negative indexes stay on the first row.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer
        ' An index at or beyond RowCount steps RowCount - 1 times, which moves to the last
        ' row.
        If Index >= Me.RowCount Then
            Me.Rewind()
            For i = 0 To Me.RowCount - 2
                Me.MoveNext()
            Next
        ElseIf Index <= 0 Then
            Me.Rewind()
        Else
            Me.Rewind()
            For i = 0 To Index - 1
                Me.MoveNext()
            Next
        End If
    End Sub

    ''' <summary>
    ''' A new JoinsProxy is created and registered with Query.SetJoins only on first access, so
    ''' later reads return the proxy that the query already holds.
    ''' </summary>
    Public ReadOnly Property Joins() As JoinsProxy
        Get
            If Me._joins Is Nothing Then
                Me._joins = New JoinsProxy()
                Me.Query.SetJoins(_joins)
            End If

            Return Me._joins
        End Get
    End Property

    ''' <summary>
    ''' The bare Throw rethrows whatever ValidaDadosNotNull raised, with its original stack, so
    ''' callers see ExceptionValoresInvalidos unchanged.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendasInfo As VendasInfo)
        Try
            ValidaDadosNotNull(objVendasInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub 'ValidaDados

    Private Sub ValidaDELETE(ByVal Empresa_ven As Short, ByVal Num_Ven As Integer, ByVal Obra_Ven As String)
    End Sub 'ValidaDelete

    ''' <summary>
    ''' All missing required fields are collected into a single comma-separated list, and one
    ''' exception is thrown with that list. A Nothing objVendasInfo fails on the first field access
    ''' instead.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendasInfo As VendasInfo)
        Dim parametro As String = ""
        Try
            If objVendasInfo.Obra_Ven Is Nothing Then
                parametro += "Obra_Ven,"
            End If
            ' A time-only VB date literal has the date 1/1/0001, so this matches an unset Date.
            ' For example, a missing Obra_Ven plus an unset DataCad_Ven gives
            ' "Obra_Ven,DataCad_Ven,", trailing comma included.
            If objVendasInfo.DataCad_Ven = #12:00:00 AM# Then
                parametro += "DataCad_Ven,"
            End If
            If objVendasInfo.ObraFiscal_Ven Is Nothing Then
                parametro += "ObraFiscal_Ven,"
            End If

            ' The exception is raised only when at least one name was added, so a fully filled
            ' record passes without error.
            If parametro <> "" Then
                Throw New ExceptionValoresInvalidos("", parametro)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub 'ValidaDadosNotNull

End Class
