/*
 * Stores Pix charge transactions and their installments through the Dao entity classes, and runs
 * raw SQL lookups whose rows are mapped onto caller-chosen types. Writes go through the thread's
 * TransactionMgr. Adicionar stores the header and then either sale installments or proposal
 * installments, depending on TipoTransacao_Ptc. Processar wraps Atualizar and, for a concluded
 * status, the payment receipt in one transaction. The Dao objects and the result object are
 * created once per repository, and the methods share these instances. SQL text is assembled by
 * hand, and string values pass through EscaparTexto.
 */
using System;
using System.Text;
using System.Collections.Generic;

using Dao = Talledex.UAU.Repositorio;
using DTO = Talledex.UAU.Cobranca.Services.Modelos;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;

using Talledex.UAU.Cobranca.Services.Interfaces;
using Talledex.UAU.DAL;
using Talledex.UAU.Cobrancas.Services.Modelos;
using Talledex.UAU.Helpers;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Cobrancas.Services.Data
{
    using Data = Talledex.UAU.Cobrancas.Services.Dominios;

    public class TransacaoPixRepository : ITransacaoPixRepository
    {
        readonly Dao.PixTransacaoCob _pixTransacao;
        readonly Dao.PixTransacaoCobParcelas _pixTransacaoCobParcelas;
        readonly Dao.PixTransacaoCobParcelasProposta _pixTransacaoCobParcelasProposta;

        private IReceberCobranca _receberCobranca;
        /// <summary>
        /// This single result object is handed back by Adicionar and Atualizar. Each call resets
        /// Sucesso to true but does not clear Mensagens, so messages from earlier failures stay on
        /// it.
        /// </summary>
        private IResultado _resultado;

        private Dao.Eventos _logEventos;

        public TransacaoPixRepository()
        {
            _pixTransacao = new Dao.PixTransacaoCob();
            _pixTransacaoCobParcelas = new Dao.PixTransacaoCobParcelas();
            _pixTransacaoCobParcelasProposta = new Dao.PixTransacaoCobParcelasProposta();
            // The payment receipt service is resolved from the service factory at construction and
            // is used only by ReceberPagamentoCobranca.
            _receberCobranca = FabricaServicos.CriarInstanciaObjeto<IReceberCobranca>();
            _logEventos = new Dao.Eventos();

            _resultado = new Resultado();
        }

        public IResultado Adicionar(Data.TransacaoPix transacao)
        {
            var trans = TransactionMgr.ThreadTransactionMgr();
            try
            {
                _resultado.Sucesso = true;

                trans.BeginTransaction();

                // The registering user falls back to "Suporte" when the security context has no
                // user.
                transacao.UsrCad_ptc = ContextoSeguranca.UsuarioUAU == null ? "Suporte" : ContextoSeguranca.UsuarioUAU;
                var id = _pixTransacao.Insert(transacao);

                // If Insert returns an id of zero or less, no installments are written, yet the
                // transaction still commits and Sucesso stays true.
                if (id > 0)
                {
                    // TipoTransacao_Ptc false selects Parcelas and true selects ParcelasProposta.
                    // Each child gets the new header id as its foreign key before it is inserted.
                    if (!transacao.TipoTransacao_Ptc)
                    {
                        foreach (var param in transacao.Parcelas)
                        {
                            param.Id_Ptc = id;
                            AdicionarParcela(param);
                        }
                    }
                    else
                    {
                        foreach (var param in transacao.ParcelasProposta)
                        {
                            param.IdPtc_Ptcpp = id;
                            AdicionarParcelaProposta(param);
                        }
                    }
                }

                // The header and its installments commit together, so a failed installment insert
                // rolls back the header as well.
                trans.CommitTransaction();

                return _resultado;
            }
            catch (Exception ex)
            {
                trans.RollbackTransaction();
                _resultado.Sucesso = false;
                _resultado.Mensagens.AppendLine(ex.Message);
                return _resultado;
            }
        }

        public IResultado Atualizar(Data.TransacaoPix transacao)
        {
            var trans = TransactionMgr.ThreadTransactionMgr();
            try
            {
                _resultado.Sucesso = true;

                trans.BeginTransaction();

                // Alter writes only the header row; installments are left as they are.
                _pixTransacao.Alter(transacao);

                trans.CommitTransaction();

                return _resultado;
            }
            catch (Exception ex)
            {
                trans.RollbackTransaction();
                _resultado.Sucesso = false;
                _resultado.Mensagens.AppendLine(ex.Message);
                return _resultado;
            }
        }

        /// <summary>
        /// The id argument is matched against Txid_Ptc, not the numeric Id_Ptc. Children are loaded
        /// only when GetToItem returns an object, and then exactly one of Parcelas or
        /// ParcelasProposta is filled, using the same TipoTransacao_Ptc flag as Adicionar.
        /// </summary>
        public Data.TransacaoPix ObterPorId(string id)
        {
            // This lookup uses a fresh Dao object instead of the shared _pixTransacao field.
            var pix = new Dao.PixTransacaoCob();
            pix.Where.Txid_Ptc.Value = id;
            pix.Query.Load();

            var dado = new Data.TransacaoPix();
            dado = pix.GetToItem<Data.TransacaoPix>(null);

            if (dado != null)
            {
                if (!dado.TipoTransacao_Ptc)
                {
                    var parcelas = new Dao.PixTransacaoCobParcelas();
                    parcelas.Where.Id_Ptc.Value = dado.Id_Ptc;
                    parcelas.Query.Load();
                    dado.Parcelas = parcelas.GetToList<Data.ParcelaPix>();
                }
                else
                {
                    var parcelasProposta = new Dao.PixTransacaoCobParcelasProposta();
                    parcelasProposta.Where.IdPtc_Ptcpp.Value = dado.Id_Ptc;
                    parcelasProposta.Query.Load();
                    dado.ParcelasProposta = parcelasProposta.GetToList<Data.ParcelaPropostaPix>();
                }
            }

            return dado;
        }

        public IEnumerable<Data.TransacaoPix> ObterTodos()
        {
            // LoadAll brings every header row, without installments.
            _pixTransacao.LoadAll();
            return _pixTransacao.GetToList<Data.TransacaoPix>();
        }

        public IEnumerable<Data.ParcelaPix> ObterParcelas(long idTransacao)
        {
            _pixTransacaoCobParcelas.Where.Id_Ptc.Value = idTransacao;
            _pixTransacaoCobParcelas.Query.Load();
            return _pixTransacaoCobParcelas.GetToList<Data.ParcelaPix>();
        }

        public Data.ParcelaPix ObterParcelaPorId(long idParcela)
        {
            _pixTransacaoCobParcelas.LoadByPrimaryKey(idParcela);
            // The as cast yields null if GetInfoData returns anything other than a ParcelaPix.
            return _pixTransacaoCobParcelas.GetInfoData() as Data.ParcelaPix;
        }

        public void AdicionarParcela(Data.ParcelaPix parcela)
        {
            _pixTransacaoCobParcelas.Insert(parcela);
        }

        public void AdicionarParcelaProposta(Data.ParcelaPropostaPix parcelaProposta)
        {
            _pixTransacaoCobParcelasProposta.Insert(parcelaProposta);
        }

        public void AtualizarParcela(Data.ParcelaPix parcela)
        {
            _pixTransacaoCobParcelas.Alter(parcela);
        }

        public IResultado ReceberPagamentoCobranca(Data.TransacaoPix transacao)
        {
            // Both installment lists are passed as they stand on the transaction, so the receipt
            // service gets whichever one the caller or ObterPorId filled.
            return _receberCobranca.RealizarRecebimentoDaCobranca(transacao, transacao.Parcelas, transacao.ParcelasProposta);
        }

        public List<T> ObterItensDaVenda<T>(int empresa, string obra, int venda)
        {
            // Numeric arguments are formatted straight into the script, while obra is quoted after
            // EscaparTexto, e.g. a'b becomes 'a''b'. The WHERE 1 = 2 belongs only to the
            // ItensRecebidas branch of the union, so that branch adds no rows and only ItensVenda
            // items are joined. Sales are still matched in both Vendas and VendasRecebidas. The
            // Unidade and Empreendimento aliases are the columns mapped onto T.
            var sql = new StringBuilder()
                .AppendLine("DECLARE @Empresa AS SMALLINT")
                .AppendLine("DECLARE @Venda AS INT")
                .AppendLine("DECLARE @Obra AS VARCHAR(5)")
                .AppendLine(string.Format("SET @Empresa = {0}", empresa))
                .AppendLine(string.Format("SET @Venda = {0}", venda))
                .AppendLine(string.Format("SET @Obra = '{0}'", EscaparTexto(obra)))
                .AppendLine("SELECT UnidadePer.Identificador_unid [Unidade], PrdSrv.Descricao_psc [Empreendimento]")
                .AppendLine("FROM (")
                .AppendLine("    SELECT * FROM ItensVenda WITH (NOLOCK)")
                .AppendLine("    UNION")
                .AppendLine("    SELECT * FROM ItensRecebidas WITH (NOLOCK)")
                .AppendLine("    WHERE 1 = 2")
                .AppendLine(") AS ItensVenda")
                .AppendLine("    INNER JOIN PrdSrv WITH (NOLOCK)")
                .AppendLine("        ON ItensVenda.Produto_Itv = PrdSrv.NumProd_psc")
                .AppendLine("    INNER JOIN (")
                .AppendLine("        SELECT Empresa_ven, Obra_ven, Num_ven, Data_Ven, ValorTot_ven, Cliente_ven, TipoVenda_Ven, Status_Ven, DataCancel_Ven")
                .AppendLine("        FROM Vendas WITH (NOLOCK)")
                .AppendLine("        UNION")
                .AppendLine("        SELECT Empresa_vrec, Obra_vrec, Num_vrec, Data_vrec, ValorTot_vrec, Cliente_vrec, TipoVenda_vrec, Status_VRec, DataCancel_Vrec")
                .AppendLine("        FROM VendasRecebidas WITH (NOLOCK)")
                .AppendLine("    ) AS Vendas ON ItensVenda.Empresa_itv = Vendas.Empresa_ven")
                .AppendLine("           AND ItensVenda.Obra_Itv = Vendas.Obra_Ven")
                .AppendLine("           AND ItensVenda.NumVend_Itv = Vendas.Num_Ven")
                .AppendLine("    LEFT JOIN UnidadePer WITH (NOLOCK) ON ItensVenda.Empresa_itv = UnidadePer.Empresa_unid")
                .AppendLine("           AND ItensVenda.Produto_Itv = UnidadePer.Prod_unid")
                .AppendLine("           AND ItensVenda.CodPerson_Itv = UnidadePer.NumPer_unid")
                .AppendLine("    LEFT JOIN UnidadeDetalhe WITH (NOLOCK) ON UnidadePer.Empresa_unid = UnidadeDetalhe.Empresa_udt")
                .AppendLine("           AND UnidadePer.Prod_unid = UnidadeDetalhe.Prod_udt")
                .AppendLine("           AND UnidadePer.NumPer_unid = UnidadeDetalhe.NumPer_udt")
                .AppendLine("    LEFT JOIN CategoriaStatusUnidadePer WITH (NOLOCK) ON UnidadePer.NumCategStatus_unid = CategoriaStatusUnidadePer.Num_csup")
                .AppendLine("WHERE Vendas.Empresa_ven = @Empresa")
                .AppendLine("      AND Vendas.Num_Ven = @Venda")
                .AppendLine("      AND Vendas.Obra_Ven = @Obra");
                

            System.Collections.Specialized.ListDictionary list = null;
            // The header Dao runs the script, and GetToList maps the rows it loaded onto T.
            _pixTransacao.LoadFromSqlRepository(sql.ToString(), ref list);
            return _pixTransacao.GetToList<T>();
        }

        public List<T> ObterItensDaProposta<T>(int numeroProposta)
        {
            // The proposal number is formatted into the script as an int. INNER JOINs to
            // UnidadePer and PropostaVenda drop items without a unit or a proposal record, while
            // the product description comes through a LEFT JOIN and may be absent.
            var sql = new StringBuilder()
                .AppendLine("DECLARE @NumProp AS INT")
                .AppendLine(string.Format("SET @NumProp = {0}", numeroProposta))
                .AppendLine("SELECT [UnidadePer].[Identificador_unid] AS [Unidade],  [PrdSrv].[Descricao_psc] AS  [Empreendimento]")
                .AppendLine("FROM   PropostaItens")
                .AppendLine("INNER JOIN [UnidadePer] AS [UnidadePer]")
                .AppendLine("   ON  [PropostaItens].[Empresa_pit] = [UnidadePer].[Empresa_unid] ")
                .AppendLine("   AND [PropostaItens].[Prod_pit] = [UnidadePer].[Prod_unid]")
                .AppendLine("   AND [PropostaItens].[NumPer_pit] = [UnidadePer].[NumPer_unid]")
                .AppendLine("LEFT JOIN [PrdSrv] AS [PrdSrv]")
                .AppendLine("   ON  [PropostaItens].[Prod_pit] = [PrdSrv].[NumProd_psc] ")
                .AppendLine("INNER JOIN [PropostaVenda] AS [PropostaVenda]")
                .AppendLine("   ON  [PropostaItens].[NumProp_pit] = [PropostaVenda].[NumProp_pven]")
                .AppendLine("WHERE  [PropostaItens].[NumProp_pit] = @NumProp");

            System.Collections.Specialized.ListDictionary list = null;
            _pixTransacao.LoadFromSqlRepository(sql.ToString(), ref list);
            return _pixTransacao.GetToList<T>();
        }

        public void GravarLogErros(Talledex.UAU.Cobranca.Services.Dominios.LogEventos log)
        {
            // The log's user is overwritten with the current user, or "Suporte" when there is
            // none, before insertion.
            log.Usuario_ev = ContextoSeguranca.UsuarioUAU == null ? "Suporte" : ContextoSeguranca.UsuarioUAU;
            _logEventos.Insert(log);
        }



        public void Dispose()
        {
            // Dispose releases nothing of its own; it only suppresses finalization.
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Atualizar's own begin, commit and rollback run on the same thread TransactionMgr that is
        /// begun here.
        /// </summary>
        public IResultado Processar(Data.TransacaoPix transacao)
        {
            IResultado resultado = new Resultado();
            TransactionMgr trans = TransactionMgr.ThreadTransactionMgr();
            try
            {

                trans.BeginTransaction();

                // If the update fails, Atualizar has already rolled back, and its result, with
                // Sucesso false, is returned as is.
                IResultado resultadoUpdate = Atualizar(transacao);
                if (resultadoUpdate.Sucesso == false)
                {
                    trans.RollbackTransaction();
                    return resultadoUpdate;
                }

                // An unknown status code gives null. In that case the update is committed, and a
                // new Resultado is returned without Sucesso being set here.
                var status = DTO.StatusProcessamento.EnStatusProcessamento.BuscarPorCodigo(transacao.StatusPixCob_Ptc);

                // For a missing or non-CONCLUIDA status, only the update is committed and the
                // receipt step below is skipped.
                if (status == null || !status.Descricao.Equals("CONCLUIDA"))
                {
                    trans.CommitTransaction();
                }
                if (status != null)
                {
                    if (status.Descricao.Equals("CONCLUIDA"))
                    {
                        // On CONCLUIDA, the receipt result decides the outcome: commit when it
                        // succeeds, rollback otherwise.
                        resultado = ReceberPagamentoCobranca(transacao);

                        if (resultado.Sucesso)
                        {
                            trans.CommitTransaction();
                        }
                        else
                        {
                            trans.RollbackTransaction();
                        }
                    }
                }
                // Whenever the status code was found, Sucesso is forced to true, even after a
                // failed receipt was rolled back. The receipt's messages remain on the returned
                // object.
                if (status!= null)
                {
                    resultado.Sucesso = true;
                }


                return resultado;
            }
            catch (Exception)
            {
                // Unlike Adicionar and Atualizar, this method rolls back and then rethrows the
                // exception to the caller.
                trans.RollbackTransaction();
                throw;
            }
        }



        public List<T> ObterDtoConsulta<T>(string txIds)
        {

            // txIds is a comma-separated list that MontarListaTexto turns into quoted SQL
            // literals. The column aliases are the names mapped onto T.
            var sql = new StringBuilder()
                .AppendLine("SELECT T.BancoPixEmissor_ptc [CodigoBanco]")
                .AppendLine("       ,T.EmpresaPixEmissor_ptc [CodigoEmpresa]")
                .AppendLine("       ,T.NumPadraoCob_Ptc [CodigoPadraoCobranca]")
                .AppendLine("       ,T.Txid_Ptc [TxId]")
                .AppendLine("       ,T.StatusPixCob_Ptc [Status]")
                .AppendLine("FROM   PixTransacaoCob T")
                .AppendLine("WHERE  T.Txid_Ptc IN (" + MontarListaTexto(txIds) + ")");

            System.Collections.Specialized.ListDictionary list = null;
            _pixTransacao.LoadFromSqlRepository(sql.ToString(), ref list);
            return _pixTransacao.GetToList<T>();

        }

        public List<T> ConsultarPixPorParcela<T>(List<DTO.DTOChaveParcela> listaParcelas)
        {
            string SQL = string.Empty;
            // The WHERE clause opens with (1=0) so each parcel can be appended as an OR group.
            // With two parcels it reads ((1=0) OR (first) OR (second)); with an empty list it
            // stays ((1=0)) and returns no rows.
            SQL = @"
                        SELECT dbo.PixTransacaoCobParcelas.Obra_Ptcp [Obra]
                             , dbo.PixTransacaoCobParcelas.NumVend_Ptcp [NumeroVenda]
                             , dbo.PixTransacaoCobParcelas.NumParc_Ptcp [NumeroParcela]
                             , dbo.PixTransacaoCobParcelas.NumParcGer_Ptcp [NumeroParcelaGeral]
                             , dbo.PixTransacaoCobParcelas.Tipo_Ptcp [TipoParcela]
                             , PixTransacaoCob.Txid_Ptc [TxId]
                             , PixTransacaoCob.BancoPixEmissor_ptc [CodigoBanco]
                             , PixTransacaoCob.EmpresaPixEmissor_ptc [CodigoEmpresa]
                             , PixTransacaoCob.NumPadraoCob_Ptc [CodigoPadraoCobranca]
                             , PixTransacaoCob.StatusPixCob_Ptc [Status]
                        FROM   PixTransacaoCob
                        INNER JOIN dbo.PixTransacaoCobParcelas
                           ON  dbo.PixTransacaoCobParcelas.Id_Ptc = PixTransacaoCob.Id_Ptc
                        
                        WHERE ( (1=0)  ";

            for (int i = 0; i < listaParcelas.Count; i++)
            {
                // Empresa and the numeric fields are inserted unquoted, while Obra and TipoParcela
                // are escaped and quoted.
                string SQLSUB = string.Format(@"
                           OR (PixTransacaoCobParcelas.Empresa_Ptcp    = {0}
                           AND PixTransacaoCobParcelas.Obra_Ptcp       = '{1}'
                           AND PixTransacaoCobParcelas.NumVend_Ptcp    = {2}
                           AND PixTransacaoCobParcelas.NumParc_Ptcp    = {3}
                           AND PixTransacaoCobParcelas.NumParcGer_Ptcp = {4}
                           AND PixTransacaoCobParcelas.Tipo_Ptcp       = '{5}')

                                                        ", listaParcelas[i].Empresa
                                                        , EscaparTexto(listaParcelas[i].Obra)
                                                        , listaParcelas[i].NumeroVenda
                                                        , listaParcelas[i].NumeroParcela
                                                        , listaParcelas[i].NumeroParcelaGeral
                                                        , EscaparTexto(listaParcelas[i].TipoParcela));
                SQL += SQLSUB;

            }
            SQL += ")";

            System.Collections.Specialized.ListDictionary list = null;
            _pixTransacao.LoadFromSqlRepository(SQL.ToString(), ref list);
            return _pixTransacao.GetToList<T>();

        }

        private static string EscaparTexto(object valor)
        {
            // Doubles single quotes so a value can sit inside a SQL string literal, e.g. a'b
            // becomes a''b. Convert.ToString turns a null value into an empty string.
            return Convert.ToString(valor).Replace("'", "''");
        }

        private static string MontarListaTexto(string valores)
        {
            var itens = new List<string>();
            // Example: "a, 'b'" splits into "a" and " 'b'", trimming spaces and surrounding quotes
            // gives a and b, and the result is 'a','b'. A null or empty input yields a single
            // empty literal ''.
            foreach (var item in (valores ?? string.Empty).Split(','))
            {
                var valor = item.Trim().Trim('\'');
                itens.Add("'" + EscaparTexto(valor) + "'");
            }
            return string.Join(",", itens);
        }

    }

}
