' Builds SQL text for the receivables module as plain strings, without running anything.
' CarregarTelaBoletoAvulso returns the header query for an ad hoc bank slip screen, for either a
' sale or a proposal. RelacOutrasTabParcelasProposta returns the parcel report query for
' proposals, joining a caller-named adjustment table and filling sale-only columns with fixed
' placeholders. Both methods take caller values straight into the text, so the caller must supply
' column expressions and table names that match the schema.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.MetodosAuxiliares

Namespace Gerenciadores
Partial Public Class GerRecebimento

    ''' <summary>
    ''' Holds a sale number together with its obra code, as a pair of public fields with no
    ''' behaviour.
    ''' </summary>
    Private Class AgrupamentoVenda
        Public numeroVenda As Integer
        Public obra As String
    End Class

    ''' <summary>
    ''' Returns one row per client flagged to receive bank slips, with company, obra, client and the
    ''' slip fee flag. If enTipoContrato is neither Venda nor Proposta, no Case matches and the
    ''' result is an empty string.
    ''' </summary>
    Public Function CarregarTelaBoletoAvulso(ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer, enTipoContrato As Comp.Enumeradores.TipoContrato) As String

        Dim sql As New System.Text.StringBuilder

        With sql
            Select Case enTipoContrato
                Case Comp.Enumeradores.TipoContrato.Venda
                    .AppendLine("SELECT Empresas.Codigo_emp, Empresas.Desc_emp, Obras.Cod_obr, Obras.Descr_obr, Pessoas.Cod_pes,")
                    .AppendLine("Pessoas.Nome_pes, Vendas.Num_Ven, Vendas.CobrarTaxaBol_Ven, Obras.ParcCustaAdm_obr")
                    .AppendLine("FROM   Empresas")
                    .AppendLine("INNER JOIN   Obras")
                    .AppendLine("   ON  Obras.Empresa_obr = Empresas.Codigo_emp")
                    .AppendLine("INNER JOIN   Vendas")
                    .AppendLine("   ON  Vendas.Empresa_ven = Obras.Empresa_obr")
                    .AppendLine("   AND Vendas.Obra_Ven = Obras.cod_obr")
                    .AppendLine("INNER JOIN   VendaClientes")
                    .AppendLine("   ON  VendaClientes.Empresa_cven = Vendas.Empresa_ven")
                    .AppendLine("   AND VendaClientes.Obra_CVen = Vendas.Obra_Ven")
                    .AppendLine("   AND VendaClientes.Num_CVen = Vendas.Num_Ven")
                    .AppendLine("INNER JOIN   Pessoas")
                    .AppendLine("   ON  Pessoas.cod_pes = VendaClientes.Cliente_CVen")
                    .AppendLine("WHERE  VendaClientes.EmiteBoleto_CVen = 1")
                    ' Numeric arguments are formatted as bare numbers, while obra has each single
                    ' quote doubled so it stays inside its literal, e.g. A'1 becomes 'A''1'.
                    .AppendLine(String.Format("   AND Empresas.Codigo_emp = {0}", empresa))
                    .AppendLine(String.Format("   AND Obras.cod_obr = '{0}'", Replace(obra, "'", "''")))
                    .AppendLine(String.Format("   AND Vendas.Num_Ven = {0}", venda))

                Case Comp.Enumeradores.TipoContrato.Proposta
                    ' The proposal columns are aliased to Num_Ven and CobrarTaxaBol_Ven, so
                    ' callers read the same column names whichever branch was taken.
                    .AppendLine("SELECT Empresas.Codigo_emp, Empresas.Desc_emp, Obras.Cod_obr, Obras.Descr_obr, Pessoas.cod_pes,")
                    .AppendLine("Pessoas.Nome_pes, PropostaVenda.NumProp_pven AS Num_Ven, PropostaVenda.CobrarTaxaBol_pven AS CobrarTaxaBol_Ven, Obras.ParcCustaAdm_obr")
                    .AppendLine("FROM   Empresas")
                    .AppendLine("INNER JOIN Obras")
                    .AppendLine("   ON  Obras.Empresa_obr = Empresas.Codigo_emp")
                    .AppendLine("INNER JOIN PropostaVenda")
                    .AppendLine("   ON  PropostaVenda.Obra_pven = Obras.cod_obr")
                    .AppendLine("   AND PropostaVenda.Empresa_pven = Obras.Empresa_obr")
                    ' PropostaClientes is joined on proposal number alone, and the company and
                    ' obra filters apply through PropostaVenda and Obras.
                    .AppendLine("INNER JOIN PropostaClientes")
                    .AppendLine("   ON PropostaClientes.NumProp_pcli = PropostaVenda.NumProp_pven")
                    .AppendLine("INNER JOIN Prospect")
                    .AppendLine("   ON Prospect.Num_ppt = PropostaClientes.NumPptCliente_pcli")
                    .AppendLine("INNER JOIN Pessoas")
                    .AppendLine("   ON Pessoas.cod_pes = Prospect.CodPes_ppt")
                    .AppendLine("WHERE PropostaClientes.EmiteBoleto_pcli = 1")
                    .AppendLine(String.Format("   AND Empresas.Codigo_emp = {0}", empresa))
                    .AppendLine(String.Format("   AND Obras.cod_obr = '{0}'", Replace(obra, "'", "''")))
                    .AppendLine(String.Format("   AND PropostaVenda.NumProp_pven = {0}", venda))
            End Select
        End With

        ' StringBuilder is empty here when no Case matched.
        Return sql.ToString

    End Function


    ''' <summary>
    ''' Relatório das Outras Tabelas que possuem Valor e Anexação de Parcelas.
    ''' </summary>
    ''' 
    ''' <param name="strCampos">Retorna as Tabelas, Os campos e o Acrescimo que serão utilizados no Relatório das Outras Tabelas</param>
    ''' <param name="dataCalculo">Retorna a data lançamento</param>
    ''' <param name="nomeTabela">Retorna o nome da Tabela</param>
    ''' <param name="visualizaParcela">Retorna um valor, caso seja sim reltorna as contas correntes que o usuário possui
    ''' vinculo, caso seja não retorna todas as contas correntes</param>
    ''' 
    ''' <returns>String com a Query para o Relatório Outras Tabelas.</returns>
    ''' 
    Public Function RelacOutrasTabParcelasProposta(ByVal strCampos As String, ByVal dataCalculo As DateTime, ByVal nomeTabela As String, ByVal visualizaParcela As Boolean, ByVal usuario As String) As String

        Dim strSql As New System.Text.StringBuilder
        ' Supplies the proposal column list and the parcel subquery that this query wraps.
        Dim gerProposta As New Comp.GerPropostaVenda

        With strSql

            ' Cliente_Prc comes from the proposal's own prospect, while Cliente_CVen further down
            ' comes from each slip-receiving client.
            .AppendLine("SELECT ContasReceber.*, Prospect.CodPes_ppt AS Cliente_Prc, " & gerProposta.RetornarCamposPropostaComAliasVenda() & ", Pessoas.Nome_Pes, NULL AS Descr_Ctp,")
            .AppendLine("ContasReceber.Anexos_Prc AS Anexos, (ContasReceber.ComoParc_Prc + ' ' + TipoVenc.descr_tv) AS Frequencia,")
            .AppendLine("PropostaClientes.CodPes_ppt AS Cliente_CVen, Bancos.Nome_banco, CCorrente.Descri_banco, PesEndereco.Endereco_pend,")
            .AppendLine("PesEndereco.NumEnd_pend, PesEndereco.Bairro_pend, PesEndereco.Cidade_pend, PesEndereco.CEP_pend,")
            ' strCampos is pasted in twice, once plus Residuo_reaj and once alone, e.g.
            ' "Principal_reaj + Correcao_reaj" yields that sum + Residuo_reaj AS ParcResiduo_reaj
            ' and the bare sum AS Valor_reaj.
            .AppendLine("ParametroCobranca.*, CobrancaPadrao.DescrPadrao_cbp, Residuo_reaj, " & strCampos & " + Residuo_reaj AS ParcResiduo_reaj,")
            .AppendLine("Multa_reaj, Correcao_reaj, Atividade_reaj, NumCsf_reaj, Juros_reaj, CorrecaoAtr_reaj, JurosParc_reaj, Principal_reaj, JurosReal_reaj, " & strCampos & "  AS Valor_reaj,")
            ' Fixed empty, zero or NULL columns stand in for sale-only fields, so the result set
            ' has the same shape as the sale version of this report.
            .AppendLine("TemIdxData_reaj, '' AS DataCalc_crc, 0 AS ValParcelaAntec_crc, 0 AS ValCorrecaoAntec_crc, 0 AS ValJurosCompPriceAntec_crc,")
            ' Pads the parcel number and group total to five digits, e.g. NumParc 7, TotParcGrupo
            ' 12, Descricao "Mensal" gives "00007/00012 - Mensal"; values of five digits get no
            ' padding and longer ones are left as they are.
            .AppendLine("( CASE WHEN LEN(NumParc_Prc) > 5 THEN CAST(NumParc_Prc AS VARCHAR) ELSE SUBSTRING('000000', 1, 5 - LEN(NumParc_Prc))  + CAST(NumParc_Prc AS VARCHAR) END + '/' +")
            .AppendLine("CASE WHEN LEN(TotParcGrupo_prc) > 5 THEN CAST(TotParcGrupo_prc AS VARCHAR) ELSE SUBSTRING('000000', 1, 5 - LEN(TotParcGrupo_prc)) + CAST(TotParcGrupo_prc AS VARCHAR) END")
            .AppendLine("+ ' - ' + Descricao_par) AS ParcDesc_prc,")
            .AppendLine("NULL AS Empresa_vvc, NULL AS Obra_vvc, NULL AS NumVend_vvc,")
            ' With no PesVenda row for the person, the defaults are slip by post on and slip by
            ' email off.
            .AppendLine("DescCusta_reaj, DescAntec_reaj, Obras.*, ISNULL(PesVenda.RecebeBoletoCorreio_pven, CAST(1 AS BIT)) AS RecebeBoletoCorreio_pven,")
            .AppendLine("ISNULL(PesVenda.RecebeBoletoEmail_pven, CAST(0 AS BIT)) AS RecebeBoletoEmail_pven,")
            ' Ordenacao holds the day offset from dataCalculo when the due date falls in the same
            ' or an earlier month, and 10000 minus that offset for later months. Taking 10 March
            ' as dataCalculo: 5 March gives -5, 20 March gives 10, 2 April gives 10000 - 23 =
            ' 9977.
            .AppendLine("CASE WHEN DATEDIFF(MONTH, " & Comp.MetodosGerais.FormatarDataBD(dataCalculo, False) & ", Data_Prc) > 0  THEN 10000 - DATEDIFF(DAY, " & Comp.MetodosGerais.FormatarDataBD(dataCalculo, False) & ", Data_Prc)")
            .AppendLine("ELSE DATEDIFF(DAY, " & Comp.MetodosGerais.FormatarDataBD(dataCalculo, False) & ", Data_Prc) END AS Ordenacao, 0 AS TemDesconto, NULL AS TipoValor_dcv,")
            .AppendLine("0.0 AS Valor_dcv, NULL AS ReferenciaDataLimite_dcv, NULL AS Dia_dcv, Parcelas.DesconsiderarNoDescQuitacao_par,")
            .AppendLine("Empresas.TipoInsc_emp, Empresas.CGC_emp, TaxaBol_reaj, '' AS NumPcbAvulso_crgco, '' AS TipoCobrancaAvulso, '' AS BancoAvulso, '' AS ContaAvulso, '' AS IntermedDigitAvulso, ")
            .AppendLine(" '' AS NumPcbRemessa_crgco, '' AS TipoCobrancaRemessa, '' AS BancoRemessa, '' AS ContaRemessa, '' AS IntermedDigitRemessa ")
            .AppendLine("FROM PropostaVenda")
            ' The parcel subquery is aliased ContasReceber and linked by NumVend_prc, which holds
            ' the proposal number here.
            .AppendLine("INNER JOIN (" & gerProposta.ConsultarPropostaParcelaBoleto() & " ) AS ContasReceber")
            .AppendLine("   ON  Propostavenda.NumProp_pven = ContasReceber.NumVend_prc")
            ' Only clients with EmiteBoleto_pcli = 1 survive, and because this is an inner join, a
            ' parcel is repeated once per such client.
            .AppendLine("INNER JOIN (")
            .AppendLine("               SELECT PropostaClientes.NumPptCliente_pcli, PropostaClientes.NumProp_pcli, Prospect.CodPes_ppt")
            .AppendLine("               FROM   PropostaClientes")
            .AppendLine("               INNER JOIN Prospect")
            .AppendLine("                   ON  Prospect.Num_ppt = PropostaClientes.NumPptCliente_pcli")
            .AppendLine("               WHERE  PropostaClientes.EmiteBoleto_pcli = 1")
            .AppendLine("           )  AS PropostaClientes")
            .AppendLine("   ON  PropostaClientes.NumProp_pcli = PropostaVenda.NumProp_pven")
            .AppendLine("INNER JOIN Prospect")
            .AppendLine("   ON   Prospect.Num_ppt = PropostaVenda.NumPptCliente_pven")
            .AppendLine("INNER JOIN Pessoas")
            .AppendLine("   ON  Pessoas.cod_pes = PropostaClientes.CodPes_ppt")
            ' LEFT join so parcels still appear when the client has no address of this type.
            .AppendLine("LEFT JOIN PesEndereco")
            .AppendLine("   ON  PropostaClientes.CodPes_ppt = PesEndereco.CodPes_pend")
            .AppendLine("   AND PesEndereco.Tipo_pend = 1 /* TIPO DE ENDEREÇO DE COBRANÇA */")
            .AppendLine("LEFT JOIN TipoVenc")
            .AppendLine("   ON  ContasReceber.ComoParc_Prc = TipoVenc.cod_tv")
            .AppendLine("LEFT JOIN ParametroCobranca")
            .AppendLine("   ON  ParametroCobranca.Empresa_pcb = PropostaVenda.Empresa_pven")
            .AppendLine("   AND ParametroCobranca.Num_pcb = PropostaVenda.NumPcb_pven")
            .AppendLine("LEFT JOIN Empresas")
            ' Uses the alternate remittance company from the billing parameters when one is set,
            ' otherwise the proposal's company.
            .AppendLine("   ON  Empresas.Codigo_emp = ISNULL(ParametroCobranca.EmpAlterRemessa_pcb, PropostaVenda.Empresa_pven)")
            .AppendLine("LEFT JOIN Bancos")
            .AppendLine("   ON  Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb")
            .AppendLine("LEFT JOIN CCorrente")
            .AppendLine("   ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb")
            .AppendLine("   AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb")
            .AppendLine("   AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb")
            .AppendLine("LEFT JOIN CobrancaPadrao")
            .AppendLine("   ON  CobrancaPadrao.Banco_cbp = ParametroCobranca.BancoCbc_pcb")
            .AppendLine("   AND CobrancaPadrao.TipoCobranca_cbp = ParametroCobranca.TipoCobrancaCbc_pcb")
            ' nomeTabela must expose the _reaj columns used above, and the inner join drops any
            ' parcel with no matching row in it.
            .AppendLine(String.Format("INNER JOIN {0}", nomeTabela))
            .AppendLine("   ON  Empresa_reaj = ContasReceber.Empresa_prc")
            .AppendLine("   AND Obra_reaj = ContasReceber.Obra_Prc")
            .AppendLine("   AND NumVenda_reaj = ContasReceber.NumVend_prc")
            .AppendLine("   AND NumParc_reaj = ContasReceber.NumParc_Prc")
            .AppendLine("   AND NumParcGer_reaj = ContasReceber.NumParcGer_Prc")
            .AppendLine("   AND Tipo_reaj = ContasReceber.Tipo_Prc")
            ' Parcelas is matched on parcel type only.
            .AppendLine("LEFT JOIN   Parcelas")
            .AppendLine("   ON  Parcelas.Tipo_par = ContasReceber.Tipo_Prc")
            .AppendLine("LEFT JOIN Obras")
            .AppendLine("   ON  Obras.Empresa_obr = PropostaVenda.Empresa_pven")
            .AppendLine("   AND Obras.cod_obr     = PropostaVenda.Obra_pven")
            .AppendLine("LEFT JOIN PesVenda")
            .AppendLine("   ON  PesVenda.CodPes_pven = Pessoas.cod_pes")

            ' The user filter sits in the ON clause, and the WHERE keeps rows where no link row
            ' was found for this user. That also covers parcels with no CCorrente match, since the
            ' join then cannot succeed.
            If visualizaParcela Then
                .AppendLine("LEFT JOIN BancoContaUsuarios")
                .AppendLine("   ON BancoContaUsuarios.Empresa_BcoCont = CCorrente.Empresa_banco")
                .AppendLine("   AND BancoContaUsuarios.Conta_BcoCont = CCorrente.Conta_banco")
                .AppendLine("   AND BancoContaUsuarios.Banco_BcoCont = CCorrente.Numero_banco")
                .AppendLine(String.Format("  AND BancoContaUsuarios.Usuario_BcoCont = '{0}'", Replace(usuario, "'", "''")))
                .AppendLine("WHERE BancoContaUsuarios.Conta_BcoCont IS NULL")
                ' Both branches end with an open WHERE or AND, so the NOT EXISTS below always
                ' follows as a valid condition.
                .AppendLine("AND ")
            Else
                .AppendLine("WHERE ")
            End If

            ' Drops parcels that already have a PropostaParcelaRecebida row matching all four
            ' keys: proposal, parcel, generated parcel and type.
            .AppendLine("NOT EXISTS (")
            .AppendLine("               SELECT PropostaParcelaRecebida.NumProp_ppr, PropostaParcelaRecebida.NumParc_ppr, PropostaParcelaRecebida.NumParcGer_ppr, PropostaParcelaRecebida.Tipo_ppr")
            .AppendLine("               FROM PropostaParcelaRecebida")
            .AppendLine("               WHERE  PropostaParcelaRecebida.NumProp_ppr = ContasReceber.NumVend_prc")
            .AppendLine("                   AND PropostaParcelaRecebida.NumParc_ppr =  ContasReceber.NumParc_Prc")
            .AppendLine("                   AND PropostaParcelaRecebida.NumParcGer_ppr =  ContasReceber.NumParcGer_Prc")
            .AppendLine("                   AND PropostaParcelaRecebida.Tipo_ppr = ContasReceber.Tipo_Prc )")
            ' Rows come out by due date, and Ordenacao is only returned as a column.
            .AppendLine("ORDER BY ContasReceber.Data_Prc")
        End With

        Return strSql.ToString()

    End Function

End Class
End Namespace
