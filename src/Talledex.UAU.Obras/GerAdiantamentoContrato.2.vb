' Links contract advance payments to contract measurements and queries how much of each advance is
' still free. The distributing overload of AdicionarAdiantamentoMedicao has the proportional or
' ascending calculator fill a list of per-item amounts. It then aggregates that list per advance
' and measurement into VincAdiantMedicao rows, and writes the per-item AdContSiMed rows. Every
' write here is an upsert that adds the new amount to any value already stored, so repeating a
' call accumulates rather than replaces. Afterwards it can recalculate the measurement's discounts
' and additions. The query helpers build SQL text directly from their arguments.
Imports Talledex.UAU.Repositorio

Partial Public Class GerAdiantamentoContrato

#Region "Métodos Gerados no R"
    ''' <summary>
    ''' Builds one SQL statement returning, per advance, its unlinked balance: the process total
    ''' scaled by Valor_AdCont / 100, minus what AdContSiMed already records as linked (net of
    ''' excess). For example, Valor_AdCont 50 on a process totalling 10000, with 1200 already
    ''' linked, gives 5000 - 1200 = 3800. Only positive balances survive the HAVING, ordered by Tipo
    ''' and then by smallest balance.
    ''' </summary>
    Private Function ConsultarAdiantamentosComSaldo(empresa As Short, obra As String, contrato As Integer, processo As Integer) As UAUADODB.Recordset
        Dim adContSi As New Repositorio.AdContSi
        Dim sql As New System.Text.StringBuilder
        Try
            sql.Append("SELECT Empresa_AdCont, Contrato_AdCont, Num_AdCont, Tipo, ROUND(SUM(ValorAd * Valor / 100) - COALESCE(ValorJaVinc,0), 2) As ValorSaldo_adCont , Num_AdContProc ")
            sql.Append("FROM( ")
            ' First branch: advances of the contract registered directly on the given process.
            sql.Append("        SELECT DISTINCT Empresa_AdCont, Obra_AdCont, Contrato_AdCont, NumProc_AdCont, Num_AdCont, Valor_AdCont AS ValorAd,  Num_AdCont AS Num_AdContProc ")
            sql.Append("        FROM AdiantamentoContrato ")
            sql.Append("        WHERE Empresa_AdCont = " & empresa)
            sql.Append("            AND Contrato_AdCont = " & contrato)
            sql.Append("            AND NumProc_AdCont = " & processo)
            sql.Append("        UNION ")
            ' Second branch: advances reached through ProcVinc, where AD belongs to the contract
            ' and the given process, and AD1 sits on the linked process. Num_AdContProc falls back
            ' to AD's number when AD1 has no AdContSI row.
            sql.Append("        SELECT DISTINCT AD1.Empresa_AdCont, AD1.Obra_AdCont, AD1.Contrato_AdCont, AD1.NumProc_AdCont, AD1.Num_AdCont, AD1.Valor_AdCont As ValorAd,  ")
            sql.Append("               Case WHEN AdContSI.Empresa_AdSi Is NULL THEN  AD.Num_AdCont ELSE AD1.Num_AdCont END AS Num_AdContProc ")
            sql.Append("        FROM AdiantamentoContrato AS AD ")
            sql.Append("            INNER JOIN ProcVinc ")
            sql.Append("            ON AD.Empresa_AdCont = Empresa_PrVinc ")
            sql.Append("            AND AD.Obra_AdCont = Obra_PrVinc ")
            sql.Append("            AND AD.NumProc_AdCont = NumProc_PrVinc ")
            sql.Append("            INNER JOIN AdiantamentoContrato AS AD1 ")
            sql.Append("            ON AD1.Empresa_AdCont = Empresa_PrVinc ")
            sql.Append("            AND AD1.Obra_AdCont = Obra_PrVinc ")
            sql.Append("            AND AD1.NumProc_AdCont = NumProcVinc_PrVinc ")
            sql.Append("            LEFT JOIN AdContSI ")
            sql.Append("            ON AD1.Empresa_AdCont = Empresa_AdSi ")
            sql.Append("            And AD1.Obra_AdCont = Obra_AdSi ")
            sql.Append("            And AD1.Contrato_AdCont = NumContrato_AdSi AND AD1.Num_AdCont = NumAd_AdSi")
            sql.Append("        WHERE AD.Empresa_AdCont = " & empresa)
            sql.Append("            And AD.Contrato_AdCont = " & contrato)
            sql.Append("            And NumProc_PrVinc = " & processo)
            sql.Append("    ) As Resultado ")
            sql.Append("    INNER JOIN( ")
            ' Process totals come from open installments (value plus additions minus discounts)
            ' and from paid accounts with Status_Pag = 1. Both rows join a process that has both,
            ' so both add into the SUM. Tipo is 0 for document or process type 3 and 1 otherwise,
            ' and it sorts first in the result.
            sql.Append("                 SELECT Parc_Proc.Empresa_proc, Parc_Proc.Obra_proc, Parc_Proc.Num_proc, SUM(((ValorParc_Proc + AcrescParc_Proc) - DescParc_Proc)) As Valor, 'APG' AS Onde, CASE WHEN TipoDoc_proc = 3 THEN 0 ELSE 1 END AS Tipo ")
            sql.Append("                 FROM Parc_Proc INNER JOIN Dados_proc ON Parc_Proc.Empresa_proc = Dados_proc.Empresa_proc AND Parc_Proc.Obra_proc = Dados_proc.Obra_proc AND Parc_Proc.Num_proc = Dados_proc.Num_proc ")
            sql.Append("                 WHERE Parc_Proc.Empresa_Proc = " & empresa & " And Parc_Proc.Obra_Proc = '" & Replace(obra, "'", "''") & "' ")
            sql.Append("                 GROUP BY Parc_Proc.Empresa_proc, Parc_Proc.Obra_proc, Parc_Proc.Num_proc, TipoDoc_proc ")
            sql.Append("                 UNION ")
            sql.Append("                 SELECT Empresa_pag, ObraProc_Pag, NumProc_Pag, SUM(ValorProc_Pag) As Valor, 'PGO' AS Onde, CASE WHEN TipoProc_pag = 3 THEN 0 ELSE 1 END AS Tipo ")
            sql.Append("                 FROM ContasPagas ")
            sql.Append("                 WHERE Empresa_Pag = " & empresa)
            sql.Append("                       AND ObraProc_Pag = '" & Replace(obra, "'", "''") & "' ")
            sql.Append("                       AND Status_Pag = 1 ")
            sql.Append("                 GROUP BY Empresa_pag, ObraProc_Pag, NumProc_Pag, TipoProc_pag ")
            sql.Append("    ) AS Processos ")
            sql.Append("    ON Empresa_AdCont = Empresa_proc ")
            sql.Append("    AND Obra_AdCont = Obra_Proc ")
            sql.Append("    AND NumProc_AdCont = Num_Proc ")
            sql.Append("    LEFT JOIN( ")
            ' Amount already linked per advance and measurement set, subtracting
            ' ValorExcedente_AdSiMed, treated as zero when null. COALESCE in the outer query makes
            ' an advance with no links count as zero linked.
            sql.Append("                SELECT Empresa_admed, Contrato_admed, NumAdiant_AdMed, SUM(acsm.Valor_AdSiMed - ISNULL(acsm.ValorExcedente_AdSiMed, 0)) AS ValorJaVinc ")
            sql.Append("                FROM VincAdiantMedicao ")
            sql.Append("                INNER JOIN AdContSiMed acsm ON VincAdiantMedicao.Empresa_AdMed = acsm.Empresa_AdSiMed AND VincAdiantMedicao.Contrato_AdMed = acsm.Contrato_AdSiMed AND VincAdiantMedicao.NumAdiant_AdMed = acsm.NumAdiantVinc_AdSiMed AND VincAdiantMedicao.CodMed_AdMed = acsm.CodMed_AdSiMed ")
            sql.Append("                GROUP BY Empresa_admed, Contrato_admed, NumAdiant_AdMed ")
            sql.Append("    ) AS VincAdiantMedicao ")
            sql.Append("    ON Empresa_AdMed = Empresa_AdCont ")
            sql.Append("    AND Contrato_AdMed = Contrato_AdCont ")
            sql.Append("    AND NumAdiant_AdMed = Num_AdCont ")
            sql.Append("GROUP BY Empresa_AdCont, Contrato_AdCont, Num_AdCont, ValorJaVinc, Tipo , Num_AdContProc ")
            sql.Append("HAVING SUM(ValorAd * Valor / 100) - COALESCE(ValorJaVinc,0) > 0 ")
            sql.Append("ORDER BY Tipo, ValorSaldo_adCont ")

            Return adContSi.LoadSqlRecordset(sql.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the number of the contract's advance on the given process, only when that process
    ''' has type 3 in vwDadosProc. Returns 0 when nothing matches, and the first row otherwise.
    ''' </summary>
    Public Function ConsultarAdiantamentoProcessoVinculado(empresa As Short, contrato As Integer, processo As Integer) As Integer

        Dim dadosProcesso As New Dados_Proc
        Dim sql As New System.Text.StringBuilder
        Dim rsAdiantamento As New UAUADODB.Recordset

        Try
            sql.Append(" SELECT Num_AdCont ")
            sql.Append(" FROM AdiantamentoContrato ")
            sql.Append(" INNER JOIN vwDadosProc ")
            sql.Append(" ON Empresa_dproc = Empresa_AdCont ")
            sql.Append(" AND Obra_dproc = Obra_AdCont ")
            sql.Append(" AND NumProc_dproc = NumProc_AdCont ")
            sql.Append(" WHERE Empresa_AdCont = " & empresa)
            sql.Append(" AND Contrato_AdCont = " & contrato)
            sql.Append(" AND NumProc_AdCont = " & processo)
            sql.Append(" AND TipoProc_dproc = 3 ")

            rsAdiantamento = dadosProcesso.LoadSqlRecordset(sql.ToString)

            If rsAdiantamento.EOF Then Return 0

            Return CInt(Comp.MetodosGerais.Dbl(rsAdiantamento.Fields("Num_AdCont").Value))

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Links a known advance number directly to a measurement with a fixed value, without any
    ''' distribution calculation. Because InserirAlterarVincAdiantMedicao accumulates, calling this
    ''' twice with 200 leaves 400 stored.
    ''' </summary>
    Public Function AdicionarAdiantamentoMedicao(empresa As Short, contrato As Integer, medicao As Integer, adiantamento As Integer, valorAd As Double, formatoPreco As String, calcularDescontosEAcrescimos As Boolean) As Comp.ResultadoExecucao
        Dim retorno As New Comp.ResultadoExecucao
        Dim vincAdiantMedicao As New Repositorio.VincAdiantMedicaoInfo
        Dim gerContratos As New Comp.GerContratos
        Dim medicaoContrato As New MedicaoContrato(, formatoPreco)
        Try
            retorno.Sucesso = False

            vincAdiantMedicao.Empresa_AdMed = empresa
            vincAdiantMedicao.Contrato_AdMed = contrato
            vincAdiantMedicao.CodMed_AdMed = medicao
            vincAdiantMedicao.Valor_AdMed = valorAd
            vincAdiantMedicao.NumAdiant_AdMed = adiantamento

            retorno = InserirAlterarVincAdiantMedicao(vincAdiantMedicao)

            ' Recalculation of measurement discounts and additions runs only on request, and only
            ' after the link is written, so it sees the new value.
            If Not calcularDescontosEAcrescimos Then Return retorno
            medicaoContrato.CalcularDescontosEAcrescimos(empresa, contrato, medicao)

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Distributes valorAd of an advance process over the measurement, then persists the result.
    ''' itemContrato and insumoProcesso default to 0 and empty. Only the proportional calculator
    ''' receives insumoProcesso.
    ''' </summary>
    Public Function AdicionarAdiantamentoMedicao(empresa As Short, contrato As Integer, medicao As Integer, processo As Integer, valorAd As Double, tipoDistribuicao As DistribuicaoAdiantamento, usuario As String, formatoPreco As String, calcularDescontosEAcrescimos As Boolean, Optional itemContrato As Integer = 0, Optional insumoProcesso As String = "") As Comp.ResultadoExecucao
        Dim lista As New AdiantamentoVincMedicaoSILista
        Dim retorno As New Comp.ResultadoExecucao
        ' An empty format falls back to a two-decimal mask before MedicaoContrato is built with
        ' it.
        If String.IsNullOrEmpty(formatoPreco) Then formatoPreco = "###,###,###,###,##0.00"
        Dim medicaoContrato As New MedicaoContrato(, formatoPreco)

        Try
            retorno.Sucesso = False

            ' Any value other than Proporcional takes the ascending distribution.
            If tipoDistribuicao = DistribuicaoAdiantamento.Proporcional Then
                retorno = CalcularAdiantamentoVinculadoMedicaoProporcional(empresa, contrato, medicao, processo, valorAd, usuario, itemContrato, insumoProcesso, lista)
            Else
                retorno = CalcularAdiantamentoVinculadoMedicaoCrescente(empresa, contrato, medicao, processo, valorAd, usuario, itemContrato, lista)
            End If

            If Not retorno.Sucesso Then Return retorno

            ' An empty list with a successful calculation means nothing could be linked. A second
            ' query decides the message: no advance row means the process isn't an advance of this
            ' contract, otherwise it has no balance left.
            If lista.Count = 0 Then
                Dim rs = (New Comp.GerContratos).ConsultarAdiantamentoContratoPorContratoEProcesso(empresa, contrato, processo)

                If rs.RowCount = 0 Then
                    retorno.Mensagem = $"O processo informado <{processo}> não está vinculado como adiantamento para o contrato de número {contrato}."
                    Return retorno
                Else
                    retorno.Mensagem = $"O processo de adiantamento de contrato informado <{processo}> não possui saldo para vínculo a medição, verifique."
                    Return retorno
                End If
            End If

            ' The aggregated VincAdiantMedicao write must run before AdicionarAdContSiMed. That
            ' method adds stored values into the list items' Valor_AdSiMed, so the reverse order
            ' would inflate the grouped totals.
            retorno = AdicionarVincAdiantMedicao(lista.Lista)

            retorno = AdicionarAdContSiMed(lista.Lista)

            If Not calcularDescontosEAcrescimos Then Return retorno
            medicaoContrato.CalcularDescontosEAcrescimos(empresa, contrato, medicao)

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Upserts one AdContSiMed row per list item. A new item is inserted; for an existing one, the
    ''' stored value is added to the item's Valor_AdSiMed, which changes the caller's object, and
    ''' the row is updated. An empty list writes nothing and still reports success.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function AdicionarAdContSiMed(listaAdiant As List(Of AdContSiMedInfo)) As Comp.ResultadoExecucao
        Dim retorno As New Comp.ResultadoExecucao
        Dim gerContratos As New Comp.GerContratos
        Try
            retorno.Sucesso = False

            For Each adiantamento In listaAdiant
                Dim infoAdContSiMed As AdContSiMed = gerContratos.ConsultarAdContSiMedPorSiDoAdiantamento(adiantamento)

                If (infoAdContSiMed.RowCount = 0) Then
                    gerContratos.InserirVinculoAdContSiMedDoAdiantamentoContrato(adiantamento)
                Else
                    adiantamento.Valor_AdSiMed += infoAdContSiMed.Valor_AdSiMed
                    gerContratos.AlterarVinculoAdContSiMedDoAdiantamentoContrato(adiantamento)
                End If
            Next
            retorno.Sucesso = True

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Collapses the per-item list into one VincAdiantMedicaoInfo per company, contract, advance
    ''' and measurement, then upserts each. Success is set to True after the loop whatever the
    ''' individual upserts returned, including for an empty list.
    ''' </summary>
    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function AdicionarVincAdiantMedicao(listaAdiant As List(Of AdContSiMedInfo)) As Comp.ResultadoExecucao
        Dim retorno As New Comp.ResultadoExecucao
        Dim gerContratos As New Comp.GerContratos
        Dim adiantamentos As New List(Of VincAdiantMedicaoInfo)
        Dim infoVincAdiantMedicao As New VincAdiantMedicao

        Try
            retorno.Sucesso = False

            adiantamentos = ConsultarAdiantamentoAgrupado(listaAdiant.ToList)

            For Each vinc In adiantamentos
                retorno = InserirAlterarVincAdiantMedicao(vinc)
            Next

            retorno.Sucesso = True
            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Upsert keyed by measurement, contract, company and advance number, in the key order
    ''' LoadByPrimaryKey expects. If a row exists, its value is added into
    ''' infoVincAdiantMedicao.Valor_AdMed before the update. For example, 300 stored plus 200 passed
    ''' writes 500, and the caller's object then holds 500.
    ''' </summary>
    Public Function InserirAlterarVincAdiantMedicao(infoVincAdiantMedicao As Repositorio.VincAdiantMedicaoInfo) As Comp.ResultadoExecucao
        Dim retorno As New Comp.ResultadoExecucao
        Dim gerContratos As New Comp.GerContratos
        Dim vincAdiantMedicao As New Repositorio.VincAdiantMedicao
        Try
            retorno.Sucesso = False
            vincAdiantMedicao.LoadByPrimaryKey(infoVincAdiantMedicao.CodMed_AdMed, infoVincAdiantMedicao.Contrato_AdMed, infoVincAdiantMedicao.Empresa_AdMed, infoVincAdiantMedicao.NumAdiant_AdMed)

            If vincAdiantMedicao.RowCount > 0 Then
                infoVincAdiantMedicao.Valor_AdMed += vincAdiantMedicao.Valor_AdMed
                gerContratos.AlterarVincAdiantMedicao(infoVincAdiantMedicao)
            Else
                gerContratos.InserirVincAdiantMedicao(infoVincAdiantMedicao)
            End If

            retorno.Sucesso = True

            Return retorno
        Catch ex As Exception
            Throw
        End Try

    End Function

    <System.Runtime.InteropServices.ComVisible(False)>
    Public Function ConsultarAdiantamentoAgrupado(listaAdiant As List(Of AdContSiMedInfo)) As List(Of VincAdiantMedicaoInfo)
        'Ao consultar a coleção de adiantamentos baseado no resultado do método CalcularAdiantamentoVinculadoMedicaoProporcional() é possível
        'que tenhamos uma situação onde o processo de adiantamento possui mais que um item vinculado para o mesmo insumo. Dessa forma é necessário
        'verificar o segundo retorno com o valor de vínculo de cada item do processo, e vinculá-lo a medição.
        'Foi necessário realizar uma consulta agrupada para consumir todos os retornos.

        Try

            ' Items sharing company, contract, linked advance and measurement become one group
            ' with their values summed. For example, two items for advance 5 on measurement 2 with
            ' 100 and 50 yield one entry of 150. The anonymous results are typed as Object, so the
            ' reads below are late-bound.
            Dim adContSiMedAgrupado As IEnumerable(Of Object) = From item In listaAdiant
                                                                Group item By keys = New With {Key .Empresa_AdSiMed = item.Empresa_AdSiMed, Key .Contrato_AdSiMed = item.Contrato_AdSiMed,
                                                                                               Key .NumAdiantVinc_AdSiMed = item.NumAdiantVinc_AdSiMed, Key .CodMed_AdSiMed = item.CodMed_AdSiMed} Into Group
                                                                Select New With {.Empresa_AdSiMed = keys.Empresa_AdSiMed, .Contrato_AdSiMed = keys.Contrato_AdSiMed, .NumAdiantVinc_AdSiMed = keys.NumAdiantVinc_AdSiMed, .CodMed_AdSiMed = keys.CodMed_AdSiMed, .Valor_AdSiMed = Group.Sum(Function(x) x.Valor_AdSiMed)}

            ' One new instance per group keeps list entries independent. An empty input returns an
            ' empty list.
            Dim adiantamentos = New List(Of VincAdiantMedicaoInfo)
            Dim adiantamento = New VincAdiantMedicaoInfo
            For Each item In adContSiMedAgrupado
                If item IsNot Nothing Then
                    adiantamento = New VincAdiantMedicaoInfo
                    adiantamento.Empresa_AdMed = item.Empresa_AdSiMed
                    adiantamento.Contrato_AdMed = item.Contrato_AdSiMed
                    adiantamento.NumAdiant_AdMed = item.NumAdiantVinc_AdSiMed
                    adiantamento.CodMed_AdMed = item.CodMed_AdSiMed
                    adiantamento.Valor_AdMed = item.Valor_AdSiMed
                    adiantamentos.Add(adiantamento)
                End If
            Next

            Return adiantamentos
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads into an AdContSi object the sum of Preco_adsi per combination of input, item, product,
    ''' contract, composition, plan input and plan month, for one company, work and process. The
    ''' total is exposed as TotalSIAd. NOLOCK lets the read see uncommitted rows.
    ''' </summary>
    Public Function ConsultarTotalSiAdiantamento(empresa As Short, obra As String, processo As Integer) As AdContSi
        Dim adsi As New AdContSi

        Try
            Dim sql As String = $"SELECT SUM(Preco_adsi) TotalSIAd, InsumoProc_AdSi, Item_AdSi, Prod_AdSi, Contrato_AdSi, Comp_AdSi, InsumoPL_AdSi, PLMes_AdSi 
                              FROM AdContSi  WITH(NOLOCK)
                             WHERE Empresa_AdSi = {empresa}
                               AND Obra_AdSi = '{Replace(obra, "'", "''")}'
                               AND NumProc_AdSi = {processo}
                             GROUP BY InsumoProc_AdSi, Item_AdSi, Prod_AdSi, Contrato_AdSi, Comp_AdSi, InsumoPL_AdSi, PLMes_AdSi "

            adsi.loadDefaultView(sql)
            Return adsi

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region


End Class
