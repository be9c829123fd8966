/*
 * Builds SQL query text over the Recebidas and VendasRecebidas tables and returns it as a string
 * for the caller to run. ConsultaContasRecebidas builds its text inline. It maps opcao to a
 * sale-type list, quotes the dates, prepares optional join and WHERE fragments, and concatenates
 * column expressions from Totalizadores before wrapping them in SELECT DISTINCT. The eight other
 * public methods share one pipeline over a Joins instance: DefinicaoRecebidasTotalizadores, then
 * join and condition fragments, then RetornaConsultaParcelasFiltros over the chosen obras, then
 * FiltroPeriodo, then SelectDistinct. They differ only in which of the notes, client and
 * parcel-type filters they add. The class has no fields, and each method creates its own helper
 * object.
 */
using System;

namespace Talledex.UAU.ContratosVendas.Consultas
{
    /// <summary>
    /// Declares no fields, so each method depends only on its arguments and on the helper object it
    /// creates for that call. Calls do not depend on one another and can be made in any order.
    /// </summary>
    public class Consultas
    {
        /// <summary>
        /// Turns a comma-separated list into SQL string literals for an IN clause. Each item is
        /// trimmed. An item already wrapped in single quotes is unwrapped and its doubled quotes
        /// are collapsed, and then every item is wrapped again with its inner quotes doubled.
        /// Example: R, 'A',O'X becomes 'R','A','O''X'. A null list throws on Split, and an empty
        /// list yields one empty literal ''.
        /// </summary>
        private static string ListaLiterais(string lista)
        {
            // Split keeps empty entries, so R,,A gives three items and the middle one comes out as
            // ''.
            string[] itens = lista.Split(',');
            for (int i = 0; i < itens.Length; i++)
            {
                string item = itens[i].Trim();
                // The minimum length of 2 stops a lone quote character from counting as both the
                // opening and the closing quote. A single ' therefore falls through and is emitted
                // as ''''.
                if (item.Length >= 2 && item[0] == '\'' && item[item.Length - 1] == '\'')
                {
                    // Collapsing '' back to ' here, before the next line escapes again, keeps
                    // already-escaped input from being doubled twice. Example: 'O''X' becomes O'X
                    // here and then 'O''X' again.
                    item = item.Substring(1, item.Length - 2).Replace("''", "'");
                }
                itens[i] = "'" + item.Replace("'", "''") + "'";
            }
            return string.Join(",", itens);
        }
        /// <summary>
        /// Only bytConsulta 0 or 4 reaches the branch that assigns strSQL, so any other value
        /// returns an empty string. filtroNotasFiscais and strCliente are trimmed unconditionally,
        /// so a null in either throws NullReferenceException. strTipoParcelas is trimmed only when
        /// bytConsulta is 0.
        /// </summary>
        public string ConsultaContasRecebidas(int bytConsulta, string dataInicial, string dataFinal, string filtroNotasFiscais,
                                              bool blnOcultaParcela, string strCliente, string strTipoParcelas, string usrLogin, string opcao)
        {
            string strSQL = "";
            string strFrom = "";

            // opcao picks the TipoVenda_VRec codes placed in the IN list. "2" narrows the list to
            // (3), and "3" keeps every code except 3. "0", "1", "4", null and any other value keep
            // all six codes. The parenthesised text is inserted verbatim into the WHERE fragment,
            // so it must remain a valid SQL list.
            string tipoVenda = "(0,1,2,3,4,5)"; //variável que passa por parâmetro o tipo da parcela que será exibida na query, tem 
            //como padrão 0,1,2,3,4,5 para exibir todas caso nenhuma opção seja escolhida
            switch ((opcao)) //0-Todas, 1-Contrato, 2-Locacao, 3-Imovel, 4-Caucao
            {
                case "0":
                    break;
                case "1":
                    break;
                case "2":
                    tipoVenda = "(3)";
                    break;
                case "3":
                    tipoVenda = "(0,1,2,4,5)";
                    break;
                case "4":
                    tipoVenda = "(0,1,2,3,4,5)";
                    break;
            }
            // Supplies the SQL expressions for the totals. Each call is passed the alias the
            // column should get, or an empty string where the expression is embedded inside a CASE
            // branch below.
            Totalizadores.Totalizadores tot = new Totalizadores.Totalizadores();

            // A non-empty date becomes a quoted literal with its embedded quotes doubled, so x
            // becomes 'x'. A null or empty date is left untouched, and that later suppresses the
            // period condition.
            if (string.IsNullOrEmpty(dataInicial) == false)
            {
                dataInicial = "'" + dataInicial.Replace("'", "''") + "'";
            }
            if (string.IsNullOrEmpty(dataFinal) == false)
            {
                dataFinal = "'" + dataFinal.Replace("'", "''") + "'";
            }
            // Trim runs before the emptiness test, so a null filtroNotasFiscais throws here
            // instead of being treated as empty.
            if (string.IsNullOrEmpty(filtroNotasFiscais.Trim()) == false)
            {
                strFrom = " INNER JOIN " + Environment.NewLine +
                          "                              (SELECT *  " + Environment.NewLine +
                          "                               FROM VinculoNotaVenda " + Environment.NewLine +
                          "                               WHERE  EmpresaNf_vnv = " + Environment.NewLine +
                          "                                  AND ObraVen_vnv   =  " + Environment.NewLine +
                          "                                  AND NumVen_vnv    = " + Environment.NewLine +
                          "                                  AND NumNf_vnv     = " + Environment.NewLine +
                          "                               )AS VinculoNotaVenda  " + Environment.NewLine +
                          "                                ON  VendasRecebidas.Empresa_Vrec = VinculoNotaVenda.EmpresaNf_vnv" + Environment.NewLine +
                          "                                AND VendasRecebidas.Obra_Vrec    = VinculoNotaVenda.ObraVen_vnv" + Environment.NewLine +
                          "                                AND VendasRecebidas.Num_vrec     = VinculoNotaVenda.NumVen_vnv ";
            }
            string strLeftJoin = "";
            string strPessoas = "";
            string strWhere = "";
            string strJoinItens = "";
            // When parcels are to be hidden, ParametroCobranca is joined to reach each parcel's
            // bank and account. BancoContaUsuarios is then left-joined on that account, restricted
            // to the current login. Paired with the IS NULL test added for query 0, a row survives
            // only when the login has no BancoContaUsuarios entry for that account. A null login
            // becomes '', and quotes in the login are doubled.
            if (blnOcultaParcela == true)
            {
                strLeftJoin = " LEFT JOIN ParametroCobranca " + Environment.NewLine +
                              "                             ON  ParametroCobranca.Empresa_pcb = Recebidas.Empresa_rec " + Environment.NewLine +
                              "                             AND ParametroCobranca.Num_pcb = Recebidas.NumPcb_rec" + Environment.NewLine +
                              "                         LEFT JOIN BancoContaUsuarios " + Environment.NewLine +
                              "                            ON  BancoContaUsuarios.Empresa_BcoCont = ParametroCobranca.Empresa_pcb " + Environment.NewLine +
                              "                            AND BancoContaUsuarios.Banco_BcoCont = ParametroCobranca.NumeroBanco_pcb " + Environment.NewLine +
                              "                            AND BancoContaUsuarios.Conta_BcoCont = ParametroCobranca.ContaBanco_pcb " + Environment.NewLine +
                              "                            AND BancoContaUsuarios.Usuario_BcoCont = '" + (usrLogin ?? "").Replace("'", "''") + "' ";
            }
            else
            {
                // Without hiding, ParametroCobranca is still joined for queries 0 and 4 because
                // the column list selects ParametroCobranca.Descr_pcb. The hiding branch above
                // already includes the same join.
                if (bytConsulta == 0 || bytConsulta == 4)
                {
                    strLeftJoin = " LEFT JOIN ParametroCobranca " + Environment.NewLine +
                                  "                                  ON  ParametroCobranca.Empresa_pcb = Recebidas.Empresa_Rec" + Environment.NewLine +
                                  "                                  AND ParametroCobranca.Num_pcb     = Recebidas.NumPcb_Rec ";
                }
            }
            // A non-empty client name adds joins through ItensRecebidas, UnidadeProprietario and
            // VendaRecClientes. Pessoas is joined twice, as ClienteDaVenda and as OutrasPessoas,
            // on the same Cliente_Vrc. The name condition for query 0 compares against the
            // OutrasPessoas alias, so that alias must stay.
            if (string.IsNullOrEmpty(strCliente.Trim()) == false)
            {
                strJoinItens = " INNER JOIN ItensRecebidas " + Environment.NewLine +
                                           "                           ON VendasRecebidas.Empresa_vrec = ItensRecebidas.Empresa_itr " + Environment.NewLine +
                                           "                           AND VendasRecebidas.Obra_VRec = ItensRecebidas.Obra_Itr " + Environment.NewLine +
                                           "                           AND VendasRecebidas.Num_VRec = ItensRecebidas.NumVend_Itr" + Environment.NewLine +
                                           "                       LEFT JOIN UnidadeProprietario " + Environment.NewLine +
                                           "                           ON UnidadeProprietario.Empresa_unp = ItensRecebidas.Empresa_itr " + Environment.NewLine +
                                           "                           AND UnidadeProprietario.Prod_unp = ItensRecebidas.Produto_Itr" + Environment.NewLine +
                                           "                           AND UnidadeProprietario.NumPer_unp = ItensRecebidas.CodPerson_Itr " + Environment.NewLine +
                                           "                       LEFT JOIN Pessoas AS Proprietarios " + Environment.NewLine +
                                           "                           ON Proprietarios.cod_pes = UnidadeProprietario.CodPes_unp ";
                
                strPessoas = " INNER JOIN VendaRecClientes " + Environment.NewLine +
                                        "                        ON VendaRecClientes.Empresa_vrc = VendasRecebidas.Empresa_vrec " + Environment.NewLine +
                                        "                        AND VendaRecClientes.Obra_Vrc = VendasRecebidas.Obra_VRec " + Environment.NewLine +
                                        "                        AND VendaRecClientes.Num_Vrc = VendasRecebidas.Num_VRec " + Environment.NewLine +
                                        "                    INNER JOIN Pessoas AS ClienteDaVenda " + Environment.NewLine +
                                        "                        ON ClienteDaVenda.cod_pes = VendaRecClientes.Cliente_Vrc " + Environment.NewLine +
                                        "                    INNER JOIN Pessoas AS OutrasPessoas" + Environment.NewLine +
                                        "                        ON outraspessoas.cod_pes = VendaRecClientes.Cliente_Vrc ";
            }
            
            // Only query kinds 0 and 4 produce text. The column list is appended in a fixed order:
            // Totalizadores totals, then the CASE-derived principal and correction columns, then
            // the stored parcel columns. That order determines the column order of the result.
            if (bytConsulta == 0 || bytConsulta == 4)
            {
                //SELECT CAMPOS
                strSQL = tot.TotalConfirmadoRecebidas("TotConf");
                strSQL = strSQL + "   , " + tot.TotalNaoConfirmadoRecebidas("TotNConf");
                strSQL = strSQL + "   , " + tot.TotalRecebidas("ValorParcela");
                strSQL = strSQL + "   , " + tot.TotalPrincipalRecebidas("TotPrinc");
                strSQL = strSQL + "   , " + tot.TotalJurosParcelaTestaViradaRecebidas("TotJurParc");
                // For parcel types R and A, TotCorrec folds principal into correction. Example:
                // principal 100 and correction 5 give 105 for an R row. Any other type gets only
                // the correction, 5.
                strSQL = strSQL + "   , TotCorrec = " + Environment.NewLine +
                                        "                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A')" + Environment.NewLine +
                                        "                                            THEN  " + tot.TotalPrincipalTestaViradaRecebidas("") + " " + Environment.NewLine +
                                        "                                                + " + Environment.NewLine +
                                        "                                                  " + tot.TotalCorrecaoTestaViradaRecebidas("") + Environment.NewLine +
                                        "                                            ELSE  " + tot.TotalCorrecaoTestaViradaRecebidas("") + Environment.NewLine +
                                        "                                        END ";
                strSQL = strSQL + "   , " + tot.TotalMultaRecebidas("TotMulta");
                strSQL = strSQL + "   , " + tot.TotalJurosRecebidas("TotJuros");
                strSQL = strSQL + "   , " + tot.TotalDescontosRecebidas("TotDesc");
                strSQL = strSQL + "   , " + tot.TotalAcrescimoRecebidas("TotAcresc");
                strSQL = strSQL + "   , " + tot.TotalCorrecaoAtrasoRecebidas("TotCorrecaoAtr");
                strSQL = strSQL + "   , " + tot.TotalTaxaBoletoRecebidas("TotTaxaBol");
                strSQL = strSQL + "   , " + tot.TotalDescontoCustasRecebidas("TotDescCusta");
                strSQL = strSQL + "   , " + tot.TotalDescontoImpostoRecebidas("TotDescImposto");
                strSQL = strSQL + "   , " + tot.TotalJurosParcelaEmbutidoRecebidas("JurosEmb");
                strSQL = strSQL + "   , AniversarioContr_VRec, Recebidas.Anexos_Rec AS Anexos, JurContrato_VRec " + Environment.NewLine +
                          "                                , VendasRecebidas.Status_VRec, VendasRecebidas.IntExt_VRec " + Environment.NewLine +
                          "                                , Pessoas.nome_pes, Pessoas.nomeFant_pes , Empresa_Rec " + Environment.NewLine +
                          "                                , Tipo_Rec, Descr_Ctp, NumParc_Rec, Data_Rec, ParcType_Rec, DataVenci_Rec, Status_Rec, VlrDescAdiant_Rec ";
                // Valor_Rec and ValorConf_Rec report 0 for types R and A because that principal is
                // moved into VlCorrecao_Rec and VlCorrecaoConf_Rec below. Example: an R row with
                // unconfirmed principal 100 and correction 5 yields Valor_Rec 0 and VlCorrecao_Rec
                // 105. Any other type yields 100 and 5.
                strSQL = strSQL + "   , Valor_Rec = " + Environment.NewLine +
                                        "                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') " + Environment.NewLine +
                                        "                                           THEN 0 " + Environment.NewLine +
                                        "                                           ELSE  " + tot.PrincipalNaoConfirmadoTestaViradaRecebidas("") + Environment.NewLine +
                                        "                                        END ";
                
                // Confirmed counterpart of Valor_Rec. It zeroes R and A rows for the same reason
                // and pairs with VlCorrecaoConf_Rec.
                strSQL = strSQL + "   , ValorConf_Rec = " + Environment.NewLine +
                                        "                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') " + Environment.NewLine +
                                        "                                           THEN 0 " + Environment.NewLine +
                                        "                                           ELSE  " + tot.PrincipalConfirmadoTestaViradaRecebidas("") + Environment.NewLine +
                                        "                                        END ";

                // Mirrors the Valor_Rec CASE, so principal plus correction stays 105 in the
                // example whichever way a row is split. Changing the type list in one of these
                // CASE expressions without the matching change in its partner would drop principal
                // or count it twice.
                strSQL = strSQL + "   , VlCorrecao_Rec = " + Environment.NewLine +
                                        "                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') " + Environment.NewLine +
                                        "                                           THEN  " + tot.PrincipalNaoConfirmadoTestaViradaRecebidas("") + Environment.NewLine +
                                        "                                              + " + Environment.NewLine +
                                        "                                                 " + tot.CorrecaoNaoConfirmadoTestaViradaRecebidas("") + Environment.NewLine +
                                        "                                           ELSE  " + tot.CorrecaoNaoConfirmadoTestaViradaRecebidas("") + " " + Environment.NewLine +
                                        "                                        END ";

                // Confirmed-value mirror of VlCorrecao_Rec, pairing with ValorConf_Rec under the
                // same R and A rule.
                strSQL = strSQL + "   , VlCorrecaoConf_Rec = " + Environment.NewLine +
                                        "                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') " + Environment.NewLine +
                                        "                                           THEN  " + tot.PrincipalConfirmadoTestaViradaRecebidas("") + " " + Environment.NewLine +
                                        "                                              +  " + Environment.NewLine +
                                        "                                                 " + tot.CorrecaoConfirmadoTestaViradaRecebidas("") + Environment.NewLine +
                                        "                                           ELSE  " + tot.CorrecaoConfirmadoTestaViradaRecebidas("") + Environment.NewLine +
                                        "                                        END ";

                // Parcel interest is split into unconfirmed and confirmed columns, followed by the
                // conditional-discount total. Each expression receives its alias explicitly
                // instead of using the "= CASE" form above.
                strSQL = strSQL + "   ,  " + tot.JurosParcelaNaoConfirmadoTestaViradaRecebidas("VlJurosParc_Rec") + Environment.NewLine +
                          "                                 ,  " + tot.JurosParcelaConfirmadoTestaViradaRecebidas("VlJurosParcConf_Rec") + Environment.NewLine +
                          "                                 ,  " + tot.TotalDescontoCondicional("TotDescCondic") + " ";
                // These columns are selected as stored. ParametroCobranca.Descr_pcb depends on the
                // ParametroCobranca join prepared earlier on both the hiding and non-hiding paths.
                strSQL = strSQL + "   , VlMulta_Rec, VlMultaConf_Rec, VlJuros_Rec, VlJurosConf_Rec, VlDesconto_Rec, VlDescontoConf_Rec, VlAcres_Rec, VlAcresConf_Rec " + Environment.NewLine +
                                          "                                , NumReceb_Rec, OrigParc_Rec, User_Rec, PorcentVl_Rec, NumVend_Rec, Obra_Rec, Cliente_Rec " + Environment.NewLine +
                                          "                                , UserDesc_Rec, TotParc_Rec, JurosParc_Rec, IdxReaj_Rec, ValorResiduo_Rec, GrupoIdx_Rec, DtIdxParc_Rec " + Environment.NewLine +
                                          "                                , DtCalReaj_Rec, AmortParc_Rec, DtParc_Rec, DtJurParc_Rec, ComoParc_Rec, NumParcGer_Rec" + Environment.NewLine +
                                          "                                , Cap_Rec , EParte_Rec, VlCorrecaoAtr_Rec, VlCorrecaoAtrConf_Rec, VlTaxaBol_Rec, BegEndParc_Rec " + Environment.NewLine +
                                          "                                , VlTaxaBolConf_Rec, Anexos_Rec, OrigemCusta_Rec, ValDescontoCusta_Rec, ValDescontoCustaConf_Rec " + Environment.NewLine +
                                          "                                , CobrarMulta_Rec, CobrarJurosAtr_Rec, CobrarTxAdm_Rec, CobrarImposto_Rec, CobrarCorrecao_Rec " + Environment.NewLine +
                                          "                                , CobrarCPMF_Rec, RepassarLocador_Rec, ValDescontoImposto_Rec, ValDescontoImpostoConf_Rec, TotParcGrupo_Rec" + Environment.NewLine +
                                          "                                , DataCad_Rec, DtJurosComJuros_Rec, Obs_Rec, VendasRecebidas.StatusCobranca_vrec, Desc_emp, descr_obr, DataSegJuros_Rec, PorcSegJuros_Rec " + Environment.NewLine +
                                          "                                , CarenciaAtraso_Rec, CarenciaAtrasoCorrecao_Rec, CobrarJurosProRata_Rec, TipoSeguro_Rec, CobrarJurosProRataPrimeiroMes_Rec " + Environment.NewLine +
                                          "                                , ValDescontoCondicional_Rec, ValDescontoCondicionalConf_Rec, DataIniPeriodoAluguel_Rec, VendasRecebidas.TipoVenda_VRec, NumPcb_Rec, ParametroCobranca.Descr_pcb ";
                //WHERE
                switch (bytConsulta)
                {
                    // Query 0 restricts to the sale-type list chosen from opcao. It then adds the
                    // client name, parcel-type and hiding conditions only when their inputs are
                    // present, and each one is prefixed with AND.
                    case 0:
                        strWhere = " (VendasRecebidas.TipoVenda_VRec IN " + tipoVenda + ") ";
                        if (string.IsNullOrEmpty(strCliente.Trim()) == false)
                        {
                            // Only quotes are escaped, so wildcards supplied by the caller pass
                            // through to LIKE; Sil% gives LIKE ('Sil%'). The untrimmed value is
                            // used even though the emptiness test trims it. Tipo_Vrc = 0 limits
                            // the match to client entries of type 0.
                            strWhere = strWhere + " AND (Tipo_Vrc = 0 AND OutrasPessoas.nome_pes LIKE ('" + strCliente.Replace("'", "''") + "'))";
                        }
                        if (string.IsNullOrEmpty(strTipoParcelas.Trim()) == false)
                        {
                            // The parcel types go through ListaLiterais, so R,A and 'R','A' both
                            // give IN ('R','A').
                            strWhere = strWhere + "      AND (Recebidas.Tipo_Rec IN (" + ListaLiterais(strTipoParcelas) + "))";
                        }
                        strFrom = strFrom + strLeftJoin;
                        if (blnOcultaParcela == true)
                        {
                            // This condition only makes sense together with the login-restricted
                            // BancoContaUsuarios left join built when blnOcultaParcela is true.
                            // With that join, a NULL account means no link exists for the user.
                            strWhere = strWhere + " AND BancoContaUsuarios.Conta_BcoCont IS NULL ";
                        }
                        break;
                    // Query 4 adds no condition here, so its only possible filter is the period
                    // below.
                    case 4:
                        break;
                }
                // The period applies only when both dates are present; if either is missing, the
                // whole condition is dropped rather than made open-ended. The dates were already
                // quoted earlier. AND is prefixed only when strWhere already holds text, so query
                // 4 starts the fragment directly.
                if (string.IsNullOrEmpty((dataInicial ?? "").Trim()) == false &&
                    string.IsNullOrEmpty((dataFinal ?? "").Trim()) == false)
                {
                    strWhere = strWhere + (strWhere.Length > 0 ? "      AND " : "") + "(Recebidas.Data_Rec BETWEEN " + dataInicial + " AND " + dataFinal + ") ";
                }
                if (bytConsulta == 0 || bytConsulta == 4)
                {
                    // SELECT * over a derived table exposes every column, so each column added to
                    // the list must keep a distinct name. Anexos_Rec is selected both raw and as
                    // Anexos for this reason.
                    strSQL = "SELECT DISTINCT * FROM (" + strSQL + ") AS Recebidas";
                }
            }

            // Empty for any bytConsulta other than 0 or 4.
            return strSQL;
        }

