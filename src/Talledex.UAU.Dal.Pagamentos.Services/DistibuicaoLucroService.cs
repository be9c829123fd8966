/*
 * Gives the profit-distribution feature its database access: reading and deleting distribution
 * rows, reading the receipts, cash entries, bank transfers, payments and distratos that feed a
 * distribution, and listing projects, categories, caps, companies and partners for pick lists.
 * Generic insert, update and delete calls pass straight to UauSqlServiceBase, and every other
 * method sends its own SQL through Dapper on the base class's UAUConnection. Results map to entity
 * or VendaCarteiraPopUpDto types through column aliases. Optional filters enter the SQL text only
 * when their argument is non-empty or non-zero, and values always travel as parameters. Each
 * delete touches one table, so callers order child and parent deletes themselves.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Attibutes;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;


namespace Talledex.UAU.Dal.Pagamentos.Services
{
    /// <summary>
    /// Every query passes UAUTransaction, so reads also see rows that this same unit of work has
    /// written but not yet committed.
    /// </summary>
    [SqlServerName]
    internal class DistibuicaoLucroService : UauSqlServiceBase, IDistribuicaoLucroService
    {
        /// <summary>
        /// The transaction is handed to the base class, which exposes it as UAUTransaction together
        /// with UAUConnection. No method in this class begins, commits or rolls back a transaction,
        /// so that stays with whoever created the service and supplied it.
        /// </summary>
        public DistibuicaoLucroService(IDbTransaction transaction) : base(transaction)
        {
        }

        // Basico
        public void AtualizaUnico<T>(T obj) where T : class
        {            
            // The entire object goes to the base class's generic Update. That call decides which
            // columns are written and how the row is located, not this method.
            base.Update<T>(obj);
        }
        /// <summary>
        /// Inserts the whole array through one bulk call, unlike ExcluirLista, which removes items
        /// one call at a time.
        /// </summary>
        public void InserirLista<T>(T[] obj) where T : class
        {
            // The second argument is passed as 0 to the base bulk insert.
            base.InsertBulk<T>(obj, 0);
        }

        /// <summary>
        /// Returns the long produced by the base class's Insert, unchanged.
        /// </summary>
        public long InserirUnico<T>(T obj) where T : class
        {
            return base.Insert<T>(obj);
        }

        /// <summary>
        /// Removes one object through the base class's Delete, the same call ExcluirLista makes
        /// once per item.
        /// </summary>
        public void ExcluirUnico<T>(T obj) where T : class
        {
            base.Delete<T>(obj);
        }

        /// <summary>
        /// Deletes one row per call inside the same transaction, so a failure part-way through
        /// leaves the earlier deletes to that transaction's commit or rollback.
        /// </summary>
        public void ExcluirLista<T>(T[] obj) where T : class
        {
            // An empty array runs no delete at all. A null array throws as soon as the foreach
            // starts, before anything is sent to the database.
            foreach (T item in obj)
                base.Delete<T>(item);
        }

        /// <summary>
        /// Looks up one distribution header by its id. FirstOrDefault yields null when no row
        /// matches, so callers must test the result before use.
        /// </summary>
        public IDistribuicaoLucro ConsultarDistribuicaoLucro(int id_dl)
        {
            // The anonymous object's id_dl member supplies the @Id_dl parameter, so the member
            // name must keep matching the parameter in the SQL text if either is renamed.
            return this.UAUConnection.Query<DistribuicaoLucro>
                (
                    "SELECT * FROM DistribuicaoLucro WHERE id_dl = @Id_dl",
                    new
                    {
                        id_dl,
                    },

                    transaction: this.UAUTransaction
                )
                .FirstOrDefault();
        }

        /// <summary>
        /// Finds the header of one company and contract type. The contract-number test is chosen in
        /// C#: a null numContrato produces IS NULL, because an equality with NULL never matches,
        /// and a value produces an equality. For example, tipoContrato 1, empresa 3 and a null
        /// number select the header of company 3 whose NumContratoEspecial_dl is null.
        /// </summary>
        public IDistribuicaoLucro ConsultarDistribuicaoLucro(int tipoContrato, short empresa, int? numContrato)
        {
            // If several headers share the same three values, the one returned is whichever the
            // server yields first, as there is no ORDER BY. When none match, the result is null.
            return this.UAUConnection.Query<DistribuicaoLucro>
               (
                   "SELECT DistribuicaoLucro.* "
                   + "FROM DistribuicaoLucro "
                   + "WHERE Empresa_dl = @Empresa "
                   + "AND TipoContrato_dl = @TipoContrato "
                   + "AND NumContratoEspecial_dl " + (numContrato == null ? "IS NULL" : "= @NumCOntrato"),
                    new
                    {
                        empresa,
                        tipoContrato,
                        numContrato
                    },
                   transaction: this.UAUTransaction
               )
               .FirstOrDefault();
        }

        /// <summary>
        /// Dapper expands the list into IN (...). An empty list is expanded to a condition that
        /// matches nothing, so no row is deleted. Query is used only to run the statement; its
        /// result is not read.
        /// </summary>
        public void DeletarDistribuicaoLucro(List<int> id_dl)
        {
            // Dapper's Query buffers its results by default, so the DELETE has finished by the
            // time this call returns, even though nothing reads the result.
            this.UAUConnection.Query<DistribuicaoLucro>
                (
                    "DELETE FROM DistribuicaoLucro WHERE Id_dl IN @Id_dl",
                    new
                    {
                        id_dl
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Returns every composition row whose Iddl_dlc equals the given distribution header id. An
        /// id with no rows gives an empty sequence rather than null.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroComposicao> ConsultarDistribuicaoLucroComposicao(int iddl_dlc)
        {
            return this.UAUConnection.Query<DistribuicaoLucroComposicao>
                (
                    "SELECT * FROM DistribuicaoLucroComposicao WHERE Iddl_dlc = @Iddl_dlc",
                    new
                    {
                        iddl_dlc,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Deletes every composition row belonging to the listed distribution ids. Call this before
        /// deleting those distributions if the tables are linked by a key.
        /// </summary>
        public void DeletarDistribuicaoLucroComposicao(List<int> iddl_dlc)
        {
            // All listed parents are handled in one statement: a list holding 4, 9 and 12 becomes
            // a single IN over three parameters rather than three separate deletes.
            this.UAUConnection.Query<DistribuicaoLucroComposicao>
              (
                  "DELETE FROM DistribuicaoLucroComposicao WHERE Iddl_dlc IN @Iddl_dlc",
                  new
                  {
                      iddl_dlc
                  },
                  transaction: this.UAUTransaction
              );
        }

        /// <summary>
        /// Lists the project rows of one composition, matched on Iddlc_dlco. The argument is a
        /// composition id, the same kind of key the other composition child lookups below take.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroComposicaoObra> ConsultarDistribuicaoLucroComposicaoObra(int iddlc_dlco)
        {
            return this.UAUConnection.Query<DistribuicaoLucroComposicaoObra>
                (
                    "SELECT * FROM DistribuicaoLucroComposicaoObra WHERE Iddlc_dlco = @Iddlc_dlco",
                    new
                    {
                        iddlc_dlco,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Deletes the project rows of every listed composition id. If a key links them to the
        /// compositions, clear these first, the same child-before-parent order the composition
        /// delete asks of its own parents.
        /// </summary>
        public void DeletarDistribuicaoLucroComposicaoObra(List<int> iddlc_dlco)
        {
            this.UAUConnection.Query<DistribuicaoLucroComposicaoObra>
              (
                  "DELETE FROM DistribuicaoLucroComposicaoObra WHERE Iddlc_dlco IN @Iddlc_dlco",
                  new
                  {
                      iddlc_dlco
                  },
                  transaction: this.UAUTransaction
              );
        }

        /// <summary>
        /// Lists the cap rows of one composition, matched on Iddlc_dlccp. An unknown id gives an
        /// empty sequence.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroComposicaoCap> ConsultarDistribuicaoLucroComposicaoCap(int iddlc_dlccp)
        {
            return this.UAUConnection.Query<DistribuicaoLucroComposicaoCap>
                (
                    "SELECT * FROM DistribuicaoLucroComposicaoCap WHERE Iddlc_dlccp = @Iddlc_dlccp",
                    new
                    {
                        iddlc_dlccp,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Deletes the cap rows of the listed compositions in one statement. It runs inside the
        /// service's transaction, so a later rollback of that transaction undoes it.
        /// </summary>
        public void DeletarDistribuicaoLucroComposicaoCap(List<int> iddlc_dlccp)
        {
            this.UAUConnection.Query<DistribuicaoLucroComposicaoCap>
              (
                  "DELETE FROM DistribuicaoLucroComposicaoCap WHERE Iddlc_dlccp IN @Iddlc_dlccp",
                  new
                  {
                      iddlc_dlccp
                  },
                  transaction: this.UAUTransaction
              );
        }

        /// <summary>
        /// Lists the category rows of one composition, matched on Iddlc_dlcc.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroComposicaoCategoria> ConsultarDistribuicaoLucroComposicaoCategoria(int iddlc_dlcc)
        {
            return this.UAUConnection.Query<DistribuicaoLucroComposicaoCategoria>
                (
                    "SELECT * FROM DistribuicaoLucroComposicaoCategoria WHERE Iddlc_dlcc = @Iddlc_dlcc",
                    new
                    {
                        iddlc_dlcc,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Deletes category rows for every listed composition id. An id with no rows deletes
        /// nothing, and a repeated id is matched only once by IN.
        /// </summary>
        public void DeletarDistribuicaoLucroComposicaoCategoria(List<int> iddlc_dlcc)
        {
            this.UAUConnection.Query<DistribuicaoLucroComposicaoCategoria>
              (
                  "DELETE FROM DistribuicaoLucroComposicaoCategoria WHERE Iddlc_dlcc IN @Iddlc_dlcc",
                  new
                  {
                      iddlc_dlcc
                  },
                  transaction: this.UAUTransaction
              );
        }

        /// <summary>
        /// Lists the partner rows of one composition, matched on Iddlc_dlcs. These are composition
        /// partners, kept apart from the generated-distribution partners read by
        /// ConsultarDistribuicaoLucroGeradaSocio.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroComposicaoSocio> ConsultarDistribuicaoLucroComposicaoSocio(int iddlc_dlcs)
        {
            return this.UAUConnection.Query<DistribuicaoLucroComposicaoSocio>
                (
                    "SELECT * FROM DistribuicaoLucroComposicaoSocio WHERE Iddlc_dlcs = @Iddlc_dlcs",
                    new
                    {
                        iddlc_dlcs,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Deletes the partner rows of the listed compositions. Generated-distribution partner rows
        /// in DistribuicaoLucroGeradaSocio are not touched.
        /// </summary>
        public void DeletarDistribuicaoLucroComposicaoSocio(List<int> iddlc_dlcs)
        {
            this.UAUConnection.Query<DistribuicaoLucroComposicaoSocio>
              (
                  "DELETE FROM DistribuicaoLucroComposicaoSocio WHERE Iddlc_dlcs IN @Iddlc_dlcs",
                  new
                  {
                      iddlc_dlcs
                  },
                  transaction: this.UAUTransaction
              );
        }

        // Distribuicao de lucros gerada
        public IEnumerable<IDistribuicaoLucroGerada> ConsultarDistribuicaoLucroGerada(byte tipoContrato, List<short> empresas)
        {
            // Returns the generated distributions of every listed company for the given contract
            // type.
            return this.UAUConnection.Query<DistribuicaoLucroGerada>
                (
                    "SELECT DistribuicaoLucroGerada.* "
                    + "FROM DistribuicaoLucroGerada "
                    + "INNER JOIN DistribuicaoLucro ON Id_dl = Iddl_dlg "
                    + "WHERE TipoContrato_dl = @TipoContrato AND Empresa_dl IN @Empresas ",
                    new
                    {
                        tipoContrato,
                        empresas
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// statusPagamento 2 means "any status": for any other value the partner status must equal
        /// it. An empty socioTipo list means "any partner". Otherwise each entry must be a key in
        /// the form "0|&lt;company&gt;" for a company partner or "1|&lt;person&gt;" for a person
        /// partner, matching ChaveSocio as it is built here. DISTINCT is needed because the
        /// partner join multiplies the rows of each generated distribution.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGerada> ConsultarDistribuicaoLucroGeradaComFiltroSocio(int tipoContrato, List<short> empresas, List<string> socioTipo, byte statusPagamento)
        {
            // For example, socioTipo holding "0|5" and "1|42" keeps only distributions that have
            // company partner 5 or person partner 42. ISNULL(CodPes_dlgs, 0) means a CodPes_dlgs
            // of 0 is keyed like a null one, as a company. Both optional conditions are appended
            // only when active, so statusPagamento 2 with an empty socioTipo reduces this to the
            // company and contract filter. A null socioTipo throws at Count before any SQL runs.
            // An empty empresas list matches nothing.
            return this.UAUConnection.Query<DistribuicaoLucroGerada>
                (
                    "SELECT DISTINCT DistribuicaoLucroGerada.* "
                    + "FROM DistribuicaoLucroGerada "
                    + "INNER JOIN DistribuicaoLucro ON Id_dl = Iddl_dlg "
                    + "INNER JOIN "
                        + "( "
                        + "SELECT "
                        + "CASE ISNULL(CodPes_dlgs, 0) "
                        + "	WHEN 0 THEN '0|'+ CAST(Empresa_dlgs AS varchar)  "
                        + "	ELSE '1|'+ CAST(CodPes_dlgs AS varchar)  "
                        + "END AS ChaveSocio, "
                        + "StatusPgto_dlgs, Iddlg_dlgs "
                        + "FROM DistribuicaoLucroGeradaSocio "
                        + ") "
                        + "AS Socios ON Socios.Iddlg_dlgs = DistribuicaoLucroGerada.Id_dlg "
                    + "WHERE Empresa_dl IN @Empresas "
                    + "AND TipoContrato_dl = @TipoContrato "
                    + (statusPagamento != 2 ? "AND Socios.StatusPgto_dlgs = @StatusPagamento " : "")
                    + (socioTipo.Count > 0 ? "AND ChaveSocio IN @ChaveSocio" : ""),
                    new
                    {
                        empresas,
                        tipoContrato,
                        ChaveSocio = socioTipo,
                        statusPagamento
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Returns the first generated distribution whose calculation period overlaps [dataInicio,
        /// dataFim]. The window may start inside the period, end inside it, or the period may start
        /// inside the window. Only tipoContrato 2 filters by numContrato; every other type requires
        /// a null special-contract number. If several periods overlap, the row returned is
        /// whichever the server yields first, because there is no ORDER BY.
        /// </summary>
        public IDistribuicaoLucroGerada ConsultarDistribuicaoLucroGeradaPorPeriodo(int tipoContrato, int? numContrato, short empresa, System.DateTime dataInicio, System.DateTime dataFim)
        {
            // For a stored period from day 10 to day 20, a window from 5 to 12 passes the first
            // test, 18 to 25 the second, and 1 to 30 the third, while 21 to 25 passes none. All
            // bounds are inclusive, so a window ending on day 10 still overlaps. For any type
            // other than 2, numContrato is ignored. When tipoContrato is 2 and numContrato is
            // null, the equality compares with NULL and no row matches.
            return this.UAUConnection.Query<DistribuicaoLucroGerada>
                (
                    "SELECT DistribuicaoLucroGerada.* "
                    + "FROM DistribuicaoLucroGerada "
                    + "INNER JOIN DistribuicaoLucro "
                    + " ON Id_dl = Iddl_dlg "
                    + "WHERE TipoContrato_dl = @TipoContrato "
                    + "AND Empresa_dl = @Empresa "
                    + "AND NumContratoEspecial_dl " + (tipoContrato == 2 ? "= @NumContrato"
                                                                        : "IS NULL")
                    + " AND("
                    + "\t( DataInicioApuracao_dlg <= @DataInicio AND DataFinalApurcao_dlg >= @DataInicio) "
                    + "\tOR  "
                    + "\t( DataInicioApuracao_dlg <= @DataFim AND DataFinalApurcao_dlg >= @DataFim)   OR  "
                    + "   ( DataInicioApuracao_dlg >= @DataInicio AND DataInicioApuracao_dlg <= @DataFim) )"
                    + " ",
                    new
                    {
                        empresa,
                        tipoContrato,
                        numContrato,
                        dataInicio,
                        dataFim
                    },
                    transaction: this.UAUTransaction
                )
                .FirstOrDefault();
        }

        // Distribuicao de lucros gerada valor
        public IEnumerable<IDistribuicaoLucroGeradaValor> ConsultarDistribuicaoLucroGeradaValor(int iddlg_dlcv)
        {
            // Lists the value rows of one generated distribution. The argument and the SQL
            // parameter are named iddlg_dlcv, but the column compared is Iddlg_dlgv, the same key
            // ConsultarValorDistribuicaoLucroGeradaValor sums over.
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValor>
                (
                    "SELECT * FROM DistribuicaoLucroGeradaValor WHERE Iddlg_dlgv = @Iddlg_dlcv ",
                    new
                    {
                        iddlg_dlcv,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Net total of the generated values: type 1 adds and type 2 subtracts. Any other
        /// TipoValor_dlgv gives NULL and is left out of SUM. With no rows, ISNULL returns 0 instead
        /// of NULL. For example, 100.00 of type 1 and 30.00 of type 2 give 70.00.
        /// </summary>
        public decimal ConsultarValorDistribuicaoLucroGeradaValor(int iddlg_dlcv)
        {
            // Each value is cast to NUMERIC(18, 2) before summing, so amounts with more than two
            // decimals are rounded row by row first. An aggregate with no GROUP BY yields one row
            // even when nothing matches, so FirstOrDefault always reads that row.
            return this.UAUConnection.Query<decimal>
                (
                    "SELECT  "
                    + "ISNULL( "
                    + "SUM( "
                    + "CAST((CASE TipoValor_dlgv  "
                    + "			WHEN 2 THEN Valor_dlgv * (-1)   "
                    + "			WHEN 1 THEN Valor_dlgv   "
                    + "		END ) "
                    + "AS NUMERIC(18, 2))), 0) AS Valor "
                    + "FROM DistribuicaoLucroGeradaValor WHERE iddlg_dlgv = @Iddlg_dlgv ",
                    new
                    {
                        iddlg_dlgv = iddlg_dlcv,
                    },
                    transaction: this.UAUTransaction
                )
                .FirstOrDefault();
        }

        /// <summary>
        /// Reads the stored cash-entry rows attached to one generated value, matched on
        /// Iddlgv_dlgvc. ConsultarControleFinanceiro builds rows of the same type from
        /// EntSaiEmpAplic, with aliases ending in _dlgvc.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorControleFin> ConsultarDistribuicaoLucroGeradaValorControleFin(int id_dlgv)
        {
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorControleFin>
                (
                    "SELECT * FROM DistribuicaoLucroGeradaValorControleFin WHERE Iddlgv_dlgvc = @Id_dlgv ",
                    new
                    {
                        id_dlgv,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Reads the partner expense rows attached to one generated value, matched on Iddlgv_dlgvd.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorDespSocio> ConsultarDistribuicaoLucroGeradaValorDespSocio(int iddlgv_dlgvd)
        {
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorDespSocio>
                (
                    "SELECT * FROM DistribuicaoLucroGeradaValorDespSocio WHERE Iddlgv_dlgvd = @Iddlgv_dlgvd ",
                    new
                    {
                        iddlgv_dlgvd,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Reads the distrato rows of one generated value. Its key column has the same name,
        /// Iddlgv_dlgvd, as the partner expense table, but the table differs. ConsultarDistrato
        /// produces rows of this type from VendaDistrato.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorDistrato> ConsultarDistribuicaoLucroGeradaValorDistrato(int iddlgv_dlgvd)
        {
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorDistrato>
                (
                    "SELECT * FROM DistribuicaoLucroGeradaValorDistrato WHERE Iddlgv_dlgvd = @Iddlgv_dlgvd ",
                    new
                    {
                        iddlgv_dlgvd,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Reads the payment rows of one generated value, matched on Iddlgv_dlgvp.
        /// ConsultarProcesso builds rows of this type from ContasPagas.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorProcesso> ConsultarDistribuicaoLucroGeradaValorProcesso(int iddlgv_dlgvp)
        {
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorProcesso>
                (
                    "SELECT * FROM DistribuicaoLucroGeradaValorProcesso WHERE Iddlgv_dlgvp = @Iddlgv_dlgvp ",
                    new
                    {
                        iddlgv_dlgvp,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Reads the receipt split rows of one generated value, matched on Iddlgv_dlgvr.
        /// ConsultarRecebePgtoDiv builds rows of this type from receipts.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorRecebePgtoDiv> ConsultarDistribuicaoLucroGeradaValorRecebePgtoDiv(int id_dlgv)
        {
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorRecebePgtoDiv>
                (
                    "SELECT * FROM DistribuicaoLucroGeradaValorRecebePgtoDiv WHERE Iddlgv_dlgvr = @Id_dlgv ",
                    new
                    {
                        id_dlgv,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Reads the bank transfer rows of one generated value, matched on Iddlgv_dlgvt.
        /// ConsultarTransfBco builds rows of this type from VwTransfBcoExtrato.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorTransfBco> ConsultarDistribuicaoLucroGeradaValorTransfBco(int id_dlgv)
        {
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorTransfBco>
                (
                    "SELECT * FROM DistribuicaoLucroGeradaValorTransfBco WHERE Iddlgv_dlgvt = @Id_dlgv ",
                    new
                    {
                        id_dlgv,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Status filters differ between lookups: this one and the distrato lookup accept projects
        /// with status 0 or 3, while the transfer and payment lookups accept 1 or 3. Only projects
        /// linked to the given user are returned.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasControleFinanceiro(short empresa, int tipo, string usuario)
        {
            // tipo is compared with EntSai_es, so one value passed lists projects with cash
            // entries of that direction only. The company filter sits on emp_uo, which the join
            // equates with Empresa_obr. DISTINCT is needed because a project with many entries
            // would otherwise repeat.
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Cod_obr AS Codigo_str, Descr_obr AS Descricao, Empresa_obr AS Empresa "
                    + "FROM EntSaiEmpAplic "
                    + "INNER JOIN Obras ON cod_obr = Obra_es AND Empresa_obr = Empresa_es "
                    + "INNER JOIN ObrUsr ON Emp_uo = Empresa_obr AND obr_uo = cod_obr "
                    + "WHERE Usr_uo = @Usuario AND emp_uo = @Empresa AND status_obr IN (0,3) AND EntSai_es = @Tipo ",
                    new
                    {
                        empresa,
                        tipo,
                        usuario
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Projects that have received bank transfers. The join uses the credit-side columns
        /// ObraCred_tb and EmpresaCred_tb, and only projects linked to the user in ObrUsr pass.
        /// DISTINCT folds repeated transfers into one row per project.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasTransferenciaBancariaReceita(short empresa, string usuario)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Cod_obr AS Codigo_str, descr_obr AS Descricao, Empresa_obr AS Empresa "
                    + "FROM TransfBco "
                    + "INNER JOIN Obras ON cod_obr = ObraCred_tb AND Empresa_obr = EmpresaCred_tb "
                    + "INNER JOIN ObrUsr ON Emp_uo = Empresa_obr AND Obr_uo = cod_obr "
                    + "WHERE Empresa_obr = @Empresa AND usr_uo =  @Usuario AND status_obr in (1, 3) ",
                    new
                    {
                        empresa,
                        usuario
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Debit-side counterpart of the receipt lookup above. Projects are matched through
        /// ObraDeb_tb and Empresa_tb, the side ConsultarTransfBco reads when receitaDespesa is not
        /// 1. Status codes and the user filter are the same as for the credit side.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasTransferenciaBancariaDespesa(short empresa, string usuario)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Cod_obr AS Codigo_str, descr_obr AS Descricao, Empresa_obr AS Empresa "
                    + "FROM TransfBco "
                    + "INNER JOIN Obras "
                    + " ON cod_obr = ObraDeb_tb "
                    + " AND Empresa_obr = Empresa_tb "
                    + " INNER JOIN ObrUsr "
                    + " ON Emp_uo = Empresa_obr "
                    + " AND Obr_uo = cod_obr "
                    + " WHERE Empresa_obr = @Empresa AND usr_uo = @Usuario "
                    + " AND status_obr IN (1, 3) ",
                    new
                    {
                        empresa,
                        usuario
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Projects with at least one VendaDistrato row of any distrato type. ConsultarDistrato
        /// reads only TipoDistrato_vdd 0, so a project listed here can still yield no distrato
        /// values.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasDistrato(short empresa, string usuario)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Cod_obr AS Codigo_str, Descr_obr AS Descricao, Empresa_obr AS Empresa "
                    + " FROM VendaDistrato "
                    + "INNER JOIN Obras "
                    + "ON Obra_vdd = cod_obr AND Empresa_vdd = Empresa_obr "
                    + "INNER JOIN ObrUsr "
                    + "ON Emp_uo = Empresa_obr AND Obr_uo = cod_obr "
                    + "WHERE Empresa_obr = @Empresa AND usr_uo = @Usuario AND status_obr IN (0, 3) ",
                    new
                    {
                        empresa,
                        usuario
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// The union merges the project pairs from payment installments and from paid bills, so
        /// each project is listed once. The union's column names come from its first SELECT.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaObrasProcessoPagamento(short empresa, string usuario)
        {
            // The derived table takes its column names from its first SELECT, so
            // ObrasRec.ObraFisc_Proc and ObrasRec.Empresa_proc also carry the ObrFiscal_Pag and
            // Empresa_pag values coming from ContasPagas.
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT cod_obr AS Codigo_str, descr_obr AS Descricao, Empresa_obr AS Empresa "
                    + "FROM ( "
                    + "	SELECT Empresa_proc, ObraFisc_Proc "
                    + "	FROM Parc_Proc  "
                    + "	UNION  "
                    + "	SELECT Empresa_pag, ObrFiscal_Pag  "
                    + "	FROM ContasPagas  "
                    + "	) ObrasRec "
                    + "INNER JOIN Obras ON ObrasRec.ObraFisc_Proc = cod_obr AND ObrasRec.Empresa_proc = Empresa_obr "
                    + "INNER JOIN ObrUsr ON Emp_uo = Empresa_obr AND Obr_uo = cod_obr "
                    + "WHERE usr_uo = @Usuario AND Empresa_obr = @Empresa AND status_obr IN (1, 3) ",
                    new
                    {
                        empresa,
                        usuario
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// chaveEmpresaObra is a list of company/project pairs split by fn_ListEmpObr on ','. Only
        /// categories of deposits that have receipt splits in those pairs are returned.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasRecebimento(string chaveEmpresaObra)
        {
            // The inner query walks from deposit to receipt to receipt split. The split's company
            // and project must be among the given pairs, and the category comes from the deposit's
            // CategMovFin_Dep, the same column ConsultarRecebePgtoDiv filters when categorias is
            // not empty.
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Codigo_cmf AS Codigo_str, Desc_cmf AS Descricao "
                    + "FROM ( "
                    + "	SELECT CategMovFin_Dep "
                    + "	FROM depositos  "
                    + "	INNER JOIN RecebePgto        "
                    + "  On  RecebePgto.Empresa_Rpg = Depositos.Empresa_dep        "
                    + "  AND RecebePgto.NumDep_Rpg = Depositos.Numero_Dep        "
                    + "  AND RecebePgto.BancoDep_Rpg = Depositos.Banco_Dep        "
                    + "  AND RecebePgto.ContaDep_Rpg = Depositos.Conta_Dep "
                    + "	INNER JOIN RecebePgtoDiv        "
                    + "  On  RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg        "
                    + "  AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg        "
                    + "  AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg        "
                    + "  AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg "
                    + "	INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra, ',') AS EmpObr "
                    + "	ON Obra_Rpd = EmpObr.obra"
                    + "	AND Empresa_Rpd = EmpObr.Empresa "
                    + " ) Categ "
                    + " INNER JOIN CategoriasDeMovFin "
                    + " ON CategoriasDeMovFin.Codigo_cmf = Categ.CategMovFin_Dep ",
                    new
                    {
                        chaveEmpresaObra
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Unlike the other lookups, this one maps the category code to Codigo rather than
        /// Codigo_str.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasControleFinanceiro(string chaveEmpresaObra, int tipo)
        {
            // tipo is matched against EntSai_es, the same column BuscaObrasControleFinanceiro and
            // ConsultarControleFinanceiro filter on. Passing one value to all three keeps the pick
            // lists and the returned values consistent. Categories come from CategMovFin_es of the
            // cash entries in the given company and project pairs.
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Codigo_cmf AS Codigo, Desc_cmf AS Descricao "
                    + "FROM EntSaiEmpAplic "
                    + "INNER JOIN CategoriasDeMovFin "
                    + " ON Codigo_cmf = CategMovFin_es"
                    + " INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra,',') AS EmpObr "
                    + " ON "
                    + " EmpObr.Empresa = empresa_es AND EmpObr.obra = obra_es "
                    + " WHERE EntSai_es = @Tipo ",
                    new
                    {
                        chaveEmpresaObra,
                        tipo
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Credit-side categories (CategMovFin_tb) of transfers into the given company and project
        /// pairs. ConsultarTransfBco filters this same column when receitaDespesa is 1.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasTrasferenciaBancariaReceita(string chaveEmpresaObra)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Codigo_cmf AS Codigo_str, Desc_cmf AS Descricao "
                    + "FROM TransfBco "
                    + "INNER JOIN CategoriasDeMovFin "
                    + " ON Codigo_cmf = CategMovFin_tb "
                    + "INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra,',') AS EmpObr "
                    + "ON EmpresaCred_tb = EmpObr.Empresa AND ObraCred_tb = EmpObr.Obra ",
                    new
                    {
                        chaveEmpresaObra
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Categories of payment process items, taken from CategMovFin_Item of Itens_proc rows
        /// whose company and project appear in the given pairs.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasProcessoPagamento(string chaveEmpresaObra)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Codigo_cmf AS Codigo_str, Desc_cmf AS Descricao "
                    + "FROM Itens_proc "
                    + "INNER JOIN CategoriasDeMovFin "
                    + "ON Codigo_cmf = CategMovFin_Item "
                    + "INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra,',') AS EmpObr "
                    + "ON Empresa = Empresa_Item "
                    + " AND Obra = ObraProc_Item ",
                    new
                    {
                        chaveEmpresaObra
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Debit-side categories (CategMovFinDebito_tb) of transfers out of the given pairs.
        /// ConsultarTransfBco filters this column when receitaDespesa is not 1.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCategoriasTrasferenciaBancariaDespesa(string chaveEmpresaObra)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Codigo_cmf AS Codigo_str, Desc_cmf AS Descricao "
                    + "FROM TransfBco "
                    + "INNER JOIN CategoriasDeMovFin "
                    + "ON Codigo_cmf = CategMovFinDebito_tb "
                    + "INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra,',') AS EmpObr "
                    + "ON Empresa = Empresa_tb "
                    + " AND Obra = ObraDeb_tb ",
                    new
                    {
                        chaveEmpresaObra
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Caps of cash entries in the given pairs, joined on cap_es, for the direction that tipo
        /// selects in EntSai_es. Codes come out as Codigo_str, unlike the category lookup on the
        /// same source, which fills Codigo.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCapControleFinanceiro(string chaveEmpresaObra, int tipo)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT codigo_cger AS Codigo_str, Desc_cger AS Descricao "
                    + "FROM EntSaiEmpAplic "
                    + "INNER JOIN Cap ON codigo_cger = cap_es "
                    + "INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra,',') AS EmpObr "
                    + "ON Empresa = Empresa_es AND Obra = Obra_es "
                    + "WHERE entsai_es = @Tipo ",
                    new
                    {
                        chaveEmpresaObra,
                        tipo,
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Credit-side caps (CapCredito_tb) of transfers into the given pairs. ConsultarTransfBco
        /// filters this column when receitaDespesa is 1.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCapTrasferenciaBancariaReceita(string chaveEmpresaObra)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT codigo_cger AS Codigo_str, Desc_cger AS Descricao "
                    + "FROM TransfBco "
                    + "INNER JOIN Cap "
                    + " ON codigo_cger = CapCredito_tb "
                    + "INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra,',') AS EmpObr "
                    + "ON Empresa = EmpresaCred_tb "
                    + " AND Obra = ObraCred_tb ",
                    new
                    {
                        chaveEmpresaObra
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Debit-side caps (CapDebito_tb) of transfers out of the given pairs, the counterpart of
        /// the credit lookup above.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCapTrasferenciaBancariaDespesa(string chaveEmpresaObra)
        {
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT codigo_cger AS Codigo_str, Desc_cger AS Descricao "
                    + "FROM TransfBco "
                    + "INNER JOIN Cap ON codigo_cger = CapDebito_tb "
                    + "INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra,',') AS EmpObr "
                    + "ON Empresa = Empresa_tb "
                    + " AND Obra = ObraDeb_tb ",
                    new
                    {
                        chaveEmpresaObra
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Caps of payment process items, taken from CapInsProc_Item for items whose company and
        /// project are in the given pairs.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscaCapProcessoPagamento(string chaveEmpresaObra)
        {
            // fn_ListEmpObr has no alias here, so the unqualified Empresa and obra resolve to its
            // columns. Joining another table that has a column of either name would make them
            // ambiguous.
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Codigo_cger AS Codigo_str, Desc_cger AS Descricao "
                    + "FROM  Itens_Proc "
                    + " INNER JOIN Cap ON Codigo_cger = CapInsProc_Item "
                    + " INNER JOIN fn_ListEmpObr(@ChaveEmpresaObra,',') "
                    + " ON Empresa = Empresa_item AND obra = ObraProc_Item ",
                    new
                    {
                        chaveEmpresaObra
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Companies that have at least one social-type distribution (TipoContrato_dl 1).
        /// Codigo_int is fixed at 0 because this type has no contract number.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscarEmpresasComDistribuicaoSocial()
        {
            // No parameters are needed, so null is passed. DISTINCT folds several headers of one
            // company into one row.
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Codigo_emp AS Empresa, Desc_emp AS DescEmpresa, 0 AS Codigo_int "
                    + "FROM DistribuicaoLucro "
                    + "INNER JOIN Empresas ON Empresa_dl = Codigo_emp "
                    + "WHERE TipoContrato_dl = 1",
                    null,
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Each company is listed once for each special contract (type 2) that has a distribution,
        /// with the contract number in Codigo_int.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> BuscarEmpresasComDistribuicaoEspecial()
        {
            // The inner join on ContratoEspecial keeps only headers whose company and contract
            // number exist there, and DISTINCT folds headers of the same contract into one row.
            // For example, company 3 with special contracts 10 and 11 yields two rows, with
            // Codigo_int 10 and 11.
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT DISTINCT Codigo_emp AS Empresa, Desc_emp AS DescEmpresa, NumContrato_ce AS Codigo_int "
                    + "FROM DistribuicaoLucro "
                    + "INNER JOIN Empresas ON Empresa_dl = Codigo_emp "
                    + "INNER JOIN ContratoEspecial ON Empresa_dl = Empresa_ce AND NumContratoEspecial_dl = NumContrato_ce "
                    + "WHERE TipoContrato_dl = 2",
                    null,
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// A partner with no CodPes_dlgs is reported as a company, with Empresa_dlgs as the code
        /// and Desc_emp as the name. Otherwise it is reported as a person. There is no DISTINCT, so
        /// a partner appears once for each generated distribution it belongs to.
        /// </summary>
        public IEnumerable<IVendaCarteiraPopUpDto> ConsultarSocioDaDistribuicao(List<short> empresas, byte tipoContrato)
        {
            // The LEFT joins keep a partner even when its company or person row is missing,
            // leaving that part of Descricao null. For example, CodPes_dlgs 42 gives Codigo_int 42
            // and Codigo_str '1 - Pessoa', while a null CodPes_dlgs with Empresa_dlgs 5 gives 5
            // and '0 - Empresa'. An empty empresas list returns nothing.
            return this.UAUConnection.Query<VendaCarteiraPopUpDto>
                (
                    "SELECT  "
                    + "ISNULL(CodPes_dlgs, Empresa_dlgs) AS Codigo_int,  "
                    + "ISNULL(nome_pes, Desc_emp) AS Descricao,  "
                    + "CASE WHEN ISNULL(CodPes_dlgs, 0) = 0 THEN '0 - Empresa' ELSE '1 - Pessoa' END AS Codigo_str  "
                    + "FROM DistribuicaoLucroGeradaSocio  "
                    + "INNER JOIN DistribuicaoLucroGerada ON Id_dlg = Iddlg_dlgs "
                    + "INNER JOIN DistribuicaoLucro ON Id_dl = Iddl_dlg  "
                    + "LEFT JOIN Empresas ON Codigo_emp = Empresa_dlgs  "
                    + "LEFT JOIN Pessoas ON  cod_pes = CodPes_dlgs  "
                    + "WHERE Empresa_dl IN @Empresas AND TipoContrato_dl = @TipoContrato  ",
                    new
                    {
                        empresas,
                        tipoContrato
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Lists every partner row of one generated distribution, matched on Iddlg_dlgs. This
        /// includes the PercDespesa_dlgs and PercReceita_dlgs columns that the last-percentage
        /// lookup also reads.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaSocio> ConsultarDistribuicaoLucroGeradaSocio(int id_dlg)
        {
            return this.UAUConnection.Query<DistribuicaoLucroGeradaSocio>
                (
                    "SELECT * FROM DistribuicaoLucroGeradaSocio WHERE Iddlg_dlgs = @Id_dlg ",
                    new
                    {
                        id_dlg,
                    },
                    transaction: this.UAUTransaction
                );
        }

        // Distribuicao de lucros gerada
        public IDistribuicaoLucroGerada ConsultarDistribuicaoLucroGerada(int id_dlg)
        {
            // Reads one generated distribution by id without joining its header, so the header's
            // company and type are not checked. No match gives null.
            return this.UAUConnection.Query<DistribuicaoLucroGerada>
                (
                    "SELECT DistribuicaoLucroGerada.* "
                    + "FROM DistribuicaoLucroGerada "
                    + "WHERE id_dlg = @Id_dlg ",
                    new
                    {
                        id_dlg,
                    },
                    transaction: this.UAUTransaction
                )
                .FirstOrDefault();
        }

        /// <summary>
        /// Builds one receipt query whose date column follows tipoData: 2 uses the deposit date, 1
        /// the reconciliation date, and any other value uses Data_Rec. The same choice is repeated
        /// in the SELECT list, the WHERE filter and the GROUP BY. Change all three together, or SQL
        /// Server rejects the statement because the selected date column is not grouped.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorRecebePgtoDiv> ConsultarRecebePgtoDiv(short empresa, List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int tipoData, List<string> caps, List<string> categorias, int banco, string conta)
        {
            // Rows are grouped per receipt split and date, so PercentValor_dlgvr is the sum of
            // PercentValor_Rpd over the rows of one split. An empty categorias or caps list, banco
            // equal to 0, or an empty conta drops that filter, so it matches every value. obras is
            // always expanded with IN and is never skipped like the other lists.
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorRecebePgtoDiv>
                (
                    "SELECT "
                        + "RecebePgtoDiv.Empresa_Rpd AS Empresa_dlgvr, "
                        + "RecebePgtoDiv.Obra_Rpd AS Obra_dlgvr, "
                        + "RecebePgtoDiv.NumVend_Rpd AS NumVend_dlgvr,  "
                        + "RecebePgtoDiv.NumParc_Rpd AS NumParc_dlgvr, "
                        + "RecebePgtoDiv.NumParcGer_Rpd AS NumParcGer_dlgvr, "
                        + "RecebePgtoDiv.Tipo_Rpd AS Tipo_dlgvr,  "
                        + "RecebePgtoDiv.NumReceb_Rpd AS NumReceb_dlgvr, "
                        + "RecebePgto.Tipo_Rpg AS TipoRpg_dlgvr, "
                        + "RecebePgtoDiv.NumCont_Rpd AS NumCont_dlgvr,  "
                        + "" + (tipoData == 2 ? "DataDep_Rpg" : (tipoData == 1 ? "DataConciliacao_Rpg" : "Data_Rec"))
                        + " AS DataReceita_dlgvr, "
                        + "SUM(PercentValor_Rpd) AS PercentValor_dlgvr, "
                        + "RecebePgto.BancoDep_Rpg AS Banco_dlgvr,  "
                        + "RecebePgto.ContaDep_Rpg AS Conta_dlgvr "
                        + "FROM RecebePgto "
                        + "INNER JOIN RecebePgtoDiv "
                        + "	ON  RecebePgtoDiv.Empresa_Rpd = RecebePgto.Empresa_rpg "
                        + "	AND RecebePgtoDiv.TipoRpg_Rpd = RecebePgto.Tipo_Rpg "
                        + "	AND RecebePgtoDiv.NumCont_Rpd = RecebePgto.NumCont_Rpg "
                        + "	AND RecebePgtoDiv.NumReceb_Rpd = RecebePgto.NumReceb_Rpg "
                        + "INNER JOIN Depositos "
                        + "	ON  RecebePgto.Empresa_Rpg = Depositos.Empresa_dep "
                        + "	AND RecebePgto.NumDep_Rpg = Depositos.Numero_Dep "
                        + "	AND RecebePgto.BancoDep_Rpg = Depositos.Banco_Dep "
                        + "	AND RecebePgto.ContaDep_Rpg = Depositos.Conta_Dep "
                        + "" + (tipoData == 3 ? "LEFT JOIN Recebidas "
                                    + "	ON  RecebePgtoDiv.Empresa_Rpd = Recebidas.Empresa_rec "
                                    + " AND RecebePgtoDiv.Obra_Rpd = Recebidas.Obra_Rec "
                                    + "	AND RecebePgtoDiv.NumVend_Rpd = Recebidas.NumVend_Rec "
                                    + "	AND RecebePgtoDiv.NumParc_Rpd = Recebidas.NumParc_Rec "
                                    + "	AND RecebePgtoDiv.NumParcGer_Rpd = Recebidas.NumParcGer_Rec "
                                    + "	AND RecebePgtoDiv.Tipo_Rpd = Recebidas.Tipo_Rec "
                                    + "	AND RecebePgtoDiv.ParcType_Rpd = Recebidas.ParcType_Rec " : "" )
                        + "WHERE Empresa_Rpd = @Empresa "
                        + "	AND Obra_Rpd IN @Obras "
                        + (categorias.Count > 0 ? " AND CategMovFin_Dep IN @Categorias " : " ")
                        + (caps.Count > 0 ? "	AND Cap_Rpd IN @Caps " : "")
                        + (banco != 0 ? "	AND Banco_Dep = @Banco " : "")
                        + (String.IsNullOrEmpty(conta) ? "" : "	AND Conta_Dep = @Conta ")
                        + (tipoData == 3 ? "AND Status_Rpg = 1 " : (tipoData == 1 ? "	AND Conciliado_Dep = 1  AND Status_Rpg = 1 " : ""))
                        + "	AND "  + (tipoData == 2 ? "DataDep_Rpg" : (tipoData == 1 ? "DataConciliacao_Rpg" : "Data_Rec"))
                        + " BETWEEN @DataInicio AND @DataFim "
                        + "GROUP BY "
                        + "	RecebePgtoDiv.Empresa_Rpd, RecebePgtoDiv.Obra_Rpd, RecebePgtoDiv.NumVend_Rpd, RecebePgtoDiv.NumParc_Rpd, "
                        + "	RecebePgtoDiv.NumParcGer_Rpd, RecebePgtoDiv.Tipo_Rpd, RecebePgto.Tipo_Rpg, "
                        + "	RecebePgtoDiv.NumReceb_Rpd, RecebePgtoDiv.NumCont_Rpd, "
                        + "" + (tipoData == 2 ? "DataDep_Rpg" : (tipoData == 1 ? "DataConciliacao_Rpg" : "Data_Rec"))
                        + ", RecebePgto.BancoDep_Rpg, RecebePgto.ContaDep_Rpg ",
                    new
                    {
                        empresa,
                        obras,
                        categorias,
                        caps,
                        banco,
                        conta,
                        DataInicio = dtInicio,
                        DataFim = dtFim
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Returns cash entries of one direction (EntSai_es = entSai) for the company's projects,
        /// summed per entry key and date. Empty caps or categorias lists, banco 0 and a null or
        /// empty conta each remove their filter rather than match nothing.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorControleFin> ConsultarControleFinanceiro(short empresa, List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int entSai, List<string> caps, List<string> categorias, int banco, string conta)
        {
            // Every row must match the direction, the company and one of obras, and an empty obras
            // list makes the IN match nothing, so the result is empty rather than unfiltered.
            // GROUP BY merges entries that share company, bank, account, number, direction,
            // project and date: two such entries of 100 and 50 become one row of 150. Both period
            // bounds are inclusive. A null caps or categorias list throws at Count before any SQL
            // runs.
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorControleFin>
                (
                    "SELECT "
                        + "Empresa_es AS Empresa_dlgvc, "
                        + "Banco_es AS Banco_dlgvc, "
                        + "Conta_es AS Conta_dlgvc, "
                        + "Num_es AS NumEs_dlgvc, "
                        + "EntSai_es AS EntSai_dlgvc, "
                        + "Obra_es AS Obra_dlgvc, "
                        + "Data_es AS DataEs_dlgvc, "
                        + "SUM(Valor_es) AS Valor_dlgvc  "
                    + "FROM EntSaiEmpAplic "
                    + "WHERE EntSai_es = @EntSai AND Empresa_es = @Empresa AND Obra_es IN @Obras "
                    + (categorias.Count > 0 ? "AND CategMovFin_es IN @Categorias " : "")
                    + (caps.Count > 0 ? "AND Cap_es IN @Caps "  : "")
                    + (banco != 0 ? "AND Banco_es = @Banco " : "")
                    + (!String.IsNullOrEmpty(conta) ? "AND Conta_es = @Conta " : "")
                    + "AND Data_es BETWEEN @DataInicio AND @DataFim "
                    + "GROUP BY Empresa_es, Banco_es, Conta_es, Num_es, EntSai_es, Obra_es, Data_es ",
                    new
                    {
                        empresa,
                        obras,
                        categorias,
                        caps,
                        banco,
                        conta,
                        DataInicio = dtInicio,
                        DataFim = dtFim,
                        entSai
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// receitaDespesa == 1 reads each transfer from the credit side (EmpresaCred_tb,
        /// ObraCred_tb, CapCredito_tb, CategMovFin_tb, BcoCred_tb, ContaCred_tb). Any other value
        /// reads it from the debit side. The company, project, cap, category, bank and account
        /// filters all switch sides together. Only Data_tb is shared by both sides.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorTransfBco> ConsultarTransfBco(short empresa, List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int receitaDespesa, List<string> caps, List<string> categorias, int banco, string conta)
        {
            // The columns of both sides are always selected, whatever receitaDespesa is. There is
            // no GROUP BY, so each view row that passes becomes one result. For example,
            // receitaDespesa 1 with banco 7 adds AND BcoCred_tb = @Banco, while receitaDespesa 2
            // with the same banco adds AND BcoDeb_tb = @Banco. An empty obras list returns
            // nothing.
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorTransfBco>
                (
                    "SELECT "
                        + "Empresa_tb AS Empresa_dlgvt,  "
                        + "ContaDeb_tb AS ContaDeb_dlgvt,  "
                        + "BcoDeb_tb AS BcoDeb_dlgvt,  "
                        + "ObraDeb_tb AS ObraDeb_dlgvt,  "
                        + "EmpresaCred_tb AS EmpresaCred_dlgvt,  "
                        + "BcoCred_tb AS BcoCred_dlgvt,  "
                        + "ContaCred_tb AS ContaCred_dlgvt,  "
                        + "ObraCred_tb AS ObraCred_dlgvt,  "
                        + "NumDoc_tb AS NumDoc_dlgvt ,  "
                        + "Data_tb AS Data_dlgvt,  "
                        + "Valor_tb  As Valor_dlgvt "
                    + "FROM VwTransfBcoExtrato "
                    + "WHERE " + (receitaDespesa == 1 ? "EmpresaCred_tb" : "Empresa_tb") + " = @Empresa AND "
                        + "" + (receitaDespesa == 1 ? "ObraCred_tb" : "ObraDeb_tb")  + " IN @Obras "
                    + (caps.Count > 0 ? "AND " + (receitaDespesa == 1 ? "CapCredito_tb" : "CapDebito_tb") + " IN @Caps " : "")
                    + (categorias.Count > 0 ? "AND " + (receitaDespesa == 1 ? "CategMovFin_tb" : "CategMovFinDebito_tb") + " IN @Categorias " : "")
                    + (banco != 0 ? "AND " + (receitaDespesa == 1 ? "BcoCred_tb" : "BcoDeb_tb") + " = @Banco " : "")
                    + (!String.IsNullOrEmpty(conta) ? "AND " +(receitaDespesa == 1 ? "ContaCred_tb" : "ContaDeb_tb") + " = @Conta " : "")
                    + "AND Data_tb BETWEEN @DataInicio AND @DataFim ",
                    new
                    {
                        empresa,
                        obras,
                        categorias,
                        caps,
                        banco,
                        conta,
                        DataInicio = dtInicio,
                        DataFim = dtFim
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// tipoData selects the date column: 2 uses the invoice issue date, 1 the invoice
        /// entry/exit date, and any other value uses DataEmissao_Pag. Only tipoData 3 turns the
        /// invoice joins into LEFT joins, so payments without an invoice still appear. With 1 or 2
        /// the joins stay INNER and those payments are dropped, which the date filter on invoice
        /// columns needs anyway.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorProcesso> ConsultarProcesso(short empresa, List<string> obras, System.DateTime dtInicio,  System.DateTime dtFim, int tipoData, List<string> caps, List<string> categorias, int banco, string conta)
        {
            // DataPgto_dlgvp is always DataEmissao_Pag, so when tipoData is 1 or 2 the returned
            // date can differ from the invoice date the period was checked against. With tipoData
            // 3 the filter falls on DataEmissao_Pag, so a payment with no invoice still passes.
            // Rows with TipoProc_Pag 17 are never returned. A payment linked to several invoices
            // appears once per link, since each join multiplies rows.
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorProcesso>
                (
                    "SELECT "
                    + "ContasPagas.Empresa_pag AS Empresa_dlgvp,  "
                    + "ContasPagas.ObraProc_Pag AS Obra_dlgvp,  "
                    + "ContasPagas.NumProc_Pag AS Num_dlgvp,  "
                    + "ContasPagas.NumParc_Pag AS NumParc_dlgvp, "
                    + "ContasPagas.DataEmissao_Pag AS DataPgto_dlgvp,  "
                    + "ValorProc_Pag AS Valor_dlgvp, "
                    + "ContasPagas.BancoProc_Pag AS Banco_dlgvp,  "
                    + "ContasPagas.Conta_Pag AS Conta_dlgvp "
                    + "FROM ContasPagas "
                    + "" + (tipoData == 3 ? "LEFT" : "INNER") + " JOIN Notfisc_Proc "
                    + "ON  Notfisc_Proc.Empresa_proc = ContasPagas.Empresa_pag "
                    + "AND Notfisc_Proc.Obra_Proc = ContasPagas.ObraProc_Pag "
                    + "AND Notfisc_Proc.Num_Proc = ContasPagas.NumProc_Pag "
                    + "AND Notfisc_Proc.NumParc_Proc = ContasPagas.NumParc_Pag "
                    + "" + (tipoData == 3 ? "LEFT" : "INNER") + " JOIN NotasFiscaisEnt "
                    + "ON  NotasFiscaisEnt.Empresa_nfe = Notfisc_Proc.Empresa_proc "
                    + "AND NotasFiscaisEnt.Num_nfe = Notfisc_Proc.NumNfe_Proc "
                    + "WHERE TipoProc_Pag <> 17 AND Empresa_pag = @Empresa "
                    + "AND ObraProc_Pag IN @Obras "
                    + (caps.Count > 0 ? "AND Cap_Pag IN @Caps " : "")
                    + (categorias.Count > 0 ? "AND CategMovFin_Pag IN @Categorias " : "")
                    + (banco != 0 ? "AND BancoProc_Pag = @Banco " : "")
                    + (!String.IsNullOrEmpty(conta) ? "AND Conta_Pag = @Conta " : "")
                    + "AND " + (tipoData == 2 ? "DataEmis_nfe" : (tipoData == 1 ? "DataSaiEnt_nfe" : "DataEmissao_Pag"))
                    + " BETWEEN @DataInicio AND @DataFim ",
                    new
                    {
                        empresa,
                        obras,
                        categorias,
                        caps,
                        banco,
                        conta,
                        DataInicio = dtInicio,
                        DataFim = dtFim
                    },
                    transaction: this.UAUTransaction
                );
        }

        /// <summary>
        /// Only distratos with TipoDistrato_vdd = 0 are read. Their date is DataVenc_vdd, or
        /// DataCalculo_vdd when that is null, and the same expression is used both in the output
        /// and in the period filter. When banco is non-zero, bank and account must both match, even
        /// if conta is empty. When banco is 0, any row with a non-null account passes.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaValorDistrato> ConsultarDistrato(short empresa,List<string> obras, System.DateTime dtInicio, System.DateTime dtFim, int banco, string conta)
        {
            // An empty obras list returns nothing. With a non-zero banco and a null conta,
            // ContaBanco_vdd = NULL never matches, so no row is returned. For example, a distrato
            // with a null DataVenc_vdd and a DataCalculo_vdd inside the period is returned, with
            // that calculation date as DataDistrato_dlgvd.
            return this.UAUConnection.Query<DistribuicaoLucroGeradaValorDistrato>
              (
                  "SELECT "
                    + "Empresa_vdd AS Empresa_dlgvd,  "
                    + "Obra_vdd AS Obra_dlgvd,  "
                    + "NumVend_vdd AS NumVend_dlgvd,  "
                    + "NumVhist_vdd AS NumVhist_dlgvd,  "
                    + "Num_vdd AS Num_dlgvd,   "
                    + "ISNULL(DataVenc_vdd, DataCalculo_vdd) AS DataDistrato_dlgvd, "
                    + "ValTotDistrato_vdd As ValTotDistrato_dlgvd, "
                    + "NumeroBanco_vdd AS Banco_dlgvd,  "
                    + "ContaBanco_vdd AS Conta_dlgvd "
                  + "FROM VendaDistrato WHERE TipoDistrato_vdd = 0 AND Empresa_vdd = @Empresa AND Obra_vdd IN @Obras "
                  + (banco != 0 ? "AND NumeroBanco_vdd = @Banco AND ContaBanco_vdd = @Conta " : "AND ContaBanco_vdd IS NOT NULL ")
                  + "AND ISNULL(DataVenc_vdd, DataCalculo_vdd) BETWEEN @DataInicio AND @DataFim ",
                new
                {
                    empresa,
                    obras,
                    banco,
                    conta,
                    DataInicio = dtInicio,
                    DataFim = dtFim
                },
                transaction: this.UAUTransaction
              );
        }

        /// <summary>
        /// Returns the partner percentages of the latest generated distribution, taken as the
        /// highest id_dlg, for one special contract (type 2) of the company. If that contract has
        /// no generated distribution, the result is empty.
        /// </summary>
        public IEnumerable<IDistribuicaoLucroGeradaSocio> ConsultarUltimaPercDistribuicaoLucroGeradaSocio(short empresa, int numeroContrato)
        {
            // Latest means highest id_dlg, not latest calculation period, so a generation inserted
            // after another but covering an earlier period is still the one read. Only four
            // columns are selected, so the other members of each returned
            // DistribuicaoLucroGeradaSocio keep whatever values the type starts with.
            return this.UAUConnection.Query<DistribuicaoLucroGeradaSocio>
              (
              "SELECT "
              + " CodPes_dlgs, Empresa_dlgs, PercDespesa_dlgs, PercReceita_dlgs "
                  + "FROM DistribuicaoLucroGeradaSocio "
                  + "INNER JOIN DistribuicaoLucroGerada ON Id_dlg = Iddlg_dlgs "
                  + "INNER JOIN DistribuicaoLucro ON Id_dl = Iddl_dlg "
                  + "INNER JOIN ( "
                  + "	SELECT MAX(id_dlg) AS Ultima FROM DistribuicaoLucroGerada "
                  + "	INNER JOIN DistribuicaoLucro "
                  + "	ON Id_dl = Iddl_dlg  "
                  + "	WHERE Empresa_dl = @Empresa "
                  + "	AND TipoContrato_dl = 2 "
                  + "	AND NumContratoEspecial_dl = @Contrato "
                  + ") AS UltimaDristribuicao ON Ultima = Id_dlg "
                  + "WHERE Empresa_dl = @Empresa "
                  + "AND TipoContrato_dl = 2 "
                  + "AND NumContratoEspecial_dl = @Contrato ",
                new
                {
                    empresa,
                    Contrato = numeroContrato
                },
                transaction: this.UAUTransaction
              );
        }
    }
}
