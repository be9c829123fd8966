/*
 * Builds T-SQL text for queries over sale installments (Recebidas, VendasRecebidas) and their
 * payments (RecebePgto, RecebePgtoDiv), returning join clauses, filters, column lists and whole
 * SELECT statements that callers concatenate into one command. Each fragment names tables or
 * aliases it does not create, so it only works once the text it is appended to already holds them;
 * for example, the client filters rely on the aliases that JoinFiltroCliente adds for the same
 * option. Values reach the SQL by one of two paths: EscaparTexto doubles single quotes in text
 * that the method wraps in quotes itself, while ValidarValor and ValidarLista accept only integer
 * or quoted literals and throw ArgumentException otherwise. The class keeps no state, so only the
 * order in which the returned pieces are joined matters.
 */
using System;
using System.Globalization;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.Consultas
{
    /// <summary>
    /// Stateless: every method returns a new string, and the only instance data is none, so one
    /// instance can serve any number of queries.
    /// </summary>
    public class Joins
    {
        /// <summary>
        /// Doubles each single quote so the value can sit between the quotes the caller writes
        /// around it, e.g. O'Brien becomes O''Brien; null stays null and, when concatenated, adds
        /// nothing between those quotes.
        /// </summary>
        private static string EscaparTexto(string valor)
        {
            return valor?.Replace("'", "''");
        }

        /// <summary>
        /// Accepts either a whole number or one complete single-quoted literal, after trimming. A
        /// number must parse as a long in the invariant culture, so "-5" and " 42 " pass, while
        /// "1.5" and a number too large for a long fail. A quoted value passes only if every quote
        /// inside it is doubled: "'O''Brien'" leaves "OBrien" after removing the pairs and passes,
        /// while "'a'b'" still holds a quote and fails.
        /// </summary>
        private static bool EhValorLiteral(string valor)
        {
            // Null is never a literal, so every validator below throws for it.
            if (valor == null)
                return false;

            var texto = valor.Trim();
            long numero;
            if (long.TryParse(texto, NumberStyles.Integer, CultureInfo.InvariantCulture, out numero))
                return true;

            // The length check keeps a lone quote from counting as both opening and closing quote.
            return texto.Length >= 2
                   && texto[0] == '\''
                   && texto[texto.Length - 1] == '\''
                   && !texto.Substring(1, texto.Length - 2).Replace("''", "").Contains("'");
        }

        /// <summary>
        /// Returns the argument exactly as passed, untrimmed, so surrounding spaces that the check
        /// ignored still reach the SQL text; the first invalid argument in a call throws before any
        /// text is built.
        /// </summary>
        private static string ValidarValor(string valor)
        {
            if (!EhValorLiteral(valor))
                throw new ArgumentException("Valor inválido para a consulta.", nameof(valor));
            return valor;
        }

        /// <summary>
        /// Splits on commas only, so a quoted item that itself contains a comma, such as "'a,b'",
        /// breaks into "'a" and "b'" and the whole list is rejected. An empty string, or a trailing
        /// comma as in "1,2,", yields an empty item and is rejected too, while spaces around items
        /// are allowed because each item is trimmed.
        /// </summary>
        private static string ValidarLista(string lista)
        {
            if (lista == null || !lista.Split(',').All(EhValorLiteral))
                throw new ArgumentException("Lista de valores inválida para a consulta.", nameof(lista));
            return lista;
        }

        /// <summary>
        /// Expects the list already wrapped in parentheses, as in "(1,2)"; "()" fails because the
        /// inner empty list fails ValidarLista.
        /// </summary>
        private static string ValidarListaEntreParenteses(string lista)
        {
            var texto = lista?.Trim();
            if (texto == null || texto.Length < 2 || texto[0] != '(' || texto[texto.Length - 1] != ')')
                throw new ArgumentException("Lista de valores inválida para a consulta.", nameof(lista));
            // The result is discarded: this call exists for the exception it throws on a bad inner
            // list.
            ValidarLista(texto.Substring(1, texto.Length - 2));
            // Returns the original untrimmed argument, not the trimmed copy that was checked.
            return lista;
        }

        /// <summary>
        /// Restricts VendasRecebidas to the single sale tied to one invoice by joining a filtered
        /// VinculoNotaVenda subquery on company, work and sale number. All four arguments must
        /// already be literals (numbers or quoted text) and are checked in argument order, so the
        /// first bad one throws.
        /// </summary>
        public string InnerJoinNotas(string notaEmpresa, string notaObra, string notaVenda, string notaNum)
        {
            return @" INNER JOIN 
                              (SELECT *  
                               FROM VinculoNotaVenda 
                               WHERE  EmpresaNf_vnv = " + ValidarValor(notaEmpresa) + @"
                                  AND ObraVen_vnv   =  " + ValidarValor(notaObra) + @"
                                  AND NumVen_vnv    = " + ValidarValor(notaVenda) + @"
                                  AND NumNf_vnv     = " + ValidarValor(notaNum) + @"
                               )AS VinculoNotaVenda  
                                ON  VendasRecebidas.Empresa_Vrec = VinculoNotaVenda.EmpresaNf_vnv
                                AND VendasRecebidas.Obra_Vrec    = VinculoNotaVenda.ObraVen_vnv
                                AND VendasRecebidas.Num_vrec     = VinculoNotaVenda.NumVen_vnv ";
        }

        /// <summary>
        /// Attaches each installment row to its payment split; it refers to RecebePgtoDiv, so that
        /// table must already be in the FROM clause. The seven key columns together identify a
        /// single installment.
        /// </summary>
        public string LeftJoinNaoOcultaParcelaRecebidas()
        {
            return
                @" LEFT JOIN Recebidas
                                      ON  Recebidas.Empresa_Rec = RecebePgtoDiv.Empresa_Rpd 
                                      AND Recebidas.Obra_Rec = RecebePgtoDiv.Obra_Rpd 
                                      AND Recebidas.NumVend_Rec = RecebePgtoDiv.NumVend_Rpd
                                      AND Recebidas.NumParc_Rec = RecebePgtoDiv.NumParc_Rpd
                                      AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd 
                                      AND Recebidas.NumReceb_Rec = RecebePgtoDiv.NumReceb_Rpd 
                                      AND Recebidas.Tipo_Rec = RecebePgtoDiv.Tipo_Rpd ";
        }

        /// <summary>
        /// Joins the billing parameter of each installment and then the bank-account permission
        /// rows of one user. The user test sits in the ON clause rather than in WHERE, so
        /// installments whose account has no row for that user keep their place with NULL
        /// BancoContaUsuarios columns; FiltroANDBancoContaOcultaParcela or
        /// FiltroWHEREBancoContaOcultaParcela then keep exactly those rows.
        /// </summary>
        public string LeftJoinNaoOcultaParcelaParametroCobranca(string usrLogin)
        {
            return
                @" LEFT JOIN ParametroCobranca
                                             ON  ParametroCobranca.Empresa_pcb = Recebidas.Empresa_rec 
                                             AND ParametroCobranca.Num_pcb = Recebidas.NumPcb_rec
                                         LEFT JOIN BancoContaUsuarios 
                                            ON  BancoContaUsuarios.Empresa_BcoCont = ParametroCobranca.Empresa_pcb 
                                            AND BancoContaUsuarios.Banco_BcoCont = ParametroCobranca.NumeroBanco_pcb 
                                            AND BancoContaUsuarios.Conta_BcoCont = ParametroCobranca.ContaBanco_pcb 
                                            AND BancoContaUsuarios.Usuario_BcoCont = '" + EscaparTexto(usrLogin) + @"' ";
        }

        /// <summary>
        /// Same ParametroCobranca join as above without the user-permission join; it needs
        /// Recebidas already joined.
        /// </summary>
        public string LeftJoinOcultaParcelaParametroCobranca()
        {
            return @" LEFT JOIN ParametroCobranca 
                                                  ON  ParametroCobranca.Empresa_pcb = Recebidas.Empresa_Rec
                                                  AND ParametroCobranca.Num_pcb     = Recebidas.NumPcb_Rec ";
        }

        /// <summary>
        /// When blnOcultaParcela is true, adds Recebidas, ParametroCobranca and the user's
        /// BancoContaUsuarios rows in one fragment, starting from RecebePgtoDiv. When false, only
        /// ParametroCobranca is added, so in that case the caller's query must already contain
        /// Recebidas, and no BancoContaUsuarios alias exists for a later IS NULL filter.
        /// </summary>
        public string LeftJoinOcultaParcelaRecebidasParametroCobranca(bool blnOcultaParcela, string usrLogin)
        {
            // Pair the flag with the same value passed to the Filtro...BancoContaOcultaParcela
            // methods, since their IS NULL test names BancoContaUsuarios, which only the true
            // branch joins.
            if (blnOcultaParcela)
            {
                return @" LEFT JOIN Recebidas
                                      ON  Recebidas.Empresa_Rec = RecebePgtoDiv.Empresa_Rpd 
                                      AND Recebidas.Obra_Rec = RecebePgtoDiv.Obra_Rpd 
                                      AND Recebidas.NumVend_Rec = RecebePgtoDiv.NumVend_Rpd
                                      AND Recebidas.NumParc_Rec = RecebePgtoDiv.NumParc_Rpd
                                      AND Recebidas.NumParcGer_Rec = RecebePgtoDiv.NumParcGer_Rpd 
                                      AND Recebidas.NumReceb_Rec = RecebePgtoDiv.NumReceb_Rpd 
                                      AND Recebidas.Tipo_Rec = RecebePgtoDiv.Tipo_Rpd 
                                        LEFT JOIN ParametroCobranca
                                             ON  ParametroCobranca.Empresa_pcb = Recebidas.Empresa_rec 
                                             AND ParametroCobranca.Num_pcb = Recebidas.NumPcb_rec
                                         LEFT JOIN BancoContaUsuarios 
                                            ON  BancoContaUsuarios.Empresa_BcoCont = ParametroCobranca.Empresa_pcb 
                                            AND BancoContaUsuarios.Banco_BcoCont = ParametroCobranca.NumeroBanco_pcb 
                                            AND BancoContaUsuarios.Conta_BcoCont = ParametroCobranca.ContaBanco_pcb 
                                            AND BancoContaUsuarios.Usuario_BcoCont = '" + EscaparTexto(usrLogin) + @"' ";
            }

            return @" LEFT JOIN ParametroCobranca 
                                                  ON  ParametroCobranca.Empresa_pcb = Recebidas.Empresa_Rec
                                                  AND ParametroCobranca.Num_pcb     = Recebidas.NumPcb_Rec ";
        }

        /// <summary>
        /// Like the overload above without the bool, but the flag decides whether the user's
        /// BancoContaUsuarios rows are joined. It never adds Recebidas, so the query must contain
        /// it in both branches.
        /// </summary>
        public string LeftJoinOcultaParcelaParametroCobranca(bool blnOcultaParcela, string usrLogin)
        {
            if (blnOcultaParcela)
            {
                // This branch starts with LEFT JOIN directly, with no leading space, so the text
                // it follows must end in whitespace.
                return @"LEFT JOIN ParametroCobranca
                                             ON  ParametroCobranca.Empresa_pcb = Recebidas.Empresa_rec 
                                             AND ParametroCobranca.Num_pcb = Recebidas.NumPcb_rec
                                         LEFT JOIN BancoContaUsuarios 
                                            ON  BancoContaUsuarios.Empresa_BcoCont = ParametroCobranca.Empresa_pcb 
                                            AND BancoContaUsuarios.Banco_BcoCont = ParametroCobranca.NumeroBanco_pcb 
                                            AND BancoContaUsuarios.Conta_BcoCont = ParametroCobranca.ContaBanco_pcb 
                                            AND BancoContaUsuarios.Usuario_BcoCont = '" + EscaparTexto(usrLogin) + @"' ";
            }

            return @" LEFT JOIN ParametroCobranca 
                                                  ON  ParametroCobranca.Empresa_pcb = Recebidas.Empresa_Rec
                                                  AND ParametroCobranca.Num_pcb     = Recebidas.NumPcb_Rec ";
        }

        /// <summary>
        /// Reaches the owners of the units sold: ItensRecebidas is inner joined, so sales without
        /// items drop out, while UnidadeProprietario and Pessoas (alias Proprietarios) are left
        /// joined, so items without an owner stay with NULL owner fields. A sale with several items
        /// or owners appears once per match.
        /// </summary>
        public string InnerJoinFiltroProprietario()
        {
            return @" INNER JOIN ItensRecebidas 
                                           ON VendasRecebidas.Empresa_vrec = ItensRecebidas.Empresa_itr 
                                           AND VendasRecebidas.Obra_VRec = ItensRecebidas.Obra_Itr 
                                           AND VendasRecebidas.Num_VRec = ItensRecebidas.NumVend_Itr
                                       LEFT JOIN UnidadeProprietario 
                                           ON UnidadeProprietario.Empresa_unp = ItensRecebidas.Empresa_itr 
                                           AND UnidadeProprietario.Prod_unp = ItensRecebidas.Produto_Itr
                                           AND UnidadeProprietario.NumPer_unp = ItensRecebidas.CodPerson_Itr 
                                       LEFT JOIN Pessoas AS Proprietarios 
                                           ON Proprietarios.cod_pes = UnidadeProprietario.CodPes_unp ";
        }

        /// <summary>
        /// Adds the people on each sale through VendaRecClientes and joins Pessoas twice on the
        /// same Cliente_Vrc, as ClienteDaVenda and OutrasPessoas; the client filters test
        /// OutrasPessoas. Both joins are inner, so sales with no VendaRecClientes row are dropped,
        /// and a sale with several people repeats once per person.
        /// </summary>
        public string InnerJoinFiltroCliente()
        {
            return @" INNER JOIN VendaRecClientes 
                                        ON VendaRecClientes.Empresa_vrc = VendasRecebidas.Empresa_vrec 
                                        AND VendaRecClientes.Obra_Vrc = VendasRecebidas.Obra_VRec 
                                        AND VendaRecClientes.Num_Vrc = VendasRecebidas.Num_VRec 
                                    INNER JOIN Pessoas AS ClienteDaVenda 
                                        ON ClienteDaVenda.cod_pes = VendaRecClientes.Cliente_Vrc 
                                    INNER JOIN Pessoas AS OutrasPessoas
                                        ON outraspessoas.cod_pes = VendaRecClientes.Cliente_Vrc ";
        }

        /// <summary>
        /// Produces the column list for an installment query, meant to follow SELECT directly (the
        /// first item carries no leading comma) and then be passed as the sql argument of
        /// RetornaConsultaParcelas or RetornaConsultaParcelasFiltros. The plain columns refer to
        /// Pessoas, CustasTipo, Empresas, Obras and ParametroCobranca by name; those queries join
        /// ParametroCobranca only under the alias ParamCobBoletoAvulso, so a ParametroCobranca join
        /// from one of the LeftJoin methods above must also be present.
        /// </summary>
        public string DefinicaoRecebidasTotalizadores()
        {
            var retorno = "";

            // A single Totalizadores instance supplies every computed expression; most calls pass
            // the column alias to give the result.
            var total = new Totalizadores.Totalizadores();

            retorno = total.TotalConfirmadoRecebidas("TotConf");
            retorno += "   , " + total.TotalNaoConfirmadoRecebidas("TotNConf");
            retorno += "   , " + total.TotalRecebidas("ValorParcela");
            retorno += "   , " + total.TotalPrincipalRecebidas("TotPrinc");
            retorno += "   , " + total.TotalJurosParcelaTestaViradaRecebidas("TotJurParc");
            // Where a helper's result is an operand inside a CASE, it is called with "" and the
            // column name comes from the T-SQL "name = expression" form. For types R and A the
            // principal counts as correction: a row of type R with principal 100 and correction 5
            // yields TotCorrec 105, and any other type yields 5.
            retorno += @"   , TotCorrec = 
                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A')
                                            THEN  " + total.TotalPrincipalTestaViradaRecebidas("") + @" 
                                                + 
                                                  " + total.TotalCorrecaoTestaViradaRecebidas("") + @"
                                            ELSE  " + total.TotalCorrecaoTestaViradaRecebidas("") + @"
                                        END ";
            retorno += "   , " + total.TotalMultaRecebidas("TotMulta");
            retorno += "   , " + total.TotalJurosRecebidas("TotJuros");
            retorno += "   , " + total.TotalDescontosRecebidas("TotDesc");
            retorno += "   , " + total.TotalAcrescimoRecebidas("TotAcresc");
            retorno += "   , " + total.TotalCorrecaoAtrasoRecebidas("TotCorrecaoAtr");
            retorno += "   , " + total.TotalTaxaBoletoRecebidas("TotTaxaBol");
            retorno += "   , " + total.TotalDescontoCustasRecebidas("TotDescCusta");
            retorno += "   , " + total.TotalDescontoImpostoRecebidas("TotDescImposto");
            retorno += "   , " + total.TotalJurosParcelaEmbutidoRecebidas("JurosEmb");

            retorno +=
                @"   , AniversarioContr_VRec, Recebidas.Anexos_Rec AS Anexos, JurContrato_VRec 
                                , VendasRecebidas.Status_VRec, VendasRecebidas.IntExt_VRec 
                                , Pessoas.nome_pes, Pessoas.nomeFant_pes , Empresa_Rec 
                                , Tipo_Rec, Descr_Ctp, NumParc_Rec, Data_Rec, ParcType_Rec, DataVenci_Rec, Status_Rec, VlrDescAdiant_Rec ";

            // Principal columns are forced to 0 for types R and A because that principal is
            // already added into the correction columns below; with principal 100 and correction
            // 5, type R gives Valor_Rec 0 and VlCorrecao_Rec 105, another type gives 100 and 5.
            retorno += @"   , Valor_Rec = 
                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') 
                                           THEN 0 
                                           ELSE  " + total.PrincipalNaoConfirmadoTestaViradaRecebidas("") + @"
                                        END ";

            retorno += @"   , ValorConf_Rec = 
                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') 
                                           THEN 0 
                                           ELSE  " + total.PrincipalConfirmadoTestaViradaRecebidas("") + @"
                                        END ";

            // Same R/A rule as TotCorrec, split into the unconfirmed (VlCorrecao_Rec) and
            // confirmed (VlCorrecaoConf_Rec) parts, so the Valor columns and these columns stay
            // complementary.
            retorno += @"   , VlCorrecao_Rec = 
                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') 
                                           THEN  " + total.PrincipalNaoConfirmadoTestaViradaRecebidas("") + @"
                                              + 
                                                 " + total.CorrecaoNaoConfirmadoTestaViradaRecebidas("") + @"
                                           ELSE  " + total.CorrecaoNaoConfirmadoTestaViradaRecebidas("") + @" 
                                        END ";

            retorno += @"   , VlCorrecaoConf_Rec = 
                                        CASE WHEN Recebidas.Tipo_Rec IN ('R', 'A') 
                                           THEN  " + total.PrincipalConfirmadoTestaViradaRecebidas("") + @" 
                                              +  
                                                 " + total.CorrecaoConfirmadoTestaViradaRecebidas("") + @"
                                           ELSE  " + total.CorrecaoConfirmadoTestaViradaRecebidas("") + @"
                                        END ";

            // Interest and conditional-discount expressions are aliased by the helper argument,
            // unlike the CASE columns above.
            retorno += @"   ,  " + total.JurosParcelaNaoConfirmadoTestaViradaRecebidas("VlJurosParc_Rec") + @"
                                 ,  " + total.JurosParcelaConfirmadoTestaViradaRecebidas("VlJurosParcConf_Rec") + @"
                                 ,  " + total.TotalDescontoCondicional("TotDescCondic") + " ";

            // Most plain columns are unqualified and resolve only while just one joined table has
            // a column of that name; adding a join with an overlapping column name makes the query
            // ambiguous.
            retorno +=
                @"   , VlMulta_Rec, VlMultaConf_Rec, VlJuros_Rec, VlJurosConf_Rec, VlDesconto_Rec, VlDescontoConf_Rec, VlAcres_Rec, VlAcresConf_Rec 
                                , NumReceb_Rec, OrigParc_Rec, User_Rec, PorcentVl_Rec, NumVend_Rec, Obra_Rec, Cliente_Rec 
                                , UserDesc_Rec, TotParc_Rec, JurosParc_Rec, IdxReaj_Rec, ValorResiduo_Rec, GrupoIdx_Rec, DtIdxParc_Rec 
                                , DtCalReaj_Rec, AmortParc_Rec, DtParc_Rec, DtJurParc_Rec, ComoParc_Rec, NumParcGer_Rec
                                , Cap_Rec , EParte_Rec, VlCorrecaoAtr_Rec, VlCorrecaoAtrConf_Rec, VlTaxaBol_Rec, BegEndParc_Rec 
                                , VlTaxaBolConf_Rec, Anexos_Rec, OrigemCusta_Rec, ValDescontoCusta_Rec, ValDescontoCustaConf_Rec 
                                , CobrarMulta_Rec, CobrarJurosAtr_Rec, CobrarTxAdm_Rec, CobrarImposto_Rec, CobrarCorrecao_Rec 
                                , CobrarCPMF_Rec, RepassarLocador_Rec, ValDescontoImposto_Rec, ValDescontoImpostoConf_Rec, TotParcGrupo_Rec
                                , DataCad_Rec, DtJurosComJuros_Rec, Obs_Rec, VendasRecebidas.StatusCobranca_vrec, Desc_emp, descr_obr, DataSegJuros_Rec, PorcSegJuros_Rec 
                                , CarenciaAtraso_Rec, CarenciaAtrasoCorrecao_Rec, CobrarJurosProRata_Rec, TipoSeguro_Rec, CobrarJurosProRataPrimeiroMes_Rec 
                                , ValDescontoCondicional_Rec, ValDescontoCondicionalConf_Rec, DataIniPeriodoAluguel_Rec, VendasRecebidas.TipoVenda_VRec, NumPcb_Rec, ParametroCobranca.Descr_pcb ";

            return retorno;
        }

        /// <summary>
        /// Opening predicate with no leading AND, so it must come first after WHERE; strVisao has
        /// to include its parentheses, e.g. "(1,2)", or ArgumentException is thrown.
        /// </summary>
        public string FiltroNormal(string strVisao)
        {
            return @" (VendasRecebidas.TipoVenda_VRec IN " + ValidarListaEntreParenteses(strVisao) + ") ";
        }

        /// <summary>
        /// Tipo_Vrc 0 selects one kind of sale participant, 1 and 2 in the next two methods select
        /// the others; all three need the OutrasPessoas alias from InnerJoinFiltroCliente. No
        /// wildcards are added, so the caller supplies any % or _ in strCliente, and those
        /// characters act as LIKE patterns because only quotes are escaped.
        /// </summary>
        public string FiltroTitular(string strCliente)
        {
            return @" AND (Tipo_Vrc = 0 AND OutrasPessoas.nome_pes LIKE ('" + EscaparTexto(strCliente) + "'))";
        }

        public string FiltroNaoTitular(string strCliente)
        {
            return @" AND (Tipo_Vrc = 1 AND OutrasPessoas.nome_pes LIKE ('" + EscaparTexto(strCliente) + "'))";
        }

        public string FiltroAvalista(string strCliente)
        {
            return @" AND (Tipo_Vrc = 2 AND OutrasPessoas.nome_pes LIKE ('" + EscaparTexto(strCliente) + "'))";
        }

        /// <summary>
        /// Needs the Proprietarios alias from InnerJoinFiltroProprietario; a left-joined item with
        /// no owner has a NULL name and never matches.
        /// </summary>
        public string FiltroProprietario(string strCliente)
        {
            return @" AND Proprietarios.nome_pes LIKE ('" + EscaparTexto(strCliente) + "')";
        }

        /// <summary>
        /// Matches either an owner or any sale participant, so both the owner joins and the client
        /// joins must be present.
        /// </summary>
        public string FiltroTodasAsOpcoes(string strCliente)
        {
            return @" AND (Proprietarios.nome_pes LIKE ('" + EscaparTexto(strCliente) + "') OR OutrasPessoas.nome_pes LIKE ('" + EscaparTexto(strCliente) + "'))";
        }

        /// <summary>
        /// Returns the same predicates as the five methods above chosen by number: 0, 1 and 2 for
        /// participant types, 3 for owner, 4 for owner or participant; any other number adds no
        /// filter.
        /// </summary>
        public string FiltroCliente(string strCliente, int option)
        {
            switch (option)
            {
                case 0:
                    return @" AND (Tipo_Vrc = 0 AND OutrasPessoas.nome_pes LIKE ('" + EscaparTexto(strCliente) + "'))";
                case 1:
                    return @" AND (Tipo_Vrc = 1 AND OutrasPessoas.nome_pes LIKE ('" + EscaparTexto(strCliente) + "'))";
                case 2:
                    return @" AND (Tipo_Vrc = 2 AND OutrasPessoas.nome_pes LIKE ('" + EscaparTexto(strCliente) + "'))";
                case 3:
                    return @" AND Proprietarios.nome_pes LIKE ('" + EscaparTexto(strCliente) + "')";
                case 4:
                    return @" AND (Proprietarios.nome_pes LIKE ('" + EscaparTexto(strCliente) + "') OR OutrasPessoas.nome_pes LIKE ('" + EscaparTexto(strCliente) + "'))";
                default:
                    return "";
            }
        }

        /// <summary>
        /// Returns the joins that the predicate of FiltroCliente with the same option needs, so
        /// both calls must get the same option: 0 to 2 add only the participant aliases, 3 only
        /// Proprietarios, 4 both. Outside 0 to 4 both methods return empty text, which keeps them
        /// consistent.
        /// </summary>
        public string JoinFiltroCliente(int option)
        {
            var joinFiltroProprietario = @" INNER JOIN ItensRecebidas 
                                           ON VendasRecebidas.Empresa_vrec = ItensRecebidas.Empresa_itr 
                                           AND VendasRecebidas.Obra_VRec = ItensRecebidas.Obra_Itr 
                                           AND VendasRecebidas.Num_VRec = ItensRecebidas.NumVend_Itr
                                       LEFT JOIN UnidadeProprietario 
                                           ON UnidadeProprietario.Empresa_unp = ItensRecebidas.Empresa_itr 
                                           AND UnidadeProprietario.Prod_unp = ItensRecebidas.Produto_Itr
                                           AND UnidadeProprietario.NumPer_unp = ItensRecebidas.CodPerson_Itr 
                                       LEFT JOIN Pessoas AS Proprietarios 
                                           ON Proprietarios.cod_pes = UnidadeProprietario.CodPes_unp ";

            var joinFiltroCliente = @" INNER JOIN VendaRecClientes 
                                        ON VendaRecClientes.Empresa_vrc = VendasRecebidas.Empresa_vrec 
                                        AND VendaRecClientes.Obra_Vrc = VendasRecebidas.Obra_VRec 
                                        AND VendaRecClientes.Num_Vrc = VendasRecebidas.Num_VRec 
                                    INNER JOIN Pessoas AS ClienteDaVenda 
                                        ON ClienteDaVenda.cod_pes = VendaRecClientes.Cliente_Vrc 
                                    INNER JOIN Pessoas AS OutrasPessoas
                                        ON outraspessoas.cod_pes = VendaRecClientes.Cliente_Vrc ";

            switch (option)
            {
                case 0:
                    return joinFiltroCliente;
                case 1:
                    return joinFiltroCliente;
                case 2:
                    return joinFiltroCliente;
                case 3:
                    return joinFiltroProprietario;
                case 4:
                    // Option 4 joins both one-to-many paths, so one installment can repeat for
                    // every participant and item combination; SelectDistinct can collapse such
                    // repeats.
                    return joinFiltroCliente + joinFiltroProprietario;
                default:
                    return "";
            }
        }

        /// <summary>
        /// The list goes inside IN as given, e.g. "'R','A'"; each item must be an integer or a
        /// quoted literal, or ArgumentException is thrown.
        /// </summary>
        public string FiltroTipoParcelas(string strTipoParcelas)
        {
            return @"      AND (Recebidas.Tipo_Rec IN (" + ValidarLista(strTipoParcelas) + "))";
        }

        /// <summary>
        /// Keeps only rows whose bank account has no BancoContaUsuarios row for the user, as joined
        /// by the true branch of the OcultaParcela joins; use this form when a WHERE already
        /// exists.
        /// </summary>
        public string FiltroANDBancoContaOcultaParcela(bool blnOcultaParcela)
        {
            if (blnOcultaParcela)
            {
                return @" AND BancoContaUsuarios.Conta_BcoCont IS NULL ";
            }

            return "";
        }

        /// <summary>
        /// Same test as FiltroANDBancoContaOcultaParcela, starting the WHERE clause itself; call
        /// only one of the two, matching whether the query already has a WHERE.
        /// </summary>
        public string FiltroWHEREBancoContaOcultaParcela(bool blnOcultaParcela)
        {
            if (blnOcultaParcela)
            {
                return @" WHERE BancoContaUsuarios.Conta_BcoCont IS NULL ";
            }
            return "";
        }

        /// <summary>
        /// BETWEEN includes both ends; the dates are sent as quoted text, so the server's date
        /// settings decide how that text is read.
        /// </summary>
        public string FiltroPeriodo(string dataInicial, string dataFinal)
        {
            return @"      AND (Recebidas.Data_Rec BETWEEN '" + EscaparTexto(dataInicial) + "' AND '" + EscaparTexto(dataFinal) + "') ";
        }

        /// <summary>
        /// Wraps a full query as a derived table aliased Recebidas and removes duplicate rows; SQL
        /// Server needs every column of the inner query to have a unique name for SELECT * over it
        /// to work.
        /// </summary>
        public string SelectDistinct(string sql)
        {
            return "SELECT DISTINCT * FROM (" + sql + ") AS Recebidas";
        }

        /// <summary>
        /// Lists payments with their split shares and card data. It selects RecebePgtoCartao
        /// columns without joining that table, so LeftJoinRecebPgtoCartao must be appended before
        /// the query runs. The VendasRecebidas join uses unqualified column names on its side.
        /// </summary>
        public string SelectRecebPgtoGeral()
        {
            var total = new Totalizadores.Totalizadores();

            return @"SELECT RecebePgto.*, RecebePgtoDiv.PercentValor_Rpd 
                                 , " + total.PrincipalTestaViradaRecebePgtoDiv("PercentPrinc_Rpd") + @"
                                 , RecebePgtoDiv.Cap_Rpd 
                                 , RecebePgtoDiv.CapCorrecaoAtr_Rpd, RecebePgtoDiv.CapJuros_Rpd 
                                 , RecebePgtoDiv.CapCorrecao_Rpd, RecebePgtoDiv.CapMulta_Rpd 
                                 , RecebePgtoDiv.CapJurosAtr_Rpd, RecebePgtoDiv.CapAcrescimo_Rpd 
                                 , RecebePgtoDiv.CapDesconto_Rpd, RecebePgtoDiv.CapTaxaBol_Rpd 
                                 , RecebePgtoDiv.CapDescontoCusta_Rpd, VendasRecebidas.StatusCobranca_vrec 
                                 , RecebePgtoDiv.CapRepasse_Rpd, RecebePgtoDiv.CapDescontoCondicional_Rpd 
                                 , RecebePgtoCartao.NumTerminal_rpc, RecebePgtoCartao.NSU_rpc, RecebePgtoCartao.NumReferencia_rpc 
                                 , RecebePgtoCartao.CodAutorizacao_rpc, RecebePgtoCartao.ValorTaxaCartao_rpc, RecebePgtoCartao.Modalidade_rpc 
                                FROM RecebePgtoDiv INNER JOIN RecebePgto 
                                     ON  RecebePgtoDiv.Empresa_Rpd  = RecebePgto.Empresa_rpg 
                                     AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg 
                                     AND RecebePgtoDiv.TipoRpg_Rpd  = RecebePgto.Tipo_Rpg 
                                     AND RecebePgtoDiv.NumCont_Rpd  = RecebePgto.NumCont_Rpg 
                                INNER JOIN VendasRecebidas 
                                     ON  RecebePgtoDiv.Empresa_Rpd = Empresa_VRec 
                                     AND RecebePgtoDiv.Obra_Rpd    = Obra_VRec 
                                     AND RecebePgtoDiv.NumVend_Rpd = Num_VRec ";
        }

        /// <summary>
        /// Left join, so payments with no card record keep their row with NULL card columns.
        /// </summary>
        public string LeftJoinRecebPgtoCartao()
        {
            return @" LEFT JOIN RecebePgtoCartao 
                                    ON RecebePgtoCartao.Empresa_rpc = RecebePgto.Empresa_rpg
                                    AND RecebePgtoCartao.NumReceb_rpc = RecebePgto.NumReceb_Rpg 
                                    AND RecebePgtoCartao.Tipo_rpc = RecebePgto.Tipo_Rpg 
                                    AND RecebePgtoCartao.NumCont_rpc = RecebePgto.NumCont_Rpg ";
        }

        /// <summary>
        /// Limits payment splits to the company and work pairs that Fn_ListEmpObr returns for the
        /// comma-separated text, whose Empresa and Obra columns are compared with RecebePgtoDiv;
        /// the list is escaped as one quoted string, not validated item by item.
        /// </summary>
        public string InnerJoinMultiEmpresas(string strObrasEscolhidas)
        {
            return @"     INNER JOIN Fn_ListEmpObr('" + EscaparTexto(strObrasEscolhidas) + @"',',') Filtro 
                                        ON Filtro.Obra =  Obra_Rpd 
                                        AND Filtro.Empresa = Empresa_Rpd";
        }

        /// <summary>
        /// Starts with AND and no leading space, so it must follow an existing condition and text
        /// that ends in whitespace; the bounds are inclusive.
        /// </summary>
        public string FiltroPeriodoRecebePgtoProrrogaChq(string dataInicial, string dataFinal)
        {
            return @"AND (RecebePgto.ProrrogaChq_Rpg Between '" + EscaparTexto(dataInicial) + "' And '" + EscaparTexto(dataFinal) + "') ";
        }

        /// <summary>
        /// Opens the WHERE clause for one installment's payment splits. Sale, installment number,
        /// company and generated-installment number must arrive as literals and are validated,
        /// while work, parcel type and type are raw text that this method quotes and escapes
        /// itself.
        /// </summary>
        public string FiltroNotaFiscal(string notaVenda, string notaNumParc, string notaObra, string notaEmpresa,
            string notaParcType, string notaTipo, string notaNumParcGer)
        {
            return @" WHERE (((RecebePgtoDiv.NumVend_Rpd)   = " + ValidarValor(notaVenda) + @")  
                                    AND ((RecebePgtoDiv.NumParc_Rpd)   = " + ValidarValor(notaNumParc) + @")  
                                    AND ((RecebePgtoDiv.Obra_Rpd)      ='" + EscaparTexto(notaObra) + @"') 
                                    AND ((RecebePgtoDiv.Empresa_Rpd)   = " + ValidarValor(notaEmpresa) + @") 
                                    AND ((RecebePgtoDiv.ParcType_Rpd)  ='" + EscaparTexto(notaParcType) + @"') 
                                    AND ((RecebePgtoDiv.Tipo_Rpd)      ='" + EscaparTexto(notaTipo) + @"') 
                                    AND ((RecebePgtoDiv.NumParcGer_Rpd)= " + ValidarValor(notaNumParcGer) + @"))";
        }

        /// <summary>
        /// Builds the full installment query: sql is the column list placed after SELECT (for
        /// example from DefinicaoRecebidasTotalizadores), and empresa is the company and work list
        /// handed to Fn_ListEmpObr, which limits Recebidas to those pairs. The query has no WHERE,
        /// so callers append any filters. Every table is read WITH(NOLOCK).
        /// </summary>
        public string RetornaConsultaParcelas(string sql, string empresa)
        {
            // The VendasVinculo subquery maps each sale to its main linked sale: for a row linking
            // A to main B, the first SELECT gives A to B and the second B to B, so both A and B
            // report B in the _vvc columns, while unlinked sales get NULLs. When PesVenda has no
            // row, the ISNULL defaults report postal boleto as 1 and email boleto as 0.
            return @"Select " + sql + @" , 
                    TipoVenc.Cod_tv, TipoVenc.Descr_tv, TipoVenc.Freq_tv, TipoVenc.Fixo_tv, TipoVenc.Dia_tv, TipoVenc.Interv_tv, TipoVenc.TipoInt_tv  , 
                    TipoVenc.TipoCont_tv, TipoVenc.Inicio_tv, TipoVenc.Util_tv, TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv  , Obras.ValidaFeriado_Obr, Indices.Tipo_idx, 
                    Empresa_vvc, Obra_vvc, NumVend_vvc  , TipoValor_dcv, Valor_dcv, ReferenciaDataLimite_dcv, Dia_dcv , 
                    ISNULL(PesVenda.RecebeBoletoCorreio_pven, CAST(1 As BIT)) As RecebeBoletoCorreio_pven , 
                    ISNULL(PesVenda.RecebeBoletoEmail_pven, CAST(0 As BIT)) As RecebeBoletoEmail_pven , 
                    Obras.NumPcbAvulso_obr, ParamCobBoletoAvulso.Descr_pcb As DescrPcbAvulso  
                    FROM   VendasRecebidas WITH(NOLOCK)  INNER JOIN Recebidas WITH(NOLOCK)      
                        On  VendasRecebidas.Empresa_VRec = Recebidas.Empresa_Rec      
                        And VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec                                                                                                                  
                        And VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec  
                    INNER JOIN Obras WITH(NOLOCK) 
                        On VendasRecebidas.Empresa_vrec = Obras.Empresa_obr 
                        And VendasRecebidas.Obra_VRec = Obras.cod_obr   
                    INNER JOIN TipoVenc WITH(NOLOCK) 
                        On Recebidas.ComoParc_Rec = TipoVenc.cod_tv    
                    INNER JOIN Indices WITH(NOLOCK) On Recebidas.IdxReaj_Rec = Indices.Cod_idx    
                    INNER JOIN Pessoas WITH(NOLOCK) On Pessoas.Cod_pes = Recebidas.Cliente_Rec  
                    LEFT JOIN CustasTipo WITH(NOLOCK) On CustasTipo.Num_Ctp = Recebidas.NumCtp_Rec  
                    INNER JOIN Fn_ListEmpObr('" + EscaparTexto(empresa) + @"',',') AS Filtro    ON Filtro.Obra = Recebidas.Obra_rec    
                        AND Filtro.Empresa = Recebidas.Empresa_rec INNER JOIN Empresas WITH(NOLOCK) 
                        ON Empresas.Codigo_emp = VendasRecebidas.Empresa_vrec 
                    LEFT JOIN (    
                        SELECT EmpresaLink_vvc, ObraLink_vvc, NumVendLink_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo WITH(NOLOCK)    
                        UNION    
                        SELECT Empresa_vvc, Obra_vvc, NumVend_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc 
                        FROM VendasVinculo WITH(NOLOCK) ) VendasVinculo    
                            ON VendasVinculo.EmpresaLink_vvc = VendasRecebidas.Empresa_vrec   
                            AND VendasVinculo.ObraLink_vvc = VendasRecebidas.Obra_vrec   
                            AND VendasVinculo.NumVendLink_vvc = VendasRecebidas.Num_vrec LEFT JOIN DescontoCondicionalVinculado WITH(NOLOCK)     
                            ON  Recebidas.Empresa_rec = Empresa_dcv     
                            AND Recebidas.Obra_rec = Obra_dcv     
                            AND Recebidas.NumVend_rec = NumVend_dcv     
                            AND Recebidas.NumParc_rec = NumParc_dcv     
                            AND Recebidas.NumParcGer_rec = NumParcGer_dcv     
                            AND Recebidas.Tipo_rec = Tipo_dcv LEFT JOIN PesVenda WITH(NOLOCK)      
                            ON PesVenda.CodPes_pven = VendasRecebidas.Cliente_VRec 
                        LEFT JOIN ParametroCobranca AS ParamCobBoletoAvulso WITH(NOLOCK)      
                            ON ParamCobBoletoAvulso.Empresa_pcb = Obras.Empresa_obr      
                            AND ParamCobBoletoAvulso.Num_pcb = Obras.NumPcbAvulso_obr ";
        }

        /// <summary>
        /// Same SELECT and FROM as RetornaConsultaParcelas on one line, so a change to the joins of
        /// one needs the same change in the other. strNotas (such as InnerJoinNotas output) and
        /// strJoinFiltroCliente (such as JoinFiltroCliente output) are appended after the fixed
        /// joins in that order. strFiltro follows WHERE directly, so it must open with a predicate,
        /// such as FiltroNormal output, followed by the AND-prefixed filters; an empty strFiltro
        /// leaves a bare WHERE.
        /// </summary>
        public string RetornaConsultaParcelasFiltros(string sql, string empresa, string strNotas,
            string strJoinFiltroCliente, string strFiltro)
        {
            return @" Select " + sql + @" , TipoVenc.Cod_tv, TipoVenc.Descr_tv, TipoVenc.Freq_tv, TipoVenc.Fixo_tv, TipoVenc.Dia_tv, TipoVenc.Interv_tv, TipoVenc.TipoInt_tv  , TipoVenc.TipoCont_tv, TipoVenc.Inicio_tv, TipoVenc.Util_tv, TipoVenc.AtInat_tv, TipoVenc.Anexos_Tv, TipoVenc.AntProrr_tv  , Obras.ValidaFeriado_Obr, Indices.Tipo_idx, Empresa_vvc, Obra_vvc, NumVend_vvc  , TipoValor_dcv, Valor_dcv, ReferenciaDataLimite_dcv, Dia_dcv , ISNULL(PesVenda.RecebeBoletoCorreio_pven, CAST(1 As BIT)) As RecebeBoletoCorreio_pven , ISNULL(PesVenda.RecebeBoletoEmail_pven, CAST(0 As BIT)) As RecebeBoletoEmail_pven , Obras.NumPcbAvulso_obr, ParamCobBoletoAvulso.Descr_pcb As DescrPcbAvulso  FROM   VendasRecebidas WITH(NOLOCK)  INNER JOIN Recebidas WITH(NOLOCK)  On  VendasRecebidas.Empresa_VRec = Recebidas.Empresa_Rec  And VendasRecebidas.Obra_VRec = Recebidas.Obra_Rec  And VendasRecebidas.Num_VRec = Recebidas.NumVend_Rec  INNER JOIN Obras WITH(NOLOCK) On VendasRecebidas.Empresa_vrec = Obras.Empresa_obr And VendasRecebidas.Obra_VRec = Obras.cod_obr   INNER JOIN TipoVenc WITH(NOLOCK) On Recebidas.ComoParc_Rec = TipoVenc.cod_tv    INNER JOIN Indices WITH(NOLOCK) On Recebidas.IdxReaj_Rec = Indices.Cod_idx    INNER JOIN Pessoas WITH(NOLOCK) On Pessoas.Cod_pes = Recebidas.Cliente_Rec  LEFT JOIN CustasTipo WITH(NOLOCK) On CustasTipo.Num_Ctp = Recebidas.NumCtp_Rec  INNER JOIN Fn_ListEmpObr('" + EscaparTexto(empresa) + @"',',') AS Filtro  ON Filtro.Obra = Recebidas.Obra_rec  AND Filtro.Empresa = Recebidas.Empresa_rec INNER JOIN Empresas WITH(NOLOCK) ON Empresas.Codigo_emp = VendasRecebidas.Empresa_vrec LEFT JOIN(  SELECT EmpresaLink_vvc, ObraLink_vvc, NumVendLink_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo WITH(NOLOCK)  UNION  SELECT Empresa_vvc, Obra_vvc, NumVend_vvc, Empresa_vvc, Obra_vvc, NumVend_vvc FROM VendasVinculo WITH(NOLOCK) ) VendasVinculo  ON VendasVinculo.EmpresaLink_vvc = VendasRecebidas.Empresa_vrec AND VendasVinculo.ObraLink_vvc = VendasRecebidas.Obra_vrec AND VendasVinculo.NumVendLink_vvc = VendasRecebidas.Num_vrec LEFT JOIN DescontoCondicionalVinculado WITH(NOLOCK)  ON  Recebidas.Empresa_rec = Empresa_dcv  AND Recebidas.Obra_rec = Obra_dcv  AND Recebidas.NumVend_rec = NumVend_dcv  AND Recebidas.NumParc_rec = NumParc_dcv  AND Recebidas.NumParcGer_rec = NumParcGer_dcv  AND Recebidas.Tipo_rec = Tipo_dcv LEFT JOIN PesVenda WITH(NOLOCK)  ON PesVenda.CodPes_pven = VendasRecebidas.Cliente_VRec LEFT JOIN ParametroCobranca AS ParamCobBoletoAvulso WITH(NOLOCK)  ON ParamCobBoletoAvulso.Empresa_pcb = Obras.Empresa_obr  AND ParamCobBoletoAvulso.Num_pcb = Obras.NumPcbAvulso_obr " + 
            strNotas + strJoinFiltroCliente + @"
            WHERE " + strFiltro;
        }
    }
}
