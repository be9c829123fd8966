' Builds the rows and info objects that the budget export writes: input rows (per obra and per
' month), plan total rows and plan-to-service link rows, plus one factory per table that creates a
' blank row with default values. Each Montar* method first gets a default-filled row from its
' Criar*Row factory, then overwrites columns from the source objects, so any source column that is
' null keeps the factory default. Several methods read shared class state: infoCinsOrca supplies
' unit, type and encargo; _infoObras supplies obra dates and the external-control setting;
' _listPlanTotal and the counter _proximoNumPlanTotal feed plan total rows. ValidarDatasServico
' sets the formatted dates that MontarDataRowPlanTotal later copies. ExcluirInsumosEDependencias
' removes an input and its dependent records through GerPlanejamento.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Obras.Classes
Imports Talledex.UAU.Repositorio

Partial Public Class ExportacaoOrcamento

#Region "Metodos Privados..."

    ''' <summary>
    ''' Fills a monthly input row. The key columns are always set; the payment and purchase columns
    ''' are copied only when the general input has a non-empty description. Otherwise the row keeps
    ''' the factory values: zeros, and empty strings in Tvenc_insm and Tcompra_insm.
    ''' </summary>
    Private Function MontarDataRowInsumoMes(dt As DataTable, Empresa As Int16, Obra As String,
                                            Insumo As String, Mes As Date, infoInsumosGeral As InsumosGeralInfo) As DataRow
        Dim nLinhaInsumo As DataRow

        nLinhaInsumo = CriarDataTableInsumoMesRow(dt)
        Try
            nLinhaInsumo("Empresa_insm") = Empresa
            nLinhaInsumo("Obra_insm") = Obra
            nLinhaInsumo("CodIns_insm") = Insumo
            nLinhaInsumo("Mes_insm") = Mes

            If infoInsumosGeral.IsColumnNull("Descr_ins") = False _
                            AndAlso infoInsumosGeral.Descr_ins.ToString <> "" Then

                If infoInsumosGeral.IsColumnNull("TPagto_ins") = False Then
                    nLinhaInsumo("Tpagto_insm") = infoInsumosGeral.TPagto_ins
                End If

                If infoInsumosGeral.IsColumnNull("NCompra_ins") = False Then
                    nLinhaInsumo("Ncompra_insm") = infoInsumosGeral.NCompra_ins
                End If

                If infoInsumosGeral.IsColumnNull("NTVenc_ins") = False Then
                    nLinhaInsumo("NumPgto_insm") = infoInsumosGeral.NTVenc_ins
                End If

                If infoInsumosGeral.IsColumnNull("Compra_ins") = False Then
                    nLinhaInsumo("Compra_insm") = infoInsumosGeral.Compra_ins
                End If

                If infoInsumosGeral.IsColumnNull("Antec_ins") = False Then
                    nLinhaInsumo("AntCompra_insm") = infoInsumosGeral.Antec_ins
                End If

                If infoInsumosGeral.IsColumnNull("Util_ins") = False Then
                    nLinhaInsumo("Util_insm") = infoInsumosGeral.Util_ins
                End If

                ' Clears the factory's empty strings so that a null source Tvenc_ins or
                ' Tcompra_ins leaves DBNull in the row rather than "".
                nLinhaInsumo("Tvenc_insm") = DBNull.Value
                nLinhaInsumo("Tcompra_insm") = DBNull.Value

                If infoInsumosGeral.IsColumnNull("Tvenc_ins") = False Then
                    nLinhaInsumo("Tvenc_insm") = infoInsumosGeral.Tvenc_ins
                End If

                If infoInsumosGeral.IsColumnNull("Tcompra_ins") = False Then
                    nLinhaInsumo("Tcompra_insm") = infoInsumosGeral.Tcompra_ins
                End If

                nLinhaInsumo("FezFolha_insm") = 0

            End If

            Return nLinhaInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Object counterpart of MontarDataRowInsumos, using the same mapping rules, so a change to one
    ''' usually belongs in the other. Unit, type and encargo come from the shared infoCinsOrca, not
    ''' from the arguments.
    ''' </summary>
    Private Function MontarInfoInsumos(Empresa As Int16, Obra As String, infoInsumosGeral As InsumosGeralInfo) As InsumosInfo
        Dim infoInsum As InsumosInfo

        infoInsum = New InsumosInfo

        Try
            With infoInsum
                .Empresa_ins = Empresa
                .Obra_ins = Obra
                .Cod_ins = infoInsumosGeral.Cod_ins
                .Descr_ins = infoInsumosGeral.Descr_ins
                .Unid_ins = infoCinsOrca.unidade

                If infoInsumosGeral.IsColumnNull("Categ_ins") = False _
                            AndAlso infoInsumosGeral.Categ_ins.ToString <> "" Then

                    .CatIns_ins = infoInsumosGeral.Categ_ins.ToString
                End If

                .IntExt_ins = "E"

                ' Year is compared with "0001", so a cotation date whose year is 1 (as an unset
                ' Date has) is not copied.
                If infoInsumosGeral.Dtcot_ins.Year <> "0001" Then
                    .DataCot_ins = infoInsumosGeral.Dtcot_ins
                End If

                If infoInsumosGeral.IsColumnNull("Est_ins") = False Then .Estoque_ins = Dbl(infoInsumosGeral.Est_ins)

                ' G1G2 rule: when the budget input type Tipo_cio is 1, the result is forced to 1
                ' whatever the source says. For any other type the source value is kept, so type 2
                ' with G1G2_ins 2 gives 2. A null source also gives 1.
                If infoInsumosGeral.IsColumnNull("G1G2_ins") = False Then
                    .G1G2_ins = If(infoCinsOrca.CInsOrca.Tipo_cio <> 1, infoInsumosGeral.G1G2_ins, 1)
                Else
                    .G1G2_ins = 1 'Cuidado quando G1G2_Ins vier nulo dar problema.
                End If

                .VincReceita_ins = 0
                .Tipo_ins = infoCinsOrca.CInsOrca.Tipo_cio
                .Encargo_ins = infoCinsOrca.CInsOrca.Encargo_cio

                If infoInsumosGeral.IsColumnNull("DtVenc_ins") = False Then
                    .PgtoEntPed_ins = Dbl(infoInsumosGeral.DtVenc_ins)
                End If

                .PgtoEnc_ins = 0
                .VincDespesa_ins = 0
            End With

            Return infoInsum

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the DataRow form of an input using the same rules as MontarInfoInsumos. Columns that
    ''' are skipped keep the factory defaults: DBNull for CatIns_ins, DataCot_ins and
    ''' PgtoEntPed_ins, and 0 for Estoque_ins.
    ''' </summary>
    Private Function MontarDataRowInsumos(dt As DataTable, Empresa As Int16, Obra As String, infoInsumosGeral As InsumosGeralInfo) As DataRow
        Dim nLinhaInsumo As DataRow

        nLinhaInsumo = CriarDataTableInsumoRow(dt)
        Try
            nLinhaInsumo("Empresa_ins") = Empresa
            nLinhaInsumo("Obra_ins") = Obra
            nLinhaInsumo("Cod_ins") = infoInsumosGeral.Cod_ins
            nLinhaInsumo("Descr_ins") = infoInsumosGeral.Descr_ins
            nLinhaInsumo("Unid_ins") = infoCinsOrca.unidade

            If infoInsumosGeral.IsColumnNull("Categ_ins") = False _
                            AndAlso infoInsumosGeral.Categ_ins.ToString <> "" Then

                nLinhaInsumo("CatIns_ins") = infoInsumosGeral.Categ_ins.ToString
            End If

            nLinhaInsumo("IntExt_ins") = "E"
            If infoInsumosGeral.Dtcot_ins.Year <> "0001" _
                        Then nLinhaInsumo("DataCot_ins") = infoInsumosGeral.Dtcot_ins
            If infoInsumosGeral.IsColumnNull("Est_ins") = False _
                        Then nLinhaInsumo("Estoque_ins") = Dbl(infoInsumosGeral.Est_ins)

            ' A single-line If/Else split by continuations. It applies the same G1G2 rule: forced
            ' to 1 when Tipo_cio is 1 or when the source is null.
            If infoInsumosGeral.IsColumnNull("G1G2_ins") = False _
                Then nLinhaInsumo("G1G2_ins") = If(infoCinsOrca.CInsOrca.Tipo_cio <> 1, infoInsumosGeral.G1G2_ins, 1) _
                Else nLinhaInsumo("G1G2_ins") = 1

            nLinhaInsumo("VincReceita_ins") = 0
            nLinhaInsumo("Tipo_ins") = infoCinsOrca.CInsOrca.Tipo_cio
            nLinhaInsumo("Encargo_ins") = infoCinsOrca.CInsOrca.Encargo_cio

            If infoInsumosGeral.IsColumnNull("DtVenc_ins") = False _
                Then nLinhaInsumo("PgtoEntPed_ins") = Dbl(infoInsumosGeral.DtVenc_ins)

            nLinhaInsumo("PgtoEnc_ins") = 0
            nLinhaInsumo("VincDespesa_ins") = 0

            Return nLinhaInsumo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the input's monthly description and monthly records, then its vinculo and despesa
    ''' links, and only after those the input itself. SI history is removed only when the compins
    ''' matrix query finds at least one row. Any failure is rethrown, so the method either returns
    ''' True or throws; it never returns False.
    ''' </summary>
    Public Function ExcluirInsumosEDependencias(Empresa As Int16, Obra As String, Insumo As String) As Boolean

        Dim x As New GerPlanejamento
        Try
            With x
                .ExlcuirInsumoMesDesc(Empresa, Obra, Insumo, "")
                .ExcluirInsumoMes(Empresa, Obra, Insumo, "")
                .ExlcuirInsVinculo(Empresa, Obra, Insumo)
                .ExlcuirInsVincDesp(Empresa, Obra, Insumo)
                .ExcluirInsumos(Empresa, Obra, Insumo)

                If .ConsultarCompinsMatrizPorInsumo(Empresa, Obra, Insumo).RowCount > 0 Then
                    .ExcluirHistoricoSiPorInsumo(Empresa, Obra, Insumo)
                End If
            End With

            Return True
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Fits the sheet's service dates inside the obra's dates, but only when _infoObras holds an
    ''' obra (Empresa_obr &gt; 0). A start earlier than the obra start is moved to the obra's start
    ''' month, and so is a missing start. For example, obra day 15 of month 3 with sheet month 1
    ''' gives day 1 of month 3.
    ''' </summary>
    Private Sub ValidarDatasServico(infoPlanilha As Classes.Planilha)

        Dim x As New GerObras
        Try
            If _infoObras.GetValueColumn("Empresa_obr") > 0 Then

                If IsDate(_infoObras.Dtini_obr) And IsDate(infoPlanilha.Dini_pla) Then

                    If _infoObras.Dtini_obr > infoPlanilha.Dini_pla Then
                        ' DateSerial with day 1 gives the first day of the obra's start month;
                        ' adding zero months with DateAdd leaves that value unchanged.
                        infoPlanilha.Dini_pla = DateAdd("m", 0, DateSerial(Year(_infoObras.Dtini_obr), Month(_infoObras.Dtini_obr), 1))
                    End If
                ElseIf IsDate(_infoObras.Dtini_obr) And Not IsDate(infoPlanilha.Dini_pla) Then
                    infoPlanilha.Dini_pla = DateAdd("m", 0, DateSerial(Year(_infoObras.Dtini_obr), Month(_infoObras.Dtini_obr), 1))
                End If

                ' The end is pulled back only when the obra ends earlier. Date.MinValue is
                ' excluded here because it marks a missing end, which the ElseIf branch handles.
                If IsDate(_infoObras.Dtfim_obr) And IsDate(infoPlanilha.Dfim_pla) And infoPlanilha.Dfim_pla <> Date.MinValue Then
                    If _infoObras.Dtfim_obr < infoPlanilha.Dfim_pla Then
                        ' DateSerial with month + 1 and day 0 rolls back to the last day of the
                        ' obra's end month. For example, month 2 of a leap year gives day 29, and
                        ' month 12 becomes month 13 day 0, which is 31 December of the same year.
                        infoPlanilha.Dfim_pla = DateAdd("m", 0, DateSerial(Year(_infoObras.Dtfim_obr), Month(_infoObras.Dtfim_obr) + 1, 0))
                    End If
                ElseIf IsDate(_infoObras.Dtfim_obr) And infoPlanilha.Dfim_pla = Date.MinValue Then
                    ' A sheet row with no end date holds Date.MinValue, which IsDate still accepts.
                    infoPlanilha.Dfim_pla = DateAdd("m", 0, DateSerial(Year(_infoObras.Dtfim_obr), Month(_infoObras.Dtfim_obr) + 1, 0))
                End If

                ' Widens the service period to whole months: start on day 1, end on the last day.
                ' An unset start stays Date.MinValue, because day 1 of its month is itself.
                infoPlanilha.DIniFormatada = DateAdd("m", 0, DateSerial(Year(infoPlanilha.Dini_pla), Month(infoPlanilha.Dini_pla), 1))
                infoPlanilha.DFimFormatada = DateAdd("m", 0, DateSerial(Year(infoPlanilha.Dfim_pla), Month(infoPlanilha.Dfim_pla) + 1, 0))


            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a plan total row for one sheet service and assigns it the next running Id. It also
    ''' inherits a control type from existing plan totals that share the same empresa, obra, item
    ''' and service.
    ''' </summary>
    Private Function MontarDataRowPlanTotal(dt As DataTable, infoPlanilha As Classes.Planilha) As DataRow

        Dim nLinhaPlanTotal As DataRow
        Dim Controle As Byte
        Dim listPlanTotal = _listPlanTotal.FindAll(Function(y) y.Empresa_plt = infoPlanilha.Empresa_pla _
                                                        AndAlso y.Obra_plt = infoPlanilha.Obra_pla _
                                                        AndAlso y.Item_plt = infoPlanilha.Item_pla _
                                                        AndAlso y.Serv_plt = infoPlanilha.Serv_pla)

        nLinhaPlanTotal = CriarDataTablePlanTotalRow(dt)
        Try
            If listPlanTotal.Count <> 0 Then
                ' All matches share the same Item_plt, so this picks the highest TipoControle. For
                ' example, matches holding 1 and 2 give 2. When there are no matches, Controle
                ' keeps its Byte default of 0.
                Controle = listPlanTotal.OrderByDescending(Function(x) x.Item_plt).ThenByDescending(Function(x) x.TipoControle_plt).FirstOrDefault.TipoControle_plt
            End If

            ' The counter is incremented before use, so a counter at N gives this row Id N + 1.
            ' Every call uses up a number, even if the caller never adds the row.
            _proximoNumPlanTotal += 1

            nLinhaPlanTotal("Empresa_plt") = infoPlanilha.Empresa_pla
            nLinhaPlanTotal("Obra_plt") = infoPlanilha.Obra_pla
            nLinhaPlanTotal("Item_plt") = infoPlanilha.Item_pla
            nLinhaPlanTotal("Serv_plt") = infoPlanilha.Serv_pla
            nLinhaPlanTotal("Prod_plt") = infoPlanilha.Produto
            nLinhaPlanTotal("Contrato_plt") = infoPlanilha.Contrato
            nLinhaPlanTotal("Id_plt") = _proximoNumPlanTotal
            nLinhaPlanTotal("Descr_plt") = infoPlanilha.Descr_pla
            nLinhaPlanTotal("Unid_plt") = infoPlanilha.Unid_pla
            nLinhaPlanTotal("G1g2_plt") = 1
            nLinhaPlanTotal("TransfEntreInsumos_plt") = 0
            nLinhaPlanTotal("AtInat_plt") = 0
            nLinhaPlanTotal("TipoControle_plt") = Controle
            ' When the group code is empty or a formatted date is Date.MinValue, the factory's
            ' DBNull stays in place.
            If infoPlanilha.CodCateg_Pla <> "" Then nLinhaPlanTotal("CodGrupo_plt") = infoPlanilha.CodCateg_Pla
            If infoPlanilha.DIniFormatada <> Date.MinValue Then nLinhaPlanTotal("DataIni_plt") = infoPlanilha.DIniFormatada
            If infoPlanilha.DFimFormatada <> Date.MinValue Then nLinhaPlanTotal("DataFim_plt") = infoPlanilha.DFimFormatada
            ' When ItemQtdeUnid_pla is set the quantity is 0; otherwise it is the sheet quantity
            ' times the parent quantity, e.g. 3 × 2 = 6.
            nLinhaPlanTotal("Qtde_plt") = If(infoPlanilha.ItemQtdeUnid_pla, 0, infoPlanilha.Qdade_pla * infoPlanilha.Qdade_pai)
            ' A zero equivalent productivity is stored as 1.
            nLinhaPlanTotal("ProdEq_plt") = If(infoPlanilha.Prodeq_pla = 0, 1, infoPlanilha.Prodeq_pla)
            nLinhaPlanTotal("Custo_plt") = infoPlanilha.Custo_pla
            nLinhaPlanTotal("RateioCRD_plt") = False
            nLinhaPlanTotal("ValidarCusto_plt") = 0


            ' Integration columns are filled only when the obra's ControlaServExterno_obr is 2 or
            ' 3 and the sheet row is integrated. Otherwise the factory values False and "" remain.
            If (_infoObras.ControlaServExterno_obr = 2 Or _infoObras.ControlaServExterno_obr = 3) And infoPlanilha.Integrado_pla Then
                nLinhaPlanTotal("Integrado_plt") = infoPlanilha.Integrado_pla
                nLinhaPlanTotal("CodExternoInteg_plt") = infoPlanilha.CodExternoInteg_pla
            End If

            Return nLinhaPlanTotal
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the row that links a sheet service id to a product and contract, with the sync and
    ''' linked flags starting at 0.
    ''' </summary>
    Private Function MontarDataRowOrcaPlan(dt As DataTable, idServicoPlanilha As Int32, produto As Int32, contrato As Int32) As DataRow
        Dim nLinhaOrcaPlan As DataRow

        nLinhaOrcaPlan = CriarDataTableOrcaPlanRow(dt)
        Try
            nLinhaOrcaPlan("NumPla_op") = idServicoPlanilha
            nLinhaOrcaPlan("Prod_op") = produto
            nLinhaOrcaPlan("Contrato_op") = contrato
            nLinhaOrcaPlan("Sincronizado_op") = 0
            nLinhaOrcaPlan("VinculadoPlan_op") = 0

            Return nLinhaOrcaPlan
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Classe de Linhas Datatable"

    ''' <summary>
    ''' Each factory creates its row with NewRow, so the row has the table's schema but is not yet
    ''' in the table; the caller must add it to the table's Rows. The defaults set here are what any
    ''' column not written by a Montar* method ends up holding.
    ''' </summary>
    Private Function CriarDataTablePlanTotalRow(tabela As DataTable) As DataRow

        Dim linha As DataRow = tabela.NewRow()
        linha("Empresa_plt") = 0
        linha("Obra_plt") = ""
        linha("Item_plt") = ""
        linha("Serv_plt") = ""
        linha("Prod_plt") = 0
        linha("Contrato_plt") = 0
        linha("Id_plt") = 0
        linha("Descr_plt") = ""
        linha("Unid_plt") = ""
        linha("G1g2_plt") = 1
        linha("TransfEntreInsumos_plt") = 0
        linha("TipoControle_plt") = 0
        linha("CodGrupo_plt") = DBNull.Value
        linha("DataIni_plt") = DBNull.Value
        linha("DataFim_plt") = DBNull.Value
        linha("Qtde_plt") = 0
        linha("ProdEq_plt") = 1
        linha("Custo_plt") = ""
        linha("RateioCRD_plt") = False
        linha("ValidarCusto_plt") = False

        linha("Integrado_plt") = False
        linha("CodExternoInteg_plt") = ""

        Return linha

    End Function

    Private Function CriarDataTableOrcaPlanRow(tabela As DataTable) As DataRow

        Dim linha As DataRow = tabela.NewRow()
        linha("NumPla_op") = 0
        linha("Prod_op") = 0
        linha("Contrato_op") = 0
        Return linha

    End Function

    ''' <summary>
    ''' DataAlt_pi records the moment the row is built, not when it is saved. UsrAlt_pi records the
    ''' current user from ContextoSeguranca.
    ''' </summary>
    Private Function CriarDataTablePlanInsumoRow(tabela As DataTable) As DataRow

        Dim linha As DataRow = tabela.NewRow()
        linha("Empresa_pi") = 0
        linha("Obra_pi") = ""
        linha("Prod_pi") = 0
        linha("Contrato_pi") = 0
        linha("Item_pi") = ""
        linha("Serv_pi") = ""
        linha("CodIns_pi") = ""
        linha("AtInat_pi") = 0
        linha("Origem_pi") = 1
        linha("DataAlt_pi") = Now
        linha("UsrAlt_pi") = ContextoSeguranca.UsuarioUAU

        Return linha

    End Function

    Private Function CriarDataTableInsumoRow(tabela As DataTable) As DataRow

        Dim linha As DataRow = tabela.NewRow()
        linha("Empresa_ins") = 0
        linha("Obra_ins") = ""
        linha("Cod_ins") = ""
        linha("Descr_ins") = ""
        linha("Unid_ins") = ""
        linha("CatIns_ins") = DBNull.Value
        linha("IntExt_ins") = "E"
        linha("DataCot_ins") = DBNull.Value
        linha("Estoque_ins") = 0
        linha("G1G2_ins") = 1
        linha("VincReceita_ins") = 0
        linha("Tipo_ins") = 0
        linha("Encargo_ins") = 0
        linha("PgtoEntPed_ins") = DBNull.Value
        linha("PgtoEnc_ins") = 0
        linha("VincDespesa_ins") = 0

        Return linha

    End Function


    ''' <summary>
    ''' Tvenc_insm and Tcompra_insm default to empty strings. MontarDataRowInsumoMes replaces them
    ''' with DBNull only when the input has a description.
    ''' </summary>
    Private Function CriarDataTableInsumoMesRow(tabela As DataTable) As DataRow
        Dim linha As DataRow = tabela.NewRow()
        linha("Empresa_insm") = 0
        linha("Obra_insm") = ""
        linha("CodIns_insm") = ""
        linha("Mes_insm") = DBNull.Value
        linha("Tpagto_insm") = 0
        linha("Ncompra_insm") = 0
        linha("NumPgto_insm") = 0
        linha("Compra_insm") = 0
        linha("AntCompra_insm") = 0
        linha("Util_insm") = 0
        linha("Tvenc_insm") = ""
        linha("Tcompra_insm") = ""
        linha("FezFolha_insm") = 0

        Return linha
    End Function

    ''' <summary>
    ''' The month and the start and end dates start as DBNull, so the caller has to set them if the
    ''' row needs dates.
    ''' </summary>
    Private Function CriarDataTablePlanServRow(tabela As DataTable) As DataRow

        Dim linha As DataRow = tabela.NewRow()
        linha("Empresa_pls") = 0
        linha("Obra_pls") = ""
        linha("Item_pls") = ""
        linha("Mes_pls") = DBNull.Value
        linha("Serv_pls") = ""
        linha("Prod_pls") = 0
        linha("Contrato_pls") = 0
        linha("Qdade_pls") = 0
        linha("Qdade_pls") = 0
        linha("Dini_pls") = DBNull.Value
        linha("Dfim_pls") = DBNull.Value

        Return linha

    End Function

    ''' <summary>
    ''' Key columns start as zero or empty strings, so the caller must fill the structure key and
    ''' item before the row is added.
    ''' </summary>
    Private Function CriarDataTableEstruturaPlanTotalRow(tabela As DataTable) As DataRow

        Dim linha As DataRow = tabela.NewRow()
        linha("Empresa_ept") = 0
        linha("Obra_ept") = ""
        linha("Item_ept") = ""
        linha("Serv_ept") = ""
        linha("Prod_ept") = 0
        linha("Contrato_ept") = 0
        linha("Sequencia_ept") = ""
        linha("Tipo_ept") = 0
        linha("CodItem_ept") = ""
        linha("Qtde_ept") = 0

        Return linha

    End Function

    ''' <summary>
    ''' Mes_ep and DataCad_ep start as DBNull, so the caller must set them; every other column
    ''' starts as zero or an empty string.
    ''' </summary>
    Private Function CriarDataTableEstruturaPlanRow(tabela As DataTable) As DataRow

        Dim linha As DataRow = tabela.NewRow()
        linha("Empresa_ep") = 0
        linha("Obra_ep") = ""
        linha("Item_ep") = ""
        linha("Mes_ep") = DBNull.Value
        linha("Serv_ep") = ""
        linha("Prod_ep") = 0
        linha("Contrato_ep") = 0
        linha("Sequencia_ep") = ""
        linha("Usuario_ep") = ""
        linha("DataCad_ep") = DBNull.Value
        linha("Qtde_ep") = 0

        Return linha

    End Function

#End Region

End Class