        /// <summary>
        /// Shared pipeline for this and the following methods. It starts from
        /// DefinicaoRecebidasTotalizadores, builds join and condition fragments, and combines them
        /// with RetornaConsultaParcelasFiltros over strObrasEscolhidas. It then appends
        /// FiltroPeriodo and applies SelectDistinct last. This variant adds only the visão filter
        /// and the hiding logic.
        /// </summary>
        public string ConsultaRecebidasSemFiltro(string dataInicial, 
                                                 string dataFinal, 
                                                 bool blnOcultaParcela, 
                                                 string usrLogin, 
                                                 string strObrasEscolhidas, 
                                                 string strVisao)
        {
            string strSQL = "";
            // A new Joins instance is created per call, so no fragment carries over from an
            // earlier query.
            Joins j = new Joins();

            strSQL = j.DefinicaoRecebidasTotalizadores();
            // Despite the variable names, every method in this family passes the string containing
            // the hiding join as the third argument of RetornaConsultaParcelasFiltros. The client
            // join, or an empty string, is the fourth.
            string strLeftJoin = j.LeftJoinOcultaParcelaRecebidasParametroCobranca(blnOcultaParcela, usrLogin);
            string strInnerJoin = "";
            // The hiding condition is appended last and comes from the same blnOcultaParcela as
            // the join, so the join and its matching filter are always switched together.
            string strWhereAnd = j.FiltroNormal(strVisao) + j.FiltroANDBancoContaOcultaParcela(blnOcultaParcela);
            strSQL = j.RetornaConsultaParcelasFiltros(strSQL,
                                                      strObrasEscolhidas,
                                                      strLeftJoin,
                                                      strInnerJoin,
                                                      strWhereAnd);
            // Filtro de data
            strSQL = strSQL + j.FiltroPeriodo(dataInicial, dataFinal);
            // SelectDistinct runs after the period text has been appended, so it receives the
            // complete query, including the date condition.
            strSQL = j.SelectDistinct(strSQL);
            return strSQL;
        }

