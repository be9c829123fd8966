' Finds which months of a planning import differ from the stored cost and service data, and
' regenerates SI for those months, for a payment process or for a pending list.
' IdentificarMesesQueForamAlterados compares the #tabtempimportplan temp table with CompIns and
' PlanServ and stores the differing months in mesesParaGerarSI. GerarSIImportacaoPlanejamento
' reads that field, so the identification call has to come first. Every path ends in a GerarSI
' overload driven by shared fields (_empresa, _obra, _mes, _stringLista, _listaVP), and the caller
' sets or resets those fields before each call.
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

Partial Public Class ProjecaoSI

#Region "MELHORIA29887 - 'CONFIRMAR' a simulação de alteração de custo."
    'Lista os meses atualizados na Comp_ins filtrados por empresa e obra
    Public Function IdentificarMesesQueForamAlterados(empresa As Short, obra As String) As Integer
        Dim sql As String
        Dim compInsDao As New CompIns
        Try
            ' The first branch takes months where an existing CompIns row differs in coefficient
            ' or price, or where no row exists and both values are nonzero. The second branch
            ' takes service-only rows (null insumo) whose quantity differs from PlanServ, or is
            ' nonzero with no PlanServ row. UNION removes months found by both branches. Single
            ' quotes in obra are doubled, and a Nothing obra becomes an empty string. The local
            ' temp table must already exist in the session the DAO queries.
            sql = String.Format("SELECT temp.mes Mes_cins
                    FROM {0} temp 
                    LEFT JOIN CompIns AS ci
                    ON ci.Empresa_cins = temp.empresa
                    AND ci.Obra_cins = temp.obra
                    AND ci.Prod_cins = temp.produto 
                    AND ci.Contrato_cins = temp.contrato
                    AND ci.Item_cins = temp.item
                    AND ci.Comp_cins = temp.servico
                    AND ci.Ins_cins = temp.insumo
                    AND ci.Mes_cins = temp.mes
                    WHERE 1=1
                    AND ((ci.Empresa_cins IS NOT NULL AND ci.coef_cins <> temp.coeficiente OR ci.preco_cins <> temp.preco) OR 
		                    (ci.Empresa_cins IS NULL AND ISNULL(temp.coeficiente, 0) <> 0 AND ISNULL(temp.preco, 0) <> 0))
                    AND temp.empresa = {1}
                    AND temp.obra = '{2}'
                    GROUP BY mes 
                    UNION 
                    SELECT temp.mes Mes_cins
                    FROM {3} temp 
                    LEFT JOIN PlanServ AS ps
                    ON temp.Empresa = ps.Empresa_pls
                    AND temp.Obra = ps.Obra_pls
                    AND temp.Produto = ps.Prod_pls
                    AND temp.Contrato = ps.Contrato_pls
                    AND temp.Item = ps.Item_pls
                    AND temp.Servico = ps.Serv_pls
                    AND temp.Mes = ps.Mes_pls
                    WHERE temp.insumo IS NULL
                    AND ((ps.Empresa_pls IS NOT NULL AND ps.qdade_pls <> temp.quantidadeservico) OR 
		                    (ps.Empresa_pls IS NULL AND ISNULL(temp.quantidadeservico, 0) <> 0))
                    AND temp.empresa = {4}
                    AND temp.obra = '{5}'
                    GROUP BY mes ", "#tabtempimportplan", empresa, If(obra, "").Replace("'", "''"), "#tabtempimportplan", empresa, If(obra, "").Replace("'", "''"))

            compInsDao.loadDefaultView(sql)
            ' Only Mes_cins is read from each row. The list is kept in a field for
            ' GerarSIImportacaoPlanejamento to use.
            Me.mesesParaGerarSI = compInsDao.GetToList(Of CompInsInfo)().Select(Function(x) x.Mes_cins).ToList()

            ' Zero means the import changed nothing.
            Return mesesParaGerarSI.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    'Gera as SI com base em uma tabela temporária criada para armazenar os dados da planilha de importação.
    Public Function GerarSIImportacaoPlanejamento(empresa As Short, obra As String, usuario As String, moedaAtiva As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            ' With no changed months, success is returned without generating anything.
            If mesesParaGerarSI.Count = 0 Then
                resultado.Sucesso = True
                Return resultado
            End If

            ' Above 12 months, GerarSI runs once for the whole obra, with the second flag True and
            ' _mes left unset, instead of once per month. For example, 13 months give one call and
            ' 3 months give three calls.
            If mesesParaGerarSI.Count > 12 Then
                Me._empresa = empresa
                Me._obra = obra
                Me._stringLista = ""
                Me._listaVP.limparListaVP()

                resultado = Me.GerarSI(usuario, moedaAtiva, False, True, False, False)

                Return resultado
            Else
                ' State is reset for each month so one month's lists do not carry into the next.
                ' The loop stops at the first failing month.
                For Each mes As Date In mesesParaGerarSI
                    Me._empresa = empresa
                    Me._obra = obra
                    Me._mes = mes
                    Me._stringLista = ""
                    Me._listaVP.limparListaVP()

                    resultado = Me.GerarSI(usuario, moedaAtiva, False, False, False, False)

                    If Not resultado.Sucesso Then
                        Return resultado
                    End If

                    ' Dates are generated only when GerarSI left entries in stringLista.
                    If Not String.IsNullOrEmpty(Me.stringLista) Then
                        Me.GerarDatasSI()
                    End If
                Next
            End If

            ' This overrides the result of the last GerarSI call, clearing any message it carried.
            resultado.Sucesso = True
            resultado.LimparMensagem()

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

    'Regera as SI's do processo de pagamento passado por parâmetro, a partir dos períodos lidos dos itens já existentes, considerando as alterações feitas no processo de pagamento
    Public Overloads Function GerarSI(processo As Comp.ProcessoPagamento, usuario As String, moedaAtiva As String) As Comp.ResultadoExecucao
        Dim resultado As New Comp.ResultadoExecucao
        Dim atualizarSIBaseAprov As New GerSiAprov
        Dim objProjecaoSI As New ProjecaoSI
        Dim processoAux As New GerProcessoPagamentoSimplificado

        Try
            ' The work runs in three phases: pending SI values are updated per item, the process
            ' is saved, and then SI is generated per item period.
            Me._EventosAcoesValue.onExecutarAcao("Regerando as SI's.")

            'Primeiro é feita a atualização dos itens. Para evitar que a sua gravação no banco gere novamente as SI's.

            For Each item As Comp.ItensProcessoPagamento In processo.ListaItensProcesso
                'Aqui verifica se o valor do periodo já existe na BD, então insere ou atualiza.
                resultado = atualizarSIBaseAprov.AtualizarSiPend(item)
                ' A failure stops the work before the process is saved.
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            Next

            Me._EventosAcoesValue.onExecutarAcao("Efetivando gravação dos ajustes feitos no processo.")
            'Agora os eventuais ajustes que podem ter sido feitos no processo são gravados no banco.
            If processo.ListaItensProcesso.Count > 0 Then
                ' With no items, nothing is saved and resultado stays at its default.
                processoAux.GravarProcessoPagamento(processo, usuario, False, False, False, False, Nothing)
            End If

            'Agora que está tudo gravado, os períodos que serão gerados, é gerada a SI
            For Each item As Comp.ItensProcessoPagamento In processo.ListaItensProcesso
                ' A single ProjecaoSI instance is reused, and its key fields are overwritten for
                ' each ItemProcSI before its GerarSI call.
                For Each itemSi As ItemProcSIInfo In item.ListaItemProcSi
                    objProjecaoSI.empresa = itemSi.Empresa_itsi
                    objProjecaoSI.obra = itemSi.Obra_itsi
                    objProjecaoSI.produto = itemSi.Prod_itsi
                    objProjecaoSI.contrato = itemSi.Contrato_itsi
                    objProjecaoSI.item = itemSi.Item_itsi
                    objProjecaoSI.servico = itemSi.Comp_itsi
                    objProjecaoSI.mes = itemSi.PLMes_itsi
                    objProjecaoSI.insumo = itemSi.InsumoPL_itsi

                    resultado = objProjecaoSI.GerarSI(usuario, moedaAtiva, False, False, False, False)
                    If Not resultado.Sucesso Then
                        Return resultado
                    End If
                Next
            Next

            'Gerar as datas na CreditosImpostos/CreditosImpostosMes de acordo com as datas da PlanServ da última SI gerada
            If objProjecaoSI.stringLista.Trim <> "" Then
                objProjecaoSI.GerarDatasSI()
            End If

            ' Recalculates the process percentages after generation. Its outcome is not checked,
            ' so the method returns the last GerarSI result.
            atualizarSIBaseAprov.AtualizaPorcentItemProcSi(processo.Dados_proc.Empresa_proc, processo.Dados_proc.Obra_Proc, processo.Dados_proc.Num_Proc, moedaAtiva, usuario, False, False, True, 0, GerSiAprov.FechamentoAutomatico.fecConsultar, False, False)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Generation uses the empresa and obra of the first _listaSIGerar entry for the whole list, in
    ''' one GerarSI call with the second and fourth flags True. An empty list returns success
    ''' without generating anything.
    ''' </summary>
    Public Function GerarSILista(usuario As String, moedaAtiva As String) As Comp.ResultadoExecucao
        'Gera SI com base nos períodos da lista SiPendInfo
        Try
            Dim resultado As New Comp.ResultadoExecucao

            If Me._listaSIGerar.Count > 0 Then
                Me._empresa = Me._listaSIGerar(0).Empresa_si
                Me._obra = Me._listaSIGerar(0).Obra_si

                resultado = Me.GerarSI(usuario, moedaAtiva, False, True, False, True)

                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            resultado.Sucesso = True
            resultado.LimparMensagem()

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
