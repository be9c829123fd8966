/*
 * Reads and writes SQL Server tables through Dapper to move a sale's financing settings from its
 * installments into ParamVendaFin, keep versions of those settings, and generate new installments
 * from them. ConsultarVendas finds candidate sales. AdicionarParametrosVenda copies installment
 * settings into a current ParamVendaFin row, and RemoverParametrosParcela then blanks them on the
 * installments, so those two must run in that order. Later edits call IncluirHistoricoParametros
 * to stamp the current row with a history id, then AtualizarParametroAtual to insert its
 * replacement. BuscarParcelasFinanciamento reads installments merged with their current
 * parameters, while AdicionarParcelaContasReceber and AdicionarParcelaParcFinGerada record
 * generated installments, with ConsultarNumParcGer and VerificarSeParcelaJaFoiGerada supplying
 * numbering and duplicate checks; no state is shared beyond the base-class connection and
 * transaction.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using Talledex.UAU.Dal.Entity;

namespace Talledex.UAU.Dal.ContratosVendas.Services.SqlServer
{
    /// <summary>
    /// Data access for correcting financed sales. Every command runs on the connection and
    /// transaction taken from the base class, so all reads and writes here commit or roll back
    /// together with the caller's unit of work.
    /// </summary>
    [SqlServerName]
    internal class CorrecaoDeFinanciamentoService : UauSqlServiceBase, ICorrecaoDeFinanciamentoService
    {
        /// <summary>
        /// The transaction is handed to the base class, whose UAUConnection and UAUTransaction are
        /// what every method below passes to Dapper. The class declares no fields of its own, so
        /// one instance can serve many calls inside that transaction without carrying anything
        /// between them.
        /// </summary>
        public CorrecaoDeFinanciamentoService(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// Dapper's Query buffers rows by default, so the returned sequence is fully read and the
        /// reader closed before the method returns, even though the return type is only
        /// IEnumerable.
        /// </summary>
        public IEnumerable<IParcelas> ConsultarParcelasCorrecaoFinanciamento()
        {
            // Only installment types flagged for financing are listed.
            var myQuery = "select Tipo_par, Descricao_par " +
                                       "from Parcelas " +
                                       "where Financiamento_par = 1";

            // Columns map onto Parcelas properties by name. Financiamento_par is filtered on but
            // not selected, so the entity's property for it, if any, stays at its default value.
            return UAUConnection.Query<Parcelas>(myQuery, transaction: UAUTransaction);
        }

        /// <summary>
        /// The two flags pick both the label and the filter. Sim true and Nao false gives the 'Sim'
        /// label with EXISTS, so sales that already have ParamVendaFin rows. Sim false and Nao true
        /// gives 'Não' with NOT EXISTS. Both true gives no label with NOT EXISTS, and both false
        /// gives no label with EXISTS. TiposParcelaSelecionadas is compared with = against
        /// Tipo_Prc, so it matches as one value. EmpresasSelecionadas is split by Fn_ListEmpObr on
        /// commas.
        /// </summary>
        public IEnumerable<IVendasCorrecaoDeFinanciamentoDTO> ConsultarVendas(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, string TiposParcelaSelecionadas, bool VendasAtualizadasSim, bool VendasAtualizadasNao)
        {
            // The aliases match the DTO property names so Dapper can map them. The fragment ends
            // in a space because either the optional label or the FROM clause is concatenated
            // straight after it, and removing the space would fuse the last alias with the next
            // keyword.
            var myQuery = "select Empresa_ven as 'empresa', Desc_emp as 'descEmpresa', " +
                                       "Obra_Ven as 'obra', descr_obr as 'descObra', Num_Ven as 'numvenda', " +
                                       "Cliente_Ven as 'cliente', nome_pes as 'descCliente', Data_Ven as 'dataVenda'," +
                                       "DataAssinatura_vfi as 'dataAssinatura', ValorFinanciado_vfi as 'valorFinanciado', ValorPreFinanciamento_vfi as 'valorPreFinanciado' ";
            // The 'atualizado' column is a literal label. It is added only when exactly one of the
            // two flags is set.
            if (VendasAtualizadasSim && !VendasAtualizadasNao)
            {
                // The leading comma extends the select list built above, so this has to be
                // appended before the FROM clause is added.
                myQuery += ", 'Sim' as 'atualizado' ";
            }
            else if (!VendasAtualizadasSim && VendasAtualizadasNao)
            {
                // Same shape as the 'Sim' branch. When neither branch runs, no atualizado column
                // is returned and the DTO's atualizado property keeps its default.
                myQuery += ", 'Não' as 'atualizado' ";
            }
            // The LEFT JOIN keeps sales with no VendasFinanciamentoImobiliario row; their
            // signature and financed amounts come back null. Fn_ListEmpObr restricts the result to
            // the company/construction pairs in the comma-separated @Empresas list.
            myQuery += "from vendas " +
                       "INNER JOIN empresas on Empresa_ven = Codigo_emp " +
                       "INNER JOIN Obras on Empresa_ven = Empresa_obr and Obra_Ven = cod_obr " +
                       "INNER JOIN pessoas on Cliente_Ven = cod_pes " +
                        " LEFT JOIN VendasFinanciamentoImobiliario " +
                          "ON Vendas.Empresa_Ven = VendasFinanciamentoImobiliario.Empresa_vfi " +
                          "AND Vendas.Obra_Ven = VendasFinanciamentoImobiliario.Obra_vfi " +
                          "AND Vendas.Num_Ven = VendasFinanciamentoImobiliario.NumVen_vfi " +
                       "INNER JOIN Fn_ListEmpObr(@Empresas, ',') AS EmpObra " +
                                                   "ON EmpObra.Empresa  = vendas.Empresa_ven " +
                                                   "AND EmpObra.Obra = vendas.Obra_Ven" +
                                                   " WHERE EXISTS(select * from ContasReceber where Empresa_prc = Empresa_ven and Obra_Prc = Obra_Ven and NumVend_prc = Num_Ven" +
                                                            " and Tipo_Prc = @parcela)" +
                                                            " AND(Data_Ven BETWEEN @DtInicial AND @DtFinal) AND ";
            // When VendasAtualizadasNao is set, the EXISTS below becomes NOT EXISTS, so the result
            // lists sales with no ParamVendaFin row. Otherwise it lists sales that already have
            // parameters.
            if(VendasAtualizadasNao)
            {
                // The spaces on both sides keep NOT apart from the AND that ends the previous
                // fragment and from the EXISTS that follows, giving "AND NOT EXISTS".
                myQuery += " NOT ";
            }

            // The subquery correlates on company, construction and sale number but not on
            // TipoPar_pvf. A ParamVendaFin row for any installment type therefore marks the sale
            // as already having parameters, even if the type filtered above has none.
            myQuery += "EXISTS (select * from ParamVendaFin where Empresa_ven = Empresa_pvf AND Obra_Ven = Obra_pvf AND Num_Ven = NumVend_pvf ) ";


            // Dates are sent as yyyy/MM/dd strings, which drops any time of day. DataFinal
            // therefore becomes midnight of its day, so a Data_Ven on the final day that carries a
            // later time falls outside BETWEEN, while one stored at midnight is kept. DataInicial
            // likewise starts at midnight of its day whatever time it held. @parcela and @Empresas
            // bind the raw strings passed in.
            return UAUConnection.Query<VendasCorrecaoDeFinanciamentoDTO>(
                myQuery, 
                new
                {
                    DtInicial = DataInicial.ToString("yyyy/MM/dd"),
                    DtFinal = DataFinal.ToString("yyyy/MM/dd"),
                    parcela = TiposParcelaSelecionadas,
                    Empresas = EmpresasSelecionadas
                }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Worked case: two installments of the type and three ParamVendaFin rows for the sale give
        /// six rows before the history filter below. The INNER JOIN on Indices also removes
        /// installments whose IdxReaj_Prc has no Indices row. TipoPar_pvf is returned under the
        /// alias Tipo_prc, so the type the DTO receives comes from the parameter row, not from the
        /// installment.
        /// </summary>
        public IEnumerable<IParametrosCorrecaoDeFinanciamentoDTO> ConsultarParametrosCorrecaoFinanciamento(int CodigoEmpresa, string CodigoObra, int CodigoVenda, string TipoParcela, bool Historico, bool parametrosEspecificos)
        {
            // The view is read WITH(NOLOCK), so rows changed by uncommitted transactions can
            // appear. ParamVendaFin is joined without the type, so every parameter version of the
            // sale pairs with each matching installment.
            var myQuery = "Select  IdHistorico_pvf, NumParc_Prc, TipoPar_pvf as 'Tipo_prc', Valor_Prc, JurosParc_pvf, ComoParc_Prc,  IdxReaj_pvf , AmortParc_pvf, " +
                         "BegEndParc_pvf, Data_Prc, DtJurParc_Prc, DtIdxParc_pvf, DataSegJuros_Prc, PorcSegJuros_pvf, CarenciaAtraso_pvf, CarenciaAtrasoCorrecao_pvf, " +
                         "CobrarJurosProRata_pvf, CobrarJurosProRataPrimeiroMes_pvf, CobrarCorrecao_pvf, CobrarJurosAtr_pvf, DtJurosComJuros_pvf, CobrarMulta_pvf" +
                         " FROM VwContasReceberBoleto As ContasReceber WITH(NOLOCK) " +
                         "INNER JOIN Indices  WITH(NOLOCK) " +
                            "ON ContasReceber.IdxReaj_Prc = Indices.Cod_idx " +
                         "INNER JOIN ParamVendaFin " +
	                        "ON ContasReceber.Empresa_prc = ParamVendaFin.Empresa_pvf " +
	                        "AND ContasReceber.Obra_Prc = ParamVendaFin.Obra_pvf " +
	                        "AND ContasReceber.NumVend_prc = ParamVendaFin.NumVend_pvf" +
                         " WHERE ContasReceber.Empresa_prc    = @Empresa\r\n" +
                         "   AND ContasReceber.Obra_Prc       = @Obra\r\n" +
                         "   AND ContasReceber.NumVend_prc    = @NumVenda "+
                         "   AND ContasReceber.Tipo_Prc	    = @TipoParcela ";

            // With parametrosEspecificos the result is limited to historical rows (Historico true)
            // or to the current row (false). Without it, every version is returned ordered by
            // IdHistorico_pvf. SQL Server sorts nulls first in ascending order, so the current row
            // comes first.
            if (parametrosEspecificos)
            {
                // The filter is appended after the TipoParcela condition, whose fragment ends in a
                // space, so the AND lands as a separate word.
                if(Historico)
                {
                    // Historical rows are those already stamped with an id by
                    // IncluirHistoricoParametros.
                    myQuery += "AND ParamVendaFin.IdHistorico_pvf IS NOT NULL ";
                }
                else
                {
                    // Current rows are those inserted with a null id by AdicionarParametrosVenda
                    // and AtualizarParametroAtual.
                    myQuery += "AND ParamVendaFin.IdHistorico_pvf IS NULL ";
                }
            }
            else
            {
                // The two filtered branches add no ORDER BY, so row order there is whatever SQL
                // Server returns.
                myQuery += " order by IdHistorico_pvf";
            }
            // Dapper turns each anonymous-object property into a parameter of the same name, so
            // these names must match @Empresa, @Obra, @NumVenda and @TipoParcela in the text.
            return UAUConnection.Query<ParametrosCorrecaoDeFinanciamentoDTO>(myQuery, new
            {
                Empresa = CodigoEmpresa,
                Obra = CodigoObra,
                NumVenda = CodigoVenda,
                TipoParcela = TipoParcela
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Reads the ContasReceber table directly, not through VwContasReceberBoleto, and without
        /// NOLOCK. It therefore counts committed installments plus any written earlier in this same
        /// transaction.
        /// </summary>
        public bool VerificarAtualizacaoVenda(short empresa, string obra, int numVenda, string tipoParcela)
        {
            // count(*) without GROUP BY returns one row even when nothing matches, giving Total 0,
            // so the Any call below always has exactly one value to test.
            var myQuery = "SELECT count(*) as Total FROM ContasReceber\r\n" +
                         " WHERE ContasReceber.Empresa_prc    = @Empresa\r\n" +
                         "   AND ContasReceber.Obra_Prc       = @Obra\r\n" +
                         "   AND ContasReceber.NumVend_prc    = @NumVenda " +
                         "   AND ContasReceber.Tipo_Prc	    = @TipoParcela ";

           // Returns true only when exactly one installment of the type exists for the sale. Zero
           // or several both give false, the same single-installment rule applied in
           // BuscarParcelasFinanciamento.
           return UAUConnection.Query(myQuery, new
            {
                Empresa = empresa,
                Obra = obra,
                NumVenda = numVenda,
                TipoParcela = tipoParcela
            }, transaction: UAUTransaction).ToList().Any(x => x.Total == 1);
        }

        /// <summary>
        /// Seeds the current parameters from the installments themselves, one ParamVendaFin row per
        /// matching ContasReceber row. The history id is null, which marks the row as current. Null
        /// interest and insurance percentages are stored as 0.
        /// </summary>
        public void AdicionarParametrosVenda(IVendasCorrecaoDeFinanciamentoDTO venda, string tipoParcela)
        {
            // The column list and the SELECT list pair up by position, not by name: the tenth
            // selected value, the literal null, lands in IdHistorico_pvf, and Tipo_prc lands last
            // in TipoPar_pvf. A new column must go at the same position in both lists. With two
            // installments of the type the statement inserts two current rows; with none it
            // inserts nothing and raises no error. Run it before RemoverParametrosParcela, or it
            // copies the 0, 0 and 'R$' that method writes.
            var myQuery = "INSERT INTO ParamVendaFin (Empresa_pvf, Obra_pvf, NumVend_pvf, CobrarMulta_pvf, CobrarJurosAtr_pvf, CobrarCorrecao_pvf, CobrarJurosProRataPrimeiroMes_pvf, " +
                            "CobrarJurosProRata_pvf, JurosParc_pvf, IdHistorico_pvf, AmortParc_pvf, BegEndParc_pvf, DtJurosComJuros_pvf, CarenciaAtraso_pvf, CarenciaAtrasoCorrecao_pvf, DtIdxParc_pvf, IdxReaj_pvf, PorcSegJuros_pvf, TipoPar_pvf)\r\n" +
                            " SELECT Empresa_prc, Obra_Prc, NumVend_prc, CobrarMulta_Prc, CobrarJurosAtr_Prc, CobrarCorrecao_Prc, CobrarJurosProRataPrimeiroMes_Prc, CobrarJurosProRata_Prc, ISNULL(JurosParc_Prc,0), null, AmortParc_Prc," +
                            " BegEndParc_Prc, DtJurosComJuros_Prc, CarenciaAtraso_Prc, CarenciaAtrasoCorrecao_Prc, DtIdxParc_Prc, IdxReaj_Prc, ISNULL(PorcSegJuros_Prc,0), Tipo_prc FROM ContasReceber\r\n" +
                             " WHERE ContasReceber.Empresa_prc    = @Empresa\r\n" +
                             " AND ContasReceber.Obra_Prc    = @Obra\r\n"+
                             " AND ContasReceber.NumVend_prc    = @NumVenda " +
                             " AND ContasReceber.Tipo_Prc	    = @TipoParcela";

            // The statement returns no rows. Query only executes it inside the transaction, and
            // the result is discarded.
            UAUConnection.Query(myQuery, new
            {
                Empresa = venda.empresa,
                Obra = venda.obra,
                NumVenda = venda.numvenda,
                TipoParcela = tipoParcela
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// After the parameters are copied into ParamVendaFin, this clears them on the
        /// installments: interest and insurance percentage become 0 and the index becomes 'R$'.
        /// </summary>
        public void RemoverParametrosParcela(IVendasCorrecaoDeFinanciamentoDTO venda, string tipoParcela)
        {
            // Covers every installment of the sale and type. The Indices INNER JOINs in
            // ConsultarParametrosCorrecaoFinanciamento and BuscarParcelasFinanciamento match on
            // the installment's IdxReaj_Prc, so after this update those installments stay in their
            // results only if Indices holds a row with code 'R$'.
            var myQuery = "UPDATE ContasReceber Set JurosParc_Prc = 0, PorcSegJuros_Prc = 0, IdxReaj_Prc = 'R$'\r\n" +
                            " WHERE ContasReceber.Empresa_prc    = @Empresa\r\n" +
                            " AND ContasReceber.Obra_Prc    = @Obra\r\n" +
                            " AND ContasReceber.NumVend_prc    = @NumVenda " +
                            " AND ContasReceber.Tipo_Prc	    = @TipoParcela";

            // The key comes from the sale DTO. Pass the same venda and tipoParcela given to
            // AdicionarParametrosVenda so both statements reach the same installments.
            UAUConnection.Query(myQuery, new
            {
                Empresa = venda.empresa,
                Obra = venda.obra,
                NumVenda = venda.numvenda,
                TipoParcela = tipoParcela
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Dapper maps Cod_idx and Descr_idx onto Indices by name. AtInat_idx is filtered on but
        /// not selected, so the entity's property for it stays at its default.
        /// </summary>
        public IEnumerable<IIndices> ConsultarIndices()
        {
            // Only indices with AtInat_idx 0 are listed.
            var myQuery = "select Cod_idx, Descr_idx from Indices where AtInat_idx = 0";

            return UAUConnection.Query<Indices>(myQuery, transaction: UAUTransaction);
        }

        /// <summary>
        /// historico is written exactly as given; the method neither generates nor checks it. If
        /// the caller reuses an id, two versions end up under the same IdHistorico_pvf. When the
        /// sale and type have no current row, the UPDATE changes nothing and raises no error.
        /// </summary>
        public void IncluirHistoricoParametros(int historico, short empresa, string obra, int numVenda, string parcela)
        {
            // Parameters are versioned per sale and installment type. The row with a null
            // IdHistorico_pvf is the current one. Stamping it with a history id moves it to
            // history, and only rows still null are touched, so older versions keep their ids.
            // Call this before AtualizarParametroAtual, which inserts the new current row with a
            // null id. In the opposite order the fresh row would be stamped too, or the old one
            // would stay current beside it.
            var myQuery = "UPDATE ParamVendaFin Set IdHistorico_pvf = @Historico\r\n" +
                            " WHERE Empresa_pvf         = @Empresa\r\n" +
                            " AND Obra_pvf              = @Obra\r\n" +
                            " AND NumVend_pvf           = @NumVenda " +
                            " AND TipoPar_pvf	            = @TipoParcela\r\n"+
                            " AND IdHistorico_pvf IS NULL";

            // The property names mirror @Historico, @Empresa, @Obra, @NumVenda and @TipoParcela in
            // the text. parcela binds to TipoPar_pvf, so it must be the same type code used when
            // the current row was inserted.
            UAUConnection.Query(myQuery, new
            {
                Empresa = empresa,
                Obra = obra,
                NumVenda = numVenda,
                TipoParcela = parcela,
                Historico = historico
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Inserts a new current parameter row (IdHistorico_pvf null) from edited values. The sale
        /// key comes from the arguments, but the installment type comes from parametros.Tipo_Prc,
        /// not from the parcela argument.
        /// </summary>
        public void AtualizarParametroAtual(IParametrosCorrecaoDeFinanciamentoDTO parametros, short empresa, string obra, int numVenda, string parcela)
        {
            // Values pair with columns by position, with the literal null in the tenth slot for
            // IdHistorico_pvf, so keep both lists aligned when editing. Nothing here checks for an
            // existing current row. Calling this without IncluirHistoricoParametros first leaves
            // two rows with a null id for the sale and type, and both then appear in
            // ConsultarParametrosDeCalculos and BuscarParcelasFinanciamento.
            var myQuery = "INSERT INTO ParamVendaFin (Empresa_pvf, Obra_pvf, NumVend_pvf, CobrarMulta_pvf, CobrarJurosAtr_pvf, CobrarCorrecao_pvf, CobrarJurosProRataPrimeiroMes_pvf, " +
                            "CobrarJurosProRata_pvf, JurosParc_pvf, IdHistorico_pvf, AmortParc_pvf, BegEndParc_pvf, DtJurosComJuros_pvf, CarenciaAtraso_pvf, CarenciaAtrasoCorrecao_pvf, DtIdxParc_pvf, IdxReaj_pvf, PorcSegJuros_pvf, TipoPar_pvf)\r\n" +
                            " Values (@Empresa, @Obra, @NumVend, @CobrarMulta, @CobrarJurosAtr, @CobrarCorrecao, @CobrarJurosProRataPrimeiroMes, @CobrarJurosProRata, @JurosParc, null, @AmortParc, " +
                            " @BegEndParc, @DtJurosComJuros, @CarenciaAtraso, @CarenciaAtrasoCorrecao, @DtIdxParc, @IdxReaj, @PorcSegJuros, @TipoPar)";

            // Apart from the sale key, each value is taken from the DTO as is. Unlike
            // AdicionarParametrosVenda there is no ISNULL, so a null JurosParc_pvf or
            // PorcSegJuros_pvf is sent as a database null rather than 0.
            UAUConnection.Query(myQuery, new
            {
                Empresa = empresa,
                Obra = obra,
                NumVend = numVenda,
                CobrarMulta = parametros.CobrarMulta_pvf,
                CobrarJurosAtr = parametros.CobrarJurosAtr_pvf,
                CobrarCorrecao = parametros.CobrarCorrecao_pvf,
                CobrarJurosProRataPrimeiroMes = parametros.CobrarJurosProRataPrimeiroMes_pvf,
                CobrarJurosProRata = parametros.CobrarJurosProRata_pvf,
                JurosParc = parametros.JurosParc_pvf,
                AmortParc = parametros.AmortParc_pvf,
                BegEndParc = parametros.BegEndParc_pvf,
                DtJurosComJuros = parametros.DtJurosComJuros_pvf, 
                CarenciaAtraso = parametros.CarenciaAtraso_pvf,     
                CarenciaAtrasoCorrecao = parametros.CarenciaAtrasoCorrecao_pvf,
                DtIdxParc = parametros.DtIdxParc_pvf,
                IdxReaj = parametros.IdxReaj_pvf,
                PorcSegJuros = parametros.PorcSegJuros_pvf, 
                TipoPar = parametros.Tipo_Prc
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Lists generated installments whose registration date falls in the range.
        /// </summary>
        public IEnumerable<IParcelasFinanciamentoGeradasDto> ConsultarParcelasGeradas(string EmpresasSelecionadas, DateTime DataInicial, DateTime DataFinal, bool apenasAReceber)
        {
            // Each row carries the ParcFinGerada key and values, the company, construction and
            // client descriptions, and a Valor_prc whose source depends on apenasAReceber. The two
            // branches below alias it 'Valor_prc' and 'Valor_Prc'. Dapper matches property names
            // without regard to case, so both land on the same DTO property.
            var myQuery = "SELECT Empresa_pfg, Desc_emp as 'descEmpresa', Obra_pfg, descr_obr as 'descObra', " +
                            "NumVend_pfg, NumParc_pfg, NumParcGer_pfg, Cliente_Ven as 'cliente', " +
                            "nome_pes as 'descCliente', Competencia_pfg, Tipo_pfg, DataVcto_pfg, ValorParc_pfg, " +
                            "DataCad_pfg, DataCalc_pfg, UsrCad_pfg, ValorFinAtual_pfg ";
            // In "to receive" mode the value comes from the still-open installment, and received
            // ones are excluded below. Otherwise the value is the received amount plus
            // ValorConf_Rec, and only installments no longer open in ContasReceber are kept.
            // COALESCE turns a missing match into 0.
            if (apenasAReceber)
            {
                // With no ContasReceber match for the generated row, COALESCE returns 0.
                myQuery += ", COALESCE(ContasReceber.valor_prc, 0) AS 'Valor_prc' ";
            }
            else
            {
                // If either Valor_Rec or ValorConf_Rec is null, the sum is null and COALESCE gives
                // 0. For example, Valor_Rec 100 with ValorConf_Rec null yields 0, not 100.
                myQuery += ", COALESCE((Valor_Rec + ValorConf_Rec), 0) AS 'Valor_Prc' ";
            }

            // Both joins are LEFT, so a generated row survives with no match in either table. They
            // use the full installment key, including NumParcGer. Several Recebidas rows for one
            // key would each produce a separate output row.
            myQuery += "FROM ParcFinGerada " +
                        "LEFT JOIN ContasReceber " +
                        "   ON  Empresa_prc    = Empresa_pfg" +
                        "   AND Obra_Prc       = Obra_pfg" +
                        "   AND NumVend_prc    = NumVend_pfg" +
                        "   AND Tipo_Prc       = Tipo_pfg" +
                        "   AND NumParc_Prc    = NumParc_pfg" +
                        "   AND NumParcGer_Prc = NumParcGer_pfg " +
                        "LEFT JOIN Recebidas" +
                        "   ON  Empresa_rec    = Empresa_pfg" +
                        "   AND Obra_Rec       = Obra_pfg" +
                        "   AND NumVend_Rec    = NumVend_pfg" +
                        "   AND Tipo_Rec       = Tipo_pfg" +
                        "   AND NumParc_Rec    = NumParc_pfg" +
                        "   AND NumParcGer_Rec = NumParcGer_pfg ";

            // These INNER JOINs drop generated rows whose company, construction, sale or client
            // row is missing. Fn_ListEmpObr limits the result to the company/construction pairs in
            // @Empresas.
            myQuery += "INNER JOIN Empresas on Empresa_pfg = Codigo_emp " +
                      "INNER JOIN Obras on Empresa_pfg = Empresa_obr and Obra_pfg = cod_obr " +
                      "INNER JOIN Vendas on Empresa_pfg = Empresa_ven and Obra_pfg = Obra_Ven and NumVend_pfg = Num_Ven " +
                      "INNER JOIN Pessoas on Cliente_Ven = cod_pes " +
                      "INNER JOIN Fn_ListEmpObr(@Empresas, ',') AS EmpObra " +
                        "ON EmpObra.Empresa = Empresa_pfg " +
                        "AND EmpObra.Obra = Obra_pfg ";

            // The dates are compared the same way as in ConsultarVendas: date-only strings, with
            // both ends included.
            myQuery += "WHERE DataCad_pfg BETWEEN @DtInicial AND @DtFinal ";

            // A generated row found in neither ContasReceber nor Recebidas passes either filter,
            // and in both modes it shows a value of 0, because both COALESCE expressions fall back
            // to it.
            if(apenasAReceber)
            {
                myQuery += "   AND Recebidas.Empresa_rec IS NULL ";
            }
            else
            {
                myQuery += "   AND ContasReceber.Empresa_prc IS NULL";
            }

           // Only three parameters are sent, matching @DtInicial, @DtFinal and @Empresas, which
           // are the only ones the text uses.
           return UAUConnection.Query<ParcelasFinanciamentoGeradasDto>(
               myQuery,
                new
                {
                    DtInicial = DataInicial.ToString("yyyy/MM/dd"),
                    DtFinal = DataFinal.ToString("yyyy/MM/dd"),
                    Empresas = EmpresasSelecionadas
                }, transaction: UAUTransaction);
        }
        /// <summary>
        /// SELECT * fills every ParamParcFin column whose name matches a property. There is no
        /// ORDER BY, so with several rows which one comes first is not fixed.
        /// </summary>
        public IParametroParcelaFinanciamento ConsultarConfiguracaoGeracao()
        {
            var myQuery = "SELECT * FROM ParamParcFin ";

            // Only the first row is used as the generation configuration. The result is null when
            // the table is empty.
            return UAUConnection.Query<ParametroParcelaFinanciamento>(myQuery, transaction: UAUTransaction).FirstOrDefault();
        }

        public IEnumerable<ICustasTipo> ConsultarTiposCustas()
        {
            // Only cost types with AtInat_Ctp 0 are listed.
            var myQuery = "select * from CustasTipo where AtInat_Ctp = 0";

            // SELECT * means every CustasTipo column with a matching property name is filled,
            // including AtInat_Ctp.
            return UAUConnection.Query<CustasTipo>(myQuery, transaction: UAUTransaction);
        }

        public IEnumerable<IStatusCobranca> ConsultarStatusCobranca()
        {
            // Only statuses with Status_stc 0 are listed.
            var myQuery = "select * from StatusCobranca where Status_stc = 0";

            // SELECT * fills every StatusCobranca column with a matching property name, including
            // Status_stc.
            return UAUConnection.Query<StatusCobranca>(myQuery, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns only statuses present in the exclusion list, with their descriptions.
        /// </summary>
        public IEnumerable<IStatusCobranca> ConsultarListaStatusCobranca()
        {
            // The join is not restricted to one configuration, so a status linked under two
            // configurations appears twice, and exclusion rows pointing to a missing status are
            // dropped. Only Codigo_stc and Desc_stc are filled on each result.
            var myQuery = @"select Codigo_stc, Desc_stc from ParamStatusCobExcluida
                                inner join StatusCobranca on IdStatusCobranca_psce = Codigo_stc";

            return UAUConnection.Query<StatusCobranca>(myQuery, transaction: UAUTransaction);
        }

        /// <summary>
        /// Competencia is set to the first day of the current month. SCOPE_IDENTITY returns the new
        /// key, which is mapped back into NumParam_ppf of the result.
        /// </summary>
        public IParametroParcelaFinanciamento AdicionarParametros(IParametroParcelaFinanciamento parametro)
        {
            // The INSERT and the SELECT run as one batch, and SCOPE_IDENTITY gives the identity
            // generated by this INSERT in this scope. The returned object is mapped from that
            // single SELECT row, so only NumParam_ppf is set and every other property keeps its
            // default, not the inserted values. Competencia takes the current month from the local
            // clock of the machine running this code, with the day written as 01.
            var myQuery = @"INSERT INTO ParamParcFin(TipoCusta_ppf, DiaVencimento_ppf, PadraoCobrancaObra_ppf, Competencia_ppf) 
                            VALUES(@TipoCusta, @DiaVencimento, @PadraoCobranca, @Competencia) SELECT SCOPE_IDENTITY() AS NumParam_ppf;";

            // Query is used instead of a plain execute so that the identity row is read back.
            // FirstOrDefault returns null only if no row comes back.
            return UAUConnection.Query<ParametroParcelaFinanciamento>(myQuery, new
            {
                TipoCusta = parametro.TipoCusta_ppf,
                DiaVencimento = parametro.DiaVencimento_ppf,
                PadraoCobranca = parametro.PadraoCobrancaObra_ppf,
                Competencia = DateTime.Now.ToString("yyyy-MM-01")
            }, transaction: UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Links a collection status to a configuration so that sales in that status are left out
        /// of generation.
        /// </summary>
        public void AdicionarStatuscobranca(int codigoConfig, int IdStatusCobranca)
        {
            // codigoConfig is stored as IdParamParcFin_psce and IdStatusCobranca as
            // IdStatusCobranca_psce. Nothing here checks for an existing pair, so two calls with
            // the same values insert two rows, and the status then appears twice in
            // ConsultarListaStatusCobranca.
            var myQuery = "INSERT INTO ParamStatusCobExcluida(IdParamParcFin_psce, IdStatusCobranca_psce) " +
                            "VALUES(@Configuracao, @StatusCobranca)";

            UAUConnection.Query(myQuery, new
            {
                Configuracao = codigoConfig,
                StatusCobranca = IdStatusCobranca
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Removes every configuration row. It is paired with AdicionarParametros so that a single
        /// configuration remains.
        /// </summary>
        public void ExcluirParametros()
        {
            // Without a WHERE clause, every configuration row is removed, including the one
            // ConsultarConfiguracaoGeracao reads. Until AdicionarParametros runs again, that
            // method returns null.
            var myQuery = "Delete from ParamParcFin";

            UAUConnection.Query(myQuery, transaction: UAUTransaction);
        }

        /// <summary>
        /// Removes every excluded-status row regardless of which configuration it belongs to.
        /// </summary>
        public void ExcluirParametrosStatuscobranca()
        {
            // Without a WHERE clause, this empties the table. Afterwards
            // StatusCobrancaDesconsiderados and ConsultarListaStatusCobranca return nothing until
            // AdicionarStatuscobranca adds rows again.
            var myQuery = "Delete from ParamStatusCobExcluida";

            UAUConnection.Query(myQuery, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns only the current parameter rows, those with a null history id.
        /// </summary>
        public IEnumerable<IParametroVendaFinanciamento> ConsultarParametrosDeCalculos()
        {
            // NumParam_pvf is the key that AdicionarParcelaParcFinGerada stores as
            // IdParamVendaFin_pfg and that VerificarSeParcelaJaFoiGerada joins back on. There is
            // no ORDER BY, so rows arrive in no fixed order.
            var myQuery = @"SELECT NumParam_pvf
                                , Empresa_pvf
                                , Obra_pvf
                                , NumVend_pvf
                                , TipoPar_pvf
                                , CobrarMulta_pvf
                                , CobrarJurosAtr_pvf
                                , CobrarCorrecao_pvf
                                , CobrarJurosProRataPrimeiroMes_pvf
                                , CobrarJurosProRata_pvf
                                , JurosParc_pvf
                                , IdHistorico_pvf
                                , AmortParc_pvf
                                , BegEndParc_pvf
                                , DtJurosComJuros_pvf
                                , CarenciaAtraso_pvf
                                , CarenciaAtrasoCorrecao_pvf
                                , DtIdxParc_pvf
                                , IdxReaj_pvf
                                , PorcSegJuros_pvf
                           FROM   ParamVendaFin
                           WHERE  ParamVendaFin.IdHistorico_pvf IS NULL;";

            return UAUConnection.Query<ParametroVendaFinanciamento>(myQuery, transaction: UAUTransaction);
        }

        /// <summary>
        /// There is no filter, so the result holds every exclusion link across all configurations,
        /// with all columns mapped by name.
        /// </summary>
        public IEnumerable<IParametroStatusCobrancaExcluida> StatusCobrancaDesconsiderados()
        {
            var myQuery = "SELECT * FROM ParamStatusCobExcluida";

            return UAUConnection.Query<ParametroStatusCobrancaExcluida>(myQuery, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns the sale's collection status, or null when the sale is not found.
        /// </summary>
        public string ConsultaStatusCobranca(IParametroVendaFinanciamento parametro)
        {
            // Reads Vendas directly and without NOLOCK, unlike the view-based reads in this class.
            var myQuery = "SELECT StatusCobranca_Ven FROM VENDAS\r\n" +
                         " WHERE Empresa_ven    = @Empresa\r\n" +
                         "   AND Obra_Ven       = @Obra\r\n" +
                         "   AND Num_Ven    = @NumVenda";

            // Query<string> maps the first column. A sale stored with a null StatusCobranca_Ven
            // also returns null, so a null result does not tell a missing sale from an empty
            // status.
            return UAUConnection.Query<string>(myQuery, new
            {
                Empresa = parametro.Empresa_pvf,
                Obra = parametro.Obra_pvf,
                NumVenda = parametro.NumVend_pvf
            }, transaction: UAUTransaction).ToList().FirstOrDefault();
        }

        /// <summary>
        /// Indices is joined on ContasReceber.IdxReaj_Prc, the installment's own index, while the
        /// IdxReaj_Prc column returned comes from ParamVendaFin. Tipo_idx therefore describes the
        /// installment's index, which after RemoverParametrosParcela is 'R$'. The Vendas, Obras,
        /// TipoVenc and Indices joins are INNER, so an installment missing any of those rows is
        /// left out even when it has current parameters.
        /// </summary>
        public IEnumerable<IParcelaCorrecaoDeFinanciamentoDto> BuscarParcelasFinanciamento()
        {
            // The query text is fixed; the StringBuilder receives a single Append and nothing is
            // added conditionally.
            StringBuilder myQueryParaNotas = new StringBuilder();

            // Selects only installments whose sale and type have a current parameter row and
            // exactly one row in ContasReceber, which is what the ContasReceberSoUmaParc subquery
            // enforces. Interest, index and charge settings are read from ParamVendaFin and
            // aliased to the _Prc names, so the stored parameters override the installment's own
            // values. The discount, tax, residue and boleto fee columns are fixed at zero.
            myQueryParaNotas.Append(@"
                            SELECT 
                               ContasReceber.Empresa_Prc
                             , ContasReceber.Obra_Prc
                             , ContasReceber.NumVend_Prc
                             , ContasReceber.NumParc_Prc
                             , ContasReceber.NumParcGer_Prc
                             , ContasReceber.Tipo_Prc
                             , 0 AS ValDescontoCusta_Prc                                                            
                             , 0 AS ValDescontoImposto_Prc                                                          
                             , 0 AS ValorResiduo_Prc                                                                
                             , 0 AS ValorTaxaBol_Prc                                                                
                             , ContasReceber.TotParc_Prc                                                            
                             , ContasReceber.Valor_Prc                                                              
                             , ContasReceber.GrupoIdx_Prc                                                           
                             , ContasReceber.DtJurParc_Prc                                                          
                             , ContasReceber.DataSegJuros_Prc                                                       
                             , ContasReceber.Data_Prc                                                               
                             , ContasReceber.DtParc_Prc                                                             
                             , ParamVendaFin.AmortParc_pvf                     AS AmortParc_Prc                     
                             , ParamVendaFin.BegEndParc_pvf                    AS BegEndParc_Prc                    
                             , ParamVendaFin.CobrarCorrecao_pvf                AS CobrarCorrecao_Prc                
                             , ParamVendaFin.CobrarJurosAtr_pvf                AS CobrarJurosAtr_Prc                
                             , ParamVendaFin.CobrarJurosProRata_pvf            AS CobrarJurosProRata_Prc            
                             , ParamVendaFin.CobrarJurosProRataPrimeiroMes_pvf AS CobrarJurosProRataPrimeiroMes_Prc 
                             , ParamVendaFin.DtJurosComJuros_pvf               AS DtJurosComJuros_Prc               
                             , ParamVendaFin.CobrarMulta_pvf                   AS CobrarMulta_Prc                   
                             , ParamVendaFin.CarenciaAtraso_pvf                AS CarenciaAtraso_Prc                
                             , ParamVendaFin.CarenciaAtrasoCorrecao_pvf        AS CarenciaAtrasoCorrecao_Prc        
                             , ParamVendaFin.DtIdxParc_pvf                     AS DtIdxParc_Prc                     
                             , ParamVendaFin.IdxReaj_pvf                       AS IdxReaj_Prc                       
                             , ParamVendaFin.JurosParc_pvf                     AS JurosParc_Prc                     
                             , ParamVendaFin.PorcSegJuros_pvf                  AS PorcSegJuros_Prc                  

                             , Indices.Tipo_idx

                             , Obras.ValidaFeriado_Obr

                             , TipoVenc.AntProrr_tv
                             , TipoVenc.Cod_tv
                             , TipoVenc.dia_tv
                             , TipoVenc.freq_tv
                             , TipoVenc.inicio_tv
                             , TipoVenc.Interv_tv
                             , TipoVenc.TipoCont_tv
                             , TipoVenc.TipoInt_tv
                             , TipoVenc.TipoInt_tv
                             , TipoVenc.util_tv

                             , Vendas.AniversarioContr_Ven  
                             , Vendas.AntecipaCorrecao_Ven  
                             , Vendas.AntecipaJurosLinear_Ven  
                             , Vendas.AnteciparCorrecaoProxPer_Ven  
                             , Vendas.CarenciaAtraso_Ven  
                             , Vendas.CarenciaAtrasoCorrecao_Ven  
                             , Vendas.CobrarJurosRecPosChave_Ven  
                             , Vendas.CorrecaoAtr_Ven  
                             , Vendas.CorrecaoAtrasoPerson_Ven  
                             , Vendas.CorrecaoCrescente_Ven  
                             , Vendas.CorrecaoProRata_Ven  
                             , Vendas.DataBaseResiduo_Ven  
                             , Vendas.Data_Ven
                             , Vendas.Empresa_Ven
                             , Vendas.Num_ven 
                             , Vendas.GerarResiduo_Ven  
                             , Vendas.JurContrato_Ven  
                             , Vendas.JuroAtrasoMensal_Ven  
                             , Vendas.JurosAnual_Ven  
                             , Vendas.Obra_Ven  
                             , Vendas.PeriodoMesJuros_Ven  
                             , Vendas.PeriodoMesReajuste_Ven  
                             , Vendas.ReajusteAnual_Ven  
                             , Vendas.RetroagirIdx_Ven  
                             , Vendas.Juros_Ven  
                             , Vendas.Multa_Ven  
                             , Vendas.MultaFracionada_Ven  
                             , Vendas.ZerarCorrecaoNegativa_Ven
                             , Origem_Prc, Cliente_Prc, DataPror_Prc, ComoParc_Prc, Cap_Prc, GrupoParc_Prc, StatusCbr_Prc, CapCorrecaoAtr_Prc, CapJuros_Prc, CapCorrecao_Prc, CapMulta_Prc,
                                CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, CapDescontoAntec_Prc, CapTaxaBol_prc, NumCtp_prc, OrigemCusta_prc, CobrarTxAdm_prc, CobrarImposto_prc,  
                                CobrarCPMF_prc, RepassarLocador_prc, CapDescontoCusta_prc, TotParcGrupo_prc, DataIniPeriodoAluguel_prc, CapRepasse_Prc, NumeroBanco_prc, ContaBanco_prc,  
                                NumPcb_prc, TipoSeguro_prc, CapDescontoCondicional_prc, NumMdrPreferencial_prc  
                            FROM VwContasReceberBoleto AS ContasReceber WITH(NOLOCK) 
                            INNER JOIN Vendas WITH(NOLOCK) 
                               ON  Vendas.Empresa_Ven = ContasReceber.Empresa_Prc
                               AND Vendas.Obra_Ven    = ContasReceber.Obra_Prc
                               AND Vendas.Num_Ven     = ContasReceber.NumVend_Prc
                            INNER JOIN Obras WITH(NOLOCK) 
                               ON  Obras.Empresa_obr = ContasReceber.Empresa_prc
                               AND Obras.cod_obr     = ContasReceber.Obra_Prc
                            INNER JOIN TipoVenc WITH(NOLOCK)
                               ON  TipoVenc.cod_tv  = ContasReceber.ComoParc_Prc
                            INNER JOIN Indices WITH(NOLOCK)
                               ON  Indices.Cod_idx = ContasReceber.IdxReaj_Prc
                            INNER JOIN ParamVendaFin WITH(NOLOCK)
                               ON  ParamVendaFin.Empresa_pvf = ContasReceber.Empresa_prc
                               AND ParamVendaFin.Obra_pvf    = ContasReceber.Obra_Prc
                               AND ParamVendaFin.NumVend_pvf = ContasReceber.NumVend_prc
                               AND ParamVendaFin.TipoPar_pvf = ContasReceber.Tipo_Prc
                            INNER JOIN (
                                        SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, ContasReceber.Tipo_Prc
                                        FROM ContasReceber WITH(NOLOCK)
                                        GROUP BY  ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc, ContasReceber.Tipo_Prc
                                        HAVING COUNT(ContasReceber.Empresa_prc) = 1
                                       ) AS ContasReceberSoUmaParc
                               ON  ContasReceberSoUmaParc.Empresa_prc = ParamVendaFin.Empresa_pvf 
                               AND ContasReceberSoUmaParc.Obra_Prc    = ParamVendaFin.Obra_pvf   
                               AND ContasReceberSoUmaParc.NumVend_prc = ParamVendaFin.NumVend_pvf
                               AND ContasReceberSoUmaParc.Tipo_Prc    =	ParamVendaFin.TipoPar_pvf
                            WHERE ParamVendaFin.IdHistorico_pvf IS NULL");

            var result = new DataTable();
            // The rows are loaded into a DataTable, and each DataRow is handed to the DTO
            // constructor, which does the column mapping.
            var queryResult = UAUConnection.ExecuteReader(myQueryParaNotas.ToString(), transaction: UAUTransaction);

            // Load reads the reader to its end and builds the columns from the result schema.
            // Renaming an alias in the query changes the column name the DTO constructor looks up.
            result.Load(queryResult);

            // The LINQ Select is lazy. DTOs are built only when the caller enumerates, and each
            // enumeration builds new objects from the same loaded rows.
            return result.Select().Select(x => new ParcelaCorrecaoDeFinanciamentoDto(x));
        }

        public void AdicionarParcelaContasReceber(IParcelaCorrecaoDeFinanciamentoDto parcela)
        {
            // Columns and VALUES placeholders pair by position, so a column added to one list must
            // go at the same place in the other and also get a property in the object below.
            // ValorResiduo_Prc, ValDescontoCusta_Prc and ValDescontoImposto_Prc come from the DTO,
            // whose source query in BuscarParcelasFinanciamento selects them as 0.
            var myQuery = @"INSERT INTO ContasReceber (
                            NumParc_Prc, Tipo_Prc, NumParcGer_Prc, Empresa_prc, Obra_Prc, NumVend_prc, 
                            Data_Prc, Valor_Prc, Status_Prc, EmBanco_Prc, Origem_Prc, Cliente_Prc, 
                            DataPror_Prc, JurosParc_Prc, ComoParc_Prc, IdxReaj_Prc, AmortParc_Prc, 
                            BegEndParc_Prc, DtIdxParc_Prc, DtJurParc_Prc, Cap_Prc, TotParc_Prc, DtParc_Prc, 
                            ValorResiduo_Prc, GrupoIdx_Prc, GrupoParc_Prc, StatusCbr_Prc, 
                            CapCorrecaoAtr_Prc, CapJuros_Prc, CapCorrecao_Prc, CapMulta_Prc, 
                            CapJurosAtr_Prc, CapAcrescimo_Prc, CapDesconto_Prc, 
                            CapDescontoAntec_Prc, CapTaxaBol_prc, ValorTaxaBol_prc, NumCtp_prc, 
                            OrigemCusta_prc, CobrarMulta_prc, CobrarJurosAtr_prc, CobrarTxAdm_prc, 
                            CobrarImposto_prc, CobrarCorrecao_prc, CobrarCPMF_prc, RepassarLocador_prc, 
                            ValDescontoCusta_prc, CapDescontoCusta_prc, ValDescontoImposto_prc, 
                            TotParcGrupo_prc, DataCad_Prc, DtJurosComJuros_Prc, 
                            DataIniPeriodoAluguel_prc, CapRepasse_Prc, NumeroBanco_prc, ContaBanco_prc, 
                            NumPcb_prc, DataSegJuros_prc, PorcSegJuros_prc, CarenciaAtraso_prc, 
                            CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, TipoSeguro_prc, 
                            CobrarJurosProRataPrimeiroMes_prc, CapDescontoCondicional_prc, NumMdrPreferencial_prc
                        )
                        VALUES (
                            @NumParc_Prc, @Tipo_Prc, @NumParcGer_Prc, @Empresa_prc, @Obra_Prc, @NumVend_prc, 
                            @Data_Prc, @Valor_Prc, @Status_Prc, @EmBanco_Prc, @Origem_Prc, @Cliente_Prc, 
                            @DataPror_Prc, @JurosParc_Prc, @ComoParc_Prc, @IdxReaj_Prc, @AmortParc_Prc, 
                            @BegEndParc_Prc, @DtIdxParc_Prc, @DtJurParc_Prc, @Cap_Prc, @TotParc_Prc, @DtParc_Prc, 
                            @ValorResiduo_Prc, @GrupoIdx_Prc, @GrupoParc_Prc, @StatusCbr_Prc, 
                            @CapCorrecaoAtr_Prc, @CapJuros_Prc, @CapCorrecao_Prc, @CapMulta_Prc, 
                            @CapJurosAtr_Prc, @CapAcrescimo_Prc, @CapDesconto_Prc, 
                            @CapDescontoAntec_Prc, @CapTaxaBol_prc, @ValorTaxaBol_prc, @NumCtp_prc, 
                            @OrigemCusta_prc, @CobrarMulta_prc, @CobrarJurosAtr_prc, @CobrarTxAdm_prc, 
                            @CobrarImposto_prc, @CobrarCorrecao_prc, @CobrarCPMF_prc, @RepassarLocador_prc, 
                            @ValDescontoCusta_prc, @CapDescontoCusta_prc, @ValDescontoImposto_prc, 
                            @TotParcGrupo_prc, @DataCad_Prc, @DtJurosComJuros_Prc, 
                            @DataIniPeriodoAluguel_prc, @CapRepasse_Prc, @NumeroBanco_prc, @ContaBanco_prc, 
                            @NumPcb_prc, @DataSegJuros_prc, @PorcSegJuros_prc, @CarenciaAtraso_prc, 
                            @CarenciaAtrasoCorrecao_prc, @CobrarJurosProRata_prc, @TipoSeguro_prc, 
                            @CobrarJurosProRataPrimeiroMes_prc, @CapDescontoCondicional_prc, @NumMdrPreferencial_prc
                        );";

            // A new installment always starts with Status_Prc and EmBanco_Prc at 0 and a boleto
            // fee of 0. DataCad_Prc is today's date; the other fields come from the DTO.
            UAUConnection.Query(myQuery, new
            {
                NumParc_Prc = parcela.NumParc_Prc,
                Tipo_Prc = parcela.Tipo_Prc,
                NumParcGer_Prc = parcela.NumParcGer_Prc,
                Empresa_Prc = parcela.Empresa_Prc,
                Obra_Prc = parcela.Obra_Prc,
                NumVend_Prc = parcela.NumVend_Prc,
                Data_Prc = parcela.Data_Prc,
                Valor_Prc = parcela.Valor_Prc,
                Status_Prc = 0,
                EmBanco_Prc = 0,
                Origem_Prc = parcela.Origem_Prc,
                Cliente_Prc = parcela.Cliente_Prc,
                DataPror_Prc = parcela.DataPror_Prc,
                JurosParc_Prc = parcela.JurosParc_Prc,
                ComoParc_Prc = parcela.ComoParc_Prc,
                IdxReaj_Prc = parcela.IdxReaj_Prc,
                AmortParc_Prc = parcela.AmortParc_Prc,
                BegEndParc_Prc = parcela.BegEndParc_Prc,
                DtIdxParc_Prc = parcela.DtIdxParc_Prc,
                DtJurParc_Prc = parcela.DtJurParc_Prc,
                Cap_Prc = parcela.Cap_Prc,
                TotParc_Prc = parcela.TotParc_Prc,
                DtParc_Prc = parcela.DtParc_Prc,
                ValorResiduo_Prc = parcela.ValorResiduo_Prc,
                GrupoIdx_Prc = parcela.GrupoIdx_Prc,
                GrupoParc_Prc = parcela.GrupoParc_Prc,
                StatusCbr_Prc = parcela.StatusCbr_Prc,
                CapCorrecaoAtr_Prc = parcela.CapCorrecaoAtr_Prc,
                CapJuros_Prc = parcela.CapJuros_Prc,
                CapCorrecao_Prc = parcela.CapCorrecao_Prc,
                CapMulta_Prc = parcela.CapMulta_Prc,
                CapJurosAtr_Prc = parcela.CapJurosAtr_Prc,
                CapAcrescimo_Prc = parcela.CapAcrescimo_Prc,
                CapDesconto_Prc = parcela.CapDesconto_Prc,
                CapDescontoAntec_Prc = parcela.CapDescontoAntec_Prc,
                CapTaxaBol_Prc = parcela.CapTaxaBol_prc,
                ValorTaxaBol_Prc = 0,
                NumCtp_prc = parcela.NumCtp_prc,
                OrigemCusta_prc = parcela.OrigemCusta_prc,
                CobrarMulta_Prc = parcela.CobrarMulta_Prc,
                CobrarJurosAtr_Prc = parcela.CobrarJurosAtr_Prc,
                CobrarTxAdm_Prc = parcela.CobrarTxAdm_prc,
                CobrarImposto_Prc = parcela.CobrarImposto_prc,
                CobrarCorrecao_Prc = parcela.CobrarCorrecao_Prc,
                CobrarCPMF_Prc = parcela.CobrarCPMF_prc,
                RepassarLocador_Prc = parcela.RepassarLocador_prc,
                ValDescontoCusta_Prc = parcela.ValDescontoCusta_Prc,
                CapDescontoCusta_Prc = parcela.CapDescontoCusta_prc,
                ValDescontoImposto_Prc = parcela.ValDescontoImposto_Prc,
                TotParcGrupo_Prc = parcela.TotParcGrupo_prc,
                DataCad_Prc = DateTime.Now.ToString("yyyy/MM/dd"),
                DtJurosComJuros_Prc = parcela.DtJurosComJuros_Prc,
                DataIniPeriodoAluguel_Prc = parcela.DataIniPeriodoAluguel_prc,
                CapRepasse_Prc = parcela.CapRepasse_Prc,
                NumeroBanco_Prc = parcela.NumeroBanco_prc,
                ContaBanco_Prc = parcela.ContaBanco_prc,
                NumPcb_Prc = parcela.NumPcb_prc,
                DataSegJuros_Prc = parcela.DataSegJuros_Prc,
                PorcSegJuros_Prc = parcela.PorcSegJuros_Prc,
                CarenciaAtraso_Prc = parcela.CarenciaAtraso_Prc,
                CarenciaAtrasoCorrecao_Prc = parcela.CarenciaAtrasoCorrecao_Prc,
                CobrarJurosProRata_Prc = parcela.CobrarJurosProRata_Prc,
                TipoSeguro_Prc = parcela.TipoSeguro_prc,
                CobrarJurosProRataPrimeiroMes_Prc = parcela.CobrarJurosProRataPrimeiroMes_Prc,
                CapDescontoCondicional_Prc = parcela.CapDescontoCondicional_prc,
                NumMdrPreferencial_Prc = parcela.NumMdrPreferencial_prc
            }, transaction: UAUTransaction);
        }
        /// <summary>
        /// Records one generated installment, linked through numParam to the ParamVendaFin row that
        /// produced it, and stamps today's registration date.
        /// </summary>
        public void AdicionarParcelaParcFinGerada(IParcelaCorrecaoDeFinanciamentoDto parcela, string usuario, int numParam, double valorFinanciamento, DateTime dataCalculo)
        {
            // Each row records one generated installment by its full key, with valorFinanciamento
            // stored as ValorFinAtual_pfg and usuario as UsrCad_pfg. ConsultarParcelasGeradas,
            // VerificarSeParcelaJaFoiGerada and ListarUltimaDataCompetenciaGeradaNaVenda read
            // these rows back.
            var myQuery = @"INSERT INTO ParcFinGerada (
                            Empresa_pfg,
                            Obra_pfg,
                            NumVend_pfg,
                            NumParc_pfg,
                            NumParcGer_pfg,
                            Tipo_pfg,
                            Competencia_pfg,
                            DataVcto_pfg,
                            ValorParc_pfg,
                            ValorFinAtual_pfg,
                            DataCad_pfg,
                            DataCalc_pfg,
                            IdParamVendaFin_pfg,
                            UsrCad_pfg
                        ) VALUES (
                            @Empresa_pfg,
                            @Obra_pfg,
                            @NumVend_pfg,
                            @NumParc_pfg,
                            @NumParcGer_pfg,
                            @Tipo_pfg,
                            @Competencia_pfg,
                            @DataVcto_pfg,
                            @ValorParc_pfg,
                            @ValorFinAtual_pfg,
                            @DataCad_pfg,
                            @DataCalc_pfg,
                            @IdParamVendaFin_pfg,
                            @UsrCad_pfg
                        );";

            // Competencia_pfg is the first day of dataCalculo's month: a dataCalculo on day 17
            // gives day 1 of the same month and year. DataVcto_pfg takes the installment's due
            // date Data_Prc. DataCalc_pfg takes DataPror_Prc from the DTO rather than dataCalculo.
            UAUConnection.Query(myQuery, new
            {
                Empresa_pfg = parcela.Empresa_Prc,
                Obra_pfg = parcela.Obra_Prc,
                NumVend_pfg = parcela.NumVend_Prc,
                NumParc_pfg = parcela.NumParc_Prc,
                NumParcGer_pfg = parcela.NumParcGer_Prc,
                Tipo_pfg = parcela.Tipo_Prc,
                Competencia_pfg = new DateTime(dataCalculo.Year, dataCalculo.Month, 1),
                DataVcto_pfg = parcela.Data_Prc,
                ValorParc_pfg = parcela.Valor_Prc,
                ValorFinAtual_pfg = valorFinanciamento,
                DataCad_pfg = DateTime.Now.ToString("yyyy/MM/dd"),
                DataCalc_pfg = parcela.DataPror_Prc,
                IdParamVendaFin_pfg = numParam,
                UsrCad_pfg = usuario
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// There is no filter on installment type, so the maximum spans every type of the sale.
        /// UNION also drops duplicate key rows, which does not change the MAX. When the sale has no
        /// installments in either table, MAX over the empty set yields NULL.
        /// </summary>
        public int ConsultarNumParcGer(short empresa, string obra, int venda)
        {
            // Takes the highest generated-installment number across both open (ContasReceber) and
            // received (Recebidas) installments of the sale. This way a number already used by a
            // received installment is still counted.
            var myQuery = " SELECT MAX(ContasReceber.NumParcGer_Prc) AS NumParcGer_Prc" +
                " FROM (" +
                "        SELECT Empresa_Prc, Obra_Prc, NumVend_Prc, NumParc_Prc, NumParcGer_Prc, Tipo_Prc" +
                "        FROM ContasReceber WITH(NOLOCK)" +
                "        UNION" +
                "        SELECT Empresa_rec, Obra_Rec, NumVend_Rec, NumParc_Rec, NumParcGer_Rec, Tipo_Rec" +
                "        FROM Recebidas WITH(NOLOCK) " +
                "	    ) AS ContasReceber " +
                " WHERE  ContasReceber.Empresa_Prc = @Empresa " +
                "    AND ContasReceber.Obra_Prc    = @Obra " +
                "    AND ContasReceber.NumVend_Prc = @Venda ";
            // The sale key is passed as a short company, a string construction and an int sale
            // number, the same shapes used by the other sale-level methods in this class.
            return UAUConnection.Query<int>(myQuery, new
            {
                Empresa = empresa,
                Obra = obra,
                Venda = venda
            }, transaction: UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// The LEFT JOIN keeps a construction with no collection pattern, in which case the pattern
        /// fields come back null. The result is null when the construction does not exist.
        /// </summary>
        public IParametroCobranca ConsultarPadraoDeCobrancaDaObra(short empresa, string obra)
        {
            // ParametroCobranca is matched on both the construction's NumPcbObra_obr and its
            // company, so a collection pattern of another company with the same number is not
            // picked up.
            var myQuery = @"select Num_pcb, ContaBanco_pcb, NumeroBanco_pcb from obras
                            left join ParametroCobranca
                            on NumPcbObra_obr = Num_pcb and Empresa_obr = Empresa_pcb
                            where Empresa_obr = @Empresa and cod_obr = @Obra";
            // If the join returns more than one row, FirstOrDefault keeps the first and ignores
            // the rest.
            return UAUConnection.Query<ParametroCobranca>(myQuery, new
            {
                Empresa = empresa,
                Obra = obra
            }, transaction: UAUTransaction).FirstOrDefault();
        }
        /// <summary>
        /// Matches by the month and year of the due date only, not the day. The type is checked
        /// through the linked parameter row, so a generated row with no matching ParamVendaFin row
        /// never counts.
        /// </summary>
        public bool VerificarSeParcelaJaFoiGerada(short empresa, string obra, int numVenda, string tipoParcela, DateTime dataCalculo)
        {
            // The month and year test uses DataVcto_pfg, not Competencia_pfg. With dataCalculo in
            // month 3, a row due on day 28 of month 3 of the same year counts, while one due in
            // month 3 of the previous year does not.
            var myQuery = "SELECT * " +
                            "FROM ParcFinGerada" +
                            " LEFT JOIN ParamVendaFin " +
                               "ON NumParam_pvf = IdParamVendaFin_pfg" +
                            " WHERE  Empresa_pfg    = @Empresa" +
                               " AND Obra_pfg       = @Obra" +
                               " AND NumVend_pfg    = @NumVenda " +
                               " AND TipoPar_pvf	    = @TipoParcela" +
                               " AND MONTH(DataVcto_pfg) = @Mes " +
                               " AND YEAR(DataVcto_pfg) = @Ano;";

            // Every matching row is loaded and mapped only to be counted. Any result above zero
            // means the month already has a generated installment of that type.
            if (UAUConnection.Query<ParcelaFinanciamentoGerada>(myQuery,
                new {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    TipoParcela = tipoParcela,
                    Mes = dataCalculo.Month,
                    Ano = dataCalculo.Year
                }, transaction: UAUTransaction).ToList().Count > 0)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// GROUP BY on the full key yields at most one row. The list is empty when the sale has no
        /// generated installment.
        /// </summary>
        public List<DateTime> ListarUltimaDataCompetenciaGeradaNaVenda(short empresa, string obra, int numVenda)
        {
            // There is no Tipo_pfg filter, so the latest competency is taken across all
            // installment types of the sale.
            var query = @"SELECT MAX(Competencia_pfg) AS Competencia_pfg
                            FROM ParcFinGerada
                            WHERE  Empresa_pfg = @Empresa
                               AND Obra_pfg    = @Obra
                               AND NumVend_pfg = @NumVenda 
                            GROUP BY Empresa_pfg, Obra_pfg, NumVend_pfg;";

            return UAUConnection
                .Query<DateTime>(query, new { Empresa = empresa, Obra = obra, NumVenda = numVenda }, transaction: UAUTransaction)
                .ToList();
        }
    }
}
