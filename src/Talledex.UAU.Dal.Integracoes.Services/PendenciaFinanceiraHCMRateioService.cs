/*
 * Reads and deletes apportionment rows of HCM financial pending items through Dapper, on the
 * connection and transaction held by the base class. One read returns each apportionment for a set
 * of pending-item ids, joined with its payment and supplier. The other returns the distinct
 * pending ids whose apportionments are still unprocessed. Deletes remove apportionments by process
 * and company, or remove one pending item's payments and then its apportionments, an order the
 * join-based deletes depend on.
 */
using Dapper;

namespace Talledex.UAU.Dal.Integracoes.Services.SqlServer
{
    using Talledex.UAU.Dal.Contracts.Services;
    using Talledex.UAU.Dal.Core.SqlServer.Contracts;
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Entity.Models;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System.Collections.Generic;
    using System.Data;
    using System.Text;

    [SqlServerName]
    internal class PendenciaFinanceiraHCMRateioService : UauSqlServiceBase, IPendenciaFinanceiraHCMRateioService
    {
        /// <summary>
        /// The transaction goes to the base class, and every query here passes UAUTransaction, so
        /// all reads and deletes run inside that transaction.
        /// </summary>
        public PendenciaFinanceiraHCMRateioService(IDbTransaction pUAUTransaction) : base(pUAUTransaction)
        {
        }

        public IEnumerable<IPendenciaFinanceiraHCMRateio> ObtenhaRateiosPorNumPendFinanceira(IEnumerable<int> numPfh_pfhr)
        {
            var UAUConnection = this.UAUConnection;

            // Each apportionment is LEFT JOINed to its payment, that payment's electronic form and
            // type descriptions and the supplier person. An apportionment with no payment still
            // appears, with null payment columns, and one with several payments yields one row per
            // payment. Dapper expands the id list in the IN clause into one parameter per value.
            var query = @"SELECT Num_pfhr
                           ,NumPfh_pfhr
                           ,CAST(DhiPen_pfhr AS datetime) AS DhiPen_pfhr
                           ,TipTit_pfhr
                           ,CodFor_pfhr
                           ,CodRat_pfhr
                           ,CodCcu_pfhr
                           ,CodPrj_pfhr
                           ,CodFas_pfhr
                           ,CodRed_pfhr
                           ,CtaFin_pfhr
                           ,TipTis_pfhr
                           ,CodCif_pfhr
                           ,CodTrs_pfhr
                           ,SerNfi_pfhr
                           ,VncTit_pfhr
                           ,TipCol_pfhr
                           ,NumCad_pfhr
                           ,CodCal_pfhr
                           ,IniPer_pfhr
                           ,IniFer_pfhr
                           ,DatDem_pfhr
                           ,CodDep_pfhr
                           ,CodSin_pfhr
                           ,RatGps_pfhr
                           ,StsOpr_pfhr
                           ,TipAgr_pfhr
                           ,CodNtg_pfhr
                           ,ValRat_pfhr
                           ,NumTit_pfhr
                           ,OriGps_pfhr
                           ,CodOem_pfhr
                           ,DatEnt_pfhr
                           ,DatEmi_pfhr
                           ,ModPag_pfhr
                           ,FilSap_pfhr
                           ,TipCif_pfhr
                           ,CodUsu_pfhr
                           ,UsrCad_pfhr
                           ,DtCad_pfhr
                           ,Status_pfhr
                           ,LogErros_pfhr
                           ,pfhp.*
                           ,fpe.DescricaoForma_fpe As FormaDescr
                           ,tpe.DescricaoTipo_tpe As TipoDescr
                           ,p.*
                     FROM PendenciaFinanceiraHCMRateio
                     LEFT JOIN PendenciaFinanceiraHCMPagamento pfhp
                        ON Num_pfhr = pfhp.NumPfhr_pfhp
                     LEFT JOIN FormaPagamentoEletronico fpe ON fpe.NumBanco_fpe = pfhp.NumeroBanco_pfhp AND fpe.CodForma_fpe = pfhp.FormaPgto_pfhp
                     LEFT JOIN TipoPagamentoEletronico tpe ON tpe.NumBanco_tpe = pfhp.NumeroBanco_pfhp AND tpe.CodTipo_tpe = pfhp.TipoPgto_pfhp
                     LEFT JOIN Pessoas p ON p.Cod_pes = pfhp.CodForn_pfhp
                     WHERE
	                    NumPfh_pfhr IN @NumPfh_pfhr";

            // Dapper cuts each row at the columns named Num_pfhp and Cod_pes. Columns before
            // Num_pfhp go to the apportionment, those from Num_pfhp up to Cod_pes, including
            // FormaDescr and TipoDescr, go to the payment, and the rest go to the person. The true
            // argument buffers all rows before returning.
            var result = UAUConnection.Query<PendenciaFinanceiraHCMRateio, PendenciaFinanceiraHCMPagamento, Pessoas, PendenciaFinanceiraHCMRateio>(query, (item, pagItem, pessoa) =>
            {
                 // An unmatched LEFT JOIN can hand a null part to the lambda, and these checks
                 // then leave the entity's property as it was instead of setting it to null.
                 if (pagItem != null)
                {
                    item.Pagamento = pagItem;
                }

                if (pessoa != null)
                {
                    item.FornecedorObj = pessoa;
                }

                // Each joined row yields its own item, so rows sharing one Num_pfhr are not merged
                // into one object.
                return item;
            }, new { NumPfh_pfhr = numPfh_pfhr }, UAUTransaction, true, "Num_pfhp, Cod_pes");

            return result;
        }

