/*
 * Reads and writes the parcel-type table Parcelas, and the records that refer to a parcel type, on
 * SQL Server through Dapper. Every query is parameterized by the type code, or by a company, obra
 * or number, and is passed the inherited UAUTransaction, so reads and writes share that
 * transaction. Single lookups return the first row or null, and list methods return Dapper's
 * sequence. The "Verifica" methods reduce a lookup to a string, bool or null for callers to test.
 * ConsultarSeTipoFoiUtilizado probes a fixed list of tables to find where a type code is still
 * referenced, while the Deletar and LimpaCampo methods remove or detach the links of a type.
 */
using Dapper;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Dto.Models;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Data;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.ContratosVendas.Services.SqlServer
{
    [SqlServerNameAttribute]
    public class TiposParcelasService : UauSqlServiceBase, ITiposParcelasService
    {
        /// <summary>
        /// Passes the caller's transaction to the base class; the methods below hand the inherited
        /// UAUTransaction to every Dapper call.
        /// </summary>
        public TiposParcelasService(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// The CreateNew methods give callers the concrete entity classes behind their interfaces.
        /// Inserir, Alterar and Deletar convert with "as", so an interface object of any other
        /// class reaches Insert, Update or Delete as null.
        /// </summary>
        public IParcelas CreateNewParcelas() => new Parcelas();
        public IParametroCobrancaObraTipoParc CreateNewParametroCobrancaObraTipoParc() => new ParametroCobrancaObraTipoParc();
        public IParcelasMeioRecebimento CreateNewParcelasMeioRecebimento() => new ParcelasMeioRecebimento();
        /// <summary>
        /// The list factories return empty lists exposed as IEnumerable of the interface through
        /// covariance, so callers start from an empty sequence rather than null.
        /// </summary>
        public IEnumerable<IParametroCobrancaObraTipoParc> CreateNewListParametroCobrancaObraTipoParc() => new List<ParametroCobrancaObraTipoParc>();
        public IEnumerable<IParcelasMeioRecebimento> CreateNewListParcelasMeioRecebimento() => new List<ParcelasMeioRecebimento>();


        /// <summary>
        /// Lists every parcel type with its movement-category and CAP descriptions. Both joins are
        /// LEFT JOINs, so a type with no category or CAP, or with a code that matches no row, still
        /// appears with a null description.
        /// </summary>
        public IEnumerable<IParcelasCatMovFinCAPDto> Consultar()
        {
            var query = $@"SELECT 
                                     p.*,
                                     cmf.Desc_cmf as DescricaoCategMovFin,
                                     cger.Desc_cger as DescricaoCap
                                 FROM Parcelas p
                                 LEFT JOIN CategoriasDeMovFin AS cmf ON cmf.Codigo_cmf = p.CategMovFin_par
                                 LEFT JOIN CAP AS cger ON cger.Codigo_cger = p.Cap_par
                                ";
            return UAUConnection.Query<ParcelasCatMovFinCAPDto>(query, transaction: UAUTransaction);
        }

        /// <summary>
        /// These are thin wrappers over the base class's generic Insert, Update and Delete for the
        /// Parcelas entity; Inserir returns the long that Insert produces.
        /// </summary>
        public long InserirParcelas(IParcelas obj) => Insert<Parcelas>(obj as Parcelas);
        public void AlterarParcelas(IParcelas obj) => Update<Parcelas>(obj as Parcelas);
        public void DeletarParcelas(IParcelas obj) => Delete<Parcelas>(obj as Parcelas);

        /// <summary>
        /// Fetches the full Parcelas row for a type code, or null when FirstOrDefault finds no row.
        /// </summary>
        public IParcelas ConsultarParcelasPorPK(string tipoParcela)
        {
            var query = $@"SELECT *
                                 FROM Parcelas p
                                 WHERE p.Tipo_par = @TipoParcela
                                ";
            return this.UAUConnection.Query<Parcelas>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Reports whether ConfigParcelasVendaAuto holds any row for the type. Dapper builds an
        /// object for each row returned, so the result is true as soon as one row matches
        /// Tipo_cpva, whatever the mapped properties hold.
        /// </summary>
        public bool VerificaConsultarOcorrenciaAutomaticaParcela(string tipoParcela)
        {
            var query = $@"SELECT
	                            NumMva_cpva 
                            FROM ConfigParcelasVendaAuto
                            WHERE Tipo_cpva = @TipoParcela
                            ";

            var result = this.UAUConnection.Query<OcorrenciaAutomaticaParcela>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();

            if (result is null)
            {
                return false;
            }

            return true;
        }
        /// <summary>
        /// Returns the first OcorrenciaAutomaticaParcela row for the type, or null. The query has
        /// no ORDER BY, so when several rows match, which one comes back is not fixed.
        /// </summary>
        public IOcorrenciaAutomaticaParcela ConsultarOcorrenciaAutomaticaParcela(string tipoParcela)
        {
            var query = $@"SELECT *
                                FROM OcorrenciaAutomaticaParcela 
                                WHERE TipoPar_oap = @TipoParcela
                                ";
            return this.UAUConnection.Query<OcorrenciaAutomaticaParcela>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Removes the given entity through the base Delete, after the same "as" conversion as the
        /// other Deletar wrappers.
        /// </summary>
        public void DeletarOcorrenciaAutomaticaParcela(IOcorrenciaAutomaticaParcela obj)
        {
            Delete<OcorrenciaAutomaticaParcela>(obj as OcorrenciaAutomaticaParcela);
        }

        /// <summary>
        /// Deletes every ParametroCobrancaObraTipoParc link of the type across all companies and
        /// obras in one statement; Query runs the DELETE and its empty result is discarded.
        /// </summary>
        public void DeletarParametroCobrancaObraTipoParc(string tipoParcela)
        {
            var query = $@" DELETE FROM ParametroCobrancaObraTipoParc 
                              WHERE TipoParc_pot = @TipoParcela ";

            this.UAUConnection.Query(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction);
        }

        /// <summary>
        /// This is a single-row lookup by type only, so when the type is linked in several obras it
        /// returns just one link, in no fixed order. The overload at the end also filters by
        /// company and obra and returns all matches.
        /// </summary>
        public IParametroCobrancaObraTipoParc ConsultarParametroCobrancaObraTipoParc(string tipoParcela)
        {
            var query = "SELECT *  FROM ParametroCobrancaObraTipoParc WHERE TipoParc_pot = @TipoParcela  ";
            return this.UAUConnection.Query<ParametroCobrancaObraTipoParc>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Returns the Num_ccve of the first ConfigCapVendaEmpresa row tied to the type as a
        /// string, or null when none is tied; a number 7 comes back as "7".
        /// </summary>
        public string ConsultarConfigCapVendaEmpresa(string tipoParcela)
        {
            var query = $@"SELECT 
                                    Num_ccve
                                 FROM ConfigCapVendaEmpresa
                                 WHERE TipoPar_ccve = @TipoParcela
                            ";
            var result = this.UAUConnection.Query<ConfigCapVendaEmpresa>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();

            if (result is null)
            {
                return null;
            }

            return result.Num_ccve.ToString();
        }

        /// <summary>
        /// Detaches the type from ConfigCapVendaEmpresa by setting TipoPar_ccve to NULL on every
        /// row that holds it, while keeping the rows themselves. Afterwards,
        /// ConsultarConfigCapVendaEmpresa for the same type returns null.
        /// </summary>
        public void LimpaCampoConfigCapEmpresa(string tipoParcela)
        {
            var query = $@"UPDATE ConfigCapVendaEmpresa 
                                SET TipoPar_ccve = NULL 
                                WHERE TipoPar_ccve = @TipoParcela
                            ";
            this.UAUConnection.Query(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// This is the full-row counterpart of VerificaConsultarOcorrenciaAutomaticaParcela over
        /// the same table and filter, returning the first match or null.
        /// </summary>
        public IConfigParcelasVendaAuto ConsultarConfigParcelasVendaAuto(string tipoParcela)
        {
            var query = $@"SELECT *
                            FROM ConfigParcelasVendaAuto
                            WHERE Tipo_cpva = @TipoParcela
                            ";

            return this.UAUConnection.Query<ConfigParcelasVendaAuto>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Returns the name of the first table in the list below that still contains the type code
        /// in its paired column, or an empty string when none does. Callers can use it both to tell
        /// a used type from an unused one and to name where it is used.
        /// </summary>
        public string ConsultarSeTipoFoiUtilizado(string tipoParcela)
        {
            // Each row pairs a table name (column 0) with the column in that table that stores a
            // parcel type (column 1). Row order decides which table is reported when the code
            // appears in several of them.
            var tableVerificationField = new string[,] {
            {"ContasReceber","Tipo_Prc"},
            {"ContasReceberCalc","Tipo_crc"},
            {"ContasReceberHist","Tipo_Prc"},
            {"CustaProprietarioRecebPtoDiv","TipoRpd_cprd"},
            {"CustasProprietarioContasReceber","TipoPar_cpcr"},
            {"CustasProprietarioDesconto ","TipoDct_cpds"},
            {"DescontoCustas","Tipo_Dct"},
            {"ModVenParcela","TipoPar_MvPar"},
            {"ModVenParcelaViab","TipoPar_Mvpv"},
            {"PlanRecProd","TipoParc_Pr"},
            {"PlanRecProdExe","TipoParc_Pr"},
            {"PlanRecProdGe","TipoParc_Pr"},
            {"PropostaLogParc","TipoPar_plp"},
            {"PropostaModeloParc","TipoPar_pmp"},
            {"PropostaParcela","Tipo_pPar"},
            {"RecebAuto","TipoPrc_Rea"},
            {"RecebAutoConfirmado","TipoPrc_Rea"},
            {"RecebePgtoDiv","Tipo_Rpd"},
            {"Recebidas","Tipo_Rec"},
            {"TaxaBoleto","TipoPrc_Txb"},
            {"VendaDescontoImposto","TipoParc_vdi"},
            {"VendaDescontoImpostoHist","TipoParc_vdih"},
            {"VendaDistratoCustaSeg","Tipo_vdcs"},
            {"VendaPlanejParametro ","TipoPar_vpp"},
            {"VendasLogParc","Tipo_Vlp"},
            {"VendasLogParcHist","Tipo_Vlp"},
            {"VendRecLogParc","Tipo_Vrl"},
            {"MapaResolucaoParcela","TipoParc_mrp"},
            {"ParcelasForaReceitaViabil","TipoPar_pfrv"},
            {"ProjetoVIABIL","TipoParcelaFinanciamento_viab"},
            {"SecuritizacaoParcelaDesconsiderada","TipoPar_secpar"},
            {"ConfigSeguroAutoParc","TipoPar_csap"},
            {"ConfigCobrancaAutoTipoParc","TipoParGerar_ccatp"},
            {"VendaDistratoDesconto","TipoPar_vdc"},
            {"VendaModeloDistratoDesconto","TipoPar_vmdc"},
            {"CampanhaDescontoParcelas","TipoPar_cdp"},
            {"CampanhaDescontoParcelas","TipoPar_cdp"},
            {"ConfigGestaoFinImob","TipoParcelaCorrecao_cgfi"},
            {"ConfigGestaoFinImob","TipoParcelaResidual_cgfi"},
            {"ConfigGestaoFinImobParcelasPosFin","TipoPar_cgpos"},
            {"ConfigGestaoFinImobParcelasPreFin","TipoPar_cgpre"},
            {"ConfigGestaoFinImobParcelasRecebidas","Tipo_cgpr"},
            {"VendaCarteiraReceberRecebida","Tipo_vcr"},
            {"VendaCarteiraParcela","Parcela_vcp"}
            };

            // The bound 44 equals the number of rows in the array, so adding or removing a row
            // means changing it too. Queries run one at a time and stop at the first hit: a type
            // used only in Recebidas runs 19 queries and returns at i = 18.
            for (int i = 0; i < 44; ++i)
            {
                // Table and column names cannot be SQL parameters, so they are spliced in from the
                // constant array, while the type value stays in @TipoParcela. TOP 1 ends each
                // probe at its first match.
                var query = $@"SELECT	TOP 1 {tableVerificationField[i, 1]} FROM {tableVerificationField[i, 0]} WHERE {tableVerificationField[i, 1]} = @TipoParcela ";

                // A null type code is sent as an empty string. Untyped Query yields dynamic rows,
                // and any row at all counts as a hit.
                var result = this.UAUConnection.Query(query, new
                {
                    TipoParcela = tipoParcela ?? ""
                }, this.UAUTransaction).FirstOrDefault();
                if (result != null)
                {
                    return tableVerificationField[i, 0] ?? "";
                }
            }

            return "";
        }

        /// <summary>
        /// Looks for another active parcel type (AtInat_par = 0, and Tipo_par different from
        /// tipoParcela) that already has the given category. Returns that category as a string, or
        /// null when none exists; for example, category 3 held by another active type returns "3".
        /// </summary>
        public string VerificaExisteCategAtiva(byte? categoria, string tipoParcela)
        {
            var query = $@"SELECT
	                            CategParc_par 
                            FROM Parcelas
                            WHERE CategParc_par = @Categoria
                            AND Tipo_par != @TipoParcela
                            AND AtInat_par = 0
                            ";
            var result = this.UAUConnection.Query<Parcelas>(query, new
            {
                TipoParcela = tipoParcela,
                Categoria = categoria
            }, this.UAUTransaction).FirstOrDefault();

            if (result is null)
            {
                return null;
            }

            // CategParc_par is nullable, so a matched row without a category still yields null.
            if (result.CategParc_par is null)
            {
                return null;
            }

            return result.CategParc_par.ToString();
        }

        /// <summary>
        /// Only CategParc_par is selected, so the returned Parcelas carries the current category
        /// and leaves every other property at its default.
        /// </summary>
        public IParcelas VerificaCategAtual(string tipoParcela)
        {
            var query = $@"SELECT
	                            CategParc_par 
                            FROM Parcelas
                            WHERE 
                            Tipo_par = @TipoParcela                          
                            ";

            return this.UAUConnection.Query<Parcelas>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Checks both ContasReceber and Recebidas for the type code. A UNION takes its column name
        /// from the first SELECT, so matches from Recebidas also map to Tipo_Prc. UNION removes
        /// duplicates, so each distinct value comes back once. Returns the code when found, or null
        /// otherwise.
        /// </summary>
        public string VerificaExisteTipoParcelaTipodefinido(string tipoParcela)
        {
            var query = $@"SELECT 
	                             Tipo_Prc
                             FROM 
                                 ContasReceber
                             WHERE Tipo_Prc = @TipoParcela
                             UNION 
                             SELECT 
                                 Tipo_Rec
                             FROM 
                                 Recebidas
                             WHERE Tipo_Rec = @TipoParcela
                            ";
            var result = this.UAUConnection.Query<ContasReceber>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();

            return result?.Tipo_Prc;

        }

        /// <summary>
        /// Returns the stored Tipo_par for the code, or null when the type does not exist.
        /// </summary>
        public string VerificaSeExisteTipoParcela(string tipoParcela)
        {
            var query = $@"SELECT 
	                             Tipo_par
                             FROM 
                                 Parcelas
                             WHERE Tipo_Par = @TipoParcela
            ";
            var result = this.UAUConnection.Query<Parcelas>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();

            return result?.Tipo_par;

        }

        /// <summary>
        /// Runs the same query as VerificaSeExisteTipoParcela but returns the entity, with only
        /// Tipo_par filled in.
        /// </summary>
        public IParcelas VerificaSeAlterouTipoParcela(string tipoParcela)
        {
            var query = $@"SELECT 
	                             Tipo_par
                             FROM 
                                 Parcelas
                             WHERE Tipo_Par = @TipoParcela
            ";

            return this.UAUConnection.Query<Parcelas>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();

        }

        /// <summary>
        /// Returns the stored description of the type, or null when the type is missing or its
        /// Descricao_par is null.
        /// </summary>
        public string VerificaSeAlterouDescParcela(string tipoParcela)
        {
            var query = $@"SELECT 
	                             Descricao_par
                             FROM 
                                 Parcelas
                             WHERE Tipo_Par = @TipoParcela
            ";

            var result = this.UAUConnection.Query<Parcelas>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction).FirstOrDefault();

            return result?.Descricao_par;
        }

        /// <summary>
        /// Lists the pairs of obra and active collection standard (AtInat_pcb = 0) that are not yet
        /// linked to the type. Each ParametroCobranca joins every obra of its company and then its
        /// bank account in CCorrente. The LEFT JOIN carries the type in its ON clause, and WHERE
        /// Empresa_pot IS NULL keeps only pairs without a link row. For example, a company with 2
        /// obras and 3 active standards, one already linked to obra A, yields 5 rows, sorted by
        /// company and obra.
        /// </summary>
        public IEnumerable<IParametroCobrancaTipoParcDto> ConsultarParametroCobrancaTipoParc(string tipoParcela)
        {
            var query = $@"SELECT 
                                Emp.Desc_emp as DescricaoEmpresa,
                                Obras.descr_obr,
								Obras.Empresa_obr as EmpresaBD, Obras.cod_obr as Obra,
                                ParametroCobranca.NumeroBanco_pcb as Banco, ParametroCobranca.ContaBanco_pcb as Conta,
                                ParametroCobranca.Descr_pcb as Descricao, ParametroCobranca.Num_pcb as NumeroPadrao, 
                                ParametroCobranca.CarteiraCbc_pcb as Carteira,
                                Obras.descr_obr as DescricaoObra, 
                                CCorrente.Agencia_banco as NumeroAgencia
                             FROM ParametroCobranca
                                INNER JOIN Obras 
                                ON ParametroCobranca.Empresa_pcb = Obras.Empresa_obr 
								INNER JOIN Empresas Emp on Emp.Codigo_emp = Obras.Empresa_obr
                                INNER JOIN CCorrente 
                                ON CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb 
                                AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb 
                                AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb 
                                LEFT JOIN ParametroCobrancaObraTipoParc
                                ON ParametroCobrancaObraTipoParc.Empresa_pot = Obras.Empresa_obr 
                                AND ParametroCobrancaObraTipoParc.Obra_pot = Obras.cod_obr 
                                AND ParametroCobrancaObraTipoParc.NumPcb_pot = ParametroCobranca.Num_pcb
                                AND ParametroCobrancaObraTipoParc.TipoParc_pot = @TipoParcela
                             WHERE Empresa_pot IS NULL 
                                AND AtInat_pcb = 0
                             ORDER BY 
                                Obras.Empresa_obr, Obras.cod_obr;
                                ";
            return UAUConnection.Query<ParametroCobrancaTipoParcDto>(query, new
            {
                TipoParcela = tipoParcela
            },transaction:UAUTransaction);
        }

        /// <summary>
        /// Lists the banks that appear in at least one ParametroCobranca of the company. EXISTS
        /// returns each bank once, even when several standards use it.
        /// </summary>
        public IEnumerable<IBancos> ConsultarBancoPorEmpresa(int empresaPcb)
        {
            var query = $@"SELECT Numero_banco, Nome_banco
                             FROM
                             bancos
                             WHERE EXISTS (
                             SELECT
                             parametrocobranca.NumeroBanco_pcb
                             FROM
                             parametrocobranca
                             WHERE
                             bancos.Numero_banco = parametrocobranca.NumeroBanco_pcb
                             AND parametrocobranca.Empresa_pcb = @EmpresaPcb
                             )
                             ORDER BY Numero_banco";

            return UAUConnection.Query<Bancos>(query, new
            {
                EmpresaPcb = empresaPcb
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns the code and description of every company, with no filter or order.
        /// </summary>
        public IEnumerable<IEmpresas> ConsultarEmpresas()
        {
            var query = $@"SELECT Codigo_emp, Desc_emp FROM Empresas";

            return UAUConnection.Query<Empresas>(query, transaction: UAUTransaction);
        }

        /// <summary>
        /// Lists the type's receipt-method links with obra, company and method descriptions. The
        /// INNER JOINs leave out any link whose obra, company or method row is missing.
        /// </summary>
        public IEnumerable<IParcelasMeioRecebimentoEmpresaObraDto> ConsultarsMeioRecebimentoEmpresaObra(string tipoParcela)
        {
            var query = $@"SELECT
	                            pmr.*,
	                            obr.descr_obr as DescricaoObra,
								emp.desc_emp as DescricaoEmpresa,
                                mdr.Descricao_Mdr as DescricaoMeioRecebimento
                            FROM ParcelasMeioRecebimento pmr
                            INNER JOIN Obras obr ON pmr.Empresa_Pmr = obr.Empresa_obr AND pmr.Obra_Pmr = obr.cod_obr 
							INNER JOIN Empresas emp ON pmr.Empresa_Pmr = emp.Codigo_emp
                            INNER JOIN MeiosDeRecebimento mdr ON pmr.NumMdr_Pmr = mdr.Num_Mdr
                            WHERE pmr.TipoPar_pmr = @TipoParcela
                                ";
            return UAUConnection.Query<ParcelasMeioRecebimentoEmpresaObraDto>(query, new
            {
                TipoParcela = tipoParcela
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// This is the Insert wrapper for ParcelasMeioRecebimento, with the same "as" conversion as
        /// the other wrappers.
        /// </summary>
        public long InserirParcelasMeioRecebimento(IParcelasMeioRecebimento obj) => Insert<ParcelasMeioRecebimento>(obj as ParcelasMeioRecebimento);

        /// <summary>
        /// Returns the rows whose Num_Pmr equals the number, as a sequence that is empty when
        /// nothing matches.
        /// </summary>
        public IEnumerable<IParcelasMeioRecebimento> ConsultarParcelasMeioRecebimentoPorPK(int numPmr)
        {
            var query = $@"SELECT * 
	                            FROM ParcelasMeioRecebimento
	                            WHERE Num_Pmr = @NumPmr
                                ";
            return UAUConnection.Query<ParcelasMeioRecebimento>(query, new
            {
                NumPmr = numPmr
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Deletes every receipt-method link of the type in one statement; Query runs the DELETE
        /// and its result is discarded.
        /// </summary>
        public void DeletarParcelasMeioRecebimento(string tipoParcela)
        {
            var query = $@" DELETE FROM ParcelasMeioRecebimento 
                              WHERE TipoPar_Pmr = @TipoParcela ";

            this.UAUConnection.Query(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction);
        }

        /// <summary>
        /// Returns all receipt-method links of the type as plain rows, without the descriptive
        /// joins used by ConsultarsMeioRecebimentoEmpresaObra.
        /// </summary>
        public IEnumerable<IParcelasMeioRecebimento> ConsultarParcelasMeioRecebimentoPorTipoParcela(string tipoParcela)
        {
            var query = $@"SELECT *
                            FROM ParcelasMeioRecebimento
                            WHERE TipoPar_Pmr = @TipoParcela
                            ";
            return this.UAUConnection.Query<ParcelasMeioRecebimento>(query, new
            {
                TipoParcela = tipoParcela
            }, this.UAUTransaction);
        }

        /// <summary>
        /// Returns every CAP row, which is the lookup list that Consultar resolves CAP descriptions
        /// from.
        /// </summary>
        public IEnumerable<ICAP> ConsultarCAPs()
        {
            var query = $@"SELECT *
                                 FROM CAP
                                ";
            return UAUConnection.Query<CAP>(query, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns every CategoriasDeMovFin row, which is the lookup list behind
        /// DescricaoCategMovFin in Consultar.
        /// </summary>
        public IEnumerable<ICategoriasDeMovFin> ConsultarCategoriasDeMovFin()
        {
            var query = $@"SELECT *
                                 FROM CategoriasDeMovFin
                                ";
            return UAUConnection.Query<CategoriasDeMovFin>(query, transaction: UAUTransaction);
        }

        /// <summary>
        /// The comma after the Empresas join makes a cross join: every obra, together with its
        /// company, is paired with each active receipt method (AtInat_Mdr = 0). So 3 obras and 2
        /// active methods give 6 rows, ordered by company and obra. No parcel type takes part in
        /// this query.
        /// </summary>
        public IEnumerable<IMeiosDeRecebimentoEmpresaObraDto> ConsultarMeiosDeRecebimentoEmpresaObraDto()
        {
            var query = $@"SELECT 
                                Obras.Empresa_obr as Empresa,
                                Emp.Desc_emp as DescricaoEmpresa,
                                Obras.cod_obr as Obra,
                                Obras.descr_obr as DescricaoObra,
                                MeiosDeRecebimento.Num_Mdr as Numero,
                                MeiosDeRecebimento.Descricao_Mdr as Descricao
                            FROM   
                                Obras
								INNER JOIN Empresas as Emp ON Emp.Codigo_emp = Obras.Empresa_obr,
                                MeiosDeRecebimento
								
                            WHERE 
                                MeiosDeRecebimento.AtInat_Mdr = 0
                            ORDER BY 
                                Obras.Empresa_obr, Obras.cod_obr
                            ";
            return UAUConnection.Query<MeiosDeRecebimentoEmpresaObraDto>(query, transaction: UAUTransaction);
        }

        /// <summary>
        /// Lists the existing collection-standard links of the type with company, obra, standard
        /// and bank-account details. The INNER JOINs drop any link whose standard, account, obra or
        /// company is not found.
        /// </summary>
        public IEnumerable<IPadraoCobrancaEmpresaObraCCorrenteDto> ConsultarPadraoCobrancaEmpresaObraCCorrente(string tipoParcela)
        {
            var query = $@"SELECT
	                            	pot.*,
									emp.Desc_emp as DescricaoEmpresa,
	                                obr.Descr_obr as DescricaoObra,	
	                                pcb.Descr_pcb as DescricaoPadraoCobranca,
	                                cco.Numero_banco,
	                                cco.Agencia_banco,
	                                cco.Conta_banco,
	                                pcb.TipoCobrancaCbc_pcb as TipoCobrancaCbc,
	                                pcb.CarteiraCbc_pcb as CarteiraCbc
                            FROM ParametroCobrancaObraTipoParc pot
							INNER JOIN Empresas          emp ON emp.Codigo_emp = pot.Empresa_pot
                            INNER JOIN ParametroCobranca pcb ON pcb.Num_pcb = pot.NumPcb_pot AND pcb.Empresa_pcb = pot.Empresa_pot 
                            INNER JOIN CCorrente         cco ON cco.Empresa_banco = pcb.Empresa_pcb AND cco.Numero_banco = pcb.NumeroBanco_pcb AND cco.Conta_banco = pcb.ContaBanco_pcb 
                            INNER JOIN Obras             obr ON pcb.Empresa_pcb = obr.Empresa_obr AND pot.Obra_pot = obr.cod_obr 
                            WHERE pot.TipoParc_pot = @TipoParcela
                                ";

            return UAUConnection.Query<PadraoCobrancaEmpresaObraCCorrenteDto>(query, new
            {
                TipoParcela = tipoParcela
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// This is the Insert wrapper for ParametroCobrancaObraTipoParc, with the same "as"
        /// conversion as the other wrappers.
        /// </summary>
        public long InserirParametroCobrancaObraTipoParc(IParametroCobrancaObraTipoParc obj) => Insert<ParametroCobrancaObraTipoParc>(obj as ParametroCobrancaObraTipoParc);

        /// <summary>
        /// Returns every link row of the type for one company and obra, or an empty sequence when
        /// there is none.
        /// </summary>
        public IEnumerable<IParametroCobrancaObraTipoParc> ConsultarParametroCobrancaObraTipoParc(short empresa, string obra, string tipoParcela)
        {
            var query = $@"SELECT * 
	                            FROM ParametroCobrancaObraTipoParc 
	                            WHERE TipoParc_pot = @TipoParcela
	                            AND Empresa_pot = @Empresa
	                            AND Obra_pot = @Obra
                            ";
            return UAUConnection.Query<ParametroCobrancaObraTipoParc>(query, new
            {
                TipoParcela = tipoParcela,
                Obra = obra,
                Empresa = empresa
            }, transaction:UAUTransaction);
        }
    }
}
