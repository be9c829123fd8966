Namespace Gerenciadores

    ''' <summary>
    ''' The sales manager of this library: Comp.GerVenda's work (history SQL, webhook) with what the
    ''' sales screens and receipts add on top (billing clients of the instalments).
    ''' </summary>
    Partial Public Class GerVenda
        Inherits Talledex.UAU.Comp.GerVenda

        ''' <summary>
        ''' True when the payment date falls after the due date (grace days already added by the
        ''' caller), the due date first moved on to the next business day by the holiday rule
        ''' tipoValidacaoFeriado of the company or site.
        ''' </summary>
        Public Function VerificarAtraso(dataVencimento As Date, dataRecebimento As Date, tipoValidacaoFeriado As Byte, empresa As Integer, obra As String) As Boolean
            Dim gerTipoVencimento As New Talledex.UAU.Comp.GerTipoVencimento
            Dim vencimentoUtil As Date = gerTipoVencimento.RetornaDataUtil(dataVencimento.Date, tipoValidacaoFeriado, empresa, obra, Talledex.UAU.Comp.GerTipoVencimento.TipoDataUtil.Prorroga)
            Return dataRecebimento.Date > vencimentoUtil
        End Function

        ''' <summary>
        ''' Links each instalment of the sale, open (ContasReceber) or received (Recebidas), that has no
        ''' billing client yet to the sale's client (Vendas.Cliente_Ven).
        ''' </summary>
        Public Sub InserirVinculoParcelasSemClienteCobranca(empresa As Integer, obra As String, numeroVenda As Integer)
            Dim repositorio As New Talledex.UAU.Repositorio.ParcelaClientesCobranca
            Dim parametros As New System.Collections.Specialized.ListDictionary
            Dim sql As New System.Text.StringBuilder

            parametros.Add(Talledex.UAU.Repositorio._ParcelaClientesCobranca.Parameters.Empresa_pcc, empresa)
            parametros.Add(Talledex.UAU.Repositorio._ParcelaClientesCobranca.Parameters.Obra_pcc, obra)
            parametros.Add(Talledex.UAU.Repositorio._ParcelaClientesCobranca.Parameters.NumVend_pcc, numeroVenda)

            sql.AppendLine("INSERT INTO ParcelaClientesCobranca (Empresa_pcc, Obra_pcc, NumVend_pcc, NumParc_pcc, NumParcGer_pcc, TipoParc_pcc, Cliente_pcc)")
            sql.AppendLine("SELECT Parc.Empresa, Parc.Obra, Parc.NumVenda, Parc.NumParc, Parc.NumParcGer, Parc.Tipo, Vendas.Cliente_Ven")
            sql.AppendLine("FROM (SELECT Empresa_prc AS Empresa, Obra_Prc AS Obra, NumVend_prc AS NumVenda, NumParc_Prc AS NumParc, NumParcGer_Prc AS NumParcGer, Tipo_Prc AS Tipo")
            sql.AppendLine("      FROM ContasReceber WHERE Empresa_prc = @Empresa_pcc AND Obra_Prc = @Obra_pcc AND NumVend_prc = @NumVend_pcc")
            sql.AppendLine("      UNION")
            sql.AppendLine("      SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec")
            sql.AppendLine("      FROM Recebidas WHERE Empresa_rec = @Empresa_pcc AND Obra_Rec = @Obra_pcc AND NumVend_Rec = @NumVend_pcc) AS Parc")
            sql.AppendLine("INNER JOIN Vendas ON Vendas.Empresa_ven = Parc.Empresa AND Vendas.Obra_Ven = Parc.Obra AND Vendas.Num_Ven = Parc.NumVenda")
            sql.AppendLine("WHERE NOT EXISTS (SELECT 1 FROM ParcelaClientesCobranca")
            sql.AppendLine("                  WHERE Empresa_pcc = Parc.Empresa AND Obra_pcc = Parc.Obra AND NumVend_pcc = Parc.NumVenda")
            sql.AppendLine("                    AND NumParc_pcc = Parc.NumParc AND NumParcGer_pcc = Parc.NumParcGer AND TipoParc_pcc = Parc.Tipo)")

            repositorio.ExecuteSql(sql.ToString, parametros)
        End Sub

        ''' <summary>
        ''' True when the company's setting WBuscarApenasVendedoresQuePossuemHierarquia (ConfigEmpresas) is on
        ''' (a value other than 0): a sale's vendor must then be in a commission structure.
        ''' </summary>
        Public Function ConfigGeralBuscarApenasVendedoresQuePossuemHierarquia(empresa As Integer) As Boolean
            Dim gerConfig As New Talledex.UAU.Comp.GerConfiguracoesUAU
            Dim cfgEmpresa As Talledex.UAU.Repositorio.ConfigEmpresas = gerConfig.ConsultarConfigEmpresaPorChave(CShort(empresa), 0, "WBuscarApenasVendedoresQuePossuemHierarquia", 0)
            Return cfgEmpresa.RowCount > 0 AndAlso Val(cfgEmpresa.GetColumn("Valor_cfg") & "") <> 0
        End Function

        ''' <summary>
        ''' The sale's instalments to receive (Comp.GerVenda.BuscaParcAReceber with customFiltro, residue,
        ''' permission, carteira and ordering as given), each with its value calculated at datacalculo,
        ''' corrected to dataDeProrroga (Antecipa: present value) in ValorReaj and the vlr*/tx* columns.
        ''' ApenasParcelasAberto keeps only Status_Prc 0; considerarParcelasVencidas/AVencer keep only the
        ''' instalments due before/from datacalculo.
        ''' </summary>
        Public Function RetornarParcelasReajustadasVenda(empresa As Integer, obra As String, nrovnd As Integer,
                                                         considerarParcelasVencidas As Boolean, considerarParcelasAVencer As Boolean,
                                                         considerarParcelasASubstituir As Boolean, ApenasParcelasAberto As Boolean,
                                                         datacalculo As Date, dataDeProrroga As Date, Antecipa As Boolean,
                                                         Optional customFiltro As String = "", Optional gerarResiduoCorrecao As Boolean = False,
                                                         Optional dataRecebimento As Date = Nothing, Optional somenteParcPermissao As Boolean = False,
                                                         Optional usuario As String = "", Optional desconsiderarParcelasVendaCarteira As Boolean = False,
                                                         Optional ordenacaoParcelas As String = "") As DataTable
            Dim tabela As DataTable = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(BuscaParcAReceber(CShort(empresa), obra, nrovnd, False, False, False, True,
                                                                                                          If(customFiltro, ""), gerarResiduoCorrecao, dataRecebimento,
                                                                                                          somenteParcPermissao, If(usuario, ""), If(ordenacaoParcelas, ""),
                                                                                                          desconsiderarParcelasVendaCarteira))
            For Each linha As DataRow In tabela.Select()
                Dim vencimento As Date = CDate(linha("Data_Prc")).Date
                If (ApenasParcelasAberto AndAlso CInt(linha("Status_Prc")) <> 0) OrElse
                   (considerarParcelasVencidas AndAlso Not considerarParcelasAVencer AndAlso vencimento >= datacalculo.Date) OrElse
                   (considerarParcelasAVencer AndAlso Not considerarParcelasVencidas AndAlso vencimento < datacalculo.Date) Then
                    tabela.Rows.Remove(linha)
                End If
            Next

            Using ambiente As New Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas()
                PreencherValoresReajustados(tabela, ambiente, datacalculo, dataDeProrroga, Antecipa)
            End Using
            Return tabela
        End Function

        ''' <summary>
        ''' The proposal's instalments (Comp.GerPropostaVenda.BuscaParcelasProposta, listaParcelas appended to
        ''' its WHERE), calculated at dataCalculo with the proposal's index plan, corrected to dataProrroga.
        ''' </summary>
        Public Function RetornarParcelasReajustadasProposta(empresa As Integer, obra As String, numero As Integer, listaParcelas As String,
                                                            dataProrroga As Date, dataCalculo As Date, Antecipa As Boolean) As DataTable
            Dim gerProposta As New Talledex.UAU.Comp.GerPropostaVenda
            Dim tabela As DataTable = Talledex.UAU.Comp.MetodosGerais.RetornaDataTable(gerProposta.BuscaParcelasProposta(empresa & "|" & obra, numero, If(listaParcelas, ""), ""))

            Using ambiente As New Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas()
                ambiente.CarregarPlanoIndexadorPorProposta(numero)
                PreencherValoresReajustados(tabela, ambiente, dataCalculo, dataProrroga, Antecipa)
            End Using
            Return tabela
        End Function

        ''' <summary>
        ''' Writes each row's calculation into the placeholder columns the queries return (ValorReaj, vlr*, tx*).
        ''' </summary>
        Private Sub PreencherValoresReajustados(tabela As DataTable, ambiente As Global.UAU.VendasProxy.CalculoParcela.AmbienteCalculoParcelas,
                                                dataCalculo As Date, dataCorrecao As Date, valorPresente As Boolean)
            For Each linha As DataRow In tabela.Rows
                Dim calculo As Global.UAU.CalculoParcelas.Services.Interfaces.clsParcelaCalculada = ambiente.RetornaCalculoDaParcela(linha, dataCalculo.Date, dataCorrecao.Date, valorPresente, False, False)
                Dim valores As New Dictionary(Of String, Object) From {
                    {"ValorReaj", calculo.dblValorParcela}, {"vlrJurosParcela", calculo.dblValJurosParcela}, {"vlrCorrecao", calculo.dblValCorrecao},
                    {"vlrJurosAtraso", calculo.dblValJuroAtraso}, {"ValorMulta", calculo.dblValMulta}, {"txJuros", calculo.dblValTxJuros},
                    {"txCorrecao", calculo.dblValTxCorrecao}, {"txMulta", calculo.dblValTxMulta}, {"txJurosAtra", calculo.dblValTxJuroAtra},
                    {"vlrCorrecaoNObrig", calculo.dblValCorrecaoNObrig}, {"txCorrecaoNObrig", calculo.dblValTxCorrecaoNObrig}, {"vlrResiduo", calculo.dblValResiduo},
                    {"vlrDescAdiantamento", calculo.dblValDescAdiantamento}, {"vlrCorrecaoAtra", calculo.dblValCorrecaoAtr}, {"txCorrecaoAtra", calculo.dblValTxCorrecaoAtr},
                    {"vlrCorrecaoEmb", calculo.dblValCorrecaoEmb}, {"txCorrecaoEmb", calculo.dblValTxCorrecaoEmb}, {"vlrPrincReal", calculo.dblValPrincReal},
                    {"vlrJurosReal", calculo.dblValJurosReal}, {"vlrTxBoleto", calculo.dblValTaxaBoleto}, {"vlrJurosAtraResiduo", calculo.dblValJurosAtrResiduo},
                    {"vlrMultaResiduo", calculo.dblValMultaResiduo}, {"PeriodoAniversContr", calculo.blnPeriodoAniversContr.ToString()},
                    {"TemIdxData_reaj", If(calculo.blnIndiceData, 1, 0)}}
                For Each valor In valores
                    If tabela.Columns.Contains(valor.Key) Then
                        tabela.Columns(valor.Key).ReadOnly = False
                        linha(valor.Key) = valor.Value
                    End If
                Next
            Next
        End Sub

    End Class

End Namespace
