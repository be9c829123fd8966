Imports UAU.TeldeLin
Imports System.Collections.Generic
Imports Talledex.UAU.Repositorio
Imports Newtonsoft.Json

Partial Public Class ExportacaoOrcamento

    ''' <summary>
    ''' Example for mode 1: Dini 15 Jan, Dfim 10 Mar of a non-leap year gives 17+28+10 = 55 days.
    ''' With Qdade_pla 10 and Qdade_pai 11, the daily rate is 110/55 = 2, so the result is 1 Jan→34,
    ''' 1 Feb→56, 1 Mar→20, which sums to 110.
    ''' </summary>
    Private Function DistribuirMesesOrcados(ByVal infoPlanilha As Classes.Planilha) As Dictionary(Of Date, Double)
        Try
            ' Inclusive day count: a period that starts and ends on the same day counts as 1, not
            ' 0.
            Dim auxTotalDias As Double = DateDiff("d", infoPlanilha.Dini_pla, infoPlanilha.Dfim_pla) + 1
            Dim auxQtdeDiaria As Double = infoPlanilha.Qdade_pla * infoPlanilha.Qdade_pai / auxTotalDias
            Dim proximaDataInicio As String = infoPlanilha.Dini_pla
            Dim listaFechamentos As New List(Of VoltaInfo)
            Dim auxDataAux As String
            Dim companho As Boolean = False
            Dim qtdeMes As Integer = DateDiff(DateInterval.Month, DateTime.Parse(proximaDataInicio), infoPlanilha.Dfim_pla)
            Dim dicQuantPLP As Dictionary(Of DateTime, Double) = New Dictionary(Of DateTime, Double)

            Dim cont As Integer = 0
            Dim indexFechamento As Integer

            ' In mode 2 with structure export on, any structure of the same empresa/obra that
            ' overlaps the period makes the method return an empty dictionary. A structure
            ' overlaps if the period's start falls inside it, or if it starts between Dini_pla and
            ' Dfim_pla.
            If TipoDistribuicao = 2 AndAlso Me.ExportarEstrutura Then
                If _listEstruturaOrca.Any(Function(estr) ((DateTime.Parse(proximaDataInicio) >= DateTime.Parse(estr.DINI_ESTR) AndAlso DateTime.Parse(proximaDataInicio) <= DateTime.Parse(estr.DFIM_ESTR)) OrElse (DateTime.Parse(estr.DINI_ESTR) >= DateTime.Parse(proximaDataInicio) AndAlso DateTime.Parse(estr.DINI_ESTR) <= infoPlanilha.Dfim_pla)) AndAlso estr.EMPRESA_ESTR = infoPlanilha.Empresa_pla AndAlso estr.OBRA_ESTR = infoPlanilha.Obra_pla) Then
                    Return New Dictionary(Of Date, Double)
                End If
            End If

            ' Deferred LINQ query over the cronograma rows that match every key field of this
            ' line; it is re-evaluated each time mode 2 sums it inside the loop.
            Dim listPLPFiltrada = (From plan In _listPlanilhaCronograma
                                  Where
                                    plan.Empresa_plm = infoPlanilha.Empresa_pla AndAlso
                                    plan.Obra_plm = infoPlanilha.Obra_pla AndAlso
                                    plan.Item_plm = infoPlanilha.Item_pla AndAlso
                                    plan.Prod_plm = infoPlanilha.Produto AndAlso
                                    plan.Contrato_plm = infoPlanilha.Contrato AndAlso
                                    plan.Serv_plm = infoPlanilha.Serv_pla AndAlso
                                    plan.Origem_plm = infoPlanilha.Origem
                                  )

            ' Each pass handles one calendar month: auxDataAux is the month's first day to count,
            ' and proximaDataInicio ends up one day past that month's end.
            While CDate(proximaDataInicio) <= infoPlanilha.Dfim_pla
                auxDataAux = proximaDataInicio
                ' DateSerial with day 0 of the next month yields the last day of the current
                ' month, e.g. 15 Jan → 31 Jan and 10 Dec → 31 Dec (month 13 rolls into the next
                ' year). DateAdd with 0 only turns the result into a date.
                proximaDataInicio = DateAdd("m", 0, DateSerial(Year(CDate(proximaDataInicio)), Month(CDate(proximaDataInicio)) + 1, 0))
                ' The month window ends at the earlier of month-end and Dfim_pla, so the last
                ' month is cut short.
                Dim fimHorizonte As String = If(DateTime.Parse(proximaDataInicio) < infoPlanilha.Dfim_pla, proximaDataInicio, infoPlanilha.Dfim_pla)

                Dim auxQtPLP As Double

                ' A função retorna o index do item que possui os dados passados como parâmetro na lista
                indexFechamento = ListaMesesFechados.FindIndex(Function(fech) DateTime.Parse(fech.Mes) = DateTime.Parse(auxDataAux) AndAlso fech.Empresa = infoPlanilha.Empresa_pla AndAlso fech.Obra = infoPlanilha.Obra_pla)

                ' Se a função retornar -1 é porque não existe mês fechado na lista
                If indexFechamento = -1 Then

                    ' The first time a month/empresa/obra is seen, it is cached as closed if any
                    ' closed-month record is on or after that month, so later lines reuse the
                    ' answer through FindIndex.
                    ListaMesesFechados.Add(New ExportacaoOrcamento.FechamentoMes With {.Empresa = infoPlanilha.Empresa_pla,
                                                                            .Obra = infoPlanilha.Obra_pla,
                                                                            .Mes = auxDataAux,
                                                                            .Fechado = _listaMesesFechadosObra.Any(Function(cm) cm.Mes_vo >= CDate(auxDataAux))})
                    ' In this branch companho is only ever set to True, so if no earlier closed
                    ' month exists it keeps the value left by the previous pass.
                    If _listaMesesFechadosObra.Any(Function(cm) cm.Mes_vo < CDate(auxDataAux)) Then
                        companho = True
                    End If
                Else
                    companho = ListaMesesFechados.Item(indexFechamento).Fechado

                End If
                If companho = False Then
                    ' Mode 1 prorates by days in the window, mode 2 sums cronograma rows that lie
                    ' fully inside the window, and mode 0 takes Qdade_pla whole (without
                    ' Qdade_pai) for the first month only.
                    If TipoDistribuicao = 1 Then
                        auxQtPLP = (DateDiff("d", auxDataAux, fimHorizonte) + 1) * auxQtdeDiaria
                    ElseIf TipoDistribuicao = 2 Then
                        auxQtPLP = (From x As Repositorio.PlanilhaCronogramaInfo In listPLPFiltrada Where x.Dini_plm >= auxDataAux AndAlso x.Dfim_plm <= fimHorizonte).Sum(Function(x) x.Qtde_plm)
                    ElseIf TipoDistribuicao = 0 Then
                        auxQtPLP = infoPlanilha.Qdade_pla
                    End If
                    ' The key is the first day of the month, so each pass adds a distinct key and
                    ' Dictionary.Add does not meet a duplicate.
                    dicQuantPLP.Add(DateAdd("m", 0, DateSerial(Year(CDate(auxDataAux)), Month(CDate(auxDataAux)), 1)), auxQtPLP)
                Else
                    ' A closed month's days leave the remaining total, and the daily rate is
                    ' recomputed so later open months share the full quantity. In the example,
                    ' closing January leaves 38 days and a rate of 110/38. When the total reaches
                    ' 0, the old rate is kept, which avoids dividing by zero.
                    auxTotalDias -= DateDiff("d", auxDataAux, fimHorizonte) + 1
                    If auxTotalDias > 0 Then
                        auxQtdeDiaria = infoPlanilha.Qdade_pla * infoPlanilha.Qdade_pai / auxTotalDias
                    End If
                End If
                ' Mode 0 produces at most one entry: the loop ends after the first month whatever
                ' its state.
                If TipoDistribuicao = 0 Then Exit While
                ' Moves from the last day of the month to the first day of the next one, e.g. 31
                ' Jan → 1 Feb.
                proximaDataInicio = DateAdd("d", 1, proximaDataInicio)
                cont += 1
            End While

            Return dicQuantPLP
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns True whenever no exception occurs; any failure is rethrown by the Catch.
    ''' </summary>
    Private Function ExportarInsumos(ByVal infoPlanilha As Classes.Planilha) As Boolean
        Try
            Dim dtInicio As String = infoPlanilha.DIniFormatada
            Dim dtFim As String = infoPlanilha.DFimFormatada
            Dim gerInsumosGeral As New Talledex.UAU.Comp.GerInsumosGeral
            Dim infoInsumosGeral As Talledex.UAU.Repositorio.InsumosGeralInfo

            ' Without monthly distribution, only the start month is produced; otherwise months run
            ' up to Dfim_pla.
            If DistribuirMeses = False Then
                dtFim = dtInicio
            Else
                dtFim = infoPlanilha.Dfim_pla
            End If

            ' Months already in infoPlanilha.Meses are used as given. The list is filled only when
            ' it is empty.
            If infoPlanilha.Meses.Count = 0 Then
                While DateTime.Parse(dtInicio) <= DateTime.Parse(dtFim)
                    infoPlanilha.Meses.Add(DateTime.Parse(dtInicio))
                    ' Jumps to the first day of the next month, so only the first entry can keep a
                    ' mid-month day, e.g. 15 Jan, 1 Feb, 1 Mar.
                    dtInicio = DateAdd("m", 0, DateSerial(Year(CDate(dtInicio)), Month(CDate(dtInicio)) + 1, 1))
                End While
            End If

            ' The upper-cased code is the key used against the insumo lists and for the records
            ' built below.
            Dim codigoCinsOrca As String = infoCinsOrca.CInsOrca.Ins_cio.ToUpper
            For Each mes As DateTime In infoPlanilha.Meses
                ' A compins that already exists for this full key and month means the records are
                ' in place; the Else branch then only queues a PlanInsumo update.
                If Not _listCompinsFiltrado.Any(Function(cpfil) cpfil.Empresa_cins = infoPlanilha.Empresa_pla AndAlso
                                                     cpfil.Obra_cins = infoPlanilha.Obra_pla AndAlso
                                                     cpfil.Mes_cins = mes AndAlso
                                                     cpfil.Contrato_cins = infoPlanilha.Contrato AndAlso
                                                     cpfil.Comp_cins = infoPlanilha.Serv_pla AndAlso
                                                     cpfil.Item_cins = infoPlanilha.Item_pla AndAlso
                                                     cpfil.Ins_cins = infoCinsOrca.CInsOrca.Ins_cio AndAlso cpfil.Prod_cins = infoPlanilha.Produto) Then

                    ' Takes the general insumo record matching the code; its data feeds both the
                    ' insumo and the insumo-month records.
                    infoInsumosGeral = _listInsumosGeral.Find(Function(x) x.Cod_ins = codigoCinsOrca)

                    If infoInsumosGeral.Cod_ins.ToString <> "" Then

                        ' The first time a code already present in _listInsumos is met, its stored
                        ' insumo and dependents are deleted and removed from memory. The code is
                        ' then recorded in _ListCodigoCompIns, so this replacement happens once
                        ' per code, and the block below rebuilds the insumo from infoInsumosGeral.
                        If _listInsumos.FindIndex(Function(x) x.Ins_is = codigoCinsOrca) <> -1 Then
                            If _ListCodigoCompIns.FindIndex(Function(aux) aux = codigoCinsOrca) = -1 Then
                                ExcluirInsumosEDependencias(infoPlanilha.Empresa_pla, infoPlanilha.Obra_pla, codigoCinsOrca)

                                _listInsumoMes.RemoveAll(Function(i) i.CodIns_insm = codigoCinsOrca)
                                _listInsumos.RemoveAll(Function(i) i.Ins_is = codigoCinsOrca)

                                If Not _ListCodigoCompIns.Any(Function(cod) cod = codigoCinsOrca) Then _ListCodigoCompIns.Add(codigoCinsOrca)
                            End If
                        End If

                        ' DataTable and list are updated together; later duplicate checks look
                        ' only at the list.
                        If _listInsumos.FindIndex(Function(ins_ls) ins_ls.Ins_is = codigoCinsOrca) = -1 Then
                            'inserindo a linha com a data row
                            _dtInsumos.Rows.Add(MontarDataRowInsumos(_dtInsumos, infoPlanilha.Empresa_pla, infoPlanilha.Obra_pla, infoInsumosGeral))
                            'inserindo a linha com o total do mes refente ao que já existia:
                            _listInsumos.Add(MontarInfoInsumos(infoPlanilha.Empresa_pla, infoPlanilha.Obra_pla, infoInsumosGeral))
                        End If
                    End If

                    'INSERINDO INFORMAÇÕES DO INSUMO_MES
                    If _listInsumoMes.FindIndex(Function(x) x.Mes_insm = mes AndAlso x.CodIns_insm = codigoCinsOrca) = -1 Then
                        ' The existence check keys only on month and code, so at most one
                        ' insumo-month per code and month is added.
                        _dtInsumoMes.Rows.Add(MontarDataRowInsumoMes(_dtInsumoMes, infoPlanilha.Empresa_pla, infoPlanilha.Obra_pla, codigoCinsOrca, mes, infoInsumosGeral))
                        _listInsumoMes.Add(MontarInfoInsumoMes(infoPlanilha.Empresa_pla, infoPlanilha.Obra_pla, codigoCinsOrca, mes, infoInsumosGeral))
                    End If

                    'INSERINDO INFORMÇÕES DO PLANSERV
                    If _listPlanServFiltrado.FindIndex(Function(x) x.Mes_pls = mes AndAlso x.Item_pls = infoPlanilha.Item_pla AndAlso x.Contrato_pls = infoPlanilha.Contrato AndAlso x.Prod_pls = infoPlanilha.Produto AndAlso x.Serv_pls = infoPlanilha.Serv_pla) = -1 Then

                        'inserindo a linha com o data row
                        _dtPlanServ.Rows.Add(MontarDataRowPlanServ(_dtPlanServ, mes, infoPlanilha))
                        ' Two separate objects are built, so _listPlanServ and
                        ' _listPlanServFiltrado do not share an instance; only the filtered list
                        ' is checked for duplicates above.
                        _listPlanServ.Add(MontarInfoPlanServ(mes, infoPlanilha))
                        _listPlanServFiltrado.Add(MontarInfoPlanServ(mes, infoPlanilha))

                    End If

                    'INSERINDO INFORMÇÕES DO COMPINS

                    _listCompinsInsercao.Add(MontarInfoCompIns(mes, infoPlanilha))
                    ' LastOrDefault is the item just added, so the same instance sits in all three
                    ' compins lists, and the next month's check at the loop top sees it.
                    _listCompins.Add(_listCompinsInsercao.LastOrDefault)
                    _listCompinsFiltrado.Add(_listCompinsInsercao.LastOrDefault)
                Else
                    If Not _listPlanInsumoAtualizar.Any(Function(pi) pi.Serv_pi = infoPlanilha.Serv_pla AndAlso
                                                         pi.CodIns_pi = infoCinsOrca.CInsOrca.Ins_cio AndAlso
                                                         pi.Contrato_pi = infoPlanilha.Contrato AndAlso
                                                         pi.Item_pi = infoPlanilha.Item_pla AndAlso
                                                         pi.Prod_pi = infoPlanilha.Produto) Then

                        ' At most one update per serv/insumo/contrato/item/produto key is queued,
                        ' however many months hit an existing compins.
                        _listPlanInsumoAtualizar.Add(MontarInfoPlanInsumo(infoPlanilha))
                    End If

                End If
            Next
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' ToTable(True, columnNames) keeps one row per distinct combination of the listed columns, and
    ''' only those columns. Example: 5 rows where two agree on every listed column give 4 rows.
    ''' </summary>
    Private Function RemoveDuplicateRows(dt As DataTable, columnNames As String()) As DataTable
        Try
            Dim dv As DataView = New DataView(dt)
            Dim sortExp As String = String.Join(", ", columnNames)
            dv.Sort = sortExp
            Dim duplicate As DataTable = dv.ToTable(True, columnNames)
            ' With no duplicates, the original table is returned unchanged, keeping its unlisted
            ' columns and its row order instead of the sorted copy.
            If duplicate.Rows.Count = dt.Rows.Count Then
                Return dt
            End If
            Return duplicate

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns the names in the table's column order, which suits RemoveDuplicateRows when
    ''' duplicates are judged over every column.
    ''' </summary>
    Private Function GetColumnNames(dataTable As DataTable) As String()
        Dim columnNames As New List(Of String)()

        For Each column As DataColumn In dataTable.Columns
            columnNames.Add(column.ColumnName)
        Next

        Return columnNames.ToArray()
    End Function

    ''' <summary>
    ''' The row comes from _dtCompins but is not added to it; the caller must add it. PrecoRealizado
    ''' is set to 0 whatever insPL holds.
    ''' </summary>
    Private Function MontarDataRowCompIns(ByVal insPL As Repositorio.CompInsInfo) As DataRow
        Dim row As DataRow = CriarDataTableCompinsRow(_dtCompins)

        Try
            row("Empresa_cins") = insPL.Empresa_cins
            row("Obra_cins") = insPL.Obra_cins
            row("Mes_cins") = insPL.Mes_cins
            row("Comp_cins") = insPL.Comp_cins
            row("Ins_cins") = insPL.Ins_cins
            row("Prod_cins") = insPL.Prod_cins
            row("Contrato_cins") = insPL.Contrato_cins
            row("Item_cins") = insPL.Item_cins
            row("Coef_cins") = insPL.Coef_cins
            row("CoefOri_cins") = insPL.CoefOri_cins
            row("Preco_cins") = insPL.Preco_cins
            row("PrecoRealizado_Cins") = 0
            Return row

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' NewRow gives a detached row with the table's schema. Every compins column gets a default
    ''' (Mes as DBNull), and the table must have all these columns.
    ''' </summary>
    Private Function CriarDataTableCompinsRow(ByVal tabela As DataTable) As DataRow
        Dim novoRegistro As DataRow = tabela.NewRow
        novoRegistro("Empresa_cins") = 0
        novoRegistro("Obra_cins") = ""
        novoRegistro("Mes_cins") = DBNull.Value
        novoRegistro("Comp_cins") = ""
        novoRegistro("Ins_cins") = ""
        novoRegistro("Prod_cins") = 0
        novoRegistro("Contrato_cins") = 0
        novoRegistro("Item_cins") = ""
        novoRegistro("Coef_cins") = 0
        novoRegistro("CoefOri_cins") = 0
        novoRegistro("Preco_cins") = 0
        novoRegistro("PrecoRealizado_Cins") = 0
        Return novoRegistro
    End Function

    ''' <summary>
    ''' Maps a compins record onto planinsumo columns, with Comp_cins going to Serv_pi; the row is
    ''' left detached from _dtPlanInsumo.
    ''' </summary>
    Private Function MontarDataRowPlanInsumo(ByVal insPL As Repositorio.CompInsInfo) As DataRow
        Dim row As DataRow = CriarDataTablePlanInsumoRow(_dtPlanInsumo)

        Try
            row("Empresa_pi") = insPL.Empresa_cins
            row("Obra_pi") = insPL.Obra_cins
            row("Prod_pi") = insPL.Prod_cins
            row("Contrato_pi") = insPL.Contrato_cins
            row("Item_pi") = insPL.Item_cins
            row("Serv_pi") = insPL.Comp_cins
            row("CodIns_pi") = insPL.Ins_cins

            Return row

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Coefficient, original coefficient and price all come from the shared infoCinsOrca, which
    ''' must hold the current insumo when this is called.
    ''' </summary>
    Private Function MontarInfoCompIns(ByVal Mes As DateTime, ByVal infoPlanilha As Classes.Planilha) As Repositorio.CompInsInfo
        Dim info As New Repositorio.CompInsInfo

        Try
            info.Empresa_cins = infoPlanilha.Empresa_pla
            info.Obra_cins = infoPlanilha.Obra_pla
            info.Mes_cins = Mes
            info.Comp_cins = infoPlanilha.Serv_pla
            info.Ins_cins = infoCinsOrca.CInsOrca.Ins_cio
            info.Prod_cins = infoPlanilha.Produto
            info.Contrato_cins = infoPlanilha.Contrato
            info.Item_cins = infoPlanilha.Item_pla
            info.Coef_cins = infoCinsOrca.CInsOrca.Coef_cio
            info.CoefOri_cins = infoCinsOrca.CInsOrca.Coef_cio
            info.Preco_cins = infoCinsOrca.CInsOrca.Preco_cio
            info.PrecoRealizado_Cins = 0
            Return info

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Carries only the key fields, which the Any check before queuing compares against.
    ''' </summary>
    Private Function MontarInfoPlanInsumo(ByVal infoPlanilha As Classes.Planilha) As Repositorio.PlanInsumoInfo
        Dim info As New Repositorio.PlanInsumoInfo

        Try
            info.Empresa_pi = infoPlanilha.Empresa_pla
            info.Obra_pi = infoPlanilha.Obra_pla
            info.Serv_pi = infoPlanilha.Serv_pla
            info.CodIns_pi = infoCinsOrca.CInsOrca.Ins_cio
            info.Prod_pi = infoPlanilha.Produto
            info.Contrato_pi = infoPlanilha.Contrato
            info.Item_pi = infoPlanilha.Item_pla
            Return info

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Quantity is 0 under monthly distribution and the whole Qdade_pla otherwise. Dini is the
    ''' first of Mes's month, e.g. 15 Feb → 1 Feb, and Dfim is the date RetornaInicioFimMes returns
    ''' for FinalMes.
    ''' </summary>
    Private Function MontarInfoPlanServ(ByVal Mes As DateTime, ByVal infoPlanilha As Classes.Planilha) As Repositorio.PlanServInfo
        Dim info As New Repositorio.PlanServInfo

        Try
            With info
                .Empresa_pls = infoPlanilha.Empresa_pla
                .Obra_pls = infoPlanilha.Obra_pla
                .Item_pls = infoPlanilha.Item_pla
                .Mes_pls = Mes
                .Serv_pls = infoPlanilha.Serv_pla
                .Prod_pls = infoPlanilha.Produto
                .Contrato_pls = infoPlanilha.Contrato
                If DistribuirMeses Then
                    .Qdade_pls = 0
                Else
                    .Qdade_pls = infoPlanilha.Qdade_pla
                End If
                .Dini_pls = DateAdd("m", 0, DateSerial(Year(Mes), Month(Mes), 1))
                .Dfim_pls = Talledex.UAU.Comp.MetodosGerais.RetornaInicioFimMes(Talledex.UAU.Comp.Enumeradores.TipoDataRetorno.FinalMes, Mes)
            End With
            Return info

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fills the same values as MontarInfoPlanServ, so the row and the list entry built for one
    ''' month agree.
    ''' </summary>
    Private Function MontarDataRowPlanServ(ByVal dt As DataTable, ByVal Mes As DateTime, ByVal infoPlanilha As Classes.Planilha) As DataRow
        Dim row As DataRow = CriarDataTablePlanServRow(dt)

        Try
            row("Empresa_pls") = infoPlanilha.Empresa_pla
            row("Obra_pls") = infoPlanilha.Obra_pla
            row("Item_pls") = infoPlanilha.Item_pla
            row("Mes_pls") = Mes
            row("Serv_pls") = infoPlanilha.Serv_pla
            row("Prod_pls") = infoPlanilha.Produto
            row("Contrato_pls") = infoPlanilha.Contrato
            row("Qdade_pls") = 0
            If Not DistribuirMeses Then
                row("Qdade_pls") = infoPlanilha.Qdade_pla
            End If
            row("Dini_pls") = DateAdd("m", 0, DateSerial(Year(Mes), Month(Mes), 1))
            row("Dfim_pls") = Talledex.UAU.Comp.MetodosGerais.RetornaInicioFimMes(Talledex.UAU.Comp.Enumeradores.TipoDataRetorno.FinalMes, Mes)
            Return row

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the key fields are always set. The other fields are copied only when Descr_ins is
    ''' non-null and non-empty, with null columns becoming 0, except Tvenc and Tcompra, which stay
    ''' at their defaults.
    ''' </summary>
    Private Function MontarInfoInsumoMes(ByVal Empresa As Short, ByVal Obra As String, ByVal Insumo As String, ByVal Mes As DateTime, ByVal infoInsumosGeral As Repositorio.InsumosGeralInfo) As Repositorio.InsumoMesInfo
        Dim info As New Repositorio.InsumoMesInfo

        Try
            With info
                .Empresa_insm = Empresa
                .Obra_insm = Obra
                .CodIns_insm = Insumo
                .Mes_insm = Mes
                If Not infoInsumosGeral.IsColumnNull("Descr_ins") AndAlso infoInsumosGeral.Descr_ins.ToString <> "" Then
                    If Not infoInsumosGeral.IsColumnNull("TPagto_ins") Then
                        .Tpagto_insm = infoInsumosGeral.TPagto_ins
                    Else
                        .Tpagto_insm = 0
                    End If
                    If Not infoInsumosGeral.IsColumnNull("NCompra_ins") Then
                        .Ncompra_insm = infoInsumosGeral.NCompra_ins
                    Else
                        .Ncompra_insm = 0
                    End If
                    If Not infoInsumosGeral.IsColumnNull("NTVenc_ins") Then
                        .NumPgto_insm = infoInsumosGeral.NTVenc_ins
                    Else
                        .NumPgto_insm = 0
                    End If
                    If Not infoInsumosGeral.IsColumnNull("Compra_ins") Then
                        .Compra_insm = infoInsumosGeral.Compra_ins
                    Else
                        .Compra_insm = 0
                    End If
                    If Not infoInsumosGeral.IsColumnNull("Antec_ins") Then
                        .AntCompra_insm = infoInsumosGeral.Antec_ins
                    Else
                        .AntCompra_insm = 0
                    End If
                    If Not infoInsumosGeral.IsColumnNull("Util_ins") Then
                        .Util_insm = infoInsumosGeral.Util_ins
                    Else
                        .Util_insm = 0
                    End If
                    If Not infoInsumosGeral.IsColumnNull("Tvenc_ins") Then
                        .Tvenc_insm = infoInsumosGeral.Tvenc_ins
                    End If
                    If Not infoInsumosGeral.IsColumnNull("Tcompra_ins") Then
                        .Tcompra_insm = infoInsumosGeral.Tcompra_ins
                    End If
                    .FezFolha_insm = 0
                End If
            End With
            Return info

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
