' Manages discount campaigns: it switches a campaign's active or approval flag, finds the
' settlement campaign configured for a project or company, and works out the discount on a sale's
' installments. RetornarCampanhaDescontoVigenteVenda is the entry point. It loads the sale's
' adjusted installments, counts those that qualify for anticipation and for settlement, and feeds
' them to the per-range anticipation calculator. When the calculator finds no range, it falls back
' to BuscarCampanhaDescontoVigenteVenda, which tries a project campaign before a company campaign.
' BuscarTotalParcelasPorVenda supplies the installment count when the sale's stored count is not
' positive.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.VendasProxy
Imports Talledex.UAU.Vendas.DTOs
Imports Talledex.UAU.Vendas.Gerenciadores
Imports Talledex.UAU.Vendas.Utilitarios
Imports Talledex.Utilitarios

Partial Public Class GerCampanhaDesconto

    ''' <summary>
    ''' Writes optStatus into AtInat_cd for one campaign inside the transaction opened through
    ''' AbrirTransacao, so it either commits fully or is rolled back. Elsewhere in this class a
    ''' campaign only counts as usable when AtInat_cd is 0.
    ''' </summary>
    Public Sub AtivaInativaCampanha(codCampanha As Integer, optStatus As Integer)


        Dim mObj As New Repositorio.CampanhaDesconto
        Dim sql As New System.Text.StringBuilder

        Try

            ' The transaction must be open before ExecuteSql so the UPDATE is part of it, and it
            ' is committed only after the statement returns without error.
            AbrirTransacao.BeginTransaction()

            'atualiza o STATUS
            sql.Clear()
            ' Both values are Integers formatted straight into the statement text, so the WHERE
            ' clause targets exactly one Num_cd.
            sql.AppendFormat("UPDATE CampanhaDesconto SET AtInat_cd = {0} WHERE Num_cd = {1}", optStatus, codCampanha)

            mObj.ExecuteSql(sql.ToString(), Nothing, 1)

            AbrirTransacao.CommitTransaction()


        Catch ex As Exception
            ' Undoes the UPDATE before the bare Throw passes the original exception, with its
            ' stack trace, to the caller.
            AbrirTransacao.RollbackTransaction()
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Writes the approval value into PendAprov_cd without an explicit transaction. The Using block
    ''' disposes the repository even when ExecuteSql throws, and the bare Throw rethrows the
    ''' exception unchanged.
    ''' </summary>
    Public Sub AprovarDesaprovarCampanha(codCampanha As Integer, aprovado As Short)

        Try

            Using mObj As New Repositorio.CampanhaDesconto

                'atualiza o STATUS
                mObj.ExecuteSql(String.Format("UPDATE CampanhaDesconto SET PendAprov_cd = {0} WHERE Num_cd = {1};", aprovado, codCampanha), Nothing, 1)

            End Using
        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Counts a sale's installments in ContasReceber, leaving out installment types flagged
    ''' DesconsiderarNoDescQuitacao_par in Parcelas. The count is read back through the alias
    ''' TotalParcela. BuscarCampanhaDescontoVigenteVenda calls this when the sale's stored count is
    ''' not positive.
    ''' </summary>
    Public Function BuscarTotalParcelasPorVenda(ByVal Empresa As Int32, ByVal Obra As String, ByVal NumVenda As Int32) As Integer

        Dim _data As New ContasReceber

        Try

            With _data

                .Aggregate.NumParc_Prc.Function = AggregateParameter.Func.Count
                .Aggregate.NumParc_Prc.Alias = "TotalParcela"

                ' The inner join links each receivable to its installment type (Tipo_Prc =
                ' Tipo_par), so receivables whose type has no Parcelas row are not counted.
                .Joins.Add("Parcelas", JoinParameter.enumJoinType.INNER)
                .Joins("Parcelas").Tipo_Prc.JoinColumn = "Tipo_par"

                ' Only types with DesconsiderarNoDescQuitacao_par = 0 are counted, matching the
                ' rule RetornarCampanhaDescontoVigenteVenda uses when it builds totalParcela.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "DesconsiderarNoDescQuitacao_par", SqlDbType.Int, WhereParameter.Operand.IGUAL_, 0)

                .Where.Empresa_prc.Value = Empresa
                .Where.Obra_Prc.Value = Obra
                .Where.NumVend_prc.Value = NumVenda
                .Query.Load()

                ' The COUNT aggregate yields a single row, so reading the first row's TotalParcela
                ' field gives the whole total.
                Return _data.DefaultView.Fields("TotalParcela").Value

            End With
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Looks up the active settlement campaign (Tipo_cda = 0, TipoObra_cda = 2) in two steps. The
    ''' first query looks for a campaign configured per project (ConfiguracaoPorEmpresa_dc = 0) that
    ''' is linked to the given project and company. If there is none, the second query looks for one
    ''' configured per company (ConfiguracaoPorEmpresa_dc = 1). When neither query finds a row, the
    ''' DTO is returned with its default values.
    ''' </summary>
    Public Function BuscarCampanhaDescontoAmbas(strObra As String, strEmpresa As String) As DTOConfiguracaoCampanha
        Dim mObj As New Repositorio.CampanhaDesconto
        Dim DTOConfiguracaoCampanha As New DTOConfiguracaoCampanha


        Dim sql As New System.Text.StringBuilder

        Try

            With mObj
                ' Only the first matching row is requested, because only one configuration is
                ' copied into the DTO.
                .Query.Top = 1
                .Query.AddResultColumn("Codigo_emp", "CodEmp_cfg")
                .Query.AddResultColumn("Desc_emp", "Desc_emp")
                .Query.AddResultColumn("PorcDesconto_cda", "Porcentagem")
                .Query.AddResultColumn("Tipo_cda") 'Define se é antecipação (1) ou Quitação (0)
                .Query.AddResultColumn("TipoDesconto_cda", "Tipo") 'Define se é fixo para todas a parcelas ou moldável(varia de acordo com o tempo restante para quitação)
                .Query.AddResultExpression("CAST(AteHabiteSe_cda AS TINYINT) AS HabiteSe")

                .Joins.Add("CampanhaDescontoAliquotas", JoinParameter.enumJoinType.INNER)
                .Joins("CampanhaDescontoAliquotas").Num_cd.JoinColumn = "NumCd_cda"

                .Joins.Add("CampanhaDescontoObra", JoinParameter.enumJoinType.INNER)
                .Joins("CampanhaDescontoObra").Num_cd.JoinColumn = "NumCd_cdo"

                .Joins.Add("Obras", JoinParameter.enumJoinType.INNER)
                ' Obras is joined on both the company and the project code from
                ' CampanhaDescontoObra, because a project code alone can repeat across companies.
                .Joins("Obras").AddJoinCondition(.Joins("CampanhaDescontoObra"), _CampanhaDescontoObra.Parameters.Empresa_cdo, WhereParameter.Operand.IGUAL_).JoinColumn = "Empresa_obr"
                .Joins("Obras").AddJoinCondition(.Joins("CampanhaDescontoObra"), _CampanhaDescontoObra.Parameters.Obra_cdo, WhereParameter.Operand.IGUAL_).JoinColumn = "Cod_obr"

                .Joins.Add("Empresas", JoinParameter.enumJoinType.INNER)
                ' Empresas is reached through Obras, which supplies Codigo_emp and Desc_emp for
                ' the result.
                .Joins("Empresas").AddJoinCondition(.Joins("Obras"), _Obras.Parameters.Empresa_obr, WhereParameter.Operand.IGUAL_).JoinColumn = "Codigo_emp"

                .Where.AtInat_cd.Value = 0
                .Where.ConfiguracaoPorEmpresa_dc.Value = 0
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "Tipo_cda", SqlDbType.Int, WhereParameter.Operand.IGUAL_, 0)
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "TipoObra_cda", SqlDbType.Int, WhereParameter.Operand.IGUAL_, 2)
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "Obra_cdo", SqlDbType.Int, WhereParameter.Operand.Like_, strObra)
                .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "Empresa_cdo", SqlDbType.Int, WhereParameter.Operand.Like_, strEmpresa)
                .Query.Load()

            End With

            ' EOF here means no per-project campaign matched, so a new repository is built for the
            ' per-company query instead of reusing the filters and joins of the first query.
            If mObj.DefaultView.EOF Then
                mObj = Nothing
                sql.Clear()
                mObj = New Repositorio.CampanhaDesconto
                With mObj
                    .Query.AddResultColumn("Codigo_emp", "CodEmp_cfg")
                    .Query.AddResultColumn("Desc_emp", "Desc_emp")
                    .Query.AddResultColumn("PorcDesconto_cda", "Porcentagem")
                    .Query.AddResultColumn("Tipo_cda") 'Define se é antecipação (1) ou Quitação (0)
                    .Query.AddResultColumn("TipoDesconto_cda", "Tipo") 'Define se é fixo para todas a parcelas ou moldável(varia de acordo com o tempo restante para quitação)
                    .Query.AddResultExpression("CAST(AteHabiteSe_cda AS TINYINT) AS HabiteSe")

                    .Joins.Add("CampanhaDescontoAliquotas", JoinParameter.enumJoinType.INNER)
                    .Joins("CampanhaDescontoAliquotas").Num_cd.JoinColumn = "NumCd_cda"

                    ' In the per-company query the campaign is tied to companies through
                    ' CampanhaDescontoEmpresas, and the company filter is applied to Codigo_emp.
                    .Joins.Add("CampanhaDescontoEmpresas", JoinParameter.enumJoinType.INNER)
                    .Joins("CampanhaDescontoEmpresas").Num_cd.JoinColumn = "NumCd_cde"

                    .Where.AtInat_cd.Value = 0
                    .Where.ConfiguracaoPorEmpresa_dc.Value = 1

                    .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "Tipo_cda", SqlDbType.Int, WhereParameter.Operand.IGUAL_, 0)
                    .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "TipoObra_cda", SqlDbType.Int, WhereParameter.Operand.IGUAL_, 2)
                    .Query.AddWhereParemeter(WhereParameter.Conj.UseDefault, "Codigo_emp", SqlDbType.Int, WhereParameter.Operand.Like_, strEmpresa)
                    .Query.Load()

                End With
            End If

            ' Copies the values from whichever query returned a row. Porcentagem, Tipo and
            ' HabiteSe come from the CampanhaDescontoAliquotas row that was joined in.
            If (Not mObj.DefaultView.EOF) Then
                DTOConfiguracaoCampanha.CodigoEmpresa = mObj.DefaultView.Fields("CodEmp_cfg").Value
                DTOConfiguracaoCampanha.PorcDesconto = mObj.DefaultView.Fields("Porcentagem").Value
                DTOConfiguracaoCampanha.TipoDesconto = mObj.DefaultView.Fields("Tipo").Value
                DTOConfiguracaoCampanha.AteHabiteSe = mObj.DefaultView.Fields("HabiteSe").Value
            End If

            Return DTOConfiguracaoCampanha

        Catch ex As Exception
            Throw ex
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Chooses the discount record for a sale. It derives a "habite-se" flag from the project's
    ''' delivery date and a settlement flag from installment counts. It then asks for the
    ''' range-based discount of the project campaign in effect on dataCalculo, or of the company
    ''' campaign when the project has none. It returns Nothing when BuscarDadosParcelasVenda yields
    ''' no row.
    ''' </summary>
    Public Function BuscarCampanhaDescontoVigenteVenda(empresa As Short, obra As String, numVenda As Integer, dataCalculo As Date, totalParcelaSelecionadas As Integer, totalParaQuitacaoParc As Integer, totalReajustadoPorObra As Decimal, totalReajustadoPorEmpresa As Decimal) As UAUADODB.Recordset
        Dim gerVenda As New Gerenciadores.GerVenda
        Dim recordObras As UAUADODB.Recordset
        Dim totalParcelasVenda As Integer = 0
        Dim isHabitese As Byte

        Dim campanhaDesconto As UAUADODB.Recordset = Nothing

        Try
            recordObras = BuscarDadosParcelasVenda(empresa, obra, numVenda)

            If Not recordObras.EOF Then
                ' An empty delivery date leaves the flag at 0.
                If recordObras.Fields("DataEntrega_obe").Value & "" = Nothing Then
                    isHabitese = 0
                Else
                    ' The flag becomes 1 only when delivery is strictly before dataCalculo. A
                    ' delivery on the same day or later leaves it at its default of 0.
                    If CDate(recordObras.Fields("DataEntrega_obe").Value & "") < dataCalculo Then
                        isHabitese = 1
                    End If
                End If

                ' The stored count TotParcelaDescQuitacao is used when it is positive. Otherwise
                ' the installments are counted with BuscarTotalParcelasPorVenda.
                If recordObras.Fields("TotParcelaDescQuitacao").Value > 0 Then
                    totalParcelasVenda = CInt(recordObras.Fields("TotParcelaDescQuitacao").Value)
                Else
                    totalParcelasVenda = BuscarTotalParcelasPorVenda(empresa, obra, numVenda)
                End If

                ' The settlement flag is 1 when the caller covers at least all of the sale's
                ' installments. For example, 10 installments with totalParaQuitacaoParc = 10 gives
                ' 1, while 12 installments with 10 gives 0.
                Dim isQuitacao As Byte = If(totalParcelasVenda <= totalParaQuitacaoParc, 1, 0)

                ' A project campaign, when found, supplies its Num_cd for the range lookup.
                ' Otherwise the company's ranges are used with the per-company total.
                campanhaDesconto = BuscarCampanhaDescontoAtivaObraPeriodo(empresa, obra, dataCalculo, 0)

                If Not campanhaDesconto.EOF Then
                    campanhaDesconto = BuscarDescontoCampanhaObraPorFaixa(isHabitese, CInt(campanhaDesconto.Fields("Num_cd").Value), totalParcelaSelecionadas, isQuitacao, totalReajustadoPorObra)
                Else
                    campanhaDesconto = BuscarDescontoCampanhaEmpresaPorFaixa(isHabitese, empresa, totalParcelaSelecionadas, isQuitacao, totalReajustadoPorEmpresa)
                End If
            End If

            Return campanhaDesconto
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the discount result for paying a sale early. It runs only when
    ''' RetornaCampanhasVigentes finds a campaign and FiltrarCampanhaEncontradaPorVendas returns
    ''' False for this sale. If either check fails, the DTO is returned untouched.
    ''' </summary>
    Public Function RetornarCampanhaDescontoVigenteVenda(empresa As Int16, obra As String, numVenda As Int32, dataCalculo As Date, dataCorrecao As Date, usuario As String) As DTOCampanhaDescontoVigente
        Dim gerVenda As New Gerenciadores.GerVenda
        Dim dtParcela As New DataTable
        Dim totalParcela As Integer = 0
        Dim qntParcelaAntecipar As Integer = 0

        Dim rsCampanhaVigente As UAUADODB.Recordset = Nothing
        Dim dtoCampanha As New DTOCampanhaDescontoVigente
        Dim dtoParcelas As DTODadosParcelaVenda = Nothing
        Dim lstParcelas As New List(Of DTODadosParcelaVenda)
        Dim descAntecipadoFaixa As New DescontoAntecipado.DescontoAntecipadoPorFaixa


        Try
            Dim repCampanha As Repositorio.CampanhaDesconto

            repCampanha = RetornaCampanhasVigentes(empresa, obra, dataCalculo)

            If Not repCampanha.DefaultView.EOF Then

                If Not FiltrarCampanhaEncontradaPorVendas(repCampanha, empresa, obra, numVenda) Then
                    ' Success is set first, so a sale with no installments still returns a
                    ' successful result with no campaign filled in.
                    dtoCampanha.resultado.Sucesso = True

                    ' The adjusted installments come ordered by ComoParc_Prc, DtJurParc_Prc and
                    ' Data_Prc, and this order is the order in which they are loaded into the list
                    ' and the range calculator.
                    dtParcela = gerVenda.RetornarParcelasReajustadasVenda(empresa, obra, numVenda, False, False, False, True, dataCalculo, dataCorrecao, True, String.Empty, False, Date.MinValue, False, usuario, False, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")

                    Dim tiposParcelaAntecipacao As String = BuscarListaDeTiposDeParcelasCampanha(repCampanha.Num_cd)
                    ' Each row is loaded twice, once into lstParcelas for the settlement path and
                    ' once into descAntecipadoFaixa for the range path, so both paths see the same
                    ' installments.
                    For p As Integer = 0 To dtParcela.Rows.Count - 1
                        dtoParcelas = New DTODadosParcelaVenda(empresa, obra, numVenda, dtParcela.Rows(p).Item("NumParc_Prc"), dtParcela.Rows(p).Item("NumParcGer_Prc"), dtParcela.Rows(p).Item("TotParcGrupo_prc"), dtParcela.Rows(p).Item("Tipo_Prc"), dtParcela.Rows(p).Item("Data_Prc"), dtParcela.Rows(p).Item("ValorReaj"), dtParcela.Rows(p).Item("DtJurParc_Prc"), dataCalculo, 0, dtParcela.Rows(p).Item("DesconsiderarNoDescQuitacao_par"), dtParcela.Rows(p).Item("Descricao_par"))
                        lstParcelas.Add(dtoParcelas)

                        descAntecipadoFaixa.CarregarParcelas(empresa, obra, numVenda, dtParcela.Rows(p).Item("NumParc_Prc"), dtParcela.Rows(p).Item("NumParcGer_Prc"), dtParcela.Rows(p).Item("Tipo_Prc"), dtParcela.Rows(p).Item("Data_Prc"), dtParcela.Rows(p).Item("ValorReaj"), dtParcela.Rows(p).Item("TotParcGrupo_prc"), dataCalculo)

                        ' An installment counts for anticipation when its type is in the
                        ' campaign's list, it is not yet due on dataCalculo, and Dias360 divided
                        ' by 30 and truncated is at least 1. For example, 44 days gives Int(44 /
                        ' 30) = 1 and the installment counts, while 29 days gives 0 and it does
                        ' not.
                        If ConsiderarParcelaAntecipacao(tiposParcelaAntecipacao, dtoParcelas.tipoDaParcela) AndAlso dataCalculo <= CDate(dtParcela.Rows(p).Item("Data_Prc")) AndAlso CInt(Int(Funcoes.Dias360(dataCalculo, CDate(dtParcela.Rows(p).Item("Data_Prc")), 0) / 30)) > 0 Then
                            qntParcelaAntecipar += 1
                        End If

                        ' totalParcela follows the same exclusion as BuscarTotalParcelasPorVenda
                        ' and is passed on as totalParaQuitacaoParc.
                        If Not dtParcela.Rows(p).Item("DesconsiderarNoDescQuitacao_par") Then
                            totalParcela += 1
                        End If
                    Next

                    ' This is true whenever at least one installment row was loaded.
                    If dtParcela.Rows.Count - 1 >= 0 Then
                        ' The same sum is passed as both the per-project and the per-company
                        ' total, so either campaign's ranges are checked against the full adjusted
                        ' value of the sale.
                        Dim valorTotalFaixa As Decimal = lstParcelas.Sum(Function(x) x.valor)
                        Dim valorReajFaixa As Decimal = valorTotalFaixa

                        descAntecipadoFaixa.CalcularDescontosParcelas(dataCalculo, usuario, -1)

                        ' A return value of -1 sends the sale to the settlement campaign path. Any
                        ' other value uses the totals already worked out by the range calculator.
                        If descAntecipadoFaixa.RetornaQuantidadeFaixaEncontradas() = -1 Then
                            rsCampanhaVigente = BuscarCampanhaDescontoVigenteVenda(empresa, obra, numVenda, dataCalculo, qntParcelaAntecipar, totalParcela, valorReajFaixa, valorTotalFaixa)

                            If Not IsNothing(rsCampanhaVigente) AndAlso Not rsCampanhaVigente.EOF Then
                                ' The totals below are read from lstParcelas after this call,
                                ' summing valor and valorDoDesconto over its items.
                                dtoCampanha.resultado = gerVenda.InserirDescontosParcelas(empresa, obra, 1, rsCampanhaVigente.Fields("Tipo").Value, rsCampanhaVigente.Fields("HabiteSe").Value, rsCampanhaVigente.Fields("Porcentagem").Value, 0, False, True, usuario, lstParcelas, rsCampanhaVigente.Fields("ValMinimoRecebimento_cd").Value, tiposParcelaAntecipacao)

                                If dtoCampanha.resultado.Sucesso Then
                                    dtoCampanha.CodigoCampanha = rsCampanhaVigente.Fields("Num_cd").Value
                                    dtoCampanha.DescricaoCampanha = rsCampanhaVigente.Fields("Descr_cd").Value
                                    dtoCampanha.ValorTotalApagar = lstParcelas.Select(Function(list) list).Sum(Function(x) x.valor)
                                    dtoCampanha.ValorDesconto = lstParcelas.Select(Function(list) list).Sum(Function(x) x.valorDoDesconto)
                                    ' The amount to pay is the adjusted total minus the discount,
                                    ' passed through ArredN with 2.
                                    dtoCampanha.TotalSimuladoQuitacao = MetodosGerais.ArredN(dtoCampanha.ValorTotalApagar - dtoCampanha.ValorDesconto, 2)

                                    dtoCampanha.ListaDescontosCampanha = MontarListaAliquotaDescontoCampanhaPorCampanha(rsCampanhaVigente.Fields("Num_cd").Value, rsCampanhaVigente.Fields("TipoObra_cda").Value)
                                End If
                            End If
                        Else
                            ' An empty or Nothing message means the user passed the permission
                            ' check. Any text is added to the result as its message and marks the
                            ' result as failed.
                            Dim erro As String = descAntecipadoFaixa.VerificarPermissaoDesconto(usuario)

                            dtoCampanha.resultado.Sucesso = String.IsNullOrEmpty(erro)

                            If dtoCampanha.resultado.Sucesso Then
                                ' The code and description are taken from the first campaign row
                                ' held by the range calculator.
                                dtoCampanha.CodigoCampanha = descAntecipadoFaixa.RetornarLinhaVetorCampanha(0).CodigoCampanha
                                dtoCampanha.DescricaoCampanha = descAntecipadoFaixa.RetornarLinhaVetorCampanha(0).DescricaoCampanha
                                dtoCampanha.ValorTotalApagar = descAntecipadoFaixa.RetornarValorTotalDaVenda(empresa, obra, numVenda)
                                dtoCampanha.ValorDesconto = descAntecipadoFaixa.RetornarValorDescontoTotalDaVenda(empresa, obra, numVenda)
                                dtoCampanha.TotalSimuladoQuitacao = descAntecipadoFaixa.RetornarValorComDescTotalDaVenda(empresa, obra, numVenda)

                                dtoCampanha.ListaDescontosCampanha = MontarListaDescontoMesesAntecipacaoPorCampanha(descAntecipadoFaixa.RetornarLinhaVetorCampanha(0).CodigoCampanha)
                            Else
                                dtoCampanha.resultado.AddMensagem(erro)
                            End If
                        End If
                    End If
                End If
            End If

            Return dtoCampanha
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