        /// <summary>
        /// Of the given pending items, those with apportionments still to process: status 0, 1 or
        /// 3, as for the pending items themselves (2 is processed).
        /// </summary>
        public IEnumerable<int> ObtenhaIdsPendFinanceiraNaoProcessadasComRateio(IEnumerable<int> numPfh_pfhr)
        {
            // DISTINCT returns each pending id once, even when several of its apportionments match
            // the status filter.
            var query = @"SELECT DISTINCT NumPfh_pfhr
                     FROM PendenciaFinanceiraHCMRateio
                     WHERE NumPfh_pfhr IN @NumPfh_pfhr
                        AND Status_pfhr IN (0, 1, 3)";

            return UAUConnection.Query<int>(query, new { NumPfh_pfhr = numPfh_pfhr }, UAUTransaction);
        }

        public void Delete(string idProc, string numEmp)
        {
            // Apportionments are matched to pending items by title number (NumTit) rather than by
            // pending id. Only pending items of the given process and HCM company count.
            var queryBuilder = new StringBuilder();

            queryBuilder.AppendLine(@"DELETE pfhr");
            queryBuilder.AppendLine(@"FROM PendenciaFinanceiraHCMRateio pfhr");
            queryBuilder.AppendLine(@"INNER JOIN PendenciaFinanceiraHCM pfh ON pfh.NumTit_pfh = pfhr.NumTit_pfhr");
            queryBuilder.AppendLine(@"WHERE IdProc_pfh = @IdProc and EmpresaHCM_pfh = @NumEmp");

            UAUConnection.Execute(queryBuilder.ToString(), new { IdProc = idProc, NumEmp = numEmp }, UAUTransaction);
        }

        public void DeletePorIdPendencia(int idPendencia)
        {
            // Payments must go first because their delete finds them through the apportionment
            // rows. Deleting the apportionments first would leave the payments unmatched and still
            // in place.
            RemoverPendenciaFinanceiraHCMPagamento(idPendencia);
            RemoverPendenciaFinanceiraHCMRateio(idPendencia);
        }

        private void RemoverPendenciaFinanceiraHCMPagamento(int idPendencia)
        {
            // The join chain from payment to apportionment to pending item limits the delete to
            // payments belonging to apportionments of the given pending item.
            var query = @"
                        DELETE pfhg
                        FROM PendenciaFinanceiraHCMPagamento pfhg
                        INNER JOIN PendenciaFinanceiraHCMRateio pfhr ON pfhr.Num_pfhr = pfhg.NumPfhr_pfhp
                        INNER JOIN PendenciaFinanceiraHCM pfh ON pfh.Num_pfh = pfhr.NumPfh_pfhr
                        WHERE pfh.Num_pfh = @Num_Pfh";

            UAUConnection.Execute(query, new { Num_Pfh = idPendencia }, UAUTransaction);
        }

        /// <summary>
        /// Apportionments are matched by NumPfh_pfhr, the same link the previous step used
        /// to select their payments.
        /// </summary>
        private void RemoverPendenciaFinanceiraHCMRateio(int idPendencia)
        {
            var query = @"
                        DELETE pfhr
                        FROM PendenciaFinanceiraHCMRateio pfhr
                        INNER JOIN PendenciaFinanceiraHCM pfh ON pfh.Num_pfh = pfhr.NumPfh_pfhr
                        WHERE pfh.Num_pfh = @Num_Pfh";

            UAUConnection.Execute(query, new { Num_Pfh = idPendencia }, UAUTransaction);
        }
    }
}
