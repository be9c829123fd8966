/*
 * Rebuilds the LGPD configuration tables from the fiscal layouts and from the table and column map
 * defined in code. ExecutarScriptManutencaoMapaLayouts runs two generated scripts in one
 * transaction. The first script upserts a ConfigObrigacaoLGPD row for each layout from
 * LayoutFiscal.GetLayouts and empties ConfigLGPD. The second inserts a ConfigLGPD row for each
 * table, column and classification held in _mapaFiscal. The order matters, because the DELETE in
 * the first script must run before the inserts of the second. The class serves both as the builder
 * and as the map entry type, whose entries carry Tabela, Coluna and LayoutFiscal.
 */
using Talledex.UAU.Repositorio;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Seguranca.LGPD
{
    public class MapaLayoutFiscal
    {        
        /// <summary>
        /// Filled by ConfigurarManutencao; its items are MapaLayoutFiscal entries that are read
        /// only through Tabela, Coluna and LayoutFiscal.
        /// </summary>
        private List<MapaLayoutFiscal> _mapaFiscal = new List<MapaLayoutFiscal>();

        public MapaLayoutFiscal()
        {
            LayoutFiscal = new LayoutFiscal();
        }

        internal MapaLayoutFiscal(string tabela, string coluna, LayoutFiscal layoutFiscal)
        {
            Tabela = tabela;
            Coluna = coluna;
            LayoutFiscal = layoutFiscal;
        }

        #region Atributos

        internal string Tabela { get; private set; }
        internal string Coluna { get; private set; }
        internal LayoutFiscal LayoutFiscal { get; private set; }

        #endregion

        #region Métodos

        /// <summary>
        /// Each Configurar call appends entries for one layout. _mapaFiscal is cleared first,
        /// so calling this again rebuilds the map without duplicates.
        /// </summary>
        private void ConfigurarManutencao()
        {
            _mapaFiscal.Clear();
            ConfiguracaoClassificacao.ConfigurareSocial(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarRAIS(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarDIMOB(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarDIRF(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarCAGED(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarSEFIP(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarREINF(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarECF(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarECD(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarEFDContribuicao(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarEFD_ICMS_IPI(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarNFe(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarBoleto(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarSPC(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarCobranca(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarContrato(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarPagamento(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarSeguroDesemprego(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarNIS(_mapaFiscal);
            ConfiguracaoClassificacao.ConfigurarBeneficio(_mapaFiscal);

            ConfiguracaoClassificacao.ConfigurarGRRF(_mapaFiscal);

            ConfiguracaoClassificacao.ConfigurarQualificacao(_mapaFiscal);
        }

        private StringBuilder GetScriptManutencaoLayoutFiscal()
        {
            var layouts = LayoutFiscal.GetLayouts();
            var _script = new StringBuilder();
            var repObrigacao = new ConfigObrigacaoLGPD();

            // Turns on explicit identity inserts only when ConfigObrigacaoLGPD has an identity
            // column, so the INSERT below can write Cod_colgpd with the layout ID.
            _script.AppendLine("IF EXISTS(SELECT OBJECT_NAME(OBJECT_ID) ,NAME AS Campo FROM sys.identity_columns WHERE OBJECT_NAME(OBJECT_ID) = 'ConfigObrigacaoLGPD') SET IDENTITY_INSERT ConfigObrigacaoLGPD ON;");
            // Empties the whole mapping table; the second script refills it, and both scripts run
            // inside the same transaction.
            _script.AppendLine("DELETE FROM ConfigLGPD;");
            layouts.ForEach(x =>
            {
                // Single quotes are doubled for the SQL literal, so O'X becomes O''X.
                var nome = x.Nome?.Replace("'", "''");
                // Existence is checked while the script is built, not when it runs: a layout whose
                // ID already has a row gets an UPDATE of its name, and any other layout gets an
                // INSERT with that ID.
                repObrigacao.LoadByPrimaryKey(x.ID);
                if (repObrigacao.RowCount > 0)
                    _script.AppendLine($"UPDATE ConfigObrigacaoLGPD SET Nome_colgpd = '{nome}' WHERE Cod_colgpd = {x.ID}; ");
                else
                    _script.AppendLine($"INSERT INTO ConfigObrigacaoLGPD ( Cod_colgpd, Nome_colgpd ) VALUES ({x.ID}, '{nome}'); ");
            });

            return _script;
        }

        private StringBuilder GetScriptManutencaoMapaLayoutFiscal()
        {
            var _colunas = "Tabela_clgpd, Campo_clgpd, CodObrigacao_clgpd, Classificacao_clgpd";
            var _script = new StringBuilder();

            ConfigurarManutencao();
            _mapaFiscal.ForEach(m =>
            {
                var tabela = m.Tabela?.Replace("'", "''");
                var coluna = m.Coluna?.Replace("'", "''");
                m.LayoutFiscal.Classificacao.ToList().ForEach(c =>
                {
                    // Writes one row per classification: an entry with two classification siglas
                    // yields two INSERTs for the same table and column.
                    _script.AppendLine($"INSERT INTO ConfigLGPD ( {_colunas} ) VALUES ('{tabela}', '{coluna}', {m.LayoutFiscal.ID}, '{c.Sigla}');");
                });
            });

            return _script;
        }

        public void ExecutarScriptManutencaoMapaLayouts()
        {
            var transaction = DAL.TransactionMgr.ThreadTransactionMgr();

            try
            {
                System.Collections.Specialized.ListDictionary parameters = new System.Collections.Specialized.ListDictionary();
                DAL.SqlClientEntity bsiEntity = new DAL.SqlClientEntity();
                int reg = 0;
                parameters = null;
                // Both scripts below share this transaction and the null parameter list.
                transaction.BeginTransaction();

                String sqlManutObrigacao = GetScriptManutencaoLayoutFiscal().ToString();
                bsiEntity.ExecuteSql(sqlManutObrigacao, ref parameters, UAUADODB.CommandTypeEnum.adCmdText, ref reg);

                String sqlManutMapaLayout = GetScriptManutencaoMapaLayoutFiscal().ToString();
                bsiEntity.ExecuteSql(sqlManutMapaLayout, ref parameters, UAUADODB.CommandTypeEnum.adCmdText, ref reg);

                transaction.CommitTransaction();
            }
            catch (Exception ex)
            {
                // A failure in either script rolls back both, so the DELETE from the first script
                // never stays committed without the second script's rows.
                transaction.RollbackTransaction();

                throw ex;
            }
        }
    }

    #endregion
}
