' Builds SQL for employees' loan installments and consigned-loan rubrics, runs some of it through
' a new Calculo object per call, and caps consigned installments against a share of the month's
' pay. Query methods append text to a StringBuilder, call loadDefaultView, and map rows with
' GetToList only when RowCount is above zero, so callers get an empty list rather than Nothing.
' CarregarListaEmprestimoConsignado fills ListaEmprestimo through
' PreencherListaEmprestimoConsignado. ValidarLimiteDescontoeConsignado rebuilds
' ListaEmprestimoLimiteExcedido, rewrites the installments it cuts, and logs each cut through
' GravarAnexoReducaoParcela. FormatarListaNumerica turns comma-separated codes into digits-only
' text before they reach an IN clause.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.Dal
Imports Talledex.UAU.Repositorio.Extensions
Imports utils = Talledex.UAU.Helpers

Partial Public Class GerEmprestimoFunc

    ''' <summary>
    ''' Returns SQL text only and runs nothing. The caller executes it, and its shape depends on the
    ''' text from RetornaDadosParcelaEmprestimo that starts it.
    ''' </summary>
    Public Function CarregarParcelasEmprestimoDoFuncionario(ByVal numCapacitacao As String, ByVal numEmprestimo As Integer, ByVal codProvDesc As Integer) As String

        Dim script As New StringBuilder

        Try

            script.AppendLine(String.Format(" {0}", RetornaDadosParcelaEmprestimo()))
            ' VB compares Nothing as equal to "", so both Nothing and an empty string give "IN
            ' (0)". Any other value must pass FormatarListaNumerica, which throws on a bad item.
            script.AppendLine(String.Format("WHERE TABCOD.NumCap IN ({0})", If(numCapacitacao = "", "0", FormatarListaNumerica(numCapacitacao))))

            ' Zero or a negative number leaves out the loan filter, so every loan of the listed
            ' employees is returned. Example: (“5,9”, 0, 0) yields only the NumCap filter.
            If numEmprestimo > 0 Then script.AppendLine(String.Format("   AND TABCOD.NumEmprestimo =  {0}", numEmprestimo))
            If codProvDesc > 0 Then script.AppendLine(String.Format("   AND TABCOD.Provento =  {0}", codProvDesc))

            ' This parenthesis must match one opened in the text from
            ' RetornaDadosParcelaEmprestimo, so the WHERE and AND lines above fall inside the
            ' derived table TAB.
            script.AppendLine(" ) AS TAB")
            ' Sorting by movement month and then movement number gives installments in payment
            ' order.
            script.AppendLine("ORDER BY TAB.MesMov_MovF, TAB.NumMovF_EmpFunc")

            Return script.ToString()

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Lists the rubric, institution and contract of consigned loans whose installments appear in
    ''' computed payroll or rescission items for a pending event. The event is matched by sequence
    ''' when numSeq is above zero, and by lot otherwise.
    ''' </summary>
    Public Function ConsultarRubricasComEmprestimoConsignado(Optional numSeq As Integer = 0, Optional numLote As Integer = 0) As List(Of RubricaeConsignado)

        Dim listaRubrica As New List(Of RubricaeConsignado)
        Dim sql As New StringBuilder
        Dim dal As New Calculo

        Try
            sql.AppendLine(" SELECT NumCapRH_PDC AS NumCapRH, CodProvDesc_PD AS CodigoRubrica, InstitFinanceira_timo AS Instituicao, NumContrato_timo AS NumeroContrato ")
            sql.AppendLine(" FROM (")
            ' UNION, not UNION ALL, merges payroll and rescission rows and drops duplicates, so
            ' each employee, month, nature and rubric combination appears once before the joins.
            sql.AppendLine("    SELECT VwProvDescCalc.NumCapRH_PDC, VwProvDescCalc.DataFolha_PDC, VwProvDescCalc.Natureza_PD, VwProvDescCalc.CodProvDesc_PD FROM VwProvDescCalc")
            sql.AppendLine("    UNION")
            ' For rescission rows, the SQL expression from
            ' ConversaoDatas.RetornaSQLparaPrimeiroDiaMes on VwRescisao.DataSefip_Res fills the
            ' DataFolha column. MovFunc and EventoPendente are then matched on that value.
            sql.AppendLine(String.Format("   SELECT VwProvDescRescisao.NumCapRH_PdRes, {0}, VwProvDescRescisao.Natureza_PD, VwProvDescRescisao.CodProvDesc_PD FROM VwProvDescRescisao", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("VwRescisao.DataSefip_Res", False)))
            sql.AppendLine("    INNER JOIN VwRescisao")
            sql.AppendLine("       ON VwRescisao.NumCapRH_Res = VwProvDescRescisao.NumCapRH_PdRes")
            sql.AppendLine("       AND VwRescisao.Num_Res = VwProvDescRescisao.NumRes_PdRes")
            sql.AppendLine(" ) TabCalculos")
            ' The MovFunc and EmprestimoMovFunc joins keep only calculated rubrics that have a
            ' movement for the same employee and month, and that movement must be tied to a loan
            ' installment.
            sql.AppendLine(" INNER JOIN MovFunc ")
            sql.AppendLine("    ON MovFunc.CodProvDesc_MovF = TabCalculos.CodProvDesc_PD")
            sql.AppendLine("    AND MovFunc.NumCapRH_MovF = TabCalculos.NumCapRH_PDC")
            sql.AppendLine("    AND MovFunc.MesMov_MovF = TabCalculos.DataFolha_PDC")
            sql.AppendLine(" INNER JOIN EmprestimoMovFunc")
            sql.AppendLine("    ON EmprestimoMovFunc.CodProvDesc_EmpFunc = MovFunc.CodProvDesc_MovF")
            sql.AppendLine("    AND EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            sql.AppendLine("    AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            sql.AppendLine(" INNER JOIN EmprestimoFunc")
            sql.AppendLine("    ON TabCalculos.CodProvDesc_PD = EmprestimoFunc.CodProvDesc_timo")
            sql.AppendLine("    AND TabCalculos.NumCapRH_PDC = EmprestimoFunc.NumCapRH_timo")
            sql.AppendLine("    AND EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_timo")
            sql.AppendLine(" INNER JOIN EventoPendente ")
            sql.AppendLine("    ON NumCapRH_evtp = TabCalculos.NumCapRH_PDC")
            ' numSeq wins whenever it is positive, and numLote is then ignored. With both left at
            ' their default of zero, the filter becomes "NumLote_evtp = 0".
            sql.AppendLine(String.Format("   AND {0}", IIf(numSeq > 0, "NumSeq_evtp = " & numSeq, "NumLote_evtp = " & numLote)))
            sql.AppendLine("    AND TabCalculos.DataFolha_PDC = EventoPendente.DataFolha_evtp")
            ' The nature code is written as a quoted string because Natureza_PD is compared as
            ' text.
            sql.AppendLine(String.Format(" WHERE TabCalculos.Natureza_PD = '{0}'", 9253))
            ' For an enum, GetHashCode gives its underlying integer, so this compares Tipo_timo
            ' with the numeric value of eConsignado.
            sql.AppendLine(String.Format(" AND EmprestimoFunc.Tipo_timo = {0}", EnTipoEmprestimo.eConsignado.GetHashCode))
            ' Loans without an institution or contract number are left out, so every returned
            ' RubricaeConsignado carries both.
            sql.AppendLine(" AND EmprestimoFunc.InstitFinanceira_timo IS NOT NULL")
            sql.AppendLine(" AND EmprestimoFunc.NumContrato_timo IS NOT NULL")

            dal.loadDefaultView(sql.ToString)

            With dal
                If .RowCount > 0 Then listaRubrica = .GetToList(Of RubricaeConsignado)()
            End With

            Return listaRubrica

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Gets the consigned-loan installments moved in mesFolha for the listed employees.
    ''' ValorParcela is fixed at 0 and the stored installment goes into ValorOriginalParcela, so
    ''' later code can tell the original apart from an adjusted value.
    ''' </summary>
    Private Function PreencherListaEmprestimoConsignado(ByVal numCapRH As String, ByVal mesFolha As Date) As List(Of EmprestimoeConsignado)

        Dim listaEmprestimo As New List(Of EmprestimoeConsignado)
        Dim sql As New StringBuilder
        Dim dal As New Calculo

        Try

            sql.AppendLine(" SELECT EmprestimoMovFunc.NumCapRH_EmpFunc AS NumCapRH, MovFunc.Num_MovF AS NumMovFunc, 0 AS ValorParcela, EmprestimoMovFunc.ValorParc_EmpFunc AS ValorOriginalParcela, EmprestimoMovFunc.CodProvDesc_EmpFunc AS Rubrica, EmprestimoFunc.Num_timo AS NumEmprestimo, EmprestimoFunc.NumContrato_timo AS NumContrato, EmprestimoFunc.DataInicio_timo AS DataInicioEmprestimo  ")
            sql.AppendLine(" FROM MovFunc ")
            sql.AppendLine(" INNER JOIN EmprestimoMovFunc")
            sql.AppendLine("    ON EmprestimoMovFunc.CodProvDesc_EmpFunc = MovFunc.CodProvDesc_MovF")
            sql.AppendLine("    AND EmprestimoMovFunc.NumCapRH_EmpFunc = MovFunc.NumCapRH_MovF")
            sql.AppendLine("    AND EmprestimoMovFunc.NumMovF_EmpFunc = MovFunc.Num_MovF")
            sql.AppendLine(" INNER JOIN EmprestimoFunc")
            sql.AppendLine("    ON EmprestimoMovFunc.CodProvDesc_EmpFunc = EmprestimoFunc.CodProvDesc_timo")
            sql.AppendLine("    AND EmprestimoMovFunc.NumCapRH_EmpFunc = EmprestimoFunc.NumCapRH_timo")
            sql.AppendLine("    AND EmprestimoMovFunc.NumEmprestimo_EmpFunc = EmprestimoFunc.Num_timo")
            sql.AppendLine(String.Format(" WHERE EmprestimoFunc.Tipo_timo = {0}", EnTipoEmprestimo.eConsignado.GetHashCode))
            ' MovFunc.MesMov_MovF must equal the formatted mesFolha exactly. Only movements stored
            ' under that month date are returned.
            sql.AppendLine(String.Format("   AND MovFunc.MesMov_MovF = {0}", MetodosGerais.FormatarDataBD(mesFolha, False)))
            ' Unlike CarregarParcelasEmprestimoDoFuncionario, there is no fallback for an empty
            ' list here. An empty or Nothing numCapRH makes FormatarListaNumerica throw
            ' ArgumentException.
            sql.AppendLine(String.Format("   AND EmprestimoMovFunc.NumCapRH_EmpFunc IN ({0})", FormatarListaNumerica(numCapRH)))

            dal.loadDefaultView(sql.ToString)

            With dal
                If .RowCount > 0 Then listaEmprestimo = .GetToList(Of EmprestimoeConsignado)()
            End With

            Return listaEmprestimo

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Checks and rebuilds a comma-separated list of integers so that only digits, minus signs and
    ''' commas reach the SQL. Example: " 12, -3,7" becomes "12,-3,7". Duplicates and order are kept.
    ''' </summary>
    Private Shared Function FormatarListaNumerica(ByVal valores As String) As String

        Dim itens As New List(Of String)

        ' If(valores, "") treats Nothing as empty. "".Split gives one empty item, which fails to
        ' parse, so an empty list always throws. "1,,2" throws for the same reason.
        For Each item As String In If(valores, "").Split(","c)
            Dim numero As Long
            ' Trim strips spaces around each item. AllowLeadingSign with InvariantCulture then
            ' accepts only an optional sign and digits, so "1.5", "1e3" or "abc" are rejected. A
            ' value beyond the Long range also fails.
            If Not Long.TryParse(item.Trim(), Globalization.NumberStyles.AllowLeadingSign, Globalization.CultureInfo.InvariantCulture, numero) Then
                Throw New ArgumentException("Lista de códigos inválida.")
            End If
            ' The parsed number, not the input text, is written out, so leading zeros and a "+"
            ' sign drop away, as in "+007" to "7".
            itens.Add(numero.ToString(Globalization.CultureInfo.InvariantCulture))
        Next

        Return String.Join(",", itens)

    End Function

    ''' <summary>
    ''' Replaces ListaEmprestimo with a fresh list, which is empty when nothing matches. A failed
    ''' query or bad numCapRH throws before the assignment, leaving the previous list in place.
    ''' </summary>
    Public Sub CarregarListaEmprestimoConsignado(ByVal numCapRH As String, ByVal mesFolha As Date)

        Try

            Me.ListaEmprestimo = PreencherListaEmprestimoConsignado(numCapRH, mesFolha)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Works out a limit of 35% of the employee's computed amount for the month. When the loan
    ''' installments already charged exceed it, each consigned installment is walked oldest first
    ''' and cut so their sum fits. Every cut is stored in ListaEmprestimoLimiteExcedido, logged as a
    ''' comment, and written back to the movement and the loan.
    ''' </summary>
    Public Sub ValidarLimiteDescontoeConsignado(ByVal numCapRH As Integer, ByVal mesFolha As Date)

        Dim sql As New StringBuilder
        Dim dal As New Calculo
        Dim remuneracaoEmprestimoeConsignado As Double
        Dim remuneracaoDisponivel As Double
        Dim sobraLimit As Double
        Dim listaRemuneracao As New List(Of RemuneracaoDisponivel)

        Try

            ' The list is cleared first, so an early exit below leaves it empty rather than
            ' holding results from an earlier call.
            Me.ListaEmprestimoLimiteExcedido.Clear()

            If Not Me.GetExisteEmprestimoEConsigado(numCapRH) Then Exit Sub

            sql.AppendLine("SELECT CredDeb, Valor, CodIncINSS, CodIncIRRF FROM (")
            ' Debit rows ('D') have their Valor negated here. Sums over the mapped rows therefore
            ' subtract debits from credits without checking CredDeb again.
            sql.AppendLine("	 SELECT VwProvDescCalcMes.NumCapRH_PDCM AS NumCapRH, VwProvDescCalcMes.DataFolha_PDCM AS DataFolha, VwProvDescCalcMes.Natureza_PD, VwProvDescCalcMes.CredDeb_PDCM AS CredDeb, CASE WHEN VwProvDescCalcMes.CredDeb_PDCM = 'D' THEN VwProvDescCalcMes.Valor_PDCM * (-1) ELSE VwProvDescCalcMes.Valor_PDCM END AS Valor, VwProvDescCalcMes.CodIncINSS_PD AS CodIncINSS, VwProvDescCalcMes.CodIncIRRF_PD AS CodIncIRRF")
            sql.AppendLine("	 FROM VwProvDescCalcMes")
            ' UNION ALL keeps identical rows. Two entries with the same employee, month, nature,
            ' value and incidences are therefore each counted.
            sql.AppendLine("	 UNION ALL")
            sql.AppendLine("	 SELECT VwProvDescFerias.NumCapRH_PDFer, VwProvDescFerias.DataFolha_PDFer, VwProvDescFerias.Natureza_PD, VwProvDescFerias.CredDeb_PDFer AS CredDeb, CASE WHEN VwProvDescFerias.CredDeb_PDFer = 'D' THEN VwProvDescFerias.Valor_PDFer * (-1) ELSE VwProvDescFerias.Valor_PDFer END AS Valor, VwProvDescFerias.CodIncINSS_PD AS CodIncINSS, VwProvDescFerias.CodIncIRRF_PD AS CodIncIRRF")
            sql.AppendLine("	 FROM VwProvDescFerias ")
            sql.AppendLine("	 UNION ALL")
            ' Rescission rows are dated by the SQL expression built from
            ' Rescisao.DataRescisao_Res. Only rows with Complementar_Res = 0 are taken, so
            ' complementary rescissions add nothing.
            sql.AppendLine(String.Format("	 SELECT VwProvDescRescisao.NumCapRH_PdRes, {0}, VwProvDescRescisao.Natureza_PD, VwProvDescRescisao.CredDeb_PdRes AS CredDeb, CASE WHEN VwProvDescRescisao.CredDeb_PdRes = 'D' THEN VwProvDescRescisao.Valor_PdRes * (-1) ELSE VwProvDescRescisao.Valor_PdRes END AS Valor, VwProvDescRescisao.CodIncINSS_PD AS CodIncINSS, VwProvDescRescisao.CodIncIRRF_PD AS CodIncIRRF", ConversaoDatas.RetornaSQLparaPrimeiroDiaMes("Rescisao.DataRescisao_Res", False)))
            sql.AppendLine("	 FROM VwProvDescRescisao")
            sql.AppendLine("	 INNER JOIN Rescisao ON VwProvDescRescisao.NumCapRH_PdRes = Rescisao.NumCapRH_Res")
            sql.AppendLine("	 AND VwProvDescRescisao.NumRes_PdRes = Rescisao.Num_Res")
            sql.AppendLine("     AND Rescisao.Complementar_Res = 0")
            sql.AppendLine(" ) TabCalculos")
            ' numCapRH is an Integer, so it is written into the SQL as a number. The month must
            ' match DataFolha exactly, as formatted by MetodosGerais.FormatarDataBD.
            sql.AppendLine(String.Format(" WHERE NumCapRH = {0} AND DataFolha = {1}", numCapRH, MetodosGerais.FormatarDataBD(mesFolha, False)))
            sql.AppendLine(String.Format("    AND Natureza_PD IN ({0})", "'1000','1003','1004','1005','1006','1009','1010','1011','1012','1016','1017','1018','1019','1050','1201','1202','1203','1204','1205','1206','1207','1208','1209','1210','1211','1214','1225','1230','1800','4050','6000','6001','6002','6901','6904','9201','9203','9207','9208','9209','9210','9211','9212','9213','9218','9240','9260','9932'"))

            dal.loadDefaultView(sql.ToString)

            With dal
                If .RowCount > 0 Then listaRemuneracao = .GetToList(Of RemuneracaoDisponivel)()
            End With

            Dim baseRemunerado1 As String() = {"11", "12", "13", "14", "15", "16", "21", "22", "23", "24", "25", "26"}
            Dim baseRemunerado2 As String() = {"31", "32"}
            Dim baseRemunerado3 As String() = {"31", "32", "33"}

            If listaRemuneracao.Count > 0 Then

                ' Because debit values were negated in the query, this first term is zero or
                ' negative, and it lowers the base before the credit terms are added.
                remuneracaoDisponivel = listaRemuneracao.Where(Function(r) r.CredDeb = EnTipoCredDeb.clsDebito).Sum(Function(r) r.Valor)
                remuneracaoDisponivel += listaRemuneracao.Where(Function(r) r.CodIncINSS = EnTipoCredDeb.clsCredito _
                                                                AndAlso baseRemunerado1.Contains(r.CodIncIRRF) _
                                                                AndAlso baseRemunerado2.Contains(r.CodIncIRRF)).Sum(Function(r) r.Valor)
                remuneracaoDisponivel += listaRemuneracao.Where(Function(r) r.CodIncINSS = EnTipoCredDeb.clsCredito _
                                                                AndAlso baseRemunerado1.Contains(r.CodIncIRRF) _
                                                                AndAlso baseRemunerado3.Contains(r.CodIncIRRF)).Sum(Function(r) r.Valor)
                remuneracaoDisponivel += listaRemuneracao.Where(Function(r) r.CodIncINSS = EnTipoCredDeb.clsCredito _
                                                                AndAlso baseRemunerado2.Contains(r.CodIncIRRF)).Sum(Function(r) r.Valor)

            End If

            Me.ListaEmprestimoLimiteExcedido.Clear()

            ' The limit is only computed when the query returned rows. With no rows, nothing is
            ' cut, even if loans exist.
            If dal.RowCount > 0 Then

                ' De acordo com a regra de negócio, o valor não deve ultrapassar 35% de do rendimento bruto do funcionário
                remuneracaoEmprestimoeConsignado = MetodosGerais.ArredN(remuneracaoDisponivel * 0.35, 2)

                ' Verificação caso tenha sido efetivado alguma reavaliação de rendimento que diminiu o valor disponível do funcionário. (Exemplo Férias)
                If remuneracaoEmprestimoeConsignado < GetValorPagoEmprestimo(numCapRH) Then

                    ' sobraLimit holds the part of the limit still free while installments are
                    ' handed out in order of loan start date.
                    sobraLimit = remuneracaoEmprestimoeConsignado

                    Dim listaEmprestimoOrdenada = (From e In GetEmprestimosPorCapRH(numCapRH) Order By e.DataInicioEmprestimo).ToList()

                    For Each emprestimo As EmprestimoeConsignado In listaEmprestimoOrdenada

                        Dim novaParcela As Double

                        If sobraLimit > 0 Then

                            ' Example with a limit of 1050.00 and installments 600, 500 and 200.
                            ' The first gives calc 450, fits and is left untouched. The second
                            ' gives calc -50 and is cut to 450. The third finds sobraLimit at 0
                            ' and becomes 0.
                            Dim calc As Double = MetodosGerais.ArredN(sobraLimit - emprestimo.ValorOriginalParcela, 2)

                            ' Only a positive remainder counts as fitting. When calc is exactly 0,
                            ' the else branch runs, so the installment keeps its full value but is
                            ' still recorded, logged and rewritten, and sobraLimit drops to 0.
                            If calc > 0 Then
                                sobraLimit -= emprestimo.ValorOriginalParcela
                                Continue For
                            Else
                                If Math.Abs(calc) > emprestimo.ValorOriginalParcela Then
                                    novaParcela = 0
                                Else
                                    ' Here calc is zero or negative, so original minus |calc|
                                    ' equals the remaining sobraLimit, rounded to two places. The
                                    ' installment takes whatever limit is left.
                                    novaParcela = MetodosGerais.ArredN(emprestimo.ValorOriginalParcela - Math.Abs(calc), 2)
                                End If
                            End If
                        Else
                            ' Once the limit is used up, every later installment in date order is
                            ' set to zero.
                            novaParcela = 0
                        End If

                        ' A copy is stored rather than the loaded object, with ValorParcela set to
                        ' the new value and ValorOriginalParcela kept, so both amounts stay
                        ' available.
                        Me.ListaEmprestimoLimiteExcedido.Add(New EmprestimoeConsignado With {
                            .NumCapRH = emprestimo.NumCapRH,
                            .NumMovFunc = emprestimo.NumMovFunc,
                            .ValorParcela = novaParcela,
                            .ValorOriginalParcela = emprestimo.ValorOriginalParcela,
                            .Rubrica = emprestimo.Rubrica,
                            .NumEmprestimo = emprestimo.NumEmprestimo,
                            .NumContrato = emprestimo.NumContrato,
                            .DataInicioEmprestimo = emprestimo.DataInicioEmprestimo
                       })
                        ' The comment records the limit value, not what is left of it, so every
                        ' loan cut in one run shows the same limit amount.
                        GravarAnexoReducaoParcela(numCapRH, mesFolha, emprestimo.NumEmprestimo, emprestimo.Rubrica,
                                                  emprestimo.ValorOriginalParcela, novaParcela, remuneracaoEmprestimoeConsignado)
                        AlterarMovFuncParcelaEmprestimo(numCapRH, emprestimo.NumMovFunc, mesFolha, emprestimo.Rubrica, novaParcela)
                        AjustarValorCobradoEmprestimo(numCapRH, emprestimo.NumEmprestimo, emprestimo.Rubrica)
                        ' The cut value, not the original, is taken off the free limit, so it does
                        ' not go below zero from a cut installment.
                        sobraLimit -= novaParcela
                    Next

                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Adds an internal comment, stamped with Now and the current UAU user, saying an installment
    ''' was lowered to fit the limit, then links it through AtualizarVinculos.
    ''' </summary>
    Private Sub GravarAnexoReducaoParcela(ByVal numCapRH As String, ByVal mesFolha As Date, numEmprestimo As Integer, rubrica As String, valorOriginal As Double, valorParcela As Double, valorLimite As Double)

        Dim aux As New GerAnexo

        Try

            ' The interpolated amounts use the current culture's separators, and the month is
            ' shown as MM/yyyy.
            Dim comentario As String = $"- Empréstimo de número {numEmprestimo} mudou o valor da parcela da movimentação do mês de pagamento {mesFolha:MM/yyyy} de R$ {valorOriginal:###,##0.00} para R$ {valorParcela:###,##0.00} devido ao valor acima do limite permitido R$ {valorLimite:###,##0.00} (35% da sua remuneração)"
            ' All four comment methods build the same key, for example "EMPRESTIMOFUNC 7-123-450"
            ' for loan 7, employee 123 and rubric 450, so their comments attach to the same loan
            ' record.
            Dim vinculo As String = String.Format("EMPRESTIMOFUNC {0}-{1}-{2}", numEmprestimo, numCapRH, rubrica)

            aux.InserirComentario(GerAnexo.TipoComentario.Interna,
                                  vinculo,
                                  comentario,
                                  Now,
                                  Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                  0,
                                  Nothing,
                                  GerAnexo.TipoSelecaoComentario.Grupo,
                                  Nothing)

            aux.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, vinculo, "", True)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Logs that an installment moved from one payment month to another. gravaJuros only picks the
    ''' wording that marks the installment as interest, and the key is built the same way as for the
    ''' other comments.
    ''' </summary>
    Private Sub GravarAnexoAlteracaoDataPagamentoParcela(ByVal numEmprestimo As Integer, ByVal numCapRH As String, ByVal rubrica As String, mesPagamentoOriginal As Date,
                                                         mesPagamentoNovo As Date, ByVal numMovFunc As Integer, ByVal gravaJuros As Boolean)

        Dim aux As New GerAnexo

        Try

            Dim comentario As String

            If gravaJuros Then
                comentario = $"- Empréstimo de número {numEmprestimo} mudou o mês da parcela da movimentação {numMovFunc} referente a juros de {mesPagamentoOriginal:MM/yyyy} para {mesPagamentoNovo:MM/yyyy} "
            Else
                comentario = $"- Empréstimo de número {numEmprestimo} mudou o mês da parcela da movimentação {numMovFunc}  de {mesPagamentoOriginal:MM/yyyy} para {mesPagamentoNovo:MM/yyyy} "
            End If

            Dim vinculo As String = String.Format("EMPRESTIMOFUNC {0}-{1}-{2}", numEmprestimo, numCapRH, rubrica)

            aux.InserirComentario(GerAnexo.TipoComentario.Interna,
                                  vinculo,
                                  comentario,
                                  Now,
                                  Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                  0,
                                  Nothing,
                                  GerAnexo.TipoSelecaoComentario.Grupo,
                                  Nothing)

            aux.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, vinculo, "", True)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Logs a manual change of an installment's value for a payment month, under the shared loan
    ''' key.
    ''' </summary>
    Private Sub GravarAnexoAlteracaoValorParcela(ByVal numEmprestimo As Integer, ByVal numCapRH As String,
                                           ByVal rubrica As String, mesPagamento As Date, valorParcelaOriginal As Double, valorParcela As Double)

        Dim aux As New GerAnexo

        Try

            Dim comentario As String = $"- Empréstimo de número {numEmprestimo} mudou o valor da parcela da movimentação do mês de pagamento {mesPagamento:MM/yyyy} de {valorParcelaOriginal:###,##0.00} para R$ {valorParcela:###,##0.00}"
            Dim vinculo As String = String.Format("EMPRESTIMOFUNC {0}-{1}-{2}", numEmprestimo, numCapRH, rubrica)

            aux.InserirComentario(GerAnexo.TipoComentario.Interna,
                                  vinculo,
                                  comentario,
                                  Now,
                                  Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                  0,
                                  Nothing,
                                  GerAnexo.TipoSelecaoComentario.Grupo,
                                  Nothing)

            aux.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, vinculo, "", True)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Logs a change to the interest value of an installment, under the same loan key as the other
    ''' comments.
    ''' </summary>
    Private Sub GravarAnexoAlteracaoValorJurosParcela(ByVal numEmprestimo As Integer, ByVal numCapRH As String,
                                          ByVal rubrica As String, mesPagamento As Date, valorJurosParcelaOriginal As Double, valorJurosParcela As Double)

        Dim aux As New GerAnexo

        Try

            Dim comentario As String = $"- Empréstimo de número {numEmprestimo} mudou o valor dos juros da parcela da movimentação do mês de pagamento {mesPagamento:MM/yyyy} de {valorJurosParcelaOriginal:###,##0.00} para R$ {valorJurosParcela:###,##0.00}"
            Dim vinculo As String = String.Format("EMPRESTIMOFUNC {0}-{1}-{2}", numEmprestimo, numCapRH, rubrica)

            aux.InserirComentario(GerAnexo.TipoComentario.Interna,
                                  vinculo,
                                  comentario,
                                  Now,
                                  Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU,
                                  0,
                                  Nothing,
                                  GerAnexo.TipoSelecaoComentario.Grupo,
                                  Nothing)

            aux.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, vinculo, "", True)
        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
