' Builds and runs SQL Server queries for payroll reporting. One method assembles the text of a
' per-worker payment query that classifies each receipt into a payment type. Another stores
' alimony deductions per dependant in a session temp table and returns them as a recordset. Two
' helpers compute a salary ceiling and an FGTS fine. Both queries filter pending events by
' sequence number when it is positive and by batch number otherwise, and the receipt enum supplies
' the leading digit matched against NumRecibo.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAU.Dal.Interfaces

Imports DataSenior.DAL.FuncoesEmprestimoFolhaBase
Imports UAU.Cobranca.Services
Imports UAU.Dal.Contracts

Partial Public Class GerCalculoFolha
    Implements IDisposable

    Private Function MontaConsultaVwRubrica(numSeq As Integer, numLote As Integer) As String
        Dim query As New Text.StringBuilder
        ' Shared branch for Calculo and AdiantamentoQuinzenal receipts. A worker whose dismissal
        ' date equals DataFolha gets 1 if flagged as intern or if CodESocial_dpes lies between
        ' '701' and '781' (a string comparison), otherwise 2. Anyone not dismissed in that payroll
        ' gets 1.
        Dim caseCAGED = String.Format(" CASE WHEN (VwRubricasTotal.dtDemissao_CapRH IS NOT NULL AND VwRubricasTotal.dataDemissao = VwRubricasTotal.DataFolha) THEN CASE WHEN VwRubricasTotal.Estagiario_CapRH = {0} OR VwRubricasTotal.CodESocial_dpes BETWEEN '701' AND '781' THEN {1} ELSE {2} END ELSE {3} END",
                                                     1,
                                                     1, 2,
                                                     1)
        ' Same test for vacation receipts, but the dismissal date is compared with the first day
        ' of DataPgtoLiquido's month, and only the intern flag, not the eSocial code range, yields
        ' 1.
        Dim caseCAGED_ferias = String.Format(" CASE WHEN (VwRubricasTotal.dtDemissao_CapRH IS NOT NULL AND VwRubricasTotal.dataDemissao = CAST(CONVERT(CHAR(10),DATEADD(DAY,-(DAY(DataPgtoLiquido)-1),DataPgtoLiquido)  ,126) AS DATETIME)) THEN CASE WHEN VwRubricasTotal.Estagiario_CapRH = {0} THEN {1} ELSE {2} END ELSE {3} END", 1, 1, 2, 1)

        ' For thirteenth-salary receipts of a worker dismissed on the payroll date, an intern
        ' gives 1, a December payroll gives 1, and any other month gives 2.
        Dim caseCAGED_decimoTerceiro = String.Format(" CASE WHEN (VwRubricasTotal.dtDemissao_CapRH IS NOT NULL AND VwRubricasTotal.dataDemissao = VwRubricasTotal.DataFolha) THEN CASE WHEN VwRubricasTotal.Estagiario_CapRH = {0} THEN {1} ELSE CASE WHEN MONTH(VwRubricasTotal.DataFolha) = {2} THEN {3} ELSE {4} END END ELSE {5} END",
                                                     1, 1, DEZEMBRO, 1, 2, 1)

        Try

            With query

                .AppendLine("           SELECT")

                .AppendLine(vbTab & "            CASE LEFT(VwRubricasTotal.NumRecibo, 1)")
                .AppendLine(String.Format("                      WHEN {0} THEN {1}",
                                           EnNumRecibo.Calculo.GetHashCode,
                                           caseCAGED))
                ' Vacation receipts with NumFerSemUmTerco = 0 for a worker with no dismissal date
                ' are 1 outright; otherwise the vacation dismissal test above decides.
                .AppendLine(String.Format(vbTab & "                    WHEN {0} THEN CASE WHEN VwRubricasTotal.NumFerSemUmTerco = {1} AND VwRubricasTotal.dtDemissao_CapRH IS NULL THEN {2} ELSE {3} END ",
                                           EnNumRecibo.Ferias.GetHashCode, 0, 1,
                                           caseCAGED_ferias))
                .AppendLine(String.Format("                      WHEN {0} THEN {1}",
                                           EnNumRecibo.DecimoTerceiro.GetHashCode,
                                           caseCAGED_decimoTerceiro))
                .AppendLine(String.Format(vbTab & "                    WHEN {0} THEN",
                                           EnNumRecibo.Rescisao.GetHashCode))

                ' For termination receipts the length of NumRecibo decides. Calculo's value 1 is
                ' used here as a length, so a one-character receipt gives 2 and longer ones go to
                ' the SEFIP date test.
                .AppendLine("                           CASE LEN(VwRubricasTotal.NumRecibo) ")


                .AppendLine(String.Format(vbTab & "                            WHEN {0} THEN {1}",
                                           EnNumRecibo.Calculo.GetHashCode, 2))
                .AppendLine(vbTab & "                            ELSE")
                ' Truncates DataSefip to the first of its month: day 17 minus (17 − 1) days lands
                ' on day 1, and style 126 with CHAR(10) drops the time part. A result different
                ' from DataFolha gives 1, an equal one gives 2.
                .AppendLine(vbTab & "                                CASE WHEN CAST(CONVERT(CHAR(10),DATEADD(DAY,-(DAY(VwRubricasTotal.DataSefip)-1),VwRubricasTotal.DataSefip), 126) AS DATETIME) <> VwRubricasTotal.DataFolha")
                .AppendLine(String.Format(vbTab & "                                    THEN {0}", 1))
                .AppendLine(String.Format(vbTab & "                                    ELSE {0}", 2))
                .AppendLine(vbTab & "                            END END")


                ' End-of-contract receipts get 3 only for CodESocial_dpes 721; any other code
                ' yields NULL here.
                .AppendLine(String.Format("                      WHEN {0} THEN CASE WHEN VwRubricasTotal.CodESocial_dpes = {1} THEN {2} ELSE NULL END",
                                           EnNumRecibo.Termino.GetHashCode, 721, 3))


                .AppendLine(String.Format("                      WHEN {0} THEN {1}",
                                           EnNumRecibo.AdiantamentoQuinzenal.GetHashCode,
                                           caseCAGED))
                .AppendLine(String.Format(vbTab & "                    WHEN {0} THEN {1}  ",
                                           EnNumRecibo.RescisaoEstagiario.GetHashCode, 1))
                .AppendLine(String.Format(vbTab & "              ELSE {0} END tpPgto ",
                                                    1))
                .AppendLine(vbTab & "            , VwRubricasTotal.NumCapRH ")
                .AppendLine(vbTab & "            , VwRubricasTotal.Empresa ")
                .AppendLine(vbTab & "            , VwRubricasTotal.dataPgtoLiquidoMesAno AS DataPgto ")
                .AppendLine(vbTab & "            , CONVERT(NUMERIC(18,2), VwRubricasTotal.ValorLiquido) AS vrLiq ")
                .AppendLine(vbTab & "            , VwRubricasTotal.NumRecibo ")
                .AppendLine(vbTab & "            , VwRubricasTotal.DataFolha")
                .AppendLine(vbTab & "            , VwRubricasTotal.DataSefip")
                ' paisResidExt carries the country's eSocial code except when that code is 105, in
                ' which case it is NULL.
                .AppendLine(String.Format(vbTab & "            , CASE WHEN Nacao.ESocial_Nacao <> {0} THEN Nacao.ESocial_Nacao ELSE NULL END AS paisResidExt", 105))

                .AppendLine("           FROM VwRubricasTotal ")
                .AppendLine("     INNER JOIN EventoPendente")
                .AppendLine("             ON NumCapRH_evtp = NumCapRh")
                ' A positive numSeq selects pending events by sequence; zero or negative falls
                ' back to the batch number.
                .AppendLine(String.Format("           AND {0}", IIf(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote)))
                .AppendLine(String.Format("           AND {0} = DataFolha_evtp", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPgtoLiquido", False)))
                .AppendLine("      LEFT JOIN PesEndereco")
                .AppendLine("             ON CodPes_pend = VwRubricasTotal.CodPes_CapRH")
                ' The LEFT joins from the type-0 address down to the country keep workers who have
                ' no address, and their paisResidExt comes back NULL.
                .AppendLine(String.Format("           AND Tipo_pend = {0}", 0))

                .AppendLine("      LEFT JOIN Cidades")
                .AppendLine("             ON NumCid_pend = Cidades.Num_cid")

                .AppendLine("      LEFT JOIN CadastroUF")
                .AppendLine("             ON CodNacao_cid = CadastroUF.CodNacao_uf")
                .AppendLine("            AND DescUF_cid   = CadastroUF.Desc_uf")

                .AppendLine("      LEFT JOIN Nacao")
                .AppendLine("             ON Nacao.Codigo_Nacao = CadastroUF.CodNacao_uf")

                .AppendLine(String.Format("         WHERE VwRubricasTotal.TipoDeCalculo <> {0}",
                                           0))
                ' Excludes provision/deduction codes 700 through 799 and any zero or negative
                ' value.
                .AppendLine("           AND (CodProvDesc < 700 OR CodProvDesc > 799) ")
                .AppendLine("            AND VwRubricasTotal.Valor > 0 ")
                .AppendLine("            AND VwRubricasTotal.DataFolha >= @MesFase")
                ' A receipt equal to Termino's value 5 is dropped unless its eSocial code is 721;
                ' for code 721 the list holds only 0, so such rows stay.
                .AppendLine(String.Format("           AND VwRubricasTotal.NumRecibo NOT IN (CASE WHEN VwRubricasTotal.CodESocial_dpes <> {1} THEN {0} ELSE 0 END)",
                                           EnNumRecibo.Termino.GetHashCode, 721))
            End With
            Return query.ToString()
        Catch ex As Exception
            Throw
        End Try
    End Function
    
    ''' <summary>
    ''' Rebuilds #TabInfoIRCR_penAlim on the shared connection and returns its rows, one per worker
    ''' contract, income type and dependant CPF, each with the summed alimony deduction.
    ''' </summary>
    Public Function ConsultarTabInfoIRCR_penAlim(numSeq As Integer, numLote As Integer) As UAUADODB.Recordset
        Dim query As New System.Text.StringBuilder
        Dim oCapacitacaoRH As New CapacitacaoRH
        Dim tipoRend As New EnTipoRendimento

        Try

            ' A local # table lasts for the whole session, so a table left by an earlier call on
            ' the same connection must be dropped before SELECT INTO recreates it.
            UAUADODBUtil.Cnuau.Execute("IF OBJECT_ID(N'TEMPDB..#TabInfoIRCR_penAlim',N'U') IS NOT NULL DROP TABLE #TabInfoIRCR_penAlim")

            ' Calculo amounts and the main termination deduction are both tagged
            ' RemuneracaoMensal, while termination and DecimoTerceiro thirteenth-salary amounts
            ' are tagged DecimoTerceiro. Each dependant's share is the fixed Valor_Dep when set,
            ' otherwise Percentual_Dep/100 of the deduction, so 30 percent of 1000 gives 300. Only
            ' dependants flagged for alimony whose pension window contains the payment date count,
            ' and a NULL end date leaves the window open.
            query.AppendLine(String.Format("
                    SELECT TabPensao.NumCapRH_Cal, TabPensao.tpRend, Pessoas.cpf_pes AS cpfDep, SUM(CASE WHEN Dependente.Valor_Dep IS NULL THEN Dependente.Percentual_Dep/100 * VlrDedIRRFPensao_Cal ELSE Dependente.Valor_Dep END) AS vlrDedPenAlim 
                    INTO #TabInfoIRCR_penAlim
                    FROM (
	                    SELECT {0} AS tpRend, NumCapRH_Cal, DataPgto_Cal, ISNULL(VlrDedIRRFPensao_Cal, 0) + ISNULL(VlrDedIRRFPensaoDifFerias_Cal, 0) AS VlrDedIRRFPensao_Cal FROM Calculo
	                    UNION ALL
	                    SELECT {1} AS tpRend, NumCapRH_Res, DataPgto_Res, ISNULL(VlrDedIRRFPensao_Res, 0) AS VlrDedIRRFPensao_Cal FROM Rescisao
	                    UNION ALL
	                    SELECT {2} AS tpRend, NumCapRH_Res, DataPgto_Res, ISNULL(VlrDedIRRFPensaoDecterc_Res, 0) AS VlrDedIRRFPensao_Cal FROM Rescisao
	                    UNION ALL
	                    SELECT {3} AS tpRend, NumCapRH_DTer, DataPgto_DTer, ISNULL(VlrDedIRRFPensao_Dter, 0) FROM DecimoTerceiro
	                    UNION ALL
	                    SELECT {4} AS tpRend, NumCapRH_Fer, DataPgto_Fer, ISNULL(VlrDedIRRFPensao_Fer, 0) FROM Ferias
                    ) TabPensao
                    INNER JOIN CapacitacaoRH 
	                    ON CapacitacaoRH.Num_CapRH = TabPensao.NumCapRH_Cal
                    INNER JOIN Dependente 
	                    ON Dependente.CodFunc_Dep  = CapacitacaoRH.CodPes_CapRH 
                    INNER JOIN Pessoas 
	                    ON Pessoas.cod_pes = Dependente.CodDepCad_Dep 
                    INNER JOIN EventoPendente
                        ON NumCapRH_evtp = Num_CapRH
                        AND {5}
                        AND {6} = DataFolha_evtp
                    WHERE Dependente.PensaoAlim_Dep = 1	                    
                        AND VlrDedIRRFPensao_Cal > 0
	                    AND Dependente.DtInicioPens_Dep <= DataPgto_Cal AND ISNULL(Dependente.DtTerminoPens_Dep, DataPgto_Cal) >= DataPgto_Cal
                    GROUP BY TabPensao.NumCapRH_Cal, TabPensao.tpRend, Pessoas.cpf_pes",
                    tipoRend.RemuneracaoMensal.Codigo,
                    tipoRend.RemuneracaoMensal.Codigo,
                    tipoRend.DecimoTerceiro.Codigo,
                    tipoRend.DecimoTerceiro.Codigo,
                    tipoRend.Ferias.Codigo,
                    IIf(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote),
                    ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("DataPgto_Cal", False)))

            ' Run as a command because SELECT INTO returns no rows.
            UAUADODBUtil.Cnuau.Execute(query.ToString())

            query.Clear()
            ' A local temp table is visible only to the session that created it, so this read
            ' works only when run on that same session.
            query.AppendLine("SELECT * FROM #TabInfoIRCR_penAlim")
            Return oCapacitacaoRH.LoadSqlRecordset(query.ToString())
        Catch ex As Exception
            Throw
        End Try

    End Function
    
    ''' <summary>
    ''' Multiplies the payroll floor PisoSal_parF by numeroSalario, so 1500 × 2 gives 3000.
    ''' </summary>
    Public Function RetornaValorLimiteSalario(numeroSalario As Double) As Double
        Dim oParametroFolha As Repositorio.ParametroFolha = New Repositorio.ParametroFolha()
        Dim stSql As New Text.StringBuilder

        Try
            stSql.AppendLine(String.Format("SELECT (PisoSal_parF * {0}) AS valorLimiteSalario FROM ParametroFolha", MetodosGerais.FormatarValorMoedaBD(numeroSalario)))
            oParametroFolha.LoadFromSqlRepository(stSql.ToString())

            If oParametroFolha.RowCount > 0 Then
                RetornaValorLimiteSalario = CDbl(oParametroFolha.GetColumn("valorLimiteSalario"))
            Else
                ' With no ParametroFolha row the limit is 0.
                RetornaValorLimiteSalario = 0.0
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    
    Public Function RetornaValorMultaFGTS(PorcMultaFGTS As Double, valorbaseMultaFGTS As Double, PercentualDoCalculado As Double) As Double
        
        Try
            ' Base and percentage are both divided by 100, so 40 × (5000/100) × (100/100) = 2000,
            ' and a PercentualDoCalculado of 50 halves that to 1000.
            Return (PorcMultaFGTS) * (valorbaseMultaFGTS / 100) * (PercentualDoCalculado / 100)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' These values are matched against the first character of NumRecibo in MontaConsultaVwRubrica;
    ''' CalculoReajuste has no branch there and falls to the default.
    ''' </summary>
    Public Enum EnNumRecibo As Byte
        Calculo = 1
        Ferias = 2
        DecimoTerceiro = 3
        Rescisao = 4
        Termino = 5
        AdiantamentoQuinzenal = 6
        RescisaoEstagiario = 7
        CalculoReajuste = 8
    End Enum

    ''' <summary>
    ''' Numbering differs from EnNumRecibo from Termino onward (Termino is 6 here and 5 there), so
    ''' values cannot be passed between the two enums by number.
    ''' </summary>
    Public Enum EnTipoCalculoFolha As Byte
        CalculoMes = 0
        Calculo = 1
        Ferias = 2
        DecimoTerceiro = 3
        Rescisao = 4
        TerminoMes = 5
        Termino = 6
        CalculoReajuste = 7
    End Enum

    ''' <summary>
    ''' disposedValue makes repeated calls skip the disposing branch.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para implementar corretamente o modelo descartável.
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(ByVal disposing As Boolean) acima.
        Dispose(True)
        ' Tells the runtime not to run a finalizer for this object, since Dispose has already run.
        GC.SuppressFinalize(Me)
    End Sub


End Class
