/*
 * Approves or rejects a pending renegotiation of a sale. On approval it moves the sale history
 * record to an approved status and clears securitization links. On rejection it rebuilds the sale,
 * its installments and related rows from the stored history, then deletes that history.
 * AprovarManutencaoVenda is the entry point: it opens a SQL unit of work, stores it in the
 * _unitOfWork field, validates the request, and runs approval or rejection inside one transaction.
 * Every private helper, and the public methods when called with novaConexao false, reads that same
 * field, so they all join the caller's connection and transaction. After the commit, the proxies
 * handle SPC negativation cleanup and the status webhook.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using System.Text;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.ConfigInadimplencia.Proxy;
using Talledex.UAU.ContratosVendas.Enumeradores;
using Talledex.UAU.ContratosVendas.Interfaces.Manutencao;
using Talledex.UAU.ContratosVendas.Proxy;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.ContratosVendas.Manutencao.Renegociacao
{
    internal class RenegociacoesService : ApiBase, IRenegociacoesService
    {
        /// <summary>
        /// Passed as the program code to every permission check in ValidarPermissoes, so all
        /// permissions for this service are checked against this single program entry.
        /// </summary>
        public const string PROGRAMA_PERMISSAO = "FIMNTVENRENCON";

        /// <summary>
        /// Backing field for the lazily created renegotiation proxy; it stays null until the first
        /// read of _renegociacaoProxy.
        /// </summary>
        private IRenegociacaoProxy _renegociacaoProxyValue;
        /// <summary>
        /// The proxy is created through FabricaServicos on first access and the same instance is
        /// reused for the lifetime of this service object.
        /// </summary>
        private IRenegociacaoProxy _renegociacaoProxy
        {
            get
            {
                if (_renegociacaoProxyValue == null)
                    _renegociacaoProxyValue = FabricaServicos.CriarInstanciaObjeto<IRenegociacaoProxy>();
                return _renegociacaoProxyValue;
            }
        }
        /// <summary>
        /// Backing field for the lazily created delinquency proxy, used only after commit for SPC
        /// checks.
        /// </summary>
        private IInadimplenciaProxy _inadimplenciaProxyValue;
        /// <summary>
        /// Built on first access in the same way as _renegociacaoProxy, so a call path that never
        /// touches SPC never creates it.
        /// </summary>
        private IInadimplenciaProxy _inadimplenciaProxy
        {
            get
            {
                if (_inadimplenciaProxyValue == null)
                    _inadimplenciaProxyValue = FabricaServicos.CriarInstanciaObjeto<IInadimplenciaProxy>();
                return _inadimplenciaProxyValue;
            }
        }

        /// <summary>
        /// Shared unit of work for the current operation. It is set by AprovarManutencaoVenda, by
        /// UtilizarUnitOfWork, or by a public method called with novaConexao true; that last case
        /// disposes it and sets it back to null in its finally block. Each helper reads it through
        /// NewService, so they all run on the same connection and transaction.
        /// </summary>
        private IUauSqlUnitOfWork _unitOfWork;

        public RenegociacoesService() : base("")
        {
        }

        /// <summary>
        /// Returns an empty request DTO for callers that fill in the fields themselves.
        /// </summary>
        public IDadosRenegociacaoDTO CreateNewDadosRenegociacao()
        {
            return new DadosRenegociacaoDTO();
        }

        /// <summary>
        /// Returns a request DTO already filled with the approve/reject flag and the sale key
        /// (company, work, sale number).
        /// </summary>
        public IDadosRenegociacaoDTO CreateNewDadosRenegociacao(bool aprovarManutencao, short empresa, string obra, int venda)
        {
            return new DadosRenegociacaoDTO(aprovarManutencao, empresa, obra, venda);
        }

        /// <summary>
        /// Returns true when the current user has the requested permission for this program on the
        /// given company and work. The message produced by the permission check is copied to
        /// mensagemRetorno on both outcomes, so a caller can show it even on success.
        /// </summary>
        public bool ValidarPermissoes(short empresa, string obra, PermissaoAcesso permissao, out string mensagemRetorno)
        {
            var mensagem = string.Empty;
            // The "SemAlerta" variant is used, so failures come back only through the out message
            // and the return value.
            if (!UAUInfra.UAUPermissao.ValidarPermissaoSemAlerta(empresa, obra, PROGRAMA_PERMISSAO, permissao, out mensagem))
            {
                mensagemRetorno = mensagem;
                return false;
            }

            mensagemRetorno = mensagem;
            return true;
        }

        /// <summary>
        /// Entry point for approving or rejecting a pending renegotiation. It returns false with a
        /// message for validation failures or a rejection blocked by existing boletos. It returns
        /// true with a summary message once the transaction has been committed. Any exception is
        /// rethrown after mensagemRetorno has been set to the "still pending" text.
        /// </summary>
        public bool AprovarManutencaoVenda(IDadosRenegociacaoDTO dadosRequest, out string mensagemRetorno)
        {
            // Built before the try so that the catch block and every failure path can append the
            // same sale identification to their messages.
            var msgPendente = string.Format("\nRenegociação continua pendente! Empresa: {0}, Obra: {1}, Venda: {2}.\n",
                    dadosRequest.Empresa, dadosRequest.Obra, dadosRequest.Venda);
            try
            {
                // The user login is upper-cased once and reused for the authority check, the
                // history update, comments and SPC processing.
                var usuario = UAUInfra.ContextoSeguranca.UsuarioUAU.ToUpper();
                var erro = "";
                // A fresh unit of work replaces whatever the field held, so every helper called
                // below uses this connection.
                _unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork();

                // The using disposes the unit of work on every exit from this block, including the
                // early returns and exceptions.
                using (_unitOfWork)
                {
                    var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                    // Validation runs before any transaction is opened, so a missing sale returns
                    // without writing anything.
                    if (!ValidarDadosRequest(dadosRequest, usuario, ref erro))
                    {
                        mensagemRetorno = erro;
                        return false;
                    }

                    // Null means the sale has no pending renegotiation history; the returned
                    // record supplies the history number and maintenance type used by every later
                    // step.
                    var dadosRenegociacaoHist = contratosVendasService.RenegociacoesPendentes(dadosRequest.Empresa, dadosRequest.Obra, dadosRequest.Venda);
                    if (dadosRenegociacaoHist == null)
                    {
                        mensagemRetorno = "Não existe renegociação pendente.";
                        return false;
                    }

                    // The authority check runs before Begin, so a user whose discount limit is
                    // exceeded gets the error without a transaction being opened.
                    if (!ValidarAlcada(dadosRenegociacaoHist, usuario, ref erro))
                    {
                        mensagemRetorno = erro + msgPendente;
                        return false;
                    }

                    // Everything from here up to the Commit runs in one transaction: the history
                    // update, the restore of sale data and all the delete/insert sequences.
                    _unitOfWork.Begin();

                    // On approval, the returned text lists the installments unlinked from
                    // securitization. It is an informational appendix, not a failure, and is added
                    // to the success message below.
                    if (dadosRequest.AprovarManutencao)
                        erro = AprovarRenegociacao(usuario, dadosRenegociacaoHist);
                    else
                    {
                        // On rejection, a non-empty return means the work was blocked by existing
                        // boletos. DesaprovarRenegociacao has already called Abort in that case,
                        // so no commit is attempted here.
                        erro = DesaprovarRenegociacao(usuario, dadosRenegociacaoHist);
                        if (!string.IsNullOrEmpty(erro))
                        {
                            mensagemRetorno = erro + msgPendente;
                            return false;
                        }
                    }

                    // Commits only when the transaction is still open, so a unit of work already
                    // ended inside a helper is not committed twice.
                    if (_unitOfWork.IsBeginOpen())
                    {
                        _unitOfWork.Commit();
                    }

                    // Success messages are built after the commit, so the SPC and webhook calls
                    // below run outside the transaction that changed the sale.
                    if (dadosRequest.AprovarManutencao)
                    {
                        mensagemRetorno = "Renegociação aprovada.\n" + erro;

                        // The SPC check is called with zeros and an empty string for the
                        // installment-level arguments, so it is asked about the sale as a whole.
                        if (_inadimplenciaProxy.ExisteParcelaEnviadaSPC(dadosRenegociacaoHist.Empresa_vhist, dadosRenegociacaoHist.Obra_vhist, dadosRenegociacaoHist.NumVend_vhist, 0, 0, "", 0))
                        {
                            // The text returned by the negativation write-off processing is
                            // embedded directly into the user message after the sale
                            // identification.
                            mensagemRetorno += string.Format("\nAs parcelas negativadas no SPC da empresa: {0}, obra: {1}, venda: {2}, foram enviadas para baixa:\n {3}",
                                dadosRenegociacaoHist.Empresa_vhist, dadosRenegociacaoHist.Obra_vhist, dadosRenegociacaoHist.NumVend_vhist,
                                _inadimplenciaProxy.ProcessarBaixaNegativacaoIntegradoras(usuario, dadosRenegociacaoHist.Empresa_vhist, dadosRenegociacaoHist.Obra_vhist, dadosRenegociacaoHist.NumVend_vhist));
                        }
                    }
                    else
                    {
                        // On rejection, the status webhook for the sale is fired before the SPC
                        // check, and it is fired regardless of the SPC result.
                        _renegociacaoProxy.DispararWebhookStatusVenda(dadosRenegociacaoHist.Empresa_vhist, dadosRenegociacaoHist.Obra_vhist, dadosRenegociacaoHist.NumVend_vhist);
                        // When any installment of the sale was sent to SPC, the automatic
                        // write-off marks of the installments are cleared.
                        if (_inadimplenciaProxy.ExisteParcelaEnviadaSPC(dadosRenegociacaoHist.Empresa_vhist, dadosRenegociacaoHist.Obra_vhist, dadosRenegociacaoHist.NumVend_vhist, 0, 0, "", 0))
                        {
                            _inadimplenciaProxy.ExecutarDesmarcarBaixaAutomaticaParcelas(dadosRenegociacaoHist.Empresa_vhist, dadosRenegociacaoHist.Obra_vhist, dadosRenegociacaoHist.NumVend_vhist);
                        }

                        mensagemRetorno = "Renegociação desaprovada.";
                    }

                    return true;
                }
            }
            catch (Exception)
            {
                // The out parameter gets the pending notice before the rethrow, so callers that
                // read it after catching still learn which sale stayed pending.
                mensagemRetorno = msgPendente;
                throw;
            }
        }

        /// <summary>
        /// Deletes the current rows of a sale so they can be replaced from history. Parcel-level
        /// renegotiations delete only what belongs to the renegotiated installments; whole-sale
        /// renegotiations delete all receivables, indexers and discounts. With manterVenda true,
        /// the main sale row is kept. With novaConexao false, the method relies on _unitOfWork
        /// already being set by the caller.
        /// </summary>
        public void ExcluirDadosVenda(short empresa, string obra, int numVenda, byte tipoManutencao, string usuario,
            string parcelasRenegociadas, bool novaConexao, bool novaTransacao, bool manterVenda)
        {
            try
            {
                // When novaConexao is false this is skipped and the existing field is used; if the
                // field is null, the NewService call below fails.
                if (novaConexao)
                    _unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(novaConexao);

                // The transaction is opened only on request, so a caller that already has an open
                // transaction passes false and the deletes join it.
                if (novaTransacao)
                    _unitOfWork.Begin();

                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();

                // True only for the two parcel renegotiation types; every other maintenance type
                // takes the whole-sale branch.
                var renegociacaoParcela = ValidarRenegociacaoParcela(tipoManutencao);

                // Items, clients, installment logs and invoice links are deleted for every
                // maintenance type before the branch.
                contratosVendasService.DeleteItensVenda(empresa, obra, numVenda);
                contratosVendasService.DeleteVendaClientes(empresa, obra, numVenda);
                contratosVendasService.DeleteVendasLogParc(empresa, obra, numVenda);
                contratosVendasService.DeleteVinculoNotaVendaParcela(empresa, obra, numVenda);

                // parcelasRenegociadas is the comma-joined list of keys in the form
                // NumParcGer-NumParc/Tipo built by DesaprovarRenegociacao, for example
                // "1-3/P,1-4/P".
                if (renegociacaoParcela)
                {
                    // With an empty list, the receivable deletion, the recovery status update and
                    // the stage inactivation are all skipped; only the discount rows of the
                    // installments are deleted.
                    if(!string.IsNullOrEmpty(parcelasRenegociadas))
                    {
                        //exclui todas as contas a receber filhas das parcelas que foram renegociadas
                        contratosVendasService.DeleteContasReceberDeParcelas(empresa, obra, numVenda, parcelasRenegociadas);

                        //atualiza o status da recuperação mais recente para excluída
                        contratosVendasService.AtualizarStatusRecuperacaoInadimplenciaParcelasReneg((byte)ETipoStatusRecuperacao.Excluida, empresa, obra, numVenda, parcelasRenegociadas);

                        //inativa as etapas de inadimplência criadas da parcela
                        var inadimRecup = contratosVendasService.SelectInadimpRecupDeParcela(empresa, obra, numVenda, parcelasRenegociadas);
                        foreach (var item in inadimRecup)
                        {
                            contratosVendasService.UpdateInativarEtapaInadimpEtapa(usuario, DateTime.Now.Date, item.Num_iep, (byte)Enumeradores.ETipoEtapaInadimpEtapaInativa.RenegociacaoExcluida);
                        }
                    }

                    // Runs even when parcelasRenegociadas is empty, receiving that empty value as
                    // its installment filter.
                    contratosVendasService.DeleteVendaDescontoImpostoDeParcela(empresa, obra, numVenda, parcelasRenegociadas);
                }
                else
                {
                    // Whole-sale branch: every receivable of the sale is deleted, not just those
                    // of selected installments.
                    contratosVendasService.DeleteContasReceber(empresa, obra, numVenda);

                    //atualiza o status da recuperação mais recente para excluída
                    contratosVendasService.AtualizarStatusRecuperacaoInadimplencia((byte)ETipoStatusRecuperacao.Excluida, empresa, obra, numVenda);

                    //inativa as etapas de inadimplência criadas da parcela
                    var inadimRecup = contratosVendasService.SelectInadimpRecup(empresa, obra, numVenda);
                    foreach (var item in inadimRecup)
                    {
                        contratosVendasService.UpdateInativarEtapaInadimpEtapa(usuario, DateTime.Now.Date, item.Num_iep, (byte)Enumeradores.ETipoEtapaInadimpEtapaInativa.RenegociacaoExcluida);
                    }

                    // The indexer plan and the tax discounts are deleted for the whole sale only
                    // in this branch; the parcel branch keeps the sale-wide indexer.
                    contratosVendasService.DeletePlanoIndexador(empresa, obra, numVenda);
                    contratosVendasService.DeleteVendaDescontoImposto(empresa, obra, numVenda);
                }

                contratosVendasService.DeleteVendaImposto(empresa, obra, numVenda);
                contratosVendasService.DeleteVendasSeguro(empresa, obra, numVenda);
                contratosVendasService.DeleteControleComissao(empresa, obra, numVenda);

                // DesaprovarRenegociacao passes true here, so the main sale row survives and is
                // refilled from history afterwards.
                if (!manterVenda)
                {
                    contratosVendasService.DeleteVendas(empresa, obra, numVenda);
                }

                // Commits only when this call opened the transaction itself and it is still open.
                if (novaTransacao && _unitOfWork.IsBeginOpen())
                {
                    _unitOfWork.Commit();
                }
            }
            catch
            {
                throw;
            }
            finally
            {
                // Only a connection created by this call is disposed and the field cleared. A unit
                // of work supplied by the caller stays open for the caller's later steps.
                if (novaConexao)
                {
                    _unitOfWork?.Dispose();
                    _unitOfWork = null;
                }
            }
        }

        /// <summary>
        /// Recomputes the attachment flags of every receivable of the sale from the attachments
        /// that currently exist, then writes all the receivables back in one call. Two flags are
        /// handled, files and occurrences. Each flag is added when linked records exist and removed
        /// when none exist.
        /// </summary>
        public void AtualizarVinculos(short empresa, string obra, int venda, bool novaConexao, bool novaTransacao)
        {
            try
            {
                if (novaConexao)
                    _unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(novaConexao);

                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();

                var data = new List<IContasReceber>();
                var tipoAtualizacao = eTipoAtualizacaoAnexo.Adiciona;

                // All receivables are read before any transaction is opened; the list is then
                // changed in memory.
                data = contratosVendasService.ConsultarContasReceber(empresa, obra, venda).ToList();

                for (var item = 0; item < data.Count(); item++)
                {
                    // The document key for an installment has the form "PARCVENDA
                    // {venda}-{NumParc}-{obra}-{Tipo}-{NumParcGer}", the same format used by
                    // ExcluirAnexos. For sale 12, installment 3, work "OB1", type "P" and
                    // generation 1, it is "PARCVENDA 12-3-OB1-P-1".
                    tipoAtualizacao = DefineTipoAtualizacaoAnexo(eTipoAnexo.Arquivos, $"PARCVENDA {venda}-{data[item].NumParc_Prc}-{obra}-{data[item].Tipo_Prc}-{data[item].NumParcGer_Prc}", empresa);

                    if (tipoAtualizacao == eTipoAtualizacaoAnexo.Adiciona)
                    {
                        // The flag is added by arithmetic sum only when its bit is not yet set, so
                        // a repeated run does not add it twice. A null value counts as 0, so a
                        // null becomes exactly the flag value.
                        if ((!data[item].Anexos_Prc.HasValue ? 0 : data[item].Anexos_Prc.Value & (byte)eTipoAnexo.Arquivos) != (byte)eTipoAnexo.Arquivos)
                            data[item].Anexos_Prc = (byte?)((data[item].Anexos_Prc ?? 0) + (byte)eTipoAnexo.Arquivos);

                    }
                    else if (tipoAtualizacao == eTipoAtualizacaoAnexo.Remove)
                    {
                        // Removal subtracts the flag only when the power-of-two decomposition in
                        // ValidaAnexo contains it, which keeps a flag that is not present from
                        // being subtracted.
                        if (ValidaAnexo(!data[item].Anexos_Prc.HasValue ? (short)0 : data[item].Anexos_Prc.Value, eTipoAnexo.Arquivos))
                            data[item].Anexos_Prc = (byte?)((int?)data[item].Anexos_Prc - (byte)eTipoAnexo.Arquivos);
                    }

                    // Same add/remove rule as above, applied to the occurrence flag on the value
                    // that may already have been changed for files.
                    tipoAtualizacao = DefineTipoAtualizacaoAnexo(eTipoAnexo.Ocorrencia, $"PARCVENDA {venda}-{data[item].NumParc_Prc}-{obra}-{data[item].Tipo_Prc}-{data[item].NumParcGer_Prc}", empresa);

                    if (tipoAtualizacao == eTipoAtualizacaoAnexo.Adiciona)
                    {
                        if ((!data[item].Anexos_Prc.HasValue ? 0 : data[item].Anexos_Prc.Value & (byte)eTipoAnexo.Ocorrencia) != (byte)eTipoAnexo.Ocorrencia)
                            data[item].Anexos_Prc = (byte?)((data[item].Anexos_Prc ?? 0) + (byte)eTipoAnexo.Ocorrencia);

                    }
                    else if (tipoAtualizacao == eTipoAtualizacaoAnexo.Remove)
                    {
                        if (ValidaAnexo(!data[item].Anexos_Prc.HasValue ? (short)0 : data[item].Anexos_Prc.Value, eTipoAnexo.Ocorrencia))
                            data[item].Anexos_Prc = (byte?)((int?)data[item].Anexos_Prc - (byte)eTipoAnexo.Ocorrencia);
                    }
                }

                // The transaction, when requested, wraps only the single batch update, since all
                // the reads are already done.
                if (novaTransacao)
                    _unitOfWork.Begin();

                // Writes back every receivable in the list, including those whose flags did not
                // change.
                contratosVendasService.AtualizarContasReceber(data);

                if (novaTransacao && _unitOfWork.IsBeginOpen())
                {
                    _unitOfWork.Commit();
                }
            }
            catch
            {
                throw;
            }
            finally
            {
                // Same disposal rule as ExcluirDadosVenda: only a connection opened by this call
                // is released.
                if (novaConexao)
                {
                    _unitOfWork?.Dispose();
                    _unitOfWork = null;
                }
            }
        }

        /// <summary>
        /// Updates the attachment and received-sale data of the sale from its history for the
        /// renegotiation being reversed. Whole-sale types use the Venda update variants and parcel
        /// types use the Parcela variants. Any other maintenance type performs no updates but still
        /// commits if this call opened a transaction.
        /// </summary>
        public void VoltaVendaHistorico(byte tipoManutencao, short empresa, string obra, int numVenda, bool novaConexao, bool novaTransacao)
        {
            try
            {
                if (novaConexao)
                    _unitOfWork = UauUnitOfWorkEx.SqlNewUnitOfWork(novaConexao);

                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                // The history number is read before the transaction starts and is passed to the
                // attachment update of either branch.
                var numHistorico = contratosVendasService.ConsultarAnexosVen(empresa, obra, numVenda);

                // As in the other public methods, Begin only happens when the caller asks for a
                // new transaction.
                if (novaTransacao)
                    _unitOfWork.Begin();

                // Each received-sale attachment row returned is updated individually after the
                // sale-level attachment update.
                if (tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarVenda || tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarVendaComEmissaoBoleto)
                {
                    contratosVendasService.AtualizarAnexosVenVenda(numHistorico, empresa, obra, numVenda, tipoManutencao);

                    var listaAnexosVendasRecebidasVenda = contratosVendasService.ConsultarAnexosVendasRecebidas(empresa, obra, numVenda);
                    foreach (var item in listaAnexosVendasRecebidasVenda)
                    {
                        contratosVendasService.AtualizarVendasRecebidasVenda(item, empresa, obra, numVenda, tipoManutencao);
                    }
                }
                else if (tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarParcelas || tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarParcelasComEmissaoBoleto)
                {
                    contratosVendasService.AtualizarAnexosVenParcela(numHistorico, empresa, obra, numVenda, tipoManutencao);

                    var listaAnexosVendasRecebidasParcela = contratosVendasService.ConsultarAnexosVendasRecebidas(empresa, obra, numVenda);
                    foreach (var item in listaAnexosVendasRecebidasParcela)
                    {
                        contratosVendasService.AtualizarVendasRecebidasParcela(item, empresa, obra, numVenda, tipoManutencao);
                    }
                }

                // Commit only if this call opened the transaction and it is still open.
                if (novaTransacao && _unitOfWork.IsBeginOpen())
                {
                    _unitOfWork.Commit();
                }
            }
            catch
            {
                throw;
            }
            finally
            {
                if (novaConexao)
                {
                    _unitOfWork?.Dispose();
                    _unitOfWork = null;
                }
            }
        }

        /// <summary>
        /// Lets a caller hand in its own unit of work so that later calls with novaConexao false
        /// share the caller's connection and transaction. The field keeps this reference until
        /// another call replaces it.
        /// </summary>
        public void UtilizarUnitOfWork(IUauSqlUnitOfWork unitOfWork)
        {
            _unitOfWork = unitOfWork;
        }

        #region Métodos Privados

        /// <summary>
        /// Only checks that the sale exists; mensagemRetorno is overwritten with an empty string on
        /// success, so the caller's earlier error text does not survive.
        /// </summary>
        private bool ValidarDadosRequest(IDadosRenegociacaoDTO dadosRenegociacao, string usuario, ref string mensagemRetorno)
        {
            try
            {
                var erro = "";
                // Runs through the shared unit of work, so AprovarManutencaoVenda must have
                // created it before this call.
                var possuiVenda = _unitOfWork.NewService<IContratosVendasService>().VendaExiste(dadosRenegociacao.Empresa, dadosRenegociacao.Obra, dadosRenegociacao.Venda);

                if (!possuiVenda)
                    erro = "A venda informada não existe.";

                mensagemRetorno = erro;

                // Success is defined by the error text being empty, so adding another check only
                // needs to set erro.
                return string.IsNullOrEmpty(erro);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Checks whether the user's approval authority covers the discount given in the
        /// renegotiation. Returns true without calling the proxy when no authority check is pending
        /// or the base value is not positive.
        /// </summary>
        private bool ValidarAlcada(IVendaHist dadosRenegociacao, string usuario, ref string mensagemRetorno)
        {
            try
            {
                var erro = "";

                // History records not flagged for an authority check pass straight through.
                if (dadosRenegociacao.PendenteValidarAlcada_vhist)
                {
                    // The base for the percentage is the renegotiated value plus its surcharge.
                    var valorAcrescimoRenegociacao = dadosRenegociacao.ValRenegociado_vhist + dadosRenegociacao.ValAcrescimoReneg_vhist;
                    // The positive test also keeps the division below from running on a zero base.
                    if (valorAcrescimoRenegociacao > 0)
                    {
                        // Discount as a percentage of that base. For example, renegotiated 1000
                        // plus surcharge 200 gives 1200; a discount of 60 gives 60 / 1200 * 100 =
                        // 5, and 5 is sent to the proxy.
                        var valorDescontoSobreAcrescimoRenegociacao = dadosRenegociacao.ValDescontoReneg_vhist / valorAcrescimoRenegociacao * 100;
                        // Any non-empty text from the proxy is treated as a refusal and becomes
                        // the message shown to the user.
                        erro = _renegociacaoProxy.ValidaAlcadaUsuario(dadosRenegociacao.Empresa_vhist, dadosRenegociacao.Obra_vhist, usuario, 15, valorDescontoSobreAcrescimoRenegociacao);
                        if (erro.Length > 0)
                        {
                            mensagemRetorno = erro;
                            return false;
                        }
                    }
                }

                mensagemRetorno = erro;

                return true;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Builds one boleto fee row for an installment that has a fee value but no linked fee
        /// record, and inserts it through the shared unit of work.
        /// </summary>
        private void GravarTaxaBoleto(IParcelasTaxaBoletoSemVinculoDto taxaBoleto, int numTaxa, string usuario)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();

                // The fee number comes from the caller, which increments it for each installment
                // so numbers follow on from the highest existing one.
                var txb = contratosVendasService.CreateNewTaxaBoleto();
                txb.NumTaxa_Txb = numTaxa;
                txb.Empresa_Txb = taxaBoleto.Empresa_prc;
                txb.ObraVen_Txb = taxaBoleto.Obra_Prc;
                txb.NumVen_Txb = taxaBoleto.NumVend_prc;
                txb.Banco_Txb = null;
                txb.TipoPrc_Txb = taxaBoleto.Tipo_Prc;
                txb.ValTaxa_Txb = taxaBoleto.ValorTaxaBol_prc;
                txb.UsrCad_Txb = usuario;
                txb.NumParcGerPrc_Txb = taxaBoleto.NumParcGer_Prc;
                txb.NumParcPrc_Txb = taxaBoleto.NumParc_Prc;
                txb.SeuNum_Txb = null;
                // Bank and the boleto's own number stay null and the attachment flags are 0 for a
                // newly recreated fee; the registration date is today with no time part.
                txb.DataCad_Txb = DateTime.Now.Date;
                txb.Anexos_Txb = 0;

                contratosVendasService.InserirTaxaBoleto(txb);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// True only for the two parcel renegotiation types, with or without boleto issue; used to
        /// choose the installment-level delete path.
        /// </summary>
        private bool ValidarRenegociacaoParcela(byte tipoManutencao)
        {
            if (tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarParcelas || tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarParcelasComEmissaoBoleto)
            {
                return true;
            }

            return false;
        }

        /// <summary>
        /// Deletes the received items, received clients and received installment logs of the sale,
        /// so that InsereVendaHistorico can insert them again from history.
        /// </summary>
        private void ExcluirDadosVendaRecebida(short empresa, string obra, int numVenda)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();

                contratosVendasService.DeleteItensRecebidas(empresa, obra, numVenda);
                contratosVendasService.DeleteVendaRecClientes(empresa, obra, numVenda);
                contratosVendasService.DeleteVendRecLogParc(empresa, obra, numVenda);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns true with a user message when boletos were generated for the sale after the
        /// given history registration date. DesaprovarRenegociacao uses this to block rejection of
        /// a whole-sale renegotiation with boleto issue.
        /// </summary>
        private bool ExistemBoletosVenda(short empresa, string obra, int numVenda, DateTime dataCadastro, out string mensagemRetorno)
        {
            try
            {
                mensagemRetorno = string.Empty;

                // dataCadastro is the registration date of the pending history, so only boletos
                // issued after the renegotiation are counted.
                var boletosVenda = _unitOfWork.NewService<IContratosVendasService>().ConsultaBoletosVenda(empresa, obra, numVenda, dataCadastro);

                if (boletosVenda)
                {
                    mensagemRetorno = "A venda possui boletos gerados após a renegociação que está pendente. Para desaprová-la, é necessário que esses boletos sejam excluídos.";
                    return true;
                }

                return false;
            }
            catch
            {
                throw;
            }
        }

        //EXCLUSÃO DE UNIDADES_PER
        private void AlterarStatusUnidade(short empresa, int codProduto, int numPersonalizacao, byte status)
        {
            // Changes the status of a personalized unit, choosing the service call by its current
            // stored status and the requested status.
            try
            {
                // Personalization numbers below 1 mean no personalized unit, so nothing is read or
                // changed.
                if (numPersonalizacao < 1)
                    return;

                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                // The current status is read first because the branch depends on whether the unit
                // is currently marked as a unit of the previous sale.
                var statusUnidadesPer = contratosVendasService.SelectStatusUnidadePer(empresa, codProduto, numPersonalizacao);

                // A unit currently marked as from the previous sale always gets the old-status
                // update. The sale-level update is added only for requested statuses 1 and 6.
                if (statusUnidadesPer.Vendido_unid == (int)eStatusUnidadePer.UnidadeDaAnterior)
                {
                    if (status == 1 || status == 6)
                        contratosVendasService.AlterarAntigoStatusDacaoUnidadeVenda(empresa, codProduto, numPersonalizacao, status);

                    contratosVendasService.AlterarAntigoStatusDacaoUnidade(empresa, codProduto, numPersonalizacao, status);
                }
                else if (status == (int)eStatusUnidadePer.UnidadeDaAnterior)
                {
                    // Requesting the "previous sale" status for a unit not already in it uses the
                    // new-status update.
                    contratosVendasService.AlterarNovoStatusDacaoUnidadeDacao(empresa, codProduto, numPersonalizacao, status);
                }
                else
                {
                    // All other transitions use the plain sold-unit status update.
                    contratosVendasService.AlterarStatusUnidadeVendida(empresa, codProduto, numPersonalizacao, status);
                }
            }
            catch
            {
                throw;
            }
        }

        //EXCLUSÃO DE UNIDADES_PER
        private void InsereVendaHistorico(short empresa, string obra, int numVenda, int numHistorico, byte tipoManutencao, bool possuiRecebimento)
        {
            // Copies the sale data stored under history number numHistorico back into the live
            // tables. The order is receivables, personalization statuses, items, unit quantities,
            // clients, logs, taxes, discounts, invoice links, insurance, commission control and
            // conditional discounts.
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();

                // Parcel renegotiations restore only the receivables of the affected installments
                // from history.
                if (tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarParcelas || tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarParcelasComEmissaoBoleto)
                {
                    contratosVendasService.InsertHistoricoContasReceberDeParcelas(empresa, obra, numVenda, numHistorico);
                }
                else if (tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarVenda || tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarVendaComEmissaoBoleto)
                {
                    // Whole-sale renegotiations restore every receivable and also reset
                    // personalized units and the indexer plan.
                    contratosVendasService.InsertHistoricoContasReceber(empresa, obra, numVenda, numHistorico);

                    //volta o status das personalizações que existiam antes da renegociação para DISPONIVEL ou VENDIDO
                    var personalizacoesNaoExisteHist = contratosVendasService.SelectPersonalizacaoNaoExisteItensVendaHist(empresa, obra, numVenda, numHistorico);
                    // Each personalization returned by the first query is set to Disponivel
                    // through AlterarStatusUnidade.
                    foreach (var item in personalizacoesNaoExisteHist)
                    {
                        AlterarStatusUnidade(empresa, item.NumProdPsc_itvh, item.CodPerson_Itvh, (byte)eStatusUnidadePer.Disponivel);
                    }

                    //volta o status das personalizações que foram adicionadas na renegociação para EXCLUSÃO
                    var personalizacoesNaoExiste = contratosVendasService.SelectPersonalizacaoNaoExisteItensVenda(empresa, obra, numVenda, numHistorico);
                    // Each personalization returned by the second query goes back to "unit of the
                    // previous sale" when the proxy says it was a payment-in-kind unit, and to "to
                    // be deleted" otherwise.
                    foreach (var item in personalizacoesNaoExiste)
                    {
                        if (_renegociacaoProxy.EraUnidadeDacao(empresa, item.Produto_Itv, item.CodPerson_Itv))
                            AlterarStatusUnidade(empresa, item.Produto_Itv, item.CodPerson_Itv, (byte)eStatusUnidadePer.UnidadeDaAnterior);
                        else
                            AlterarStatusUnidade(empresa, item.Produto_Itv, item.CodPerson_Itv, (byte)eStatusUnidadePer.AExcluir);
                    }

                    // The indexer plan is restored only for whole-sale renegotiations, matching
                    // ExcluirDadosVenda, which deletes it only in that case.
                    contratosVendasService.InsertHistoricoPlanoIndexador(empresa, obra, numVenda, numHistorico);
                }

                // Items are restored for every type. Received items are restored only when the
                // sale has receipts, as checked by the caller after the received data was deleted.
                contratosVendasService.InsertItensVenda(empresa, obra, numVenda, numHistorico);
                if (possuiRecebimento)
                    contratosVendasService.InsertItensRecebidas(empresa, obra, numVenda, numHistorico);

                // Atualiza a quantidade de unidades e a data de administração dos produtos mestres de Multipropriedade
                // Apenas para o caso de Renegociação de venda
                if (tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarVenda || tipoManutencao == (byte)Enumeradores.ETipoManutencao.RenegociarVendaComEmissaoBoleto)
                {
                    // The unit quantity update runs after the items are back in place, so it sees
                    // the restored items.
                    contratosVendasService.UpdateQtdeUnidadePer(empresa, obra, numVenda);
                }

                // Client and log history rows are always restored; the received-client and
                // received-log rows follow only when there are receipts.
                contratosVendasService.InsertHistoricoVendaCliente(empresa, obra, numVenda, numHistorico);
                contratosVendasService.InsertHistoricoVendaLogParc(empresa, obra, numVenda, numHistorico);
                if (possuiRecebimento)
                {
                    contratosVendasService.InsertHistoricoVendaRecClientes(empresa, obra, numVenda, numHistorico);
                    contratosVendasService.InsertHistoricoVendRecLogParc(empresa, obra, numVenda, numHistorico);
                }
                contratosVendasService.InsertHistoricoVendaImposto(empresa, obra, numVenda, numHistorico);
                // Tax discounts, invoice links and conditional discounts are each deleted right
                // before being inserted from history, so the restore does not duplicate rows
                // already present.
                contratosVendasService.DeleteVendaDescontoImposto(empresa, obra, numVenda);
                contratosVendasService.InsertVendaDescontoImposto(empresa, obra, numVenda, numHistorico);
                contratosVendasService.ExcluirVinculoNotaVendaParcela(empresa, obra, numVenda);
                contratosVendasService.InsertVinculoNotaVendaParcela(empresa, obra, numVenda, numHistorico);
                contratosVendasService.InsertHistoricoVendaSeguro(empresa, obra, numVenda, numHistorico);
                contratosVendasService.InsertControleComissao(empresa, obra, numVenda, numHistorico);
                contratosVendasService.DeleteDescontoCondicionalVinculado(empresa, obra, numVenda);
                contratosVendasService.InsertDescontoCondicionalVinculado(empresa, obra, numVenda, numHistorico);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Marks the pending history as approved and finishes the renegotiation. Returns the list
        /// of installments unlinked from securitization, or an empty string. For a maintenance type
        /// that is not one of the four renegotiation types, it returns an empty string without
        /// changing anything.
        /// </summary>
        private string AprovarRenegociacao(string usuario, IVendaHist obj)
        {
            try
            {
                var erro = string.Empty;
                // The variable holds a renegotiation status, not a maintenance type; it starts as
                // Aprovada and is replaced below for each known type.
                var tipoManutencao = (byte)eStatusRenegociacao.Aprovada;

                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                var parcelasDesvinculadas = new StringBuilder();
                var proxyRenegocContrato = FabricaServicos.CriarInstanciaObjeto<IRenegVendaCarteiraProxy>();

                // Whole-sale types are stored as AprovadaHist and parcel types as
                // AprovadaRenegociado.
                if (obj.TipoMnt_vhist == (byte)Enumeradores.ETipoManutencao.RenegociarVenda || obj.TipoMnt_vhist == (byte)Enumeradores.ETipoManutencao.RenegociarVendaComEmissaoBoleto)
                    tipoManutencao = (byte)eStatusRenegociacao.AprovadaHist; //contas receber hist
                else if (obj.TipoMnt_vhist == (byte)Enumeradores.ETipoManutencao.RenegociarParcelas || obj.TipoMnt_vhist == (byte)Enumeradores.ETipoManutencao.RenegociarParcelasComEmissaoBoleto)
                    tipoManutencao = (byte)eStatusRenegociacao.AprovadaRenegociado; //parcelas excluidas
                else
                    return string.Empty;

                // Only the whole-sale type with boleto issue updates the history without recording
                // the approving user; the other three types store the user too.
                if (obj.TipoMnt_vhist == (byte)Enumeradores.ETipoManutencao.RenegociarVendaComEmissaoBoleto)
                {
                    contratosVendasService.AtualizarHistoricoVenda(tipoManutencao, DateTime.Now.Date, obj.Empresa_vhist, obj.Obra_vhist, obj.NumVend_vhist, obj.Num_vhist, obj.TipoMnt_vhist);
                }
                else
                {
                    contratosVendasService.AtualizarHistoricoVendaComUsuario(tipoManutencao, DateTime.Now.Date, obj.Empresa_vhist, obj.Obra_vhist, obj.NumVend_vhist, obj.Num_vhist, obj.TipoMnt_vhist, usuario);
                }

                //BEGIN - Buscar e retirar vinculo com Securitizacao - Consulta de parcelas que a coparticipação foram excluladas na renegociação
                if (tipoManutencao == (byte)eStatusRenegociacao.AprovadaHist)
                {
                    // Securitization links are removed only for whole-sale approvals
                    // (AprovadaHist), using the installments found under this history number.
                    var parcelasExcluidasComVinculoSecuritizacao = contratosVendasService.BuscarParcelasExcluidasVinculoComSecuritizacao(obj.Empresa_vhist, obj.Obra_vhist, obj.NumVend_vhist, obj.Num_vhist);
                    foreach (var item in parcelasExcluidasComVinculoSecuritizacao)
                    {
                        contratosVendasService.ExcluirVinculoSecuritizacao(obj.Empresa_vhist, obj.Obra_vhist, obj.NumVend_vhist, item.NumParc_Prc, item.NumParcGer_Prc, item.Tipo_Prc);
                        // Each unlinked installment adds a block of labelled lines (company, work,
                        // sale, numbers, type, value with two decimals) to the report returned to
                        // the caller.
                        parcelasDesvinculadas.AppendLine($"Emp: {item.Empresa_prc}");
                        parcelasDesvinculadas.AppendLine($"Obra: {item.Obra_Prc}");
                        parcelasDesvinculadas.AppendLine($"Venda: {item.NumVend_prc}");
                        parcelasDesvinculadas.AppendLine($"Num.parc.: {item.NumParc_Prc}");
                        parcelasDesvinculadas.AppendLine($"Num.parc.ger.: {item.NumParcGer_Prc}");
                        parcelasDesvinculadas.AppendLine($"Tipo: {item.Tipo_Prc}");
                        parcelasDesvinculadas.AppendLine($"Valor da parcela: {item.Valor_Prc:F2}.\n");
                    }
                }
                //END - Buscar e retirar vinculo com Securitizacao - Consulta de parcelas que a coparticipação foram excluladas na renegociação

                // Secuitizacao - Validação contrato - Termina Renegociação contrato
                proxyRenegocContrato.ManutencaoVendaCarteiraRenegociarContrato(obj.Empresa_vhist, obj.Obra_vhist, obj.NumVend_vhist, obj.Num_vhist, _unitOfWork);

                // The temporary renegotiation tag on the sale is cleared after the securitization
                // step has run.
                contratosVendasService.LimparTagTemporariaIdentificacaoRenegociacao(obj.Empresa_vhist, obj.Obra_vhist, obj.NumVend_vhist);

                // The report is added only when at least one installment was unlinked, so
                // approvals without securitization return an empty string.
                if (parcelasDesvinculadas.Length > 0)
                    erro = erro + "\nParcelas que foram desvinculas da garantia do contrato de securitização: \n" + parcelasDesvinculadas;

                // The comment is written last, inside the same transaction, with true selecting
                // the "approved" wording.
                InserirComentarioManutencaoVenda(obj.TipoMnt_vhist, usuario, obj.Empresa_vhist, obj.Obra_vhist, obj.NumVend_vhist, true);

                // The caller appends this text to the "approved" message; it does not signal
                // failure.
                return erro;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Undoes a pending renegotiation by restoring the sale from its history inside the
        /// caller's transaction. A non-empty return means it was blocked by boletos and the unit of
        /// work has already been aborted. An empty return means the sale was restored and the
        /// history deleted. All the public helpers are called with novaConexao and novaTransacao
        /// false, so they share _unitOfWork.
        /// </summary>
        private string DesaprovarRenegociacao(string usuario, IVendaHist vendaHist)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                var erro = string.Empty;
                // Starts from the service's new receivables collection; when the maintenance type
                // matches no case, this initial value is what is used for the keys and anexo
                // deletions below.
                IEnumerable<IContasReceber> contasReceber = contratosVendasService.CreateNewContasReceber();
                var chaveAnexoComplemento = string.Empty;
                bool possuiRecebimento;

                // Each case picks the receivables whose attachments will be removed; the boleto
                // variants first check whether boletos block the rejection.
                switch ((Enumeradores.ETipoManutencao)vendaHist.TipoMnt_vhist)
                {
                    case Enumeradores.ETipoManutencao.RenegociarVenda:
                        contasReceber = contratosVendasService.ConsultaExcluirAnexoRenegociacaoContrato(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);
                        break;
                    case Enumeradores.ETipoManutencao.RenegociarVendaComEmissaoBoleto:
                        // erro is filled only here, so in every other case the method returns
                        // string.Empty on success.
                        var possuiBoleto = ExistemBoletosVenda(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.DataCad_vhist, out erro);

                        if (possuiBoleto)
                        {
                            // Abort is called before returning so that the caller's transaction is
                            // not committed with partial changes.
                            _unitOfWork.Abort();
                            return erro;
                        }

                        contasReceber = contratosVendasService.ConsultaExcluirAnexoRenegociacaoContrato(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);
                        break;
                    case Enumeradores.ETipoManutencao.RenegociarParcelas:
                        //deleta os índices pois o SQL não realiza a exclusão ao fazer o DeletePlanoIndexador
                        contratosVendasService.DeletePlanoIndexadorDeParcelas(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);

                        // The proxy returns a non-empty message when a boleto of the renegotiated
                        // installments has not been cancelled, and that message is returned as the
                        // blocking error.
                        var existeBolNaoCancelado = _renegociacaoProxy.ValidaExistenciaBoletoRenegociacaoParcela(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);
                        // The indexer delete above already ran in the transaction, and it is
                        // discarded by the Abort.
                        if (existeBolNaoCancelado.Length > 0)
                        {
                            _unitOfWork.Abort();
                            return existeBolNaoCancelado;
                        }

                        // Parcel renegotiations use the installment-level query for the
                        // receivables whose attachments will be removed.
                        contasReceber = contratosVendasService.ConsultaExcluirAnexoRenegociacaoParcela(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);
                        break;
                    case Enumeradores.ETipoManutencao.RenegociarParcelasComEmissaoBoleto:
                        //deleta os índices pois o SQL não realiza a exclusão ao fazer o DeletePlanoIndexador
                        contratosVendasService.DeletePlanoIndexadorDeParcelas(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);

                        existeBolNaoCancelado = _renegociacaoProxy.ValidaExistenciaBoletoRenegociacaoParcela(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);
                        if (existeBolNaoCancelado.Length > 0)
                        {
                            _unitOfWork.Abort();
                            return existeBolNaoCancelado;
                        }
                        contasReceber = contratosVendasService.ConsultaExcluirAnexoRenegociacaoParcela(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);
                        break;
                }

                // Joins the chosen receivables into "NumParcGer-NumParc/Tipo" keys separated by
                // commas; ExcluirDadosVenda uses this to find the installments to delete. For
                // example, two rows give "1-3/P,1-4/P".
                chaveAnexoComplemento = string.Join(",", contasReceber.Select(a => $"{a.NumParcGer_Prc}-{a.NumParc_Prc}/{a.Tipo_Prc}"));

                // The attachment data is restored first, while the current rows that
                // ExcluirDadosVenda removes next still exist.
                VoltaVendaHistorico(vendaHist.TipoMnt_vhist, vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, false, false);
                // manterVenda is true so the main sale row is kept and refilled, not deleted.
                ExcluirDadosVenda(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.TipoMnt_vhist, usuario, chaveAnexoComplemento, false, false, true);
                // The received rows are deleted separately because ExcluirDadosVenda does not
                // touch them.
                ExcluirDadosVendaRecebida(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist);

                // Receipts are checked after the received rows are gone, and the result decides
                // whether InsereVendaHistorico restores the received data.
                possuiRecebimento = contratosVendasService.VendaPossuiRecebimento(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist);

                // The history number of the pending renegotiation selects which stored snapshot is
                // copied back.
                InsereVendaHistorico(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist, vendaHist.TipoMnt_vhist, possuiRecebimento);

                //retorna boleto
                if (vendaHist.TipoMnt_vhist == (byte)Enumeradores.ETipoManutencao.RenegociarParcelas || vendaHist.TipoMnt_vhist == (byte)Enumeradores.ETipoManutencao.RenegociarParcelasComEmissaoBoleto)
                {
                    // Only parcel renegotiations bring back boletos and automatic receipts of the
                    // installments the renegotiation removed.
                    RetornarBoletoParaParcelasExcluidasNaRenegociacaoParcelas(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);
                }

                //Exclui tudo que é relacionado ao histórico da venda
                ExcluirHistoricoDaVendaSQL(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, vendaHist.Num_vhist);

                //begin BuscarTaxaBoleto - Atualiza e cria taxa boleto
                if (contratosVendasService.DeletarTaxasNaoVinculadasParcelaVenda(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist))
                {

                    // The fee rows of installments without a linked fee are rebuilt only when
                    // DeletarTaxasNaoVinculadasParcelaVenda reports true.
                    var parcelasTaxaBoleto = contratosVendasService.BuscarParcelasTaxaBoletoSemVinculo(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist);
                    // Numbering continues from the highest fee number reported on the first row;
                    // with UltTaxaBol 7 and three installments, the new fees are numbered 8, 9 and
                    // 10.
                    var ultTaxa = 0;
                    if (parcelasTaxaBoleto.Count() > 0)
                        ultTaxa = parcelasTaxaBoleto.First().UltTaxaBol;

                    // Each installment gets its own fee row with the next number.
                    foreach (var item in parcelasTaxaBoleto)
                    {
                        ultTaxa = ultTaxa + 1;

                        GravarTaxaBoleto(item, ultTaxa, usuario);
                    }
                }
                //end BuscarTaxaBoleto - Atualiza e cria taxa boleto

                InserirComentarioManutencaoVenda(vendaHist.TipoMnt_vhist, usuario, vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, false);

                // The proxy builds the SQL using the fiscal work of the history, not the
                // commercial work, and it runs in the shared transaction.
                contratosVendasService.ExecuteSQL(_renegociacaoProxy.RetornaSQLDeletaClienteCobranca(vendaHist.Empresa_vhist, vendaHist.ObraFiscal_vhist, vendaHist.NumVend_vhist));
                // After the delete above, installments left without a billing client get one
                // chosen from the sale titulars.
                InserirVinculoParcelasSemClienteCobranca(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist);

                // Attachment flags are recomputed after all restores, so they match the
                // attachments that still exist.
                AtualizarVinculos(vendaHist.Empresa_vhist, vendaHist.Obra_vhist, vendaHist.NumVend_vhist, false, false);

                // Attachments and linked occurrences of the receivables chosen at the start are
                // deleted one installment at a time.
                foreach (var item in contasReceber)
                    ExcluirAnexos(vendaHist.Empresa_vhist, item.NumVend_prc, item.NumParc_Prc, item.Obra_Prc, item.Tipo_Prc, item.NumParcGer_Prc, usuario);

                // Returns string.Empty here, which the caller treats as a successful rejection.
                return erro;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Deletes every history row stored for the given history number, ending with the history
        /// header itself.
        /// </summary>
        private void ExcluirHistoricoDaVendaSQL(short empresa, string obra, int numVenda, int numHist)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();

                //A exclusão deve ser seguir essa ordem devido aos vinculos com constraint
                contratosVendasService.ExcluirItensVendaHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirVendaClienteHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirVendaImpostoHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirVendaDescontoImpostoHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirVinculoNotaVendaParcelaHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirDescontoCondicionalVinculadoHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirVendasLogParcHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirContasReceberHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirPlanoIndexadorHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirVendasSeguroHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirRecebidasHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirRecebePgtoDivHist(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirParcelasCriadasNaRenegociacao(empresa, obra, numVenda, numHist);
                contratosVendasService.ExcluirControleComissaoHist(empresa, obra, numVenda, numHist);
                // The header row is deleted last, after all the rows listed above for the same
                // history number.
                contratosVendasService.ExcluirVendaHist(empresa, obra, numVenda, numHist);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Used only when rejecting a parcel renegotiation: it brings back the boletos and
        /// automatic receipt records of the installments that were removed under the given history
        /// number.
        /// </summary>
        private void RetornarBoletoParaParcelasExcluidasNaRenegociacaoParcelas(short empresa, string obra, int venda, int numHist)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();

                // Boletos are restored first; the automatic receipt step below works from the
                // installments of those boletos.
                var boletosExcluidos = contratosVendasService.BuscarBoletos(empresa, obra, venda, numHist);
                RetornarBoletoConfirmadoParaBoleto(boletosExcluidos);

                var parcelasComBoletosExcluidos = contratosVendasService.BuscarParcelasBoleto(empresa, obra, venda, numHist);
                RetornarRecebAutoConfirmadoParaRecebAuto(parcelasComBoletosExcluidos);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método para retornar um boleto confirmado (após ter sido excluído e apagado da tabela BOLETO pelo sistema)
        /// </summary>
        /// <param name="dados">Coleção de dados dos boletos</param>
        private void RetornarBoletoConfirmadoParaBoleto(IEnumerable<IBoletoParaParcelasExcluidas> dados)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                // Each entry is restored only when BuscarDadosBoleto returns no rows for it, so a
                // boleto still present is not inserted again.
                foreach (var dado in dados)
                {
                    var boleto = contratosVendasService.BuscarDadosBoleto(dado);
                    if (boleto.Count() == 0)
                    {
                        contratosVendasService.RetornarBoletoConfirmadoParaBoleto(dado.SeuNum, dado.Banco, dado.NumBol, dado.ClienteVen);
                    }
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Método para Retornar a confirmação de Reccebimento Automático no Sistema para um boleto que foi cancelado mas tinha feito a confirmação
        /// de recebimento dela automático
        /// </summary>
        /// <param name="dados">Coleção com Dados de recebimento automático</param>
        private void RetornarRecebAutoConfirmadoParaRecebAuto(IEnumerable<IParcelasBoletoRenegociacaoParcelas> dados)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                // Each installment ends with its automatic receipt marked as confirmed, whichever
                // branch ran.
                foreach (var dado in dados)
                {
                    // SeuNum is cast to long for both the lookup and the reinsertion.
                    var dadosEmpresaRecebAuto = contratosVendasService.EmpresaRecebAuto((long)dado.SeuNum, dado.Banco, dado.NumParc, dado.Tipo, dado.NumParcGer, dado.Empresa, dado.Obra, dado.NumVend);
                    // No automatic receipt record exists for this boleto and installment, so it is
                    // recreated from the boleto data.
                    if (dadosEmpresaRecebAuto.Count() == 0)
                    { //Inseri recebimento automático novamente
                        contratosVendasService.RetornaDadosRecebAuto(dado.Empresa, dado.Obra, dado.NumVend, dado.NumParcGer, dado.NumParc, dado.Tipo, (long)dado.SeuNum, dado.Banco, dado.NumBol);
                    }
                    else
                    {
                        // An existing record only has its status updated, so the row is not
                        // inserted twice.
                        contratosVendasService.AtualizaStatusRecebAuto(dado.Empresa, dado.Obra, dado.NumVend, dado.NumParcGer, dado.NumParc, dado.Tipo);
                    }
                    contratosVendasService.AtualizaRecebAutoConfirmado(dado.Empresa, dado.Obra, dado.NumVend, dado.NumParcGer, dado.NumParc, dado.Tipo);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Writes an internal comment on the sale recording the approval or rejection.
        /// aprovDesaprov true writes the approved form; false adds the restored-data sentence.
        /// </summary>
        private void InserirComentarioManutencaoVenda(byte tipoManutencao, string usuario, short empresa, string obra, int numVenda, bool aprovDesaprov)
        {
            try
            {
                // Every message starts with this fixed prefix, followed by the description of the
                // maintenance type.
                var mensagem = "[Integração]";
                // The comment key is "VENDAS {numVenda}-{obra}", so for sale 12 of work "OB1" it
                // is "VENDAS 12-OB1".
                var chave = $"VENDAS {numVenda}-{obra}";

                // For an unknown type no description is added; the message then reads
                // "[Integração] foi aprovada." or "[Integração] não foi aprovada."
                switch (tipoManutencao)
                {
                    case (byte)Enumeradores.ETipoManutencao.RenegociarVenda:
                        mensagem += " - Renegociação";
                        break;
                    case (byte)Enumeradores.ETipoManutencao.RenegociarVendaComEmissaoBoleto:
                        mensagem += " - Renegociação com emissão de boleto";
                        break;
                    case (byte)Enumeradores.ETipoManutencao.RenegociarParcelas:
                        mensagem += " - Renegociação de parcelas";
                        break;
                    case (byte)Enumeradores.ETipoManutencao.RenegociarParcelasComEmissaoBoleto:
                        mensagem += " - Renegociação de parcelas com emissão de boleto";
                        break;
                }

                // For a rejected parcel renegotiation the full text is "[Integração] -
                // Renegociação de parcelas não foi aprovada. Venda foi restaurada com os dados
                // anteriores à Renegociação de parcelas."
                if (aprovDesaprov)
                    mensagem += " foi aprovada.";
                else
                {
                    mensagem += " não foi aprovada.";
                    switch (tipoManutencao)
                    {
                        case (byte)Enumeradores.ETipoManutencao.RenegociarVenda:
                            mensagem += " Venda foi restaurada com os dados anteriores à Renegociação.";
                            break;
                        case (byte)Enumeradores.ETipoManutencao.RenegociarVendaComEmissaoBoleto:
                            mensagem += " Venda foi restaurada com os dados anteriores à Renegociação com emissão de boleto.";
                            break;
                        case (byte)Enumeradores.ETipoManutencao.RenegociarParcelas:
                            mensagem += " Venda foi restaurada com os dados anteriores à Renegociação de parcelas.";
                            break;
                        case (byte)Enumeradores.ETipoManutencao.RenegociarParcelasComEmissaoBoleto:
                            mensagem += " Venda foi restaurada com os dados anteriores à Renegociação de parcelas com emissão de boleto.";
                            break;
                    }
                }

                // The current time is passed as the comment time, and PreencheDataComentarioValida
                // may move it forward.
                InserirComentario(chave, mensagem, DateTime.Now, usuario, empresa);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Removes the attachments and the linked occurrences of one installment. The key is built
        /// in the same PARCVENDA format as AtualizarVinculos, so both look at the same documents.
        /// </summary>
        private void ExcluirAnexos(short empresa, int numVenda, int numParc, string obra, string tipo, int numParcGer, string usuario)
        {
            try
            {
                // For sale 12, installment 3, work "OB1", type "P" and generation 1, the key is
                // "PARCVENDA 12-3-OB1-P-1".
                var chaveAnexoComplemento = $"PARCVENDA {numVenda}-{numParc}-{obra}-{tipo}-{numParcGer}";

                _renegociacaoProxy.ExcluirAnexos(chaveAnexoComplemento, empresa);
                _renegociacaoProxy.ExcluirOcorrenciaVinculada(chaveAnexoComplemento, usuario, empresa);
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Insere o ClienteCobranca apenas nas parcelas que estão sem dados de Cliente Cobrança.
        /// Isso pode acontecer ao realizar o cancelamento da renegociação, caso nela tenham ocorrido exclusões de parcelas, que volte no histórico.
        /// </summary>
        private void InserirVinculoParcelasSemClienteCobranca(short empresa, string obra, int venda)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                // The titulars are materialized into a list because PreencherClienteCobranca uses
                // Count and indexing.
                var titulares = contratosVendasService.BuscarTitularesVenda(empresa, obra, venda).ToList();
                // The billing client is chosen by the rules in PreencherClienteCobranca.
                var clienteCobranca = PreencherClienteCobranca(titulares);

                // Zero comes back when the sale has no titulars; installments are then left
                // untouched.
                if (clienteCobranca <= 0)
                    return;

                // The script is built and executed only when at least one installment lacks a
                // billing client.
                var parcelasSemClienteCobranca = contratosVendasService.BuscarParcelasSemClienteCobranca(empresa, obra, venda);
                if (parcelasSemClienteCobranca.Any())
                {
                    var sql = contratosVendasService.RetornaScriptVinculoParcelasSemClienteCobranca(empresa, obra, venda, clienteCobranca);
                    contratosVendasService.ExecuteSQL(sql);
                }
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Chooses the billing client code from the sale titulars and returns 0 for an empty list.
        /// Rules, in order: a single titular; the only titular that issues boletos; the principal
        /// titular that issues boletos; and otherwise the boleto-issuing titular with the highest
        /// percentage, with ties going to the lower client code.
        /// </summary>
        private int PreencherClienteCobranca(List<IVendaClientesDTO> titulares)
        {
            try
            {
                var indexClienteCobranca = 0;
                var maiorPorcentagem = 0.00M;
                var indexTitulares = 0;

                // An empty list returns 0, which makes InserirVinculoParcelasSemClienteCobranca
                // skip the update.
                if (!titulares.Any())
                    return 0;

                //Se existir o cliente titular do contrato apenas ele será colocado como cliente cobrança
                if (titulares.Count == 1)
                    return titulares.FirstOrDefault().Cliente_CVen;

                /*Caso exista apenas um titular com emissão de boleto esse será colocado
                como cliente cobrança
                */
                if (titulares.Where(t => t.EmiteBoleto_CVen == 1).Count() == 1)
                    return titulares.Where(t => t.EmiteBoleto_CVen == 1).FirstOrDefault().Cliente_CVen;

                // Example: A code 10 issues boletos with 50%, B code 5 issues boletos with 50%, C
                // code 7 does not issue. A sets the maximum to 50 at index 0, B ties at 50 with a
                // lower code and moves the index to 1, and C is skipped, so 5 is returned.
                for (var i = 0; i < titulares.Count; i++)
                {
                    /*Coloca como como cliente cobrança o titular principal caso esse tenha emissão de boleto
                    Caso o titular principal não emita boleto será colocado o próximo titular como cliente cobrança baseado em sua porcentagem 
                    e em caso de empate será considerado o titular com o código menor
                    */
                    if (titulares[i].EmiteBoleto_CVen == 1 && titulares[i].Principal == 1)
                        return titulares[i].Cliente_CVen;

                    // Titulars that do not issue boletos never change the choice; if none of them
                    // issues boletos, the index stays 0 and the first titular is returned.
                    if (titulares[i].EmiteBoleto_CVen == 1)
                    {
                        // The maximum starts at 0, so a boleto-issuing titular with a positive
                        // percentage takes over from the initial index 0.
                        if (titulares[i].PorcTitular_Cven > maiorPorcentagem)
                        {
                            maiorPorcentagem = titulares[i].PorcTitular_Cven;
                            indexClienteCobranca = indexTitulares;
                        }
                        else if (titulares[i].PorcTitular_Cven == maiorPorcentagem)
                        {
                            // On a tie, the lower client code wins, compared with the titular
                            // currently at the chosen index.
                            if (titulares[i].Cliente_CVen < titulares[indexClienteCobranca].Cliente_CVen)
                            {
                                indexClienteCobranca = indexTitulares;
                            }
                        }
                    }

                    // This counter moves in step with i, so it always equals the current position.
                    indexTitulares = indexTitulares + 1;
                }

                // Reached only when no boleto-issuing principal was found during the loop.
                return titulares[indexClienteCobranca].Cliente_CVen;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Decides for one attachment type whether its flag should be set (linked records exist for
        /// the key) or cleared (none exist). Types without a case return Nulo, which
        /// AtualizarVinculos treats as no change.
        /// </summary>
        private eTipoAtualizacaoAnexo DefineTipoAtualizacaoAnexo(eTipoAnexo tipoAnexo, string constanteChave, short empresa)
        {
            try
            {
                // Nulo is the default and stays for any type not listed in the switch.
                var tipoAtualizacaoAnexo = eTipoAtualizacaoAnexo.Nulo;
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();

                // Each case runs one lookup by document key and company and only tests whether it
                // returned any row.
                switch (tipoAnexo)
                {
                    case eTipoAnexo.Comentario:
                        tipoAtualizacaoAnexo = contratosVendasService.ConsultarComentarioPorNumDoc(constanteChave, empresa).Any() ? eTipoAtualizacaoAnexo.Adiciona : eTipoAtualizacaoAnexo.Remove;
                        break;
                    case eTipoAnexo.Pendencia:
                        tipoAtualizacaoAnexo = contratosVendasService.ConsultarPendenciaPorNumDoc(constanteChave, empresa).Any() ? eTipoAtualizacaoAnexo.Adiciona : eTipoAtualizacaoAnexo.Remove;
                        break;
                    case eTipoAnexo.Arquivos:
                        tipoAtualizacaoAnexo = contratosVendasService.ConsultarArquivoVinculadoPorNumDoc(constanteChave, empresa).Any() ? eTipoAtualizacaoAnexo.Adiciona : eTipoAtualizacaoAnexo.Remove;
                        break;
                    case eTipoAnexo.Questionario:
                        tipoAtualizacaoAnexo = contratosVendasService.ConsultarQuestionarioPorNumDoc(constanteChave, empresa).Any() ? eTipoAtualizacaoAnexo.Adiciona : eTipoAtualizacaoAnexo.Remove;
                        break;
                    case eTipoAnexo.Ocorrencia:
                        tipoAtualizacaoAnexo = contratosVendasService.ConsultarOcorrenciaVinculoPorNumDoc(constanteChave, empresa).Any() ? eTipoAtualizacaoAnexo.Adiciona : eTipoAtualizacaoAnexo.Remove;
                        break;
                    default:
                        break;
                }

                return tipoAtualizacaoAnexo;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Tells whether a flag is part of a stored attachment value by splitting the value into
        /// powers of two. For example, 13 splits into 8, 4 and 1, so flag values 8, 4 or 1 return
        /// true and 2 returns false.
        /// </summary>
        private bool ValidaAnexo(short qtdAnexoBD, eTipoAnexo tipoAnexo)
        {
            // Starts empty; MontarVetAnexo grows the array one element per power found.
            var vetResultDecomposicao = new Int16[0];
            try
            {
                // The decomposition starts from the largest power of two not above the value.
                MontarVetAnexo(qtdAnexoBD, PrimeiroAnexo(qtdAnexoBD), ref vetResultDecomposicao, 0);

                // Linear scan over the parts; the first equal part returns true.
                for (int intPos = 0; intPos <= vetResultDecomposicao.GetUpperBound(0); intPos++)
                {
                    if ((Int16)tipoAnexo == vetResultDecomposicao[intPos])
                        return true;
                }

                return false;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Fills vetor with a greedy split of qtdAnexo into powers of two, largest first, by
        /// recursing on the remainder. Example: 13 stores 8 and recurses on 5; 5 stores 4 and
        /// recurses on 1; 1 stores 1 with remainder 0, giving [8, 4, 1].
        /// </summary>
        private void MontarVetAnexo(Int16 qtdAnexo, Int16 primeiroAnexo, ref Int16[] vetor, Int16 intPosVet)
        {
            try
            {
                Int16 intSubTracao;
                // The remainder after removing the current part drives whether recursion
                // continues.
                intSubTracao = (Int16)(qtdAnexo - primeiroAnexo);

                // The array grows by one position at each level so that intPosVet is a valid
                // index.
                Array.Resize<Int16>(ref vetor, intPosVet + 1);
                vetor[intPosVet] = primeiroAnexo;

                // Stops at a zero or negative remainder. A value of 0 leaves the single element 0,
                // since PrimeiroAnexo(0) returns 0.
                if (intSubTracao > 0)
                    MontarVetAnexo(intSubTracao, PrimeiroAnexo(intSubTracao), ref vetor, (Int16)(intPosVet + 1));
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Returns the largest power of two from 1 to 16 that is not above anexoBD, capped at 16,
        /// or 0 for values below 1. For 13 it returns 8; for 40 it returns 16, and MontarVetAnexo
        /// then splits 40 into [16, 16, 8].
        /// </summary>
        private Int16 PrimeiroAnexo(Int16 anexoBD)
        {
            // 4 is the highest exponent, so the table holds 1, 2, 4, 8 and 16.
            Int16 intPos = 4;

            Int16 I;
            Int16[] tAnexos = new Int16[intPos + 1];

            try
            {
                for (I = 0; I <= intPos; I++)
                {
                    // The table is filled only up to the first entry larger than the value.
                    tAnexos[I] = (Int16)Math.Pow(2, I);

                    if (anexoBD < tAnexos[I])
                    {
                        I--;
                        break;
                    }
                }

                if (I < 0)
                    return 0;

                if (I > intPos)
                    I = intPos;

                return tAnexos[I];
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Builds an internal comment and inserts it through the shared unit of work, so it is part
        /// of the caller's transaction.
        /// </summary>
        private void InserirComentario(string chave, string mensagem, DateTime data, string usuario, short empresa)
        {
            try
            {
                _unitOfWork.NewService<IContratosVendasService>().InserirComentario(MontarComentario(eTipoComentario.Interno, chave, mensagem, data, usuario, empresa));
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Fills a comment object. Visibility fields are chosen by comment type, the category is
        /// left null for internal comments, and company 0 is stored as null. The timestamp is then
        /// moved forward if needed so it sorts after the last comment with the same key.
        /// </summary>
        private IComentario MontarComentario(eTipoComentario tipoComentario, string chave, string mensagem, DateTime dtCadastro,
            string usuario, short? empresa = 0, string categoria = null, eTipoSelecaoComentario tipoSelecaoComentario = eTipoSelecaoComentario.Grupo,
            string usrGrp = null)
        {
            try
            {
                var comentario = FabricaServicos.CriarInstanciaObjeto<IComentario>();

                comentario.NumDoc_Com = chave;
                comentario.User_Com = usuario;
                comentario.DataHora_Com = dtCadastro;
                comentario.Tipo_Com = (byte)tipoComentario;
                comentario.Comentario_Com = mensagem;

                switch (tipoComentario)
                {
                    case eTipoComentario.Privado:
                        if (tipoSelecaoComentario == eTipoSelecaoComentario.Usuario)
                        {
                            comentario.UsrLogin_Com = usrGrp;
                            comentario.CodGrupo_Com = string.Empty;
                        }
                        else
                        {
                            comentario.UsrLogin_Com = string.Empty;
                            comentario.CodGrupo_Com = usrGrp;
                        }
                        break;
                    case eTipoComentario.Publico:
                    case eTipoComentario.Interno:
                        comentario.UsrLogin_Com = "Todos";
                        comentario.CodGrupo_Com = "Todos";
                        break;
                }

                // Internal comments never carry a category; others keep it only when it is not
                // empty.
                if (tipoComentario == eTipoComentario.Interno)
                    comentario.Categoria_Com = null;
                else if (string.IsNullOrEmpty(categoria))
                    comentario.Categoria_Com = null;
                else
                    comentario.Categoria_Com = categoria;

                // Company 0, the default, is stored as null; a null company also ends up null
                // through the else branch.
                if (empresa == 0)
                    comentario.Empresa_Com = null;
                else
                    comentario.Empresa_Com = empresa;

                // New comments are always created active.
                comentario.Excluido_Com = (byte)eComentarioStatus.Ativo;

                // Must run after the key, type, login and user fields are set, because the lookup
                // for the last comment uses them.
                PreencheDataComentarioValida(ref comentario);

                return comentario;
            }
            catch
            {
                throw;
            }
        }

        /// <summary>
        /// Keeps comment timestamps strictly increasing for the same key, type, login and user.
        /// </summary>
        private void PreencheDataComentarioValida(ref IComentario comentario)
        {
            try
            {
                var contratosVendasService = _unitOfWork.NewService<IContratosVendasService>();
                var ultimoComentario = FabricaServicos.CriarInstanciaObjeto<IComentario>();

                // Looks up the most recent comment matching the new comment's key, type,
                // visibility login and author.
                ultimoComentario = contratosVendasService.ConsultarUltimoComentarioPelaChaveUsuario(comentario.NumDoc_Com, comentario.Tipo_Com, comentario.UsrLogin_Com, comentario.User_Com);

                // When the last comment is at or after the new time, the new comment is placed one
                // second after it. For example, a last comment at 10:00:05 and a new one at
                // 10:00:05 gives 10:00:06.
                if (ultimoComentario != null && DateTime.Compare(ultimoComentario.DataHora_Com, comentario.DataHora_Com) > -1)
                    comentario.DataHora_Com = ultimoComentario.DataHora_Com.AddSeconds(1);
            }
            catch
            {
                throw;
            }
        }
        #endregion
    }
}
