/*
 * Reads and writes the impersonation integration: one Integracao header found by the
 * UserImpersonate name and its IntegracaoConfig rows, linked through NumInt_intc. Each write runs
 * inside the thread's TransactionMgr transaction and commits after all its statements. On any
 * exception it rolls back and rethrows, so the header and its rows change together.
 */
using System;
using System.Text;
using Talledex.UAU.Repositorio;
using static Talledex.UAU.Repositorio.Integracao;
using Talledex.UAU.DAL;
using UAUADODB;
using System.Collections.Specialized;

namespace Talledex.UAU.Seguranca.Impersonate
{
    internal class ImpersonateRepository
    {
        /// <summary>
        /// Returns the loaded header data, or null when no row has the UserImpersonate name.
        /// </summary>
        public IntegracaoInfo ConsultarImpersonate()
        {
            Integracao integracao = new Integracao();
            integracao.Where.Nome_int.Value = ChavesIntegracao.UserImpersonate;
            integracao.Query.Load("AND");

            if (integracao.RowCount > 0)
                return integracao.GetInfoData();
            else
                return null;
        }

        /// <summary>
        /// Returns null, not an empty array, when the header has no rows.
        /// </summary>
        public IntegracaoConfigInfo[] ConsultarConfigImpersonate(IntegracaoInfo info)
        {
            IntegracaoConfig configs = new IntegracaoConfig();
            configs.Where.NumInt_intc.Value = info.Num_int;
            configs.Query.Load("AND");

            if (configs.RowCount > 0)
                return configs.GetToList<IntegracaoConfigInfo>().ToArray();
            else
                return null;
        }

        public int InserirImpersonate(IntegracaoInfo integracao, IntegracaoConfigInfo[] configs)
        {
            int retorno;
            TransactionMgr tmgr = TransactionMgr.ThreadTransactionMgr();

            try
            {
                tmgr.BeginTransaction();

                Integracao integ = new Integracao();
                // Insert returns the new header id, which becomes the method's result and each
                // row's NumInt_intc.
                retorno = ((_Integracao)integ).Insert(integracao);

                foreach (IntegracaoConfigInfo item in configs)
                {
                    IntegracaoConfig config = new IntegracaoConfig();
                    item.NumInt_intc = retorno;
                    // The passed objects are changed in place: each gets the header id and its own
                    // new id in Num_intc.
                    item.Num_intc = ((_IntegracaoConfig)config).Insert(item);
                }

                tmgr.CommitTransaction();
            }
            catch (Exception)
            {
                tmgr.RollbackTransaction();
                throw;
            }


            return retorno;
        }

        public void AlterarImpersonate(IntegracaoInfo integracao, IntegracaoConfigInfo[] configs)
        {
            TransactionMgr tmgr = TransactionMgr.ThreadTransactionMgr();

            try
            {
                tmgr.BeginTransaction();

                // The header and rows are altered as given, so their Num_intc and Num_int values
                // must already identify stored rows.
                Integracao integ = new Integracao();
                ((_Integracao)integ).Alter(integracao);

                foreach (IntegracaoConfigInfo item in configs)
                {
                    IntegracaoConfig config = new IntegracaoConfig();
                    ((_IntegracaoConfig)config).Alter(item);
                }

                tmgr.CommitTransaction();
            }
            catch (Exception)
            {
                tmgr.RollbackTransaction();
                throw;
            }
        }

        public void ExcluirImpersonate(int idIntegracao)
        {
            TransactionMgr tmgr = TransactionMgr.ThreadTransactionMgr();

            try
            {
                tmgr.BeginTransaction();

                Integracao integ = new Integracao();

                StringBuilder query = new StringBuilder();
                // Rows are deleted before the header, so no IntegracaoConfig row is left pointing
                // at a removed header. The integer id is formatted directly into the SQL text.
                query.AppendLine("DELETE FROM IntegracaoConfig ")
                    .AppendLine(string.Format("WHERE NumInt_intc = {0}", idIntegracao));

                int recordAffected = 0;
                ListDictionary parameter = new ListDictionary();

                integ.ExecuteSql(query.ToString(), ref parameter, CommandTypeEnum.adCmdText, ref recordAffected);

                // The header is removed by its id inside the same transaction as the row delete.
                Integracao config = new Integracao();
                ((_Integracao)config).Delete(idIntegracao);

                tmgr.CommitTransaction();
            }
            catch (Exception)
            {
                tmgr.RollbackTransaction();
                throw;
            }
        }
    }
}
