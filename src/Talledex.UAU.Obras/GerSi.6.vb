' Repairs and removes pending SI data (SIPend rows and their purchases, payments and VPs) for a
' company and work. AjustarSIPendentePorEmpresasEObras reads a list of "company|work" pairs and
' runs a fixed sequence for each one: recalculate disbursement percentages, rebuild misplaced
' payment projections through ProjecaoSI, correct service end dates, validate SI and zero realized
' prices. The ExcluirSiPendente overloads reverse VPs, then delete purchases, payments and SIPend
' rows in that order, and stop at the first ResultadoExecucao that fails. They can also refresh
' percentages and regenerate dates through the ProjSI instance. Progress messages go through
' _EventosAcoesValue, which is also handed to GerProjecao, and all SQL is built as text with
' single quotes in work codes doubled.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Helpers.Configuracoes
Imports Talledex.UAU.Helpers.Helpers
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Helpers.Sistema.UAUInfra.Database.AcessoDados.SQL
Imports Talledex.UAU.Obras.Eventos
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports UAUADODB

Partial Public Class GerSi

    ''' <summary>
    ''' Rebuilds SI projections for the insumos that the two consultation queries return, grouped by
    ''' company and work so each pair gets one ProjecaoSI. GerarSI is called once per row, and
    ''' GerarDatasSI runs once per pair after all its rows. Nothing happens when emExecucao is True,
    ''' when the general setting NaoExecutarAjustePagamentosSIIncorretos reads "Sim" or when neither
    ''' query returns rows.
    ''' </summary>
    Sub GerarPagamentosSIIncorretos(ByVal usuario As String, ByVal strMoeda As String, ByVal emExecucao As Boolean, Optional empresa As Integer = Nothing, Optional obra As String = "", Optional origem As String = "")

        Dim gerConfiguracao As GerConfiguracoesUAU = New GerConfiguracoesUAU
        Dim gerConfigUAU As New GerConfiguracoesUAU
        Dim arrDatas(2) As String
        Try
            If emExecucao Then Exit Sub

            ' UCase on both sides makes the comparison ignore letter case, so "sim" and "SIM" also
            ' disable the routine.
            If UCase(gerConfigUAU.ConsultarConfigGerais("Suporte", "NaoExecutarAjustePagamentosSIIncorretos", "-1")).Equals(UCase("Sim")) Then Exit Sub

            Dim objProjecao As ProjecaoSI
            Dim listaSiPend = New List(Of SiPendInfo)
            Dim Wrs As Recordset

            ' Rows from this query carry a month in PlMes_si, while rows from the VP query below
            ' leave PlMes_si unset, so their projection keeps a blank mes.
            Wrs = ConsultarPagamentosSIIncorretos(empresa, obra)
            While Not Wrs.EOF
                listaSiPend.Add(New SiPendInfo With {
                    .Empresa_si = Wrs.Fields("Empresa_si").Value,
                    .Obra_si = Wrs.Fields("Obra_si").Value,
                    .PlMes_si = Wrs.Fields("PlMes_si").Value,
                    .Ins_si = Wrs.Fields("Ins_si").Value
                })
                Wrs.MoveNext()
            End While


            Wrs = ConsultarVPsIncorretas(empresa, obra)
            While Not Wrs.EOF
                listaSiPend.Add(New SiPendInfo With {
                    .Empresa_si = Wrs.Fields("Empresa_si").Value,
                    .Obra_si = Wrs.Fields("Obra_si").Value,
                    .Ins_si = Wrs.Fields("Ins_si").Value
                })
                Wrs.MoveNext()
            End While

            If listaSiPend.Count = 0 Then Exit Sub

            ' The key is the (Empresa_si, Obra_si) tuple, so rows from both queries for the same
            ' pair fall into one group. For example, three rows for company 1/work A and one row
            ' for company 2/work B give two groups.
            Dim listaSInsumos = listaSiPend.GroupBy(Function(x) (x.Empresa_si, x.Obra_si)).ToList()

            If listaSInsumos.Count = 0 Then Return
            _EventosAcoesValue.onExecutarAcao("Corrigindo projeções de pagamentos e/ou VPs fora do mês correto...")
            For Each rgArray As IGrouping(Of (Short, String), SiPendInfo) In listaSInsumos
                objProjecao = New ProjecaoSI
                For Each rg As SiPendInfo In rgArray.ToList()
                    ' mes is cleared for every row because objProjecao is shared by the whole
                    ' group; without this, a month from an earlier row would carry over to a VP
                    ' row that has none.
                    objProjecao.mes = ""
                    objProjecao.empresa = rg.Empresa_si
                    objProjecao.obra = rg.Obra_si
                    If Not rg.PlMes_si.Equals(Nothing) Then objProjecao.mes = rg.PlMes_si
                    objProjecao.insumo = rg.Ins_si
                    objProjecao.GerarSI(usuario, strMoeda, False, False, True, False)
                Next

                ' GerarDatasSI runs only when the GerarSI calls left text in stringLista, so a
                ' group that produced no entries writes nothing.
                If objProjecao.stringLista.Trim() <> "" Then
                    objProjecao.GerarDatasSI()
                End If
            Next

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace intact; every
            ' method below uses the same pattern.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Runs the per-pair sequence in a fixed order and announces each step: percentages, then
    ''' payment projections (unless suppressed), end dates, SI validation and zeroed realized
    ''' prices. Only ValidarSIAtualizada's result is returned.
    ''' </summary>
    Private Function AjustarSIPendentePorEmpObra(empresa As Short, obra As String, moedaAtiva As String, NaoExecutarAjustePagamentosSIIncorretos As Boolean) As ResultadoExecucao
        Try
            _EventosAcoesValue.onExecutarAcao(String.Format("Empresa: {0} - Obra: {1} - Atualizando porcentagem em SIPEND...", empresa, obra))
            AtualizarPorcentDesembolsoSIPend(empresa, obra)

            If Not NaoExecutarAjustePagamentosSIIncorretos Then
                _EventosAcoesValue.onExecutarAcao(String.Format("Empresa: {0} - Obra: {1} - Corrigindo projeções de pagamentos e/ou VPs fora do mês correto...", empresa, obra))
                ' emExecucao is passed as False so that flag does not skip the call, but
                ' GerarPagamentosSIIncorretos still rereads the suppression setting itself.
                GerarPagamentosSIIncorretos(ContextoSeguranca.UsuarioUAU, moedaAtiva, False, empresa, obra, "")
            End If

            _EventosAcoesValue.onExecutarAcao(String.Format("Empresa: {0} - Obra: {1} - Corrigir data fim menor que a data de inicio no mês...", empresa, obra))
            CorrigirDataFimServico(empresa, obra)

            _EventosAcoesValue.onExecutarAcao(String.Format("Empresa: {0} - Obra: {1} - Validar e ajustar SI caso estejam desatualizadas dentro da obra...", empresa, obra))
            Dim resultado = ValidarSIAtualizada(empresa, obra, ContextoSeguranca.UsuarioUAU, moedaAtiva)

            _EventosAcoesValue.onExecutarAcao("Ajustando preço realizado de insumos sem planejamento...")
            ZerarPrecoRealizadoInsumoSemPlanejamento(empresa, obra)

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Expects comma-separated "company|work" pairs; for example, "1|OBRA1,2|OBRA2" runs the
    ''' sequence twice. An empty list, or one with more than 10 comma-separated entries, is ignored
    ''' without error. The suppression setting is read once here and passed to every pair.
    ''' </summary>
    Public Sub AjustarSIPendentePorEmpresasEObras(empresasEObras As String, moedaAtiva As String)

        Dim NaoExecutarAjustePagamentosSIIncorretos As Boolean

        If Not String.IsNullOrEmpty(empresasEObras) AndAlso (empresasEObras.Split(",").Count <= 10) Then
            NaoExecutarAjustePagamentosSIIncorretos = UCase(New GerConfiguracoesUAU().ConsultarConfigGerais("Suporte", "NaoExecutarAjustePagamentosSIIncorretos", "-1")).Equals(UCase("Sim"))
            Try
                For Each empreObs As String In empresasEObras.Split(",").ToList()

                    ' Entries without "|" are skipped, such as "3" or the empty piece left by a
                    ' trailing comma; when an entry has extra "|" parts, only the first two are
                    ' used.
                    If empreObs.Split("|").Count = 1 Then Continue For

                    ' The company text is passed to a Short parameter through implicit conversion,
                    ' so a non-numeric company raises an exception that stops the remaining pairs.
                    AjustarSIPendentePorEmpObra(empreObs.Split("|")(0), empreObs.Split("|")(1), moedaAtiva, NaoExecutarAjustePagamentosSIIncorretos)

                Next
            Catch ex As Exception
                Throw
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Finds the pair's SIPend rows whose disbursement percentage is null or zero while quantity is
    ''' positive, and recalculates each one by insumo and month. When there are none,
    ''' AtualizarPorcentSi runs once for the whole work instead.
    ''' </summary>
    Public Sub AtualizarPorcentDesembolsoSIPend(empresa As Short, obra As String)
        Dim sql As New StringBuilder
        Dim sipend As New SiPend
        Try
            ' The CAST to NUMERIC(18,2) rounds the quantity before the comparison, so a quantity
            ' of 0.004 becomes 0.00 and its row is not selected.
            sql.Append(String.Format("SELECT * FROM SIPend WITH(NOLOCK) 
                        WHERE Empresa_si = {0}
                          AND Obra_si = '{1}'
                          AND COALESCE(PorcDesembolso_si,0) = 0 AND CAST(Qdade_si AS NUMERIC(18,2)) > 0", empresa, Replace(obra, "'", "''")))

            sipend.LoadFromSqlRepository(sql.ToString())
            If sipend.RowCount > 0 Then
                Dim lista = sipend.GetToList(Of SiPendInfo)()
                For Each him As SiPendInfo In lista
                    AtualizarPorcentSi(empresa, obra, him.Ins_si, him.PlMes_si)
                Next
            Else
                AtualizarPorcentSi(empresa, obra)
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Sets PrecoRealizado_Cins to zero on the pair's CompIns rows whose planned price is zero and
    ''' realized price is positive.
    ''' </summary>
    Public Sub ZerarPrecoRealizadoInsumoSemPlanejamento(empresa As Short, obra As String)
        Dim ci As New CompIns
        Try
            ci.ExecuteSql($" UPDATE COMPINS
                                 SET PrecoRealizado_Cins = 0 
                               WHERE preco_cins = 0 
                                 AND PrecoRealizado_Cins > 0 
                                 AND Empresa_cins = {empresa} 
                                 AND Obra_cins = '{Replace(obra, "'", "''")}'")
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' For the pair's PlanServ rows whose start date is after the end date, the end becomes one day
    ''' before the same day of the next month. A start on the 1st ends on the last day of that
    ''' month, and a start on the 15th ends on the 14th of the next month. Rows where either date is
    ''' null are not matched.
    ''' </summary>
    Public Sub CorrigirDataFimServico(empresa As Short, obra As String)
        Dim sql As New StringBuilder
        Dim ps As New PlanServ
        Try
            sql.Append(String.Format("UPDATE PlanServ
                         SET DFim_pls = DATEADD(Day,-1,DATEADD(Month, 1, DIni_pls))
                         WHERE Empresa_pls = {0}
                           AND Obra_pls = '{1}'
                           AND DIni_pls > DFim_pls", empresa, Replace(obra, "'", "''")))
            ps.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Compares each PlanServ quantity with the sum of Qtde_ep over its matching EstruturaPlan
    ''' rows, counting only those joined to EstruturaPlanTotal rows with Tipo_ept = 1. Where the two
    ''' differ, qdade_pls is overwritten with that sum; rows with no such structure are left alone
    ''' because the joins are inner joins.
    ''' </summary>
    Public Sub AjustarQuantidadePlanServIncorreta(empresa As Short, obra As String)
        Dim sql As New StringBuilder
        Dim sqls As New SqlClientEntity
        Dim rst As Recordset
        Try
            sql.Append(String.Format("SELECT ps.Prod_pls,
                               ps.Contrato_pls,
                               ps.Item_pls,
                               ps.Serv_pls,
                               ps.Mes_pls,
                               ps.qdade_pls,
                               SUM(ep.Qtde_ep) Qtde_ep
                        FROM PlanServ AS ps
                        INNER JOIN EstruturaPlan AS ep ON ep.Contrato_ep = ps.Contrato_pls
                        AND ep.Serv_ep = ps.Serv_pls
                        AND ep.Prod_ep = ps.Prod_pls
                        AND ep.Empresa_ep = ps.Empresa_pls
                        AND ep.Obra_ep = ps.Obra_pls
                        AND ep.Item_ep = ps.Item_pls
                        AND ep.Mes_ep = ps.Mes_pls
                        INNER JOIN EstruturaPlanTotal ON Empresa_ep = EstruturaPlanTotal.Empresa_ept
                        AND Obra_ep = EstruturaPlanTotal.Obra_ept
                        AND Item_ep = EstruturaPlanTotal.Item_ept
                        AND Serv_ep = EstruturaPlanTotal.Serv_ept
                        AND Prod_ep = EstruturaPlanTotal.Prod_ept
                        AND Contrato_ep = EstruturaPlanTotal.Contrato_ept
                        AND Sequencia_ep = EstruturaPlanTotal.Sequencia_ept
                        WHERE ps.Empresa_pls = {0}
                          AND ps.Obra_pls = '{1}'
                          AND Tipo_ept = 1
                        GROUP BY ps.Prod_pls,
                                 ps.Contrato_pls,
                                 ps.Item_pls,
                                 ps.Serv_pls,
                                 ps.Mes_pls,
                                 ps.qdade_pls
                        HAVING ps.qdade_pls <> SUM(ep.Qtde_ep)", empresa, Replace(obra, "'", "''")))
            ' The full set of mismatches is read first, then one UPDATE per row is sent through
            ' the same SqlClientEntity, reusing the StringBuilder after each Clear.
            rst = sqls.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)
            sql.Clear()

            While Not rst.EOF

                sql.Clear()
                ' The WHERE columns match the query's grouping columns. Prod and Contrato are
                ' written unquoted, Item and Serv are quoted with single quotes doubled, and the
                ' month goes through MetodosGerais.FormatarDataBD with False.
                sql.Append(String.Format("UPDATE PlanServ
                                SET qdade_pls = {0}
                             WHERE Empresa_pls = {1}
                               AND Obra_pls = '{2}' 
                               AND Prod_pls = {3}
                               And Contrato_pls = {4}
                               And Item_pls = '{5}' 
                               And Serv_pls = '{6}'
                               And Mes_pls = {7}", Str(rst.Fields("Qtde_ep").Value & ""), empresa, Replace(obra, "'", "''"), rst.Fields("Prod_pls").Value & "", rst.Fields("Contrato_pls").Value & "", Replace(rst.Fields("Item_pls").Value & "", "'", "''"), Replace(rst.Fields("Serv_pls").Value & "", "'", "''"), MetodosGerais.FormatarDataBD(rst.Fields("Mes_pls").Value & "", False)))
                sqls.ExecuteSql(sql.ToString)
                rst.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Scans every company and work, with no filter, for InsumoMes rows whose Tpagto_insm is not 1
    ''' while a linked ContratoPl line has a non-zero ValorVinc_ContPl still above
    ''' ValorAprov_ContPl. Each such row gets Tpagto_insm = 1 through Alter. For example, 100 bound
    ''' and 60 approved leaves 40 and qualifies, while 100 and 100 does not.
    ''' </summary>
    Public Sub AjustarSIsVinculadosContratoComTipoErrado()
        Dim sql As New StringBuilder
        Dim sqls As New SqlClientEntity
        Dim im As New InsumoMes
        Try
            ' GROUP BY collapses the rows repeated by the joins. Because the query selects im.*,
            ' SQL Server requires every InsumoMes column to be in this list, so the list must
            ' follow any change to the table's columns.
            sql.Append("    SELECT im.*
                            FROM compins c
                            INNER JOIN insumos i ON i.Empresa_ins = c.Empresa_cins
                            AND i.Obra_ins = c.Obra_cins
                            AND i.Cod_ins = c.ins_cins
                            INNER JOIN InsumoMes im ON im.Empresa_insm = c.Empresa_cins
                            AND im.Obra_insm = c.Obra_cins
                            AND im.CodIns_insm = c.Ins_cins
                            AND im.Mes_insm = c.Mes_cins
                            INNER JOIN ContratoPl cpl ON cpl.Empresa_ContPl = c.Empresa_cins
                            AND cpl.Obra_ContPl = c.Obra_cins
                            AND cpl.Produto_ContPl = c.Prod_cins
                            AND cpl.Contrato_ContPl = c.Contrato_cins
                            AND cpl.Item_ContPl = c.Item_cins
                            AND cpl.Serv_ContPl = c.Comp_cins
                            AND cpl.Ins_ContPl = c.ins_cins
                            WHERE Tpagto_insm <> 1
                              AND cpl.ValorVinc_ContPl <> 0
                              AND (cpl.ValorVinc_ContPl - cpl.ValorAprov_ContPl) > 0
                            GROUP BY Empresa_insm, Obra_insm, CodIns_insm, 
                                     Mes_insm, Tpagto_insm, Ncompra_insm, 
                                     NumPgto_insm, Compra_insm, AntCompra_insm, 
                                     Util_insm, Tvenc_insm, Tcompra_insm, FezFolha_insm")

            im.LoadFromSqlRepository(sql.ToString())

            ' Tpagto_insm is set on the current row of DefaultView and then written with
            ' GetInfoData before moving to the next row.
            While Not im.DefaultView.EOF
                im.Tpagto_insm = 1
                im.Alter(im.GetInfoData)
                im.DefaultView.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Returns GerarPagamentoMedicao's list unchanged.
    ''' </summary>
    Public Function GerarSIPagamentosMedicao(empresa As Short, obra As String, insumosEMeses As List(Of String), lstAcresc As Obras.ContratosServicos.Classes.ListaAcrescimos) As List(Of PagamentosSIInfo)
        Try
            Return GerarPagamentoMedicao(empresa, obra, insumosEMeses, lstAcresc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates a GerProjecao that shares this object's event handler, so its progress messages
    ''' reach the same listener. It then records measurement payments for the given insumo/month
    ''' entries and ListaAcrescimos, and copies its ListaInsumosMedicao into _listaInsumosMedicao.
    ''' </summary>
    Public Function GerarPagamentoMedicao(empresa As Short, obra As String, insumosEMeses As List(Of String), lstAcresc As Obras.ContratosServicos.Classes.ListaAcrescimos) As List(Of PagamentosSIInfo)
        Dim _Gerproj As New GerProjecao
        _Gerproj.EventosAcoesValue = Me._EventosAcoesValue
        Dim pagsInfo = _Gerproj.GravarPagamentosSIMedicao(empresa, obra, insumosEMeses, lstAcresc)
        _listaInsumosMedicao = _Gerproj.ListaInsumosMedicao

        Try
            Return pagsInfo
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Holds the ProjecaoSI that ExcluirSiPendente uses; it is created on first need and then
    ''' reused by later calls on the same GerSi instance.
    ''' </summary>
    Public Property ProjSI As ProjecaoSI
        Get
            Return _ProjecaoSI
        End Get
        Set(value As ProjecaoSI)
            _ProjecaoSI = value
        End Set
    End Property

    ''' <summary>
    ''' Removes pending SI for a company and work, optionally narrowed by month, product, contract,
    ''' item, composition or insumo. Planned VPs are reversed first when existeVP is True, then
    ''' purchases, payments and SIPend rows are deleted, and the first failing ResultadoExecucao is
    ''' returned as is. Percentages, zeroed measurement data and SI dates are refreshed only when
    ''' atualizarPercentSiPend is True and blnArmazenarCmd is False.
    ''' </summary>
    Function ExcluirSiPendente(ByVal codEmpresa As Short, ByVal codObra As String, Optional ByVal mesPl As String = "", Optional ByVal codProduto As Short = Nothing, Optional ByVal codContrato As Short = Nothing, Optional ByVal codItem As String = "", Optional ByVal codComposicao As String = "", Optional ByVal codInsumo As String = "", Optional ByVal atualizarPercentSiPend As Boolean = False, Optional ByVal executarAtualizacaoMedPL As Boolean = False, Optional ByVal existeVP As Boolean = True, Optional blnArmazenarCmd As Boolean = False, Optional blnGerandoSI As Boolean = False) As ResultadoExecucao

        Dim resultadoExecucao As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao
        resultado.Sucesso = False

        Try

            If ProjSI Is Nothing Then
                ProjSI = New ProjecaoSI(codEmpresa, codObra, False, True)
            End If

            If existeVP Then
                Dim objGerVP As GerVP = New GerVP()
                resultado = objGerVP.EstornarVendaInternaPlanejada(codEmpresa, codObra, mesPl, codProduto, codContrato, codItem, codComposicao, codInsumo)
                If Not resultado.Sucesso Then
                    resultadoExecucao = resultado
                    Return resultadoExecucao
                End If
            End If

            ' codProduto and codContrato are Short, so comparing them with Nothing compares them
            ' with 0, and a code of 0 counts as no filter. With no filter at all, the purchase and
            ' payment deletions receive an empty key instead of a computed one.
            If mesPl <> "" OrElse codProduto <> Nothing OrElse codContrato <> Nothing OrElse codItem <> "" OrElse codComposicao <> "" OrElse codInsumo <> "" Then

                Dim chaveInsumoMes As String = RetornarChaveCompinsDatasSi(codEmpresa, codObra, mesPl, codComposicao, codItem, codContrato, codProduto, codInsumo)

                ' When the filters yield no key, purchases and payments are not deleted, but the
                ' VP reversal above and the SIPend deletion below still run.
                If chaveInsumoMes <> "" Then
                    resultado = ExcluirComprasSiPendente(codEmpresa, codObra, chaveInsumoMes, blnArmazenarCmd)
                    If Not resultado.Sucesso Then
                        resultadoExecucao = resultado
                        Return resultadoExecucao
                    End If
                    resultado = ExcluirPagamentosSiPendente(codEmpresa, codObra, chaveInsumoMes, blnArmazenarCmd)
                    If Not resultado.Sucesso Then
                        resultadoExecucao = resultado
                        Return resultadoExecucao
                    End If
                End If

            Else
                resultado = ExcluirComprasSiPendente(codEmpresa, codObra, "", blnArmazenarCmd)
                If Not resultado.Sucesso Then
                    resultadoExecucao = resultado
                    Return resultadoExecucao
                End If
                resultado = ExcluirPagamentosSiPendente(codEmpresa, codObra, "", blnArmazenarCmd)
                If Not resultado.Sucesso Then
                    resultadoExecucao = resultado
                    Return resultadoExecucao
                End If
            End If

            resultado = ExcluirSiPend(codEmpresa, codObra, codContrato, codProduto, codItem, mesPl, codComposicao, codInsumo, blnArmazenarCmd, 0)
            If Not resultado.Sucesso Then
                resultadoExecucao = resultado
                Return resultadoExecucao
            End If

            If atualizarPercentSiPend AndAlso Not blnArmazenarCmd Then

                resultado = AtualizarPorcentSi(codEmpresa, codObra, codInsumo, mesPl)
                If Not resultado.Sucesso Then
                    resultadoExecucao = resultado
                    Return resultadoExecucao
                End If

                If executarAtualizacaoMedPL Then
                    ' The outcome of this call is not checked here; only an exception from it
                    ' stops the method.
                    AtualizarMedicaoPLSIZerada(codEmpresa, codObra, Nothing, codInsumo, codComposicao, codItem, mesPl, codContrato, codProduto)
                End If

                ' GerarDatasSI runs only when ProjSI holds text in stringLista.
                If ProjSI.stringLista <> "" Then
                    ' SE EXISTIR REGISTROS NA PROJSI, ENTÃO GERAR AS ENTRADAS NO SI 
                    ProjSI.GerarDatasSI()
                End If
            End If

            resultado.Sucesso = True
            resultadoExecucao = resultado

        Catch ex As Exception
            Throw
        End Try

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Deletes pending SI one insumo at a time by calling the filtered overload with only month and
    ''' insumo set. VPs are reversed, there is no percentage refresh and blnGerandoSI is True, and
    ''' the loop returns at the first failure.
    ''' </summary>
    Function ExcluirSiPendente(ByVal codEmpresa As Short, ByVal codObra As String, ByVal mesPl As String, ByVal listaInsumos As String, Optional ByVal blnGerandoSI As Boolean = False) As ResultadoExecucao

        Try

            Dim resultado As ResultadoExecucao = New ResultadoExecucao
            ' Split returns one empty element for an empty listaInsumos, so one call with a blank
            ' insumo still happens; with a blank mesPl as well, that call takes the unfiltered
            ' branch.
            Dim array() As String = Split(listaInsumos, ",")
            Dim i As Integer

            resultado.Sucesso = True

            For i = 0 To (array.Length - 1)
                resultado = ExcluirSiPendente(codEmpresa, codObra, mesPl, Nothing, Nothing, "", "", array(i), False, False, True, False, True)

                If Not resultado.Sucesso Then
                    Return resultado
                End If
            Next

            If Not blnGerandoSI Then
                Dim acionamento As GerSi = New GerSi()
            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Removes pending SI for each CompIns row of the month with Preco_cins = 0 and Encargo_ins =
    ''' 1, filtering each call by that row's month, product, contract, item, composition and insumo.
    ''' It returns at the first failure and reports success when no rows match.
    ''' </summary>
    Function ExcluirSiPendenteEncargoZerado(ByVal codEmpresa As Short, ByVal codObra As String, ByVal mesPl As String, Optional ByVal blnGerandoSI As Boolean = False) As ResultadoExecucao

        Try

            Dim resultado As ResultadoExecucao = New ResultadoExecucao
            Dim gerPlan As GerPlanejamento = New GerPlanejamento()
            Dim ci As New CompIns
            Dim objGerSi As GerSi = New GerSi
            resultado.Sucesso = True

            ' Only the listed columns are fetched, and the last argument adds the zero-price and
            ' Encargo_ins conditions to the query.
            ci = gerPlan.ConsultarCompInsMes(codEmpresa, codObra, mesPl, "Tipo_ins, Encargo_ins, Ins_cins, Comp_cins, Mes_cins, Item_cins, Contrato_cins, Prod_cins", " AND Preco_cins = 0 AND Encargo_ins = 1")

            While Not ci.UAURecordset.EOF

                ' The calls go through the separate objGerSi instance, so they use that instance's
                ' ProjSI rather than this one's.
                resultado = objGerSi.ExcluirSiPendente(codEmpresa, codObra, ci.Mes_cins, ci.Prod_cins, ci.Contrato_cins, ci.Item_cins, ci.Comp_cins, ci.Ins_cins, False, False, True, False, True)

                If Not resultado.Sucesso Then
                    Return resultado
                End If

                ci.UAURecordset.MoveNext()
            End While

            If Not blnGerandoSI Then
                Dim acionamento As GerSi = New GerSi()
            End If

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