        /// <summary>
        /// Adds the note-fiscal join, built from the four note key parts, on top of the shared
        /// pipeline.
        /// </summary>
        public string ConsultaRecebidasPorNotaFiscal(string dataInicial,
                                                     string dataFinal,
                                                     bool blnOcultaParcela,
                                                     string usrLogin,
                                                     string strObrasEscolhidas,
                                                     string strVisao,
                                                     string notaEmpresa,
                                                     string notaObra,
                                                     string notaVenda,
                                                     string notaNum)
        {
            string strSQL = "";
            Joins j = new Joins();

            strSQL = j.DefinicaoRecebidasTotalizadores();
            // The notes join is placed before the hiding join in the same string. Both travel in
            // the third argument, and the fourth is empty.
            string strInnerJoin = j.InnerJoinNotas(notaEmpresa, notaObra, notaVenda, notaNum);
            strInnerJoin = strInnerJoin + j.LeftJoinOcultaParcelaRecebidasParametroCobranca(blnOcultaParcela,
                                                                                            usrLogin);
            // No client or parcel-type conditions; only the visão filter and the hiding condition.
            string strWhereAnd = j.FiltroNormal(strVisao) + j.FiltroANDBancoContaOcultaParcela(blnOcultaParcela);
            string strLeftJoin = "";
            strSQL = j.RetornaConsultaParcelasFiltros(strSQL,
                                                      strObrasEscolhidas,
                                                      strInnerJoin,
                                                      strLeftJoin,
                                                      strWhereAnd);
            // Filtro de data
            strSQL = strSQL + j.FiltroPeriodo(dataInicial, dataFinal);
            // Same finishing order as the other variants: period appended first, then
            // SelectDistinct.
            strSQL = j.SelectDistinct(strSQL);
            return strSQL;
        }

