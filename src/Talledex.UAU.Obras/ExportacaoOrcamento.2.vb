' Loads the planning and budget data that the budget export needs for one company and job into the
' class's shared list fields. One Planilha repository object serves every query. Each
' loadDefaultView call replaces its dataset, so each table is turned into typed objects before the
' next query runs. The method also appends each budget input row to its matching item in
' _listaPlanilha, which must already be filled. Schedule data is loaded only when DistribuirMeses
' or ExportarEstrutura is set.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.CalculoParcelas.Domain.Entities
Imports Talledex.UAU.CalculoParcelas.Domain.Services
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Injector
Imports Newtonsoft.Json
Imports System.Net.Http
Imports Talledex.UAU.Obras.Classes

Partial Public Class ExportacaoOrcamento


#Region "Exportacao"

    ''' <summary>
    ''' Runs the export queries in a fixed order and assigns each result list as soon as its query
    ''' finishes. The list of InsumosGeral codes depends on _listCInsOrcaExportacao, so that list
    ''' must be built first.
    ''' </summary>
    Private Sub gerarListasExportacaoPlanejamento(empresa As Short, obra As String, numOrcamento As Integer)
        Dim plan As New Talledex.UAU.Repositorio.Planilha
        Dim filtro As String = ""
        ' Single quotes are doubled so the job code can sit inside the quoted SQL literals. The
        ' numeric empresa and numOrcamento are interpolated directly.
        Dim obraSql As String = Replace(obra, "'", "''")
        Try

            'Planilha Total
            filtro = $"SELECT * FROM PlanTotal WHERE Empresa_plt = {empresa} AND Obra_plt = '{obraSql}'"
            plan.loadDefaultView(filtro)
            ' A null TipoControle_plt becomes 0. The other PlanTotal columns are copied as read.
            _listPlanTotal = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New PlanTotalInfo With {
                        .Item_plt = plan_("Item_plt"),
                        .Serv_plt = plan_("Serv_plt"),
                        .Prod_plt = plan_("Prod_plt"),
                        .Contrato_plt = plan_("Contrato_plt"),
                        .TipoControle_plt = If(IsDBNull(plan_("TipoControle_plt")), 0, plan_("TipoControle_plt"))
                        }).ToList()

            'PlanServ
            filtro = $"SELECT * FROM PlanServ WHERE Empresa_pls = {empresa} AND Obra_pls = '{obraSql}'"
            plan.loadDefaultView(filtro)
            _listPlanServ = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New PlanServInfo With {
                        .Item_pls = plan_("Item_pls"),
                        .Serv_pls = plan_("Serv_pls"),
                        .Prod_pls = plan_("Prod_pls"),
                        .Mes_pls = plan_("Mes_pls"),
                        .Contrato_pls = plan_("Contrato_pls")
                        }).ToList()
            ' Input codes are upper-cased so they match the upper-cased codes in the Compins,
            ' Insumos, InsumoMes and InsumosGeral lists. A missing item or unit becomes an empty
            ' string, and null type, coefficient and price become 0.
            _listCInsOrcaExportacao = ConsultarDadosInsumosDoOrcamento(empresa, obra, numOrcamento, "", "", True).GetDataSet.Tables(0).AsEnumerable().Select(Function(insumo) New CInsOrcaExportacao With {
                    .CInsOrca = New CInsOrcaInfo With { 'cio
                        .Comp_cio = insumo("Comp_cio"),
                        .Ins_cio = insumo("Ins_cio").ToString.ToUpper,
                        .TIns_cio = If(IsDBNull(insumo("TIns_cio")), 0, insumo("TIns_cio")),
                        .Tipo_cio = If(IsDBNull(insumo("Tipo_cio")), 0, insumo("Tipo_cio")),
                        .Encargo_cio = insumo("Encargo_cio"),
                        .Coef_cio = If(IsDBNull(insumo("Coef_cio")), 0, insumo("Coef_cio")),
                        .Preco_cio = If(IsDBNull(insumo("Preco_cio")), 0, insumo("Preco_cio"))
                    },
                    .item = If(IsDBNull(insumo("Item_pla")), "", insumo("Item_pla")),
                    .unidade = If(IsDBNull(insumo("CodUn_InsO")), "", insumo("CodUn_InsO"))
                }).ToList
            ' Matching compares item text exactly. For example, an input row with item "1.2" goes
            ' only to the spreadsheet entry whose Item_pla text is "1.2".
            For Each objPlanilha As Classes.Planilha In _listaPlanilha
                ' Matches are sorted by TIns_cio before they are appended. AddRange adds to
                ' whatever the item already holds, so running this method twice on the same
                ' _listaPlanilha adds each input twice.
                objPlanilha.listCInsOrcaExportacao.AddRange(_listCInsOrcaExportacao.FindAll(Function(x) x.item = objPlanilha.Item_pla.ToString()).OrderBy(Function(x) x.CInsOrca.TIns_cio).ToList())
            Next

            'Carrega os códigos únicos de compins
            filtro = $"SELECT * FROM Compins WHERE Empresa_cins = {empresa} AND Obra_cins = '{obraSql}'"
            plan.loadDefaultView(filtro)
            _listCompins = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New CompInsInfo With {
                        .Item_cins = plan_("Item_cins"),
                        .Mes_cins = plan_("Mes_cins"),
                        .Comp_cins = plan_("Comp_cins"),
                        .Contrato_cins = plan_("Contrato_cins"),
                        .Prod_cins = plan_("Prod_cins"),
                        .Ins_cins = plan_("Ins_cins").ToString.ToUpper,
                        .Coef_cins = plan_("Coef_cins"),
                        .Preco_cins = plan_("Preco_cins")
                        }).ToList()
            ' Joining every Ins_cins with commas and splitting again turns any code that contains
            ' commas into separate codes. For example, "A,B" and "C" become A, B and C.
            _ListCodigoCompIns = Split(String.Join(",", _listCompins.Select(Function(ins) ins.Ins_cins).ToArray), ",").ToList
            ' GroupBy keeps the first occurrence of each distinct code in its original order. For
            ' example, A, B, A becomes A, B. The codes were upper-cased earlier, so case
            ' differences do not create duplicates.
            _ListCodigoCompIns = _ListCodigoCompIns.GroupBy(Function(x) x).Select(Function(w) w.Key).ToList

            'Insumos
            filtro = $"SELECT * FROM Insumos WHERE Empresa_ins = {empresa} AND Obra_ins = '{obraSql}'"
            plan.loadDefaultView(filtro)
            _listInsumos = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New InsumosInfo With {
                        .Cod_ins = plan_("Cod_ins").ToString.ToUpper,
                        .Encargo_ins = If(IsDBNull(plan_("Encargo_ins")), 0, plan_("Encargo_ins"))
                        }).ToList()

            'InsumoMes
            filtro = $"SELECT * FROM InsumoMes WHERE Empresa_insm = {empresa} AND Obra_insm = '{obraSql}'"
            plan.loadDefaultView(filtro)
            _listInsumoMes = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New InsumoMesInfo With {
                        .CodIns_insm = plan_("CodIns_insm").ToString.ToUpper,
                        .Mes_insm = plan_("Mes_insm")
                        }).ToList()


            ' The {0} placeholder sits inside quotes, so joining the codes with "','" gives one
            ' quoted literal per code.
            filtro = "SELECT * FROM InsumosGeral WHERE Cod_ins IN ('{0}')"
            ' Every budget input code goes into the IN list with its quotes doubled. For example,
            ' X and O'K give IN ('X','O''K'). A code that appears more than once only repeats in
            ' the list.
            filtro = String.Format(filtro, String.Join("','", _listCInsOrcaExportacao.Select(Function(ins) Replace(ins.CInsOrca.Ins_cio, "'", "''")).ToArray))
            plan.loadDefaultView(filtro)

            ' Null text columns become empty strings, null numeric columns become 0, and null
            ' dates and types become Nothing.
            _listInsumosGeral = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New InsumosGeralInfo With {
                    .Cod_ins = plan_("Cod_ins").ToString.ToUpper,
                    .Descr_ins = If(IsDBNull(plan_("Descr_ins")), "", plan_("Descr_ins")),
                    .Categ_ins = If(IsDBNull(plan_("Categ_ins")), "", plan_("Categ_ins")),
                    .Dtcot_ins = If(IsDBNull(plan_("Dtcot_ins")), Nothing, plan_("Dtcot_ins")),
                    .Est_ins = If(IsDBNull(plan_("Est_ins")), Nothing, plan_("Est_ins")),
                    .G1G2_ins = If(IsDBNull(plan_("G1G2_ins")), Nothing, plan_("G1G2_ins")),
                    .DtVenc_ins = If(IsDBNull(plan_("DtVenc_ins")), Nothing, plan_("DtVenc_ins")),
                    .TPagto_ins = If(IsDBNull(plan_("TPagto_ins")), 0, plan_("TPagto_ins")),
                    .NCompra_ins = If(IsDBNull(plan_("NCompra_ins")), 0, plan_("NCompra_ins")),
                    .NTVenc_ins = If(IsDBNull(plan_("NTVenc_ins")), 0, plan_("NTVenc_ins")),
                    .Compra_ins = If(IsDBNull(plan_("Compra_ins")), 0, plan_("Compra_ins")),
                    .Antec_ins = If(IsDBNull(plan_("Antec_ins")), 0, plan_("Antec_ins")),
                    .Util_ins = If(IsDBNull(plan_("Util_ins")), 0, plan_("Util_ins")),
                    .Tvenc_ins = If(IsDBNull(plan_("Tvenc_ins")), Nothing, plan_("Tvenc_ins")),
                    .Tcompra_ins = If(IsDBNull(plan_("Tcompra_ins")), Nothing, plan_("Tcompra_ins"))
                }).ToList()


            'Carrega os estrutura orçada
            filtro = $"SELECT * FROM EstruturaOrca WHERE Empresa_eo = {empresa} AND Obra_eo = '{obraSql}' AND NumOrca_eo = {numOrcamento}"
            ' Unlike the queries above, this one also filters by budget number, so only the
            ' structure of the chosen budget is loaded.
            plan.loadDefaultView(filtro)

            ' Tipo_eo is read from the column "tipo_eo". DataRow column lookup by name ignores
            ' case, so this finds Tipo_eo.
            _listEstruturaOrca = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New EstruturaOrcaInfo With {
                        .Empresa_eo = plan_("Empresa_eo"),
                        .Obra_eo = plan_("Obra_eo"),
                        .NumOrca_eo = plan_("NumOrca_eo"),
                        .Item_eo = plan_("Item_eo"),
                        .Serv_eo = plan_("Serv_eo"),
                        .Sequencia_eo = plan_("Sequencia_eo"),
                        .Tipo_eo = plan_("tipo_eo"),
                        .CodItem_eo = plan_("CodItem_eo"),
                        .Qtde_eo = plan_("Qtde_eo")
                        }).ToList()

            'Carrega os dados do planilha cronograma 
            If DistribuirMeses Then
                ' DATEADD(month, DATEDIFF(month, 0, x), 0) moves each period to midnight on the
                ' first day of its month. Quantities from different days in the same month
                ' therefore share one period value.
                filtro = $"SELECT Qtde_plm, DATEADD(month, DATEDIFF(month, 0, Periodo_plm), 0) Periodo_plm, Serv_plm, Item_plm FROM PlanilhaCronograma WHERE Empresa_plm = {empresa} AND Obra_plm = '{obraSql}' AND NumOrca_plm = {numOrcamento}"
                plan.loadDefaultView(filtro)

                _listPlanilhaCronograma = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New PlanilhaCronogramaInfo With {
                        .Qtde_plm = plan_("Qtde_plm"),
                        .Serv_plm = plan_("Serv_plm"),
                        .Item_plm = plan_("Item_plm"),
                        .Periodo_plm = plan_("Periodo_plm")
                        }).ToList()

                ' Groups PlanTotal rows with a nonzero control type by contract and product. Only
                ' jobs whose ControleSolicitacao_obr is null or 0 are included.
                filtro = $" SELECT COUNT(Empresa_plt)  AS 'QtdeReg', Contrato_plt, PlanTotal.Prod_plt
                           FROM PlanTotal 
                          INNER JOIN Obras 
                             ON PlanTotal.Empresa_plt = Obras.Empresa_obr 
                            AND PlanTotal.Obra_plt = Obras.Cod_obr 
                          WHERE PlanTotal.Empresa_plt = {empresa}
                            AND PlanTotal.Obra_plt = '{obraSql}' 
                            AND ISNULL(TipoControle_plt, 0) <> 0 
                            AND ISNULL(ControleSolicitacao_obr, 0) = 0
                          GROUP BY Contrato_plt, Prod_plt"
                plan.loadDefaultView(filtro)

                ' The list gets one entry per contract and product pair that passed the filters
                ' above.
                _listControlePlanejamento = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New controlePlanejamento With {
                        .contrato = plan_("Contrato_plt"),
                        .produto = plan_("Prod_plt")
                    }).ToList()
            End If

            'Carrega os dados do estrutura-orcada cronograma 
            If ExportarEstrutura Then
                ' This uses the same first-of-month truncation as the spreadsheet schedule.
                ' Sequencia_eoc is also loaded so that several structure entries under the same
                ' item and service stay separate.
                filtro = $"SELECT Qtde_eoc, DATEADD(month, DATEDIFF(month, 0, Periodo_eoc), 0) Periodo_eoc, Serv_eoc, Item_eoc, Sequencia_eoc FROM EstruturaOrcaCronograma WHERE Empresa_eoc = {empresa} AND Obra_eoc = '{obraSql}' AND NumOrca_eoc = {numOrcamento}"
                plan.loadDefaultView(filtro)

                _listEstruturaOrcaCronograma = plan.GetDataSet.Tables(0).AsEnumerable().Select(Function(plan_) New EstruturaOrcaCronogramaInfo With {
                        .Qtde_eoc = plan_("Qtde_eoc"),
                        .Serv_eoc = plan_("Serv_eoc"),
                        .Item_eoc = plan_("Item_eoc"),
                        .Sequencia_eoc = plan_("Sequencia_eoc"),
                        .Periodo_eoc = plan_("Periodo_eoc")
                        }).ToList()
            End If

        Catch ex As Exception
            ' A bare Throw rethrows the original exception with its stack trace. Lists assigned
            ' before the failing query keep their new contents, and lists not yet reached keep
            ' whatever they held before.
            Throw
        End Try
    End Sub

#End Region


End Class
