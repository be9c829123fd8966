/*
 * Deletes cost ("custa") parcels from sales contracts and validates a deletion request before it
 * runs. A caller first uses ValidarPermissoes and ValidarDadosRequest, then passes the same list
 * of DTOs to ExcluirParcelaCusta. ExcluirParcelaCusta runs each existing parcel through a fixed
 * chain of deletions and status updates inside one unit of work, then commits and clears boletos
 * for the current user. The private helpers read sale, unit and company configuration through
 * separate units of work of their own, while every write script runs through the data-layer
 * service the caller passes in.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.ContratosVendas.Manutencao.Renegociacao;
using Talledex.UAU.ContratosVendas.Proxy;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;

namespace Talledex.UAU.ContratosVendas.VendasCustas
{
    /// <summary>
    /// Implements the costs-management interface and also resolves an IGerenciamentoCustasService
    /// from each unit of work for data access, so the same interface is used both as this service's
    /// contract and as its repository.
    /// </summary>
    public class GerenciamentoCustasService : Api.Client.Core.Servicos.RestSharp.ApiBase, Interfaces.IGerenciamentoCustasService
    {
        #region Propriedades
        
        /// <summary>
        /// Nome do programa para permissão do usuario
        /// </summary>
        public const string PROGRAMA_PERMISSAO = "FILANCCUSTAS";

        private const int OcorrenciaExclusaoBoleto_LancamentoDeCustas = 7;
        /// <summary>
        /// Occurrence code passed to AtualizarStatusRecebAuto for every deleted parcel, and to the
        /// Pix check for rows whose TipoParcela is "1".
        /// </summary>
        private const int OcorrenciaExclusaoBoleto_ExclusaoDeCustas = 20;

        /// <summary>
        /// Passed both to GravarHistoricoUnidVendas and GravarHistoricoUnidVendasRec and to
        /// RenegociacoesService.ExcluirDadosVenda as the reason for the status change.
        /// </summary>
        private const int EnumMensagemStatusUnidade_ManutencaoCusta = 10;

        /// <summary>
        /// Boleto type used by every validation and deletion call that takes a boleto type, and by
        /// the first ExcluiBoleto call after the commit.
        /// </summary>
        private const int TipoBoleto_Venda = 0;
        /// <summary>
        /// Used only by the second ExcluiBoleto call after the commit, so boletos of both types are
        /// cleared for the user.
        /// </summary>
        private const int TipoBoleto_Proposta = 1;

        /// <summary>
        /// Backing fields for the three proxies below; each is created by FabricaServicos on first
        /// access and then reused for the lifetime of this service instance.
        /// </summary>
        private IRenegociacaoProxy _renegociacaoProxyValue;
        private IContratosVendasProxy valueContratosVendasProxy;
        private IContratosVendaCompProxy valueContratosVendaCompProxy;

        private IRenegociacaoProxy _renegociacaoProxy
        {
            get
            {
                if (_renegociacaoProxyValue == null)
                    _renegociacaoProxyValue = FabricaServicos.CriarInstanciaObjeto<IRenegociacaoProxy>();
                return _renegociacaoProxyValue;
            }
        }

        private IContratosVendasProxy ContratosVendasProxy
        {
            get
            {
                if (valueContratosVendasProxy == null)
                {
                    valueContratosVendasProxy = FabricaServicos.CriarInstanciaObjeto<IContratosVendasProxy>();
                }

                return valueContratosVendasProxy;
            }
        }

        private IContratosVendaCompProxy ContratosVendaCompProxy
        {
            get
            {
                if (valueContratosVendaCompProxy == null)
                {
                    valueContratosVendaCompProxy = FabricaServicos.CriarInstanciaObjeto<IContratosVendaCompProxy>();
                }

                return valueContratosVendaCompProxy;
            }
        }
        
        #endregion

        public GerenciamentoCustasService() : base("")
        {
        }

        public IGerenciamentoCustasDto CreateNewDadosGerenciamentoCustas()
        {
            return  null;
        }

        
        /// <summary>
        /// Validar se o usuário possui permissão
        /// </summary>
        public bool ValidarPermissoes(short empresa, string obra, PermissaoAcesso permissao, out string mensagemRetorno)
        {
            string msgRetorno = string.Empty;
            
            // Both branches hand back the message the permission check produced; the boolean
            // result simply mirrors the check, so an empty message does not imply success.
            if (UAUPermissao.ValidarPermissaoSemAlerta(empresa, obra, PROGRAMA_PERMISSAO, permissao, out msgRetorno) == false)
            {
                mensagemRetorno = msgRetorno;
                return false;
            }

            mensagemRetorno = msgRetorno;
            return true;
        }
        
        /// <summary>
        /// Runs four checks in a fixed order and stops at the first failure: sale exists, parcel
        /// not already passed to the landlord, in-bank rules, not sent to SPC. Only the first
        /// offending row is reported in Mensagem. An empty list passes every check and returns true
        /// with an empty message.
        /// </summary>
        public bool ValidarDadosRequest(bool ExcluirParcelaBanco, List<IGerenciamentoCustasDto> Lista, out string Mensagem)
        {
            IGerenciamentoCustasDto dto;

            #region Valida se a venda informada existe

            // The Where below is enumerated by FirstOrDefault inside this using block, so every
            // VendaExiste query runs while the unit of work is still open.
            using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var Repository = unitOfWork.NewService<IContratosVendasService>();

                // Where is lazy and FirstOrDefault stops at the first match, so rows after the
                // first missing sale are never queried. The same short-circuit applies to each
                // check below.
                dto = Lista.Where(x => Repository.VendaExiste((short)x.Empresa, x.Obra, x.Venda) == false).FirstOrDefault();

                if (dto != null)
                {
                    Mensagem = string.Format("A Venda {0}, informada não existe.", dto.Venda);
                    return false;
                }
            }

            #endregion

            #region Valida se forem utilizados um parametro de parcela e acerto já repassado ao locador

            // Rows are checked with the proxy rather than the unit of work. A parcel with a
            // scheduled transfer to the landlord blocks the whole request.
            dto = Lista.Where(x =>
                ContratosVendasProxy.ExisteRepassePrevisto((short)x.Empresa, x.Obra, x.Venda, x.NumeroParcela, x.NumeroGeralParcela, x.TipoParcela.ToString())).FirstOrDefault();

            if (dto != null)
            {
                Mensagem = string.Format("Não será possível excluir a parcela {0} de custa/acerto,\n pois a parcela já foi repassada para o locador.", dto.NumeroParcela);
                return false;
            }

            #endregion

            #region Valida se forem utilizados parametro de parcela e acerto em banco e se a empresa aceita a opção de remover parcelas nesta situação

            // Only the first row found in bank is examined here; its company's configuration
            // decides for the whole request, and other in-bank rows of other companies are not
            // checked.
            dto = Lista.Where(x =>
                ContratosVendasProxy.ParcelaEstaEmBanco((short)x.Empresa, x.Obra, x.Venda, x.NumeroParcela, x.NumeroGeralParcela, x.TipoParcela.ToString())).FirstOrDefault();

            if (dto != null)
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var Repository = unitOfWork.NewService<IGerenciamentoCustasService>();
                    
                    // The company configuration is checked before the caller's flag. An in-bank
                    // parcel therefore passes only when the configuration returns true and
                    // ExcluirParcelaBanco is also true.
                    if (Repository.RetornaConfigParcelaBanco((short) dto.Empresa) == false)
                    {
                        Mensagem = "Não será permitido excluir valor de parcela com status (Em Banco), configuração no cadastro da empresa.";
                        return false;
                    }    
                }

                // With the configuration allowing it but ExcluirParcelaBanco false, the caller is
                // told to remove the linked boleto first.
                if (ExcluirParcelaBanco == false)
                {
                    Mensagem = string.Format("A parcela {0} (Empresa: {1}, Obra: {2}, Venda: {3}) está com status [Em Banco], ", dto.NumeroParcela, dto.Empresa, dto.Obra, dto.Venda) +
                               "será necessário excluir o boleto vinculado a ela, para gravar a exclusão.";
                    return false;
                }
            }

            #endregion

            #region Valida se forem utilizados parametro de parcela e acerto enviados para SPC

            // The SPC check always uses the sale boleto type.
            dto = Lista.Where(x => ContratosVendaCompProxy.ExisteParcelaEnviadaSPC((short)x.Empresa, x.Obra, x.Venda, x.NumeroParcela, x.NumeroGeralParcela, x.TipoParcela.ToString(), TipoBoleto_Venda)).FirstOrDefault();

            if (dto != null)
            {
                Mensagem = string.Format("Não será possíver excluir a parcela {0} de custa/acerto, pois a parcela foi enviada ao SPC.", dto.NumeroParcela);
                return false;
            }

            #endregion

            // Reached only when no row failed any of the checks above.
            Mensagem = string.Empty;
            return true;
        }
        
        
        /// <summary>
        /// Returns true even when some rows were skipped; skipped rows are listed in Mensagem, so
        /// callers must read the message as well as the result. The only false result is the
        /// single-parcel case found inside the loop, which returns before the commit is reached.
        /// Exceptions are rethrown unchanged.
        /// </summary>
        public bool ExcluirParcelaCusta(List<IGerenciamentoCustasDto> Lista, out string Mensagem)
        {
            try
            {
                string strRenegociacao = string.Empty;
                string strHistorico = string.Empty;
                string script = string.Empty;

                byte bytTipoVenda;

                // Rows whose cost parcel is not found and was not received; reported in the
                // message after the commit.
                List<IGerenciamentoCustasDto> listNaoExcluidas = new List<IGerenciamentoCustasDto>();
                // Rows whose cost parcel was already received; they are left untouched and
                // reported separately.
                List<IGerenciamentoCustasDto> listParcelasRecebidas = new List<IGerenciamentoCustasDto>();

                // Repository and RepositoryService come from this unit of work, so every write
                // made through them in the loop belongs to the transaction begun below.
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var Repository = unitOfWork.NewService<IGerenciamentoCustasService>();
                    var RepositoryService = unitOfWork.NewService<IContratosVendasService>();

                    // The transaction must be begun before the loop so that all per-row scripts
                    // are committed together at the end.
                    unitOfWork.Begin();

                    //Exclui Parcelas uma a uma
                    foreach (IGerenciamentoCustasDto linha in Lista)
                    {
                        // The existence check opens its own separate unit of work rather than
                        // using the transaction begun above.
                        if (VerificaSeAhCustaExiste(linha))
                        {
                            #region Exclui taxa vinculada ao parcela

                            // Scripts built by the proxies are returned as text and executed
                            // through Repository, which keeps them inside the current transaction.
                            script = ContratosVendaCompProxy.ExcluirTaxaDoBoleto((short)linha.Empresa, linha.Obra, linha.Venda, linha.NumeroParcela, linha.NumeroGeralParcela,
                                linha.TipoParcela.ToString(), TipoBoleto_Venda, string.Empty);
                            Repository.ExecutaQuery(script);

                            script = ContratosVendasProxy.DeletaDescontoImposto((short)linha.Empresa, linha.Obra, linha.Venda, linha.NumeroParcela, linha.NumeroGeralParcela,
                                linha.TipoParcela.ToString(), false, string.Empty);
                            Repository.ExecutaQuery(script);

                            #endregion

                            #region Exclui Prorrogações

                            // Extensions (prorrogações) are removed before the parcel itself is
                            // deleted below.
                            Repository.ExlcuirProrrogacoes((short)linha.Empresa, linha.Obra, linha.Venda, linha.NumeroParcela, linha.NumeroGeralParcela, linha.TipoParcela.ToString());
                            // Builds the comment key and text before DeleteContasReceber runs, so
                            // the lookup by parcel number happens while the parcel has not yet
                            // been removed. The key and text are passed to InserirComentario later
                            // in this iteration.
                            MontarComentarioVenda((short)linha.Empresa, linha.Obra, linha.Venda, linha.NumeroParcela, linha.NumeroGeralParcela, out strRenegociacao, out strHistorico);

                            #endregion

                            #region Deleta vinculo da nota fiscal

                            // Called with company, obra and sale only, with no parcel numbers.
                            RepositoryService.DeleteVinculoNotaVendaParcela((short)linha.Empresa, linha.Obra, linha.Venda);

                            #endregion

                            #region Exclui as parcelas

                            // The parcel is deleted only after its taxes, tax discounts,
                            // extensions and invoice link have been handled above.
                            Repository.DeleteContasReceber((short)linha.Empresa, linha.Obra, linha.Venda, linha.NumeroParcela, linha.NumeroGeralParcela);

                            #endregion

                            #region Suspende a recuperação

                            // The status-change script is built and executed first; the
                            // active-stage call that follows decides whether a further query is
                            // executed.
                            script = ContratosVendaCompProxy.AlterarStatusRecuperacao((short)linha.Empresa, linha.Obra, linha.Venda, linha.NumeroParcela, linha.TipoParcela.ToString(),
                                                                                    linha.NumeroGeralParcela, 2, false);
                            Repository.ExecutaQuery(script);
                            if (ContratosVendaCompProxy.AlterarEtapaAtivaDaRecuperacao((short)linha.Empresa, linha.Obra, linha.Venda, linha.NumeroParcela, linha.TipoParcela.ToString(), linha.NumeroGeralParcela,
                                ContextoSeguranca.UsuarioUAU, DateTime.Now.ToString("MM/dd/yyyy"), script, false))
                            {
                                Repository.ExecutaQuery(script);
                            }

                            #endregion

                            #region Insere ocorrência de exclusão de boleto

                            // Records the cost-deletion occurrence against the parcel's boleto,
                            // with zero for both numeric arguments and the current user as author.
                            script = ContratosVendaCompProxy.AtualizarStatusRecebAuto((short)linha.Empresa, linha.Obra, linha.Venda, linha.NumeroParcela, linha.NumeroGeralParcela,
                                                                                       linha.TipoParcela.ToString(), TipoBoleto_Venda, string.Empty, 0, 0,
                                                                                      OcorrenciaExclusaoBoleto_ExclusaoDeCustas, ContextoSeguranca.UsuarioUAU, false);
                            Repository.ExecutaQuery(script);

                            #endregion

                            #region Insere registro no comentário da venda

                            //realiza a inclusão do comentário na cobrança
                            ContratosVendaCompProxy.InserirComentario(strRenegociacao, strHistorico, DateTime.Now, ContextoSeguranca.UsuarioUAU.ToUpper(), (short)linha.Empresa);

                            #endregion

                            #region Exclui anexos da ocorrência

                            //para excluir os dados temos que montar a chave pesquisa 
                            strRenegociacao = string.Format("PARCVENDA {0}-{1}-{2}-{3}-{4}", linha.Venda, linha.NumeroParcela, linha.Obra, 
                                                            linha.TipoParcela.ToString(), linha.NumeroGeralParcela);

                            // Before this line strRenegociacao is reassigned from the sale comment
                            // key to the parcel key, e.g. Venda 12, parcela 3, obra "OB01", tipo
                            // "2", geral 5 gives "PARCVENDA 12-3-OB01-2-5"; note that obra comes
                            // after the parcel number.
                            short iEmpresa = (short)linha.Empresa;

                            //exclui os dados desta ocorrência
                            ContratosVendaCompProxy.ExcluirAnexos(strRenegociacao, out iEmpresa);
                            // iEmpresa is an out argument of ExcluirAnexos, so the value it
                            // assigns, not the row's company, is what this call receives.
                            ContratosVendaCompProxy.ExcluirOcorrenciaVinculada(strRenegociacao, ContextoSeguranca.UsuarioUAU, iEmpresa);

                            #endregion

                            #region Verifica se tem parcelas quitadas no banco de custa

                            //Verifica qual o tipo de venda
                            bytTipoVenda = (byte)Repository.RetornarTipoVenda((short)linha.Empresa, linha.Obra, linha.Venda);

                            // Branches on whether the sale has received cost parcels; the sale
                            // type read just above drives the rules inside.
                            if (Repository.RetornaParcelaCustasRecebidasExiste((short)linha.Empresa, linha.Obra, linha.Venda))
                            {
                                // Sale type 4 skips both the copy into the received tables and the
                                // status update below.
                                if (bytTipoVenda != 4)
                                {
                                    //-  valida se já existe registro repetido na tabela vendas_recebida, antes de realizar a cópia para evitar duplicidade de dados
                                    if (Repository.RetornarVendasRecebidas((short)linha.Empresa, linha.Obra, linha.Venda))
                                    {
                                        // The four copies run only when RetornarVendasRecebidas
                                        // returns true; each source that returns null is simply
                                        // not copied.
                                        var dtoVendas = Repository.RetornarVendas((short)linha.Empresa, linha.Obra, linha.Venda);
                                        if (dtoVendas != null)
                                        {
                                            Repository.IncluirVendasRecebidas(dtoVendas);
                                        }

                                        var dtoVendasCliente = Repository.RetornarVendaCliente((short)linha.Empresa, linha.Obra, linha.Venda);
                                        if (dtoVendasCliente != null)
                                        {
                                            Repository.IncluirVendasRecebidasClientes(dtoVendasCliente);
                                        }

                                        var dtoVendasLogParc = Repository.RetornarVendasLogParc((short)linha.Empresa, linha.Obra, linha.Venda);
                                        if (dtoVendasLogParc != null)
                                        {
                                            Repository.IncluirVendasRecebidasLogParc(dtoVendasLogParc);
                                        }

                                        var dtoItensVenda = Repository.RetornarItensVenda((short)linha.Empresa, linha.Obra, linha.Venda);
                                        if (dtoItensVenda != null)
                                        {
                                            Repository.IncluirItensRecebidas(dtoItensVenda);
                                        }
                                    }

                                    // Marks the sale as paid off (blnQuitada true) using the
                                    // caller's repository, so the updates join the open
                                    // transaction.
                                    AlterarDadosVenda(Repository, (short)linha.Empresa, linha.Obra, linha.Venda, true);
                                }
                                
                                #region Alteração na data de vencimento do conta solidariedade e Conta Tributo
                                
                                // Semicolon-delimited membership test: type 1 finds ";1;" at index
                                // 0 and skips the update, while type 3 searches for ";3;", gets
                                // -1, and updates the accounts dated from now. The delimiters stop
                                // "1" from matching inside a longer number.
                                if (";1;2;5;".IndexOf(";" + Convert.ToString(bytTipoVenda) + ";") == -1)
                                {
                                    AtualizarRespContaTributoParcVenda((short)linha.Empresa, linha.Obra, linha.Venda, DateTime.Now);
                                }
                                
                                #endregion
                                
                                // Uses non-short-circuit | and &, so RetornarVendasRecebidas is
                                // always called. For types 1, 2 or 5 with that call returning
                                // false, the method returns false; earlier rows' work is left
                                // uncommitted and the skipped-row lists are not reported.
                                if ((bytTipoVenda == 1 | bytTipoVenda == 2 | bytTipoVenda == 5) & Repository.RetornarVendasRecebidas((short)linha.Empresa, linha.Obra, linha.Venda) == false)
                                {
                                    Mensagem = "Não é possível excluir essa parcela, pois ela é a única parcela da venda. Faça a exclusão da venda !";
                                    return false;
                                }

                                // A fresh RenegociacoesService is created for each row that
                                // reaches this point.
                                RenegociacoesService RenegociacoesExc = new RenegociacoesService();

                                // Hands the open unit of work to the renegotiation service before
                                // ExcluirDadosVenda, so its deletions go through the same
                                // transaction.
                                RenegociacoesExc.UtilizarUnitOfWork(unitOfWork);

                                RenegociacoesExc.ExcluirDadosVenda((short)linha.Empresa, linha.Obra, linha.Venda, EnumMensagemStatusUnidade_ManutencaoCusta, ContextoSeguranca.UsuarioUAU,
                                                                    string.Empty, false, false, false);

                            }
                            else
                            {
                                // Without received cost parcels, only rows with TipoParcela "2"
                                // get the open-sale (not paid off) status recalculation.
                                if (linha.TipoParcela == "2")
                                {
                                    //altera status da venda e personalização
                                    AlterarDadosVenda(Repository, (short)linha.Empresa, linha.Obra, linha.Venda, false);
                                }
                            }

                            #endregion

                            #region Deletar dados de PixMY

                            
                            // Runs for every deleted row regardless of parcel type, through the
                            // repository and therefore inside the transaction.
                            Repository.ExecutaQuery(_renegociacaoProxy.RetornaSQLDeletaClienteCobranca((short)linha.Empresa, linha.Obra, linha.Venda));

                            // The Pix check receives a different occurrence code per parcel type:
                            // the cost-deletion constant for "1" and 11 for "2"; any other type
                            // gets no Pix check.
                            if (linha.TipoParcela == "1")
                            {
                                ContratosVendasProxy.VerificandoPixPorTipoBusca(linha.Obra, (short)linha.Empresa, linha.Venda, 
                                                                            OcorrenciaExclusaoBoleto_ExclusaoDeCustas, 1, linha.NumeroParcela, 
                                                                            linha.TipoParcela.ToString(), linha.NumeroGeralParcela);
                            }

                            if (linha.TipoParcela == "2")
                            {
                                ContratosVendasProxy.VerificandoPixPorTipoBusca(linha.Obra, (short)linha.Empresa, linha.Venda, 
                                                                                11, 1, linha.NumeroParcela, 
                                                                                linha.TipoParcela.ToString(), linha.NumeroGeralParcela);
                            }

                            #endregion
                        }
                        else
                        {
                            // Called only for rows that were not found, to decide which of the two
                            // report lists the row goes into.
                            if (VerificaSeAhCustaFoiRecebida(linha))
                            {
                                listParcelasRecebidas.Add(linha);
                            }
                            else
                            {
                                listNaoExcluidas.Add(linha);
                            }
                        }
                    }

                    // Nothing written in the loop is committed before this point; if any row
                    // throws, the commit and the boleto deletions below are skipped.
                    unitOfWork.Commit();
                    // Runs after the commit, through the proxy, for the current user.
                    ContratosVendaCompProxy.ExcluiBoleto(ContextoSeguranca.UsuarioUAU, TipoBoleto_Venda);
                    ContratosVendaCompProxy.ExcluiBoleto(ContextoSeguranca.UsuarioUAU, TipoBoleto_Proposta);
                }

                // Mensagem starts empty, so a fully successful run returns true with an empty
                // message.
                Mensagem = string.Empty;
                if (listNaoExcluidas.Count() > 0)
                {
                    Mensagem = "As parcelas de custas a seguir não foram excluídas por erro de parametro ou não encontradas: ";

                    foreach (var Linha in listNaoExcluidas)
                    {
                        // Each row is appended as a braced block with no separator between blocks,
                        // e.g. "{Empresa: 1, Obra: OB01, Venda: 12, NumeroParcela: 3, TipoParcela:
                        // 2, NumeroGeralParcela: 5}".
                        Mensagem = Mensagem + "{" +
                                String.Format("Empresa: {0}, ", Linha.Empresa) +
                                "Obra: " + Linha.Obra + ", " +
                                String.Format("Venda: {0}, ", Linha.Venda) +
                                String.Format("NumeroParcela: {0}, ", Linha.NumeroParcela) +
                                "TipoParcela: " + Linha.TipoParcela + ", " +
                                String.Format("NumeroGeralParcela: {0}", Linha.NumeroGeralParcela) +
                            "}";
                    }
                    Mensagem = Mensagem + ". ";

                }

                // Appended after the not-found list, so when both lists have rows the message
                // contains both sections in that order.
                if (listParcelasRecebidas.Count() > 0)
                {
                    Mensagem = Mensagem + "As parcelas de custas a seguir não podem ser excluídas pois já foram recebidas: ";

                    foreach (var Linha in listParcelasRecebidas)
                    {
                        Mensagem = Mensagem + "{" +
                                String.Format("Empresa: {0}, ", Linha.Empresa) +
                                "Obra: " + Linha.Obra + ", " +
                                String.Format("Venda: {0}, ", Linha.Venda) +
                                String.Format("NumeroParcela: {0}, ", Linha.NumeroParcela) +
                                "TipoParcela: " + Linha.TipoParcela + ", " +
                                String.Format("NumeroGeralParcela: {0}", Linha.NumeroGeralParcela) +
                            "}";
                    }
                    Mensagem = Mensagem + ".";

                }

                // Reached whenever the loop finished, whatever was skipped.
                return true;
            }
            catch (Exception exc)
            {
                throw;
            }
        }

        /// <summary>
        /// Recalculates sale and unit status through BuscaStatusVenPerson, then writes it with
        /// scripts run through the caller's service, so the writes share the caller's transaction
        /// while the status reads use separate units of work.
        /// </summary>
        private void AlterarDadosVenda(IGerenciamentoCustasService executar, short empresa, string obra, int venda, bool blnQuitada)
        {
            try
            {
                string script = String.Empty;
                bool blnAltStatusUnid = false;
                byte bytStatusUnidade = 0;
                byte bytStatusVenda = 0;

                // Passes blnQuitarAluguel as false; the three ref values start at 0, 0 and false,
                // and keep those values in any branch that does not assign them.
                BuscaStatusVenPerson(empresa, obra, venda, blnQuitada, false, ref bytStatusVenda, ref bytStatusUnidade, ref blnAltStatusUnid);

                // Unit status and its history are written to both the sale and the received-sale
                // sets of tables only when the calculation asked for a unit change.
                if (blnAltStatusUnid)
                {
                    
                    //Status Unidade
                    script = ContratosVendaCompProxy.AlteraStatusUnidVendas(empresa, obra, venda, bytStatusUnidade, false);
                    executar.ExecutaQuery(script);

                    script = ContratosVendaCompProxy.GravarHistoricoUnidVendas(empresa, obra, venda, bytStatusUnidade, ContextoSeguranca.UsuarioUAU,
                                                                            EnumMensagemStatusUnidade_ManutencaoCusta, false);
                    executar.ExecutaQuery(script);

                    script = ContratosVendaCompProxy.AlteraStatusUnidVendasRec(empresa, obra, venda, bytStatusUnidade, false);
                    executar.ExecutaQuery(script);

                    script = ContratosVendaCompProxy.GravarHistoricoUnidVendasRec(empresa, obra, venda, bytStatusUnidade, ContextoSeguranca.UsuarioUAU,
                                                                            EnumMensagemStatusUnidade_ManutencaoCusta, false);
                    executar.ExecutaQuery(script);
                }

                //Status Venda                
                script = ContratosVendaCompProxy.AlterarStatusVendaQuitado(empresa, obra, venda, bytStatusVenda, false);
                // Both the paid-off and the normal status scripts are always built and executed
                // with the same status value, in this order.
                executar.ExecutaQuery(script);


                // When no case in BuscaStatusVenPerson set a sale status, the value passed here is
                // the initial 0.
                script = ContratosVendaCompProxy.AlterarStatusVendaNormal(empresa, obra, venda, bytStatusVenda, false);
                executar.ExecutaQuery(script);

            }
            catch (Exception exc)
            {
                throw;
            }
        }

        /// <summary>
        /// Computes the new sale status and unit status from the sale's current status, its
        /// final-settlement records and its units, writing results into the ref arguments. The unit
        /// flag ends up reflecting the loop's last decision, so one later unit can cancel a change
        /// decided by an earlier one.
        /// </summary>
        private void BuscaStatusVenPerson(short empresa, string obra, int numVenda, bool blnQuitada, bool blnQuitarAluguel, ref byte bytStatusVen,
                                        ref byte bytStatusUnid, ref bool blnAltStatusUnid)
        {
            try
            {
                // Opens its own unit of work, so these reads are not part of any caller's
                // transaction.
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IGerenciamentoCustasService generalService = unitOfWork.NewService<IGerenciamentoCustasService>();

                    // Verifica de a venda existe
                    if (generalService.ConsultarStatusVenda(empresa, obra, numVenda) == null)
                    {
                        // A null status result is taken to mean no sale record: blnQuitada true
                        // gives unit 4 and sale 3, false gives unit 1 and sale 0, and a unit
                        // change is always requested.
                        bytStatusUnid = (byte) (blnQuitada ? 4 : 1);
                        bytStatusVen = (byte) (blnQuitada ? 3 : 0);
                        // Indica se efetua alterações no status da venda
                        blnAltStatusUnid = true;
                    }
                    else
                    {
                        // With no units in this list, none of the loops below run and
                        // blnAltStatusUnid keeps the value the caller passed in.
                        var lstUnidadePer = generalService.ConsultarStatusPersonalizacao(empresa, obra, numVenda).ToList();
                        #region Status da venda quitada

                        if (blnQuitada)  //Status da venda quitada
                        {
                            // A null result from the final-settlement lookup means none exists;
                            // the branch also needs blnQuitarAluguel false.
                            if (generalService.VerificarSePossuiAcertoFinal(empresa, obra, numVenda) == null && blnQuitarAluguel == false)
                            {
                                // Every unit must have no later sale for the change to stand; the
                                // first unit with a later sale clears the flag and stops the loop.
                                bytStatusVen = 4;
                                foreach (IUnidadePer linha in lstUnidadePer)
                                {
                                    // Queries the database once per unit until one fails the
                                    // check.
                                    if (ExisteVendaAposDataCadastro(empresa, obra, numVenda, linha.Prod_unid, linha.NumPer_unid) == false)
                                    {
                                        bytStatusUnid = 9;
                                        //Indica se efetua alterações no status da venda
                                        blnAltStatusUnid = true;
                                    }
                                    else
                                    {
                                        //Indica se efetua alterações no status da venda
                                        blnAltStatusUnid = false;
                                        // Stops at the first unit with a later sale, so the status
                                        // chosen for earlier units is not applied.
                                        break;
                                    }
                                }

                            }
                            else
                            {
                                // Every unit must have Vendido_unid 9 and no later sale; any other
                                // unit clears the flag and stops, e.g. units with 9, 9 and 1 lead
                                // to no unit change.
                                bytStatusVen = 3;
                                foreach (IUnidadePer linha in lstUnidadePer)
                                {
                                    // The status check comes first, so ExisteVendaAposDataCadastro
                                    // is queried only for units whose status is 9.
                                    if (linha.Vendido_unid == 9)
                                    {
                                        if (ExisteVendaAposDataCadastro(empresa, obra, numVenda, linha.Prod_unid, linha.NumPer_unid) == false)
                                        {
                                            bytStatusUnid = 0;
                                            //Indica se efetua alterações no status da venda
                                            blnAltStatusUnid = true;
                                        }
                                        else
                                        {
                                            //Indica se efetua alterações no status da venda
                                            blnAltStatusUnid = false;
                                            break;
                                        }
                                    }
                                    else
                                    {
                                        //Indica se efetua alterações no status da venda
                                        blnAltStatusUnid = false;
                                        break;
                                    }
                                }
                            }
                        }

                        #endregion
                        #region Status da venda em aberto

                        else  //Status da venda em aberto
                        {
                            // For an open sale, nothing is changed unless a final-settlement
                            // parcel exists; otherwise the sale status stays as passed in.
                            if (generalService.VerificarSePossuiParcelaAcertoFinal(empresa, obra, numVenda) != null)
                            {
                                bytStatusVen = 4;
                                foreach (IUnidadePer linha in lstUnidadePer)
                                {
                                    // Units other than 0 or 1 clear the flag without breaking, so
                                    // a later unit can set it again: statuses 0 then 5 end with no
                                    // change, 5 then 0 end with a change.
                                    if (linha.Vendido_unid == 0)
                                    {
                                        bytStatusUnid = 9;
                                        //Indica se efetua alterações no status da venda
                                        blnAltStatusUnid = true;
                                    }
                                    else if (linha.Vendido_unid == 1)
                                    {
                                        // For status 1, a later sale clears the flag and stops the
                                        // loop, unlike the other statuses.
                                        if (ExisteVendaAposDataCadastro(empresa, obra, numVenda, linha.Prod_unid, linha.NumPer_unid) == false)
                                        {
                                            bytStatusUnid = 9;
                                            //Indica se efetua alterações no status da venda
                                            blnAltStatusUnid = true;
                                        }
                                        else
                                        {
                                            //Indica se efetua alterações no status da venda
                                            blnAltStatusUnid = false;
                                            break;
                                        }
                                    }
                                    else
                                    {
                                        //Indica se efetua alterações no status da venda
                                        blnAltStatusUnid = false;
                                    }
                                }
                            }
                        }

                        #endregion
                    }
                }
            }
            catch (Exception exc)
            {
                throw;
            }
        }

        /// <summary>
        /// Reports whether the product and personalisation unit appear in a sale registered after
        /// this sale's date.
        /// </summary>
        private bool ExisteVendaAposDataCadastro(short empresa, string obra, int numVenda, long produto, long codPerson)
        {
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IGerenciamentoCustasService generalService = unitOfWork.NewService<IGerenciamentoCustasService>();

                    // The sale date comes back as a string and is passed on to the comparison
                    // query without being parsed.
                    string dataCadastroVenda = generalService.RetornaDataVenda(1, empresa, obra, numVenda);
                    return generalService.ConsultaVendaComDataCadastroMaior(empresa, obra, numVenda, produto, codPerson, dataCadastroVenda);
                }
            }
            catch (Exception exc)
            {
                throw;
            }
        }

        /// <summary>
        /// Updates the tax-account due date for every unit listed by the item query, one unit at a
        /// time.
        /// </summary>
        private void AtualizarRespContaTributoParcVenda(short empresa, string obra, int numVenda, DateTime dtDataBase)
        {
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IGerenciamentoCustasService generalService = unitOfWork.NewService<IGerenciamentoCustasService>();

                    // The list is materialised before the loop, and each unit's update opens its
                    // own unit of work.
                    var lstUnidadePer = generalService.ConsultarItensVendaItensRecebidas(empresa, obra, numVenda).ToList();

                    foreach (IUnidadePer linha in lstUnidadePer)
                    {
                        // Uses the unit's own company and its Vendido_unid as the parcel status,
                        // not the empresa argument.
                        AtualizarRespContaTributoParcela(linha.Empresa_unid, linha.Prod_unid, linha.NumPer_unid, dtDataBase, linha.Vendido_unid);
                    }
                }
            }
            catch (Exception exc)
            {
                throw;
            }
        }
        /// <summary>
        /// Pushes the tax-account date forward by the company's configured months only for the
        /// listed statuses; any other status keeps the base date. Each call reads the configuration
        /// again and opens its own unit of work for the update.
        /// </summary>
        private void AtualizarRespContaTributoParcela(short empresa, int produto, int NumPers, DateTime dtDataBase, byte StatusPer, bool blnNaoExecutar = false)
        {

            try
            {
                 // Stays 0 when the status is not listed or the configuration is missing;
                 // int.TryParse also leaves it 0 when the value is not numeric.
                 int intMeses = 0;

                //somente se o status da parcela for igual a 'Na Rescisão' ou 'Na Locação' ou 'Em Alienação' ou 'Finalizado'
                if (";1;4;5;9;".Contains(";" + StatusPer.ToString() + ";"))
                {
                    string configValue = "";
                    configValue = ConsultaConfigEmpresa(empresa, "WMesesContaTributo");
                    // An empty result, including the "" that ConsultaConfigEmpresa returns for
                    // null, skips parsing and keeps zero months.
                    if ((string.IsNullOrEmpty(configValue) == false) && int.TryParse(configValue, out intMeses))
                    {
                        if (intMeses > 0)
                        {
                            // One extra month is added to the configured value: a value of 3 gives
                            // 4 months, so a base date of 10 January becomes 10 May.
                            intMeses = intMeses + 1;
                        }
                        else
                        {
                            // Zero or negative configured values give no shift, e.g. -2 becomes 0.
                            intMeses = 0;
                        }
                    }
                }

                // With intMeses 0 the date is unchanged.
                dtDataBase = dtDataBase.AddMonths(intMeses);

                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IGerenciamentoCustasService generalService = unitOfWork.NewService<IGerenciamentoCustasService>();

                    generalService.AtualizarContaTributoParcela(empresa, produto, NumPers, dtDataBase);
                }
            }
            catch (Exception exc)
            {
                throw;
            }
        }

        /// <summary>
        /// Reads a company configuration value through the data-layer service of the same name and
        /// never returns null.
        /// </summary>
        public string ConsultaConfigEmpresa(short codEmpresa, string configuracao_cfg)
        {
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IGerenciamentoCustasService generalService = unitOfWork.NewService<IGerenciamentoCustasService>();
                    
                    string Mensagem = generalService.ConsultaConfigEmpresa(codEmpresa, configuracao_cfg);
                    // A null configuration is returned as an empty string, so callers only need an
                    // emptiness check.
                    return Mensagem == null ? "" : Mensagem;
                    
                }
            }
            catch (Exception exc)
            {
                throw;
            }
        }


        /// <summary>
        /// Produces the comment key and the human-readable deletion text used for the sale's
        /// comment record. Both out values are always assigned unless the query throws.
        /// </summary>
        public void MontarComentarioVenda(short empresa, string obra, int numeroVenda, int numeroParcela, int numeroGeralParcela, out string chave, out string mensagem)
        {
            try
            {
                // Key is built from sale number and obra only, e.g. sale 12 and obra "OB01" give
                // "VENDAS 12-OB01".
                chave = $"VENDAS {numeroVenda}-{obra}";

                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IGerenciamentoCustasService generalService = unitOfWork.NewService<IGerenciamentoCustasService>();
                    List<dynamic> lista = generalService.ConsultarDadosComentarioVenda(empresa, obra, numeroVenda, numeroParcela, numeroGeralParcela);
                    // Only the first returned row is used; extra rows are ignored.
                    if(lista.Count > 0)
                    {
                        // Members of lista[0] are resolved at runtime because the rows are
                        // dynamic, so a missing column throws when the text is built. Flags equal
                        // to 1 print "1- Sim" and any other value prints "0 - Não"; the value is
                        // formatted with two decimals, e.g. 150.5 prints as 150.50.
                        mensagem = $"Foi realizada a exclusão de parcela(s) referente a venda do empreendimento {obra} - {lista[0].descr_obr}," +
                            $" de n° {numeroVenda}, tendo como seu titular {lista[0].Cliente_prc}." +
                            $"{Environment.NewLine}Tipo/Parc.: {lista[0].Tipo_Prc}/{lista[0].NumParc_Prc} **************" +
                            $"{Environment.NewLine}Valor: R$ {lista[0].Valor_Prc:F2} " +
                            $"{Environment.NewLine}Tipo de custa: {lista[0].NumCtp_prc}  {lista[0].Descr_Ctp}   Freqüencia: {lista[0].ComoParc_Prc}  {lista[0].Descr_tv}" +
                            $"{Environment.NewLine}Reajuste: {lista[0].IdxReaj_Prc}  {lista[0].Descr_idx}   Dt. vencimento: {lista[0].Data_Prc}" +
                            $"{Environment.NewLine}Dt. reajuste: {lista[0].DtIdxParc_Prc}" +
                            $"{Environment.NewLine}Para esse lançamento cobrar:"+
                            $"{Environment.NewLine}Juros atraso: {(lista[0].CobrarJurosAtr_Prc == 1 ? "1- Sim" : "0 - Não")}  Multa atraso: {(lista[0].CobrarMulta_Prc == 1 ? "1- Sim" : "0 - Não")}" +
                            $"{Environment.NewLine}Correção: {(lista[0].CobrarCorrecao_Prc == 1 ? "1- Sim" : "0 - Não")}  Imposto:  {(lista[0].CobrarImposto_Prc == 1 ? "1- Sim" : "0 - Não")}" +
                            $"{Environment.NewLine}CPMF: {(lista[0].CobrarCPMF_Prc == 1 ? "1- Sim" : "0 - Não")}  Tx. administração:  {(lista[0].CobrarTxAdm_Prc == 1 ? "1- Sim" : "0 - Não")}" +
                            $"{Environment.NewLine}Repassar locador: {(lista[0].RepassarLocador_Prc == 1 ? "1- Sim" : "0 - Não")}" +
                            $"{Environment.NewLine}Observação: {lista[0].Obs_Prc}" +
                            $"{Environment.NewLine}Dias de carência para multa/juros: {lista[0].CarenciaAtraso_Prc}" +
                            $"{Environment.NewLine}Dias de carência para cobrar corr. atraso: {lista[0].CarenciaAtrasoCorrecao_Prc}" +
                            $"{Environment.NewLine}Cobrar juros pró-rata: {(lista[0].CobrarJurosProRata_Prc == 1 ? "1- Sim" : "0 - Não")}" +
                            $"{Environment.NewLine}Cobrar juros pró-rata no 1º mês: {(lista[0].CobrarJurosProRataPrimeiroMes_Prc == 1 ? "1- Sim" : "0 - Não")}";
                    }
                    else
                    {
                        // With no data the text is empty, and the caller still passes it to the
                        // comment insertion.
                        mensagem = String.Empty;
                    }
                }
            }
            catch (Exception exc)
            {
                throw;
            }
        }

        /// <summary>
        /// Wrapper that opens its own unit of work to check whether the row's cost parcel exists,
        /// keyed by company, obra, sale and both parcel numbers but not by TipoParcela.
        /// </summary>
        private bool VerificaSeAhCustaExiste(IGerenciamentoCustasDto lista)
        {
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IGerenciamentoCustasService generalService = unitOfWork.NewService<IGerenciamentoCustasService>();

                    return generalService.VerificaSeAhCustaExiste((short)lista.Empresa, lista.Obra, lista.Venda, lista.NumeroParcela, lista.NumeroGeralParcela);
                }
            }
            catch (Exception exc)
            {
                throw;
            }
        }

        /// <summary>
        /// Wrapper with the same key as the existence check, used only for rows that were not
        /// found, to tell received parcels apart from missing ones.
        /// </summary>
        private bool VerificaSeAhCustaFoiRecebida(IGerenciamentoCustasDto lista)
        {
            try
            {
                using (IUauSqlUnitOfWork unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(false))
                {
                    IGerenciamentoCustasService generalService = unitOfWork.NewService<IGerenciamentoCustasService>();

                    return generalService.VerificaSeAhCustaFoiRecebida((short)lista.Empresa, lista.Obra, lista.Venda, lista.NumeroParcela, lista.NumeroGeralParcela);
                }
            }
            catch (Exception exc)
            {
                throw;
            }
        }
    }
}
