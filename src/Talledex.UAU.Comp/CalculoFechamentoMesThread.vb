''' <summary>
''' Runs the month-end closing calculation for a set of employees and reports progress through an
''' event manager. ConfigurarInicio must be called first, because it stores the period, user,
''' history object, company codes and decimal count and then loads the employee rows for that period
''' into rsCalculoMes. Executar then builds four period-wide lookup tables once and hands each row
''' to a new CalculoFechamentoMesFuncionarioExecute that shares those tables. Progress is scaled
''' into the band that starts at PorcentAnterior and spans PorcentLimiteIncremento, so this run can
''' fill a slice of a larger progress bar.
''' </summary>
<ComClass()> _
Public Class CalculoFechamentoMesThread

#Region "T"
    ''' <summary>
    ''' Single event source for the life of the instance; callers subscribe through
    ''' GetGerenciadorEventos to receive the messages and percentages raised during Executar.
    ''' </summary>
    Private GerenciadorEventos As New Utilitarios.Eventos.UAUPromptEvents()

#End Region

#Region "GetGerenciadorEventos"
    Function GetGerenciadorEventos() As Utilitarios.Eventos.UAUPromptEvents
        Return GerenciadorEventos
    End Function
#End Region

#Region "Msg"
    ''' <summary>
    ''' The inputs choose the event. A progress value with text raises message and progress, a
    ''' progress value alone raises only progress, and the default -1 raises only the message.
    ''' Employees done are mapped into this run's band: with PorcentAnterior 20,
    ''' PorcentLimiteIncremento 50 and 4 of 10 employees, the result is 20 + 0.4 × 50 = 40. Any
    ''' exception while computing or raising the event is discarded, so reporting never stops the
    ''' calculation.
    ''' </summary>
    Private Sub SetMensagemProgressoThread(mensagem As String, Optional progresso As Integer = -1)
        Try
            If progresso > -1 AndAlso Not String.IsNullOrEmpty(mensagem) Then
                GerenciadorEventos.OnSetMessageProgress(mensagem, CInt(PorcentAnterior + (CType(progresso, Double) / CType(QuantidadeFuncionariosCalculo, Double)) * PorcentLimiteIncremento))
            ElseIf progresso > -1 AndAlso String.IsNullOrEmpty(mensagem) Then
                GerenciadorEventos.OnSetProgress(CInt(PorcentAnterior + (CType(progresso, Double) / CType(QuantidadeFuncionariosCalculo, Double)) * PorcentLimiteIncremento))
            Else
                GerenciadorEventos.OnSetMessage(mensagem)
            End If
        Catch
        End Try
    End Sub
#End Region

#Region "ExisteCalculoFuncionarioNoMes"

    ''' <summary>
    ''' True while the recordset loaded by ConfigurarInicio has a current row, meaning the period
    ''' query found at least one employee.
    ''' </summary>
    Public Function ExisteCalculoFuncionarioNoMes() As Boolean
        Return Not rsCalculoMes.EOF
    End Function

#End Region

#Region "QuantidadeTotaldeFuncionrios"

    ''' <summary>
    ''' This is the divisor of the progress percentage, so it is only meaningful after
    ''' ConfigurarInicio has run the query.
    ''' </summary>
    Public ReadOnly Property QuantidadeFuncionariosCalculo As Integer
        Get
            Return rsCalculoMes.RecordCount
        End Get
    End Property

#End Region

#Region "Executar"

    Public Sub Executar()

        Try

            Dim contador As Integer

            ' Built once per run for the period, three of them also filtered by the selected
            ' companies, and shared by every employee's calculation instead of being reloaded per
            ' row.
            TabelaLicencaFuncionarios = New LicencaFuncionarios(strDataPeriodo)
            TabelaRubricasHorasExtra = New RubricasHoraExtraAdiconalNoturno(strDataPeriodo, Empresas)
            TabelaProventosFuncionarios = New ProventosFuncionarios(strDataPeriodo, Empresas)
            TabelaProventosDescontosFuncionarios = New ProventosDescontoFuncionarios(strDataPeriodo, Empresas)

            Dim ListaFuncionarios As List(Of DataRow) = MetodosGerais.RetornaDataTable(rsCalculoMes).AsEnumerable().Select(Function(x) x).ToList()

            For Each Linha As DataRow In ListaFuncionarios

                Dim service As New CalculoFechamentoMesFuncionarioExecute(oHistorico, TabelaLicencaFuncionarios, TabelaRubricasHorasExtra, TabelaProventosFuncionarios, TabelaProventosDescontosFuncionarios, GlobaisGeralFrmtTOTAL_QuantidadeDecimais, CboPeriodoText, strDataPeriodo, strUsrLogin)
                ' Incremented before reporting, so the first employee reports 1 of N and the last
                ' reaches the end of the band.
                contador += 1
                SetMensagemProgressoThread("Empresa: " & Linha("Empresa_CapEmp") & " / Calculando média do funcionário " & Linha("Nome_Pes"), contador)

                'Calcular o Fechamento de Mês do funcionário
                service.Executar(Linha)

            Next


        Catch ex As Exception
            ' Rethrows unchanged so the caller sees the original error; employees already
            ' processed are not undone here.
            Throw
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Must precede Executar, since it stores every value the calculation reads and fills
    ''' rsCalculoMes. The two Byte parameters default to the full 0 to 100 range.
    ''' </summary>
    Public Sub ConfigurarInicio(ByVal empresasSelecionadas As String, ByVal VstrDataPeriodo As String, ByVal VCboPeriodoText As Date, ByVal VstrUsrLogin As String, ByVal VoHistorico As HistoricoReintegrado, ByVal GlobaisGeralFrmtTOTAL As String, Optional ByVal VbytPorcentAnterior As Byte = 0, Optional ByVal VbytPorcentLimiteIncremento As Byte = 100)

        ' CDate parses the text with the current culture, so an unparseable period string throws
        ' InvalidCastException.
        strDataPeriodo = CDate(VstrDataPeriodo)
        strUsrLogin = VstrUsrLogin
        oHistorico = VoHistorico
        CboPeriodoText = VCboPeriodoText

        ' Splits on commas with no trimming, so "1, 2" yields the codes '1' and ' 2' in the
        ' company filter.
        Empresas = empresasSelecionadas.Split(","c)


        GlobaisGeralFrmtTOTAL_QuantidadeDecimais = FormatMaskConvert(GlobaisGeralFrmtTOTAL)

        PorcentAnterior = VbytPorcentAnterior
        PorcentLimiteIncremento = VbytPorcentLimiteIncremento

        ConsultarDadosFechamentoMes()

    End Sub


#Region "Funções Formatação"

    ''' <summary>
    ''' Counts the characters after the first dot of a format mask: "#,##0.00" splits into "#,##0"
    ''' and "00", giving 2, and a mask with no dot gives 0.
    ''' </summary>
    Private Function FormatMaskConvert(origemVB6 As String) As Integer

        Dim qtdDecimais() As String
        qtdDecimais = origemVB6.Split(CType(".", Char))

        If qtdDecimais.Length < 2 Then
            Return 0
        Else
            Return qtdDecimais(1).Length
        End If

    End Function

#End Region


#Region "Consultas"

    ''' <summary>
    ''' Loads the distinct employee and company rows for the period, with the nullable provision and
    ''' tax-base columns coalesced to 0 so later arithmetic never sees nulls.
    ''' </summary>
    Private Sub ConsultarDadosFechamentoMes()

        Dim strSQL As New Text.StringBuilder
        Dim TabelaFichaFunc As New Repositorio.FichaFunc

        strSQL.Append("SELECT DISTINCT ")
        strSQL.Append(vbTab & "Cod_Pes, Nome_Pes, Num_CapRH, Empresa_CapEmp, Desc_Emp, CodSitF_CapRH, HoraTrab_CapRH, QtdeFerias_CapRH, ")
        strSQL.Append(vbTab & "FeriasVenc_CapRH, DataRescisao_CapRH, ")
        strSQL.Append(vbTab & "COALESCE(ValSaldoDev_CapRH,0) AS ValSaldoDev_CapRH, ") 'PROVISÃO FÉRIAS
        strSQL.Append(vbTab & "COALESCE(ValDecTercAc_CapRH,0) AS ValDecTercAc_CapRh, ") 'PROVISÃO 13
        strSQL.Append(vbTab & "COALESCE(ArredAnt_CapRH,0) AS ArredAnt_CapRH, TipoSal_CapRH, ")
        strSQL.Append(vbTab & "COALESCE(DepSalFam_CapRH, 0) AS DepSalFam_CapRH, ")
        strSQL.Append(vbTab & "COALESCE(BaseInss_CapRH,0) AS BaseInss_CapRH, ")
        strSQL.Append(vbTab & "COALESCE(BaseIrrf_CapRH,0) AS BaseIrrf_CapRH, ")
        strSQL.Append(vbTab & "COALESCE(RecInss_CapRH,0) AS RecInss_CapRH, ")
        strSQL.Append(vbTab & "COALESCE(RecIrrf_CapRH,0) AS RecIrrf_CapRH, ")
        strSQL.Append(vbTab & "COALESCE(ValorTribInss_CalM,0) AS ValorTribInss_CalM, ")
        strSQL.Append(vbTab & "COALESCE(ValorTribIrrf_CalM,0) AS ValorTribIrrf_CalM, NumFalta_CalM, QtdeHExtra_CalM, ")
        strSQL.Append(vbTab & "DataFolha_CalM, ValSalBase_CalM, ")
        strSQL.Append(vbTab & "CapacitacaoRH.* ")
        strSQL.Append("FROM Pessoas ")
        strSQL.Append("INNER JOIN CapacitacaoRH ON CapacitacaoRH.CodPes_CapRH = Pessoas.Cod_Pes ")
        strSQL.Append("INNER JOIN SalarioFunc ON SalarioFunc.NumCapRH_SalF = CapacitacaoRH.Num_CapRH ")
        strSQL.Append("INNER JOIN CalculoMes ON Num_CapRH = NumCapRh_CalM ")
        strSQL.Append("INNER JOIN CapRHEmpresa ON CapRhEmpresa.NumCapRH_CapEmp = NumCapRh_CalM AND DataFolha_CapEmp = DataFolha_CalM ")
        strSQL.Append("INNER JOIN Empresas as Emp ON Emp.Codigo_emp = CapRhEmpresa.Empresa_CapEmp ")
        strSQL.Append("INNER JOIN Obras as OBR ON OBR.Empresa_obr = Emp.Codigo_emp AND OBR.cod_obr = CapRhEmpresa.Obra_CapEmp ")
        strSQL.Append("INNER JOIN EmpRH as ERH ON ERH.Empresa_erh = OBR.Empresa_obr AND ERH.DataMesFolha_erh is not null ")
        strSQL.Append("INNER JOIN PesFis ON Pessoas.Cod_Pes = PesFis.Cod_Pf ")
        ' Keeps only records whose company payroll date equals the period and employees not
        ' dismissed before it; a null dismissal date counts as still employed.
        strSQL.AppendFormat("WHERE CapRHEmpresa.DataFolha_CapEmp = {0} AND (dtDemissao_CapRH >= {0} OR dtDemissao_CapRH is Null) ", MetodosGerais.FormatarDataBD(strDataPeriodo, False))
        ' Each company code is wrapped in single quotes with embedded quotes doubled, so a code
        ' cannot end the literal early.
        strSQL.AppendFormat("   AND CapRHEmpresa.Empresa_CapEmp IN ({0}) ", String.Join(",", Empresas.Select(Function(empresa) "'" & empresa.Replace("'", "''") & "'")))
        ' Person then company is the order in which Executar processes and reports employees.
        strSQL.Append("ORDER BY Pessoas.Cod_Pes, Empresa_CapEmp ")
        rsCalculoMes = TabelaFichaFunc.ExecuteSql(strSQL.ToString)


    End Sub

#End Region


#Region "Construtor"

    Public Sub New()

    End Sub

#End Region

#Region "Variáveis To ConfigurarInicio"

    Dim GlobaisGeralFrmtTOTAL_QuantidadeDecimais As Integer
    Dim Empresas As String()

    Private oHistorico As HistoricoReintegrado
    Private rsCalculoMes As UAUADODB.Recordset
    Private strDataPeriodo As Date
    Private CboPeriodoText As Date
    Private strUsrLogin As String

    Private TabelaLicencaFuncionarios As LicencaFuncionarios
    Private TabelaRubricasHorasExtra As RubricasHoraExtraAdiconalNoturno
    Private TabelaProventosFuncionarios As ProventosFuncionarios
    Private TabelaProventosDescontosFuncionarios As ProventosDescontoFuncionarios

    Private PorcentAnterior As Byte
    Private PorcentLimiteIncremento As Byte

#End Region

End Class
