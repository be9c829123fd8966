' Runs three read-only queries over proposal payment receipts (PropostaRecebePgto) and the link
' table EntSaiEmpAplicPropostaRecebePgto, which ties each receipt by Num_prpg to an EntSaiEmpAplic
' row keyed by company, bank, account, number and EntSai. The first query starts from
' PropostaRecebePgtoDiv and joins receipt, installment, proposal, card, link, account and
' EntSaiEmpAplic data for one proposal. The other two follow the link table in each direction:
' from a company and receipt number to its link rows, and from a full EntSaiEmpAplic key back to
' the linked receipts. Each method works alone, with no shared state: it sets joins, adds literal
' where conditions, then calls Load and returns the loaded entity.
Option Strict Off
Option Explicit On

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers

Partial Public Class GerPropostaVenda

#Region "Consultas"


    ''' <summary>
    ''' Returns the loaded entity for every received installment row of one proposal, with its
    ''' payment, installment, proposal, card, bank account and movement processing columns, newest
    ''' receipt number first. Only payments whose link row has EntSai_es equal to 0, or that have no
    ''' link row at all, are kept.
    ''' </summary>
    Public Function ConsultarPropostaRecebimento(ByVal NumProp_ppar As Integer) As PropostaRecebePgtoDiv
        Dim ret As New PropostaRecebePgtoDiv
        Dim propostaParcelaRecebidaFilter As New PropostaParcelaRecebida
        ' Declaring two names with As New gives two separate instances, so each of the two
        ' conditions on EntSai_es gets its own where parameter, with its own operator and value.
        Dim entSaiEmpAplicPropostaRecebePgtoFilter1, entSaiEmpAplicPropostaRecebePgtoFilter2 As New EntSaiEmpAplicPropostaRecebePgto
        Try
            With ret
                ' Num_es is aliased to the link table's column because EntSaiEmpAplic, joined
                ' further down, also has a Num_es column. Without the alias the selected column
                ' would not say which table it comes from.
                .Query.AddResultExpression("PropostaRecebePgto.*, Numero_banco, Conta_banco, Agencia_banco, [EntSaiEmpAplicPropostaRecebePgto].[Num_es] AS [Num_es] ")
                .Query.AddResultColumn("PercentValor_rpd")
                .Query.AddResultColumn("PercentPrinc_rpd")
                .Query.AddResultColumn("Cap_rpd")
                .Query.AddResultColumn("CapCorrecaoAtr_rpd")
                .Query.AddResultColumn("CapJuros_rpd")
                .Query.AddResultColumn("CapCorrecao_rpd")
                .Query.AddResultColumn("CapMulta_rpd")
                .Query.AddResultColumn("CapJurosAtr_rpd")
                .Query.AddResultColumn("CapAcrescimo_rpd")
                .Query.AddResultColumn("CapDesconto_rpd")
                .Query.AddResultColumn("CapDescontoAntec_rpd")
                .Query.AddResultColumn("CapTaxaBol_rpd")
                .Query.AddResultColumn("CapDescontoCusta_rpd")
                .Query.AddResultColumn("CapRepasse_rpd")
                .Query.AddResultColumn("PercentDescontoCusta_rpd")
                .Query.AddResultColumn("PercentDescontoImposto_rpd")
                .Query.AddResultColumn("NumParc_ppr")
                .Query.AddResultColumn("NumProp_ppr")
                .Query.AddResultColumn("Empresa_pven")
                .Query.AddResultColumn("Obra_pven")
                .Query.AddResultColumn("Tipo_ppr")
                .Query.AddResultColumn("NumParcGer_ppr")
                .Query.AddResultColumn("NumReceb_ppr")
                .Query.AddResultColumn("Data_ppr")
                .Query.AddResultColumn("Data_ppar")
                .Query.AddResultColumn("Usuario_es")
                .Query.AddResultColumn("Data_es")
                .Query.AddResultColumn("CapDescontoCondicional_rpd")
                .Query.AddResultColumn("NumTerminal_prpc")
                .Query.AddResultColumn("NSU_prpc")
                .Query.AddResultColumn("NumReferencia_prpc")
                .Query.AddResultColumn("CodAutorizacao_prpc")
                .Query.AddResultColumn("ValorTaxaCartao_prpc")
                .Query.AddResultColumn("Modalidade_prpc")
                .Query.AddResultColumn("NumProc_esdpp")
                .Query.AddResultColumn("NumMdr_rpd")

                ' These first four joins are inner joins, so a row is returned only if its
                ' payment, received installment, installment and proposal all exist. A gap in any
                ' of them drops the row.
                .Joins.Add("PropostaRecebePgto", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PropostaRecebePgto").NumPrpg_rpd.JoinColumn = "Num_prpg"
                .Joins.Add("PropostaParcelaRecebida", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PropostaParcelaRecebida").NumPpr_rpd.JoinColumn = "Num_ppr"
                .Joins.Add("PropostaParcela", JoinParameter.enumJoinType.InnerJoin)
                ' The installment must match the received row on four columns: proposal,
                ' installment number, type and NumParcGer. An installment that matches on only
                ' some of them is not joined.
                .Joins("PropostaParcela").AddJoinCondition(.Joins("PropostaParcelaRecebida"), _PropostaParcelaRecebida.Parameters.NumProp_ppr, WhereParameter.Operand.Equal).JoinColumn = "NumProp_ppar"
                .Joins("PropostaParcela").AddJoinCondition(.Joins("PropostaParcelaRecebida"), _PropostaParcelaRecebida.Parameters.NumParc_ppr, WhereParameter.Operand.Equal).JoinColumn = "NumParc_ppar"
                .Joins("PropostaParcela").AddJoinCondition(.Joins("PropostaParcelaRecebida"), _PropostaParcelaRecebida.Parameters.Tipo_ppr, WhereParameter.Operand.Equal).JoinColumn = "Tipo_pPar"
                .Joins("PropostaParcela").AddJoinCondition(.Joins("PropostaParcelaRecebida"), _PropostaParcelaRecebida.Parameters.NumParcGer_ppr, WhereParameter.Operand.Equal).JoinColumn = "NumParcGer_ppar"
                .Joins.Add("PropostaVenda", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PropostaVenda").AddJoinCondition(.Joins("PropostaParcela"), _PropostaParcela.Parameters.NumProp_ppar, WhereParameter.Operand.Equal).JoinColumn = "NumProp_pven"
                ' From here all joins are left joins, so card data, the link row, the account, the
                ' movement and its processing data are optional. When one is missing, its columns
                ' come back NULL and the payment row is still returned.
                .Joins.Add("PropostaRecebePgtoCartao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("PropostaRecebePgtoCartao").AddJoinCondition(.Joins("PropostaRecebePgto"), _PropostaRecebePgto.Parameters.Num_prpg, WhereParameter.Operand.Equal).JoinColumn = "NumPrpg_prpc"
                .Joins.Add("EntSaiEmpAplicPropostaRecebePgto", JoinParameter.enumJoinType.LeftJoin)
                .Joins("EntSaiEmpAplicPropostaRecebePgto").AddJoinCondition(.Joins("PropostaRecebePgto"), _PropostaRecebePgto.Parameters.Num_prpg, WhereParameter.Operand.Equal).JoinColumn = "Num_prpg"
                ' The bank account is reached only through the link row's company, account and
                ' bank. A payment with no link row therefore returns NULL in Numero_banco,
                ' Conta_banco and Agencia_banco.
                .Joins.Add("CCorrente", JoinParameter.enumJoinType.LeftJoin)
                .Joins("CCorrente").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Empresa_es, WhereParameter.Operand.Equal).JoinColumn = "Empresa_banco"
                .Joins("CCorrente").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Conta_es, WhereParameter.Operand.Equal).JoinColumn = "Conta_banco"
                .Joins("CCorrente").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Banco_es, WhereParameter.Operand.Equal).JoinColumn = "Numero_banco"
                ' EntSaiEmpAplic is matched on its full five-column key: company, bank, account,
                ' number and EntSai.
                .Joins.Add("EntSaiEmpAplic", JoinParameter.enumJoinType.LeftJoin)
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Empresa_es, WhereParameter.Operand.Equal).JoinColumn = "Empresa_es"
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Banco_es, WhereParameter.Operand.Equal).JoinColumn = "Banco_es"
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Conta_es, WhereParameter.Operand.Equal).JoinColumn = "Conta_es"
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.Num_es, WhereParameter.Operand.Equal).JoinColumn = "Num_es"
                .Joins("EntSaiEmpAplic").AddJoinCondition(.Joins("EntSaiEmpAplicPropostaRecebePgto"), _EntSaiEmpAplicPropostaRecebePgto.Parameters.EntSai_es, WhereParameter.Operand.Equal).JoinColumn = "EntSai_es"
                ' The processing data hangs off EntSaiEmpAplic by the same five columns, so
                ' NumProc_esdpp has a value only when the movement row itself was found.
                .Joins.Add("EntSaiEmpAplicDadosProcParam", JoinParameter.enumJoinType.LeftJoin)
                .Joins("EntSaiEmpAplicDadosProcParam").AddJoinCondition(.Joins("EntSaiEmpAplic"), _EntSaiEmpAplic.Parameters.EntSai_es, WhereParameter.Operand.Equal).JoinColumn = "EntSai_esdpp"
                .Joins("EntSaiEmpAplicDadosProcParam").AddJoinCondition(.Joins("EntSaiEmpAplic"), _EntSaiEmpAplic.Parameters.Num_es, WhereParameter.Operand.Equal).JoinColumn = "Num_esdpp"
                .Joins("EntSaiEmpAplicDadosProcParam").AddJoinCondition(.Joins("EntSaiEmpAplic"), _EntSaiEmpAplic.Parameters.Conta_es, WhereParameter.Operand.Equal).JoinColumn = "Conta_esdpp"
                .Joins("EntSaiEmpAplicDadosProcParam").AddJoinCondition(.Joins("EntSaiEmpAplic"), _EntSaiEmpAplic.Parameters.Banco_es, WhereParameter.Operand.Equal).JoinColumn = "Banco_esdpp"
                .Joins("EntSaiEmpAplicDadosProcParam").AddJoinCondition(.Joins("EntSaiEmpAplic"), _EntSaiEmpAplic.Parameters.Empresa_es, WhereParameter.Operand.Equal).JoinColumn = "Empresa_esdpp"

            End With

            ' The method argument is called NumProp_ppar, but it is compared with NumProp_ppr on
            ' the received-installment table.
            With propostaParcelaRecebidaFilter
                .Where.NumProp_ppr.Operator = WhereParameter.Operand.Equal
                .Where.NumProp_ppr.Value = NumProp_ppar
                .Where.NumProp_ppr.UseParameter = False
            End With
            ' The resulting condition is NumProp_ppr = n AND (EntSai_es = 0 OR EntSai_es IS NULL).
            ' The parentheses matter: without them AND binds tighter than OR, so a row with a NULL
            ' EntSai_es from any proposal would also match.
            ret.Query.AddWhereParemeter(propostaParcelaRecebidaFilter.Where.NumProp_ppr)
            ret.Query.AddConjunction(WhereParameter.Conj.AND)
            ret.Query.OpenParenthesis()
            With entSaiEmpAplicPropostaRecebePgtoFilter1.Where
                .EntSai_es.Operator = WhereParameter.Operand.Equal
                .EntSai_es.Value = 0
                .EntSai_es.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(entSaiEmpAplicPropostaRecebePgtoFilter1.Where.EntSai_es)
            With entSaiEmpAplicPropostaRecebePgtoFilter2.Where
                ' Because of the left join, IS NULL matches payments that have no link row, as
                ' well as link rows whose EntSai_es is NULL.
                .EntSai_es.Operator = WhereParameter.Operand.IsNull
                .EntSai_es.Value = Chr(39) & Chr(39)
                ' The OR conjunction set on this parameter joins it to the EntSai_es = 0 condition
                ' added just before it, inside the parentheses.
                .EntSai_es.Conjuction = WhereParameter.Conj.OR
                .EntSai_es.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(entSaiEmpAplicPropostaRecebePgtoFilter2.Where.EntSai_es)
            ret.Query.CloseParenthesis()
            ' Rows come out by receipt number, highest first; receipts numbered 3, 7 and 5 are
            ' returned as 7, 5, 3.
            ret.Query.AddOrderBy("NumReceb_prpg", WhereParameter.Dir.DESC)
            ret.Query.Load("AND")
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the link rows of the receipt that has the given company and receipt number. The
    ''' result is empty when that receipt has no link rows.
    ''' </summary>
    Public Function BuscarVinculoEntSaiEmpAplicPropostaRecebePgto(ByVal empresa As Integer, ByVal recebimento As Integer) As EntSaiEmpAplicPropostaRecebePgto
        Dim ret As New EntSaiEmpAplicPropostaRecebePgto
        Dim propostaRecebePgtoFilter As New PropostaRecebePgto
        Try
            With ret
                ' The inner join on Num_prpg lets the filter below use the payment's company and
                ' receipt number while the rows returned are link rows.
                .Joins.Add("PropostaRecebePgto", JoinParameter.enumJoinType.InnerJoin)
                .Joins("PropostaRecebePgto").Num_prpg.JoinColumn = "Num_prpg"
            End With

            ' Both conditions are set on the one filter object, but on different columns. Load
            ' combines them with the "AND" it is given.
            With propostaRecebePgtoFilter
                .Where.Empresa_prpg.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_prpg.Value = empresa
                .Where.Empresa_prpg.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(propostaRecebePgtoFilter.Where.Empresa_prpg)

            With propostaRecebePgtoFilter
                .Where.NumReceb_prpg.Operator = WhereParameter.Operand.Equal
                .Where.NumReceb_prpg.Value = recebimento
                .Where.NumReceb_prpg.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(propostaRecebePgtoFilter.Where.NumReceb_prpg)

            ' Load runs the query; an empty result still returns the entity rather than Nothing.
            ret.Query.Load("AND")
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Goes the other way from BuscarVinculoEntSaiEmpAplicPropostaRecebePgto: given the five-column
    ''' EntSaiEmpAplic key, it returns the payments linked to that movement through the link table.
    ''' </summary>
    Public Function BuscarRecebimentosVinculadoEntSaiEmpAplicPropostaRecebePgto(empresa As Integer, banco As Integer, conta As String, numControle As Integer, entSai As Integer) As PropostaRecebePgto
        Dim ret As New PropostaRecebePgto
        Dim entSaiEmpAplicPropostaRecebePgtoFilter As New EntSaiEmpAplicPropostaRecebePgto
        Try
            With ret
                ' The inner join keeps only payments that have a link row. All five conditions
                ' below test columns of that link row.
                .Joins.Add("EntSaiEmpAplicPropostaRecebePgto", JoinParameter.enumJoinType.InnerJoin)
                .Joins("EntSaiEmpAplicPropostaRecebePgto").Num_prpg.JoinColumn = "Num_prpg"
            End With

            ' Company, bank, account, number and EntSai together form the same key that
            ' ConsultarPropostaRecebimento uses to join the link table to EntSaiEmpAplic.
            With entSaiEmpAplicPropostaRecebePgtoFilter
                .Where.Empresa_es.Operator = WhereParameter.Operand.Equal
                .Where.Empresa_es.Value = empresa
                .Where.Empresa_es.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(entSaiEmpAplicPropostaRecebePgtoFilter.Where.Empresa_es)

            With entSaiEmpAplicPropostaRecebePgtoFilter
                .Where.Banco_es.Operator = WhereParameter.Operand.Equal
                .Where.Banco_es.Value = banco
                .Where.Banco_es.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(entSaiEmpAplicPropostaRecebePgtoFilter.Where.Banco_es)

            With entSaiEmpAplicPropostaRecebePgtoFilter
                .Where.Conta_es.Operator = WhereParameter.Operand.Equal
                ' With UseParameter False the value is written straight into the SQL text, so the
                ' account string is wrapped in single quotes and any quote inside it is doubled;
                ' an account O'1 becomes 'O''1'. The numeric conditions need no quoting.
                .Where.Conta_es.Value = String.Concat("'", Replace(conta, "'", "''"), "'")
                .Where.Conta_es.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(entSaiEmpAplicPropostaRecebePgtoFilter.Where.Conta_es)

            With entSaiEmpAplicPropostaRecebePgtoFilter
                .Where.Num_es.Operator = WhereParameter.Operand.Equal
                .Where.Num_es.Value = numControle
                .Where.Num_es.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(entSaiEmpAplicPropostaRecebePgtoFilter.Where.Num_es)

            With entSaiEmpAplicPropostaRecebePgtoFilter
                .Where.EntSai_es.Operator = WhereParameter.Operand.Equal
                .Where.EntSai_es.Value = entSai
                .Where.EntSai_es.UseParameter = False
            End With
            ret.Query.AddWhereParemeter(entSaiEmpAplicPropostaRecebePgtoFilter.Where.EntSai_es)

            ' All five key conditions must hold together, combined by the "AND" passed to Load.
            ret.Query.Load("AND")
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
