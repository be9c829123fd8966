' Binds the parameters of a sales history record to an ADO command, names the record's four-part
' key, moves the row cursor to a given index, exposes a lazily built joins proxy for queries, and
' checks required fields. The parameter list and the key list give the same four key columns in
' different orders, so neither can be reused for the other. ValidaDados passes its object to
' ValidaDadosNotNull, which gathers every missing required field into a single message and throws
' once.
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.DAL

Partial Public MustInherit Class _VendaHist
    Inherits SqlClientEntity

#Region " Métodos de acesso ao banco de dados "

    ''' <summary>
    ''' Each Append call adds at the end of cmd.Parameters, so the order of these lines sets each
    ''' parameter's ordinal. Inserting, removing or moving one line shifts every later value to a
    ''' different position in the command.
    ''' </summary>
    Private Sub CreateParameters(ByVal cmd As UAUADODB.Command)
        ' The four key columns come first here in the order Empresa, Obra, NumVend, Num, which
        ' differs from the order GetPrimaryKeyFields returns.
        cmd.Parameters.Append(Parameters.Empresa_vhist)
        cmd.Parameters.Append(Parameters.Obra_vhist)
        cmd.Parameters.Append(Parameters.NumVend_vhist)
        cmd.Parameters.Append(Parameters.Num_vhist)
        cmd.Parameters.Append(Parameters.UsrCad_vhist)
        cmd.Parameters.Append(Parameters.DataCad_vhist)
        cmd.Parameters.Append(Parameters.TipoMnt_vhist)
        cmd.Parameters.Append(Parameters.NumNovaVend_vhist)
        cmd.Parameters.Append(Parameters.Juros_vhist)
        cmd.Parameters.Append(Parameters.Multa_vhist)
        cmd.Parameters.Append(Parameters.CarenciaAtraso_vhist)
        cmd.Parameters.Append(Parameters.RetroagirIdx_vhist)
        cmd.Parameters.Append(Parameters.DataBaseResiduo_vhist)
        cmd.Parameters.Append(Parameters.JurContrato_vhist)
        cmd.Parameters.Append(Parameters.GerarResiduo_vhist)
        cmd.Parameters.Append(Parameters.ReajusteAnual_vhist)
        cmd.Parameters.Append(Parameters.CorrecaoProRata_vhist)
        cmd.Parameters.Append(Parameters.CorrecaoAtr_vhist)
        cmd.Parameters.Append(Parameters.AniversarioContr_vhist)
        cmd.Parameters.Append(Parameters.PlanoIndexador_vhist)
        cmd.Parameters.Append(Parameters.CarenciaAtrasoCorrecao_vhist)
        cmd.Parameters.Append(Parameters.AntecipaCorrecao_vhist)
        cmd.Parameters.Append(Parameters.CobrarJurosRecPosChave_vhist)
        ' DataMnt_vhist sits here among the correction settings and not beside DataCad_vhist, so
        ' keep it in this exact slot.
        cmd.Parameters.Append(Parameters.DataMnt_vhist)
        cmd.Parameters.Append(Parameters.ObraFiscal_vhist)
        cmd.Parameters.Append(Parameters.MultaFracionada_vhist)
        cmd.Parameters.Append(Parameters.AntecipaJurosLinear_vhist)
        cmd.Parameters.Append(Parameters.PeriodoMesReajuste_vhist)
        cmd.Parameters.Append(Parameters.Contrato_vhist)
        cmd.Parameters.Append(Parameters.Vendedor_vhist)
        cmd.Parameters.Append(Parameters.Cliente_vhist)
        cmd.Parameters.Append(Parameters.ValorTot_vhist)
        cmd.Parameters.Append(Parameters.ValDesconto_vhist)
        cmd.Parameters.Append(Parameters.UsrCadVen_vhist)
        cmd.Parameters.Append(Parameters.UsrStatus_vhist)
        cmd.Parameters.Append(Parameters.IntExt_vhist)
        cmd.Parameters.Append(Parameters.DataVen_vhist)
        cmd.Parameters.Append(Parameters.StatusVen_vhist)
        cmd.Parameters.Append(Parameters.ValAcrescimo_vhist)
        cmd.Parameters.Append(Parameters.Adiantamento_vhist)
        cmd.Parameters.Append(Parameters.StatusEscritura_vhist)
        cmd.Parameters.Append(Parameters.StatusCobranca_vhist)
        cmd.Parameters.Append(Parameters.ValCorretagem_vhist)
        cmd.Parameters.Append(Parameters.ValLiberarCorretor_vhist)
        cmd.Parameters.Append(Parameters.Anexos_vhist)
        cmd.Parameters.Append(Parameters.DataCessao_vhist)
        cmd.Parameters.Append(Parameters.DataCancel_vhist)
        cmd.Parameters.Append(Parameters.CodDvg_vhist)
        cmd.Parameters.Append(Parameters.NumFin_vhist)
        cmd.Parameters.Append(Parameters.CobrarTaxaBol_vhist)
        cmd.Parameters.Append(Parameters.DataCadVen_vhist)
        cmd.Parameters.Append(Parameters.AlmoxCentral_vhist)
        cmd.Parameters.Append(Parameters.TipoVenda_vhist)
        cmd.Parameters.Append(Parameters.DiaRepasse_vhist)
        cmd.Parameters.Append(Parameters.ValProvisaoCurto_vhist)
        cmd.Parameters.Append(Parameters.ValProvisaoLongo_vhist)
        cmd.Parameters.Append(Parameters.CapProvisaoCurto_vhist)
        cmd.Parameters.Append(Parameters.CapProvisaoLongo_vhist)
        cmd.Parameters.Append(Parameters.DataIniContrato_vhist)
        cmd.Parameters.Append(Parameters.DataFimContrato_vhist)
        cmd.Parameters.Append(Parameters.TipoFianca_vhist)
        cmd.Parameters.Append(Parameters.Txt1Fianca_vhist)
        cmd.Parameters.Append(Parameters.Txt2Fianca_vhist)
        cmd.Parameters.Append(Parameters.Txt3Fianca_vhist)
        cmd.Parameters.Append(Parameters.DataFianca_vhist)
        cmd.Parameters.Append(Parameters.ValFianca_vhist)
        cmd.Parameters.Append(Parameters.NomeSegIncendio_vhist)
        cmd.Parameters.Append(Parameters.ApoliceSegIncendio_vhist)
        cmd.Parameters.Append(Parameters.ValSegIncendio_vhist)
        cmd.Parameters.Append(Parameters.DataVencSegIncendio_vhist)
        cmd.Parameters.Append(Parameters.ValDescontoImposto_vhist)
        cmd.Parameters.Append(Parameters.DataAprovacao_vhist)
        cmd.Parameters.Append(Parameters.UsrAprovacao_vhist)
        cmd.Parameters.Append(Parameters.HistLanc_vhist)
        cmd.Parameters.Append(Parameters.HistLancRec_vhist)
        cmd.Parameters.Append(Parameters.HistLancJurosCorrecao_vhist)
        cmd.Parameters.Append(Parameters.ZerarCorrecaoNegativa_vhist)
        cmd.Parameters.Append(Parameters.JuroAtrasoMensal_vhist)
        cmd.Parameters.Append(Parameters.CorrecaoCrescente_vhist)
        cmd.Parameters.Append(Parameters.SPEDPisCofins_vhist)
        cmd.Parameters.Append(Parameters.CorrecaoAtrasoPerson_vhist)
        cmd.Parameters.Append(Parameters.ContratoCEF_vhist)
        cmd.Parameters.Append(Parameters.Atividade_vhist)
        cmd.Parameters.Append(Parameters.ValProvisaoCurtoBaixa_vhist)
        cmd.Parameters.Append(Parameters.ValProvisaoLongoBaixa_vhist)
        cmd.Parameters.Append(Parameters.ValProvisaoCurtoCessao_vhist)
        cmd.Parameters.Append(Parameters.ValProvisaoLongoCessao_vhist)
        cmd.Parameters.Append(Parameters.CapProvisaoCurtoBaixa_vhist)
        cmd.Parameters.Append(Parameters.CapProvisaoLongoBaixa_vhist)
        cmd.Parameters.Append(Parameters.HistLancBaixaProvisao_vhist)
        cmd.Parameters.Append(Parameters.Validador_vhist)
        cmd.Parameters.Append(Parameters.JurosAnual_vhist)
        cmd.Parameters.Append(Parameters.PeriodoMesJuros_vhist)
        cmd.Parameters.Append(Parameters.ValPrestServico_vhist)
        cmd.Parameters.Append(Parameters.AnteciparCorrecaoProxPer_vhist)
        cmd.Parameters.Append(Parameters.ValDescontoReneg_vhist)
        cmd.Parameters.Append(Parameters.ValAcrescimoReneg_vhist)
        cmd.Parameters.Append(Parameters.ValRenegociado_vhist)
        cmd.Parameters.Append(Parameters.PendenteValidarAlcada_vhist)
        cmd.Parameters.Append(Parameters.RET_vhist)
        cmd.Parameters.Append(Parameters.NumRet_vhist)
        cmd.Parameters.Append(Parameters.NumCsf_vhist)
        cmd.Parameters.Append(Parameters.UtilizarDescUltimaParc_vhist)
        cmd.Parameters.Append(Parameters.DataAssinaturaCessao_vhist)
    End Sub

    ''' <summary>
    ''' The key is composite, so a row is matched only by all four columns together; the names must
    ''' match the column names used in the parameter names above.
    ''' </summary>
    Protected Overrides Function GetPrimaryKeyFields() As String()
        Return New String() {"Empresa_vhist", "NumVend_vhist", "Num_vhist", "Obra_vhist"}
    End Function

    ''' <summary>
    ''' Index is zero-based, and out-of-range values are clamped instead of raising an error.
    ''' RowCount 0 with Index 0 takes the first branch, because 0 &gt;= 0, and only rewinds.
    ''' </summary>
    Public Sub Item(ByVal Index As Integer)
        Dim i As Integer

        ' Item does not jump to a row: it rewinds and calls MoveNext once per step, so the cost
        ' grows with Index. An Index at or above RowCount takes RowCount - 1 steps, e.g.
        ' RowCount 5 and Index 7 gives 4 calls.
        If Index >= RowCount Then
            Rewind()
            ' The loop runs from 0 to RowCount - 2, so it runs RowCount - 1 times and stops on the
            ' last row; with RowCount 1 it does not run and the single row stays current.
            For i = 0 To RowCount - 2
                MoveNext()
            Next
        ElseIf Index <= 0 Then
            ' Any negative Index, like zero, leaves the cursor on the first row without a single
            ' MoveNext.
            Rewind()
        Else
            Rewind()
            ' The upper bound Index - 1 gives Index calls to MoveNext, e.g. RowCount 5 and Index 2
            ' moves twice and lands on the third row.
            For i = 0 To Index - 1
                MoveNext()
            Next
        End If
    End Sub

#End Region

#Region " Métodos relacionados ao mapeamento de joins "

    ''' <summary>
    ''' The proxy is built on the first read only, and only then passed to MyBase.Query.SetJoins;
    ''' every later read returns the same cached _joins, so joins added through it accumulate on
    ''' that one query.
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

#End Region

#Region "Validações"

    ''' <summary>
    ''' A bare Throw inside Catch rethrows the original exception with its stack trace, so callers
    ''' see exactly what ValidaDadosNotNull raised.
    ''' </summary>
    Private Sub ValidaDados(ByVal objVendaHistInfo As VendaHistInfo)
        'Chama as validações
        Try
            ValidaDadosNotNull(objVendaHistInfo)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub ValidaDELETE(ByVal Empresa_vhist As Short, ByVal NumVend_vhist As Integer, ByVal Num_vhist As Integer, ByVal Obra_vhist As String)
    End Sub

    ''' <summary>
    ''' String fields count as missing only when they are Nothing, so an empty string passes. Date
    ''' fields count as missing when they equal the default Date value.
    ''' </summary>
    Private Sub ValidaDadosNotNull(ByVal objVendaHistInfo As VendaHistInfo)
        Dim strMsg As String = ""

        Try
            'Verifica os campos not null
            If objVendaHistInfo.Obra_vhist Is Nothing Then
                strMsg += "Obra_vhist,"
            End If
            If objVendaHistInfo.UsrCad_vhist Is Nothing Then
                strMsg += "UsrCad_vhist,"
            End If
            ' A date literal holding only a time has the date part 1/1/0001, so #12:00:00 AM#
            ' equals an unassigned Date, and a DataCad_vhist that was never set is reported.
            If objVendaHistInfo.DataCad_vhist = #12:00:00 AM# Then
                strMsg += "DataCad_vhist,"
            End If
            If objVendaHistInfo.DataMnt_vhist = #12:00:00 AM# Then
                strMsg += "DataMnt_vhist,"
            End If
            If objVendaHistInfo.ObraFiscal_vhist Is Nothing Then
                strMsg += "ObraFiscal_vhist,"
            End If
            If objVendaHistInfo.DataCadVen_vhist = #12:00:00 AM# Then
                strMsg += "DataCadVen_vhist,"
            End If
            ' Each missing field adds its name followed by a comma. For example, missing
            ' Obra_vhist and DataMnt_vhist give "Obra_vhist,DataMnt_vhist,", with the trailing
            ' comma kept, as the second argument.
            If strMsg <> "" Then
                Throw New ExceptionValoresInvalidos("", strMsg)
            End If
        Catch ex As Exception
            ' The Catch only rethrows, so the ExceptionValoresInvalidos raised above reaches the
            ' caller unchanged.
            Throw
        End Try
    End Sub

#End Region

End Class