        /// <summary>
        /// Adds a client filter. The same option value selects both the join from JoinFiltroCliente
        /// and the condition from FiltroCliente, so the condition always targets the join that was
        /// added.
        /// </summary>
        public string ConsultaRecebidasPorCliente(string dataInicial,
                                                  string dataFinal,
                                                  bool blnOcultaParcela,
                                                  string usrLogin,
                                                  string strObrasEscolhidas,
                                                  string strVisao,
                                                  string strCliente,
                                                  int option)
        {
            string strSQL = "";
            Joins j = new Joins();

            strSQL = j.DefinicaoRecebidasTotalizadores();
            string strInnerJoin = j.LeftJoinOcultaParcelaRecebidasParametroCobranca(blnOcultaParcela,
                                                                                    usrLogin);
            // The client join occupies the fourth argument, after the hiding join in the third.
            string strLeftJoin = j.JoinFiltroCliente(option);
            // Condition order is visão, then client, then hiding. The hiding condition stays last
            // in every variant.
            string strWhereAnd = j.FiltroNormal(strVisao) 
                                 + j.FiltroCliente(strCliente, option)
                                 + j.FiltroANDBancoContaOcultaParcela(blnOcultaParcela);
            strSQL = j.RetornaConsultaParcelasFiltros(strSQL,
                                                      strObrasEscolhidas,
                                                      strInnerJoin,
                                                      strLeftJoin,
                                                      strWhereAnd);
            // Filtro de data
            strSQL = strSQL + j.FiltroPeriodo(dataInicial, dataFinal);
            // Deduplication is applied to the complete text, including the period condition.
            strSQL = j.SelectDistinct(strSQL);
            return strSQL;
        }

