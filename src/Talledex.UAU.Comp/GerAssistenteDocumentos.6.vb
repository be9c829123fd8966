' Builds and runs read queries that return one sale proposal, one sale, or the installments of a
' sale, each as a loaded repository object whose columns carry fixed alias names. Every method
' follows the same order: create the repository, add result columns and expressions with their
' aliases, add joins, set the filter values, add GROUP BY entries when an aggregate is selected,
' and finally call Query.Load("AND"). Both ConsultarPropostaVenda and ConsultarVenda produce the
' same core alias set (DATA_VENDA, VALOR_LIQUIDO, COMISSAO_VENDA and so on), so either result can
' be read with the same field names. The two installment queries likewise share headers such as
' "Nº Parc.", "Tipo", "Valor" and "Tipo Venc.".
Partial Public Class GerAssistenteDocumentos

#Region "Alteracoes Sprint 7 Contr map"

    ''' <summary>
    ''' Returns the proposal numbered numProposta with its commission total summed from
    ''' PropostaComissao. Because of the SUM, every plain column selected here must also be listed
    ''' in the GROUP BY block further down; adding a column in one place without the other makes the
    ''' query invalid.
    ''' </summary>
    Public Function ConsultarPropostaVenda(numProposta As Integer) As Repositorio.PropostaVenda
        Dim pro As New Repositorio.PropostaVenda
        Try
            ' Each source column is often selected twice under two aliases, such as DATA_VENDA and
            ' DATA_VENDA_EXTENSO, so that each alias arrives as its own field holding the same
            ' value and can be handled independently.
            pro.Query.AddResultColumn("DataProposta_pven", "DATA_VENDA")
            pro.Query.AddResultColumn("DataProposta_pven", "DATA_VENDA_EXTENSO")
            pro.Query.AddResultColumn("ValorTot_pven", "VALORTOT_VENDA")
            pro.Query.AddResultColumn("ValorTot_pven", "TOT_EXTENSO")

            pro.Query.AddResultColumn("NumProp_pven", "COD_VENDA")
            pro.Query.AddResultColumn("Multa_pven", "MULTA_VENDA")
            pro.Query.AddResultColumn("Juros_pven", "JUROS_VENDA")
            pro.Query.AddResultColumn("CarenciaAtraso_pven", "CARENCIA_VENDA")
            pro.Query.AddResultColumn("GerarResiduo_pven", "RESIDUO_VENDA")
            pro.Query.AddResultColumn("ReajusteAnual_pven", "REAJUSTE_VENDA")
            pro.Query.AddResultColumn("RetroagirIdx_pven", "RETROACAO_VENDA")
            pro.Query.AddResultColumn("Acrescimo_pven", "ACRESCIMO_VENDA")
            pro.Query.AddResultColumn("Desconto_pven", "DESCONTO_VENDA")

            ' Net value is computed in SQL as total plus addition minus discount, e.g. 1000 + 50 -
            ' 20 = 1030. All four aliases use this same expression, so LIQUIDOCJUROS equals
            ' VALOR_LIQUIDO here. The expression uses only grouped columns, so it needs no GROUP
            ' BY entry of its own.
            pro.Query.AddResultExpression("valortot_pven + acrescimo_pven - Desconto_pven", "VALOR_LIQUIDO")
            pro.Query.AddResultExpression("valortot_pven + acrescimo_pven - Desconto_pven", "EXTENSO_LIQUIDO")
            pro.Query.AddResultExpression("valortot_pven + acrescimo_pven - Desconto_pven", "LIQUIDOCJUROS")
            pro.Query.AddResultExpression("valortot_pven + acrescimo_pven - Desconto_pven", "EXTENSO_LIQUIDOCJUROS")

            ' The VALORTOTCJUROS aliases take the plain ValorTot_pven column, so they hold the
            ' same figure as VALORTOT_VENDA.
            pro.Query.AddResultColumn("ValorTot_pven", "VALORTOTCJUROS_VENDA")
            pro.Query.AddResultColumn("ValorTot_pven", "EXTENSO_VALORTOTCJUROS")

            ' A proposal selects no contract dates, so these aliases are filled with NULL
            ' constants. That keeps the result's alias set identical to ConsultarVenda, which
            ' reads them from DataIniContrato_Ven and DataFimContrato_Ven. Constants need no GROUP
            ' BY entry.
            pro.Query.AddResultExpression("NULL", "DATAINICONTRATO_VENDA")
            pro.Query.AddResultExpression("NULL", "DATAINICONTRATO_VENDA_EXTENSO")
            pro.Query.AddResultExpression("NULL", "DATAFIMCONTRATO_VENDA")
            pro.Query.AddResultExpression("NULL", "DATAFIMCONTRATO_VENDA_EXTENSO")

            ' Today's date is formatted as month/day/year and embedded as a literal string; SQL
            ' Server convert style 101 parses that same mm/dd/yyyy layout, so the format string
            ' and the style number must be changed together.
            pro.Query.AddResultExpression("convert(datetime, '" & Format(Date.Today, "MM/dd/yyyy") & "', 101)", "DATA_DO_DIA")
            pro.Query.AddResultExpression("convert(datetime, '" & Format(Date.Today, "MM/dd/yyyy") & "', 101)", "DATA_DO_DIA_EXTENSO")

            pro.Query.AddResultColumn("ZerarCorrecaoNegativa_pven", "CORRECAO_NEGATIVA_ZERADA")
            pro.Query.AddResultColumn("JuroAtrasoMensal_pven", "JUROS_POR_ATRASO_MENSAL")
            pro.Query.AddResultColumn("CorrecaoCrescente_pven", "INDICE_CRESCENTE")
            pro.Query.AddResultColumn("CorrecaoAtrasoPerson_pven", "CORRECAOATRASO_PERSON")

            ' With the left outer join, a proposal that has no commission rows still returns one
            ' row; SUM over no values gives NULL and COALESCE turns it into 0.
            pro.Query.AddResultExpression("COALESCE(SUM(ValComissao_pcs),0)", "COMISSAO_VENDA")
            pro.Query.AddResultExpression("COALESCE(SUM(ValComissao_pcs),0)", "EXTENSO_COMISSAO")

            ' The join matches NumProp_pven to NumProp_pcs; being LeftOuterJoin, it keeps the
            ' proposal even when PropostaComissao has no matching rows.
            pro.Joins.Add("PropostaComissao", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
            pro.Joins("PropostaComissao").NumProp_pven.JoinColumn = "NumProp_pcs"

            pro.Where.NumProp_pven.Value = numProposta

            ' The grouping list mirrors every non-aggregate column selected above, so all joined
            ' commission rows of the proposal collapse into one row carrying their total.
            pro.Query.AddGroupBy("DataProposta_pven")
            pro.Query.AddGroupBy("ValorTot_pven")

            pro.Query.AddGroupBy("NumProp_pven")
            pro.Query.AddGroupBy("Multa_pven")
            pro.Query.AddGroupBy("Juros_pven")
            pro.Query.AddGroupBy("CarenciaAtraso_pven")
            pro.Query.AddGroupBy("GerarResiduo_pven")
            pro.Query.AddGroupBy("ReajusteAnual_pven")
            pro.Query.AddGroupBy("RetroagirIdx_pven")
            pro.Query.AddGroupBy("Acrescimo_pven")
            pro.Query.AddGroupBy("Desconto_pven")
            pro.Query.AddGroupBy("ZerarCorrecaoNegativa_pven")
            pro.Query.AddGroupBy("JuroAtrasoMensal_pven")
            pro.Query.AddGroupBy("CorrecaoCrescente_pven")
            pro.Query.AddGroupBy("CorrecaoAtrasoPerson_pven")

            ' Load runs the assembled query, combining the Where conditions with AND.
            pro.Query.Load("AND")

            Return pro

        Catch ex As Exception
            Throw ex

        Finally
            pro.Dispose()
            pro = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns one sale identified by company, obra and sale number together, with the commission
    ''' total from ControleComissao. Like the proposal query, every plain column selected must also
    ''' appear in the GROUP BY list.
    ''' </summary>
    Public Function ConsultarVenda(empresa As Integer, obra As String, numVenda As Integer) As Repositorio.Vendas
        Dim venda As New Repositorio.Vendas
        Try
            venda.Query.AddResultColumn("Data_Ven", "DATA_VENDA")
            venda.Query.AddResultColumn("Data_Ven", "DATA_VENDA_EXTENSO")
            venda.Query.AddResultColumn("ValorTot_Ven", "VALORTOT_VENDA")
            venda.Query.AddResultColumn("ValorTot_Ven", "TOT_EXTENSO")
            venda.Query.AddResultColumn("Num_Ven", "COD_VENDA")

            venda.Query.AddResultColumn("Multa_Ven", "MULTA_VENDA")
            venda.Query.AddResultColumn("Juros_Ven", "JUROS_VENDA")
            venda.Query.AddResultColumn("CarenciaAtraso_Ven", "CARENCIA_VENDA")
            venda.Query.AddResultColumn("GerarResiduo_Ven", "RESIDUO_VENDA")
            venda.Query.AddResultColumn("ReajusteAnual_Ven", "REAJUSTE_VENDA")
            venda.Query.AddResultColumn("RetroagirIdx_Ven", "RETROACAO_VENDA")
            venda.Query.AddResultColumn("Acrescimo_Ven", "ACRESCIMO_VENDA")
            venda.Query.AddResultColumn("Desconto_Ven", "DESCONTO_VENDA")

            ' Same net-value rule as the proposal query: ValorTot_Ven + Acrescimo_Ven -
            ' Desconto_Ven, e.g. 2000 + 0 - 100 = 1900, repeated under four aliases.
            venda.Query.AddResultExpression("valortot_ven + acrescimo_ven - Desconto_ven", "VALOR_LIQUIDO")
            venda.Query.AddResultExpression("valortot_ven + acrescimo_ven - Desconto_ven", "EXTENSO_LIQUIDO")
            venda.Query.AddResultExpression("valortot_ven + acrescimo_ven - Desconto_ven", "LIQUIDOCJUROS")
            venda.Query.AddResultExpression("valortot_ven + acrescimo_ven - Desconto_ven", "EXTENSO_LIQUIDOCJUROS")

            venda.Query.AddResultColumn("ValorTot_Ven", "VALORTOTCJUROS_VENDA")
            venda.Query.AddResultColumn("ValorTot_Ven", "EXTENSO_VALORTOTCJUROS")

            ' Unlike the proposal query, the contract start and end dates come from real columns,
            ' so both are grouped below.
            venda.Query.AddResultColumn("DataIniContrato_Ven", "DATAINICONTRATO_VENDA")
            venda.Query.AddResultColumn("DataIniContrato_Ven", "DATAINICONTRATO_VENDA_EXTENSO")

            venda.Query.AddResultColumn("DataFimContrato_Ven", "DATAFIMCONTRATO_VENDA")
            venda.Query.AddResultColumn("DataFimContrato_Ven", "DATAFIMCONTRATO_VENDA_EXTENSO")
            '(VD-62912) Obter Fianca
            venda.Query.AddResultColumn("TipoFianca_ven", "TIPO_FIANCA")
            ' These fianca columns have no alias and come back under their own column names; each
            ' is also listed in the GROUP BY block.
            venda.Query.AddResultColumn("ValFianca_ven")
            venda.Query.AddResultColumn("DataFianca_ven")
            venda.Query.AddResultColumn("Txt1Fianca_ven")
            venda.Query.AddResultColumn("Txt2Fianca_ven")
            venda.Query.AddResultColumn("Txt3Fianca_ven")

            venda.Query.AddResultExpression("convert(datetime, '" & Format(Date.Today, "MM/dd/yyyy") & "', 101)", "DATA_DO_DIA")
            venda.Query.AddResultExpression("convert(datetime, '" & Format(Date.Today, "MM/dd/yyyy") & "', 101)", "DATA_DO_DIA_EXTENSO")

            venda.Query.AddResultColumn("ZerarCorrecaoNegativa_ven", "CORRECAO_NEGATIVA_ZERADA")
            venda.Query.AddResultColumn("JuroAtrasoMensal_ven", "JUROS_POR_ATRASO_MENSAL")
            venda.Query.AddResultColumn("CorrecaoCrescente_ven", "INDICE_CRESCENTE")
            venda.Query.AddResultColumn("CorrecaoAtrasoPerson_ven", "CORRECAOATRASO_PERSON")
            ' ContratoCEF_ven is exposed as CONTRATO_FINANCIAMENTO and is the last grouped column
            ' below.
            venda.Query.AddResultColumn("ContratoCEF_ven", "CONTRATO_FINANCIAMENTO")

            ' Here SUM has no COALESCE, so a sale with no ControleComissao rows returns NULL in
            ' COMISSAO_VENDA and EXTENSO_COMISSAO instead of the 0 that the proposal query gives.
            venda.Query.AddResultExpression("SUM(ValComissao_ctrc)", "COMISSAO_VENDA")
            venda.Query.AddResultExpression("SUM(ValComissao_ctrc)", "EXTENSO_COMISSAO")

            ' The commission rows are matched on all three key parts (company, obra, sale number);
            ' the outer join keeps the sale row even when none match.
            venda.Joins.Add("ControleComissao", DAL.JoinParameter.enumJoinType.LeftOuterJoin)
            venda.Joins("ControleComissao").Empresa_ven.JoinColumn = "Empresa_ctrc"
            venda.Joins("ControleComissao").Obra_Ven.JoinColumn = "Obra_ctrc"
            venda.Joins("ControleComissao").Num_Ven.JoinColumn = "NumVend_ctrc"

            ' All three filter values must be set to pin down one sale; Load("AND") requires every
            ' one of them to match.
            venda.Where.Empresa_ven.Value = empresa
            venda.Where.Obra_Ven.Value = obra
            venda.Where.Num_Ven.Value = numVenda

            venda.Query.AddGroupBy("Data_Ven")
            venda.Query.AddGroupBy("ValorTot_Ven")
            venda.Query.AddGroupBy("Num_Ven")

            venda.Query.AddGroupBy("Multa_Ven")
            venda.Query.AddGroupBy("Juros_Ven")
            venda.Query.AddGroupBy("CarenciaAtraso_Ven")
            venda.Query.AddGroupBy("GerarResiduo_Ven")
            venda.Query.AddGroupBy("ReajusteAnual_Ven")
            venda.Query.AddGroupBy("RetroagirIdx_Ven")
            venda.Query.AddGroupBy("Acrescimo_Ven")
            venda.Query.AddGroupBy("Desconto_Ven")
            venda.Query.AddGroupBy("DataIniContrato_Ven")
            venda.Query.AddGroupBy("DataFimContrato_Ven")
            venda.Query.AddGroupBy("TipoFianca_ven")
            venda.Query.AddGroupBy("ValFianca_ven")
            venda.Query.AddGroupBy("DataFianca_ven")
            venda.Query.AddGroupBy("Txt1Fianca_ven")
            venda.Query.AddGroupBy("Txt2Fianca_ven")
            venda.Query.AddGroupBy("Txt3Fianca_ven")

            venda.Query.AddGroupBy("ZerarCorrecaoNegativa_ven")
            venda.Query.AddGroupBy("JuroAtrasoMensal_ven")
            venda.Query.AddGroupBy("CorrecaoCrescente_ven")
            venda.Query.AddGroupBy("CorrecaoAtrasoPerson_ven")

            venda.Query.AddGroupBy("ContratoCEF_ven")

            venda.Query.Load("AND")

            Return venda

        Catch ex As Exception
            Throw ex

        Finally
            venda.Dispose()
            venda = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists the VendasLogParc installment rows of one sale, joined to Vendas, Parcelas and
    ''' TipoVenc. No aggregate is selected, so no GROUP BY is needed and each matching row is
    ''' returned as it is. The aliases are display headers that contain spaces and symbols.
    ''' </summary>
    Public Function ConsultarParcelasResumidasVen(empresa As Integer, obra As String, numVenda As Integer) As Repositorio.VendasLogParc
        Dim vendasLogParc As New Repositorio.VendasLogParc
        Try

            ' Valor_Vlp is selected under four aliases (Valor, Valor Extenso, Principal, Principal
            ' Extenso) and DtParc_Vlp under two, so all of them carry identical values.
            vendasLogParc.Query.AddResultColumn("NumParc_Vlp", "Nº Parc.")
            vendasLogParc.Query.AddResultColumn("Descricao_par", "Tipo")
            vendasLogParc.Query.AddResultColumn("Valor_Vlp", "Valor")
            vendasLogParc.Query.AddResultColumn("Valor_Vlp", "Valor Extenso")
            vendasLogParc.Query.AddResultColumn("Juros_Vlp", "Juros")
            vendasLogParc.Query.AddResultColumn("DtParc_Vlp", "Dt. Parcela")
            vendasLogParc.Query.AddResultColumn("DtJuros_Vlp", "Dt. Juros")
            vendasLogParc.Query.AddResultColumn("IdxReaj_Vlp", "Reajuste")
            vendasLogParc.Query.AddResultColumn("DtReaj_Vlp", "Dt. Reaj.")
            vendasLogParc.Query.AddResultColumn("Cod_tv")
            vendasLogParc.Query.AddResultColumn("Descr_tv", "Tipo Venc.")
            vendasLogParc.Query.AddResultColumn("Valor_Vlp", "Principal")
            vendasLogParc.Query.AddResultColumn("Valor_Vlp", "Principal Extenso")
            vendasLogParc.Query.AddResultColumn("DtParc_Vlp", "Dt. Fim Parcela")
            ' NumParam_Vlp is selected twice: once under its own name and once as "Nº grupo".
            vendasLogParc.Query.AddResultColumn("NumParam_Vlp")

            vendasLogParc.Query.AddResultColumn("NumParam_Vlp", "Nº grupo")
            ' The group total is the row's installment count multiplied by its value, e.g.
            ' NumParc_vlp 12 and Valor_vlp 500 give 6000.
            vendasLogParc.Query.AddResultExpression("(VendasLogParc.NumParc_vlp * VendasLogParc.Valor_vlp)", "Vlr. total grupo")

            ' All three joins are inner, so a log row with no matching sale, Parcelas type or
            ' TipoVenc code is left out of the result.
            vendasLogParc.Joins.Add("Vendas", DAL.JoinParameter.enumJoinType.InnerJoin)
            vendasLogParc.Joins("Vendas").Empresa_vlp.JoinColumn = "Empresa_ven"
            vendasLogParc.Joins("Vendas").Obra_Vlp.JoinColumn = "Obra_Ven"
            vendasLogParc.Joins("Vendas").NumVen_Vlp.JoinColumn = "Num_Ven"

            vendasLogParc.Joins.Add("Parcelas", DAL.JoinParameter.enumJoinType.InnerJoin)
            vendasLogParc.Joins("Parcelas").Tipo_Vlp.JoinColumn = "Tipo_par"

            vendasLogParc.Joins.Add("TipoVenc", DAL.JoinParameter.enumJoinType.InnerJoin)
            ' Como_Vlp is matched to Cod_tv, which supplies the "Tipo Venc." description selected
            ' above.
            vendasLogParc.Joins("TipoVenc").Como_Vlp.JoinColumn = "Cod_tv"

            vendasLogParc.Where.Empresa_vlp.Value = empresa
            vendasLogParc.Where.Obra_Vlp.Value = obra
            vendasLogParc.Where.NumVen_Vlp.Value = numVenda

            vendasLogParc.Query.Load("AND")

            Return vendasLogParc

        Catch ex As Exception
            Throw ex

        Finally
            vendasLogParc.Dispose()
            vendasLogParc = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Lists the ContasReceber installments of one sale, limited to installment type 1, joined to
    ''' Vendas, Parcelas and TipoVenc with inner joins. No aggregate is selected, so there is no
    ''' GROUP BY.
    ''' </summary>
    Public Function ConsultarParcelasDetalhadasVen(empresa As Integer, obra As String, numVenda As Integer) As Repositorio.ContasReceber
        Dim cr As New Repositorio.ContasReceber
        Try
            cr.Query.AddResultColumn("NumParc_Prc", "Nº Parc.")
            cr.Query.AddResultColumn("Descricao_par", "Tipo")
            cr.Query.AddResultColumn("Data_Prc", "Vencimento")
            cr.Query.AddResultColumn("Valor_Prc", "Valor")
            cr.Query.AddResultColumn("JurosParc_Prc", "Juros")
            cr.Query.AddResultColumn("ComoParc_Prc", "Freq. Parc.")
            cr.Query.AddResultColumn("IdxReaj_Prc", "Reajuste")
            cr.Query.AddResultColumn("AmortParc_Prc", "Amortiz.")
            cr.Query.AddResultColumn("DtIdxParc_Prc", "Dt. Reajuste")
            cr.Query.AddResultColumn("DtJurParc_Prc", "Dt. Juros")
            cr.Query.AddResultColumn("TotParc_Prc", "Tot. Parc.")
            cr.Query.AddResultColumn("Descr_tv", "Tipo Venc.")
            ' Valor_Prc is repeated under the "Valor Extenso", "Principal" and "Principal Extenso"
            ' aliases, so they match the "Valor" column.
            cr.Query.AddResultColumn("Valor_Prc", "Valor Extenso")
            cr.Query.AddResultColumn("Valor_Prc", "Principal")
            cr.Query.AddResultColumn("Valor_Prc", "Principal Extenso")
            cr.Query.AddResultColumn("NumParcGer_Prc")
            cr.Query.AddResultColumn("TotParcGrupo_prc", "Tot. Grupo")

            cr.Joins.Add("Vendas", DAL.JoinParameter.enumJoinType.InnerJoin)
            cr.Joins("Vendas").Empresa_prc.JoinColumn = "Empresa_ven"
            cr.Joins("Vendas").Obra_Prc.JoinColumn = "Obra_Ven"
            cr.Joins("Vendas").NumVend_prc.JoinColumn = "Num_Ven"

            cr.Joins.Add("Parcelas", DAL.JoinParameter.enumJoinType.InnerJoin)
            cr.Joins("Parcelas").Tipo_Prc.JoinColumn = "Tipo_par"

            cr.Joins.Add("TipoVenc", DAL.JoinParameter.enumJoinType.InnerJoin)
            ' The frequency code ComoParc_Prc is matched to Cod_tv, which supplies "Tipo Venc.";
            ' rows whose code has no TipoVenc entry are dropped by the inner join.
            cr.Joins("TipoVenc").ComoParc_Prc.JoinColumn = "Cod_tv"

            ' The type filter sets its operator explicitly to Equal; it is joined with the three
            ' sale keys by Load("AND").
            cr.Where.Tipo_Prc.Operator = DAL.WhereParameter.Operand.Equal
            cr.Where.Tipo_Prc.Value = 1   'Parcelas normais
            cr.Where.Empresa_prc.Value = empresa
            cr.Where.Obra_Prc.Value = obra
            cr.Where.NumVend_prc.Value = numVenda

            cr.Query.Load("AND")

            Return cr

        Catch ex As Exception
            Throw ex

        Finally
            cr.Dispose()
            cr = Nothing
        End Try
    End Function

#End Region

End Class
