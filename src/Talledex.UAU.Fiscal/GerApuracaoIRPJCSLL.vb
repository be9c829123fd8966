' Reads, saves and deletes quarterly IRPJ/CSLL apuração records and their detail tables through
' the UAU repository entities, mixing the entities' query builders with hand-built SQL text. A
' header row in ApuracaoIRPJCSLL owns monthly ApuracaoIRPJCSLLValor rows. Those rows in turn own
' the sales, invoice, bank transfer, financial control, accounting entry and process discount
' rows, and several Consultar methods reach those tables through the Valor link. GravarDados
' deletes the first header already stored for the same company, year and period through
' ExcluirApuracaoPorChave, then inserts the new header and its details inside the thread's
' TransactionMgr transaction, reporting progress through the StatusGravacaoApuracaoIRPJCSLL event.
' The Buscar methods carry the preceding quarter's stored credit balances into the next quarter,
' and fall back to a configured opening balance when a company has no earlier apuração.
Imports System.Text
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports UAU_REP = Talledex.UAU.Repositorio
Imports UAU_FIS = Talledex.UAU.Fiscal

''' <summary>
''' ComClass exposes the public methods and the event of this class to COM clients, so changing a
''' public signature also changes that COM interface.
''' </summary>
<ComClass()>
Public Class GerApuracaoIRPJCSLL
    Implements IDisposable

    ''' <summary>
    ''' Raised only by GravarDados. Percentual is 0 when a month's sales or invoice list starts, a
    ''' rounded share of that list after rows 99, 199 and so on, and 100 after the commit.
    ''' EtapaGravacao carries the Portuguese status text meant for display.
    ''' </summary>
    Public Event StatusGravacaoApuracaoIRPJCSLL(ByVal Percentual As Integer, ByVal EtapaGravacao As String)

    ''' <summary>
    ''' Loads the header whose Num_aic equals CodigoApuracao and runs the query before returning, so
    ''' callers read DefaultView directly. Empresas is inner-joined on Empresa_aic = Codigo_emp, so
    ''' a header without a matching company row returns nothing. CodigoImposto is left-joined twice
    ''' so that the IRPJ and CSLL tax codes and variations come back as separate columns even when
    ''' one or both links are empty.
    ''' </summary>
    Public Function ConsultarApuracaoIRPJCSLLPorChave(ByVal CodigoApuracao As Integer) As UAU_REP.ApuracaoIRPJCSLL
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Try
            With ApuracaoIRPJCSLL
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_aic.JoinColumn = "Codigo_emp"
                .Query.Joins("Empresas").AddResultColumnFromJoinedTable("Desc_emp")

                ' The same table is joined twice, and the aliases IRPJ and CSLL are what keep the
                ' two joins apart; the result expressions must use the alias prefix, not the table
                ' name.
                .Joins.Add("CodigoImposto", "IRPJ", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("IRPJ").NumCimpIRPJ_aic.JoinColumn = "Num_Cimp"
                .Query.AddResultExpression("IRPJ.CodImposto_Cimp", "CodImpostoIRPJ")
                .Query.AddResultExpression("IRPJ.Variacao_Cimp", "VariacaoIRPJ")

                .Joins.Add("CodigoImposto", "CSLL", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("CSLL").NumCimpCSLL_aic.JoinColumn = "Num_Cimp"
                .Query.AddResultExpression("CSLL.CodImposto_Cimp", "CodImpostoCSLL")
                .Query.AddResultExpression("CSLL.Variacao_Cimp", "VariacaoCSLL")

                .Where.Num_aic.Value = CodigoApuracao

                .Query.Load()
            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return ApuracaoIRPJCSLL
    End Function

    ''' <summary>
    ''' Looks up the headers of one company and year, narrowed to a single period only when Periodo
    ''' is positive; Periodo 0 or less returns every period of that year. GravarDados uses this
    ''' lookup to find an existing apuração to replace and reads only its first row. Unlike the
    ''' by-key lookup, this one also returns the company's CGC_emp.
    ''' </summary>
    Public Function ConsultarApuracaoIRPJCSLLPorEmpresaAnoPeriodo(ByVal CodigoEmpresa As String, ByVal AnoApuracao As Short, ByVal Periodo As Short) As UAU_REP.ApuracaoIRPJCSLL
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Try
            With ApuracaoIRPJCSLL
                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_aic.JoinColumn = "Codigo_emp"
                .Query.Joins("Empresas").AddResultColumnFromJoinedTable("Desc_emp")
                .Query.Joins("Empresas").AddResultColumnFromJoinedTable("CGC_emp")

                .Joins.Add("CodigoImposto", "IRPJ", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("IRPJ").NumCimpIRPJ_aic.JoinColumn = "Num_Cimp"
                .Query.AddResultExpression("IRPJ.CodImposto_Cimp", "CodImpostoIRPJ")
                .Query.AddResultExpression("IRPJ.Variacao_Cimp", "VariacaoIRPJ")

                .Joins.Add("CodigoImposto", "CSLL", JoinParameter.enumJoinType.LeftOuterJoin, False)
                .Joins("CSLL").NumCimpCSLL_aic.JoinColumn = "Num_Cimp"
                .Query.AddResultExpression("CSLL.CodImposto_Cimp", "CodImpostoCSLL")
                .Query.AddResultExpression("CSLL.Variacao_Cimp", "VariacaoCSLL")

                ' RANK() restarts for each period and orders by company, year and period. Because
                ' the filter below fixes company and year, rows that share a period tie and
                ' receive the same rank.
                .Query.AddResultExpression("RANK() OVER(PARTITION BY Periodo_aic ORDER BY Empresa_aic ASC, Ano_aic ASC, Periodo_aic ASC)", "ORDENACAO")

                .Where.Empresa_aic.Operator = WhereParameter.Operand.ExactlyEqual
                .Where.Empresa_aic.UseParameter = False
                .Where.Empresa_aic.Value = CodigoEmpresa

                .Where.Ano_aic.UseParameter = False
                .Where.Ano_aic.Value = AnoApuracao

                ' Leaving Periodo_aic unset keeps the period out of the WHERE clause, which is
                ' what widens the result to the whole year.
                If Periodo > 0 Then
                    .Where.Periodo_aic.UseParameter = False
                    .Where.Periodo_aic.Value = Periodo
                End If

                .Query.Load()
            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return ApuracaoIRPJCSLL
    End Function

    ''' <summary>
    ''' Returns the monthly Valor rows of one header, matched on NumAic_aicv. No column list or
    ''' ordering is set here.
    ''' </summary>
    Public Function ConsultarDetalhamentoApuracaoIRPJCSLLPorChave(ByVal CodigoApuracao As Integer) As UAU_REP.ApuracaoIRPJCSLLValor
        Dim ApuracaoIRPJCSLLValor As New UAU_REP.ApuracaoIRPJCSLLValor
        Try
            With ApuracaoIRPJCSLLValor
                .Where.NumAic_aicv.Value = CodigoApuracao

                .Query.Load()
            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return ApuracaoIRPJCSLLValor
    End Function

    ''' <summary>
    ''' Builds the query for the sales rows of one apuração but does not run it; the SQL text is
    ''' returned and the caller has to execute it. Sales rows are tied to the header through an
    ''' inner join to ApuracaoIRPJCSLLValor. Descriptive data comes from left joins, so a sale with
    ''' no received-sale, obra, person or RET match still appears, with nulls in those columns.
    ''' </summary>
    Public Function ConsultarReceitaApuracaoIRPJCSLL(ByVal CodigoApuracao As Integer) As String
        Dim ApuracaoIRPJCSLLVendas As New UAU_REP.ApuracaoIRPJCSLLVendas
        Dim ApuracaoIRPJCSLLValor As New UAU_REP.ApuracaoIRPJCSLLValor


        Try
            With ApuracaoIRPJCSLLVendas

                ' DISTINCT collapses rows whose selected columns are all identical, including
                ' repeats produced when a left join matches more than one row with the same
                ' displayed values.
                .Query.Distinct = True
                .Query.AddResultColumn("EmpresaVend_aicvd")
                .Query.AddResultColumn("ObraVend_aicvd")
                .Query.AddResultColumn("NumVend_aicvd")
                .Query.AddResultColumn("ValRecOperacional_aicvd")
                .Query.AddResultColumn("ValRecFinanceira_aicvd")
                .Query.AddResultColumn("ValOutrasReceitas_aicvd")
                .Query.AddResultColumn("Mes_aicv")
                .Query.AddResultColumn("ValExclusao_aicvd")
                .Query.AddResultColumn("Atividade_vrec")
                .Query.AddResultColumn("Empresa_vrec")
                .Query.AddResultColumn("Obra_VRec")
                .Query.AddResultColumn("Num_VRec")
                .Query.AddResultColumn("RET_vrec")
                .Query.AddResultColumn("NumRet_vrec")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Descr_obr")
                .Query.AddResultColumn("Descr_ret")

                .Joins.Add("ApuracaoIRPJCSLLValor", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ApuracaoIRPJCSLLValor").NumAicv_aicvd.JoinColumn = "Num_aicv"

                ' This separate ApuracaoIRPJCSLLValor instance never runs a query of its own. It
                ' only carries the NumAic_aicv condition, which AddWhereParemeter attaches to the
                ' sales query.
                ApuracaoIRPJCSLLValor.Where.NumAic_aicv.UseParameter = False
                ApuracaoIRPJCSLLValor.Where.Num_aicv.Operator = WhereParameter.Operand.Equal
                ApuracaoIRPJCSLLValor.Where.NumAic_aicv.Value = CodigoApuracao
                .Query.AddWhereParemeter(ApuracaoIRPJCSLLValor.Where.NumAic_aicv)

                ' The received sale is matched on obra, number and company together. The Obras,
                ' Pessoas and TabRet joins below take their keys from the VendasRecebidas join, so
                ' that join has to be added first.
                .Joins.Add("VendasRecebidas", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("VendasRecebidas").ObraVend_aicvd.JoinColumn = "Obra_VRec"
                .Joins("VendasRecebidas").NumVend_aicvd.JoinColumn = "Num_VRec"
                .Joins("VendasRecebidas").EmpresaVend_aicvd.JoinColumn = "Empresa_vrec"

                .Joins.Add("Obras", JoinParameter.enumJoinType.LeftOuterJoin)
                ' Obra rows are matched on both the sale's company and its obra code, taken from
                ' the VendasRecebidas columns rather than from the sales row.
                .Joins("Obras").AddJoinCondition(.Joins("VendasRecebidas"), UAU_REP._VendasRecebidas.Parameters.Empresa_vrec, WhereParameter.Operand.Equal).JoinColumn = "Empresa_obr"
                .Joins("Obras").AddJoinCondition(.Joins("VendasRecebidas"), UAU_REP._VendasRecebidas.Parameters.Obra_VRec, WhereParameter.Operand.Equal).JoinColumn = "Cod_obr"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("Pessoas").AddJoinCondition(.Joins("VendasRecebidas"), UAU_REP._VendasRecebidas.Parameters.Cliente_VRec, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"

                .Joins.Add("TabRet", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("TabRet").AddJoinCondition(.Joins("VendasRecebidas"), UAU_REP._VendasRecebidas.Parameters.NumRet_vrec, WhereParameter.Operand.Equal).JoinColumn = "Num_ret"

                ' Rows come back grouped by month, in the same month order used by the invoice and
                ' transfer lookups.
                .Query.AddOrderBy("Mes_aicv", WhereParameter.Dir.ASC)
            End With

        Catch ex As Exception
            Throw ex
        End Try

        Return ApuracaoIRPJCSLLVendas.Query.GenerateSQL()
    End Function

    ''' <summary>
    ''' Loads the invoice rows of one apuração, ordered by month. The inner join to the Valor row,
    ''' together with its NumAic_aicv filter, selects the apuração. NotasFiscais is a left join on
    ''' company and number, so an invoice link without a matching invoice still returns its amounts,
    ''' with the invoice columns empty.
    ''' </summary>
    Public Function ConsultarNFApuracaoIRPJCSLL(ByVal CodigoApuracao As Integer) As UAU_REP.ApuracaoIRPJCSLLNotasFiscais
        Dim ApuracaoIRPJCSLLNotasFiscais As New UAU_REP.ApuracaoIRPJCSLLNotasFiscais
        Dim ApuracaoIRPJCSLLValor As New UAU_REP.ApuracaoIRPJCSLLValor

        Try
            With ApuracaoIRPJCSLLNotasFiscais
                .Query.AddResultColumn("Empresa_nf")
                .Query.AddResultColumn("NumNfAux_nf")
                .Query.AddResultColumn("Num_nf")
                .Query.AddResultColumn("Especie_nf")
                .Query.AddResultColumn("Serie_nf")
                .Query.AddResultColumn("Tipo_nf")
                .Query.AddResultColumn("NfEletronica_nf")
                .Query.AddResultColumn("Status_nf")
                .Query.AddResultColumn("DataEmis_nf")
                .Query.AddResultColumn("ValRecOperacional_aicnf")
                .Query.AddResultColumn("ValRecFinanceira_aicnf")
                .Query.AddResultColumn("ValOutrasReceitas_aicnf")
                .Query.AddResultColumn("Mes_aicv")
                .Joins.Add("ApuracaoIRPJCSLLValor", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ApuracaoIRPJCSLLValor").NumAicv_aicnf.JoinColumn = "Num_aicv"

                'inserido where AND para pegar somente o detalhamento conforme a apuração escolhida
                ApuracaoIRPJCSLLValor.Where.NumAic_aicv.Operator = WhereParameter.Operand.Equal
                ApuracaoIRPJCSLLValor.Where.NumAic_aicv.Value = CodigoApuracao
                .Query.AddWhereParemeter(ApuracaoIRPJCSLLValor.Where.NumAic_aicv)

                ' Invoice number alone is not the match key; company and number are compared
                ' together.
                .Joins.Add("NotasFiscais", JoinParameter.enumJoinType.LeftOuterJoin)
                .Joins("NotasFiscais").EmpresaNF_aicnf.JoinColumn = "Empresa_nf"
                .Joins("NotasFiscais").NumNF_aicnf.JoinColumn = "Num_nf"


                .Query.AddOrderBy("Mes_aicv", WhereParameter.Dir.ASC)

                .Query.Load()
            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return ApuracaoIRPJCSLLNotasFiscais
    End Function

    ''' <summary>
    ''' Loads the bank-transfer rows of one apuração. The argument is compared with NumAic_aicv, the
    ''' header key held by each Valor row, reached through the alias IRPJCSLLValor. TransfBco is an
    ''' inner join on all five key columns, so a link row whose transfer is not found is left out.
    ''' Mes_aicv is returned under the name Mes_aictb so the month sits with the transfer columns.
    ''' </summary>
    Public Function ConsultarTransfBcoIRPJCSLL(ByVal CodigoApuracaoValor As Integer) As UAU_REP.ApuracaoIRPJCSLLTransfBco
        Dim ApuracaoIRPJCSLLTransfBco As New UAU_REP.ApuracaoIRPJCSLLTransfBco
        Dim TransfBco As New UAU_REP.TransfBco
        Dim IRPJCSLLValor As New UAU_REP.ApuracaoIRPJCSLLValor
        Try
            With ApuracaoIRPJCSLLTransfBco

                .Query.AddResultColumn("Mes_aicv", "Mes_aictb")
                .Query.AddResultColumn("EmpresaTb_aictb")
                .Query.AddResultColumn("NumDocTb_aictb")
                .Query.AddResultColumn("DataTb_aictb")
                .Query.AddResultColumn("BcoDebTb_aictb")
                .Query.AddResultColumn("ContaDebTb_aictb")
                .Query.AddResultColumn("ValRecFinanceira_aictb")
                .Query.AddResultColumn("ValOutrasReceitas_aictb")
                .Query.AddResultColumn("Obs_tb")
                .Query.AddResultColumn("Tipo_tb")
                .Query.AddResultColumn("TipoTransf_tb")

                ' The alias IRPJCSLLValor is the name the WHERE condition below refers to, so the
                ' two must stay in step.
                .Joins.Add("ApuracaoIRPJCSLLValor", "IRPJCSLLValor", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("IRPJCSLLValor").NumAicv_aictb.JoinColumn = "Num_aicv"

                ' All five key parts (company, document, date, debit bank and debit account) must
                ' match for a transfer to join.
                .Joins.Add("TransfBco", "TransfBco", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("TransfBco").EmpresaTb_aictb.JoinColumn = "Empresa_tb"
                .Joins("TransfBco").NumDocTb_aictb.JoinColumn = "NumDoc_tb"
                .Joins("TransfBco").DataTb_aictb.JoinColumn = "Data_tb"
                .Joins("TransfBco").BcoDebTb_aictb.JoinColumn = "BcoDeb_tb"
                .Joins("TransfBco").ContaDebTb_aictb.JoinColumn = "ContaDeb_tb"


                IRPJCSLLValor.Where.NumAic_aicv.UseParameter = False
                IRPJCSLLValor.Where.NumAic_aicv.Value = CodigoApuracaoValor
                .Query.AddWhereParemeter("IRPJCSLLValor", IRPJCSLLValor.Where.NumAic_aicv)

                ' Sorting by month and then by the full transfer key lists each month's transfers
                ' in key order.
                .Query.AddOrderBy("Mes_aicv", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("EmpresaTb_aictb", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NumDocTb_aictb", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("DataTb_aictb", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("BcoDebTb_aictb", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("ContaDebTb_aictb", WhereParameter.Dir.ASC)

                .Query.Load()
            End With
        Catch ex As Exception
            Throw
        End Try

        Return ApuracaoIRPJCSLLTransfBco
    End Function

    ''' <summary>
    ''' Loads the financial-control rows of one apuração, filtered by header key through the
    ''' IRPJCSLLValor alias and ordered by month, company, bank, account and entry date. The entry
    ''' date and issue date come from a second query over EntSaiEmpAplic, joined as a derived table
    ''' and returned under _aiccf names.
    ''' </summary>
    Public Function ConsultarControleFinanceiroIRPJCSLL(ByVal CodigoApuracaoValor As Integer) As UAU_REP.ApuracaoIRPJCSLLControleFinanceiro
        Dim ApuracaoIRPJCSLLControleFinanceiro As New UAU_REP.ApuracaoIRPJCSLLControleFinanceiro
        Dim EntSaiEmpAplic As New UAU_REP.EntSaiEmpAplic
        Dim IRPJCSLLValor As New UAU_REP.ApuracaoIRPJCSLLValor
        Try
            With ApuracaoIRPJCSLLControleFinanceiro

                .Query.AddResultColumn("Mes_aicv", "Mes_aiccf")
                .Query.AddResultColumn("Empresa_aiccf")
                .Query.AddResultColumn("Banco_aiccf")
                .Query.AddResultColumn("Conta_aiccf")
                .Query.AddResultColumn("Data_es", "Data_aiccf")
                .Query.AddResultColumn("ValRecFinanceira_aiccf")
                .Query.AddResultColumn("ValOutrasReceitas_aiccf")
                .Query.AddResultColumn("NumEs_aiccf")
                .Query.AddResultColumn("EntSaiEs_aiccf")
                .Query.AddResultColumn("ValEstorno_aiccf")
                .Query.AddResultColumn("Emissao_es", "Emissao_aiccf")

                .Joins.Add("ApuracaoIRPJCSLLValor", "IRPJCSLLValor", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("IRPJCSLLValor").NumAicv_aiccf.JoinColumn = "Num_aicv"

                ' Only these six columns are selected in the subquery, so every EntSai column used
                ' in the join conditions, the result list or the ORDER BY must be one of them.
                EntSaiEmpAplic.Query.AddResultColumn("Empresa_es")
                EntSaiEmpAplic.Query.AddResultColumn("Banco_es")
                EntSaiEmpAplic.Query.AddResultColumn("Conta_es")
                EntSaiEmpAplic.Query.AddResultColumn("Num_es")
                EntSaiEmpAplic.Query.AddResultColumn("Data_es")
                EntSaiEmpAplic.Query.AddResultColumn("Emissao_es")

                ' The generated SQL text of the second query is passed as the join source and
                ' aliased EntSai. The four conditions below match it on entry number, bank,
                ' account and company.
                .Joins.Add(EntSaiEmpAplic.Query.GenerateSQL(), "EntSai", JoinParameter.enumJoinType.InnerJoin, True)
                .Joins("EntSai").AddJoinCondition(.Joins("IRPJContFinanceiro"), UAU_REP._ApuracaoIRPJCSLLControleFinanceiro.Parameters.NumEs_aiccf, WhereParameter.Operand.Equal).JoinColumn = "Num_es"
                .Joins("EntSai").AddJoinCondition(.Joins("IRPJContFinanceiro"), UAU_REP._ApuracaoIRPJCSLLControleFinanceiro.Parameters.Banco_aiccf, WhereParameter.Operand.Equal).JoinColumn = "Banco_es"
                .Joins("EntSai").AddJoinCondition(.Joins("IRPJContFinanceiro"), UAU_REP._ApuracaoIRPJCSLLControleFinanceiro.Parameters.Conta_aiccf, WhereParameter.Operand.Equal).JoinColumn = "Conta_es"
                .Joins("EntSai").AddJoinCondition(.Joins("IRPJContFinanceiro"), UAU_REP._ApuracaoIRPJCSLLControleFinanceiro.Parameters.Empresa_aiccf, WhereParameter.Operand.Equal).JoinColumn = "Empresa_es"

                ' As in the transfer lookup, the argument is matched against the header key
                ' NumAic_aicv, not against a Valor row key.
                IRPJCSLLValor.Where.NumAic_aicv.UseParameter = False
                IRPJCSLLValor.Where.NumAic_aicv.Value = CodigoApuracaoValor
                .Query.AddWhereParemeter("IRPJCSLLValor", IRPJCSLLValor.Where.NumAic_aicv)

                .Query.AddOrderBy("Mes_aicv", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Empresa_aiccf", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Banco_aiccf", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Conta_aiccf", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Data_es", WhereParameter.Dir.ASC)

                .Query.Load()

            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return ApuracaoIRPJCSLLControleFinanceiro
    End Function

    ''' <summary>
    ''' Loads the accounting-entry rows of one apuração, ordered by month, company and entry number.
    ''' Besides the Valor join, the header table is joined as a derived table aliased IRPJCSLL, so
    ''' only entries whose Valor row points to an existing header are returned.
    ''' </summary>
    Public Function ConsultarLancamentoContabilIRPJCSLL(ByVal CodigoApuracaoValor As Integer) As UAU_REP.ApuracaoIRPJCSLLLancamentoContabil
        Dim ApuracaoIRPJCSLLLancamentoContabil As New UAU_REP.ApuracaoIRPJCSLLLancamentoContabil
        Dim IRPJCSLLValor As New UAU_REP.ApuracaoIRPJCSLLValor
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Try
            With ApuracaoIRPJCSLLLancamentoContabil

                .Query.AddResultColumn("Mes_aicv", "Mes_aiclc")
                .Query.AddResultColumn("Empresa_aiclc")
                .Query.AddResultColumn("NumMsc_aiclc")
                .Query.AddResultColumn("Conta_aiclc")
                .Query.AddResultColumn("ValRecFinanceira_aiclc")
                .Query.AddResultColumn("ValOutrasReceitas_aiclc")

                .Joins.Add("ApuracaoIRPJCSLLValor", "IRPJCSLLValor", JoinParameter.enumJoinType.InnerJoin, False)
                .Joins("IRPJCSLLValor").NumAicv_aiclc.JoinColumn = "Num_aicv"

                ' The derived header table exposes only Empresa_aic and Num_aic, which is all the
                ' join condition below needs.
                ApuracaoIRPJCSLL.Query.AddResultColumn("Empresa_aic")
                ApuracaoIRPJCSLL.Query.AddResultColumn("Num_aic")

                .Joins.Add(ApuracaoIRPJCSLL.Query.GenerateSQL, "IRPJCSLL", JoinParameter.enumJoinType.InnerJoin, True)
                ' The derived header rows are matched by Num_aic against the NumAic_aicv of the
                ' Valor join.
                .Joins("IRPJCSLL").AddJoinCondition(.Joins("IRPJCSLLValor"), UAU_REP._ApuracaoIRPJCSLLValor.Parameters.NumAic_aicv, WhereParameter.Operand.Equal).JoinColumn = "Num_aic"

                IRPJCSLLValor.Where.NumAic_aicv.UseParameter = False
                IRPJCSLLValor.Where.NumAic_aicv.Value = CodigoApuracaoValor
                .Query.AddWhereParemeter("IRPJCSLLValor", IRPJCSLLValor.Where.NumAic_aicv)

                .Query.AddOrderBy("Mes_aicv", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("Empresa_aiclc", WhereParameter.Dir.ASC)
                .Query.AddOrderBy("NumMsc_aiclc", WhereParameter.Dir.ASC)

                .Query.Load()

            End With
        Catch ex As Exception
            Throw ex
        End Try


        Return ApuracaoIRPJCSLLLancamentoContabil
    End Function

    ''' <summary>
    ''' Loads the process-discount rows of one apuração with hand-written SQL and adds the paid
    ''' amount, issue date and payee name from ContasPagas. WITH (NOLOCK) reads without taking
    ''' shared locks, so rows of transactions not yet committed can be seen. The left join on
    ''' company, obra, process and installment keeps discounts that have no payment row, leaving
    ''' those columns null.
    ''' </summary>
    Public Function ConsultarDescontoProcessoIRPJCSLL(ByVal CodigoApuracao As Integer) As UAU_REP.ApuracaoIRPJCSLLDescontoProcesso
        Dim ApuracaoIRPJCSLLDescontoProcesso As New UAU_REP.ApuracaoIRPJCSLLDescontoProcesso
        Dim strSQL As New StringBuilder

        Try
            With ApuracaoIRPJCSLLDescontoProcesso
                'montagem da Query pois não foi gerada a partir do CodeSmith. 
                '* motivo: tabela de Saldos de Processos não está mapeada para esta camada.
                strSQL.AppendLine(" SELECT ApuracaoIRPJCSLLDescontoProcesso.*, ")
                strSQL.AppendLine("        ContasPagas.ValorProc_Pag, ContasPagas.DataEmissao_Pag, ")
                ' NumAic_aicv is selected so that each discount row carries its header key, and
                ' ChqNome_Pag is renamed NominalProc.
                strSQL.AppendLine("        ContasPagas.ChqNome_Pag AS NominalProc, ApuracaoIRPJCSLLValor.NumAic_aicv ")
                strSQL.AppendLine(" FROM ApuracaoIRPJCSLLDescontoProcesso WITH (NOLOCK) ")
                strSQL.AppendLine(" INNER JOIN ApuracaoIRPJCSLLValor WITH (NOLOCK) ")
                strSQL.AppendLine("    ON ApuracaoIRPJCSLLValor.Num_aicv = ApuracaoIRPJCSLLDescontoProcesso.NumAicv_aicdp")
                strSQL.AppendLine(" LEFT JOIN ContasPagas WITH (NOLOCK) ")
                strSQL.AppendLine("    ON ApuracaoIRPJCSLLDescontoProcesso.EmpresaProc_aicdp = ContasPagas.Empresa_pag ")
                strSQL.AppendLine("   AND ApuracaoIRPJCSLLDescontoProcesso.ObraProc_aicdp = ContasPagas.ObraProc_Pag ")
                strSQL.AppendLine("   AND ApuracaoIRPJCSLLDescontoProcesso.NumProc_aicdp = ContasPagas.NumProc_Pag ")
                strSQL.AppendLine("   AND ApuracaoIRPJCSLLDescontoProcesso.NumParc_aicdp = ContasPagas.NumParc_Pag ")
                strSQL.AppendLine(String.Format(" WHERE NumAic_aicv = {0} ", CodigoApuracao))

                .loadDefaultView(strSQL.ToString())
            End With
        Catch ex As Exception
            Throw ex
        End Try


        Return ApuracaoIRPJCSLLDescontoProcesso
    End Function

    ''' <summary>
    ''' Loads the company/obra split rows of one header. PorcReceita_aiceo is multiplied by 100 in
    ''' SQL and returned under its own name, so a stored 0.25 comes back as 25.
    ''' </summary>
    Public Function ConsultarDetalheEmpObraIRPJCSLL(ByVal CodigoApuracao As Integer) As UAU_REP.ApuracaoIRPJCSLLEmpObra
        Dim ApuracaoIRPJCSLLEmpObra As New UAU_REP.ApuracaoIRPJCSLLEmpObra

        Try
            With ApuracaoIRPJCSLLEmpObra
                .Query.AddResultColumn("Num_aiceo")
                .Query.AddResultColumn("NumAic_aiceo")
                .Query.AddResultColumn("Empresa_aiceo")
                .Query.AddResultColumn("Obra_aiceo")
                .Query.AddResultColumn("(PorcReceita_aiceo * 100)", "PorcReceita_aiceo")
                .Query.AddResultColumn("ValIRPJpagar_aiceo")
                .Query.AddResultColumn("ValCSLLpagar_aiceo")

                .Where.NumAic_aiceo.Value = CodigoApuracao

                .Query.Load()
            End With
        Catch ex As Exception
            Throw ex
        End Try

        Return ApuracaoIRPJCSLLEmpObra
    End Function

    ''' <summary>
    ''' Returns one row per process linked to the apuração, with ValorParc summed over all of that
    ''' process's installments and payments. The subquery unions Parc_Proc rows, valued at amount
    ''' plus addition minus discount, with paid amounts from ContasPagas. An installment of 1000
    ''' with 50 added and 20 discounted contributes 1030, and a payment of 500 brings the sum to
    ''' 1530. The inner join drops processes that have neither installments nor payments.
    ''' </summary>
    Public Function ConsultarApuracaoIRPJCSLLPagamento(ByVal CodigoApuracao As Integer) As UAU_REP.ApuracaoIRPJCSLLPagamento
        Dim ApuracaoIRPJCSLLPagamento As New UAU_REP.ApuracaoIRPJCSLLPagamento
        Dim strSQL As New StringBuilder

        Try
            With ApuracaoIRPJCSLLPagamento
                strSQL.AppendLine("SELECT NumAic_aicp, Tipo_aicp, EmpresaProc_aicp, ObraProc_aicp, NumProc_aicp, sum(Parcelas.ValorParc) as ValorParc")
                strSQL.AppendLine("FROM ApuracaoIRPJCSLLPagamento WITH (NOLOCK) ")
                strSQL.AppendLine("INNER JOIN ( ")
                ' StatusParc maps status 3 to 1 and marks every ContasPagas row as 2. The outer
                ' SELECT neither filters nor groups on it, so rows of every status are summed.
                strSQL.AppendLine("              SELECT CASE Parc_Proc.StatusParc_proc WHEN 3 THEN 1 ELSE Parc_Proc.StatusParc_proc END AS StatusParc, ")
                strSQL.AppendLine("                     (Parc_Proc.ValorParc_Proc + Parc_Proc.AcrescParc_Proc) - Parc_Proc.DescParc_Proc AS ValorParc, ")
                strSQL.AppendLine("                     Empresa_Proc, Obra_Proc, Num_Proc ")
                strSQL.AppendLine("              FROM Parc_Proc WITH (NOLOCK) ")
                strSQL.AppendLine("              UNION ALL")
                strSQL.AppendLine("              SELECT 2 AS StatusParc, ContasPagas.ValorProc_Pag AS ValorParc, Empresa_pag, ObraProc_Pag, NumProc_Pag ")
                strSQL.AppendLine("              FROM ContasPagas WITH (NOLOCK) ")
                strSQL.AppendLine("    ) AS Parcelas ")
                strSQL.AppendLine("    ON Parcelas.Empresa_Proc = ApuracaoIRPJCSLLPagamento.EmpresaProc_aicp ")
                strSQL.AppendLine("    AND Parcelas.Obra_Proc = ApuracaoIRPJCSLLPagamento.ObraProc_aicp ")
                strSQL.AppendLine("    AND Parcelas.Num_Proc = ApuracaoIRPJCSLLPagamento.NumProc_aicp ")
                ' The grouping columns are exactly the non-aggregated columns of the outer SELECT,
                ' which SQL requires when using SUM.
                strSQL.AppendLine(String.Format("WHERE NumAic_aicp = {0} ", CodigoApuracao))
                strSQL.AppendLine("GROUP BY NumAic_aicp, Tipo_aicp, EmpresaProc_aicp, ObraProc_aicp, NumProc_aicp")

                .loadDefaultView(strSQL.ToString())
            End With
        Catch ex As Exception
            Throw ex
        End Try


        Return ApuracaoIRPJCSLLPagamento
    End Function

    ''' <summary>
    ''' Returns True when at least one payment/process row is stored for the apuração. Only the EOF
    ''' state of the loaded view is checked, and no field is read.
    ''' </summary>
    Public Function VerificarApuracaoIRPJCSLLProcPagto(ByVal CodigoApuracao As Integer) As Boolean
        Dim ApuracaoIRPJCSLLPagamento As New UAU_REP.ApuracaoIRPJCSLLPagamento

        Try
            With ApuracaoIRPJCSLLPagamento
                .Where.NumAic_aicp.Value = CodigoApuracao

                .Query.Load()

                Return (Not .DefaultView.EOF)
            End With
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Returns the IRPJ credit carried into a quarter. The first query only tests whether the
    ''' company has any apuração before this quarter. If it does, ValTotCreditoIRPJ_aic is read from
    ''' the immediately preceding quarter; otherwise the configured opening balance is used. When
    ''' earlier apurações exist but the preceding quarter itself is not stored, the result is 0.
    ''' </summary>
    Public Function BuscarSaldoAnteriorIRPJ(ByVal Empresa As Integer, ByVal configuracao As Integer, ByVal ano As Integer, ByVal trimestre As Integer) As Double
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Dim ApuracaoIRPJCSLL2 As New UAU_REP.ApuracaoIRPJCSLL
        Dim ConfigSPEDPisCofinsApuracaoLucroPresumido2 As New UAU_REP.ConfigSPEDPisCofinsApuracaoLucroPresumido

        Dim vsaldo As Decimal
        Dim sql As New StringBuilder

        Try
           
            sql.AppendLine(" SELECT Num_aic ")
            sql.AppendLine(" FROM ApuracaoIRPJCSLL ")
            sql.AppendLine(String.Format(" WHERE Empresa_aic = {0}", Empresa))
            ' For the first quarter, any earlier year counts; for later quarters, earlier periods
            ' of the same year or any earlier year count. With trimestre 3 the condition becomes
            ' ((Ano_aic = ano AND Periodo_aic < 3) OR Ano_aic < ano).
            If trimestre = 1 Then
                sql.AppendLine(String.Format("   AND Ano_aic < {0}", ano))
            Else
                sql.AppendLine(String.Format("   AND ((Ano_aic = {0}", ano))
                sql.AppendLine(String.Format("   AND Periodo_aic < {0})", trimestre))
                sql.AppendLine(String.Format("   OR Ano_aic < {0})", ano))
            End If
            ApuracaoIRPJCSLL.loadDefaultView(sql.ToString())

            ' Zero is the result when neither source returns a row.
            vsaldo = 0

            If Not ApuracaoIRPJCSLL.DefaultView.EOF Then
                sql.Clear()
                sql.AppendLine(" SELECT ValTotCreditoIRPJ_aic ")
                sql.AppendLine(" FROM ApuracaoIRPJCSLL ")
                sql.AppendLine(String.Format(" WHERE Empresa_aic = {0}", Empresa))
                ' The preceding quarter of trimestre 1 wraps to period 4 of ano − 1; for trimestre
                ' 3 it is period 2 of the same year.
                If trimestre = 1 Then
                    sql.AppendLine(String.Format("   AND Ano_aic = {0}", ano - 1))
                    sql.AppendLine("   AND Periodo_aic = 4")
                Else
                    sql.AppendLine(String.Format("   AND Ano_aic = {0}", ano))
                    sql.AppendLine(String.Format("   AND Periodo_aic = {0}", trimestre - 1))
                End If

                ApuracaoIRPJCSLL2.loadDefaultView(sql.ToString())

                If Not ApuracaoIRPJCSLL2.DefaultView.EOF Then
                    ' The value is held as Decimal and converted to Double only at the return.
                    vsaldo = CDec(ApuracaoIRPJCSLL2.DefaultView.Fields("ValTotCreditoIRPJ_aic").Value)
                End If

            Else
                ' Reached only when the company has no earlier apuração at all, so the configured
                ' opening balance seeds the company's first quarter.
                ConfigSPEDPisCofinsApuracaoLucroPresumido2 = BuscarSaldoInicialIRPJ(configuracao)
                If Not ConfigSPEDPisCofinsApuracaoLucroPresumido2.DefaultView.EOF Then
                    vsaldo = CDec(ConfigSPEDPisCofinsApuracaoLucroPresumido2.DefaultView.Fields("ValorSaldoCredorIRPJ_cspca").Value)
                End If

            End If
            Return CDbl(vsaldo)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as BuscarSaldoAnteriorIRPJ, but it reads ValAcumuladoCreditoIRPJ_aic from the
    ''' preceding quarter. The fallback is the same ValorSaldoCredorIRPJ_cspca, so for a company's
    ''' first quarter both methods return the same configured value.
    ''' </summary>
    Public Function BuscarSaldoAcumuladoIRPJ(ByVal Empresa As Integer, ByVal configuracao As Integer, ByVal ano As Integer, ByVal trimestre As Integer) As Double
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Dim ApuracaoIRPJCSLL2 As New UAU_REP.ApuracaoIRPJCSLL
        Dim ConfigSPEDPisCofinsApuracaoLucroPresumido2 As New UAU_REP.ConfigSPEDPisCofinsApuracaoLucroPresumido

        Dim vsaldo As Decimal
        Dim sql As New StringBuilder

        Try

            sql.AppendLine(" SELECT Num_aic ")
            sql.AppendLine(" FROM ApuracaoIRPJCSLL ")
            sql.AppendLine(String.Format(" WHERE Empresa_aic = {0}", Empresa))
            If trimestre = 1 Then
                sql.AppendLine(String.Format("   AND Ano_aic < {0}", ano))
            Else
                sql.AppendLine(String.Format("   AND ((Ano_aic = {0}", ano))
                sql.AppendLine(String.Format("   AND Periodo_aic < {0})", trimestre))
                sql.AppendLine(String.Format("   OR Ano_aic < {0})", ano))
            End If
            ApuracaoIRPJCSLL.loadDefaultView(sql.ToString())

            vsaldo = 0

            If Not ApuracaoIRPJCSLL.DefaultView.EOF Then
                sql.Clear()
                sql.AppendLine(" SELECT ValAcumuladoCreditoIRPJ_aic ")
                sql.AppendLine(" FROM ApuracaoIRPJCSLL ")
                sql.AppendLine(String.Format(" WHERE Empresa_aic = {0}", Empresa))
                If trimestre = 1 Then
                    sql.AppendLine(String.Format("   AND Ano_aic = {0}", ano - 1))
                    sql.AppendLine("   AND Periodo_aic = 4")
                Else
                    sql.AppendLine(String.Format("   AND Ano_aic = {0}", ano))
                    sql.AppendLine(String.Format("   AND Periodo_aic = {0}", trimestre - 1))
                End If

                ApuracaoIRPJCSLL2.loadDefaultView(sql.ToString())

                ' A missing preceding-quarter row leaves vsaldo at 0 even though earlier apurações
                ' exist.
                If Not ApuracaoIRPJCSLL2.DefaultView.EOF Then
                    vsaldo = CDec(ApuracaoIRPJCSLL2.DefaultView.Fields("ValAcumuladoCreditoIRPJ_aic").Value)
                End If

            Else
                ConfigSPEDPisCofinsApuracaoLucroPresumido2 = BuscarSaldoInicialIRPJ(configuracao)
                If Not ConfigSPEDPisCofinsApuracaoLucroPresumido2.DefaultView.EOF Then
                    vsaldo = CDec(ConfigSPEDPisCofinsApuracaoLucroPresumido2.DefaultView.Fields("ValorSaldoCredorIRPJ_cspca").Value)
                End If

            End If
            Return CDbl(vsaldo)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads only ValorSaldoCredorIRPJ_cspca for the configuration whose NumCspc_cspca equals
    ''' Configuracao. The callers test EOF before reading it, so a missing configuration gives 0
    ''' there.
    ''' </summary>
    Private Function BuscarSaldoInicialIRPJ(ByVal Configuracao As Integer) As UAU_REP.ConfigSPEDPisCofinsApuracaoLucroPresumido
        Dim ConfigSPEDPisCofinsApuracaoLucroPresumido As New UAU_REP.ConfigSPEDPisCofinsApuracaoLucroPresumido

        Try
            With ConfigSPEDPisCofinsApuracaoLucroPresumido
                .Query.AddResultColumn("ValorSaldoCredorIRPJ_cspca")

                .Where.NumCspc_cspca.Value = Configuracao

                .Query.Load()

                Return ConfigSPEDPisCofinsApuracaoLucroPresumido
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Mirrors BuscarSaldoAnteriorIRPJ for CSLL, with the same existence test and preceding-quarter
    ''' selection. It reads ValTotCreditoCSLL_aic and falls back to ValorSaldoCredorCSLL_cspca.
    ''' </summary>
    Public Function BuscarSaldoAnteriorCSLL(ByVal Empresa As Integer, ByVal configuracao As Integer, ByVal ano As Integer, ByVal trimestre As Integer) As Double
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Dim ApuracaoIRPJCSLL2 As New UAU_REP.ApuracaoIRPJCSLL
        Dim ConfigSPEDPisCofinsApuracaoLucroPresumido2 As New UAU_REP.ConfigSPEDPisCofinsApuracaoLucroPresumido

        Dim vsaldo As Decimal
        Dim sql As New StringBuilder

        Try

            sql.AppendLine(" SELECT Num_aic ")
            sql.AppendLine(" FROM ApuracaoIRPJCSLL ")
            sql.AppendLine(String.Format(" WHERE Empresa_aic = {0}", Empresa))
            If trimestre = 1 Then
                sql.AppendLine(String.Format("   AND Ano_aic < {0}", ano))
            Else
                sql.AppendLine(String.Format("   AND ((Ano_aic = {0}", ano))
                sql.AppendLine(String.Format("   AND Periodo_aic < {0})", trimestre))
                sql.AppendLine(String.Format("   OR Ano_aic < {0})", ano))
            End If
            ApuracaoIRPJCSLL.loadDefaultView(sql.ToString())

            vsaldo = 0

            If Not ApuracaoIRPJCSLL.DefaultView.EOF Then
                sql.Clear()
                sql.AppendLine(" SELECT ValTotCreditoCSLL_aic ")
                sql.AppendLine(" FROM ApuracaoIRPJCSLL ")
                sql.AppendLine(String.Format(" WHERE Empresa_aic = {0}", Empresa))
                If trimestre = 1 Then
                    sql.AppendLine(String.Format("   AND Ano_aic = {0}", ano - 1))
                    sql.AppendLine("   AND Periodo_aic = 4")
                Else
                    sql.AppendLine(String.Format("   AND Ano_aic = {0}", ano))
                    sql.AppendLine(String.Format("   AND Periodo_aic = {0}", trimestre - 1))
                End If

                ApuracaoIRPJCSLL2.loadDefaultView(sql.ToString())

                If Not ApuracaoIRPJCSLL2.DefaultView.EOF Then
                    vsaldo = CDec(ApuracaoIRPJCSLL2.DefaultView.Fields("ValTotCreditoCSLL_aic").Value)
                End If

            Else
                ' The CSLL opening balance comes from its own loader, which selects only the CSLL
                ' column read just below.
                ConfigSPEDPisCofinsApuracaoLucroPresumido2 = BuscarSaldoInicialCSLL(configuracao)
                If Not ConfigSPEDPisCofinsApuracaoLucroPresumido2.DefaultView.EOF Then
                    vsaldo = CDec(ConfigSPEDPisCofinsApuracaoLucroPresumido2.DefaultView.Fields("ValorSaldoCredorCSLL_cspca").Value)
                End If

            End If
            Return CDbl(vsaldo)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Mirrors BuscarSaldoAcumuladoIRPJ for CSLL. It reads ValAcumuladoCreditoCSLL_aic from the
    ''' preceding quarter, or ValorSaldoCredorCSLL_cspca when the company has no earlier apuração.
    ''' </summary>
    Public Function BuscaSaldoAcumuladoCSLL(ByVal Empresa As Integer, ByVal configuracao As Integer, ByVal ano As Integer, ByVal trimestre As Integer) As Double
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Dim ApuracaoIRPJCSLL2 As New UAU_REP.ApuracaoIRPJCSLL
        Dim ConfigSPEDPisCofinsApuracaoLucroPresumido2 As New UAU_REP.ConfigSPEDPisCofinsApuracaoLucroPresumido

        Dim vsaldo As Decimal
        Dim sql As New StringBuilder

        Try

            sql.AppendLine(" SELECT Num_aic ")
            sql.AppendLine(" FROM ApuracaoIRPJCSLL ")
            sql.AppendLine(String.Format(" WHERE Empresa_aic = {0}", Empresa))
            If trimestre = 1 Then
                sql.AppendLine(String.Format("   AND Ano_aic < {0}", ano))
            Else
                sql.AppendLine(String.Format("   AND ((Ano_aic = {0}", ano))
                sql.AppendLine(String.Format("   AND Periodo_aic < {0})", trimestre))
                sql.AppendLine(String.Format("   OR Ano_aic < {0})", ano))
            End If
            ApuracaoIRPJCSLL.loadDefaultView(sql.ToString())

            vsaldo = 0

            If Not ApuracaoIRPJCSLL.DefaultView.EOF Then
                sql.Clear()
                sql.AppendLine(" SELECT ValAcumuladoCreditoCSLL_aic ")
                sql.AppendLine(" FROM ApuracaoIRPJCSLL ")
                sql.AppendLine(String.Format(" WHERE Empresa_aic = {0}", Empresa))
                If trimestre = 1 Then
                    sql.AppendLine(String.Format("   AND Ano_aic = {0}", ano - 1))
                    sql.AppendLine("   AND Periodo_aic = 4")
                Else
                    sql.AppendLine(String.Format("   AND Ano_aic = {0}", ano))
                    sql.AppendLine(String.Format("   AND Periodo_aic = {0}", trimestre - 1))
                End If

                ApuracaoIRPJCSLL2.loadDefaultView(sql.ToString())

                If Not ApuracaoIRPJCSLL2.DefaultView.EOF Then
                    vsaldo = CDec(ApuracaoIRPJCSLL2.DefaultView.Fields("ValAcumuladoCreditoCSLL_aic").Value)
                End If

            Else
                ConfigSPEDPisCofinsApuracaoLucroPresumido2 = BuscarSaldoInicialCSLL(configuracao)
                If Not ConfigSPEDPisCofinsApuracaoLucroPresumido2.DefaultView.EOF Then
                    vsaldo = CDec(ConfigSPEDPisCofinsApuracaoLucroPresumido2.DefaultView.Fields("ValorSaldoCredorCSLL_cspca").Value)
                End If

            End If
            Return CDbl(vsaldo)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Loads only ValorSaldoCredorCSLL_cspca for the given configuration; an unknown key yields an
    ''' empty view, which the callers turn into 0.
    ''' </summary>
    Private Function BuscarSaldoInicialCSLL(ByVal Configuracao As Integer) As UAU_REP.ConfigSPEDPisCofinsApuracaoLucroPresumido
        Dim ConfigSPEDPisCofinsApuracaoLucroPresumido As New UAU_REP.ConfigSPEDPisCofinsApuracaoLucroPresumido

        Try
            With ConfigSPEDPisCofinsApuracaoLucroPresumido
                .Query.AddResultColumn("ValorSaldoCredorCSLL_cspca")

                .Where.NumCspc_cspca.Value = Configuracao

                .Query.Load()

                Return ConfigSPEDPisCofinsApuracaoLucroPresumido
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sums operational revenue minus exclusions over the Valor rows of the company's earlier
    ''' quarters in the same year. Only rows whose IRPJ and CSLL base percentages both equal the
    ''' given values are counted. An aggregate without GROUP BY returns exactly one row, and ISNULL
    ''' turns the NULL produced by an empty match into 0, so the field is read without an EOF check.
    ''' </summary>
    Public Function ConsultarReceitaOperacionalAnterior(ByVal empresa As Integer, ByVal ano As Integer, ByVal trimestre As Integer, ByVal porcBaseIRPJ As Double, ByVal porcBaseCSLL As Double) As Double
        Dim AICConsultar As UAU_REP.ApuracaoIRPJCSLL = New UAU_REP.ApuracaoIRPJCSLL
        Dim sql As New StringBuilder

        Try
            sql.Clear()
            sql.AppendLine("SELECT ISNULL(SUM(ValRecOperacional_aicv) - SUM(ValExclusao_aicv), 0) AS ValTotRecOperacional_aic ")
            sql.AppendLine("FROM ApuracaoIRPJCSLLValor ")
            sql.AppendLine("INNER JOIN ApuracaoIRPJCSLL ")
            sql.AppendLine("   ON ApuracaoIRPJCSLLValor.NumAic_aicv = ApuracaoIRPJCSLL.Num_aic ")
            sql.AppendFormat("WHERE ApuracaoIRPJCSLL.Empresa_aic = {0}" & vbCrLf, empresa)
            sql.AppendFormat("   AND ApuracaoIRPJCSLL.Ano_aic = {0}" & vbCrLf, ano)
            sql.AppendFormat("   AND ApuracaoIRPJCSLL.Periodo_aic < {0}" & vbCrLf, trimestre)
            ' The comma-to-dot replacement turns a value printed under a comma-decimal culture,
            ' such as 0,32, into the SQL literal 0.32. The comparison is exact, so only rows whose
            ' stored percentage equals this printed value are summed.
            sql.AppendFormat("   AND ApuracaoIRPJCSLLValor.PorcBaseIRPJ_aicv = {0} " & vbCrLf, porcBaseIRPJ.ToString.Replace(",", "."))
            sql.AppendFormat("   AND ApuracaoIRPJCSLLValor.PorcBaseCSLL_aicv = {0} " & vbCrLf, porcBaseCSLL.ToString.Replace(",", "."))

            AICConsultar.loadDefaultView(sql.ToString)

            Return CDbl(AICConsultar.DefaultView.Fields("ValTotRecOperacional_aic").Value)
        Catch ex As Exception
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Same sum as ConsultarReceitaOperacionalAnterior except that period 1 is also excluded. For
    ''' trimestre 4 only periods 2 and 3 are summed, and for trimestre 1 or 2 the result is 0.
    ''' </summary>
    Public Function ConsultarReceitaOperacionalAnteriorCSLL2026(ByVal empresa As Integer, ByVal ano As Integer, ByVal trimestre As Integer, ByVal porcBaseIRPJ As Double, ByVal porcBaseCSLL As Double) As Double
        Dim AICConsultar As UAU_REP.ApuracaoIRPJCSLL = New UAU_REP.ApuracaoIRPJCSLL
        Dim sql As New StringBuilder

        Try
            sql.Clear()
            sql.AppendLine("SELECT ISNULL(SUM(ValRecOperacional_aicv) - SUM(ValExclusao_aicv), 0) AS ValTotRecOperacional_aic ")
            sql.AppendLine("FROM ApuracaoIRPJCSLLValor ")
            sql.AppendLine("INNER JOIN ApuracaoIRPJCSLL ")
            sql.AppendLine("   ON ApuracaoIRPJCSLLValor.NumAic_aicv = ApuracaoIRPJCSLL.Num_aic ")
            sql.AppendFormat("WHERE ApuracaoIRPJCSLL.Empresa_aic = {0}" & vbCrLf, empresa)
            sql.AppendFormat("   AND ApuracaoIRPJCSLL.Ano_aic = {0}" & vbCrLf, ano)
            sql.AppendFormat("   AND ( ApuracaoIRPJCSLL.Periodo_aic < {0} AND ApuracaoIRPJCSLL.Periodo_aic > 1 )" & vbCrLf, trimestre)
            sql.AppendFormat("   AND ApuracaoIRPJCSLLValor.PorcBaseIRPJ_aicv = {0} " & vbCrLf, porcBaseIRPJ.ToString.Replace(",", "."))
            sql.AppendFormat("   AND ApuracaoIRPJCSLLValor.PorcBaseCSLL_aicv = {0} " & vbCrLf, porcBaseCSLL.ToString.Replace(",", "."))

            AICConsultar.loadDefaultView(sql.ToString)

            Return CDbl(AICConsultar.DefaultView.Fields("ValTotRecOperacional_aic").Value)
        Catch ex As Exception
            Throw

        End Try

    End Function


    ''' <summary>
    ''' Replaces the apuração stored for the header's company, year and period, and returns the new
    ''' Num_aic. The old apuração is deleted, then the header is inserted, then each monthly Valor
    ''' row with its sales and invoice rows, all inside the thread's transaction. Sales and invoices
    ''' are matched to their month through the DTO's own identifier for item n, then inserted with
    ''' the Valor key just generated. On any error the transaction is rolled back and the exception
    ''' rethrown.
    ''' </summary>
    Public Function GravarDados(ByVal infoApuracao As UAU_REP.ApuracaoIRPJCSLLInfo, ByRef dtoApuracaoDetalhe As DTOApuracaoIRPJCSLLValor) As Integer
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Dim ApuracaoIRPJValor As New UAU_REP.ApuracaoIRPJCSLLValor
        Dim ApuracaoIRPJCSLLVendas As New UAU_REP.ApuracaoIRPJCSLLVendas
        Dim ApuracaoIRPJCSLLNotasFiscais As New UAU_REP.ApuracaoIRPJCSLLNotasFiscais
        Dim reg As New DTOApuracaoIRPJCSLLValor
        Dim regValor As UAU_REP.ApuracaoIRPJCSLLValorInfo
        Dim x, z As Integer
        Dim objVenda As New List(Of UAU_REP.ApuracaoIRPJCSLLVendasInfo)
        Dim objNotaFiscal As New List(Of UAU_REP.ApuracaoIRPJCSLLNotasFiscaisInfo)
        Dim IDAux As Integer
        Dim rs As Recordset = New RecordsetClass
        Dim strSQL As New StringBuilder
        Dim count As Integer = 0
        Dim Result As Integer = 0
        Dim Percentual As Integer = 1
        Dim tm As TransactionMgr = TransactionMgr.ThreadTransactionMgr


        Try
            tm.BeginTransaction()

            ' Only the first row found is deleted. A Periodo_aic of 0 or less would make the
            ' lookup span the whole year and still remove just that first row.
            ApuracaoIRPJCSLL = Me.ConsultarApuracaoIRPJCSLLPorEmpresaAnoPeriodo(infoApuracao.Empresa_aic, infoApuracao.Ano_aic, infoApuracao.Periodo_aic)
            If Not ApuracaoIRPJCSLL.DefaultView.EOF Then
                ' This delete goes through ExcluirApuracaoPorChave, which begins and commits its
                ' own transaction, nested inside the one begun above.
                ExcluirApuracaoPorChave(ApuracaoIRPJCSLL.DefaultView.Fields("Num_aic").Value)
            End If

            strSQL.Clear()
            ' Values are appended in the column order listed here, so adding a column means adding
            ' its value at the same position. Numeric amounts have commas turned into dots so that
            ' they parse as SQL numbers under a comma-decimal culture.
            strSQL.AppendLine("Insert into ApuracaoIRPJCSLL(")
            strSQL.AppendLine(" Empresa_aic, Ano_aic, Periodo_aic, ValTotRecOperacional_aic, ValTotRecFinanceira_aic, ValTotOutrasReceitas_aic, ValTotBaseIRPJ_aic, ")
            strSQL.AppendLine(" PorcAliqIRPJ_aic, ValIRPJ_aic, PorcAliqAdicIRPJ_aic, ValLimiteAdicIRPJ_aic, ValAdicIRPJ_aic, ValTotIRPJ_aic, ValIRRFretido_aic, ValIRPJpagar_aic, ")
            strSQL.AppendLine("ValTotBaseCSLL_aic, PorcAliqCSLL_aic, ValCSLL_aic, ValCSLLretida_aic, ValCSLLpagar_aic, UsrCad_aic, DataCad_aic)")
            strSQL.AppendLine(" Values( ")
            strSQL.AppendFormat("{0},", infoApuracao.Empresa_aic)
            strSQL.AppendFormat("{0},", infoApuracao.Ano_aic)
            strSQL.AppendFormat("{0},", infoApuracao.Periodo_aic)
            strSQL.AppendFormat("{0},", infoApuracao.ValTotRecOperacional_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValTotRecFinanceira_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValTotOutrasReceitas_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValTotBaseIRPJ_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.PorcAliqIRPJ_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValIRPJ_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.PorcAliqAdicIRPJ_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValLimiteAdicIRPJ_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValAdicIRPJ_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValTotIRPJ_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValIRRFretido_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValIRPJpagar_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValTotBaseCSLL_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.PorcAliqCSLL_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValCSLL_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValCSLLretida_aic.ToString.Replace(",", "."))
            strSQL.AppendFormat("{0},", infoApuracao.ValCSLLpagar_aic.ToString.Replace(",", "."))
            ' Single quotes are doubled so the user text fits inside the SQL string literal; ab'c
            ' is written as 'ab''c'.
            strSQL.AppendFormat("'{0}',", Replace(CStr(infoApuracao.UsrCad_aic), "'", "''"))
            ' CONVERT style 105 reads the text as dd-mm-yyyy, so DataCad_aic has to print in that
            ' day-first form for the date to be read correctly.
            strSQL.AppendFormat("CONVERT(DATETIME,'{0}',105))", infoApuracao.DataCad_aic)

            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString())

            strSQL.Clear()
            ' The new header key is the identity generated by this connection's insert. Every
            ' detail row inserted below is tied to it.
            strSQL.AppendLine("SELECT CAST(@@IDENTITY AS INT) AS Num_aic ")

            rs = ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString())
            ' x becomes the NumAic_aicv value of every Valor row inserted below.
            x = rs.Fields("Num_aic").Value

            ' When the detail list is empty, only the header row is saved.
            If dtoApuracaoDetalhe.TotalItemListaDetalhe > 0 Then
                For n As Integer = 0 To dtoApuracaoDetalhe.TotalItemListaDetalhe - 1
                    regValor = New UAU_REP.ApuracaoIRPJCSLLValorInfo
                    ' Item n of the detail list. The same index n is passed to
                    ' RetornaItemIdentificador below to pick this month's sales and invoices.
                    regValor = dtoApuracaoDetalhe.RetornarItemDetalhe(n)

                    strSQL.Clear()
                    strSQL.AppendLine("Insert into ApuracaoIRPJCSLLValor(NumAic_aicv,Mes_aicv, ValRecOperacional_aicv, ValRecFinanceira_aicv, PorcBaseIRPJ_aicv, PorcBaseCSLL_aicv, ")
                    strSQL.AppendLine(" ValOutrasReceitas_aicv, ValBaseIRPJ_aicv, ValBaseCSLL_aicv) ")
                    strSQL.AppendLine("Values(")
                    strSQL.AppendFormat("{0},", x)
                    strSQL.AppendFormat("{0},", regValor.Mes_aicv)
                    strSQL.AppendFormat("{0},", regValor.ValRecOperacional_aicv.ToString.Replace(",", "."))
                    strSQL.AppendFormat("{0},", regValor.ValRecFinanceira_aicv.ToString.Replace(",", "."))
                    strSQL.AppendFormat("{0},", regValor.PorcBaseIRPJ_aicv.ToString.Replace(",", "."))
                    strSQL.AppendFormat("{0},", regValor.PorcBaseCSLL_aicv.ToString.Replace(",", "."))
                    strSQL.AppendFormat("{0},", regValor.ValOutrasReceitas_aicv.ToString.Replace(",", "."))
                    strSQL.AppendFormat("{0},", regValor.ValBaseIRPJ_aicv.ToString.Replace(",", "."))
                    strSQL.AppendFormat("{0})", regValor.ValBaseCSLL_aicv.ToString.Replace(",", "."))

                    ApuracaoIRPJValor.ExecuteSql(strSQL.ToString())

                    strSQL.Clear()
                    strSQL.AppendLine("SELECT CAST(@@IDENTITY AS INT) AS Num_aicv ")

                    ' rs now holds this Valor row's key. Every sales and invoice insert for the
                    ' month reads it from rs.Fields("Num_aicv"), so rs must not be reassigned
                    ' until both lists for this month are written.
                    rs = ApuracaoIRPJValor.ExecuteSql(strSQL.ToString())

                    If dtoApuracaoDetalhe.TotalItemListaVenda > 0 Then
                        IDAux = dtoApuracaoDetalhe.RetornaItemIdentificador(n)
                        ' Only sales whose NumAicv_aicvd equals the DTO identifier of item n are
                        ' kept; a month with no matching sales gets an empty list and no inserts.
                        objVenda = dtoApuracaoDetalhe.RetornarListaVenda.Where(Function(venda) venda.NumAicv_aicvd = IDAux).ToList

                        RaiseEvent StatusGravacaoApuracaoIRPJCSLL(0, "Gravando dados na tabela de vendas ...")

                        ' Percentual is the 1-based position of the row being written, and count
                        ' is that row's share of the list, rounded when stored in the Integer. The
                        ' event fires when Percentual reaches a multiple of 100 after the
                        ' increment, that is after rows 99, 199 and so on. With 250 sales it
                        ' reports 40 (99/250·100 = 39.6) and then 80 (199/250·100 = 79.6).
                        Percentual = 1
                        For Each vendas As UAU_REP.ApuracaoIRPJCSLLVendasInfo In objVenda

                            count = ((Percentual / objVenda.Count) * 100)
                            strSQL.Clear()
                            strSQL.AppendLine("Insert into ApuracaoIRPJCSLLVendas(")
                            ' The values below follow this column order: Valor key, company,
                            ' operational, financial, obra as quoted text, other revenue, sale
                            ' number.
                            strSQL.AppendLine(" NumAicv_aicvd, EmpresaVend_aicvd, ValRecOperacional_aicvd, ValRecFinanceira_aicvd, ObraVend_aicvd, ValOutrasReceitas_aicvd, NumVend_aicvd )")
                            strSQL.AppendLine(" Values( ")
                            strSQL.AppendFormat("{0},", rs.Fields("Num_aicv").Value)
                            ' AppendLine leaves a line break after each value, which SQL treats as
                            ' plain whitespace inside the VALUES list.
                            strSQL.AppendLine(String.Concat(vendas.EmpresaVend_aicvd, ","))
                            strSQL.AppendLine(String.Concat(vendas.ValRecOperacional_aicvd.ToString.Replace(",", "."), ","))
                            strSQL.AppendLine(String.Concat(vendas.ValRecFinanceira_aicvd.ToString.Replace(",", "."), ","))
                            strSQL.AppendFormat("'{0}',", Replace(CStr(vendas.ObraVend_aicvd), "'", "''"))
                            strSQL.AppendLine(String.Concat(vendas.ValOutrasReceitas_aicvd.ToString.Replace(",", "."), ","))
                            strSQL.AppendLine(String.Concat(vendas.NumVend_aicvd, ")"))

                            ApuracaoIRPJCSLLVendas.ExecuteSql(strSQL.ToString())

                            Percentual = Percentual + 1
                            If Percentual Mod 100 = 0 Then
                                ' MonthName turns the month number into its name in the current
                                ' culture, so month 3 is shown as 3- followed by that month's
                                ' name.
                                RaiseEvent StatusGravacaoApuracaoIRPJCSLL(count, String.Format("Gravando o mês {0} na tabela de apuração de vendas", String.Concat(regValor.Mes_aicv, "-", MonthName(regValor.Mes_aicv))))
                            End If

                        Next

                    End If

                    If dtoApuracaoDetalhe.TotalItemNotasFiscais > 0 Then
                        IDAux = dtoApuracaoDetalhe.RetornaItemIdentificador(n)
                        ' Same filtering as for sales: only invoices whose NumAicv_aicnf equals
                        ' the DTO identifier of item n are written for this month.
                        objNotaFiscal = dtoApuracaoDetalhe.RetornarListaNotasFiscais.Where(Function(nota) nota.NumAicv_aicnf = IDAux).ToList
                        RaiseEvent StatusGravacaoApuracaoIRPJCSLL(0, "Gravando dados na tabela de notas fiscais ...")

                        ' The counter restarts at 1 so that invoice progress is measured against
                        ' the invoice list alone, with the same 99, 199, … reporting points.
                        Percentual = 1
                        For Each NF As UAU_REP.ApuracaoIRPJCSLLNotasFiscaisInfo In objNotaFiscal

                            count = ((Percentual / objNotaFiscal.Count) * 100)
                            strSQL.Clear()

                            strSQL.AppendLine("Insert into ApuracaoIRPJCSLLNotasFiscais(")
                            ' The values below follow this column order. The obra is the only
                            ' quoted text value, with its quotes doubled.
                            strSQL.AppendLine(" NumAicv_aicnf, EmpresaNF_aicnf, NumNF_aicnf, EmpresaVend_aicnf, NumVend_aicnf, ObraVend_aicnf, ValRecOperacional_aicnf, ValRecFinanceira_aicnf, ValOutrasReceitas_aicnf )")
                            strSQL.AppendLine(" values (")
                            strSQL.AppendFormat("{0},", rs.Fields("Num_aicv").Value)
                            strSQL.AppendLine(String.Concat(NF.EmpresaNF_aicnf, ","))
                            strSQL.AppendLine(String.Concat(NF.NumNF_aicnf, ","))
                            strSQL.AppendLine(String.Concat(NF.EmpresaVend_aicnf, ","))
                            strSQL.AppendLine(String.Concat(NF.NumVend_aicnf, ","))
                            strSQL.AppendFormat("'{0}',", Replace(NF.ObraVend_aicnf, "'", "''"))
                            strSQL.AppendLine(String.Concat(NF.ValRecOperacional_aicnf.ToString.Replace(",", "."), ","))
                            strSQL.AppendLine(String.Concat(NF.ValRecFinanceira_aicnf.ToString.Replace(",", "."), ","))
                            strSQL.AppendLine(String.Concat(NF.ValOutrasReceitas_aicnf.ToString.Replace(",", "."), ")"))

                            ApuracaoIRPJCSLLNotasFiscais.ExecuteSql(strSQL.ToString())

                            Percentual = Percentual + 1
                            If Percentual Mod 100 = 0 Then
                                RaiseEvent StatusGravacaoApuracaoIRPJCSLL(count, String.Format("Gravando o mês {0} na tabela de apuração de notas fiscais", String.Concat(regValor.Mes_aicv, "-", MonthName(regValor.Mes_aicv))))
                            End If

                        Next
                    End If
                Next


            End If

            ' The four repository objects are released here, before the commit, and are not used
            ' again afterwards.
            ApuracaoIRPJCSLLVendas.Dispose()
            ApuracaoIRPJValor.Dispose()
            ApuracaoIRPJCSLL.Dispose()
            ApuracaoIRPJCSLLNotasFiscais.Dispose()

            ' The 100% event is raised only after the commit returns without error.
            tm.CommitTransaction()
            RaiseEvent StatusGravacaoApuracaoIRPJCSLL(100, "Apuração de IRPJ/CSLL gravada com sucesso...")

            ' Returns the key x generated by the insert above.
            Result = x
            Return Result

        Catch ex As Exception
            ' Everything written since BeginTransaction, including the delete of the previous
            ' apuração, is undone together before the exception is passed on.
            tm.RollbackTransaction()
            Throw

        End Try
    End Function

    ''' <summary>
    ''' Deletes one apuração and everything attached to it in a single transaction. Each child table
    ''' is reached by joining ApuracaoIRPJCSLLValor on NumAic_aicv, so all six child deletes must
    ''' run before the Valor rows are removed; moving the Valor delete earlier would leave those
    ''' children behind. EmpObra rows are keyed directly on the header, and the header itself goes
    ''' last through the entity's Delete.
    ''' </summary>
    Public Sub ExcluirApuracaoPorChave(ByVal CodigoApuracao As Integer)
        Dim ApuracaoIRPJCSLL As New UAU_REP.ApuracaoIRPJCSLL
        Dim strSQL As New StringBuilder
        Dim Tm As TransactionMgr
        Tm = TransactionMgr.ThreadTransactionMgr
        Try
            Tm.BeginTransaction()

            strSQL.Clear()
            ' DELETE with FROM and INNER JOIN removes only the sales rows whose Valor row belongs
            ' to this header.
            strSQL.AppendLine("DELETE ApuracaoIRPJCSLLVendas ")
            strSQL.AppendLine("FROM ApuracaoIRPJCSLLVendas ")
            strSQL.AppendLine("INNER JOIN ApuracaoIRPJCSLLValor")
            strSQL.AppendLine("   ON ApuracaoIRPJCSLLValor.Num_aicv = ApuracaoIRPJCSLLVendas.NumAicv_aicvd ")
            strSQL.AppendFormat("WHERE NumAic_aicv = {0}", CodigoApuracao)

            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString)


            strSQL.Clear()
            strSQL.AppendLine("DELETE ApuracaoIRPJCSLLNotasFiscais ")
            strSQL.AppendLine("FROM ApuracaoIRPJCSLLNotasFiscais ")
            strSQL.AppendLine("INNER JOIN ApuracaoIRPJCSLLValor")
            strSQL.AppendLine("   ON ApuracaoIRPJCSLLValor.Num_aicv = ApuracaoIRPJCSLLNotasFiscais.NumAicv_aicnf ")
            strSQL.AppendFormat("WHERE NumAic_aicv = {0}", CodigoApuracao)

            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString)


            strSQL.Clear()
            strSQL.AppendLine("DELETE ApuracaoIRPJCSLLControleFinanceiro ")
            strSQL.AppendLine("FROM ApuracaoIRPJCSLLControleFinanceiro ")
            strSQL.AppendLine("INNER JOIN ApuracaoIRPJCSLLValor")
            strSQL.AppendLine("   ON ApuracaoIRPJCSLLValor.Num_aicv = ApuracaoIRPJCSLLControleFinanceiro.NumAicv_aiccf ")
            strSQL.AppendFormat("WHERE NumAic_aicv = {0}", CodigoApuracao)
            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString)


            strSQL.Clear()
            strSQL.AppendLine("DELETE ApuracaoIRPJCSLLTransfBco ")
            strSQL.AppendLine("FROM ApuracaoIRPJCSLLTransfBco ")
            strSQL.AppendLine("INNER JOIN ApuracaoIRPJCSLLValor")
            strSQL.AppendLine("   ON ApuracaoIRPJCSLLValor.Num_aicv = ApuracaoIRPJCSLLTransfBco.NumAicv_aictb ")
            strSQL.AppendFormat("WHERE NumAic_aicv = {0}", CodigoApuracao)
            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString)

            strSQL.Clear()
            strSQL.AppendLine("DELETE ApuracaoIRPJCSLLLancamentoContabil ")
            strSQL.AppendLine("FROM ApuracaoIRPJCSLLLancamentoContabil ")
            strSQL.AppendLine("INNER JOIN ApuracaoIRPJCSLLValor")
            strSQL.AppendLine("   ON ApuracaoIRPJCSLLValor.Num_aicv = ApuracaoIRPJCSLLLancamentoContabil.NumAicv_aiclc ")
            strSQL.AppendFormat("WHERE NumAic_aicv = {0}", CodigoApuracao)

            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString)


            strSQL.Clear()
            strSQL.AppendLine("DELETE ApuracaoIRPJCSLLDescontoProcesso ")
            strSQL.AppendLine("FROM ApuracaoIRPJCSLLDescontoProcesso ")
            strSQL.AppendLine("INNER JOIN ApuracaoIRPJCSLLValor")
            strSQL.AppendLine("   ON ApuracaoIRPJCSLLValor.Num_aicv = ApuracaoIRPJCSLLDescontoProcesso.NumAicv_aicdp ")
            strSQL.AppendFormat("WHERE NumAic_aicv = {0}", CodigoApuracao)
            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString)

            strSQL.Clear()
            ' The Valor rows go only after all six child tables are cleared, because those deletes
            ' find their rows through this table.
            strSQL.AppendFormat("DELETE FROM ApuracaoIRPJCSLLValor WHERE NumAic_aicv ={0}", CodigoApuracao)

            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString)


            'Excluindo a apuracao por empresa/obra
            strSQL.Clear()
            ' These rows hold the header key directly, so no join is needed here.
            strSQL.AppendFormat("DELETE FROM ApuracaoIRPJCSLLEmpObra WHERE NumAic_aiceo = {0}", CodigoApuracao)
            ApuracaoIRPJCSLL.ExecuteSql(strSQL.ToString())


            ' The header row is removed last, after every table that refers to it.
            ApuracaoIRPJCSLL.Delete(CodigoApuracao)


            ApuracaoIRPJCSLL.Dispose()

            Tm.CommitTransaction()
        Catch ex As Exception
            ' A failure at any step rolls back the deletes already made in this transaction along
            ' with it.
            Tm.RollbackTransaction()
            Throw ex
        End Try
    End Sub

#Region " IDisposable Support "
    ' Para detectar chamadas redundantes
    Private disposedValue As Boolean

    ' Dispose é acionado para limpar recursos não gerenciados.
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The class holds no resources of its own, so disposing only sets the flag.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Este código é adicionado pelo Visual Basic para implementar corretamente o padrão Descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de finalização na função  Dispose(disposing As Boolean).
        Dispose(True)
        ' Remova-o da fila de finalização caso a função Finalize esteja sobrecarregando.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