        /// <summary>
        /// Parcel types need no extra join, so only a condition from FiltroTipoParcelas is added
        /// and the fourth argument is empty.
        /// </summary>
        public string ConsultaRecebidasPorTipoParcelas(string dataInicial,
                                                       string dataFinal,
                                                       bool blnOcultaParcela,
                                                       string usrLogin,
                                                       string strObrasEscolhidas,
                                                       string strVisao,
                                                       string strTipoParcelas)
        {
            string strSQL = "";
            Joins j = new Joins();

            strSQL = j.DefinicaoRecebidasTotalizadores();
            string strInnerJoin = j.LeftJoinOcultaParcelaRecebidasParametroCobranca(blnOcultaParcela,
                                                                                    usrLogin);
            string strLeftJoin = "";
            // The parcel-type condition sits between the visão filter and the hiding condition.
            string strWhereAnd = j.FiltroNormal(strVisao) 
                                 + j.FiltroTipoParcelas(strTipoParcelas)
                                 + j.FiltroANDBancoContaOcultaParcela(blnOcultaParcela);
            strSQL = j.RetornaConsultaParcelasFiltros(strSQL,
                                                      strObrasEscolhidas,
                                                      strInnerJoin,
                                                      strLeftJoin,
                                                      strWhereAnd);
            // Filtro de data
            strSQL = strSQL + j.FiltroPeriodo(dataInicial, dataFinal);
            strSQL = j.SelectDistinct(strSQL);
            return strSQL;
        }

