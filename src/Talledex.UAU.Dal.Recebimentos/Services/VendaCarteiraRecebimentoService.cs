/*
 * Reads and writes the VendaCarteira contract tables on SQL Server through Dapper. These cover the
 * contract row, its child tables (Cap, Obra, Parcela, FIDC, Venda, ReceberRecebida), its event
 * rows and a work table of imported parcels. Every SQL statement here runs on UAUConnection with
 * UAUTransaction, the transaction handed to the constructor, so reads see the caller's pending
 * writes and all changes share that transaction's outcome. Child rows are read by one contract id
 * and deleted by arrays of contract ids, while generic inserts and updates are passed on to the
 * base class. Most parcel lookups keep only contracts whose IdHistorico_vc is null; rows that
 * point at another Id_vc through that column are reached through the history methods.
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

namespace Talledex.UAU.Dal.Recebimentos.Services
{
    [SqlServerName]
    class VendaCarteiraRecebimentoService : UauSqlServiceBase, IVendaCarteiraRecebimentoService
    {
        /// <summary>
        /// The transaction is handed to the base class, which supplies the UAUConnection and
        /// UAUTransaction that every query below uses.
        /// </summary>
        public VendaCarteiraRecebimentoService(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// Returns only contracts with no IdHistorico_vc, grouped by company and then by contract
        /// number.
        /// </summary>
        public IEnumerable<IVendaCarteira> BuscarVendaCarteiraOriginal()
        {
            string sql = "SELECT * FROM VendaCarteira WHERE IdHistorico_vc IS NULL ORDER BY Empresa_vc, NumeroContrato_vc, IdHistorico_vc ASC";

            // Dapper buffers by default, so the rows are read in full before the method returns;
            // an empty table yields an empty sequence, not null.
            return UAUConnection.Query<VendaCarteira>(sql, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns every contract row, including those that carry an IdHistorico_vc, sorted so that
        /// all rows of one company and contract number sit next to each other.
        /// </summary>
        public IEnumerable<IVendaCarteira> BuscarVendaCarteiraHistorico()
        {
            string sql = "SELECT * FROM VendaCarteira ORDER BY Empresa_vc, NumeroContrato_vc, IdHistorico_vc ASC";

            return UAUConnection.Query<VendaCarteira>(sql, transaction: UAUTransaction);
        }

        /// <summary>
        /// Gives the ids of the rows whose IdHistorico_vc points at the given Id_vc; the result is
        /// empty when none do.
        /// </summary>
        public IEnumerable<int> BuscaVendaCarteiraPorHistorico(int id_vc)
        {
            string sql = "SELECT Id_vc FROM VendaCarteira WHERE IdHistorico_vc = @Id_vc";

            return UAUConnection.Query<int>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns null when no row has this id.
        /// </summary>
        public IVendaCarteira BuscaVendaCarteiraPorIdvc(int id_vc)
        {
            string sql = "SELECT * FROM VendaCarteira WHERE Id_vc = @Id_Vc";

            return UAUConnection.Query<VendaCarteira>(sql, param: new { Id_Vc = id_vc }, transaction: UAUTransaction)
                                .FirstOrDefault();
        }

        public void ExcluirVendaCarteiraPorIdVc(int[] id_vc)
        {
            string sql = "DELETE FROM VendaCarteira WHERE Id_vc IN @Id_vc";

            UAUConnection.Query<VendaCarteira>(sql, param: new { Id_Vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Overwrites Valor_vc with the given value as is; CalculaValorVendaCarteira_PorIdvc is one
        /// way to derive that value.
        /// </summary>
        public void AtualizaValorVendaCarteira(int id_vc, decimal valor)
        {
            string sql = "UPDATE VendaCarteira SET Valor_vc = @Valor WHERE Id_vc = @Id_vc";

            UAUConnection.Query<VendaCarteira>(sql, param: new { Id_vc = id_vc, Valor = valor }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Cap rows are linked to the contract through Idvc_vcc.
        /// </summary>
        public IEnumerable<IVendaCarteiraCap> BuscarVendaCarteiraCapPorIdvc(int id_vc)
        {
            string sql = "SELECT * FROM VendaCarteiraCap WHERE Idvc_vcc = @Id_vc";

            return UAUConnection.Query<VendaCarteiraCap>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Removes the Cap rows of every contract id in the array in one statement.
        /// </summary>
        public void ExcluirVendaCarteiraCapPorIdVc(int[] id_vc)
        {
            string sql = "DELETE FROM VendaCarteiraCap WHERE Idvc_vcc IN @Id_vc";

            UAUConnection.Query<VendaCarteiraCap>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Obra rows are linked through idvc_vco.
        /// </summary>
        public IEnumerable<IVendaCarteiraObra> BuscarVendaCarteiraObraPorIdvc(int id_vc)
        {
            string sql = "SELECT * FROM VendaCarteiraObra WHERE idvc_vco = @Id_vc";

            return UAUConnection.Query<VendaCarteiraObra>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        public void ExcluirVendaCarteiraObraPorIdVc(int[] id_vc)
        {
            string sql = "DELETE FROM VendaCarteiraObra WHERE Idvc_vco IN @Id_vc";

            UAUConnection.Query<VendaCarteiraObra>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Parcela rows are linked through idvc_vcp.
        /// </summary>
        public IEnumerable<IVendaCarteiraParcela> BuscarVendaCarteiraParcelaPorIdvc(int id_vc)
        {
            string sql = "SELECT * FROM VendaCarteiraParcela WHERE idvc_vcp = @Id_vc";

            return UAUConnection.Query<VendaCarteiraParcela>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        public void ExcluirVendaCarteiraParcelaPorIdVc(int[] id_vc)
        {
            string sql = "DELETE FROM VendaCarteiraParcela WHERE idvc_vcp IN @Id_vc";

            UAUConnection.Query<VendaCarteiraParcela>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Reads the FIDC row linked through Idvc_vcf.
        /// </summary>
        public IVendaCarteiraFIDC BuscarVendaCarteiraFIDCPorIdVc(int id_vc)
        {
            string sql = "SELECT * FROM VendaCarteiraFIDC WHERE Idvc_vcf = @Id_vc";

            IEnumerable<VendaCarteiraFIDC> fidc = UAUConnection.Query<VendaCarteiraFIDC>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
            // When no row exists, a new, empty VendaCarteiraFIDC is returned instead of null, so
            // callers can read its members without a null check; with several rows, the first one
            // read wins.
            if (fidc.Count() < 1)
                return new VendaCarteiraFIDC();

            return fidc.First();
        }

        public void ExcluirVendaCarteiraFIDCPorIdVc(int[] id_vc)
        {
            string sql = "DELETE FROM VendaCarteiraFIDC  WHERE Idvc_vcf IN @Id_vc";

            UAUConnection.Query<VendaCarteiraFIDC>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Keeps only rows whose TipoExclusao_vcr is null;
        /// BuscarVendaCarteiraReceberRecebidaExcluida returns the other rows.
        /// </summary>
        public IEnumerable<IVendaCarteiraReceberRecebida> BuscarVendaCarteiraReceberRecebidaPorIdvc(int id_vc)
        {
            string sql = "select * from VendaCarteiraReceberRecebida WHERE Idvc_vcr = @Id_vc AND TipoExclusao_vcr IS NULL";

            return UAUConnection.Query<VendaCarteiraReceberRecebida>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        public IEnumerable<IVendaCarteiraReceberRecebidaFiltro> BuscarVendaCarteiraReceberRecebidaPorIdvcFiltro(int id_vc)
        {
            // Same rows as BuscarVendaCarteiraReceberRecebidaPorIdvc, plus a constant 'Não' column
            // that Dapper maps into VcpfStatus on every returned item.
            string sql = "select VendaCarteiraReceberRecebida.*,  'Não' AS VcpfStatus from VendaCarteiraReceberRecebida WHERE Idvc_vcr = @Id_vc AND TipoExclusao_vcr IS NULL";

            return UAUConnection.Query<VendaCarteiraReceberRecebidaFiltro>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        public void ExcluirVendaCarteiraReceberRecebidaPorIdVc(int[] id_vc, bool excluirManutencao)
        {
            // With excluirManutencao true, every row of the listed contracts is deleted; with
            // false, rows that have a TipoExclusao_vcr set survive. The leading space before AND
            // is required because the two strings are joined directly.
            string sql = "DELETE FROM VendaCarteiraReceberRecebida WHERE Idvc_vcr IN @Id_vc " + (excluirManutencao ? "" : "AND TipoExclusao_vcr IS NULL");

            UAUConnection.Query<VendaCarteiraReceberRecebida>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        public IEnumerable<IVendaCarteiraVenda> BuscarVendaCarteiraVendaPorIdvc(int id_vc)
        {
            string sql = "SELECT * FROM VendaCarteiraVenda WHERE Idvc_vcv = @Id_vc";

            return UAUConnection.Query<VendaCarteiraVenda>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        public void ExcluirVendaCarteiraVendaPorIdVc(int[] id_vc)
        {
            string sql = "DELETE FROM VendaCarteiraVenda WHERE Idvc_vcv IN @Id_vc";

            UAUConnection.Query<VendaCarteiraVenda>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Deletes by the Venda row's own Id_vcv, not by contract id, so single rows can be removed
        /// while the rest of the contract's Venda rows stay.
        /// </summary>
        public void ExcluirVendaCarteiraVendaPorId(int[] id_vcv)
        {
            string sql = "DELETE FROM VendaCarteiraVenda WHERE Id_vcv IN @Id_vcv";

            UAUConnection.Query<VendaCarteiraVenda>(sql, param: new { Id_vcv = id_vcv }, transaction: UAUTransaction);
        }

        public decimal? CalculaValorVendaCarteira_PorIdvc(int id_vc)
        {
            // Sums Valor_vcr over the contract's rows with Excluida_vcr = 0 whose TipoExclusao_vcr
            // is null or 1. Rows of 100 (type null), 50 (type 1) and 30 (type 2) give 150. Because
            // the GROUP BY lists the VendaCarteira columns, a contract with no qualifying row
            // produces no group at all.
            string sql = @"SELECT SUM(vcr.Valor_vcr) AS Valor " +
                          "FROM VendaCarteira AS vc " +
                          "INNER JOIN VendaCarteiraReceberRecebida AS vcr ON vcr.Idvc_vcr = vc.Id_vc " +
                         "WHERE Idvc_vcr = @Id_vc AND vcr.Excluida_vcr = 0 AND ISNULL(vcr.TipoExclusao_vcr, 1) = 1 " +
                      "GROUP BY vc.Id_vc, vc.Anexos_vc,vc.StatusContrato_vc,vc.NumeroContrato_vc,vc.Descricao_vc,vc.Empresa_vc,vc.DataContrato_vc,vc.CompradorCarteira_vc,vc.RiscoContrato_vc,vc.NumMven_vc,vc.DataVenda_vc,vc.ObraVenda_vc,vc.Produto_vc,vc.UsrCad_vc,vc.DataCad_vc,vc.UsrAprov_vc,vc.DataAprov_vc,vc.UsrDesaprov_vc,vc.DataDesaprov_vc,vc.IdHistorico_vc,vc.DtInicioVencimento_vc,vc.DtFinalVencimento_vc,vc.SomarDespesaVenda_vc,vc.ConsiderarReceitaFinanceira_vc, vc.GerarVendaAntecipacao_vc, vc.Valor_vc ";

            // When no group is produced, FirstOrDefault on decimal? yields null rather than zero,
            // so callers must handle null.
            return UAUConnection.Query<decimal?>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Bulk insert of any mapped type is delegated to the base class.
        /// </summary>
        public void InserirLista<T>(T[] obj) where T : class
        {
            base.InsertBulk<T>(obj);
        }

        /// <summary>
        /// Inserts one row through the base class and passes back the long that Insert returns.
        /// </summary>
        public long InserirUnico<T>(T obj) where T : class
        {
            return base.Insert(obj);
        }

        /// <summary>
        /// Looks up one parcel by its full key (company, obra, sale, parcel, general parcel, type),
        /// but only inside contracts with no IdHistorico_vc. It returns null when there is no match
        /// and the first match when there are several.
        /// </summary>
        public IVendaCarteiraReceberRecebida BuscarVendaCarteiraReceberRecebida(short empresa, string obra, int numVend,
            int numParc, int numParcGer, string tipo)
        {
            string sql = @"SELECT * FROM VendaCarteiraReceberRecebida " +
                         "INNER JOIN VendaCarteira ON Id_vc = Idvc_vcr AND IdHistorico_vc IS NULL " +
                         "WHERE Empresa_vcr = @Empresa " +
                         "AND Obra_vcr = @Obra " +
                         "AND NumVend_vcr = @NumVend " +
                         "AND NumParc_vcr = @NumParc " +
                         "AND NumParcGer_vcr = @NumParcGer " +
                         "AND Tipo_vcr = @Tipo";

            return UAUConnection.Query<VendaCarteiraReceberRecebida>(sql,
                                param: new { Empresa = empresa, Obra = obra, NumVend = numVend, NumParc = numParc, NumParcGer = numParcGer, Tipo = tipo }, transaction: UAUTransaction)
                                .FirstOrDefault();
        }

        /// <summary>
        /// Update of any mapped type is delegated to the base class.
        /// </summary>
        public void AtualizaUnico<T>(T obj) where T : class
        {
            base.Update(obj);
        }

        /// <summary>
        /// Deletes ReceberRecebida rows by their own Id_vcr, not by contract; Dapper expands the
        /// array as in the other IN deletes.
        /// </summary>
        public void ExcluirListaVendaCarteiraReceberRecebida(int[] id_vcrs)
        {
            string sql = @"DELETE FROM VendaCarteiraReceberRecebida WHERE Id_vcr IN @Id_vcr";

            UAUConnection.Query<VendaCarteiraVenda>(sql, param: new { Id_vcr = id_vcrs }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns ReceberRecebida rows recorded under sale numVend whose matching ContasReceber
        /// row, joined on company, obra, parcel, general parcel and type but not on sale number,
        /// now carries numVendNova. Only contracts without IdHistorico_vc and rows without
        /// TipoExclusao_vcr count.
        /// </summary>
        public IEnumerable<IVendaCarteiraReceberRecebida> BuscarParcelasAReceberEmVendaCarteira(short empresa, string obra, int numVend,
            int numVendNova)
        {
            string sql = @"SELECT vcr.* " +
                          "FROM VendaCarteiraReceberRecebida AS vcr " +
                         "INNER JOIN VendaCarteira As vc " +
                            "ON vc.Id_vc = vcr.Idvc_vcr " +
                         "INNER JOIN ContasReceber As cr " +
                            "ON cr.Empresa_prc = vcr.Empresa_vcr AND cr.Obra_Prc = vcr.Obra_vcr AND cr.NumParc_Prc = vcr.NumParc_vcr " +
                            "AND cr.NumParcGer_Prc = vcr.NumParcGer_vcr AND cr.Tipo_Prc = vcr.Tipo_vcr " +
                          "WHERE vc.IdHistorico_vc IS NULL " +
                            "AND vcr.Empresa_vcr = @Empresa " +
                            "AND vcr.Obra_vcr = @Obra " +
                            "AND vcr.NumVend_vcr = @NumVend " +
                            "AND cr.NumVend_prc = @NumVendNova " +
                            "AND TipoExclusao_vcr IS NULL";

            // Only vcr.* is selected, so the ContasReceber columns used in the join are not mapped
            // into the result.
            return UAUConnection.Query<VendaCarteiraReceberRecebida>(sql, param: new
            {
                Empresa = empresa,
                Obra = obra,
                NumVend = numVend,
                NumVendNova = numVendNova
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Same filters as BuscarParcelasAReceberEmVendaCarteira, without the ContasReceber join,
        /// so every qualifying row of the sale is returned whatever its receivable state.
        /// </summary>
        public IEnumerable<IVendaCarteiraReceberRecebida> BuscarVendasEmVendaCarteira(short empresa, string obra, int numVend)
        {
            string sql = @"SELECT vcr.* " +
                          "FROM VendaCarteiraReceberRecebida AS vcr " +
                         "INNER JOIN VendaCarteira As vc " +
                            "ON vc.Id_vc = vcr.Idvc_vcr " +
                          "WHERE vc.IdHistorico_vc IS NULL " +
                            "AND vcr.Empresa_vcr = @Empresa " +
                            "AND vcr.Obra_vcr = @Obra " +
                            "AND vcr.NumVend_vcr = @NumVend " +
                            "AND TipoExclusao_vcr IS NULL";

            return UAUConnection.Query<VendaCarteiraReceberRecebida>(sql, param: new
            {
                Empresa = empresa,
                Obra = obra,
                NumVend = numVend
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Finds the parcels of a sale, in contracts without IdHistorico_vc, that appear in
        /// ContasReceberHist under history number numVhist and no longer exist under the same key
        /// in ContasReceber or in Recebidas.
        /// </summary>
        public IEnumerable<IVendaCarteiraReceberRecebida> BuscarVendaCarteiraReceberRecebidaEmContasReceberHistorico(short empresa, string obra, int numVend,
            int numVhist)
        {
            try
            {
                // NumVhist_prc is selected next to the ReceberRecebida columns; it reaches the
                // result only if the mapped type has a member of that name.
                string sql = "SELECT NumVhist_prc, VendaCarteiraReceberRecebida.* " +
                             "FROM VendaCarteiraReceberRecebida " +
                             "INNER JOIN ContasReceberHist " +
                             " ON ContasReceberHist.Empresa_prc = VendaCarteiraReceberRecebida.Empresa_vcr " +
                             "  AND ContasReceberHist.Obra_prc = VendaCarteiraReceberRecebida.Obra_vcr " +
                             "  AND ContasReceberHist.NumVend_prc = VendaCarteiraReceberRecebida.NumVend_vcr " +
                             "  AND ContasReceberHist.NumParc_prc = VendaCarteiraReceberRecebida.NumParc_vcr " +
                             "  AND ContasReceberHist.NumParcGer_prc = VendaCarteiraReceberRecebida.NumParcGer_vcr " +
                             "  AND ContasReceberHist.Tipo_prc = VendaCarteiraReceberRecebida.Tipo_vcr " +
                             "\t\tINNER JOIN VendaCarteira " +
                             "\t\tON Idvc_vcr = Id_vc " +
                             "\t\tWHERE IdHistorico_vc IS NULL " +
                             "      AND Empresa_vcr = @Empresa " +
                             "      AND Obra_vcr = @Obra " +
                             "      AND NumVend_vcr = @NumVend " +
                             "      AND ContasReceberHist.NumVhist_prc = @NumVhist " +
                             "      AND NOT EXISTS ( " +
                             "          SELECT CR.Empresa_prc AS Empresa, CR.Obra_Prc AS Obra, CR.NumVend_prc AS Venda, CR.NumParc_Prc AS Parcela, CR.NumParcGer_Prc AS ParcelaGeral, CR.Tipo_Prc AS Tipo FROM ContasReceber AS CR " +
                             "           WHERE CR.Empresa_prc = ContasReceberHist.Empresa_prc " +
                             "           AND CR.Obra_prc = ContasReceberHist.Obra_prc " +
                             "           AND CR.NumVend_prc = ContasReceberHist.NumVend_prc " +
                             "           AND CR.NumParc_prc = ContasReceberHist.NumParc_prc " +
                             "           AND CR.NumParcGer_prc = ContasReceberHist.NumParcGer_prc " +
                             "           AND CR.Tipo_prc = ContasReceberHist.Tipo_prc " +
                             "           UNION " +
                             "           SELECT R.Empresa_rec AS Empresa, R.Obra_Rec AS Obra, R.NumVend_Rec AS Venda, R.NumParc_Rec AS Parcela, R.NumParcGer_Rec AS ParcelaGeral, R.Tipo_Rec AS Tipo  FROM Recebidas AS R " +
                             "           WHERE R.Empresa_rec = ContasReceberHist.Empresa_prc " +
                             "           AND R.Obra_Rec = ContasReceberHist.Obra_prc " +
                             "           AND R.NumVend_Rec = ContasReceberHist.NumVend_prc " +
                             "           AND R.NumParc_Rec = ContasReceberHist.NumParc_prc " +
                             "           AND R.NumParcGer_Rec = ContasReceberHist.NumParcGer_prc " +
                             "           AND R.Tipo_Rec = ContasReceberHist.Tipo_prc)";

                // Because Dapper buffers by default, the query runs inside the try, so database
                // errors reach the catch.
                return UAUConnection.Query<VendaCarteiraReceberRecebida>(sql, param: new
                {
                    Empresa = empresa,
                    Obra = obra,
                    NumVend = numVend,
                    NumVhist = numVhist
                }, transaction: UAUTransaction);
            }
            catch
            {
                // Rethrows the same exception with its original stack, so callers see exactly what
                // the query raised.
                throw;
            }
        }

        /// <summary>
        /// Returns the contract's rows that do have a TipoExclusao_vcr, the complement of
        /// BuscarVendaCarteiraReceberRecebidaPorIdvc.
        /// </summary>
        public IEnumerable<IVendaCarteiraReceberRecebida> BuscarVendaCarteiraReceberRecebidaExcluida(int id_vc)
        {
            string sql = "SELECT * FROM VendaCarteiraReceberRecebida WHERE Idvc_vcr = @Id_vc AND TipoExclusao_vcr IS NOT NULL";

            return UAUConnection.Query<VendaCarteiraReceberRecebida>(sql, param: new { Id_vc = id_vc }, transaction: UAUTransaction);
        }

        /// <summary>
        /// chaveParcela must be built as Empresa|Obra|NumVend with the same pipe separators, e.g.
        /// company 1, obra OB01, sale 15 gives "1|OB01|15"; any other format matches nothing.
        /// </summary>
        public int ValidaVendaEmVendaCarteira(string chaveParcela)
        {
            // The inner query builds that key for each active parcel row, and the GROUP BY reduces
            // the matches to one row per contract id.
            string sql = "\tSELECT Idvc_vcr FROM ( " +
                         "\t\tSELECT CAST(Empresa_vcr AS VARCHAR) + '|' + Obra_vcr + '|' + CAST(NumVend_vcr as VARCHAR) AS Chave, Idvc_vcr FROM VendaCarteiraReceberRecebida " +
                         "\t\tINNER JOIN VendaCarteira " +
                         "\t\tON Idvc_vcr = Id_vc " +
                         "\t\tWHERE IdHistorico_vc IS NULL " +
                         "\t\tAND TipoExclusao_vcr IS NULL  " +
                         "\t) ParcelasVendaCarteira  " +
                         "\tWHERE Chave = @ChaveParcela  " +
                         "\tGROUP BY Idvc_vcr  ";

            // Returns the id of the first contract read that holds the sale, or 0 when none does,
            // since FirstOrDefault on int yields 0.
            return UAUConnection.Query<int>(sql, param: new { ChaveParcela = chaveParcela }, transaction: UAUTransaction).FirstOrDefault();
        }

        /// <summary>
        /// Like ValidaVendaEmVendaCarteira but for a single parcel: the key is
        /// Empresa|Obra|NumVend|NumParc|NumParcGer|Tipo in that order, so the caller's string must
        /// match this layout exactly.
        /// </summary>
        public int ValidaParcelaEmVendaCarteira(string chaveParcela)
        {
            string sql = "\tSELECT Idvc_vcr FROM ( " +
                         "\t\tSELECT CAST(Empresa_vcr AS VARCHAR) + '|' + Obra_vcr + '|' + CAST(NumVend_vcr as VARCHAR) + '|' + CAST (NumParc_vcr as VARCHAR) + '|' + " +
                         "     CAST (NumParcGer_vcr as VARCHAR) + '|' + Tipo_vcr " +
                         "     AS Chave, Idvc_vcr FROM VendaCarteiraReceberRecebida " +
                         "\t\tINNER JOIN VendaCarteira " +
                         "\t\tON Idvc_vcr = Id_vc " +
                         "\t\tWHERE IdHistorico_vc IS NULL " +
                         "\t\tAND TipoExclusao_vcr IS NULL  " +
                         "\t) ParcelasVendaCarteira  " +
                         "\tWHERE Chave = @ChaveParcela  " +
                         "\tGROUP BY Idvc_vcr  ";

            // Returns 0 when the parcel is in no active contract.
            return UAUConnection.Query<int>(sql, param: new { ChaveParcela = chaveParcela }, transaction: UAUTransaction).FirstOrDefault();
        }

        public IEnumerable<IDepartamentoOperacoesBancarias> ConsultaInstituicoesOperacoesBancarias()
        {
            // The string is interpolated but holds no placeholders, so it is sent to the server as
            // written.
            string sql = $@"SELECT * FROM DepartamentoOperacoesBancarias";

            return UAUConnection.Query<DepartamentoOperacoesBancarias>(sql, transaction: UAUTransaction);
        }

        public void InserirVendaCarteiraEvento<T>(T obj) where T : class
        {
            base.Insert<T>(obj);
        }

        /// <summary>
        /// An event is updated only when both its own id and its contract id match; a wrong pairing
        /// changes nothing and raises no error.
        /// </summary>
        public void AtualizarVendaCarteiraEvento(int id, int contrato, string arquivoRetorno, DateTime? dataRetorno,
                                                string usuarioProcessamento, string statusProcessamento)
        {
            // Every one of the four columns is overwritten, so null arguments write nulls.
            string sql = @"UPDATE VendaCarteiraEvento " +
                            "SET ArquivoRetorno_vce = @Arquivo, DataRetorno_vce = @DataRetorno, " +
                                "UsuarioProcessamentoRetorno_vce = @UsuarioProcessamento, StatusProcessamento_vce = @StatusProcessamento " +
                          "WHERE Id_vce = @Id AND Idvc_vce = @Idvc";

            UAUConnection.Query<VendaCarteira>(sql, param: new
            {
                Id = id,
                Idvc = contrato,
                Arquivo = arquivoRetorno,
                DataRetorno = dataRetorno,
                UsuarioProcessamento = usuarioProcessamento,
                StatusProcessamento = statusProcessamento
            }, transaction: UAUTransaction);
        }

        /// <summary>
        /// Returns false when the contract has at least one event whose ArquivoRetorno_vce is still
        /// null, and true otherwise, including when it has no events.
        /// </summary>
        public bool ConsultarArquivoRetorno(int contrato)
        {
            string sql = "SELECT ArquivoRetorno_vce FROM VendaCarteiraEvento WHERE Idvc_vce = @Idvc AND ArquivoRetorno_vce IS NULL";

            // Count() is taken over the buffered result, so all pending rows are read just to be
            // counted.
            int qtdRetorno = UAUConnection.Query<string>(sql, param: new { Idvc = contrato }, transaction: UAUTransaction).Count();

            if (qtdRetorno > 0)
                return false;
            return true;
        }

        /// <summary>
        /// Returns false only when the event has a return file and its status equals the exact text
        /// 'Retorno processado com sucesso'; a missing event or any other status gives true.
        /// </summary>
        public bool ConsultarEventoComArquivoProcessado(int id)
        {
            string sql = "SELECT ArquivoRetorno_vce FROM VendaCarteiraEvento " +
                         "WHERE Id_vce = @Id " +
                         "AND ArquivoRetorno_vce IS NOT NULL " +
                         "AND StatusProcessamento_vce = 'Retorno processado com sucesso'";

            int qtdRetorno = UAUConnection.Query<string>(sql, param: new { Id = id }, transaction: UAUTransaction).Count();

            if (qtdRetorno > 0)
                return false;
            return true;
        }

        /// <summary>
        /// The list is copied to an array because InsertBulk takes an array.
        /// </summary>
        public void InserirParcelasImportadas(List<IVendaCarteiraImportExcel> listaParc)
        {
            base.InsertBulk(listaParc.ToArray());
        }

        /// <summary>
        /// Drops the import work table when it exists and does nothing otherwise, so the call can
        /// be repeated.
        /// </summary>
        public void ExcluirTabelaParcelasImportadasExcel()
        {
            string sql = @"
                    IF EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VendaCarteiraImportExcel' AND TABLE_SCHEMA = 'dbo')
                    BEGIN
                        DROP TABLE dbo.VendaCarteiraImportExcel
                    END";

            // Execute is used because the batch returns no rows.
            UAUConnection.Execute(sql, transaction: UAUTransaction);
        }

        /// <summary>
        /// Leaves the work table existing and empty: it is created when missing and its rows are
        /// deleted when present. CriarTabelaparcelasImportadas therefore has to run before
        /// InserirParcelasImportadas, and Obra and Tipo values must fit the VARCHAR(5) and
        /// VARCHAR(3) columns.
        /// </summary>
        public void CriarTabelaparcelasImportadas()
        {
            string sql = @"
                    IF NOT EXISTS (SELECT * FROM INFORMATION_SCHEMA.TABLES WHERE TABLE_NAME = 'VendaCarteiraImportExcel' AND TABLE_SCHEMA = 'dbo')
                    BEGIN
                        CREATE TABLE dbo.VendaCarteiraImportExcel(
                            Empresa_vcie INT NOT NULL,
                            Obra_vcie VARCHAR(5) NOT NULL,
                            NumVend_vcie INT NOT NULL,
                            NumParc_vcie INT NOT NULL,
                            NumParcGer_vcie INT NOT NULL,
                            Tipo_vcie VARCHAR(3) NOT NULL)
                    END
                    ELSE
                    BEGIN
                        DELETE FROM dbo.VendaCarteiraImportExcel
                    END";

            UAUConnection.Execute(sql, transaction: UAUTransaction);
        }
    }
}
