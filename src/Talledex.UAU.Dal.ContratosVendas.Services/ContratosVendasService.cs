/*
 * Reads and rewrites the SQL Server rows of a sales contract, a sale keyed by company, obra code
 * and sale number, through Dapper. It also rebuilds the live sale tables from history snapshots
 * that are selected by a history number. Every Query and Execute call here passes the transaction
 * given to the constructor, so work done through one instance commits or rolls back together, and
 * the caller decides which. The methods cover existence checks, lookups, deletes and updates of
 * live tables, INSERT…SELECT copies from the *Hist tables, deletes of those snapshots, and header
 * updates from VendaHist. The copies only add rows, so when live rows are being replaced the
 * matching delete has to run first, and each copy has to run before the snapshot it reads is
 * deleted.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Dapper.Attributes;
using System.Text;
using Talledex.UAU.Helpers.Extensoes;
using Talledex.UAU.Dal.Dto.Models;

namespace Talledex.UAU.Dal.ContratosVendas.Services.SqlServer
{
    /// <summary>
    /// SQL Server implementation of the contracts service. It declares no fields: the base class
    /// supplies UAUConnection, UAUTransaction and the generic Insert and Update used below, and all
    /// state comes through the constructor.
    /// </summary>
    [SqlServerNameAttribute]
    public class ContratosVendasService : UauSqlServiceBase, IContratosVendasService
    {
        #region construtores
        /// <summary>
        /// The transaction only passes through to the base class. Every statement in this class
        /// sends UAUTransaction back to Dapper, so that transaction must stay open while these
        /// methods are called. Committing or rolling it back belongs to whoever created it.
        /// </summary>
        public ContratosVendasService(IDbTransaction transaction)
                                      : base(transaction)
        {
        }
        #endregion


        #region "Métodos para retorno de obj de acordo com a interface"
        /// <summary>
        /// Hands out a TaxaBoleto behind its interface, so code that only knows ITaxaBoleto can
        /// fill one in. InserirTaxaBoleto turns it back into the concrete type with an `as` cast.
        /// That cast yields null for any other ITaxaBoleto implementation, so objects sent there
        /// should come from this factory.
        /// </summary>
        public ITaxaBoleto CreateNewTaxaBoleto()
        {
            return new TaxaBoleto();
        }

        /// <summary>
        /// Returns an empty List&lt;ItensVenda&gt;, seen through IEnumerable&lt;IItensVenda&gt; by
        /// covariance. A caller that casts it back to List&lt;ItensVenda&gt; can add items; through
        /// the interface alone it can only be read.
        /// </summary>
        public IEnumerable<IItensVenda> CreateNewItensVenda()
        {
            return new List<ItensVenda>();
        }

        /// <summary>
        /// Same pattern for renegotiation attachment DTOs: an empty list of the concrete type,
        /// exposed as a read-only sequence of the interface.
        /// </summary>
        public IEnumerable<IAnexoRenegociacaoParcelaDto> CreateNewAnexoRenegociacaoParcela()
        {
            return new List<AnexoRenegociacaoParcelaDto>();
        }

        /// <summary>
        /// Same pattern for installments. The concrete List&lt;ContasReceber&gt; is the element
        /// type that the ContasReceber queries below also return.
        /// </summary>
        public IEnumerable<IContasReceber> CreateNewContasReceber()
        {
            return new List<ContasReceber>();
        }
        # endregion


        #region "Métodos utilitários"
        /// <summary>
        /// Metodo que verifica se uma venda já existe
        /// </summary>
        public bool VendaExiste(short empresa, string obra, int numVenda)
        {
            // A sale counts as existing if its key is in Vendas or in VendasRecebidas. The two
            // SELECTs are stacked with UNION ALL, and the result columns carry the first SELECT's
            // names. Any() needs only to see one row, so a key present in both tables just gives
            // two rows and the same true. Both halves use the same three parameters, so one
            // anonymous object serves both.
            try
            {
                var sql = new StringBuilder();
                sql.AppendLine("SELECT Empresa_ven, Obra_Ven, Num_Ven");
                sql.AppendLine("FROM Vendas");
                sql.AppendLine("WHERE Empresa_ven = @Empresa");
                sql.AppendLine(" AND Obra_Ven = @Obra");
                sql.AppendLine(" AND Num_Ven = @NumVenda");
                sql.AppendLine("UNION ALL");
                sql.AppendLine("SELECT Empresa_vrec, Obra_VRec, Num_VRec");
                sql.AppendLine("FROM VendasRecebidas");
                sql.AppendLine("WHERE Empresa_vrec = @Empresa");
                sql.AppendLine(" AND Obra_VRec = @Obra");
                sql.AppendLine(" AND Num_VRec = @NumVenda");

                return UAUConnection.Query<Vendas>(sql.ToString(),
                                                  new
                                                  {
                                                      Empresa = empresa,
                                                      Obra = obra,
                                                      NumVenda = numVenda
                                                  },
                                                  UAUTransaction).Any();
            }
            catch
            {
                // The bare throw rethrows the same exception object with its original stack trace.
                // Callers see the database error as Dapper raised it, and the shared transaction
                // is left for them to roll back.
                throw;
            }
        }

        /// <summary>
        /// Método que verifica se existe a empresa
        /// </summary>
        public bool EmpresaExiste(short empresa)
        {
            try
            {
                // Existence test on the company table alone: the short code is compared with
                // Codigo_emp, and any returned row makes the answer true.
                var sql = "SELECT Codigo_emp FROM Empresas\r\n" +
                          "WHERE Codigo_emp = @CodEmpresa";
                return UAUConnection.Query<Empresas>(sql,
                                                     new
                                                     {
                                                         CodEmpresa = empresa
                                                     },
                                                     UAUTransaction).Any();

            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método que verifica se existe a obra
        /// </summary>
        /// <param name="listEmpObra">Lista de empresas e obras separadas por vírgula</param>
        public IEnumerable<IObras> ObraExiste(string listEmpObra)
        {
            // Checks several company/obra pairs in one round trip. The whole list goes as one
            // parameter to the table function fn_ListEmpObr, with ',' as separator. The function's
            // Empresa and obra columns are joined to Obras, so only pairs that exist in Obras come
            // back. A caller finds the absent pairs by comparing the buffered result with what it
            // sent; an empty result means none matched.
            try
            {
                var sql = "SELECT Empresa_obr, cod_obr FROM Obras\r\n" +
                          "	                            INNER JOIN fn_ListEmpObr(@ListaObras,',') as ListaObra\r\n" +
		                  "	                                ON ListaObra.Empresa = Empresa_obr AND ListaObra.obra = cod_obr";

                return UAUConnection.Query<Obras>(sql,
                                            new
                                            {
                                                ListaObras = listEmpObra
                                            },
                                            UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método que verifica se o usuário é válido
        /// </summary>
        public bool UsuarioExiste(string usuario)
        {
            try
            {
                // Compares the login exactly as given, under the column's collation, and reports
                // whether any user row has it.
                var sql = "SELECT Login_usr FROM Usuarios\r\n" +
                          "WHERE Login_usr = @Usuario";

                return UAUConnection.Query<Usuarios>(sql,
                                                     new
                                                     {
                                                         Usuario = usuario
                                                     },
                                                     UAUTransaction).Any();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método que verifica se uma venda possui algum recebimento
        /// </summary>
        public bool VendaPossuiRecebimento(short empresa, string obra, int numVenda)
        {
            try
            {
                // Reads only Recebidas. It answers whether at least one installment of the sale
                // has been received; open installments in ContasReceber do not count.
                var sql = "SELECT Empresa_rec, Obra_rec, NumVend_rec\r\n" +
                          "FROM Recebidas\r\n" +
                          "WHERE Empresa_rec = @Empresa\r\n" +
                          "      AND Obra_rec = @Obra\r\n" +
                          "      AND NumVend_rec = @Venda ";

                return UAUConnection.Query<Recebidas>(sql,
                                                       new
                                                       {
                                                           Empresa = empresa,
                                                           Obra = obra,
                                                           Venda = numVenda
                                                       },
                                                       UAUTransaction).Any();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método que verifica se existe carteira criada
        /// </summary>
        /// <param name="whereClause">Filtro aplicado à consulta</param>
        public bool VendaCarteiraCriadaComFiltro(string whereClause)
        {
            try
            {
                // The filter string is appended after WHERE as SQL text, not as a parameter. It
                // must be a complete predicate over VendaCarteiraReceberRecebida columns, with
                // every literal already written in SQL form, because the call passes no
                // parameters. The result is true when any row satisfies the predicate.
                var sql = " SELECT * \r\n" +
                          " FROM VendaCarteiraReceberRecebida \r\n" +
                          " WHERE " + whereClause;

                return UAUConnection.Query<VendaCarteiraReceberRecebida>(sql, null, UAUTransaction).Any();
            }
            catch 
            { 
                throw;
            }
        }
        #endregion

        #region Inserção
        public long InserirTaxaBoleto(ITaxaBoleto obj)
        {
            // The base Insert receives the TaxaBoleto produced by the `as` cast. An object of any
            // other ITaxaBoleto type reaches it as null. The returned long is whatever the base
            // Insert reports.
            return this.Insert(obj as TaxaBoleto);
        }
        #endregion Inserção

        #region Consultas
        public bool ConsultarHistoricoVenda(short empresa, string obra, int numVenda, int numHistorico, int tipoManutencao)
        {
            // Looks for the exact history row identified by sale key, history number and
            // maintenance type. The TABLOCKX hint takes an exclusive lock on the whole VendaHist
            // table. Inside a transaction SQL Server holds that lock until the transaction ends,
            // so after this call other sessions are blocked from VendaHist until the caller
            // commits or rolls back.
            try
            {
                var sql = "SELECT * FROM VendaHist WITH (TABLOCKX)\r\n" +
                    "WHERE Empresa_vhist = @Empresa\r\n" +
                        "AND Obra_vhist = @Obra\r\n" +
                        "AND NumVend_vhist = @NumVenda\r\n" +
                        "AND Num_vhist = @NumHist\r\n" +
                        "AND TipoMnt_vhist = @TipoMnt";

                return UAUConnection.Query<VendaHist>(sql,
                                           new
                                           {
                                               Empresa = empresa,
                                               Obra = obra,
                                               NumVenda = numVenda,
                                               NumHist = numHistorico,
                                               TipoMnt = tipoManutencao
                                           },
                                          UAUTransaction).Any();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método que consulta as parcelas que via o UPDATE de INSERT é 
        /// impossível pegar.
        /// </summary>
        public IEnumerable<IContasReceberHist> BuscarParcelasExcluidasVinculoComSecuritizacao(short empresa, string obra, int venda, int numHist)
        {
            // Finds history installments of one snapshot that still have a securitization link but
            // no longer exist in ContasReceber, meaning installments removed since the snapshot
            // was taken. The link is joined over the same six key values that
            // ExcluirVinculoSecuritizacao takes, so each returned row carries what is needed to
            // delete its link. NOT EXISTS compares the full key, so a change in any key column
            // also counts as absent.
            try
            {
                var sql = " SELECT * FROM ContasReceberHist\r\n" +
                          "                                INNER JOIN SecuritizacaoParcelaVenda \r\n" +
                          "                                   ON  SecuritizacaoParcelaVenda.Empresa_parven = ContasReceberHist.Empresa_prc \r\n" +
                          "                                   AND SecuritizacaoParcelaVenda.Obra_parven = ContasReceberHist.Obra_Prc  \r\n" +
                          "                                   AND SecuritizacaoParcelaVenda.NumVend_parven = ContasReceberHist.NumVend_prc \r\n" +
                          "                                   AND SecuritizacaoParcelaVenda.NumParc_parven = ContasReceberHist.NumParc_Prc \r\n" +
                          "                                   AND SecuritizacaoParcelaVenda.NumParcGer_parven = ContasReceberHist.NumParcGer_Prc  \r\n" +
                          "                                   AND SecuritizacaoParcelaVenda.TipoParc_parven = ContasReceberHist.Tipo_Prc\r\n" +
                          "                                WHERE Empresa_prc = @Empresa\r\n" +
                          "                                  AND Obra_prc = @Obra\r\n" +
                          "                                  AND NumVend_prc = @Venda\r\n" +
                          "                                  AND NumVhist_prc = @NumHist \r\n" +
                          "                                  AND NOT EXISTS( \r\n" +
                          "                                      SELECT * \r\n" +
                          "                                      FROM ContasReceber \r\n" +
                          "                                      WHERE  ContasReceber.Empresa_prc = ContasReceberHist.Empresa_prc \r\n" +
                          "                                         AND ContasReceber.Obra_Prc = ContasReceberHist.Obra_Prc \r\n" +
                          "                                         AND ContasReceber.NumVend_prc = ContasReceberHist.NumVend_prc \r\n" +
                          "                                         AND ContasReceber.NumParc_Prc = ContasReceberHist.NumParc_Prc \r\n" +
                          "                                         AND ContasReceber.NumParcGer_Prc = ContasReceberHist.NumParcGer_Prc \r\n" +
                          "                                         AND ContasReceber.Tipo_Prc = ContasReceberHist.Tipo_Prc)";

                return UAUConnection.Query<ContasReceberHist>(sql, new
                {
                    empresa,
                    obra,
                    venda,
                    numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }
        /// <summary>
        /// Método que retorna as parcelas que possuem algum valor na taxa de boleto
        /// mas nao possuem informação sobre a taxa de boleto
        /// </summary>
        public IEnumerable<IParcelasTaxaBoletoSemVinculoDto> BuscarParcelasTaxaBoletoSemVinculo(short empresa, string obra, int venda)
        {
            // The TABLOCKX hint on TaxaBoleto keeps an exclusive lock on that table until the
            // caller's transaction ends. No other session can add fee rows between this read and
            // inserts made through InserirTaxaBoleto in the same transaction.
            try
            {
                // The derived table Parcelas merges open installments from ContasReceber with
                // received ones from Recebidas. For received ones the fee is the sum of two
                // columns, for example 3.50 + 1.50 = 5.00. UNION drops rows that are identical in
                // all seven columns. The LEFT JOIN to TaxaBoleto over six key columns, plus the IS
                // NULL test, keeps installments with a fee above zero and no fee row. UltTaxaBol
                // is the highest NumTaxa_txb of the whole sale, not of the installment: fee
                // numbers 1, 2 and 5 give 5, and none gives NULL.
                var sql = " SELECT Empresa_prc, Obra_Prc, NumVend_prc,Tipo_Prc, ValorTaxaBol_prc, NumParcGer_Prc,NumParc_Prc \r\n" +
                          "                            ,( SELECT MAX(NumTaxa_txb) FROM TaxaBoleto\r\n" +
                          "                                WHERE TaxaBoleto.Empresa_Txb = Empresa_prc \r\n" +
                          "                                   AND TaxaBoleto.ObraVen_Txb = Obra_Prc \r\n" +
                          "                                   AND TaxaBoleto.NumVen_Txb = NumVend_prc\r\n" +
                          "                                 ) AS UltTaxaBol \r\n" +
                          "                             FROM ( \r\n" +
                          "                                         SELECT Empresa_prc, NumVend_prc, Obra_Prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc, ValorTaxaBol_prc \r\n" +
                          "                                         FROM ContasReceber \r\n" +
                          "                                         UNION \r\n" +
                          "                                         SELECT Empresa_rec, NumVend_Rec, Obra_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec, (Recebidas.VlTaxaBol_Rec + Recebidas.VlTaxaBolConf_Rec) \r\n" +
                          "                                         FROM Recebidas \r\n" +
                          "                                ) Parcelas\r\n" +
                          "                                LEFT JOIN TaxaBoleto WITH (TABLOCKX) ON TaxaBoleto.Empresa_Txb = Parcelas.Empresa_prc \r\n" +
                          "                                   AND TaxaBoleto.NumVen_Txb = Parcelas.NumVend_prc\r\n" +
                          "                                   AND TaxaBoleto.ObraVen_Txb = Parcelas.Obra_Prc \r\n" +
                          "                                   AND TaxaBoleto.NumParcPrc_Txb = Parcelas.NumParc_Prc \r\n" +
                          "                                   AND TaxaBoleto.TipoPrc_Txb = Parcelas.Tipo_Prc\r\n" +
                          "                                   AND TaxaBoleto.NumParcGerPrc_Txb = Parcelas.NumParcGer_Prc \r\n" +
                          "                                WHERE Parcelas.ValorTaxaBol_prc > 0 \r\n" +
                          "                                   AND Parcelas.Empresa_prc = @Empresa \r\n" +
                          "                                   AND parcelas.Obra_Prc = @Obra\r\n" +
                          "                                   AND Parcelas.NumVend_prc = @Venda \r\n" +
                          "                                   AND TaxaBoleto.Empresa_Txb IS NULL";

                // Dapper fills the DTO's properties whose names match the selected columns,
                // including the UltTaxaBol alias. The three parameters come from the anonymous
                // object's property names.
                return UAUConnection.Query<ParcelasTaxaBoletoSemVinculoDto>(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = venda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public IVendaHist RenegociacoesPendentes(short empresa, string obra, int numVenda)
        {
            // Returns the sale's history row in one of the four maintenance types listed in the IN
            // clause. FirstOrDefault gives null when there is none. There is no ORDER BY, so when
            // several rows match, the one returned is whichever the server delivers first.
            try
            {
                var sql = new StringBuilder();
                sql.AppendLine("SELECT VendaHist.*");
                sql.AppendLine("FROM VendaHist");
                sql.AppendLine("WHERE TipoMnt_vhist IN (7, 9, 10, 11)");
                sql.AppendLine(" AND VendaHist.Empresa_vhist = @Empresa");
                sql.AppendLine(" AND VendaHist.Obra_vhist = @Obra");
                sql.AppendLine(" AND VendaHist.NumVend_vhist = @NumVenda");

                return UAUConnection.Query<VendaHist>(sql.ToString(),
                                                       new
                                                       {
                                                           Empresa = empresa,
                                                           Obra = obra,
                                                           NumVenda = numVenda
                                                       },
                                                       UAUTransaction).FirstOrDefault();
            }
            catch
            {
                throw;
            }
        }


        public bool ConsultaBoletosVenda(short empresa, string obra, int numVenda, DateTime dataCadastro)
        { 
            // True when any RecebAuto row of the sale with Status_rea zero is tied to a boleto
            // generated on or after dataCadastro. RecebAuto is matched to Boleto by the SeuNum and
            // Banco pair. The non-generic Query returns dynamic rows that are only tested for
            // presence, so DISTINCT and ORDER BY do not change the answer.
            try
            {
                var sql = new StringBuilder();
                sql.AppendLine("SELECT DISTINCT RecebAuto.Empresa_Rea, RecebAuto.ObraPrc_Rea, RecebAuto.NumVendPrc_Rea");
                sql.AppendLine("FROM RecebAuto");
                sql.AppendLine("INNER JOIN Boleto");
                sql.AppendLine("ON RecebAuto.SeuNum_Rea = Boleto.SeuNum_Bol");
                sql.AppendLine(" AND RecebAuto.Banco_Rea = Boleto.Banco_bol");
                sql.AppendLine("WHERE Empresa_rea = @Empresa");
                sql.AppendLine(" AND ObraPrc_rea = @Obra");
                sql.AppendLine(" AND NumVendPrc_rea = @Venda");
                sql.AppendLine(" AND Status_rea = 0");
                // The date is concatenated into the SQL as the text FormatarDataBD(true) produces,
                // not sent as a parameter. The statement is valid only when that helper yields a
                // complete SQL Server date literal. The comparison is inclusive.
                sql.AppendLine(" AND Boleto.DataGera_Bol >= " + dataCadastro.FormatarDataBD(true));
                sql.AppendLine("ORDER BY RecebAuto.Empresa_Rea, RecebAuto.ObraPrc_Rea, RecebAuto.NumVendPrc_Rea");

                return UAUConnection.Query(sql.ToString(),
                                                      new
                                                      {
                                                          Empresa = empresa,
                                                          Obra = obra,
                                                          Venda = numVenda
                                                      }, 
                                                      UAUTransaction).Any();
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Consulta as parcelas que podem ser excluidas na renegociação
        /// </summary>
        public IEnumerable<IContasReceber> ConsultaExcluirAnexoRenegociacaoContrato(short empresa, string obra, int numVenda, int numHistorico)
        {
            // Returns live installments of the sale whose NumParcGer_prc value does not appear in
            // the given snapshot. Only that one column is compared, not the full installment key.
            // Example: the snapshot holds NumParcGer 1 and 2 and ContasReceber holds 1, 2 and 3,
            // so every live installment with 3 comes back. The subquery repeats the sale filter
            // with the same parameters.
            try
            {
                var sql = new StringBuilder();
                sql.AppendLine("SELECT *");
                sql.AppendLine("FROM ContasReceber AS Receber");
                sql.AppendLine("WHERE Receber.Empresa_prc = @Empresa");
                sql.AppendLine(" AND Receber.Obra_prc = @Obra");
                sql.AppendLine(" AND Receber.NumVend_prc = @Venda");
                sql.AppendLine(" AND NOT EXISTS (");
                sql.AppendLine("                     SELECT *");
                sql.AppendLine("                     FROM ContasReceberHist AS ReceberHist");
                sql.AppendLine("                     WHERE ReceberHist.Empresa_prc = @Empresa");
                sql.AppendLine("                     AND ReceberHist.Obra_prc = @Obra");
                sql.AppendLine("                     AND ReceberHist.NumVend_prc = @Venda");
                sql.AppendLine("                     AND ReceberHist.NumVhist_prc = @Historico");
                sql.AppendLine("                     AND ReceberHist.NumParcGer_prc = Receber.NumParcGer_prc)");

                return UAUConnection.Query<ContasReceber>(sql.ToString(),
                                                       new
                                                       {
                                                           Empresa = empresa,
                                                           Obra = obra,
                                                           Venda = numVenda,
                                                           Historico = numHistorico
                                                       },
                                                       UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IContasReceber> ConsultaExcluirAnexoRenegociacaoParcela(short empresa, string obra, int numVenda, int numHistorico)
        {
            // Returns live installments that the renegotiation with this history number recorded
            // in ParcelasCriadasNaRenegociacao. The inner join covers six key columns: company,
            // obra, sale, NumParcGer, NumParc and type. Installments listed there but already gone
            // from ContasReceber do not appear.
            try
            {
                var sql = "SELECT * FROM ContasReceber AS Receber\r\n" +
                          "                            INNER JOIN ParcelasCriadasNaRenegociacao AS ParCriada\r\n" +
                          "                                    ON Receber.Empresa_prc = ParCriada.Empresa_pcr\r\n" +
                          "                                   AND Receber.Obra_Prc = ParCriada.Obra_pcr\r\n" +
                          "                                   AND Receber.NumVend_prc = ParCriada.NumVend_pcr\r\n" +
                          "                                   AND Receber.NumParcGer_Prc = ParCriada.NumParcGer_pcr\r\n" +
                          "                                   AND Receber.NumParc_Prc = ParCriada.NumParc_pcr\r\n" +
                          "                                   AND Receber.Tipo_Prc = ParCriada.Tipo_pcr \r\n" +
                          "                            WHERE Receber.Empresa_prc = @Empresa\r\n" +
                          "                              AND Receber.Obra_Prc = @Obra\r\n" +
                          "                              AND Receber.NumVend_prc = @Venda\r\n" +
                          "                              AND ParCriada.NumVhist_pcr = @Historico";

                return UAUConnection.Query<ContasReceber>(sql,
                                               new
                                               {
                                                   Empresa = empresa,
                                                   Obra = obra,
                                                   Venda = numVenda,
                                                   Historico = numHistorico
                                               },
                                               UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Consulta se existe contas a receber
        /// </summary>
        public IEnumerable<IContasReceber> ConsultarContasReceber(short empresa, string obra, int numVenda)
        {
            // Lookup of every open installment of the sale. An empty result means no installment
            // is left in ContasReceber, though received ones may still be in Recebidas.
            try
            {
                var sql = "SELECT * FROM ContasReceber\r\n" +
                          "                            WHERE Empresa_prc = @Empresa\r\n" +
                          "                              AND Obra_Prc = @Obra\r\n" +
                          "                              AND NumVend_prc = @Venda ";

                return UAUConnection.Query<ContasReceber>(sql,
                                                       new
                                                       {
                                                           Empresa = empresa,
                                                           Obra = obra,
                                                           Venda = numVenda
                                                       },
                                                       UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }
        /// <summary>
        /// Método que consulta os históricos de inadimplência de uma venda
        /// </summary>
        public IEnumerable<IInadimpRecup> SelectInadimpRecup(short empresa, string obra, int numVenda)
        {
            try
            {
                // Only recovery records with Status_iep zero are returned. These are the same rows
                // AtualizarStatusRecuperacaoInadimplencia changes.
                var sql = "SELECT * FROM InadimpRecup\r\n" +
                          "                            WHERE Empresa_iep = @Empresa\r\n" +
                          "                              AND Obra_iep = @Obra\r\n" +
                          "                              AND NumVend_iep = @Venda\r\n" +
                          "                              AND Status_iep = 0";

                return UAUConnection.Query<InadimpRecup>(sql,
                                                      new
                                                      {
                                                          Empresa = empresa,
                                                          Obra = obra,
                                                          Venda = numVenda
                                                      },
                                                      UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método que consulta os históricos de inadimplência de uma venda
        /// </summary>
        public IEnumerable<IInadimpRecup> SelectInadimpRecupDeParcela(short empresa, string obra, int numVenda, string listaParcelas)
        {
            try
            {
                // Narrows the recovery records to the installments named in listaParcelas. The
                // list and ',' go to fn_MontarCondicaoTresCampos. Its PrimeiroCampo, SegundoCampo
                // and TerceiroCampo columns are matched to NumParcGer, NumParc and type. Only
                // records whose three values appear among the function's rows survive the inner
                // join.
                var sql = "SELECT InadimpRecup.* FROM InadimpRecup\r\n" +
                          "                            INNER JOIN(SELECT * FROM dbo.fn_MontarCondicaoTresCampos(@ListaParcelas, ','))  AS ParcReneg\r\n" +
                          "                              ON NumParcGer_iep = ParcReneg.PrimeiroCampo\r\n" +
                          "                              AND NumParc_iep = ParcReneg.SegundoCampo\r\n" +
                          "                              AND TipoPrc_iep = ParcReneg.TerceiroCampo\r\n" +
                          "                            WHERE Empresa_iep = @Empresa\r\n" +
                          "                              AND Obra_iep = @Obra\r\n" +
                          "                              AND NumVend_iep = @Venda\r\n" +
                          "                              AND Status_iep = 0";

                // A null list is sent as an empty string rather than as DBNull, so the function
                // always receives a string.
                return UAUConnection.Query<InadimpRecup>(sql,
                                                      new
                                                      {
                                                          Empresa = empresa,
                                                          Obra = obra,
                                                          Venda = numVenda,
                                                          ListaParcelas = listaParcelas ?? string.Empty
                                                      },
                                                      UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }
        #endregion Consultas

        #region Delete
        /// <summary>
        /// Deleta os registros do de apolice securitizada.
        /// </summary>
        public void ExcluirVinculoSecuritizacao(short empresa, string obra, int venda, int numParc_Prc, int numParcGer_Prc, string tipo_Prc)
        {
            // Removes the securitization link of one installment, identified by the six key values
            // that each row of BuscarParcelasExcluidasVinculoComSecuritizacao carries. No matching
            // row is not an error.
            try
            {
                var sql = " DELETE FROM SecuritizacaoParcelaVenda \r\n" +
                          "                              WHERE Empresa_parven = @Empresa \r\n" +
                          "                                 AND Obra_parven = @Obra \r\n" +
                          "                                 AND NumVend_parven = @Venda \r\n" +
                          "                                 AND NumParc_parven = @NumParc_Prc\r\n" +
                          "                                 AND NumParcGer_parven = @NumParcGer_Prc \r\n" +
                          "                                 AND TipoParc_parven = @Tipo_Prc ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = venda,
                    NumParc_Prc = numParc_Prc,
                    NumParcGer_Prc = numParcGer_Prc,
                    Tipo_Prc = tipo_Prc
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método que limpa a tag temporária que é usada apenas na renegociação
        /// </summary>
        public void LimparTagTemporariaIdentificacaoRenegociacao(short empresa, string obra, int venda)
        {
            try
            {
                // Only commission rows of the sale whose Obs_ctrc holds exactly
                // '[COMISSAO_GERADA_RENEGOCIACAO]' lose that value; the rows themselves stay.
                // DeleteControleComissao finds rows by that same marker, so once this has run it
                // can no longer reach them. The order of the two calls decides whether those
                // commissions are kept or removed.
                var sql = " UPDATE controlecomissao SET Obs_ctrc = NULL \r\n" +
                          "                                WHERE Empresa_ctrc = @Empresa \r\n" +
                          "                                  AND Obra_ctrc = @Obra \r\n" +
                          "                                  AND NumVend_ctrc = @Venda \r\n" +
                          "                                  AND Obs_ctrc = '[COMISSAO_GERADA_RENEGOCIACAO]' ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = venda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public bool DeletarTaxasNaoVinculadasParcelaVenda(short empresa, string obra, int venda)
        {
            // Deletes the sale's fee rows whose installment key exists in neither ContasReceber
            // nor Recebidas. It uses SQL Server's DELETE…FROM with a LEFT JOIN and an IS NULL test
            // as an anti-join over six key columns. Example: of three fee rows, one points at a
            // removed installment, so that single row is deleted and the method returns true.
            try
            {
                var sql = "DELETE FROM TaxaBoleto FROM TaxaBoleto \r\n" +
                                 " LEFT JOIN (\r\n" +
                                            "SELECT Empresa_prc, NumVend_prc, Obra_Prc, NumParc_Prc, Tipo_Prc, NumParcGer_Prc \r\n" +
                                            "FROM ContasReceber \r\n" +
                                            "UNION\r\n" +
                                            "SELECT Empresa_rec, NumVend_Rec, Obra_Rec, NumParc_Rec, Tipo_Rec, NumParcGer_Rec \r\n" +
                                            "FROM Recebidas \r\n" +
                                           ") Parcelas ON TaxaBoleto.Empresa_Txb = Parcelas.Empresa_prc\r\n" +
                                             "AND TaxaBoleto.NumVen_Txb = Parcelas.NumVend_prc \r\n" +
                                             "AND TaxaBoleto.ObraVen_Txb = Parcelas.Obra_Prc\r\n" +
                                             "AND TaxaBoleto.NumParcPrc_Txb = Parcelas.NumParc_Prc \r\n" +
                                             "AND TaxaBoleto.TipoPrc_Txb = Parcelas.Tipo_Prc \r\n" +
                                             "AND TaxaBoleto.NumParcGerPrc_Txb = Parcelas.NumParcGer_Prc \r\n" +
                                           "WHERE TaxaBoleto.Empresa_Txb = @Empresa\r\n" +
                                             "AND TaxaBoleto.ObraVen_Txb = @Obra \r\n" +
                                             "AND TaxaBoleto.NumVen_Txb = @Venda\r\n" +

                                             "AND Parcelas.Empresa_prc IS Null; SELECT @@ROWCOUNT AS Linhas;  ";

                // Dapper's Execute reports the rows changed by the DELETE. The result is true when
                // at least one fee row went, and false when every fee row still had its
                // installment or the sale had no fee rows.
                if(UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = venda
                }, UAUTransaction) > 0)
                {
                    return true;
                }
                return false;
            }
            catch 
            {
                throw;
            }
        }

        public void AtualizarHistoricoVenda(byte tipoManutencaoAprovado, DateTime data, short empresa, string obra, int numVenda, int numHist, byte tipoMnt)
        {
            // Moves the history row from maintenance type tipoMnt to tipoManutencaoAprovado and
            // stamps the approval date. Because tipoMnt is in the WHERE, the row is found only
            // while it still holds that type. A row at 3, called with tipoMnt 3 and approved 4,
            // becomes 4; repeating the same call updates nothing and raises no error. The
            // affected-row count is discarded.
            try
            {
                var sql = new StringBuilder();
                sql.AppendLine("UPDATE VendaHist");
                sql.AppendLine("SET TipoMnt_vhist = @TipoMntAprovado,");
                // The approval date is concatenated as the literal FormatarDataBD(false) produces,
                // not as a parameter. What the flag changes is defined in that helper.
                sql.AppendLine("DataAprovacao_vhist = " + data.FormatarDataBD(false));
                sql.AppendLine("WHERE Empresa_vhist = @Empresa");
                sql.AppendLine(" AND Obra_vhist = @Obra");
                sql.AppendLine(" AND NumVend_vhist = @Venda");
                sql.AppendLine(" AND Num_vhist = @NumHist");
                sql.AppendLine(" AND TipoMnt_vhist = @TipoMnt");

                UAUConnection.Execute(sql.ToString(),
                                    new
                                    {
                                        TipoMntAprovado = tipoManutencaoAprovado,
                                        Empresa = empresa,
                                        Obra = obra,
                                        Venda = numVenda,
                                        NumHist = numHist,
                                        TipoMnt = tipoMnt
                                    },
                                    UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public void AtualizarHistoricoVendaComUsuario(byte tipoManutencaoAprovado, DateTime data, short empresa, string obra, int numVenda, int numHist, byte tipoMnt, string usuario)
        {
            // Same transition as AtualizarHistoricoVenda, and it also records the approving user.
            // The comma after the date literal is appended on its own because the user column
            // follows it in the SET list.
            try
            {
                var sql = new StringBuilder();
                sql.AppendLine("UPDATE VendaHist");
                sql.AppendLine("SET TipoMnt_vhist = @TipoMntAprovado,");
                sql.AppendLine("DataAprovacao_vhist = " + data.FormatarDataBD(false) + ",");
                sql.AppendLine("UsrAprovacao_vhist = @Usuario");
                sql.AppendLine("WHERE Empresa_vhist = @Empresa");
                sql.AppendLine(" AND Obra_vhist = @Obra");
                sql.AppendLine(" AND NumVend_vhist = @Venda");
                sql.AppendLine(" AND Num_vhist = @NumHist");
                sql.AppendLine(" AND TipoMnt_vhist = @TipoMnt");

                UAUConnection.Execute(sql.ToString(),
                                    new
                                    {
                                        TipoMntAprovado = tipoManutencaoAprovado,
                                        Empresa = empresa,
                                        Obra = obra,
                                        Venda = numVenda,
                                        NumHist = numHist,
                                        TipoMnt = tipoMnt,
                                        Usuario = usuario
                                    },
                                    UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public void UpdateInadimpRecup(IEnumerable<IInadimpRecup> obj)
        {
            // The sequence is cast with `as` to List<InadimpRecup>. Only a real List of that
            // concrete type reaches the base Update; an array or a LINQ query arrives there as
            // null.
            this.Update(obj as List<InadimpRecup>);
        }

        /// <summary>
        /// Método para Deletar registros da tabela itens venda.
        /// </summary>
        public void DeleteItensVenda(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes every item row of the live sale. InsertItensVenda refills ItensVenda
                // from a snapshot without clearing it, so this runs first when items are restored.
                var sql = "DELETE ItensVenda\r\n" +
                          "                            FROM ItensVenda\r\n" +
                          "                            WHERE Empresa_itv = @Empresa\r\n" +
                          "                              AND Obra_Itv = @Obra             \r\n" +
                          "                              AND NumVend_Itv = @Venda ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch
            {
                throw;
            }
        }


        /// <summary>
        /// Método para excluir registros da tabela VendaClientes.
        /// </summary>
        public void DeleteVendaClientes(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes every client row of the live sale. InsertHistoricoVendaCliente restores
                // them from VendaClienteHist.
                var sql = "DELETE VendaClientes \r\n" +
                          "                            FROM VendaClientes\r\n" +
                          "                            WHERE Empresa_cven = @Empresa\r\n" +
                          "                              AND Obra_CVen = @Obra             \r\n" +
                          "                              AND Num_CVen = @Venda ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método para excluir registros da tabela VendasLogParc.
        /// </summary>
        public void DeleteVendasLogParc(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes the sale's VendasLogParc rows. InsertHistoricoVendaLogParc copies them
                // back from VendasLogParcHist.
                var sql = "DELETE VendasLogParc\r\n" +
                          "                            FROM VendasLogParc\r\n" +
                          "                            WHERE Empresa_vlp = @Empresa\r\n" +
                          "                              AND Obra_Vlp = @Obra           \r\n" +
                          "                              AND NumVen_Vlp = @Venda ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método para excluir registros da tabela VinculoNotaVendaParcela.
        /// </summary>
        public void DeleteVinculoNotaVendaParcela(short empresa, string obra, int numVenda)
        {
            try
            {
                // Only links whose installment is still in ContasReceber are removed, because of
                // the inner join over six key columns. Links of installments that exist only in
                // Recebidas stay. Once DeleteContasReceber has run this join finds nothing, so
                // this call must come before it.
                var sql = "DELETE VinculoNotaVendaParcela\r\n" +
                          "                            FROM VinculoNotaVendaParcela \r\n" +
                          "                            INNER JOIN ContasReceber \r\n" +
                          "                                ON Empresa_prc = Empresa_vnvp\r\n" +
                          "                                AND Obra_Prc = ObraVend_vnvp\r\n" +
                          "                                AND NumVend_prc = NumVend_vnvp\r\n" +
                          "                                AND NumParc_Prc = NumParc_vnvp\r\n" +
                          "                                AND NumParcGer_Prc = NumParcGer_vnvp\r\n" +
                          "                                AND Tipo_Prc = TipoParc_vnvp\r\n" +
                          "                            WHERE VinculoNotaVendaParcela.Empresa_vnvp = @Empresa\r\n" +
                          "                                AND VinculoNotaVendaParcela.ObraVend_vnvp = @Obra \r\n" +
                          "                                AND VinculoNotaVendaParcela.NumVend_vnvp = @Venda";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método para excluir registros da tabela ContasReceber.
        /// </summary>
        public void DeleteContasReceber(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes every open installment of the sale and leaves Recebidas untouched.
                // InsertHistoricoContasReceber refills ContasReceber from a snapshot and skips
                // installments found in Recebidas.
                var sql = "DELETE ContasReceber \r\n" +
                          "                            FROM ContasReceber\r\n" +
                          "                            WHERE Empresa_prc = @Empresa\r\n" +
                          "                              AND Obra_prc = @Obra\r\n" +
                          "                              AND NumVend_prc = @Venda";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método para excluir registros da tabela ContasReceber.
        /// </summary>
        public void DeleteContasReceberDeParcelas(short empresa, string obra, int numVenda, string listaParcelas)
        {
            try
            {
                // Removes only the open installments whose NumParcGer, NumParc and type come out
                // of fn_MontarCondicaoTresCampos for listaParcelas; a null list becomes an empty
                // string. Pairs with InsertHistoricoContasReceberDeParcelas, which restores only
                // history rows flagged Renegociada_prc = 1.
                var sql = "DELETE ContasReceber From ContasReceber\r\n" +
                          "                            WHERE NumVend_prc = @Venda\r\n" +
                          "                              AND Obra_prc = @Obra\r\n" +
                          "                              AND Empresa_prc = @Empresa \r\n" +
                          "                              AND EXISTS(SELECT * FROM dbo.fn_MontarCondicaoTresCampos(@ListaParcelas,',') AS ParcReneg\r\n" +
                          "                                         WHERE NumParcGer_Prc = ParcReneg.PrimeiroCampo \r\n" +
                          "                                           AND NumParc_Prc = ParcReneg.SegundoCampo \r\n" +
                          "                                           AND Tipo_Prc = ParcReneg.TerceiroCampo)";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda,
                    ListaParcelas = listaParcelas ?? string.Empty
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void AtualizarStatusRecuperacaoInadimplenciaParcelasReneg(int status, short empresa, string obra, int venda, string listaParcelas)
        {
            try
            {
                // Sets the status only on recovery records still at zero that belong to the listed
                // installments. Records already at another status are not touched, so passing zero
                // as the new status changes nothing.
                var sql = "UPDATE InadimpRecup \r\n" +
                          "                            SET Status_iep = @Status\r\n" +
                          "                            WHERE Empresa_iep = @Empresa\r\n" +
                          "                              AND Obra_iep = @Obra\r\n" +
                          "                              AND NumVend_iep = @Venda\r\n" +
                          "                              AND Status_iep = 0\r\n" +
                          "                              AND EXISTS(SELECT * FROM dbo.fn_MontarCondicaoTresCampos(@ListaParcelas,',') AS ParcReneg\r\n" +
                          "                                         WHERE NumParcGer_iep = ParcReneg.PrimeiroCampo \r\n" +
                          "                                           AND NumParc_iep = ParcReneg.SegundoCampo \r\n" +
                          "                                           AND TipoPrc_iep = ParcReneg.TerceiroCampo)";

                UAUConnection.Execute(sql, new
                {
                    Status = status,
                    Empresa = empresa,
                    Obra = obra,
                    Venda = venda,
                    ListaParcelas = listaParcelas ?? string.Empty
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método para atualizar o status dos registros InadimpRecup no banco.
        /// </summary>
        public void AtualizarStatusRecuperacaoInadimplencia(int status, short empresa, string obra, int venda)
        {
            try
            {
                // Same status change for every recovery record of the sale still at zero, with no
                // installment filter.
                var sql = "UPDATE InadimpRecup \r\n" +
                                "                            SET Status_iep = @Status\r\n" +
                                "                            WHERE Empresa_iep = @Empresa\r\n" +
                                "                              AND Obra_iep = @Obra\r\n" +
                                "                              AND NumVend_iep = @Venda\r\n" +
                                "                              AND Status_iep = 0";

                UAUConnection.Execute(sql, new
                {
                    Status = status,
                    Empresa = empresa,
                    Obra = obra,
                    Venda = venda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método para atualizar a tabela InadimpEtapa.
        /// </summary>
        public void UpdateInativarEtapaInadimpEtapa(string usuario, DateTime dataAlteracao, int numInadimp, int status)
        {
            try
            {
                // Closes the open steps, those with AtInat_ine zero, of one recovery record: it
                // writes the new state, the user and the end date. The date is spliced in through
                // FormatarDataBD(false). Steps already closed keep their original user and date.
                var sql = "UPDATE InadimpEtapa\r\n" +
                          "                            SET AtInat_ine = @Status,\r\n" +
                          "                                UsrFinalizou_in = @Usuario,\r\n" +
                          "                                DataFim_ine = " + dataAlteracao.FormatarDataBD(false) + "\r\n" +
                          "                            WHERE NumIep_ine = @NumInadimp\r\n" +
                          "                            AND AtInat_ine = 0";

                UAUConnection.Execute(sql, new
                {
                    Usuario = usuario,
                    NumInadimp = numInadimp,
                    Status = status
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }


        /// <summary>
        /// Método para excluir registros da tabela PlanoIndexador.
        /// </summary>
        public void DeletePlanoIndexador(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes every PlanoIndexador row of the sale. DeletePlanoIndexadorDeParcelas is
                // the narrower form, limited to groups from one renegotiation.
                // InsertHistoricoPlanoIndexador restores the full set from the snapshot.
                var sql = "DELETE PlanoIndexador \r\n" +
                          "                            FROM PlanoIndexador\r\n" +
                          "                            WHERE Empresa_pidx = @Empresa\r\n" +
                          "                              AND ObraVen_pidx = @Obra\r\n" +
                          "                              AND NumVen_pidx = @Venda";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }


        public void DeleteVendaImposto(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes the sale's VendaImposto rows, the live counterpart of VendaImpostoHist
                // that InsertHistoricoVendaImposto copies back.
                var sql = "DELETE VendaImposto \r\n" +
                          "                            FROM VendaImposto\r\n" +
                          "                            WHERE Empresa_vimp = @Empresa\r\n" +
                          "                              AND Obra_vimp = @Obra\r\n" +
                          "                              AND NumVend_vimp = @Venda";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }


        public void DeleteVendaDescontoImposto(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes every VendaDescontoImposto row of the sale. InsertVendaDescontoImposto
                // restores them from the snapshot.
                var sql = "DELETE\r\n" +
                          "                            FROM VendaDescontoImposto\r\n" +
                          "                            WHERE Empresa_vdi = @Empresa\r\n" +
                          "                                AND Obra_vdi = @Obra\r\n" +
                          "                                AND NumVend_vdi = @Venda";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }


        public void DeleteVendaDescontoImpostoDeParcela(short empresa, string obra, int numVenda, string listaParcelas)
        {
            try
            {
                // Limits the VendaDescontoImposto delete to the listed installments. The
                // function's three columns are matched to NumParcGer_vdi, NumParc_vdi and
                // TipoParc_vdi. A null list is sent as an empty string.
                var sql = "DELETE\r\n" +
                "                            FROM VendaDescontoImposto\r\n" +
                "                            WHERE Empresa_vdi = @Empresa\r\n" +
                "                                AND Obra_vdi = @Obra\r\n" +
                "                                AND NumVend_vdi = @Venda\r\n" +
                "                            AND EXISTS(SELECT * FROM dbo.fn_MontarCondicaoTresCampos(@ListaParcelas,',')AS ParcReneg\r\n" +
                "                            WHERE NumParcGer_vdi = ParcReneg.PrimeiroCampo \r\n" +
                "                                AND NumParc_vdi = ParcReneg.SegundoCampo \r\n" +
                "                                AND TipoParc_vdi = ParcReneg.TerceiroCampo)";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda,
                    ListaParcelas = listaParcelas ?? string.Empty
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }



        public void DeleteVendasSeguro(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes the sale's VendasSeguro rows. InsertHistoricoVendaSeguro copies them
                // back from VendasSeguroHist.
                var sql = "DELETE\r\n" +
                          "                            FROM VendasSeguro\r\n" +
                          "                            WHERE NumVend_vseg = @Venda\r\n" +
                          "                              AND Obra_vseg = @Obra\r\n" +
                          "                              AND Empresa_vseg = @Empresa";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }

        }


        public void DeleteControleComissao(short empresa, string obra, int numVenda)
        {
            try
            {
                // Deletes only commission rows that carry the marker
                // '[COMISSAO_GERADA_RENEGOCIACAO]' and have Status_ctrc zero; every other
                // commission of the sale stays. LimparTagTemporariaIdentificacaoRenegociacao
                // clears that marker, so after it has run this delete no longer matches those
                // rows.
                var sql = "DELETE\r\n" +
                "                            FROM ControleComissao\r\n" +
                "                            WHERE NumVend_ctrc = @Venda\r\n" +
                "                              AND Obra_ctrc = @Obra\r\n" +
                "                              AND Empresa_ctrc = @Empresa\r\n" +
                "                              AND Obs_ctrc = '[COMISSAO_GERADA_RENEGOCIACAO]'\r\n" +
                "                              AND Status_ctrc = 0";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void DeleteVendas(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes the sale header from Vendas only. VendasRecebidas is not touched, so
                // VendaExiste still reports the sale while a row with its key remains there.
                var sql = "DELETE\r\n" +
                          "                            FROM Vendas\r\n" +
                          "                            WHERE Num_Ven = @Venda\r\n" +
                          "                              AND Obra_Ven = @Obra\r\n" +
                          "                              AND Empresa_ven = @Empresa";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void DeleteItensRecebidas(short empresa, string obra, int numVenda)
        {
            try
            {
                // Clears ItensRecebidas for the sale. InsertItensRecebidas refills it from
                // ItensVendaHist.
                var sql = "DELETE FROM ItensRecebidas\r\n" +
                          "                            WHERE Empresa_Itr = @Empresa\r\n" +
                          "                            AND NumVend_Itr = @Venda\r\n" +
                          "                            AND Obra_Itr = @Obra ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void DeleteVendaRecClientes(short empresa, string obra, int numVenda)
        {
            try
            {
                // Clears VendaRecClientes for the sale. InsertHistoricoVendaRecClientes refills it
                // from VendaClienteHist, the same source used for VendaClientes.
                var sql = "DELETE FROM VendaRecClientes \r\n" +
                          "                            WHERE Empresa_vrc = @Empresa\r\n" +
                          "                            AND Num_Vrc = @Venda\r\n" +
                          "                            AND Obra_Vrc = @Obra ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void DeleteVendRecLogParc(short empresa, string obra, int numVenda)
        {
            try
            {
                // Clears VendRecLogParc for the sale. InsertHistoricoVendRecLogParc refills it
                // from VendasLogParcHist.
                var sql = "DELETE FROM VendRecLogParc \r\n" +
                          "                            WHERE Empresa_vrl = @Empresa\r\n" +
                          "                            AND NumVen_Vrl = @Venda\r\n" +
                          "                            AND Obra_Vrl = @Obra ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    Venda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void DeletePlanoIndexadorDeParcelas(short empresa, string obra, int numVenda, int numHistorico)
        {
            // Removes the PlanoIndexador groups that exist only because of the renegotiation with
            // this history number. Candidates are the GrupoIdx_Prc values of open installments
            // listed in ParcelasCriadasNaRenegociacao for that history; the LEFT JOIN plus
            // NumVhist_pcr IS NOT NULL works as an inner join. A candidate must also have a
            // PlanoIndexador row. EXCEPT then removes groups still used by received installments
            // and groups present in the PlanoIndexadorHist snapshot.
            try
            {
                // Example: created installments use groups 2, 3 and 4, a received installment uses
                // 3, and the snapshot holds 4, so only group 2's rows are deleted. Order matters.
                // Deleting the ContasReceber or ParcelasCriadasNaRenegociacao rows first empties
                // the candidate set. Deleting the PlanoIndexadorHist snapshot first removes the
                // protection of the groups it holds.
                var sql = "DELETE \r\n" +
                   "FROM   PlanoIndexador \r\n" +
                   "WHERE  Empresa_pidx     = @Empresa \r\n" +
                   "       AND ObraVen_pidx = @Obra \r\n" +
                   "       AND NumVen_pidx  = @NumVenda \r\n" +
                   "       AND GrupoIdx_pidx IN (\r\n" +
                   "           SELECT DISTINCT ContasReceber.GrupoIdx_Prc \r\n" +
                   "           FROM   ContasReceber\r\n" +
                   "                  LEFT  JOIN ParcelasCriadasNaRenegociacao ON  ContasReceber.Empresa_prc = ParcelasCriadasNaRenegociacao.Empresa_pcr \r\n" +
                   "                         AND ContasReceber.Obra_Prc = ParcelasCriadasNaRenegociacao.Obra_pcr \r\n" +
                   "                         AND ContasReceber.NumVend_prc = ParcelasCriadasNaRenegociacao.NumVend_pcr \r\n" +
                   "                         AND ContasReceber.Tipo_Prc = ParcelasCriadasNaRenegociacao.Tipo_pcr \r\n" +
                   "                         AND ContasReceber.NumParc_Prc = ParcelasCriadasNaRenegociacao.NumParc_pcr \r\n" +
                   "                         AND ContasReceber.NumParcGer_Prc = ParcelasCriadasNaRenegociacao.NumParcGer_pcr \r\n" +
                   "                         AND ParcelasCriadasNaRenegociacao.NumVhist_pcr = @NumHistorico \r\n" +
                   "                  INNER JOIN PlanoIndexador ON  ContasReceber.Empresa_prc = PlanoIndexador.Empresa_pidx \r\n" +
                   "                         AND ContasReceber.Obra_Prc = PlanoIndexador.ObraVen_pidx \r\n" +
                   "                         AND ContasReceber.NumVend_prc = PlanoIndexador.NumVen_pidx \r\n" +
                   "                         AND ContasReceber.GrupoIdx_Prc = PlanoIndexador.GrupoIdx_pidx \r\n" +
                   "           WHERE  ContasReceber.Empresa_prc = @Empresa \r\n" +
                   "                  AND ContasReceber.Obra_Prc = @Obra \r\n" +
                   "                  AND ContasReceber.NumVend_prc = @NumVenda \r\n" +
                   "                  AND NumVhist_pcr IS NOT NULL  \r\n" +
                   "           EXCEPT \r\n" +
                   "           SELECT DISTINCT Recebidas.GrupoIdx_Rec \r\n" +
                   "           FROM   Recebidas \r\n" +
                   "                  INNER JOIN PlanoIndexador ON  Recebidas.GrupoIdx_Rec = PlanoIndexador.GrupoIdx_pidx \r\n" +
                   "                         AND Recebidas.Empresa_rec = PlanoIndexador.Empresa_pidx \r\n" +
                   "                         AND Recebidas.Obra_Rec = PlanoIndexador.ObraVen_pidx \r\n" +
                   "                         AND Recebidas.NumVend_Rec = PlanoIndexador.NumVen_pidx \r\n" +
                   "           WHERE  Empresa_rec = @Empresa \r\n" +
                   "                  AND Obra_Rec = @Obra \r\n" +
                   "                  AND NumVend_Rec = @NumVenda \r\n" +
                   "           EXCEPT \r\n" +
                   "           SELECT DISTINCT GrupoIdx_pidxh FROM PlanoIndexadorHist \r\n" +
                   " WHERE Empresa_pidxh = @Empresa \r\n" +
                   "AND ObraVen_pidxh = @Obra \r\n" +
                   "AND NumVen_pidxh = @NumVenda \r\n" +
                   "AND NumVhist_pidxh = @NumHistorico )";

                // The property names must match the markers in the SQL. This statement uses
                // NumVenda and NumHistorico where several other methods in the class use Venda.
                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public IEnumerable<IBoletoParaParcelasExcluidas> BuscarBoletos(short empresa, string obra, int numVenda, int numHistVenda)
        {
            // Lists confirmed boletos tied to installments flagged Renegociada_prc in the snapshot
            // whose RecebAutoConfirmado link was excluded on or after the snapshot's
            // DataCad_vhist. The join path runs from history installment to VendaHist, then to
            // RecebAutoConfirmado over six key columns, then to BoletoConfirmado by SeuNum, Banco
            // and number. A NULL DataExclusao_Rea fails the <= test, so links never excluded are
            // left out. StatusBanco_Bol 2 and 5 are excluded.
            try
            {
                // Grouping by company, obra, SeuNum, Banco and ClienteVen yields one row per
                // boleto, with NumBol the highest NumBol_Rea among its links. A boleto linked
                // under numbers 1 and 2 comes back with 2. The aliases are the names Dapper maps
                // onto BoletoParaParcelasExcluidas.
                var sql = "SELECT Empresa_prc AS Empresa,\r\n" +
                                "Obra_prc AS Obra,\r\n" +
                                "SeuNum_Bol AS SeuNum,\r\n" +
                                "Banco_Bol AS Banco, \r\n" +
                                "ClienteVen_Bol AS ClienteVen,\r\n" +
                                "MAX(NumBol_Rea) AS NumBol\r\n" +
                            "FROM ContasReceberHist\r\n" +
                            "INNER JOIN VendaHist\r\n" +
                                "ON Empresa_vhist = Empresa_prc\r\n" +
                                "AND Obra_vhist = Obra_prc\r\n" +
                                "AND NumVend_vhist = NumVend_prc\r\n" +
                                "AND Num_vhist = NumVhist_prc\r\n" +
                            "INNER JOIN RecebAutoConfirmado\r\n" +
                                "ON Empresa_Rea = Empresa_prc\r\n" +
                                "AND ObraPrc_Rea = Obra_prc\r\n" +
                                "AND NumVendPrc_Rea = NumVend_prc\r\n" +
                                "AND NumParcGerPrc_Rea = NumParcGer_prc\r\n" +
                                "AND NumParcPrc_Rea = NumParc_prc\r\n" +
                                "AND TipoPrc_Rea = Tipo_prc\r\n" +
                            "INNER JOIN BoletoConfirmado\r\n" +
                                "ON SeuNum_Bol = SeuNum_Rea\r\n" +
                                "AND Banco_Bol = Banco_Rea\r\n" +
                                "AND Num_Bol = NumBol_Rea\r\n" +
                            "WHERE Empresa_prc = @Empresa\r\n" +
                                "AND Obra_Prc = @Obra\r\n" +
                                "AND NumVend_prc = @Venda\r\n" +
                                "AND NumVhist_prc = @HistVenda\r\n" +
                                "AND Renegociada_prc = 1\r\n" +
                                "AND DataCad_vhist <= DataExclusao_Rea\r\n" +
                                "AND StatusBanco_Bol Not IN(2,5)\r\n" +
                            "GROUP BY Empresa_prc, Obra_Prc, SeuNum_Bol, Banco_Bol, ClienteVen_Bol";
                return UAUConnection.Query<BoletoParaParcelasExcluidas>(sql,
                                                                                new
                                                                                {
                                                                                    Empresa = empresa,
                                                                                    Obra = obra,
                                                                                    Venda = numVenda,
                                                                                    HistVenda = numHistVenda
                                                                                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }
        public IEnumerable<IBoletoParaParcelasExcluidas> BuscarDadosBoleto(IBoletoParaParcelasExcluidas dados)
        {
            try
            {
                // Looks up the live Boleto row with the SeuNum, Banco and company of a row from
                // BuscarBoletos. An empty result means Boleto has no such row. Only the two key
                // columns are selected, so every other property of the returned objects keeps its
                // default.
                var sql = "SELECT SeuNum_Bol, Banco_Bol FROM Boleto\r\n" +
                          "                            WHERE SeuNum_bol = @SeuNumero\r\n" +
                          "                                AND Banco_bol = @Banco\r\n" +
                          "                                AND Empresa_bol = @Empresa";

                return UAUConnection.Query<BoletoParaParcelasExcluidas>(sql, new
                {
                    Empresa = dados.Empresa,
                    SeuNumero = dados.SeuNum,
                    Banco = dados.Banco
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void RetornarBoletoConfirmadoParaBoleto(long seuNumero, int banco, int numBol, int clienteVen)
        {
            try
            {
                // Copies a confirmed boleto back into Boleto column for column, using the SeuNum,
                // Banco, number and ClienteVen that BuscarBoletos returned. The GROUP BY over
                // every copied column collapses identical confirmed rows into one insert; rows
                // differing in any column still insert once each. Nothing is inserted when the
                // matching rows have StatusBanco_Bol 2 or 5, the same exclusion BuscarBoletos
                // applies.
                var sql = "INSERT INTO Boleto (SeuNum_Bol, Banco_Bol, NumDoc_Bol, Aceite_Bol, Especie_Bol, Carteira_Bol, EspecieDoc_Bol, AgCodCed_Bol, NossoNum_Bol, ValDesconto_Bol, ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, ValCobrado_Bol, ValDoc_Bol, DataCorrecao_Bol, UsoBanco_Bol, ClienteVen_Bol, Empresa_Bol, ContaBanco_Bol, BoletoParcial_Bol, LinhaDigitavel_Bol, DataEmis_Bol, DataGera_Bol, NumArq_Bol, LocalPgto_Bol, Instrucao_Bol, CampoLivre_Bol, DataVenc_Bol, ValDiaAtraso_Bol, ValMultaAtraso_Bol, InstrucaoImp_Bol, CedenteRemessa_bol, EnviaPorEmail_bol, TipoCobranca_bol, EmpresaPcb_bol, NumPcb_bol, Origem_bol, Agencia_bol, CGC_bol, Convenio_bol, TipoInsc_bol, RegistroOnLine_Bol, OrigemBoleto_bol, DataAlt_bol)\r\n" +
                                    "SELECT SeuNum_Bol, Banco_Bol, NumDoc_Bol, Aceite_Bol, Especie_Bol, Carteira_Bol,\r\n" +
                                           "EspecieDoc_Bol, AgCodCed_Bol, NossoNum_Bol, ValDesconto_Bol,\r\n" +
                                           "ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, ValCobrado_Bol,\r\n" +
                                           "ValDoc_Bol, DataCorrecao_Bol, UsoBanco_Bol, ClienteVen_Bol, Empresa_Bol,\r\n" +
                                           "ContaBanco_Bol, BoletoParcial_Bol, LinhaDigitavel_Bol, DataEmis_Bol,\r\n" +
                                           "DataGera_Bol, NumArq_Bol, LocalPgto_Bol, Instrucao_Bol, CampoLivre_Bol,\r\n" +
                                           "DataVenc_Bol, ValDiaAtraso_Bol, ValMultaAtraso_Bol, InstrucaoImp_Bol,\r\n" +
                                           "CedenteRemessa_bol, EnviaPorEmail_bol, TipoCobranca_bol, EmpresaPcb_bol,\r\n" +
                                           "NumPcb_bol, Origem_bol,Agencia_bol, CGC_bol, Convenio_bol,\r\n" +
                                           "TipoInsc_bol, RegistroOnLine_Bol, OrigemBoleto_bol, DataAlt_bol\r\n" +
                                    "FROM BoletoConfirmado\r\n" +
                                    "WHERE SeuNum_Bol = @SeuNumero\r\n" +
                                      "AND Banco_Bol = @Banco\r\n" +
                                      "AND Num_bol = @Num\r\n" +
                                      "AND ClienteVen_Bol = @ClienteVen\r\n" +
                                      "AND StatusBanco_Bol Not IN(2, 5)\r\n" +
                                    "GROUP BY SeuNum_Bol, Banco_Bol, NumDoc_Bol, Aceite_Bol, Especie_Bol,\r\n" +
                                             "Carteira_Bol, EspecieDoc_Bol, AgCodCed_Bol, NossoNum_Bol, ValDesconto_Bol,\r\n" +
                                             "ValDeducao_Bol, ValMoraMulta_Bol, ValAcrescimo_Bol, ValCobrado_Bol, ValDoc_Bol,\r\n" +
                                             "DataCorrecao_Bol, UsoBanco_Bol, ClienteVen_Bol, Empresa_Bol, ContaBanco_Bol,\r\n" +
                                             "BoletoParcial_Bol, LinhaDigitavel_Bol, DataEmis_Bol, DataGera_Bol, NumArq_Bol,\r\n" +
                                             "LocalPgto_Bol, Instrucao_Bol, CampoLivre_Bol, DataVenc_Bol, ValDiaAtraso_Bol,\r\n" +
                                             "ValMultaAtraso_Bol, InstrucaoImp_Bol, CedenteRemessa_bol, EnviaPorEmail_bol,\r\n" +
                                             "TipoCobranca_bol, EmpresaPcb_bol, NumPcb_bol, Origem_bol, Agencia_bol, CGC_bol,\r\n" +
                                             "Convenio_bol, TipoInsc_bol, RegistroOnLine_Bol, OrigemBoleto_bol, DataAlt_bol";

                // The long SeuNum and the int bank, number and client travel as typed parameters;
                // none of them is spliced into the text.
                UAUConnection.Execute(sql, new { SeuNumero = seuNumero, Banco = banco, Num = numBol, ClienteVen = clienteVen }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public IEnumerable<IParcelasBoletoRenegociacaoParcelas> BuscarParcelasBoleto(short empresa, string obra, int numVenda, int numHistVenda)
        {
            // Same join path and filters as BuscarBoletos, but also grouped per installment. A
            // boleto covering installments 5 and 6 comes back as two rows with the same SeuNum,
            // each with its own highest NumBol_Rea. There is no try block here, and exceptions
            // reach the caller in the same way.
            var sql = "SELECT Empresa_prc AS Empresa, \r\n" +
                                "Obra_Prc AS Obra, \r\n" +
                                "NumVend_prc AS NumVend, \r\n" +
                                "NumVhist_prc AS NumVhist,\r\n" +
                                "NumParcGer_Prc AS NumParcGer,\r\n" +
                                "NumParc_Prc AS NumParc, \r\n" +
                                "Tipo_Prc AS Tipo, \r\n" +
                                "SeuNum_Bol AS SeuNum, \r\n" +
                                "Banco_Bol AS Banco, \r\n" +
                                "ClienteVen_Bol AS ClienteVen, \r\n" +
                                "MAX(NumBol_Rea) AS NumBol\r\n" +
                            "FROM ContasReceberHist\r\n" +
                            "INNER JOIN VendaHist\r\n" +
                                "ON Empresa_vhist = Empresa_prc\r\n" +
                                "AND Obra_vhist = Obra_Prc\r\n" +
                                "AND NumVend_vhist = NumVend_prc\r\n" +
                                "AND Num_vhist = NumVhist_prc\r\n" +
                            "INNER JOIN RecebAutoConfirmado\r\n" +
                                "ON Empresa_Rea = Empresa_prc\r\n" +
                                "AND ObraPrc_Rea = Obra_Prc\r\n" +
                                "AND NumVendPrc_Rea = NumVend_prc\r\n" +
                                "AND NumParcGerPrc_Rea = NumParcGer_Prc\r\n" +
                                "AND NumParcPrc_Rea = NumParc_Prc\r\n" +
                                "AND TipoPrc_Rea = Tipo_Prc\r\n" +
                            "INNER JOIN BoletoConfirmado\r\n" +
                                "ON SeuNum_Bol = SeuNum_Rea\r\n" +
                                "AND Banco_Bol = Banco_Rea\r\n" +
                                "AND Num_Bol = NumBol_Rea\r\n" +
                            "WHERE Empresa_prc = @Empresa\r\n" +
                                "AND Obra_Prc = @Obra\r\n" +
                                "AND NumVend_prc = @Venda\r\n" +
                                "AND NumVhist_prc = @HistVenda\r\n" +
                                "AND Renegociada_prc = 1\r\n" +
                                "AND DataCad_vhist <= DataExclusao_Rea\r\n" +
                                "AND StatusBanco_Bol Not IN(2,5)\r\n" +
                            "GROUP BY Empresa_prc, Obra_Prc, NumVend_prc, NumVhist_prc, NumParcGer_Prc, NumParc_Prc, Tipo_Prc, SeuNum_Bol, Banco_Bol, ClienteVen_Bol";

            return UAUConnection.Query<ParcelasBoletoRenegociacaoParcelas>(sql, new { Empresa = empresa, Obra = obra, Venda = numVenda, HistVenda = numHistVenda }, UAUTransaction);
        }

        public IEnumerable<IBoletoParaParcelasExcluidas> EmpresaRecebAuto(long seuNumero, int banco, int numParc, string tipoParc, int numParcGer, short empresa, string obra, int numVenda)
        {
            // Checks whether a live RecebAuto row already exists for one boleto and one
            // installment. Only Empresa_Rea is selected, aliased to Empresa, so the returned
            // objects carry only that value. An empty result means RetornaDadosRecebAuto would be
            // recreating a row that is absent.
            var sql = "SELECT Empresa_Rea AS Empresa FROM RecebAuto\r\n" +
                                "WHERE SeuNum_Rea = @SeuNumero \r\n" +
                                "    AND Banco_Rea = @Banco\r\n" +
                                "    AND NumParcPrc_Rea = @NumParc\r\n" +
                                "    AND TipoPrc_Rea = @TipoParc\r\n" +
                                "    AND NumParcGerPrc_Rea = @NumParcGer\r\n" +
                                "    AND Empresa_rea = @Empresa\r\n" +
                                "    AND ObraPrc_Rea = @Obra\r\n" +
                                "    AND NumVendPrc_Rea = @NumVenda";

            return UAUConnection.Query<BoletoParaParcelasExcluidas>(sql, new { SeuNumero = seuNumero, Banco = banco, NumParc = numParc, TipoParc = tipoParc,
                                                                               NumParcGer = numParcGer, Empresa = empresa, Obra = obra, NumVenda = numVenda }, UAUTransaction);
        }

        public void RetornaDadosRecebAuto(short empresa, string obra, int numVenda, int numParcGer, int numParc, string tipoParc, long seuNumero, int banco, int numBol)
        {
            try
            {
                // Recreates live RecebAuto rows from RecebAutoConfirmado for one installment and
                // one boleto number. Status_Rea is forced to 0 and StatusCarteira_Rea to 1 instead
                // of the confirmed values. The GROUP BY covers every copied column except those
                // two constants, so identical confirmed rows produce one insert.
                var sql = "INSERT INTO RecebAuto(SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_Rea, ObraPrc_Rea, NumVendPrc_Rea, Agrupado_Rea,\r\n" +
                "                                ValorPar_Rea, Status_Rea, ComRes_Rea, ValRes_Rea, DataGera_REa, NumArq_Rea, Antecipado_Rea, StatusCarteira_Rea, DataEmis_Rea, ValDesc_rea,\r\n" +
                "                                ValDescontoCondicional_Rea, DataLimiteDescCond_Rea)\r\n" +
                "                            SELECT SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, Agrupado_Rea, ValorPar_Rea,\r\n" +
                "                                0 AS Status_Rea, ComRes_Rea, ValRes_Rea, DataGera_REa, NumArq_Rea, Antecipado_Rea, 1 AS StatusCarteira_Rea, DataEmis_Rea, ValDesc_rea,\r\n" +
                "                                ValDescontoCondicional_Rea, DataLimiteDescCond_Rea\r\n" +
                "                            FROM RecebAutoConfirmado\r\n" +
                "                            WHERE Empresa_Rea = @Empresa\r\n" +
                "                                AND ObraPrc_Rea = @Obra\r\n" +
                "                                AND NumVendPrc_Rea = @NumVenda\r\n" +
                "                                AND NumParcGerPrc_Rea = @NumParcGer\r\n" +
                "                                AND NumParcPrc_Rea = @NumParc\r\n" +
                "                                AND TipoPrc_Rea = @TipoParc\r\n" +
                "                                AND SeuNum_Rea = @SeuNumero\r\n" +
                "                                AND Banco_Rea = @Banco\r\n" +
                "                                AND NumBol_Rea = @NumBol\r\n" +
                "                            GROUP BY SeuNum_Rea, Banco_Rea, NumParcPrc_Rea, TipoPrc_Rea, NumParcGerPrc_Rea, Empresa_rea, ObraPrc_Rea, NumVendPrc_Rea, Agrupado_Rea, ValorPar_Rea,\r\n" +
                "                                ComRes_Rea, ValRes_Rea, DataGera_REa, NumArq_Rea, Antecipado_Rea, DataEmis_Rea, ValDesc_rea, ValDescontoCondicional_Rea, DataLimiteDescCond_Rea";

                UAUConnection.Execute(sql, new {    Empresa = empresa, Obra = obra, NumVenda = numVenda,
                                                    NumParcGer = numParcGer, NumParc = numParc, TipoParc = tipoParc,
                                                    SeuNumero = seuNumero, Banco = banco, NumBol = numBol }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void AtualizaStatusRecebAuto(short empresa, string obra, int numVenda, int numParcGer, int numParc, string tipoParc)
        {
            try
            {
                // Resets Status_Rea to zero on every RecebAuto row of the installment, whichever
                // boleto it belongs to, because SeuNum and Banco are not in the WHERE.
                var sql = "UPDATE RecebAuto SET  Status_Rea = 0\r\n" +
                "                            WHERE Empresa_Rea = @Empresa\r\n" +
                "                                AND ObraPrc_Rea = @Obra\r\n" +
                "                                AND NumVendPrc_Rea = @NumVenda\r\n" +
                "                                AND NumParcGerPrc_Rea = @NumParcGer\r\n" +
                "                                AND NumParcPrc_Rea = @NumParc\r\n" +
                "                                AND TipoPrc_Rea = @TipoParc";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumParc = numParc,
                    TipoParc = tipoParc,
                    NumParcGer = numParcGer
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void AtualizaRecebAutoConfirmado(short empresa, string obra, int numVenda, int numParcGer, int numParc, string tipoParc)
        {
            try
            {
                // Clears the exclusion data on the installment's confirmed links and resets their
                // status. With DataExclusao_Rea back to NULL, these rows no longer pass
                // DataCad_vhist <= DataExclusao_Rea, so BuscarBoletos and BuscarParcelasBoleto
                // stop returning them.
                var sql = "UPDATE RecebAutoConfirmado SET\r\n" +
                "                                UsrAlt_Rea = NULL,\r\n" +
                "                                OcorrenciaExclusao_Rea = 0,\r\n" +
                "                                DataExclusao_Rea = NULL,\r\n" +
                "                                Status_Rea = 0\r\n" +
                "                            WHERE Empresa_Rea = @Empresa\r\n" +
                "                                AND ObraPrc_Rea = @Obra\r\n" +
                "                                AND NumVendPrc_Rea = @NumVenda\r\n" +
                "                                AND NumParcGerPrc_Rea = @NumParcGer\r\n" +
                "                                AND NumParcPrc_Rea = @NumParc\r\n" +
                "                                AND TipoPrc_Rea = @TipoParc";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumParc = numParc,
                    TipoParc = tipoParc,
                    NumParcGer = numParcGer
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }
        #endregion Delete

        #region Insert Historico

        public void InsertHistoricoContasReceber(short empresa, string obra, int numVenda, int numHistorico)
        {
            // Restores open installments from a snapshot. Every ContasReceberHist row of this
            // history number is inserted into ContasReceber with the same values, except those
            // whose six-column key is now in Recebidas, which the LEFT JOIN with IS NULL drops.
            // Example: the snapshot holds installments 1 to 4 and 2 has been received since, so 1,
            // 3 and 4 come back. Existing ContasReceber rows stay, so DeleteContasReceber runs
            // first when the set is replaced.
            try
            {
                // The verbatim string keeps its line breaks and tabs, which SQL Server reads as
                // whitespace. @Empresa and the other markers are still Dapper parameters.
                var sql = @"INSERT INTO ContasReceber (
	                        NumVend_Prc,          NumParc_Prc,          Obra_Prc,               Empresa_Prc,               Tipo_Prc,            
                            NumParcGer_Prc,       Data_Prc,             Valor_Prc,              Status_Prc,                EmBanco_Prc,         
                            Origem_Prc,           Cliente_Prc,          DataPror_Prc,           JurosParc_Prc,             ComoParc_Prc,        
                            IdxReaj_Prc,          AmortParc_Prc,        BegEndParc_Prc,         DtIdxParc_Prc,             DtJurParc_Prc,       
                            Cap_Prc,              TotParc_Prc,          DtParc_Prc,             ValorResiduo_Prc,          GrupoIdx_Prc,        
                            GrupoParc_Prc,        CapCorrecaoAtr_Prc,   CapJuros_Prc,           CapCorrecao_Prc,           CapMulta_Prc,        
                            CapJurosAtr_Prc,      CapAcrescimo_Prc,     CapDesconto_Prc,        CapDescontoAntec_Prc,      CapTaxaBol_Prc,      
                            ValorTaxaBol_Prc,     NumCtp_Prc,           OrigemCusta_Prc,        CobrarMulta_Prc,           CobrarJurosAtr_Prc,  
                            CobrarTxAdm_Prc,      CobrarImposto_Prc,    CobrarCorrecao_Prc,     CobrarCPMF_Prc,            RepassarLocador_Prc, 
                            ValDescontoCusta_Prc, CapDescontoCusta_Prc, ValDescontoImposto_Prc, Anexos_Prc,                TotParcGrupo_prc,    
                            DataCad_Prc,          DtJurosComJuros_Prc,  Obs_Prc,                DataIniPeriodoAluguel_prc, StatusCbr_Prc,       
                            CapRepasse_prc,       NumeroBanco_prc,      ContaBanco_prc,         NumPcb_prc,                DataSegJuros_prc,    
                            PorcSegJuros_prc,     CarenciaAtraso_prc,   CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, TipoSeguro_prc,     
                            CobrarJurosProRataPrimeiroMes_prc,			CapDescontoCondicional_prc, NumMdrPreferencial_prc)
	                        SELECT 
	                        NumVend_Prc,          NumParc_Prc,          Obra_Prc,               Empresa_Prc,               Tipo_Prc,            
	                        NumParcGer_Prc,       Data_Prc,             Valor_Prc,              Status_Prc,                EmBanco_Prc,         
	                        Origem_Prc,           Cliente_Prc,          DataPror_Prc,           JurosParc_Prc,             ComoParc_Prc,        
	                        IdxReaj_Prc,          AmortParc_Prc,        BegEndParc_Prc,         DtIdxParc_Prc,             DtJurParc_Prc,       
	                        Cap_Prc,              TotParc_Prc,          DtParc_Prc,             ValorResiduo_Prc,          GrupoIdx_Prc,        
	                        GrupoParc_Prc,        CapCorrecaoAtr_Prc,   CapJuros_Prc,           CapCorrecao_Prc,           CapMulta_Prc,        
	                        CapJurosAtr_Prc,      CapAcrescimo_Prc,     CapDesconto_Prc,        CapDescontoAntec_Prc,      CapTaxaBol_Prc,      
	                        ValorTaxaBol_Prc,     NumCtp_Prc,           OrigemCusta_Prc,        CobrarMulta_Prc,           CobrarJurosAtr_Prc,  
	                        CobrarTxAdm_Prc,      CobrarImposto_Prc,    CobrarCorrecao_Prc,     CobrarCPMF_Prc,            RepassarLocador_Prc, 
	                        ValDescontoCusta_Prc, CapDescontoCusta_Prc, ValDescontoImposto_Prc, Anexos_Prc,                TotParcGrupo_prc,    
	                        DataCad_Prc,          DtJurosComJuros_Prc,  Obs_Prc,                DataIniPeriodoAluguel_prc, StatusCbr_Prc,       
	                        CapRepasse_prc,       NumeroBanco_prc,      ContaBanco_prc,         NumPcb_prc,                DataSegJuros_prc,    
	                        PorcSegJuros_prc,     CarenciaAtraso_prc,   CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, TipoSeguro_prc,     
	                        CobrarJurosProRataPrimeiroMes_prc,			CapDescontoCondicional_prc, NumMdrPreferencial_prc 
                            FROM   ContasReceberHist 
                            LEFT JOIN Recebidas 
                               ON  ContasReceberHist.Empresa_prc    = Recebidas.Empresa_rec 
                               AND ContasReceberHist.Obra_Prc       = Recebidas.Obra_Rec 
                               AND ContasReceberHist.NumVend_prc    = Recebidas.NumVend_Rec 
                               AND ContasReceberHist.NumParc_Prc    = Recebidas.NumParc_Rec 
                               AND ContasReceberHist.Tipo_Prc       = Recebidas.Tipo_Rec 
                               AND ContasReceberHist.NumParcGer_Prc = Recebidas.NumParcGer_Rec
                            WHERE  Recebidas.Empresa_rec            IS NULL 
                               AND ContasReceberHist.Empresa_prc    = @Empresa
                               AND ContasReceberHist.Obra_Prc       = @Obra
                               AND ContasReceberHist.NumVend_prc    = @NumVenda
                               AND ContasReceberHist.NumVhist_prc   = @NumHistorico ";                               

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertHistoricoContasReceberDeParcelas(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {

                // Restores only history installments flagged Renegociada_prc = 1, with the same
                // Recebidas exclusion as InsertHistoricoContasReceber. A NULL
                // NumMdrPreferencial_prc in the snapshot is written as 1. Pairs with
                // DeleteContasReceberDeParcelas, which removes only the listed installments.
                var sql = "INSERT INTO ContasReceber (\r\n" +
            	                        "NumVend_Prc,          NumParc_Prc,          Obra_Prc,               Empresa_Prc,               Tipo_Prc,            \r\n" +
                                        "NumParcGer_Prc,       Data_Prc,             Valor_Prc,              Status_Prc,                EmBanco_Prc,         \r\n" +
                                        "Origem_Prc,           Cliente_Prc,          DataPror_Prc,           JurosParc_Prc,             ComoParc_Prc,        \r\n" +
                                        "IdxReaj_Prc,          AmortParc_Prc,        BegEndParc_Prc,         DtIdxParc_Prc,             DtJurParc_Prc,       \r\n" +
                                        "Cap_Prc,              TotParc_Prc,          DtParc_Prc,             ValorResiduo_Prc,          GrupoIdx_Prc,        \r\n" +
                                        "GrupoParc_Prc,        CapCorrecaoAtr_Prc,   CapJuros_Prc,           CapCorrecao_Prc,           CapMulta_Prc,        \r\n" +
                                        "CapJurosAtr_Prc,      CapAcrescimo_Prc,     CapDesconto_Prc,        CapDescontoAntec_Prc,      CapTaxaBol_Prc,      \r\n" +
                                        "ValorTaxaBol_Prc,     NumCtp_Prc,           OrigemCusta_Prc,        CobrarMulta_Prc,           CobrarJurosAtr_Prc,  \r\n" +
                                        "CobrarTxAdm_Prc,      CobrarImposto_Prc,    CobrarCorrecao_Prc,     CobrarCPMF_Prc,            RepassarLocador_Prc, \r\n" +
                                        "ValDescontoCusta_Prc, CapDescontoCusta_Prc, ValDescontoImposto_Prc, Anexos_Prc,                TotParcGrupo_prc,    \r\n" +
                                        "DataCad_Prc,          DtJurosComJuros_Prc,  Obs_Prc,                DataIniPeriodoAluguel_prc, StatusCbr_Prc,       \r\n" +
                                        "CapRepasse_prc,       NumeroBanco_prc,      ContaBanco_prc,         NumPcb_prc,                DataSegJuros_prc,    \r\n" +
                                        "PorcSegJuros_prc,     CarenciaAtraso_prc,   CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, TipoSeguro_prc,     \r\n" +
                                        "CobrarJurosProRataPrimeiroMes_prc,			CapDescontoCondicional_prc, NumMdrPreferencial_prc)\r\n" +
	                        "SELECT \r\n" +
	                        "NumVend_Prc,          NumParc_Prc,          Obra_Prc,               Empresa_Prc,               Tipo_Prc,            \r\n" +
	                        "NumParcGer_Prc,       Data_Prc,             Valor_Prc,              Status_Prc,                EmBanco_Prc,         \r\n" +
	                        "Origem_Prc,           Cliente_Prc,          DataPror_Prc,           JurosParc_Prc,             ComoParc_Prc,        \r\n" +
	                        "IdxReaj_Prc,          AmortParc_Prc,        BegEndParc_Prc,         DtIdxParc_Prc,             DtJurParc_Prc,       \r\n" +
	                        "Cap_Prc,              TotParc_Prc,          DtParc_Prc,             ValorResiduo_Prc,          GrupoIdx_Prc,        \r\n" +
	                        "GrupoParc_Prc,        CapCorrecaoAtr_Prc,   CapJuros_Prc,           CapCorrecao_Prc,           CapMulta_Prc,        \r\n" +
	                        "CapJurosAtr_Prc,      CapAcrescimo_Prc,     CapDesconto_Prc,        CapDescontoAntec_Prc,      CapTaxaBol_Prc,      \r\n" +
	                        "ValorTaxaBol_Prc,     NumCtp_Prc,           OrigemCusta_Prc,        CobrarMulta_Prc,           CobrarJurosAtr_Prc,  \r\n" +
	                        "CobrarTxAdm_Prc,      CobrarImposto_Prc,    CobrarCorrecao_Prc,     CobrarCPMF_Prc,            RepassarLocador_Prc, \r\n" +
	                        "ValDescontoCusta_Prc, CapDescontoCusta_Prc, ValDescontoImposto_Prc, Anexos_Prc,                TotParcGrupo_prc,    \r\n" +
	                        "DataCad_Prc,          DtJurosComJuros_Prc,  Obs_Prc,                DataIniPeriodoAluguel_prc, StatusCbr_Prc,       \r\n" +
	                        "CapRepasse_prc,       NumeroBanco_prc,      ContaBanco_prc,         NumPcb_prc,                DataSegJuros_prc,    \r\n" +
	                        "PorcSegJuros_prc,     CarenciaAtraso_prc,   CarenciaAtrasoCorrecao_prc, CobrarJurosProRata_prc, TipoSeguro_prc,     \r\n" +
	                        "CobrarJurosProRataPrimeiroMes_prc,			CapDescontoCondicional_prc, ISNULL(NumMdrPreferencial_prc, 1) AS NumMdrPreferencial_prc \r\n" +
                            "FROM   ContasReceberHist \r\n" +
                            "LEFT JOIN Recebidas \r\n" +
                               "ON  ContasReceberHist.Empresa_prc    = Recebidas.Empresa_rec \r\n" +
                               "AND ContasReceberHist.Obra_Prc       = Recebidas.Obra_Rec \r\n" +
                               "AND ContasReceberHist.NumVend_prc    = Recebidas.NumVend_Rec \r\n" +
                               "AND ContasReceberHist.NumParc_Prc    = Recebidas.NumParc_Rec \r\n" +
                               "AND ContasReceberHist.Tipo_Prc       = Recebidas.Tipo_Rec \r\n" +
                               "AND ContasReceberHist.NumParcGer_Prc = Recebidas.NumParcGer_Rec\r\n" +
                            "WHERE  Recebidas.Empresa_rec            IS NULL \r\n" +
                               "AND ContasReceberHist.Empresa_prc    = @Empresa\r\n" +
                               "AND ContasReceberHist.Obra_Prc       = @Obra\r\n" +
                               "AND ContasReceberHist.NumVend_prc    = @NumVenda\r\n" +
                               "AND ContasReceberHist.NumVhist_prc   = @NumHistorico \r\n" +
                               "AND ContasReceberHist.Renegociada_prc = 1 ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public IEnumerable<IItensVendaHist> SelectPersonalizacaoNaoExisteItensVendaHist(short empresa, string obra, int numVenda, int numHistorico)
        {
            // Lists snapshot items with no matching live item. The LEFT JOIN compares company,
            // obra, sale, product and CodPerson. Unmatched snapshot rows come back with ItensVenda
            // columns NULL, and the Item_Itv IS NULL test keeps exactly those. The history number
            // sits both in the join and in the WHERE; the WHERE limits the result to one snapshot.
            // Example: snapshot units A and B, live units B and C, result A.
            try
            {
                var sql = "SELECT * FROM ItensVendaHist \r\n" +
                          "                            LEFT JOIN ItensVenda \r\n" +
                          "                             ON ItensVendaHist.Empresa_Itvh = ItensVenda.Empresa_itv \r\n" +
                          "                             AND ItensVendaHist.Obra_Itvh = ItensVenda.Obra_Itv \r\n" +
                          "                             AND ItensVendaHist.NumVend_Itvh = ItensVenda.NumVend_Itv \r\n" +
                          "                             AND ItensVendaHist.NumProdPsc_itvh = ItensVenda.Produto_Itv \r\n" +
                          "                             AND ItensVendaHist.CodPerson_Itvh = ItensVenda.CodPerson_Itv \r\n" +
                          "                             AND ItensVendaHist.NumVhist_Itvh = @NumHistorico\r\n" +
                          "                            WHERE Empresa_itvh = @Empresa\r\n" +
                          "                            AND Obra_Itvh = @Obra\r\n" +
                          "                            AND NumVend_Itvh = @NumVenda\r\n" +
                          "                            AND ItensVendaHist.NumVhist_Itvh = @NumHistorico\r\n" +
                          "                            AND Item_Itv IS NULL";

                return UAUConnection.Query<ItensVendaHist>(sql,
                                                           new
                                                           {
                                                               Empresa = empresa,
                                                               Obra = obra,
                                                               NumVenda = numVenda,
                                                               NumHistorico = numHistorico
                                                           },
                                                           UAUTransaction);
            }
            catch 
            {
                throw;
            }

        }

        public IEnumerable<IItensVenda> SelectPersonalizacaoNaoExisteItensVenda(short empresa, string obra, int numVenda, int numHistorico)
        {
            // Mirror of the method above: live items with no counterpart in the given snapshot,
            // found through Item_Itvh IS NULL. Here the history number is only in the join
            // condition, which restricts the comparison to that snapshot. With the units above,
            // the result is C.
            try
            {
                var sql = "SELECT * FROM ItensVenda \r\n" +
                          "                            LEFT JOIN ItensVendaHist \r\n" +
                          "                             ON ItensVendaHist.Empresa_Itvh = ItensVenda.Empresa_itv \r\n" +
                          "                             AND ItensVendaHist.Obra_Itvh = ItensVenda.Obra_Itv \r\n" +
                          "                             AND ItensVendaHist.NumVend_Itvh = ItensVenda.NumVend_Itv\r\n" +
                          "                             AND ItensVendaHist.NumProdPsc_itvh = ItensVenda.Produto_Itv \r\n" +
                          "                             AND ItensVendaHist.CodPerson_Itvh = ItensVenda.CodPerson_Itv \r\n" +
                          "                             AND ItensVendaHist.NumVhist_Itvh = @NumHistorico\r\n" +
                          "                            WHERE Empresa_itv = @Empresa\r\n" +
                          "                            AND Obra_Itv = @Obra\r\n" +
                          "                            AND NumVend_Itv = @NumVenda\r\n" +
                          "                            AND Item_Itvh IS NULL";

                return UAUConnection.Query<ItensVenda>(sql,
                                                       new
                                                       {
                                                           Empresa = empresa,
                                                           Obra = obra,
                                                           NumVenda = numVenda,
                                                           NumHistorico = numHistorico
                                                       },
                                                       UAUTransaction);
            }
            catch
            {
                throw;
            }
        }

        public IEnumerable<IItensVendaHist> SelectPersonalizacaoNaoExisteItensVendaHistDeParcelas(short empresa, string obra, int numVenda, int numHistorico)
        {
            return null;
        }

        public void AlterarStatusUnidadeVendida(short empresa, int codProduto, int numPersonalizacao, byte status)
        {
            try
            {
                // Sets the sold flag of one unit. The byte status is interpolated into the SQL
                // text while the key values are parameters, so the literal is always a number from
                // 0 to 255. The unit's other columns stay as they are.
                var sql = $"UPDATE UnidadePer \r\n" +
                          $"                            SET Vendido_unid = {status}\r\n" +
                          $"                            WHERE Empresa_unid = @Empresa\r\n" +
                          $"                              AND Prod_unid = @Produto\r\n" +
                          $"                              AND NumPer_unid = @Personalizacao ";

                UAUConnection.Execute(sql,
                                      new
                                      {
                                          Empresa = empresa,
                                          Produto = codProduto,
                                          Personalizacao = numPersonalizacao
                                      },
                                      UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void AlterarAntigoStatusDacaoUnidade(short empresa, int codProduto, int numPersonalizacao, byte status)
        {
            try
            {
                // Sets the sold flag and also zeroes ValPreco_unid and PorcentPr_Unid and nulls
                // Codigo_Unid. Status is interpolated as in AlterarStatusUnidadeVendida.
                var sql = $"UPDATE UnidadePer \r\n" +
                          $"                            SET Vendido_unid = {status},\r\n" +
                          $"                                ValPreco_unid = 0,\r\n" +
                          $"	                            PorcentPr_Unid = 0,\r\n" +
                          $"	                            Codigo_Unid = NULL\r\n" +
                          $"                            WHERE Empresa_unid = @Empresa\r\n" +
                          $"                              AND Prod_unid = @Produto\r\n" +
                          $"                              AND NumPer_unid = @Personalizacao ";

                UAUConnection.Execute(sql,
                                      new
                                      {
                                          Empresa = empresa,
                                          Produto = codProduto,
                                          Personalizacao = numPersonalizacao
                                      },
                                      UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void AlterarAntigoStatusDacaoUnidadeVenda(short empresa, int codProduto, int numPersonalizacao, byte status)
        {
            try
            {
                // Same as AlterarAntigoStatusDacaoUnidade, and additionally sets
                // UnidadeVendidaDacao_unid to 1.
                var sql = $"UPDATE UnidadePer \r\n" +
                          $"                            SET Vendido_unid = {status},\r\n" +
                          $"	                            ValPreco_unid = 0,\r\n" +
                          $"	                            PorcentPr_Unid = 0,\r\n" +
                          $"	                            Codigo_Unid = NULL,\r\n" +
                          $"	                            UnidadeVendidaDacao_unid = 1\r\n" +
                          $"                            WHERE Empresa_unid = @Empresa\r\n" +
                          $"                              AND Prod_unid = @Produto\r\n" +
                          $"                              AND NumPer_unid = @Personalizacao ";

                UAUConnection.Execute(sql,
                                        new
                                        {
                                            Empresa = empresa,
                                            Produto = codProduto,
                                            Personalizacao = numPersonalizacao
                                        },
                                        UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void AlterarNovoStatusDacaoUnidadeDacao(short empresa, int codProduto, int numPersonalizacao, byte status)
        {
            try
            {
                // Sets the sold flag, nulls Codigo_Unid and sets UnidadeVendidaDacao_unid back to
                // 0. Unlike the two methods above, it leaves price and percentage untouched.
                var sql = $"UPDATE UnidadePer \r\n" +
                          $"                            SET Vendido_unid = {status},\r\n" +
                          $"	                            Codigo_Unid = NULL,\r\n" +
                          $"	                            UnidadeVendidaDacao_unid = 0\r\n" +
                          $"                            WHERE Empresa_unid = @Empresa\r\n" +
                          $"                              AND Prod_unid = @Produto\r\n" +
                          $"                              AND NumPer_unid = @Personalizacao ";

                UAUConnection.Execute(sql,
                                      new
                                      {
                                          Empresa = empresa,
                                          Produto = codProduto,
                                          Personalizacao = numPersonalizacao
                                      },
                                      UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public IUnidadePer SelectStatusUnidadePer(short empresa, int codProduto, int numPersonalizacao)
        {
            try
            {
                // Only Vendido_unid is selected, so the returned object carries just that flag.
                // The result is null when the unit key matches no row.
                var sql = "SELECT Vendido_unid FROM UnidadePer\r\n" +
                          "                            WHERE Empresa_unid = @Empresa\r\n" +
                          "                              AND Prod_unid = @Produto\r\n" +
                          "                              AND NumPer_unid = @Personalizacao ";

                return UAUConnection.Query<UnidadePer>(sql,
                                                       new
                                                       {
                                                           Empresa = empresa,
                                                           Produto = codProduto,
                                                           Personalizacao = numPersonalizacao
                                                       },
                                                       UAUTransaction).FirstOrDefault();
            }
            catch 
            {
                throw;
            }

        }

        public void InsertItensVenda(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Copies the snapshot items of this history number into ItensVenda. The history
                // column names differ: NumProdPsc_itvh goes to Produto_Itv, ValProd_Itvh to
                // PrecoProc_Itv and QtdeProd_Itvh to Qtde_Itv. Existing items are kept, so
                // DeleteItensVenda comes first when restoring.
                var sql = "INSERT INTO ItensVenda (\r\n" +
    	                            "NumVend_Itv, Obra_Itv, Empresa_Itv, Produto_Itv, CodPerson_Itv,\r\n" +
                                    "PrecoProc_Itv, Qtde_Itv, Contrato_Itv, Item_Itv, ValComissaoDir_Itv,\r\n" +
                                    "PorcentComissao_itv, PorcentItem_itv, UnicoItemDimob_itv)\r\n" +
	                            "SELECT \r\n" +
	                                "NumVend_Itvh, Obra_Itvh, Empresa_Itvh, NumProdPsc_itvh, CodPerson_Itvh,\r\n" +
                                    "ValProd_Itvh, QtdeProd_Itvh, Contrato_Itvh, Item_Itvh, ValComissaoDir_Itvh,\r\n" +
                                    "PorcentComissao_itvh, PorcentItem_itvh, UnicoItemDimob_itvh\r\n" +
                                "FROM ItensVendaHist \r\n" +
                                "WHERE ItensVendaHist.Empresa_Itvh     = @Empresa\r\n" +
                                   "AND ItensVendaHist.Obra_Itvh       = @Obra\r\n" +
                                   "AND ItensVendaHist.NumVend_Itvh    = @NumVenda\r\n" +
                                   "AND ItensVendaHist.NumVhist_Itvh   = @NumHistorico";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertItensRecebidas(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Same copy from ItensVendaHist, into ItensRecebidas. DeleteItensRecebidas clears
                // the target first when it is being replaced.
                var sql = "INSERT INTO ItensRecebidas (\r\n" +
    	                            "NumVend_Itr, Obra_Itr, Empresa_Itr, Produto_Itr, CodPerson_Itr,\r\n" +
                                    "PrecoProc_Itr, Qtde_Itr, Contrato_Itr, Item_Itr, ValComissaoDir_itr,\r\n" +
                                    "PorcentComissao_itr, PorcentItem_itr, UnicoItemDimob_itr)\r\n" +
                                "SELECT \r\n" +
                                    "NumVend_Itvh, Obra_Itvh, Empresa_Itvh, NumProdPsc_Itvh, CodPerson_Itvh,\r\n" +
                                    "ValProd_Itvh, QtdeProd_Itvh, Contrato_Itvh, Item_Itvh, ValComissaoDir_Itvh,\r\n" +
                                    "PorcentComissao_itvh, PorcentItem_itvh, UnicoItemDimob_itvh\r\n" +
                                "FROM ItensVendaHist \r\n" +
                                "WHERE ItensVendaHist.Empresa_Itvh     = @Empresa\r\n" +
                                   "AND ItensVendaHist.Obra_Itvh       = @Obra\r\n" +
                                   "AND ItensVendaHist.NumVend_Itvh    = @NumVenda\r\n" +
                                   "AND ItensVendaHist.NumVhist_Itvh   = @NumHistorico";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void UpdateQtdeUnidadePer(short empresa, string obra, int numVenda)
        {
            try
            {
                // Copies each item's quantity onto its unit, matching ItensVenda to UnidadePer by
                // company, product and CodPerson. It reads the live items, so it reflects a
                // restore done by InsertItensVenda only when it runs afterwards. If one unit
                // appears in several items of the sale, SQL Server's UPDATE…FROM takes one of
                // their quantities without a defined choice.
                var sql = "UPDATE UnidadePer \r\n" +
                          "                            SET Qtde_unid = Qtde_Itv\r\n" +
                          "                            FROM UnidadePer  \r\n" +
                          "                            INNER JOIN ItensVenda  \r\n" +
                          "                               ON Empresa_unid = Empresa_itv  \r\n" +
                          "                               AND Prod_unid = Produto_Itv  \r\n" +
                          "                               AND NumPer_unid = CodPerson_Itv \r\n" +
                          "                            WHERE Empresa_itv = @Empresa\r\n" +
                          "                            AND Obra_Itv = @Obra\r\n" +
                          "                            AND NumVend_Itv = @NumVenda ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertHistoricoVendaCliente(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Restores the sale's clients from VendaClienteHist into VendaClientes. CodPes_vch
                // maps to Cliente_CVen and NumVend_vch to Num_CVen.
                var sql = "INSERT INTO VendaClientes (\r\n" +
			                            "Num_CVen, Obra_CVen, Empresa_CVen, Cliente_CVen, Tipo_CVen, PorcTitular_Cven, EmiteBoleto_CVen)\r\n" +
                            "SELECT\t\tNumVend_vch, Obra_vch, Empresa_vch, CodPes_vch, Tipo_vch, PorcTitular_vch, EmiteBoleto_vch\r\n" +
                            "FROM VendaClienteHist\r\n" +
                            "WHERE Empresa_vch = @Empresa\r\n" +
                              "AND Obra_vch = @Obra\r\n" +
                              "AND NumVend_vch = @Numvenda\r\n" +
                              "AND NumVhist_vch = @NumHistorico ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertHistoricoVendaRecClientes(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Copies the same VendaClienteHist rows into VendaRecClientes instead, so one
                // snapshot can refill either client table.
                var sql = "INSERT INTO VendaRecCLientes(\r\n" +
			                            "Num_Vrc, Obra_Vrc, Empresa_Vrc, Cliente_Vrc, Tipo_Vrc, PorcTitular_vrc, EmiteBoleto_vrc)\r\n" +
                            "SELECT\t\tNumVend_vch, Obra_vch, Empresa_vch, CodPes_vch, Tipo_vch, PorcTitular_vch, EmiteBoleto_vch\r\n" +
                            "FROM VendaClienteHist\r\n" +
                            "WHERE Empresa_vch = @Empresa\r\n" +
                              "AND Obra_vch = @Obra\r\n" +
                              "AND NumVend_vch = @NumVenda\r\n" +
                              "AND NumVhist_vch = @NumHistorico";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertHistoricoVendaLogParc(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {

                // Restores VendasLogParc from VendasLogParcHist. The column names are the same;
                // the snapshot table adds NumVhist_vlp to select the history.
                var sql = "INSERT INTO VendasLogParc (\r\n" +
			                                "NumVen_Vlp, Obra_Vlp, Empresa_Vlp, NumParam_Vlp, Tipo_Vlp, NumParc_Vlp,\r\n" +
                                            "Valor_Vlp, Juros_Vlp, Como_Vlp, IdxReaj_Vlp, Amort_Vlp, BeginEnd_Vlp, DtParc_Vlp,\r\n" +
                                            "DtJuros_Vlp, DtReaj_Vlp, DtJurosComJuros_Vlp, DataSegJuros_vlp, PorcSegJuros_vlp, CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp,\r\n" +
                                            "CobrarJurosProRata_vlp, CobrarJurosProRataPrimeiroMes_vlp)\r\n" +
                                "SELECT\t\tNumVen_Vlp, Obra_Vlp, Empresa_Vlp, NumParam_Vlp, Tipo_Vlp, NumParc_Vlp,\r\n" +
                                            "Valor_Vlp, Juros_Vlp, Como_Vlp, IdxReaj_Vlp, Amort_Vlp, BeginEnd_Vlp, DtParc_Vlp,\r\n" +
                                            "DtJuros_Vlp, DtReaj_Vlp, DtJurosComJuros_Vlp, DataSegJuros_vlp, PorcSegJuros_vlp, CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp,\r\n" +
                                            "CobrarJurosProRata_vlp, CobrarJurosProRataPrimeiroMes_vlp\r\n" +
                                "FROM VendasLogParcHist\r\n" +
                                "WHERE Empresa_vlp = @Empresa\r\n" +
                                  "AND Obra_Vlp = @Obra\r\n" +
                                  "AND NumVen_Vlp = @NumVenda\r\n" +
                                  "AND NumVhist_vlp = @NumHistorico ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertHistoricoVendRecLogParc(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Copies the same VendasLogParcHist rows into VendRecLogParc, renaming each _Vlp
                // column to its _vrl counterpart.
                var sql = "INSERT INTO VendRecLogParc(\r\n" +
			                                "NumVen_vrl, Obra_vrl, Empresa_vrl, NumParam_vrl, Tipo_vrl, NumParc_vrl, \r\n" +
                                            "Valor_vrl, Juros_vrl, Como_vrl, IdxReaj_vrl, Amort_vrl, BeginEnd_vrl, DtParc_vrl, \r\n" +
                                            "DtJuros_vrl, DtReaj_vrl, DtJurosComJuros_Vrl, DataSegJuros_vrl, PorcSegJuros_vrl, CarenciaAtraso_vrl, CarenciaAtrasoCorrecao_vrl, \r\n" +
                                            "CobrarJurosProRata_vrl, CobrarJurosProRataPrimeiroMes_vrl)\r\n" +
                                "SELECT\t\tNumVen_Vlp, Obra_Vlp, Empresa_Vlp, NumParam_Vlp, Tipo_Vlp, NumParc_Vlp,\r\n" +
                                            "Valor_Vlp, Juros_Vlp, Como_Vlp, IdxReaj_Vlp, Amort_Vlp, BeginEnd_Vlp, DtParc_Vlp,\r\n" +
                                            "DtJuros_Vlp, DtReaj_Vlp, DtJurosComJuros_Vlp, DataSegJuros_vlp, PorcSegJuros_vlp, CarenciaAtraso_vlp, CarenciaAtrasoCorrecao_vlp,\r\n" +
                                            "CobrarJurosProRata_vlp, CobrarJurosProRataPrimeiroMes_vlp\r\n" +
                                "FROM VendasLogParcHist\r\n" +
                                "WHERE Empresa_vlp = @Empresa\r\n" +
                                  "AND Obra_Vlp = @Obra\r\n" +
                                  "AND NumVen_Vlp = @NumVenda\r\n" +
                                  "AND NumVhist_vlp = @NumHistorico ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertHistoricoVendaImposto(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Restores VendaImposto from VendaImpostoHist, one row per snapshot row, mapping
                // each _vimph column to its _vimp counterpart.
                var sql = "INSERT INTO VendaImposto (\r\n" +
			                                "Empresa_vimp, Obra_vimp, NumVend_vimp, CodDescCon_vimp, CAP_vimp,\r\n" +
                                            "ValBase_vimp, PorcImposto_vimp, ValImposto_vimp, HistLanc_vimp)\r\n" +
                                "SELECT\t\tEmpresa_vimph, Obra_vimph, NumVend_vimph, CodDescCon_vimph, CAP_vimph,\r\n" +
			                                "ValBase_vimph, PorcImposto_vimph, ValImposto_vimph, HistLanc_vimph\r\n" +
                                "FROM VendaImpostoHist \r\n" +
                                "WHERE Empresa_vimph = @Empresa\r\n" +
                                      "AND Obra_vimph = @Obra\r\n" +
                                      "AND NumVend_vimph = @NumVenda\r\n" +
                                      "AND NumVhist_vimph = @NumHistorico ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertVendaDescontoImposto(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Restores VendaDescontoImposto from its snapshot per installment key and
                // TipoImposto. DeleteVendaDescontoImposto empties the target first when every row
                // is replaced.
                var sql = "INSERT INTO VendaDescontoImposto (\r\n" +
			                                "Empresa_vdi, Obra_vdi, NumVend_vdi, TipoParc_vdi,\r\n" +
                                            "NumParc_vdi, NumParcGer_vdi, CAP_vdi,\r\n" +
                                            "ValBase_vdi, PorcImposto_vdi, ValImposto_vdi, TipoImposto_vdi, HistLanc_vdi)\r\n" +
                                "SELECT Empresa_vdih,\r\n" +
                                        "Obra_vdih,\r\n" +
                                        "NumVend_vdih,\r\n" +
                                        "TipoParc_vdih,\r\n" +
                                        "NumParc_vdih,\r\n" +
                                        "NumParcGer_vdih,\r\n" +
                                        "CAP_vdih,\r\n" +
                                        "ValBase_vdih,\r\n" +
                                        "PorcImposto_vdih,\r\n" +
                                        "ValImposto_vdih, \r\n" +
                                        "TipoImposto_vdih,\r\n" +
                                        "HistLanc_vdih\r\n" +
                                "FROM VendaDescontoImpostoHist\r\n" +
                                "WHERE Empresa_vdih = @Empresa\r\n" +
                                    "AND Obra_vdih = @Obra\r\n" +
                                    "AND NumVend_vdih = @NumVenda\r\n" +
                                    "AND NumVhist_vdih = @NumHistorico";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertVinculoNotaVendaParcela(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Restores the VinculoNotaVendaParcela rows from their snapshot. The original
                // UsrCad_vnvp and DataCad_vnvp are copied, not stamped again.
                var sql = "INSERT INTO VinculoNotaVendaParcela\r\n" +
                                    "(Empresa_vnvp, NumNF_vnvp, NumVend_vnvp, \r\n" +
                                    "ObraVend_vnvp, NumParc_vnvp, NumParcGer_vnvp,\r\n" +
                                    "TipoParc_vnvp, UsrCad_vnvp, DataCad_vnvp)\r\n" +
                            "SELECT Empresa_vnvp, NumNF_vnvp, NumVend_vnvp, \r\n" +
                                    "ObraVend_vnvp, NumParc_vnvp, NumParcGer_vnvp,\r\n" +
                                    "TipoParc_vnvp, UsrCad_vnvp, DataCad_vnvp\r\n" +
                            "FROM VinculoNotaVendaParcelaHist\r\n" +
                            "WHERE Empresa_vnvp = @Empresa                              \r\n" +
                                   "AND ObraVend_vnvp = @Obra\r\n" +
                                   "AND NumVend_vnvp  = @NumVenda\r\n" +
                                   "AND NumVhist_vnvp = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertHistoricoPlanoIndexador(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Restores PlanoIndexador rows from PlanoIndexadorHist for this history number.
                // DeletePlanoIndexador clears the target first when the whole plan is replaced.
                var sql = "INSERT INTO PlanoIndexador (\r\n" +
			                            "Empresa_pidx, NumVen_pidx, ObraVen_pidx, Data_pidx, IdxReaj_pidx, GrupoIdx_pidx)\r\n" +
                            "SELECT\t\tEmpresa_pidxh, NumVen_pidxh, ObraVen_pidxh, Data_pidxh, IdxReaj_pidxh, GrupoIdx_pidxh\r\n" +
                            "FROM PlanoIndexadorHist \r\n" +
                            "WHERE Empresa_pidxh = @Empresa\r\n" +
                              "AND ObraVen_pidxh = @Obra\r\n" +
                              "AND NumVen_pidxh = @NumVenda\r\n" +
                              "AND NumVhist_pidxh = @NumHistorico ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertHistoricoVendaSeguro(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Restores VendasSeguro rows from VendasSeguroHist, copying the original user and
                // date columns along with the values.
                var sql = "INSERT INTO VendasSeguro (\r\n" +
			                                "Empresa_vseg, Obra_vseg, NumVend_vseg, Tipo_vseg, PorTaxa_vseg, Valor_vseg, UsrCad_vseg, DataCad_vseg, Cap_vseg)\r\n" +
                            "SELECT\t\tEmpresa_vsegh, Obra_vsegh, NumVend_vsegh, Tipo_vsegh, PorTaxa_vsegh, Valor_vsegh, UsrCad_vsegh, DataCad_vsegh, Cap_vsegh\r\n" +
                            "FROM VendasSeguroHist\r\n" +
                            "WHERE Empresa_vsegh = @Empresa\r\n" +
                              "AND Obra_vsegh = @Obra\r\n" +
                              "AND NumVend_vsegh = @NumVenda\r\n" +
                              "AND NumVhist_vsegh = @NumHistorico";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertControleComissao(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // Restores commission rows from ControleComissaoHist with all their fields,
                // including Status_ctrc and Obs_ctrc. A restored row carrying the renegotiation
                // marker can therefore be matched again by DeleteControleComissao. The snapshot
                // keeps the sale number in NumVenda_ctrc, which goes to NumVend_ctrc.
                var sql = "INSERT INTO ControleComissao ( \r\n" +
                               "Empresa_ctrc,    CodPes_ctrc,   Obra_ctrc,  NumVend_ctrc,  NumComissao_ctrc, CodCargo_ctrc, ValComissao_ctrc, DataPgto_ctrc, PorcentVenda_ctrc,   Status_ctrc,   GerarProcesso_ctrc, \r\n" +
                                "NumProc_ctrc,  DataLiberacao_ctrc,  UsrPagou_ctrc, UsrCancelou_ctrc, DataCancelou_ctrc,   Obs_ctrc,   Anexos_ctrc,   EmpresaProc_ctrc, ObraProc_ctrc, DataAcrescimo_ctrc,  UsrAcrescimo_ctrc,\r\n" +
                                "ValAcrescimo_ctrc,   DataDesconto_ctrc,   UsrDesconto_ctrc, ValDesconto_ctrc, PgtoDireto_ctrc,  TipoLanc_ctrc, NumRecibo_ctrc,   UsrLiberacao_ctrc,   EmpresaBanco_ctrc,   NumeroBanco_ctrc, ContaBanco_ctrc, DataPrevPgto_ctrc, NumParc_ctrc,  NumParcGer_ctc,   TipoPar_ctc,   StatusEscritura_ctc)\r\n" +
                            "SELECT Empresa_ctrc,    CodPes_ctrc,   Obra_ctrc,  NumVenda_ctrc,  NumComissao_ctrc, CodCargo_ctrc, ValComissao_ctrc, DataPgto_ctrc, PorcentVenda_ctrc,   Status_ctrc,   GerarProcesso_ctrc, \r\n" +
                            "NumProc_ctrc,  DataLiberacao_ctrc,  UsrPagou_ctrc, UsrCancelou_ctrc, DataCancelou_ctrc,   Obs_ctrc,   Anexos_ctrc,   EmpresaProc_ctrc, ObraProc_ctrc, DataAcrescimo_ctrc,  UsrAcrescimo_ctrc,\r\n" +
                            "ValAcrescimo_ctrc,   DataDesconto_ctrc,   UsrDesconto_ctrc, ValDesconto_ctrc, PgtoDireto_ctrc,  TipoLanc_ctrc, NumRecibo_ctrc,   UsrLiberacao_ctrc,   EmpresaBanco_ctrc,   NumeroBanco_ctrc, ContaBanco_ctrc, DataPrevPgto_ctrc, NumParc_ctrc,  NumParcGer_ctc,   TipoPar_ctc,   StatusEscritura_ctc \r\n" +
                            "FROM ControleComissaoHist\r\n" +
                            "WHERE Empresa_ctrc = @Empresa\r\n" +
                               "AND Obra_ctrc = @Obra\r\n" +
                               "AND NumVenda_ctrc = @NumVenda\r\n" +
                               "AND NumVhist_ctrc = @NumHistorico ";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHistorico = numHistorico
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void DeleteDescontoCondicionalVinculado(short empresa, string obra, int numVenda)
        {
            try
            {
                // Removes every DescontoCondicionalVinculado row of the sale before
                // InsertDescontoCondicionalVinculado copies the snapshot back.
                var sql = "DELETE \r\n" +
                          "                            FROM DescontoCondicionalVinculado\r\n" +
                          "                            WHERE Empresa_dcv  = @Empresa\r\n" +
                          "                              AND Obra_dcv     = @Obra\r\n" +
                          "                              AND NumVend_dcv  = @NumVenda ";

                UAUConnection.Execute(sql,
                                      new
                                      {
                                          Empresa = empresa,
                                          Obra = obra,
                                          NumVenda = numVenda
                                      },
                                      UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void InsertDescontoCondicionalVinculado(short empresa, string obra, int numVenda, int numHistorico)
        {
            try
            {
                // The INSERT has no column list, so the twelve selected values land in
                // DescontoCondicionalVinculado by position. The statement works only while that
                // table takes exactly twelve inserted values in this order.
                var sql = "INSERT INTO DescontoCondicionalVinculado \r\n" +
                                    "SELECT Empresa_dcvh, Obra_dcvh, NumVend_dcvh \r\n" +
                                        ", NumParc_dcvh, NumParcGer_dcvh, Tipo_dcvh \r\n" +
                                        ", TipoValor_dcvh, Valor_dcvh, ReferenciaDataLimite_dcvh \r\n" +
                                        ", Dia_dcvh , UsrCad_dcvh, DataCad_dcvh \r\n" +
                                    "FROM DescontoCondicionalVinculadoHist\r\n" +
                                    "WHERE Empresa_dcvh  = @Empresa\r\n" +
                                        "AND Obra_dcvh     = @Obra\r\n" +
                                        "AND NumVend_dcvh  = @NumVenda\r\n" +
                                        "AND NumVhist_dcvh = @NumHistorico ";

                UAUConnection.Execute(sql,
                                    new
                                    {
                                        Empresa = empresa,
                                        Obra = obra,
                                        NumVenda = numVenda,
                                        NumHistorico = numHistorico
                                    },
                                    UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }
        #endregion Insert Historico

        #region Excluir Historico

        public void ExcluirTodosHistoricosDeUmaVendaSQL(short empresa, string obra, int numVenda)
        {
            try
            {
                // Deletes every snapshot of the sale, all history numbers at once, in one batch of
                // thirteen DELETE statements sharing three parameters. The $ prefix interpolates
                // nothing. VendaHist is cleared last, after the tables holding rows of its history
                // entries. ParcelasCriadasNaRenegociacao and ControleComissaoHist are not in this
                // batch; their per-history deletes below remove them. If a statement fails,
                // whether the earlier deletes persist depends on the caller rolling back.
                var sql = $"DELETE FROM ItensVendaHist                   WHERE Empresa_Itvh   = @Empresa AND Obra_Itvh     = @Obra AND NumVend_Itvh  = @NumVenda ;\r\n" +
                          $"DELETE FROM VendaClienteHist                 WHERE Empresa_vch    = @Empresa AND Obra_vch      = @Obra AND NumVend_vch   = @NumVenda ;\r\n" +
                          $"DELETE FROM VendaImpostoHist                 WHERE Empresa_vimph  = @Empresa AND Obra_vimph    = @Obra AND NumVend_vimph = @NumVenda ;\r\n" +
                          $"DELETE FROM VendaDescontoImpostoHist         WHERE Empresa_vdih   = @Empresa AND Obra_vdih     = @Obra AND NumVend_vdih  = @NumVenda ;\r\n" +
                          $"DELETE FROM VinculoNotaVendaParcelaHist      WHERE Empresa_vnvp   = @Empresa AND ObraVend_vnvp = @Obra AND NumVend_vnvp  = @NumVenda ;\r\n" +
                          $"DELETE FROM DescontoCondicionalVinculadoHist WHERE Empresa_dcvh   = @Empresa AND Obra_dcvh     = @Obra AND NumVend_dcvh  = @NumVenda ;\r\n" +
                          $"DELETE FROM VendasLogParcHist                WHERE Empresa_vlp    = @Empresa AND Obra_Vlp      = @Obra AND NumVen_Vlp    = @NumVenda ;\r\n" +
                          $"DELETE FROM ContasReceberHist                WHERE Empresa_prc    = @Empresa AND Obra_Prc      = @Obra AND NumVend_prc   = @NumVenda ;\r\n" +
                          $"DELETE FROM RecebidasHist                    WHERE Empresa_rec    = @Empresa AND Obra_rec      = @Obra AND NumVend_rec   = @NumVenda ;\r\n" +
                          $"DELETE FROM RecebePgtoDivHist                WHERE Empresa_Rpd    = @Empresa AND Obra_Rpd      = @Obra AND NumVend_Rpd   = @NumVenda ;\r\n" +
                          $"DELETE FROM PlanoIndexadorHist               WHERE Empresa_pidxh  = @Empresa AND ObraVen_pidxh = @Obra AND NumVen_pidxh  = @NumVenda ;\r\n" +
                          $"DELETE FROM VendasSeguroHist                 WHERE Empresa_vsegh  = @Empresa AND Obra_vsegh    = @Obra AND NumVend_vsegh = @NumVenda ;\r\n" +
                          $"DELETE FROM VendaHist                        WHERE Empresa_vhist  = @Empresa AND Obra_vhist    = @Obra AND NumVend_vhist = @NumVenda";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirItensVendaHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes the ItensVendaHist rows of one snapshot. The two item comparison queries
                // and both item restores read these rows, so they run before this delete.
                var sql = "DELETE FROM ItensVendaHist \r\n" +
                          "                               WHERE Empresa_Itvh = @Empresa \r\n" +
                          "                               AND Obra_Itvh      = @Obra \r\n" +
                          "                               AND NumVend_Itvh   = @NumVenda \r\n" +
                          "                               AND NumVhist_Itvh  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch
            {
                throw;
            }
        }



        public void ExcluirVendaClienteHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's VendaClienteHist rows, the source of both client
                // restores.
                var sql = "DELETE FROM VendaClienteHist \r\n" +
                        "                               WHERE Empresa_vch = @Empresa \r\n" +
                        "                               AND Obra_vch      = @Obra \r\n" +
                        "                               AND NumVend_vch   = @NumVenda \r\n" +
                        "                               AND NumVhist_vch  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirVendaImpostoHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's VendaImpostoHist rows, the source of
                // InsertHistoricoVendaImposto.
                var sql = "DELETE FROM VendaImpostoHist \r\n" +
                                    "                               WHERE Empresa_vimph = @Empresa \r\n" +
                                    "                               AND Obra_vimph      = @Obra \r\n" +
                                    "                               AND NumVend_vimph   = @NumVenda \r\n" +
                                    "                               AND NumVhist_vimph  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirVendaDescontoImpostoHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's VendaDescontoImpostoHist rows, the source of
                // InsertVendaDescontoImposto.
                var sql = "DELETE FROM VendaDescontoImpostoHist \r\n" +
                          "                               WHERE Empresa_vdih = @Empresa \r\n" +
                          "                               AND Obra_vdih      = @Obra \r\n" +
                          "                               AND NumVend_vdih   = @NumVenda \r\n" +
                          "                               AND NumVhist_vdih  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirVinculoNotaVendaParcelaHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's VinculoNotaVendaParcelaHist rows, which
                // InsertVinculoNotaVendaParcela copies from.
                var sql = "DELETE FROM VinculoNotaVendaParcelaHist \r\n" +
                        "                               WHERE Empresa_vnvp = @Empresa \r\n" +
                        "                               AND ObraVend_vnvp  = @Obra \r\n" +
                        "                               AND NumVend_vnvp   = @NumVenda \r\n" +
                        "                               AND NumVhist_vnvp  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirDescontoCondicionalVinculadoHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's DescontoCondicionalVinculadoHist rows, the source of
                // InsertDescontoCondicionalVinculado.
                var sql = "DELETE FROM DescontoCondicionalVinculadoHist \r\n" +
                          "                               WHERE Empresa_dcvh = @Empresa \r\n" +
                          "                               AND Obra_dcvh      = @Obra \r\n" +
                          "                               AND NumVend_dcvh   = @NumVenda \r\n" +
                          "                               AND NumVhist_dcvh  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirVendasLogParcHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's VendasLogParcHist rows, the source of both log restores.
                var sql = "DELETE FROM VendasLogParcHist \r\n" +
                        "                               WHERE Empresa_vlp = @Empresa \r\n" +
                        "                               AND Obra_Vlp      = @Obra \r\n" +
                        "                               AND NumVen_Vlp    = @NumVenda \r\n" +
                        "                               AND NumVhist_vlp  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirContasReceberHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's installments. The two installment restores,
                // BuscarBoletos, BuscarParcelasBoleto and
                // BuscarParcelasExcluidasVinculoComSecuritizacao all read ContasReceberHist, so
                // they must run before this.
                var sql = "DELETE FROM ContasReceberHist \r\n" +
                          "                               WHERE Empresa_prc = @Empresa \r\n" +
                          "                               AND Obra_Prc      = @Obra \r\n" +
                          "                               AND NumVend_prc   = @NumVenda \r\n" +
                          "                               AND NumVhist_prc  = @NumHist;";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirPlanoIndexadorHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's PlanoIndexadorHist rows. DeletePlanoIndexadorDeParcelas
                // uses them to protect groups, so it runs first.
                var sql = "DELETE FROM PlanoIndexadorHist \r\n" +
                               "                               WHERE Empresa_pidxh = @Empresa \r\n" +
                               "                               AND ObraVen_pidxh   = @Obra \r\n" +
                               "                               AND NumVen_pidxh    = @NumVenda \r\n" +
                               "                               AND NumVhist_pidxh  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirVendasSeguroHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's VendasSeguroHist rows, the source of
                // InsertHistoricoVendaSeguro.
                var sql = "DELETE FROM VendasSeguroHist \r\n" +
                          "                               WHERE Empresa_vsegh = @Empresa \r\n" +
                          "                               AND Obra_vsegh      = @Obra \r\n" +
                          "                               AND NumVend_vsegh   = @NumVenda \r\n" +
                          "                               AND NumVhist_vsegh  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirRecebidasHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's RecebidasHist rows, selected by NumVhist_rec.
                var sql = "DELETE FROM RecebidasHist \r\n" +
                        "                               WHERE Empresa_rec = @Empresa \r\n" +
                        "                               AND Obra_rec      = @Obra \r\n" +
                        "                               AND NumVend_rec   = @NumVenda \r\n" +
                        "                               AND NumVhist_rec  = @NumHist;";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirRecebePgtoDivHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's RecebePgtoDivHist rows, selected by NumVhist_rpd.
                var sql = "DELETE FROM RecebePgtoDivHist \r\n" +
                          "                               WHERE Empresa_Rpd = @Empresa \r\n" +
                          "                               AND Obra_Rpd      = @Obra \r\n" +
                          "                               AND NumVend_Rpd   = @NumVenda \r\n" +
                          "                               AND NumVhist_rpd  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirParcelasCriadasNaRenegociacao(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes the record of installments created by this renegotiation.
                // ConsultaExcluirAnexoRenegociacaoParcela and DeletePlanoIndexadorDeParcelas
                // select through it, so they must run before.
                var sql = "DELETE FROM ParcelasCriadasNaRenegociacao \r\n" +
                          "                               WHERE ParcelasCriadasNaRenegociacao.Empresa_pcr = @Empresa \r\n" +
                          "                               AND ParcelasCriadasNaRenegociacao.Obra_pcr      = @Obra \r\n" +
                          "                               AND ParcelasCriadasNaRenegociacao.NumVend_pcr   = @NumVenda \r\n" +
                          "                               AND ParcelasCriadasNaRenegociacao.NumVhist_pcr  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirControleComissaoHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes one snapshot's ControleComissaoHist rows. Here the sale number is
                // matched on NumVenda_ctrc, as in InsertControleComissao.
                var sql = "DELETE FROM ControleComissaoHist \r\n" +
                "                               WHERE Empresa_ctrc = @Empresa \r\n" +
                "                               AND Obra_ctrc      = @Obra \r\n" +
                "                               AND NumVenda_ctrc  = @NumVenda \r\n" +
                "                               AND NumVhist_ctrc  = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirVendaHist(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                // Removes the header row of one snapshot, matched by Num_vhist. BuscarBoletos,
                // BuscarParcelasBoleto and the header updates join VendaHist, so this belongs at
                // the end of a cleanup, after the per-history deletes above.
                var sql = "DELETE FROM VendaHist \r\n" +
                        "                               WHERE Empresa_vhist = @Empresa \r\n" +
                        "                               AND Obra_vhist      = @Obra \r\n" +
                        "                               AND NumVend_vhist   = @NumVenda \r\n" +
                        "                               AND Num_vhist       = @NumHist";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    NumHist = numHist
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void ExcluirVinculoNotaVendaParcela(short empresa, string obra, int numVenda)
        {
            try
            {
                // Same statement as DeleteVinculoNotaVendaParcela. Only links of installments
                // still in ContasReceber are deleted, so it must run before those installments are
                // removed.
                var sql = "DELETE VinculoNotaVendaParcela\r\n" +
                          "                            FROM VinculoNotaVendaParcela\r\n" +
                          "                            INNER JOIN ContasReceber\r\n" +
                          "                                ON Empresa_prc = Empresa_vnvp\r\n" +
                          "                                AND Obra_Prc = ObraVend_vnvp\r\n" +
                          "                                AND NumVend_prc = NumVend_vnvp\r\n" +
                          "                                AND NumParc_Prc = NumParc_vnvp\r\n" +
                          "                                AND NumParcGer_Prc = NumParcGer_vnvp\r\n" +
                          "                                AND Tipo_Prc = TipoParc_vnvp\r\n" +
                          "                            WHERE VinculoNotaVendaParcela.Empresa_vnvp = @Empresa\r\n" +
                          "                                AND VinculoNotaVendaParcela.ObraVend_vnvp = @Obra\r\n" +
                          "                                AND VinculoNotaVendaParcela.NumVend_vnvp = @NumVenda";

                UAUConnection.Execute(sql, new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }
        #endregion Excluir Historico

        #region Consultar Anexos

        public int ConsultarAnexosVen(short empresa, string obra, int numVenda)
        {
            try
            {
                var sql = "SELECT Anexos_Ven\r\n" +
                          "                            FROM Vendas\r\n" +
                          "                            WHERE Empresa_Ven = @Empresa\r\n" +
                          "                                AND Obra_Ven = @Obra\r\n" +
                          "                                AND Num_Ven = @NumVenda";

                // Reads Anexos_Ven of the sale in Vendas. First() throws InvalidOperationException
                // when the sale is not there, so the caller checks existence first or handles that
                // exception. ConsultarAnexosVendasRecebidas returns an empty sequence in the same
                // situation.
                return UAUConnection.Query<int>(sql,
                                                     new { Empresa = empresa, Obra = obra, NumVenda = numVenda },
                                                     UAUTransaction).First();
            }
            catch 
            {
                throw;
            }
        }

        public void AtualizarAnexosVenVenda(int anexo, short empresa, string obra, int numVenda, byte tipoMnt)
        {
            // Overwrites most of the Vendas header with the values of the sale's VendaHist row
            // whose TipoMnt_vhist equals tipoMnt, and sets Anexos_ven from the parameter. The
            // history row is chosen by maintenance type, not history number, so tipoMnt must be
            // the type the row holds at call time. After AtualizarHistoricoVenda moves it to the
            // approved type, the old value matches nothing and no column changes.
            var sql = "UPDATE VENDAS SET\r\n" +
                    "Anexos_ven                     = @Anexo,\r\n" +
                    "Adiantamento_ven               = Adiantamento_vhist, \r\n" +
                    "AlmoxCentral_Ven               = AlmoxCentral_vhist, \r\n" +
                    "AniversarioContr_Ven           = AniversarioContr_vhist, \r\n" +
                    "AntecipaCorrecao_ven           = AntecipaCorrecao_vhist, \r\n" +
                    "AntecipaJurosLinear_ven        = AntecipaJurosLinear_vhist, \r\n" +
                    "ApoliceSegIncendio_ven         = ApoliceSegIncendio_vhist, \r\n" +
                    "CapProvisaoCurto_Ven           = CapProvisaoCurto_vhist, \r\n" +
                    "CapProvisaoLongo_Ven           = CapProvisaoLongo_vhist, \r\n" +
                    "CarenciaAtraso_Ven             = CarenciaAtraso_vhist, \r\n" +
                    "CarenciaAtrasoCorrecao_ven     = CarenciaAtrasoCorrecao_vhist, \r\n" +
                    "Cliente_Ven                    = Cliente_vhist, \r\n" +
                    "CobrarJurosRecPosChave_ven     = CobrarJurosRecPosChave_vhist, \r\n" +
                    "CobrarTaxaBol_Ven              = CobrarTaxaBol_vhist, \r\n" +
                    "CodDvg_Ven                     = CodDvg_vhist, \r\n" +
                    "Contrato_Ven                   = Contrato_vhist, \r\n" +
                    "CorrecaoAtr_Ven                = CorrecaoAtr_vhist, \r\n" +
                    "CorrecaoProRata_Ven            = CorrecaoProRata_vhist, \r\n" +
                    "DataBaseResiduo_Ven            = DataBaseResiduo_vhist, \r\n" +
                    "DataCad_Ven                    = DataCadVen_vhist, \r\n" +
                    "Data_Ven                       = DataVen_vhist, \r\n" +
                    "DataCancel_Ven                 = DataCancel_vhist, \r\n" +
                    "DataCessao_Ven                 = DataCessao_vhist,\r\n" +
                    "DataFianca_ven                 = DataFianca_vhist, \r\n" +
                    "DataFimContrato_Ven            = DataFimContrato_vhist, \r\n" +
                    "DataIniContrato_Ven            = DataIniContrato_vhist, \r\n" +
                    "DataVencSegIncendio_ven        = DataVencSegIncendio_vhist, \r\n" +
                    "DiaRepasse_Ven                 = DiaRepasse_vhist, \r\n" +
                    "GerarResiduo_Ven               = GerarResiduo_vhist, \r\n" +
                    "IntExt_Ven                     = IntExt_vhist, \r\n" +
                    "JurContrato_ven                = JurContrato_vhist, \r\n" +
                    "Juros_Ven                      = Juros_vhist, \r\n" +
                    "Multa_Ven                      = Multa_vhist, \r\n" +
                    "MultaFracionada_ven            = MultaFracionada_vhist, \r\n" +
                    "NomeSegIncendio_ven            = NomeSegIncendio_vhist, \r\n" +
                    "NumFin_Ven                     = NumFin_vhist, \r\n" +
                    "ObraFiscal_Ven                 = ObraFiscal_vhist, \r\n" +
                    "PeriodoMesReajuste_ven         = PeriodoMesReajuste_vhist, \r\n" +
                    "PlanoIndexador_Ven             = PlanoIndexador_vhist, \r\n" +
                    "ReajusteAnual_Ven              = ReajusteAnual_vhist, \r\n" +
                    "RetroagirIdx_Ven               = RetroagirIdx_vhist, \r\n" +
                    "StatusCobranca_Ven             = StatusCobranca_vhist, \r\n" +
                    "StatusEscritura_Ven            = StatusEscritura_vhist, \r\n" +
                    "Status_Ven                     = StatusVen_vhist,\r\n" +
                    "TipoFianca_ven                 = TipoFianca_vhist, \r\n" +
                    "TipoVenda_Ven                  = TipoVenda_vhist, \r\n" +
                    "Txt1Fianca_ven                 = Txt1Fianca_vhist, \r\n" +
                    "Txt2Fianca_ven                 = Txt2Fianca_vhist, \r\n" +
                    "Txt3Fianca_ven                 = Txt3Fianca_vhist, \r\n" +
                    "User_Ven                       = UsrCadVen_vhist, \r\n" +
                    "UserStatus_Ven                 = UsrStatus_vhist, \r\n" +
                    "Acrescimo_Ven                  = ValAcrescimo_vhist, \r\n" +
                    "VlrCorretagem_Ven              = ValCorretagem_vhist, \r\n" +
                    "Desconto_Ven                   = ValDesconto_vhist, \r\n" +
                    "ValDescontoImposto_ven         = ValDescontoImposto_vhist, \r\n" +
                    "ValFianca_ven                  = ValFianca_vhist, \r\n" +
                    "VlrLiberarCorretor_Ven         = ValLiberarCorretor_vhist, \r\n" +
                    "ValorTot_Ven                   = ValorTot_vhist, \r\n" +
                    "ValProvisaoCurto_Ven           = ValProvisaoCurto_vhist, \r\n" +
                    "ValProvisaoLongo_Ven           = ValProvisaoLongo_vhist, \r\n" +
                    "ValSegIncendio_ven             = ValSegIncendio_vhist, \r\n" +
                    "Vendedor_Ven                   = Vendedor_vhist,\r\n" +
                    "HistLanc_ven                   = HistLanc_vhist, \r\n" +
                    "HistLancRec_ven                = HistLancRec_vhist, \r\n" +
                    "HistLancJurosCorrecao_ven      = HistLancJurosCorrecao_vhist, \r\n" +
                    "ZerarCorrecaoNegativa_ven      = ZerarCorrecaoNegativa_vhist, \r\n" +
                    "JuroAtrasoMensal_ven           = JuroAtrasoMensal_vhist, \r\n" +
                    "CorrecaoCrescente_ven          = CorrecaoCrescente_vhist, \r\n" +
                    "SPEDPisCofins_ven              = SPEDPisCofins_vhist, \r\n" +
                    "CorrecaoAtrasoPerson_ven       = CorrecaoAtrasoPerson_vhist, \r\n" +
                    "ContratoCEF_ven                = ContratoCEF_vhist, \r\n" +
                    "RET_ven                        = RET_vhist, \r\n" +
                    "NumRet_ven                     = NumRet_vhist, \r\n" +
                    "Atividade_ven                  = Atividade_vhist,\r\n" +
                    "ValProvisaoCurtoBaixa_ven      = ValProvisaoCurtoBaixa_vhist, \r\n" +
                    "ValProvisaoLongoBaixa_ven      = ValProvisaoLongoBaixa_vhist, \r\n" +
                    "ValProvisaoCurtoCessao_ven     = ValProvisaoCurtoCessao_vhist, \r\n" +
                    "ValProvisaoLongoCessao_ven     = ValProvisaoLongoCessao_vhist, \r\n" +
                    "CapProvisaoCurtoBaixa_ven      = CapProvisaoCurtoBaixa_vhist, \r\n" +
                    "CapProvisaoLongoBaixa_ven      = CapProvisaoLongoBaixa_vhist, \r\n" +
                    "HistLancBaixaProvisao_ven      = HistLancBaixaProvisao_vhist, \r\n" +
                    "Validador_ven                  = Validador_vhist, \r\n" +
                    "JurosAnual_ven                 = JurosAnual_vhist, \r\n" +
                    "PeriodoMesJuros_ven            = PeriodoMesJuros_vhist, \r\n" +
                    "ValPrestServico_ven            = ValPrestServico_vhist, \r\n" +
                    "AnteciparCorrecaoProxPer_ven   = AnteciparCorrecaoProxPer_vhist, \r\n" +
                    "NumCsf_ven                     = NumCsf_vhist, \r\n" +
                    "UtilizarDescUltimaParc_ven     = UtilizarDescUltimaParc_vhist\r\n" +
                    "FROM Vendas\r\n" +
                        "INNER JOIN VendaHist ON VendaHist.Empresa_vhist = Vendas.Empresa_ven AND\r\n" +
                                                "VendaHist.Obra_vhist = Vendas.Obra_ven AND\r\n" +
                                                "VendaHist.NumVend_vhist = Vendas.Num_ven AND\r\n" +
                                                "VendaHist.TipoMnt_vhist = @TipoMnt\r\n" +
                    "WHERE Empresa_ven = @Empresa\r\n" +
                          "AND Obra_ven = @Obra\r\n" +
                          "AND Num_ven = @NumVenda";
            try
            {
                // Several pairs do not share a stem: DataCad_Ven comes from DataCadVen_vhist,
                // User_Ven from UsrCadVen_vhist and Status_Ven from StatusVen_vhist. The row count
                // from Execute is not read, so a failed match passes without notice.
                UAUConnection.Execute(sql, new { Anexo = anexo, Empresa = empresa, Obra = obra, NumVenda = numVenda, TipoMnt = tipoMnt }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void AtualizarAnexosVenParcela(int anexo, short empresa, string obra, int numVenda, byte tipoMnt)
        {
            // Narrow form of AtualizarAnexosVenVenda. Besides Anexos_ven, only Desconto_Ven,
            // Acrescimo_Ven and PlanoIndexador_ven take values from the history row matched by
            // tipoMnt, under the same matching rule.
            var sql = "UPDATE VENDAS SET\r\n" +
                "Anexos_ven                     = @Anexo,\r\n" +
                "Desconto_Ven                   = ValDesconto_vhist,\r\n" +
                "Acrescimo_Ven                  = ValAcrescimo_vhist,\r\n" +
                "PlanoIndexador_ven             = PlanoIndexador_vhist\r\n" +
                "FROM Vendas\r\n" +
                    "INNER JOIN VendaHist ON VendaHist.Empresa_vhist = Vendas.Empresa_ven AND\r\n" +
                                            "VendaHist.Obra_vhist = Vendas.Obra_ven AND\r\n" +
                                            "VendaHist.NumVend_vhist = Vendas.Num_ven AND\r\n" +
                                            "VendaHist.TipoMnt_vhist = @TipoMnt\r\n" +
                "WHERE Empresa_ven = @Empresa\r\n" +
                      "AND Obra_ven = @Obra\r\n" +
                      "AND Num_ven = @NumVenda";
            try
            {
                UAUConnection.Execute(sql, new
                {
                    Anexo = anexo,
                    Empresa = empresa,
                    Obra = obra,
                    NumVenda = numVenda,
                    TipoMnt = tipoMnt
                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }


        public IEnumerable<int> ConsultarAnexosVendasRecebidas(short empresa, string obra, int numVenda)
        {
            try
            {
                // Returns Anexos_Vrec of the received sale as a sequence. It is empty when the key
                // is not in VendasRecebidas, instead of throwing as ConsultarAnexosVen does.
                var sql = "SELECT VendasRecebidas.Anexos_Vrec\r\n" +
                          "                            FROM   VendasRecebidas\r\n" +
                          "                            WHERE VendasRecebidas.Empresa_vrec = @Empresa\r\n" +
                          "                            AND VendasRecebidas.Obra_VRec = @Obra\r\n" +
                          "                            AND VendasRecebidas.Num_VRec = @NumVenda";

                return UAUConnection.Query<int>(sql,
                                                      new { Empresa = empresa, Obra = obra, NumVenda = numVenda },
                                                      UAUTransaction);

            }
            catch
            {
                throw;
            }
        }

        public void AtualizarVendasRecebidasVenda(int anexo, short empresa, string obra, int numVenda, byte tipoMnt)
        {
            // Same header copy as AtualizarAnexosVenVenda, into VendasRecebidas with _vrec
            // columns. The same rule applies: the history row is matched by its current
            // TipoMnt_vhist.
            var sql = "UPDATE VENDASRECEBIDAS SET\r\n" +
                     "Adiantamento_vrec               = Adiantamento_vhist,\r\n" +
                     "AlmoxCentral_vrec               = AlmoxCentral_vhist,\r\n" +
                     "Anexos_vrec                     = @Anexo,\r\n" +
                     "AniversarioContr_vrec = AniversarioContr_vhist,\r\n" +
                     "AntecipaCorrecao_vrec = AntecipaCorrecao_vhist,\r\n" +
                     "AntecipaJurosLinear_vrec = AntecipaJurosLinear_vhist,\r\n" +
                     "ApoliceSegIncendio_vrec = ApoliceSegIncendio_vhist,\r\n" +
                     "CapProvisaoCurto_vrec = CapProvisaoCurto_vhist,\r\n" +
                     "CapProvisaoLongo_vrec = CapProvisaoLongo_vhist,\r\n" +
                     "CarenciaAtraso_vrec = CarenciaAtraso_vhist,\r\n" +
                     "CarenciaAtrasoCorrecao_vrec = CarenciaAtrasoCorrecao_vhist,\r\n" +
                     "Cliente_vrec = Cliente_vhist,\r\n" +
                     "CobrarJurosRecPosChave_vrec = CobrarJurosRecPosChave_vhist,\r\n" +
                     "CobrarTaxaBol_vrec = CobrarTaxaBol_vhist,\r\n" +
                     "CodDvg_vrec = CodDvg_vhist,\r\n" +
                     "Contrato_vrec = Contrato_vhist,\r\n" +
                     "CorrecaoAtr_vrec = CorrecaoAtr_vhist,\r\n" +
                     "CorrecaoProRata_vrec = CorrecaoProRata_vhist,\r\n" +
                     "DataBaseResiduo_vrec = DataBaseResiduo_vhist,\r\n" +
                     "DataCad_vrec = DataCadVen_vhist,\r\n" +
                     "Data_vrec = DataVen_vhist,\r\n" +
                     "DataCancel_vrec = DataCancel_vhist,\r\n" +
                     "DataCessao_vrec = DataCessao_vhist,\r\n" +
                     "DataFianca_vrec = DataFianca_vhist,\r\n" +
                     "DataFimContrato_vrec = DataFimContrato_vhist,\r\n" +
                     "DataIniContrato_vrec = DataIniContrato_vhist,\r\n" +
                     "DataVencSegIncendio_vrec = DataVencSegIncendio_vhist,\r\n" +
                     "DiaRepasse_vrec = DiaRepasse_vhist,\r\n" +
                     "GerarResiduo_vrec = GerarResiduo_vhist,\r\n" +
                     "IntExt_vrec = IntExt_vhist,\r\n" +
                     "JurContrato_vrec = JurContrato_vhist,\r\n" +
                     "Juros_vrec = Juros_vhist,\r\n" +
                     "Multa_vrec = Multa_vhist,\r\n" +
                     "MultaFracionada_vrec = MultaFracionada_vhist,\r\n" +
                     "NomeSegIncendio_vrec = NomeSegIncendio_vhist,\r\n" +
                     "NumFin_vrec = NumFin_vhist,\r\n" +
                     "ObraFiscal_vrec = ObraFiscal_vhist,\r\n" +
                     "PeriodoMesReajuste_vrec = PeriodoMesReajuste_vhist,\r\n" +
                     "PlanoIndexador_vrec = PlanoIndexador_vhist,\r\n" +
                     "ReajusteAnual_vrec = ReajusteAnual_vhist,\r\n" +
                     "RetroagirIdx_vrec = RetroagirIdx_vhist,\r\n" +
                     "StatusCobranca_vrec = StatusCobranca_vhist,\r\n" +
                     "StatusEscritura_vrec = StatusEscritura_vhist,\r\n" +
                     "Status_vrec = StatusVen_vhist,\r\n" +
                     "TipoFianca_vrec = TipoFianca_vhist,\r\n" +
                     "TipoVenda_vrec = TipoVenda_vhist,\r\n" +
                     "Txt1Fianca_vrec = Txt1Fianca_vhist,\r\n" +
                     "Txt2Fianca_vrec = Txt2Fianca_vhist,\r\n" +
                     "Txt3Fianca_vrec = Txt3Fianca_vhist,\r\n" +
                     "User_vrec = UsrCadVen_vhist,\r\n" +
                     "UserStatus_vrec = UsrStatus_vhist,\r\n" +
                     "Acrescimo_vrec = ValAcrescimo_vhist,\r\n" +
                     "VlrCorretagem_vrec = ValCorretagem_vhist,\r\n" +
                     "Desconto_vrec = ValDesconto_vhist,\r\n" +
                     "ValDescontoImposto_vrec = ValDescontoImposto_vhist,\r\n" +
                     "ValFianca_vrec = ValFianca_vhist,\r\n" +
                     "VlrLiberarCorretor_vrec = ValLiberarCorretor_vhist,\r\n" +
                     "ValorTot_vrec = ValorTot_vhist,\r\n" +
                     "ValProvisaoCurto_vrec = ValProvisaoCurto_vhist,\r\n" +
                     "ValProvisaoLongo_vrec = ValProvisaoLongo_vhist,\r\n" +
                     "ValSegIncendio_vrec = ValSegIncendio_vhist,\r\n" +
                     "Vendedor_vrec = Vendedor_vhist,\r\n" +
                     "HistLanc_vrec = HistLanc_vhist,\r\n" +
                     "HistLancRec_vrec = HistLancRec_vhist,\r\n" +
                     "HistLancJurosCorrecao_vrec = HistLancJurosCorrecao_vhist,\r\n" +
                     "ZerarCorrecaoNegativa_vrec = ZerarCorrecaoNegativa_vhist,\r\n" +
                     "JuroAtrasoMensal_vrec = JuroAtrasoMensal_vhist,\r\n" +
                     "CorrecaoCrescente_vrec = CorrecaoCrescente_vhist,\r\n" +
                     "SPEDPisCofins_vrec = SPEDPisCofins_vhist,\r\n" +
                     "CorrecaoAtrasoPerson_vrec = CorrecaoAtrasoPerson_vhist,\r\n" +
                     "ContratoCEF_vrec = ContratoCEF_vhist,\r\n" +
                     "RET_vrec = RET_vhist,\r\n" +
                     "NumRet_vrec = NumRet_vhist,\r\n" +
                     "Atividade_vrec = Atividade_vhist,\r\n" +
                     "ValProvisaoCurtoBaixa_vrec = ValProvisaoCurtoBaixa_vhist,\r\n" +
                     "ValProvisaoLongoBaixa_vrec = ValProvisaoLongoBaixa_vhist,\r\n" +
                     "ValProvisaoCurtoCessao_vrec = ValProvisaoCurtoCessao_vhist,\r\n" +
                     "ValProvisaoLongoCessao_vrec = ValProvisaoLongoCessao_vhist,\r\n" +
                     "CapProvisaoCurtoBaixa_vrec = CapProvisaoCurtoBaixa_vhist,\r\n" +
                     "CapProvisaoLongoBaixa_vrec = CapProvisaoLongoBaixa_vhist,\r\n" +
                     "HistLancBaixaProvisao_vrec = HistLancBaixaProvisao_vhist,\r\n" +
                     "Validador_vrec = Validador_vhist,\r\n" +
                     "ValPrestServico_vrec = ValPrestServico_vhist,\r\n" +
                     "JurosAnual_vrec = JurosAnual_vhist,\r\n" +
                     "PeriodoMesJuros_vrec = PeriodoMesJuros_vhist,\r\n" +
                     "AnteciparCorrecaoProxPer_vrec = AnteciparCorrecaoProxPer_vhist,\r\n" +
                     "NumCsf_vrec = NumCsf_vhist,\r\n" +
                     "UtilizarDescUltimaParc_vrec = UtilizarDescUltimaParc_vhist\r\n" +
                     "FROM VendasRecebidas\r\n" +
                        "INNER JOIN VendaHist ON VendaHist.Empresa_vhist = VendasRecebidas.Empresa_vrec AND\r\n" +
                                                "VendaHist.Obra_vhist = VendasRecebidas.Obra_vrec AND\r\n" +
                                                "VendaHist.NumVend_vhist = VendasRecebidas.Num_vrec AND\r\n" +
                                                "VendaHist.TipoMnt_vhist = @TipoMnt\r\n" +
                     "WHERE Empresa_vrec = @Empresa\r\n" +
                          "AND Obra_vrec = @Obra\r\n" +
                          "AND Num_vrec = @NumVenda";
            try
            {
                UAUConnection.Execute(sql, new { Anexo = anexo, Empresa = empresa, Obra = obra, NumVenda = numVenda, TipoMnt = tipoMnt }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        public void AtualizarVendasRecebidasParcela(int anexo, short empresa, string obra, int numVenda, byte tipoMnt)
        {
            // Copies only Acrescimo_vrec and Desconto_vrec from the matched history row into
            // VendasRecebidas. It has no try block, and errors reach the caller unchanged.
            var sql = "UPDATE VENDASRECEBIDAS SET\r\n" +
                "Acrescimo_vrec = ValAcrescimo_vhist,\r\n" +
                "Desconto_vrec                   = ValDesconto_vhist\r\n" +
                "FROM VendasRecebidas\r\n" +
                    "INNER JOIN VendaHist ON VendaHist.Empresa_vhist = VendasRecebidas.Empresa_vrec AND\r\n" +
                                            "VendaHist.Obra_vhist = VendasRecebidas.Obra_vrec AND\r\n" +
                                            "VendaHist.NumVend_vhist = VendasRecebidas.Num_vrec AND\r\n" +
                                            "VendaHist.TipoMnt_vhist = @TipoMnt\r\n" +
                "WHERE Empresa_vrec = @Empresa\r\n" +
                      "AND Obra_vrec = @Obra\r\n" +
                      "AND Num_vrec = @NumVenda";

            UAUConnection.Execute(sql, new
            {
                Anexo = anexo,
                Empresa = empresa,
                Obra = obra,
                NumVenda = numVenda,
                TipoMnt = tipoMnt
            }, UAUTransaction);
        }

        public IEmpresaCertificado ConsultarCertificadoDigital(int empresa)
        {
            // Reads only CertificadoBase64_ec for the company, which is an int here. The result is
            // null when no certificate row exists.
            var sql = "SELECT CertificadoBase64_ec FROM EmpresaCertificado\r\n" +
                    "WHERE Empresa_ec = @Empresa";
            return UAUConnection.Query<EmpresaCertificado>(sql, new { Empresa = empresa }, UAUTransaction).FirstOrDefault();
        }
        #endregion Consultar Anexos

        public IEnumerable<IParcelas> ConsultarTipoParcela(string listaTipos)
        {
            try
            {
                // listaTipos is placed between the parentheses as SQL text, so it must already be
                // a comma-separated list of literals valid for Tipo_par. An empty string leaves
                // IN() and SQL Server rejects the statement. No parameters are passed.
                var sql = "SELECT Tipo_par, Descricao_par FROM Parcelas WHERE Tipo_par IN(" + listaTipos + ")";

                return UAUConnection.Query<Parcelas>(sql, null, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }    

        public void ExecuteSQL(string sql)
        {
            try
            {
                // Runs any parameterless SQL text inside the shared transaction, such as the
                // script built by RetornaScriptVinculoParcelasSemClienteCobranca. The affected-row
                // count is not returned.
                UAUConnection.Execute(sql, null, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método que busca os clientes de uma venda e recebidas do tipo titular
        /// </summary>
        public IEnumerable<IVendaClientesDTO> BuscarTitularesVenda(short empresa, string obra, int venda)
        {
            try
            {
                // Combines the client lists of VendaClientes and VendaRecClientes, renamed to
                // common columns with UNION ALL, and keeps only Tipo_cven 0. A LEFT JOIN to the
                // headers of both sale tables sets Titular to 1 when the client is the header's
                // Cliente, else 0. The inner join to Pessoas adds nome_pes and drops clients
                // without a Pessoas row. Example: header client 10 with clients 10 and 11 gives 10
                // with Titular 1 and 11 with Titular 0.
                var sql = "SELECT DISTINCT \r\n" +
                          "                          VC.Cliente_CVen,\r\n" +
                          "                          VC.Tipo_Cven,\r\n" +
                          "                          VC.PorcTitular_Cven,\r\n" +
                          "                          P.nome_pes,\r\n" +
                          "                          VC.EmiteBoleto_CVen,\r\n" +
                          "                          CASE WHEN V.Cliente_ven IS NULL\r\n" +
                          "                          THEN 0 ELSE 1 END Titular\r\n" +
                          "                          FROM\r\n" +
                          "                          (\r\n" +
                          "                              SELECT\r\n" +
                          "                                  Cliente_CVen,\r\n" +
                          "                                  Tipo_Cven,\r\n" +
                          "                                  PorcTitular_Cven,\r\n" +
                          "                                  EmiteBoleto_CVen,\r\n" +
                          "                                  Empresa_cven,\r\n" +
                          "                                  Obra_cven,\r\n" +
                          "                                  Num_cven\r\n" +
                          "                              FROM VendaClientes\r\n" +
                          "                              UNION ALL\r\n" +
                          "                              SELECT\r\n" +
                          "                                  Cliente_Vrc AS Cliente_CVen,\r\n" +
                          "                                  Tipo_Vrc AS Tipo_Cven,\r\n" +
                          "                                  PorcTitular_Vrc AS PorcTitular_Cven,\r\n" +
                          "                                  EmiteBoleto_Vrc AS EmiteBoleto_CVen,\r\n" +
                          "                                  Empresa_vrc AS Empresa_cven,\r\n" +
                          "                                  Obra_Vrc AS Obra_cven,\r\n" +
                          "                                  Num_Vrc AS Num_cven\r\n" +
                          "                              FROM VendaRecClientes\r\n" +
                          "                          ) VC\r\n" +
                          "                          LEFT JOIN\r\n" +
                          "                          (SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Cliente_Ven FROM Vendas UNION ALL SELECT VendasRecebidas.Empresa_vrec, VendasRecebidas.Obra_VRec, VendasRecebidas.Num_VRec, VendasRecebidas.Cliente_VRec FROM VendasRecebidas)\r\n" +
                          "                           V\r\n" +
                          "                              ON V.Empresa_ven = VC.Empresa_cven\r\n" +
                          "                              AND V.Obra_ven = VC.Obra_cven\r\n" +
                          "                              AND V.Num_ven = VC.Num_cven\r\n" +
                          "                              AND V.Cliente_ven = VC.Cliente_cven\r\n" +
                          "                          INNER JOIN Pessoas P\r\n" +
                          "                              ON VC.Cliente_CVen = P.cod_pes\r\n" +
                          "                          WHERE VC.Empresa_cven = @Empresa\r\n" +
                          "                          AND VC.Obra_cven = @Obra\r\n" +
                          "                          AND VC.Num_cven = @Venda\r\n" +
                          "                          AND VC.Tipo_cven = 0";
                  // DISTINCT merges identical rows coming from both client tables. Rows map to
                  // VendaClientesDTO by column name, including the computed Titular.
                  return UAUConnection.Query<VendaClientesDTO>(sql, new { Empresa = empresa, Obra = obra, Venda = venda }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Método que busca as parcelas que não possuem cliente de cobrança na tabela ParcelaClienteCobranca
        /// </summary>
        public IEnumerable<IContasReceber> BuscarParcelasSemClienteCobranca(short empresa, string obra, int venda)
        {
            // Lists installment keys of the sale, from ContasReceber and Recebidas, that have no
            // row in ParcelaClientesCobranca. UNION merges a key present in both tables. The
            // columns are aliased, so only ContasReceber properties named Empresa, Obra, NumVenda,
            // NumParc, NumParcGer or Tipo receive values.
            var sql = new StringBuilder()
                .Append("SELECT ReceberRecebidas.* ")
                .Append("FROM ( ")
                .Append("SELECT Empresa_prc As Empresa, Obra_Prc As Obra, NumVend_prc As NumVenda, NumParc_Prc As NumParc, NumParcGer_Prc As NumParcGer, Tipo_Prc As Tipo ")
                .Append("FROM ContasReceber ")
                .Append("WHERE Empresa_prc = @Empresa ")
                .Append("AND Obra_Prc = @Obra ")
                .Append("AND NumVend_prc = @Venda ")
                .Append("UNION ")
                .Append("SELECT Empresa_rec As Empresa, Obra_rec As Obra, NumVend_rec As NumVenda, NumParc_rec As NumParc, NumParcGer_rec As NumParcGer, Tipo_Rec As Tipo ")
                .Append("FROM Recebidas ")
                .Append("WHERE Empresa_rec = @Empresa ")
                .Append("AND Obra_rec = @Obra ")
                .Append("AND NumVend_rec = @Venda ")
                .Append(") AS ReceberRecebidas ")
                .Append("WHERE NOT EXISTS ( SELECT 1 FROM ParcelaClientesCobranca  ")
                .Append("WHERE ReceberRecebidas.Empresa = ParcelaClientesCobranca.Empresa_pcc ")
                .Append("AND ReceberRecebidas.Obra = ParcelaClientesCobranca.Obra_pcc ")
                .Append("AND ReceberRecebidas.NumVenda = ParcelaClientesCobranca.NumVend_pcc ")
                .Append("AND ReceberRecebidas.NumParc = ParcelaClientesCobranca.NumParc_pcc ")
                .Append("AND ReceberRecebidas.NumParcGer = ParcelaClientesCobranca.NumParcGer_pcc ")
                .Append("AND ReceberRecebidas.Tipo = ParcelaClientesCobranca.TipoParc_pcc );");
      
            
            return UAUConnection.Query<ContasReceber>(sql.ToString(), new { Empresa = empresa, Obra = obra, Venda = venda }, UAUTransaction);
        }

        public string RetornaScriptVinculoParcelasSemClienteCobranca(short empresa, string obra, int venda, int clienteCobranca)
        {
            // Single quotes in the obra code are doubled so the value stays one SQL string
            // literal; O'B becomes 'O''B'.
            var obraEscapada = obra?.Replace("'", "''");

            // Builds, without running, an INSERT that links every unlinked installment of the sale
            // to clienteCobranca. Company, sale and client are interpolated as numbers and obra as
            // the escaped literal, so the text runs with no parameters, for example through
            // ExecuteSQL. ReceberRecebidas.* supplies the six key columns in the INSERT list's
            // order, followed by the client. The NOT EXISTS skips linked installments, so running
            // the script twice adds nothing the second time.
            var sql = new StringBuilder()
               .Append("INSERT INTO ParcelaClientesCobranca(Empresa_pcc, Obra_pcc, NumVend_pcc, ")
               .Append(" NumParc_pcc, NumParcGer_pcc, TipoParc_pcc, Cliente_pcc) ")
               .Append($"SELECT ReceberRecebidas.*, {clienteCobranca} As Cliente_pcc ")
               .Append("FROM ( ")
               .Append("SELECT Empresa_prc As Empresa, Obra_Prc As Obra, NumVend_prc As NumVenda, NumParc_Prc As NumParc, NumParcGer_Prc As NumParcGer, Tipo_Prc As Tipo ")
               .Append("FROM ContasReceber ")
               .Append($"WHERE Empresa_prc = {empresa} ")
               .Append("AND Obra_Prc = '" + obraEscapada + "' ")
               .Append($"AND NumVend_prc = {venda} ")
               .Append("UNION ")
               .Append("SELECT Empresa_rec As Empresa, Obra_rec As Obra, NumVend_rec As NumVenda, NumParc_rec As NumParc, NumParcGer_rec As NumParcGer, Tipo_Rec As Tipo ")
               .Append("FROM Recebidas ")
               .Append($"WHERE Empresa_rec = {empresa} ")
               .Append("AND Obra_rec = '" + obraEscapada + "' ")
               .Append($"AND NumVend_rec = {venda} ")
               .Append(") AS ReceberRecebidas ")
               .Append("WHERE NOT EXISTS ( SELECT 1 FROM ParcelaClientesCobranca  ")
               .Append("WHERE ReceberRecebidas.Empresa = ParcelaClientesCobranca.Empresa_pcc ")
               .Append("AND ReceberRecebidas.Obra = ParcelaClientesCobranca.Obra_pcc ")
               .Append("AND ReceberRecebidas.NumVenda = ParcelaClientesCobranca.NumVend_pcc ")
               .Append("AND ReceberRecebidas.NumParc = ParcelaClientesCobranca.NumParc_pcc ")
               .Append("AND ReceberRecebidas.NumParcGer = ParcelaClientesCobranca.NumParcGer_pcc ")
               .Append("AND ReceberRecebidas.Tipo = ParcelaClientesCobranca.TipoParc_pcc );");


            return sql.ToString();
        }


        /// <summary>
        /// Consulta os comentarios associados a uma chave
        /// </summary>
        public IEnumerable<IComentario> ConsultarComentarioPorNumDoc(string constanteChave, short empresa)
        {
            try
            {
                // NumDoc is matched with LIKE, so % and _ in constanteChave act as wildcards, and
                // a key without them behaves as an equality test. Only comments with Excluido_Com
                // zero are returned.
                var sql = "SELECT * FROM Comentario WHERE NumDoc_Com LIKE @NumDoc AND Excluido_Com = 0";

                // The company filter is appended only for empresa above zero. Zero or a negative
                // value searches every company.
                if(empresa > 0)
                {
                    sql += " AND Empresa_Com = @Empresa";
                }

                return UAUConnection.Query<Comentario>(sql, new
                {
                    NumDoc = constanteChave,
                    Empresa = empresa

                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Consulta os pendencia associadas a uma chave
        /// </summary>
        public IEnumerable<IPendencia> ConsultarPendenciaPorNumDoc(string constanteChave, short empresa)
        {
            try
            {
                // Same LIKE match and company rule on Pendencia, with no deletion filter.
                var sql = "SELECT * FROM Pendencia WHERE NumDoc_pen LIKE @NumDoc";

                if (empresa > 0)
                {
                    sql += " AND Empresa_pen = @Empresa";
                }

                return UAUConnection.Query<Pendencia>(sql, new
                {
                    NumDoc = constanteChave,
                    Empresa = empresa

                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Consulta os arquivos vinculados a uma chave
        /// </summary>
        public IEnumerable<IArquivoVinculado> ConsultarArquivoVinculadoPorNumDoc(string constanteChave, short empresa)
        {
            try
            {
                // Same LIKE match and company rule on ArquivoVinculado, through Identificador_arq.
                var sql = "SELECT * FROM ArquivoVinculado WHERE Identificador_arq LIKE @NumDoc";

                if (empresa > 0)
                {
                    sql += " AND Empresa_arq = @Empresa";
                }

                return UAUConnection.Query<ArquivoVinculado>(sql, new
                {
                    NumDoc = constanteChave,
                    Empresa = empresa

                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Consulta as questões vinculadas a uma chave
        /// </summary>
        public IEnumerable<IQuestionario> ConsultarQuestionarioPorNumDoc(string constanteChave, short empresa)
        {
            try
            {
                var sql = "SELECT * FROM Questionario";

                // The company is not a column filter here but part of the key. For empresa above
                // zero the search key becomes key, hyphen, company: "ABC" with company 3 searches
                // "ABC-3". The Empresa value is sent but the SQL does not reference it.
                if (empresa > 0)
                {
                    constanteChave = string.Format("{0}-{1}", constanteChave, empresa);
                }
            
                sql += " WHERE Identificador_Quest LIKE @NumDoc";

                return UAUConnection.Query<Questionario>(sql, new
                {
                    NumDoc = constanteChave,
                    Empresa = empresa

                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Consulta as ocorrências vinculadas a uma chave
        /// </summary>
        public IEnumerable<IOcorrenciaVinculo> ConsultarOcorrenciaVinculoPorNumDoc(string constanteChave, short empresa)
        {
            try
            {
                // Same LIKE match and company rule on OcorrenciaVinculo.
                var sql = "SELECT * FROM OcorrenciaVinculo WHERE NumDoc_ocv LIKE @NumDoc";

                if (empresa > 0)
                {
                    sql += " AND Empresa_ocv = @Empresa";
                }

                return UAUConnection.Query<OcorrenciaVinculo>(sql, new
                {
                    NumDoc = constanteChave,
                    Empresa = empresa

                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Atualiza os dados de contas a receber com Alteração
        /// </summary>
        public void AtualizarContasReceber(List<IContasReceber> contasReceber)
        {
            try
            {
                 // The list goes to the base Update as given, typed by the interface. Unlike
                 // UpdateInadimpRecup, there is no cast to a concrete entity list.
                 this.Update(contasReceber);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Insere os dados do comentário no banco
        /// </summary>
        public void InserirComentario(IComentario obj)
        {
            try
            {
                // The `as` cast passes null to the base Insert for any IComentario that is not a
                // Comentario. The Insert's return value is discarded.
                this.Insert(obj as Comentario);
            }
            catch 
            {
                throw;
            }
        }

        /// <summary>
        /// Consulta o ultimo comentário inserido para a venda de acordo com tipo, numdoc, usrLogin e user
        /// </summary>
        public IComentario ConsultarUltimoComentarioPelaChaveUsuario(string numDoc, byte tipo, string usrLogin, string user)
        {
            try
            {
                // NumDoc_Com is fixed to one value by equality, not LIKE, so grouping by it yields
                // at most one row, holding the latest DataHora_Com among matching comments.
                // Comments at 09:00 and 10:30 give 10:30.
                var sql = "SELECT NumDoc_Com, MAX(DataHora_Com) AS DataHora_Com\r\n" +
                                "FROM Comentario\r\n" +
                                "WHERE NumDoc_Com = @NumDoc \r\n" +
                                "AND Tipo_Com = @Tipo \r\n" +
                                "AND UsrLogin_Com = @UsrLogin \r\n" +
                                "AND User_Com = @User\r\n" +
                                "GROUP BY NumDoc_Com";

                // Only NumDoc_Com and DataHora_Com are filled in the returned Comentario.
                // QueryFirstOrDefault gives null when no comment matches all four filters.
                return UAUConnection.QueryFirstOrDefault<Comentario>(sql, new
                {
                    NumDoc = numDoc,
                    Tipo = tipo,
                    UsrLogin = usrLogin,
                    User = user

                }, UAUTransaction);
            }
            catch 
            {
                throw;
            }
        }
    }
}