        /// <summary>
        /// Combines the notes join and the client filter. The notes and hiding joins share the
        /// third argument, and the client join picked by option is the fourth.
        /// </summary>
        public string ConsultaRecebidasPorNotaFiscalCliente(string dataInicial,
                                                            string dataFinal,
                                                            bool blnOcultaParcela,
                                                            string usrLogin,
                                                            string strObrasEscolhidas,
                                                            string strVisao,
                                                            string notaEmpresa,
                                                            string notaObra,
                                                            string notaVenda,
                                                            string notaNum,
                                                            string strCliente,
                                                            int option)
        {
            string strSQL = "";
            Joins j = new Joins();

            strSQL = j.DefinicaoRecebidasTotalizadores();
            string strInnerJoin = j.InnerJoinNotas(notaEmpresa, notaObra, notaVenda, notaNum);
            strInnerJoin = strInnerJoin + j.LeftJoinOcultaParcelaRecebidasParametroCobranca(blnOcultaParcela,
                                                                                    usrLogin);
            string strLeftJoin = j.JoinFiltroCliente(option);
            // option again drives both JoinFiltroCliente and FiltroCliente, keeping the join and
            // the condition in step.
            string strWhereAnd = j.FiltroNormal(strVisao) 
                                 + j.FiltroCliente(strCliente, option)
                                 + j.FiltroANDBancoContaOcultaParcela(blnOcultaParcela);
            strSQL = j.RetornaConsultaParcelasFiltros(strSQL,
                                                      strObrasEscolhidas,
                                                      strInnerJoin,
                                                      strLeftJoin,
                                                      strWhereAnd);
            // Filtro de data
            strSQL = strSQL + j.FiltroPeriodo(dataInicial, dataFinal);
            strSQL = j.SelectDistinct(strSQL);
            return strSQL;
        }

        /// <summary>
        /// Combines the notes join and the parcel-type filter. There is no client join, so the
        /// fourth argument is empty.
        /// </summary>
        public string ConsultaRecebidasPorNotaFiscalTipoParcelas(string dataInicial,
                                                                 string dataFinal,
                                                                 bool blnOcultaParcela,
                                                                 string usrLogin,
                                                                 string strObrasEscolhidas,
                                                                 string strVisao,
                                                                 string notaEmpresa,
                                                                 string notaObra,
                                                                 string notaVenda,
                                                                 string notaNum,
                                                                 string strTipoParcelas)
        {
            string strSQL = "";
            Joins j = new Joins();

            strSQL = j.DefinicaoRecebidasTotalizadores();
            string strInnerJoin = j.InnerJoinNotas(notaEmpresa, notaObra, notaVenda, notaNum);
            strInnerJoin = strInnerJoin + j.LeftJoinOcultaParcelaRecebidasParametroCobranca(blnOcultaParcela,
                                                                                    usrLogin);
            string strLeftJoin = "";
            // Fragments run visão, parcel types, then hiding.
            string strWhereAnd = j.FiltroNormal(strVisao) 
                                 + j.FiltroTipoParcelas(strTipoParcelas)
                                 + j.FiltroANDBancoContaOcultaParcela(blnOcultaParcela);
            strSQL = j.RetornaConsultaParcelasFiltros(strSQL,
                                                      strObrasEscolhidas,
                                                      strInnerJoin,
                                                      strLeftJoin,
                                                      strWhereAnd);
            // Filtro de data
            strSQL = strSQL + j.FiltroPeriodo(dataInicial, dataFinal);
            strSQL = j.SelectDistinct(strSQL);
            return strSQL;
        }

        /// <summary>
        /// Combines the client and parcel-type filters without the notes join. The third argument
        /// holds only the hiding join.
        /// </summary>
        public string ConsultaRecebidasPorClienteTipoParcelas(string dataInicial,
                                                              string dataFinal,
                                                              bool blnOcultaParcela,
                                                              string usrLogin,
                                                              string strObrasEscolhidas,
                                                              string strVisao,
                                                              string strCliente,
                                                              int option,
                                                              string strTipoParcelas)
        {
            string strSQL = "";
            Joins j = new Joins();

            strSQL = j.DefinicaoRecebidasTotalizadores();
            string strInnerJoin = j.LeftJoinOcultaParcelaRecebidasParametroCobranca(blnOcultaParcela,
                                                                                    usrLogin);
            string strLeftJoin = j.JoinFiltroCliente(option);
            // Fragments run visão, client, parcel types, then hiding.
            string strWhereAnd = j.FiltroNormal(strVisao) 
                                 + j.FiltroCliente(strCliente, option)
                                 + j.FiltroTipoParcelas(strTipoParcelas)
                                 + j.FiltroANDBancoContaOcultaParcela(blnOcultaParcela);
            strSQL = j.RetornaConsultaParcelasFiltros(strSQL,
                                                      strObrasEscolhidas,
                                                      strInnerJoin,
                                                      strLeftJoin,
                                                      strWhereAnd);
            // Filtro de data
            strSQL = strSQL + j.FiltroPeriodo(dataInicial, dataFinal);
            strSQL = j.SelectDistinct(strSQL);
            return strSQL;
        }

        /// <summary>
        /// Applies every filter: notes join plus hiding join in the third argument, client join in
        /// the fourth, and conditions in the order visão, client, parcel types, hiding.
        /// </summary>
        public string ConsultaRecebidasTodosFiltros(string dataInicial,
                                                    string dataFinal,
                                                    bool blnOcultaParcela,
                                                    string usrLogin,
                                                    string strObrasEscolhidas,
                                                    string strVisao,
                                                    string notaEmpresa,
                                                    string notaObra,
                                                    string notaVenda,
                                                    string notaNum,
                                                    string strTipoParcelas,
                                                    string strCliente,
                                                    int option)
        {
            string strSQL = "";
            Joins j = new Joins();

            strSQL = j.DefinicaoRecebidasTotalizadores();
            string strInnerJoin = j.InnerJoinNotas(notaEmpresa, notaObra, notaVenda, notaNum);
            strInnerJoin = strInnerJoin + j.LeftJoinOcultaParcelaRecebidasParametroCobranca(blnOcultaParcela,
                                                                                    usrLogin);
            string strLeftJoin = j.JoinFiltroCliente(option);
            string strWhereAnd = j.FiltroNormal(strVisao) 
                                 + j.FiltroCliente(strCliente, option) 
                                 + j.FiltroTipoParcelas(strTipoParcelas)
                                 + j.FiltroANDBancoContaOcultaParcela(blnOcultaParcela);
            strSQL = j.RetornaConsultaParcelasFiltros(strSQL,
                                                      strObrasEscolhidas,
                                                      strInnerJoin,
                                                      strLeftJoin,
                                                      strWhereAnd);
            // Filtro de data
            strSQL = strSQL + j.FiltroPeriodo(dataInicial, dataFinal);
            // As in every variant, the period is appended before SelectDistinct so the date
            // condition is inside the deduplicated query.
            strSQL = j.SelectDistinct(strSQL);
            return strSQL;
        }
    }
}
