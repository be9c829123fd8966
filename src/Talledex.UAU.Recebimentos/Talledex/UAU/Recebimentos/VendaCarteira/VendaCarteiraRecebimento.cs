/*
 * Runs the receivable-side operations for a carteira sale (venda carteira): its header, its child
 * lists of obras, caps, parcelas, vendas, receber/recebida rows and FIDC data, plus the lookups a
 * screen needs to build one. Nearly every method opens its own SQL unit of work, asks it for
 * IVendaCarteiraRecebimentoService or IContasReceberService, and wraps any writes in Begin/Commit.
 * Child lists are replaced by deleting everything under a sale id and inserting the new set.
 * Partial receipts, partial returns, rights transfers and renegotiations never edit a
 * receber/recebida row's identity in place: they split its amounts or copy it, mark the old copy
 * excluded, and insert again. The class has no fields, so no state is shared between calls.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Recebimentos.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Talledex.UAU.Recebimentos.VendaCarteira
{
    /// <summary>
    /// Each operation creates, uses and disposes its own unit of work, except
    /// ExecutarAlterarVendaCarteiraRenegociacaoContrato, which can also run inside one the caller
    /// owns.
    /// </summary>
    internal class VendaCarteiraRecebimento : IVendaCarteiraRecebimento
    {
        /// <summary>
        /// Saves an edited sale in one transaction. It updates the header, deletes every child row
        /// under vc.Id_vc, then inserts the lists it was given. Receber/recebida rows are deleted
        /// only when excluir is true. A background task writes a comment for each existing row
        /// whose key is absent from vcr.
        /// </summary>
        public bool Alterar(IVendaCarteira vc, List<IVendaCarteiraObra> vco, List<IVendaCarteiraCap> vcc, List<IVendaCarteiraParcela> vcp, List<IVendaCarteiraReceberRecebida> vcr, IVendaCarteiraFIDC vcf, bool excluir)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                unitOfWork.Begin();

                // The header update comes first, inside the same transaction as the child
                // replacement, so the commit at the end covers both.
                repository.AtualizaUnico(vc);

                // Read before the deletes below, so this list still holds every row the sale had
                // before the edit. The background task compares it with vcr.
                var receberRecebidas = repository
                   .BuscarVendaCarteiraReceberRecebidaPorIdvc(vc.Id_vc)
                   .ToList();

                // The task is not awaited. Alterar can commit and return before the comments are
                // written, and an exception thrown inside the task never reaches Alterar's caller.
                Task.Run(() =>
                {
                    var chaveParcela = new List<String>();
                    // Each key joins six fields with '|'. For example, empresa 1, obra "A01",
                    // venda 10, parcela 2, parcela geral 5 and tipo "P" give "1|A01|10|2|5|P". Two
                    // rows match only if all six fields agree.
                    chaveParcela.AddRange(
                        vcr
                        .Select(x => string.Format("{0}|{1}|{2}|{3}|{4}|{5}",
                        x.Empresa_vcr,
                        x.Obra_vcr,
                        x.NumVend_vcr,
                        x.NumParc_vcr,
                        x.NumParcGer_vcr,
                        x.Tipo_vcr)).ToList());

                    // The lambda's copy of receberRecebidas is emptied and then refilled from this
                    // snapshot, so the filter on the next lines has to read from the copy.
                    var recebidaFiltradas = receberRecebidas.Select(x => x).ToList();
                    receberRecebidas.Clear();
                    // Only rows that were on the sale and are not in the new vcr list remain. For
                    // example, if the sale had parcelas 1, 2 and 3 and vcr holds 1 and 3, only
                    // parcela 2 remains and receives a comment.
                    receberRecebidas = recebidaFiltradas.Where(x => !chaveParcela.Contains(string.Format("{0}|{1}|{2}|{3}|{4}|{5}",
                        x.Empresa_vcr,
                        x.Obra_vcr,
                        x.NumVend_vcr,
                        x.NumParc_vcr,
                        x.NumParcGer_vcr,
                        x.Tipo_vcr))).ToList();

                    var anexo = FabricaServicos.CriarInstanciaObjeto<IComentarioVendaCarteiraRecebimento>();

                    // Each comment is filed under the key "VENDACARTEIRA " plus the sale id, the
                    // same key Deletar uses to remove a sale's comments.
                    foreach (var item in receberRecebidas)
                        anexo.InserirComentarioVendaCarteiraRecebimento(
                            "VENDACARTEIRA " + item.Idvc_vcr,
                            string.Format("Parcela desvinculada da venda de carteira - Empresa: {0}, Obra: {1}, Venda: {2}, Parcela: {3}, Tipo parcela: {4}.", item.Empresa_vcr, item.Obra_vcr, item.NumVend_vcr, item.NumParc_vcr, item.Tipo_vcr),
                            item.Empresa_vcr);
                });

                // The delete methods take arrays of sale ids, so the single id is wrapped in a
                // one-element array.
                var id_vc = new[] { vc.Id_vc };
                repository.ExcluirVendaCarteiraObraPorIdVc(id_vc);
                repository.ExcluirVendaCarteiraCapPorIdVc(id_vc);
                repository.ExcluirVendaCarteiraParcelaPorIdVc(id_vc);
                repository.ExcluirVendaCarteiraVendaPorIdVc(id_vc);

                // When excluir is false, the old receber/recebida rows are not deleted, and the
                // vcr rows inserted below are added alongside them.
                if (excluir)
                    repository.ExcluirVendaCarteiraReceberRecebidaPorIdVc(id_vc, false);

                // The FIDC row is always deleted, so a call whose vcf is null or has a blank
                // originator leaves the sale with no FIDC row.
                repository.ExcluirVendaCarteiraFIDCPorIdVc(id_vc);

                // Unlike Inserir, these lists are neither null-checked nor given the sale id here.
                // Callers must pass non-null lists whose items already point at vc.Id_vc;
                // Enumerable.ToArray throws ArgumentNullException on null.
                repository.InserirLista(vco.ToArray());
                repository.InserirLista(vcc.ToArray());
                repository.InserirLista(vcp.ToArray());
                repository.InserirLista(vcr.ToArray());
                if (vcf != null)
                {
                    // A code that is whitespace only counts as empty after Trim, so no FIDC row is
                    // inserted for it.
                    if (!String.IsNullOrEmpty(vcf.CodOriginador_vcf?.Trim()))
                    {
                        // The FIDC row is tied to the sale being edited before it is inserted.
                        vcf.Idvc_vcf = vc.Id_vc;
                        repository.InserirUnico(vcf);
                    }
                }

                unitOfWork.Commit();
            }

            // The method returns true whenever it gets this far; a failure reaches the caller as
            // an exception, never as false.
            return true;
        }
        /// <summary>
        /// Approval only persists the header, so the approval fields must already be set on vc by
        /// the caller.
        /// </summary>
        public void Aprovar(IVendaCarteira vc)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                unitOfWork.Begin();
                repository.AtualizaUnico(vc);
                unitOfWork.Commit();
            }
        }

        /// <summary>
        /// Writes the given amount onto sale vc in its own transaction; it does not recalculate it.
        /// CalculaValorVendaCarteira supplies a computed value.
        /// </summary>
        public void AtualizaValorVendaCarteira(int vc, decimal valor)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                unitOfWork.Begin();
                repository.AtualizaValorVendaCarteira(vc, valor);
                unitOfWork.Commit();
            }
        }
        /// <summary>
        /// Picks one of four contas-a-receber queries depending on which filters are present. The
        /// boolean passed to ConsultarContasReceberPeriodoCapOuTipo is true when the array holds
        /// caps and false when it holds tipos. caps and tipos must be non-null arrays, because
        /// their Length is read.
        /// </summary>
        public List<IContasReceberFiltro> BuscarParcelasAReceber(string chaveEmpresaObra, string[] caps, string[] tipos, DateTime inicio, DateTime fim, DateTime venda, DateTime contrato, int id_vc, int[] numParcela = null, int[] numParcelaGeral = null)
        {
            var list = new List<IContasReceberFiltro>();

            using (IUauSqlUnitOfWork unitOfWorkRuntime = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork(true))
            {
                var list2 = new List<IContasReceberFiltro>();

                IContasReceberService contasReber = unitOfWorkRuntime.NewService<IContasReceberService>();

                // Both arrays empty means a period-only query. With both non-empty, the final
                // branch applies caps and tipos together.
                if (caps.Length == 0 && tipos.Length == 0) //Sem Cap e Sem Tipo
                    list2 = contasReber.ConsultarContasReceberParaVendaCarteiraPeriodo(chaveEmpresaObra, inicio, fim, id_vc, numParcela, numParcelaGeral).ToList();
                else if (caps.Length > 0 && tipos.Length == 0) //Com Cap e Sem Tipo
                    list2 = contasReber.ConsultarContasReceberPeriodoCapOuTipo(chaveEmpresaObra, caps, inicio, fim, true, id_vc, numParcela, numParcelaGeral).ToList();
                else if (caps.Length == 0 && tipos.Length > 0) //Sem Cap e Com Tipo
                    list2 = contasReber.ConsultarContasReceberPeriodoCapOuTipo(chaveEmpresaObra, tipos, inicio, fim, false, id_vc, numParcela, numParcelaGeral).ToList();
                else
                    list2 = contasReber.ConsultarContasReceberPeriodoCapETipo(chaveEmpresaObra, caps, tipos, inicio, fim, id_vc, numParcela, numParcelaGeral).ToList();

                // The empty list created at the top is always replaced here, because exactly one
                // branch runs.
                list = list2;
            }
            return list;
        }
        /// <summary>
        /// buscaHistorico chooses between the historical sale rows and the original rows; the two
        /// queries are never combined.
        /// </summary>
        public List<IVendaCarteira> BuscarVendaCarteira(bool buscaHistorico)
        {
            List<IVendaCarteira> list = new List<IVendaCarteira>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                if (buscaHistorico)
                    list = repository.BuscarVendaCarteiraHistorico().ToList();
                else
                    list = repository.BuscarVendaCarteiraOriginal().ToList();
            }

            return list;
        }
        public List<IVendaCarteiraCap> BuscarVendaCarteiraCap(int vc)
        {
            List<IVendaCarteiraCap> list = new List<IVendaCarteiraCap>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                list = repository.BuscarVendaCarteiraCapPorIdvc(vc).ToList();
            }

            return list;
        }
        public List<IVendaCarteiraObra> BuscarVendaCarteiraObra(int vc)
        {
            List<IVendaCarteiraObra> list = new List<IVendaCarteiraObra>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                list = repository.BuscarVendaCarteiraObraPorIdvc(vc).ToList();
            }

            return list;
        }
        public List<IVendaCarteiraParcela> BuscarVendaCarteiraParcela(int vc)
        {
            List<IVendaCarteiraParcela> list = new List<IVendaCarteiraParcela>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                list = repository.BuscarVendaCarteiraParcelaPorIdvc(vc).ToList();
            }

            return list;
        }
        /// <summary>
        /// excluida chooses between the rows marked excluded and the current rows for sale vc.
        /// </summary>
        public List<IVendaCarteiraReceberRecebida> BuscarVendaCarteiraReceberRecebida(int vc, bool excluida)
        {
            List<IVendaCarteiraReceberRecebida> list = new List<IVendaCarteiraReceberRecebida>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                if (excluida)
                    list = repository.BuscarVendaCarteiraReceberRecebidaExcluida(vc).ToList();
                else
                    list = repository.BuscarVendaCarteiraReceberRecebidaPorIdvc(vc).ToList();
            }

            return list;
        }
        public List<IVendaCarteiraReceberRecebidaFiltro> BuscarVendaCarteiraReceberRecebidaFiltro(int vc)
        {
            List<IVendaCarteiraReceberRecebidaFiltro> list = new List<IVendaCarteiraReceberRecebidaFiltro>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                list = repository.BuscarVendaCarteiraReceberRecebidaPorIdvcFiltro(vc).ToList();
            }

            return list;
        }
        public List<IVendaCarteiraVenda> BuscarVendaCarteiraVenda(int vc)
        {
            List<IVendaCarteiraVenda> list = new List<IVendaCarteiraVenda>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                list = repository.BuscarVendaCarteiraVendaPorIdvc(vc).ToList();
            }

            return list;
        }
        /// <summary>
        /// The result is returned from inside the using block, so the unit of work is disposed
        /// after the query has produced it.
        /// </summary>
        public IVendaCarteiraFIDC BuscarVendaCarteiraFIDC(int vc)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                return repository.BuscarVendaCarteiraFIDCPorIdVc(vc);
            }
        }
        /// <summary>
        /// The initial 0 is always overwritten by the repository result, which can be null because
        /// the return type is decimal?.
        /// </summary>
        public decimal? CalculaValorVendaCarteira(int id_vc)
        {
            decimal? valor = 0;

            using (UAU.Dal.Contracts.IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<Dal.Contracts.Services.IVendaCarteiraRecebimentoService>();
                valor = repository.CalculaValorVendaCarteira_PorIdvc(id_vc);
            }

            return valor;
        }
        /// <summary>
        /// Deletes sales in two separate transactions. The first removes the comments and every
        /// child table for all ids; the second removes the sale headers. The headers therefore go
        /// only after the child rows are committed.
        /// </summary>
        public bool Deletar(List<int> id_vcs)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                unitOfWork.Begin();

                // Comments are removed through a separately created service, per sale id, using
                // the same "VENDACARTEIRA " key that Alterar writes.
                var anexo = FabricaServicos.CriarInstanciaObjeto<IComentarioVendaCarteiraRecebimento>();

                // id_vc is the foreach variable, so each call gets its own sale id.
                foreach (var id_vc in id_vcs)
                    anexo.ExcluindoComentario(string.Format("VENDACARTEIRA {0}", id_vc));

                repository.ExcluirVendaCarteiraObraPorIdVc(id_vcs.ToArray());
                repository.ExcluirVendaCarteiraCapPorIdVc(id_vcs.ToArray());
                repository.ExcluirVendaCarteiraParcelaPorIdVc(id_vcs.ToArray());
                repository.ExcluirVendaCarteiraVendaPorIdVc(id_vcs.ToArray());
                // The second argument is true here, whereas Alterar passes false when it clears a
                // single sale's receber/recebida rows.
                repository.ExcluirVendaCarteiraReceberRecebidaPorIdVc(id_vcs.ToArray(), true);
                repository.ExcluirVendaCarteiraFIDCPorIdVc(id_vcs.ToArray());

                unitOfWork.Commit();
            }

            // A new unit of work is used for the headers. If this second transaction fails, the
            // child rows deleted by the first one stay deleted.
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                unitOfWork.Begin();
                repository.ExcluirVendaCarteiraPorIdVc(id_vcs.ToArray());
                unitOfWork.Commit();
            }

            return true;
        }
        /// <summary>
        /// Deletes venda rows by their own ids, not by sale id. It returns true whenever no
        /// exception is thrown.
        /// </summary>
        public bool DeletarVendaCarteiraVenda(List<int> id_vcvs)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<Dal.Contracts.Services.IVendaCarteiraRecebimentoService>();

                unitOfWork.Begin();
                repository.ExcluirVendaCarteiraVendaPorId(id_vcvs.ToArray());
                unitOfWork.Commit();
            }

            return true;
        }
        /// <summary>
        /// Keeps a copy of the current sale as a history record and then sends the original back to
        /// the unapproved state. The header is inserted as a new row whose IdHistorico_vc points at
        /// the original. Every child list of the original is copied under the new row's id. The
        /// original then gets its id back with its history link and approval fields cleared.
        /// </summary>
        public void Desaprovar(IVendaCarteira vc, List<IVendaCarteiraProcPag> vcprocEntity = null)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<Dal.Contracts.Services.IVendaCarteiraRecebimentoService>();

                long id_vc = 0;

                // The original id is parked in IdHistorico_vc and Id_vc is zeroed so that
                // InserirUnico creates a new row instead of reusing the original's id. Step 336
                // relies on the parked value to restore it.
                vc.IdHistorico_vc = vc.Id_vc;
                vc.Id_vc = 0;

                unitOfWork.Begin();

                // The returned long is the history row's id and is narrowed to int when it is
                // written into each child row below.
                id_vc = repository.InserirUnico(vc);

                // The children are read from the original sale, whose id is in IdHistorico_vc.
                // Each Select below changes the fetched objects' sale id to the history row's id
                // before they are inserted again, so the originals' rows stay as they were.
                var vco = repository.BuscarVendaCarteiraObraPorIdvc(vc.IdHistorico_vc.Value).ToList();
                var vcc = repository.BuscarVendaCarteiraCapPorIdvc(vc.IdHistorico_vc.Value).ToList();
                var vcp = repository.BuscarVendaCarteiraParcelaPorIdvc(vc.IdHistorico_vc.Value).ToList();
                var vcr = repository.BuscarVendaCarteiraReceberRecebidaPorIdvc(vc.IdHistorico_vc.Value).ToList();
                var vcv = repository.BuscarVendaCarteiraVendaPorIdvc(vc.IdHistorico_vc.Value).ToList();

                if (vco != null && vco.Count > 0)
                    repository.InserirLista(vco.Select(x => { x.Idvc_vco = (int)id_vc; return x; }).ToArray());

                if (vcp != null && vcp.Count > 0)
                    repository.InserirLista(vcp.Select(x => { x.idvc_vcp = (int)id_vc; return x; }).ToArray());

                if (vcc != null && vcc.Count > 0)
                    repository.InserirLista(vcc.Select(x => { x.Idvc_vcc = (int)id_vc; return x; }).ToArray());

                if (vcr != null && vcr.Count > 0)
                    repository.InserirLista(vcr.Select(x => { x.Idvc_vcr = (int)id_vc; return x; }).ToArray());

                if (vcv != null && vcv.Count > 0)
                    repository.InserirLista(vcv.Select(x => { x.IdVc_vcv = (int)id_vc; return x; }).ToArray());

                // The optional proc-pag rows come from the caller rather than from the database,
                // and they are attached to the history row.
                if (vcprocEntity != null && vcprocEntity.Count > 0)
                    repository.InserirLista(vcprocEntity.Select(x => { x.Idvc_vcproc = (int)id_vc; return x; }).ToArray());

                // Restores the original sale's identity and clears the history link and approval
                // fields. The update then turns the original row back into an unapproved sale,
                // while the history row keeps the approved copy.
                vc.Id_vc = vc.IdHistorico_vc.Value;
                vc.IdHistorico_vc = null;
                vc.UsrAprov_vc = null;
                vc.DataAprov_vc = null;

                repository.AtualizaUnico(vc);

                unitOfWork.Commit();
            }
        }
        /// <summary>
        /// Creates a sale and its children in one transaction and returns the new sale id. Null or
        /// empty child lists are skipped. Each child item has its sale id overwritten with the new
        /// id before insertion, so callers need not set it.
        /// </summary>
        public int Inserir(IVendaCarteira vc, List<IVendaCarteiraObra> vco, List<IVendaCarteiraCap> vcc, List<IVendaCarteiraParcela> vcp, List<IVendaCarteiraReceberRecebida> vcr, IVendaCarteiraFIDC vcf)
        {
            int id_vc = 0;
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                unitOfWork.Begin();

                id_vc = (int)(repository.InserirUnico(vc));

                if (vco != null && vco.Count > 0)
                    repository.InserirLista(vco.Select(x => { x.Idvc_vco = (int)id_vc; return x; }).ToArray());

                if (vcp != null && vcp.Count > 0)
                    repository.InserirLista(vcp.Select(x => { x.idvc_vcp = (int)id_vc; return x; }).ToArray());

                if (vcc != null && vcc.Count > 0)
                    repository.InserirLista(vcc.Select(x => { x.Idvc_vcc = (int)id_vc; return x; }).ToArray());

                if (vcr != null && vcr.Count > 0)
                    repository.InserirLista(vcr.Select(x => { x.Idvc_vcr = (int)id_vc; return x; }).ToArray());

                if (vcf != null)
                {
                    // Same rule as in Alterar: the FIDC row is saved only when its originator code
                    // is non-blank after trimming.
                    if (!String.IsNullOrEmpty(vcf.CodOriginador_vcf?.Trim()))
                    {
                        vcf.Idvc_vcf = id_vc;
                        repository.InserirUnico(vcf);
                    }
                }

                unitOfWork.Commit();
            }
            return id_vc;
        }

        /// <summary>
        /// Appends to the caller's own list, and returns that same list, the ids of every sale that
        /// BuscaVendaCarteiraPorHistorico finds for each given id. Only one level is expanded: ids
        /// found here are not queried again. They are collected in idVenda and added after the
        /// loop, so the list is not changed while it is being enumerated.
        /// </summary>
        public List<int> MontarListaExcluir(List<int> id_vcs)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                List<int> idVenda = new List<int>();
                foreach (var item in id_vcs)
                {
                    var listaHistorico = repository.BuscaVendaCarteiraPorHistorico(item).ToList();
                    idVenda.AddRange(listaHistorico);
                }
                id_vcs.AddRange(idVenda);
            }
            return id_vcs;
        }
        
        /// <summary>
        /// Moves a sale's receber/recebida rows to a new sale number after a transfer of rights.
        /// Each row is inserted once as a live row under numVendNova. Then the same row is inserted
        /// again under numVend marked as excluded by transfer, and the original rows are deleted by
        /// id. aguardaAprovacao picks whether numVendNova or numVend is passed to the lookup as its
        /// fourth argument.
        /// </summary>
        public void AlterarVendaCarteiraCessaoDeDireito(short empresa, string obra, int numVend, int numVendNova, bool aguardaAprovacao = true)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                IVendaCarteiraReceberRecebida[] cr;
                if (aguardaAprovacao)
                    cr = repository.BuscarParcelasAReceberEmVendaCarteira(empresa, obra, numVend, numVendNova).ToArray();
                else
                    cr = repository.BuscarParcelasAReceberEmVendaCarteira(empresa, obra, numVend, numVend).ToArray();

                // No matching rows means nothing to move, and the method returns before any
                // transaction begins.
                if (cr.Length == 0)
                    return;

                // The original ids are captured now, because the Select steps below reset Id_vcr
                // to 0 on the same objects, and the delete at step 442 needs the real ids.
                var id_vcr = cr.Select(x => x.Id_vcr).ToArray();
                // Only the first row's FIDC status is kept. It is later written onto every
                // excluded copy when it is non-empty.
                var statusParcela = cr.Select(x => x.StatusEnvioParcelaFidc_vcr).FirstOrDefault();

                unitOfWork.Begin();

                // The live copies under the new sale number get Id_vcr 0 so they insert as new
                // rows, and they carry no FIDC status.
                cr = cr.Select(x =>
                {
                    x.Id_vcr = 0;
                    x.NumVend_vcr = numVendNova;
                    x.StatusEnvioParcelaFidc_vcr = null;
                    return x;
                }).ToArray();

                repository.InserirLista(cr);

                // The same objects are changed a second time, after the first insert, into the
                // excluded records that stay under the old sale number.
                cr = cr.Select(x =>
                {
                    x.Id_vcr = 0;
                    x.NumVend_vcr = numVend;
                    x.UsrExclusao_vcr = ContextoSeguranca.UsuarioUAU;
                    x.Excluida_vcr = true;
                    x.TipoExclusao_vcr = (byte)ConstantesContexto.TipoExclusaoRecebimentoVendaCarteira.EXCLUSAO_CESSAO_DE_DIREITO;
                    if (!string.IsNullOrEmpty(statusParcela))
                        x.StatusEnvioParcelaFidc_vcr = statusParcela;

                    return x;
                }).ToArray();

                // The delete runs before the second insert, so the old sale number ends up with
                // only the excluded copies.
                repository.ExcluirListaVendaCarteiraReceberRecebida(id_vcr);
                repository.InserirLista(cr);

                unitOfWork.Commit();
            }
        }
        /// <summary>
        /// Splits one receber/recebida row when part of it is returned. The original keeps the
        /// share (1 - fator) and a clone under the new parcela numbers gets the share fator, where
        /// fator = valorDevolvido / Valor_vcr. For example, Valor_vcr 1000 and valorDevolvido 250
        /// give fator 0.25, leaving 750 on the original and 250 on the new row.
        /// </summary>
        public void AlterarVendaCarteiraDevolucaoParcial(short empresa, string obra, int numVend, int numParc, int numParcGer, int numParcNova, int numParcGerNova, string tipo, decimal valorDevolvido)
        {
            // A zero new parcela number means no split is wanted, and the method returns without
            // touching the database.
            if (numParcNova == 0)
                return;

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                var cr = repository.BuscarVendaCarteiraReceberRecebida(empresa, obra, numVend, numParc, numParcGer, tipo);
                // A missing row also ends the call before any transaction begins.
                if (cr == null)
                    return;

                // The clone is taken before any scaling, so every amount on the new row is scaled
                // from the unscaled values.
                var nova = (IVendaCarteiraReceberRecebida)cr.Clone();

                // Valor_vcr must be non-null and non-zero: Value on null throws
                // InvalidOperationException, and decimal division by zero throws
                // DivideByZeroException.
                var fator = valorDevolvido / cr.Valor_vcr.Value;

                // The unscaled total is kept because cr.Valor_vcr is overwritten below, before the
                // new row's Valor_vcr is computed.
                decimal val_base = cr.Valor_vcr.Value;

                unitOfWork.Begin();


                // Each amount field is multiplied by the same factor, so the components keep their
                // proportions. A null component stays null under lifted decimal arithmetic.
                cr.Valor_vcr = (cr.Valor_vcr * (1.0M - (fator)));
                cr.ValorPrincipalPrice_vcr = (cr.ValorPrincipalPrice_vcr * (1.0M - (fator)));
                cr.VlJurosParc_vcr = (cr.VlJurosParc_vcr * (1.0M - (fator)));
                cr.ValorJurosPrice_vcr = (cr.ValorJurosPrice_vcr * (1.0M - (fator)));
                cr.VlJurosParcEmb_vcr = (cr.VlJurosParcEmb_vcr * (1.0M - (fator)));
                cr.VlCorrecao_vcr = (cr.VlCorrecao_vcr * (1.0M - (fator)));
                cr.VlCorrecaoEmb_vcr = (cr.VlCorrecaoEmb_vcr * (1.0M - (fator)));
                cr.VlMulta_vcr = (cr.VlMulta_vcr * (1.0M - (fator)));
                cr.VlJuros_vcr = (cr.VlJuros_vcr * (1.0M - (fator)));
                cr.VlCorrecaoAtr_vcr = (cr.VlCorrecaoAtr_vcr * (1.0M - (fator)));
                cr.VlrDescAdiant_vcr = (cr.VlrDescAdiant_vcr * (1.0M - (fator)));
                cr.VlTaxaBol_vcr = (cr.VlTaxaBol_vcr * (1.0M - (fator)));
                cr.ValDescontoCusta_vcr = (cr.ValDescontoCusta_vcr * (1.0M - (fator)));
                cr.ValDescontoImposto_vcr = (cr.ValDescontoImposto_vcr * (1.0M - (fator)));
                repository.AtualizaUnico(cr);

                nova.NumParc_vcr = numParcNova;
                nova.NumParcGer_vcr = numParcGerNova;
                nova.Valor_vcr = (val_base * (fator));
                nova.ValorPrincipalPrice_vcr = (nova.ValorPrincipalPrice_vcr * (fator));
                nova.VlJurosParc_vcr = (nova.VlJurosParc_vcr * (fator));
                nova.ValorJurosPrice_vcr = (nova.ValorJurosPrice_vcr * (fator));
                nova.VlJurosParcEmb_vcr = (nova.VlJurosParcEmb_vcr * (fator));
                nova.VlCorrecao_vcr = (nova.VlCorrecao_vcr * (fator));
                nova.VlCorrecaoEmb_vcr = (nova.VlCorrecaoEmb_vcr * (fator));
                nova.VlMulta_vcr = (nova.VlMulta_vcr * (fator));
                nova.VlJuros_vcr = (nova.VlJuros_vcr * (fator));
                nova.VlCorrecaoAtr_vcr = (nova.VlCorrecaoAtr_vcr * (fator));
                nova.VlrDescAdiant_vcr = (nova.VlrDescAdiant_vcr * (fator));
                nova.VlTaxaBol_vcr = (nova.VlTaxaBol_vcr * (fator));
                nova.ValDescontoCusta_vcr = (nova.ValDescontoCusta_vcr * (fator));
                nova.ValDescontoImposto_vcr = (nova.ValDescontoImposto_vcr * (fator));
                nova.DataCad_vcr = DateTime.Now;
                nova.UsrCad_vcr = ContextoSeguranca.UsuarioUAU;
                // Id 0 makes InserirUnico create the new row instead of colliding with the
                // original's id.
                nova.Id_vcr = 0;
                repository.InserirUnico(nova);


                unitOfWork.Commit();
            }
        }
        /// <summary>
        /// Re-records every receber/recebida row for the given sale with a new exclusion type. The
        /// rows are deleted by id and the same objects are inserted again with TipoExclusao_vcr set
        /// to manutencao.
        /// </summary>
        public void AlterarVendaCarteiraDistrato(short empresa, string obra, int numVend, byte manutencao)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                List<IVendaCarteiraReceberRecebida> cr = repository.BuscarVendasEmVendaCarteira(empresa, obra, numVend).ToList();

                // With no rows the method returns before starting a transaction.
                if (cr == null || cr.Count == 0)
                    return;

                unitOfWork.Begin();

                // The delete uses the ids read just above; the objects themselves are then
                // inserted again without their Id_vcr being reset here.
                repository.ExcluirListaVendaCarteiraReceberRecebida(cr.Select(x => x.Id_vcr).ToArray());

                cr.ForEach(p => p.TipoExclusao_vcr = manutencao);

                repository.InserirLista(cr.ToArray());

                unitOfWork.Commit();
            }
        }
        /// <summary>
        /// Splits a receber/recebida row on partial receipt, the mirror of
        /// AlterarVendaCarteiraDevolucaoParcial. The original keeps the received share fator =
        /// valorRecebido / Valor_vcr, and a clone under the new parcela numbers keeps (1 - fator).
        /// For example, Valor_vcr 1000 and valorRecebido 400 give 400 on the original and 600 on
        /// the new row.
        /// </summary>
        public void AlterarVendaCarteiraRecebimentoParcial(short empresa, string obra, int numVend, int numParc, int numParcGer,
           int numParcNova, int numParcGerNova, string tipo, decimal valorRecebido, string novoTipoParc)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                var cr = repository.BuscarVendaCarteiraReceberRecebida(empresa, obra, numVend, numParc, numParcGer, tipo);

                if (cr == null)
                    return;

                // Cloned before scaling, so the new row's amounts are scaled from the original
                // values; base_cr serves the same purpose for Valor_vcr.
                var nova = (IVendaCarteiraReceberRecebida)cr.Clone();

                var base_cr = cr.Valor_vcr.Value;
                // Same preconditions as the returned-value split: Valor_vcr must be non-null and
                // non-zero.
                var fator = valorRecebido / cr.Valor_vcr.Value;

                cr.Valor_vcr = (cr.Valor_vcr * (fator));
                cr.ValorPrincipalPrice_vcr = (cr.ValorPrincipalPrice_vcr * (fator));
                cr.VlJurosParc_vcr = (cr.VlJurosParc_vcr * (fator));
                cr.ValorJurosPrice_vcr = (cr.ValorJurosPrice_vcr * (fator));
                cr.VlJurosParcEmb_vcr = (cr.VlJurosParcEmb_vcr * (fator));
                cr.VlCorrecao_vcr = (cr.VlCorrecao_vcr * (fator));
                cr.VlCorrecaoEmb_vcr = (cr.VlCorrecaoEmb_vcr * (fator));
                cr.VlMulta_vcr = (cr.VlMulta_vcr * (fator));
                cr.VlJuros_vcr = (cr.VlJuros_vcr * (fator));
                cr.VlCorrecaoAtr_vcr = (cr.VlCorrecaoAtr_vcr * (fator));
                cr.VlrDescAdiant_vcr = (cr.VlrDescAdiant_vcr * (fator));
                cr.VlTaxaBol_vcr = (cr.VlTaxaBol_vcr * (fator));
                cr.ValDescontoCusta_vcr = (cr.ValDescontoCusta_vcr * (fator));
                cr.ValDescontoImposto_vcr = (cr.ValDescontoImposto_vcr * (fator));

                nova.NumParc_vcr = numParcNova;
                nova.NumParcGer_vcr = numParcGerNova;
                nova.Valor_vcr = (base_cr * (1.0M - (fator)));
                nova.ValorPrincipalPrice_vcr = (nova.ValorPrincipalPrice_vcr * (1.0M - (fator)));
                nova.VlJurosParc_vcr = (nova.VlJurosParc_vcr * (1.0M - (fator)));
                nova.ValorJurosPrice_vcr = (nova.ValorJurosPrice_vcr * (1.0M - (fator)));
                nova.VlJurosParcEmb_vcr = (nova.VlJurosParcEmb_vcr * (1.0M - (fator)));
                nova.VlCorrecao_vcr = (nova.VlCorrecao_vcr * (1.0M - (fator)));
                nova.VlCorrecaoEmb_vcr = (nova.VlCorrecaoEmb_vcr * (1.0M - (fator)));
                nova.VlMulta_vcr = (nova.VlMulta_vcr * (1.0M - (fator)));
                nova.VlJuros_vcr = (nova.VlJuros_vcr * (1.0M - (fator)));
                nova.VlCorrecaoAtr_vcr = (nova.VlCorrecaoAtr_vcr * (1.0M - (fator)));
                nova.VlrDescAdiant_vcr = (nova.VlrDescAdiant_vcr * (1.0M - (fator)));
                nova.VlTaxaBol_vcr = (nova.VlTaxaBol_vcr * (1.0M - (fator)));
                nova.ValDescontoCusta_vcr = (nova.ValDescontoCusta_vcr * (1.0M - (fator)));
                nova.ValDescontoImposto_vcr = (nova.ValDescontoImposto_vcr * (1.0M - (fator)));
                nova.DataCad_vcr = DateTime.Now;
                nova.UsrCad_vcr = ContextoSeguranca.UsuarioUAU;
                nova.Id_vcr = 0;

                // Only the empty string keeps the cloned tipo. A null novoTipoParc is not equal to
                // "", so it sets Tipo_vcr to null.
                if (novoTipoParc != "")
                    nova.Tipo_vcr = novoTipoParc;

                // All amounts are computed before Begin, so the transaction covers just the update
                // and the insert.
                unitOfWork.Begin();
                repository.AtualizaUnico(cr);
                repository.InserirUnico(nova);
                unitOfWork.Commit();
            }
        }

        public List<IVendaCarteiraPopUpDto> BuscarObrasEmVenda()
        {
            List<Dal.Interfaces.Dto.IVendaCarteiraPopUpDto> lista = new List<IVendaCarteiraPopUpDto>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The obras list is filtered by the current UAU user taken from the security
                // context, not by a parameter.
                lista = unitOfWork.NewService<IContasReceberService>().BuscaObrasEmVendas(UAU.Helpers.Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU).ToList();
            }

            return lista;
        }
        public List<IVendaCarteiraPopUpDto> BuscarCapEmVenda(string empresaObra)
        {
            List<Dal.Interfaces.Dto.IVendaCarteiraPopUpDto> lista = new List<IVendaCarteiraPopUpDto>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                lista = unitOfWork.NewService<IContasReceberService>().BuscaCapsEmVendas(empresaObra).ToList();
            }

            return lista;
        }
        public List<IVendaCarteiraPopUpDto> BuscarTipoParcelaEmVenda(string empresaObra)
        {
            List<Dal.Interfaces.Dto.IVendaCarteiraPopUpDto> lista = new List<IVendaCarteiraPopUpDto>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                lista = unitOfWork.NewService<IContasReceberService>().BuscaTipoParcelasEmVendas(empresaObra).ToList();
            }

            return lista;
        }
        public List<IVendaCarteiraPopUpDto> BuscarModeloCap(short empresa)
        {
            List<Dal.Interfaces.Dto.IVendaCarteiraPopUpDto> lista = new List<IVendaCarteiraPopUpDto>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                lista = unitOfWork.NewService<IContasReceberService>().BuscaModeloCap(empresa).ToList();
            }

            return lista;
        }
        public List<IVendaCarteiraEvento> BuscarVendaCarteiraEvento(int id)
        {
            List<Dal.Interfaces.Entity.IVendaCarteiraEvento> lista = new List<IVendaCarteiraEvento>();

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                lista = unitOfWork.NewService<IContasReceberService>().BuscarVendaCarteiraEvento(id).ToList();
            }

            return lista;
        }
        /// <summary>
        /// Begin is called before the service is obtained; the insert and commit then run within
        /// that transaction.
        /// </summary>
        public void GravarVendaCarteiraEvento(IVendaCarteiraEvento evento)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                unitOfWork.Begin();
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                repository.InserirVendaCarteiraEvento(evento);
                unitOfWork.Commit();
            }
        }
        public void AtualizarVendaCarteiraEvento(IVendaCarteiraEvento evento)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                unitOfWork.Begin();
                IVendaCarteiraRecebimentoService repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                // Only these six event fields are sent to the repository; other properties of
                // evento are not written by this call.
                repository.AtualizarVendaCarteiraEvento(evento.Id_vce, evento.Idvc_vce, evento.ArquivoRetorno_vce, evento.DataRetorno_vce, evento.UsuarioProcessamentoRetorno_vce, evento.StatusProcessamento_vce);
                unitOfWork.Commit();
            }

        }
        public bool ConsultarArquivoRetorno(int contrato)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<IVendaCarteiraRecebimentoService>().ConsultarArquivoRetorno(contrato);
            }
        }
        public bool ConsultarEventoComArquivoProcessado(int id)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                return unitOfWork.NewService<IVendaCarteiraRecebimentoService>().ConsultarEventoComArquivoProcessado(id);
            }
        }
        /// <summary>
        /// Lets a renegotiation run either on its own or inside a caller's transaction. With no
        /// unitOfWork given, it creates one and tells the worker to Begin and Commit. Otherwise it
        /// passes the caller's object with false, leaving Begin and Commit to the caller. The
        /// object is cast with 'as', so anything that isn't an IUauSqlUnitOfWork arrives as null.
        /// </summary>
        public void AlterarVendaCarteiraRenegociacaoContrato(short empresa, string obra, int numVend, int numVhist,
           object unitOfWork = null)
        {
            try
            {
                if (unitOfWork == null)
                    using (IUauSqlUnitOfWork uow = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        this.ExecutarAlterarVendaCarteiraRenegociacaoContrato(empresa, obra, numVend, numVhist, uow, true);
                    }
                else
                    this.ExecutarAlterarVendaCarteiraRenegociacaoContrato(empresa, obra, numVend, numVhist,
                       unitOfWork as IUauSqlUnitOfWork, false);
            }
            catch
            {
                // Rethrows the original exception unchanged, keeping its stack trace.
                throw;
            }
        }
        /// <summary>
        /// Rebuilds a sale's receber/recebida rows after a contract renegotiation. The old rows are
        /// copied as excluded records. One new live row is made for each parcela the renegotiation
        /// generated, and each receives a share of the old totals in proportion to its Valor_Prc.
        /// When unitOfWorkInterna is true, this method itself begins and commits the transaction.
        /// </summary>
        public void ExecutarAlterarVendaCarteiraRenegociacaoContrato(short empresa, string obra, int numVend, int numVhist, IUauSqlUnitOfWork unitOfWork, bool unitOfWorkInterna)
        {
            try
            {
                var repository =
                    unitOfWork.NewService<Dal.Contracts.Services.IVendaCarteiraRecebimentoService>();

                var repositoryContasReceber =
                    unitOfWork.NewService<Dal.Contracts.Services.IContasReceberService>();

                // One entity is created here and refilled on every pass of the loop below. What
                // gets added to the list each time is its Clone result.
                var recebCartteline =
                    FabricaServicos.CriarInstanciaObjeto<Dal.Interfaces.Entity.IVendaCarteiraReceberRecebida>();

                var recebida = new List<Dal.Interfaces.Entity.IVendaCarteiraReceberRecebida>();

                var lstCrRec = repository
                    .BuscarVendaCarteiraReceberRecebidaEmContasReceberHistorico(empresa, obra, numVend, numVhist)
                    .ToList(); //Recebida da procao

                // Nothing to rebuild when the sale has no rows for this history entry; the method
                // returns before any write.
                if (!lstCrRec.Any()) return;

                var arrIdvcReceberRecebida = lstCrRec
                    .Select(p => p.Id_vcr)
                    .ToArray(); //Array com as id_vcr das recebida da venda que será excluídas. 

                // The sale id and accounting date of the first old row are used for every new row.
                var idVendaCarteira = lstCrRec[0].Idvc_vcr;
                var DataContabil = lstCrRec[0].DataContabil_vcr;

                var parcelasGeradas =
                    repositoryContasReceber.ConsultarContasReceberPosRenegociacao(empresa, obra, numVend, numVhist)
                    .ToList(); //contas à receber das novas parcelas geradas

                // Without generated parcelas there is nothing to spread the totals over, and the
                // method returns before any write.
                if (parcelasGeradas == null || parcelasGeradas.Count == 0) return;

                // Each generated parcela's share is its Valor_Prc divided by the sum over all of
                // them. For example, parcelas of 300 and 700 give shares 0.3 and 0.7, and the
                // shares add up to 1.
                var listaPart = parcelasGeradas
                    .Select(x => new
                    {
                        Item = x,
                        Poprocao = x.Valor_Prc /
                            parcelasGeradas.Sum(y => y.Valor_Prc)
                    })
                    .ToList(); //separar as partes de cada rateio para criar as novas

                // The old rows get Id_vcr 0 and are marked as excluded by contract negotiation, so
                // the insert below stores them as new, excluded records. Their ids were captured
                // in arrIdvcReceberRecebida beforehand.
                lstCrRec = lstCrRec
                    .Select(x =>
                    {
                        x.Id_vcr = 0;
                        x.TipoExclusao_vcr =
                            (byte?)ConstantesContexto.TipoExclusaoRecebimentoVendaCarteira.EXCLUSAO_NEGOCIACAO_CONTRATO;

                        x.UsrExclusao_vcr = ContextoSeguranca.UsuarioUAU;
                        x.Excluida_vcr = true;

                        return x;
                    })
                    .ToList(); //resetar as parcelas para inserir as recebidas novamente

                foreach (var contaReceberRecebida in listaPart)
                {
                    recebCartteline.Id_vcr = 0;
                    recebCartteline.Idvc_vcr = idVendaCarteira;
                    recebCartteline.Excluida_vcr = false;
                    recebCartteline.Empresa_vcr = contaReceberRecebida.Item.Empresa_prc;
                    recebCartteline.Obra_vcr = contaReceberRecebida.Item.Obra_Prc;
                    recebCartteline.NumVend_vcr = contaReceberRecebida.Item.NumVend_prc;
                    recebCartteline.Tipo_vcr = contaReceberRecebida.Item.Tipo_Prc;
                    recebCartteline.NumParc_vcr = contaReceberRecebida.Item.NumParc_Prc;
                    recebCartteline.NumParcGer_vcr = contaReceberRecebida.Item.NumParcGer_Prc;
                    recebCartteline.DataContabil_vcr = DataContabil;
                    recebCartteline.DataEstorno_vcr = null;
                    recebCartteline.Data_vcr = contaReceberRecebida.Item.Data_Prc;
                    recebCartteline.Cap_vcr = contaReceberRecebida.Item.Cap_Prc;
                    recebCartteline.PadraoCobrancaOriginal_vcr = contaReceberRecebida.Item.NumPcb_prc;
                    recebCartteline.UsrCad_vcr = ContextoSeguranca.UsuarioUAU;
                    recebCartteline.DataCad_vcr = DateTime.Now;
                    recebCartteline.UsrExclusao_vcr = null;
                    recebCartteline.TipoExclusao_vcr = null;

                    // The sums here run over the old rows only, because the new rows are added to
                    // lstCrRec after the loop. For example, old rows totalling 1000 with shares
                    // 0.3 and 0.7 give 300 and 700.
                    recebCartteline.Valor_vcr = (lstCrRec.Sum(x => x.Valor_vcr) *
                                                 (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.ValorPrincipalPrice_vcr = lstCrRec.Sum(x => x.ValorPrincipalPrice_vcr) *
                                                              (decimal) contaReceberRecebida.Poprocao;

                    // Cap fields come from the generated parcela, while the amounts come from the
                    // proportional split of the old totals.
                    recebCartteline.CapJuros_vcr = contaReceberRecebida.Item.CapJuros_Prc;
                    recebCartteline.VlJurosParc_vcr = (lstCrRec.Sum(x => x.VlJurosParc_vcr) *
                                                       (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.ValorJurosPrice_vcr = lstCrRec.Sum(x => x.ValorJurosPrice_vcr) *
                                                          (decimal) contaReceberRecebida.Poprocao;

                    recebCartteline.VlJurosParcEmb_vcr = lstCrRec.Sum(x => x.VlJurosParcEmb_vcr) *
                                                         (decimal) contaReceberRecebida.Poprocao;

                    recebCartteline.CapCorrecao_vcr = contaReceberRecebida.Item.CapCorrecao_Prc;
                    recebCartteline.VlCorrecao_vcr = (lstCrRec.Sum(x => x.VlCorrecao_vcr) *
                                                      (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.VlCorrecaoEmb_vcr = (lstCrRec.Sum(x => x.VlCorrecaoEmb_vcr) *
                                                         (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.CapMulta_vcr = contaReceberRecebida.Item.CapMulta_Prc;
                    recebCartteline.VlMulta_vcr = (lstCrRec.Sum(x => x.VlMulta_vcr) *
                                                   (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.CapJurosAtr_vcr = contaReceberRecebida.Item.CapJurosAtr_Prc;
                    recebCartteline.VlJuros_vcr = (lstCrRec.Sum(x => x.VlJuros_vcr) *
                                                   (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.CapCorrecaoAtr_vcr = contaReceberRecebida.Item.CapCorrecaoAtr_Prc;
                    recebCartteline.VlCorrecaoAtr_vcr = (lstCrRec.Sum(x => x.VlCorrecaoAtr_vcr) *
                                                         (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.CapDescontoAntec_vcr = contaReceberRecebida.Item.CapDescontoAntec_Prc;
                    recebCartteline.VlrDescAdiant_vcr = (lstCrRec.Sum(x => x.VlrDescAdiant_vcr) *
                                                         (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.CapTaxaBol_vcr = contaReceberRecebida.Item.CapTaxaBol_prc;
                    recebCartteline.VlTaxaBol_vcr = (lstCrRec.Sum(x => x.VlTaxaBol_vcr) *
                                                     (decimal) contaReceberRecebida.Poprocao);

                    recebCartteline.CapDescontoCusta_vcr = contaReceberRecebida.Item.CapDescontoCusta_prc;
                    recebCartteline.ValDescontoCusta_vcr = lstCrRec.Sum(x => x.ValDescontoCusta_vcr) *
                                                           (decimal) contaReceberRecebida.Poprocao;

                    // The ValDescontoImposto amount is split like the others, but no matching cap
                    // field is copied from the parcela.
                    recebCartteline.ValDescontoImposto_vcr = lstCrRec.Sum(x => x.ValDescontoImposto_vcr) *
                                                             (decimal) contaReceberRecebida.Poprocao;

                    recebCartteline.CapRepasse_vcr = contaReceberRecebida.Item.CapRepasse_Prc;
                    recebCartteline.CapAcrescimo_vcr = contaReceberRecebida.Item.CapAcrescimo_Prc;
                    recebCartteline.CapDesconto_vcr = contaReceberRecebida.Item.CapDesconto_Prc;
                    recebCartteline.CapDescontoCondicional_vcr = contaReceberRecebida.Item.CapDescontoCondicional_prc;
                    recebida.Add((Dal.Interfaces.Entity.IVendaCarteiraReceberRecebida) recebCartteline.Clone());
                }

                // After this, lstCrRec holds the excluded copies of the old rows followed by the
                // new live rows, and both are written in one insert.
                lstCrRec.AddRange(recebida);

                if (unitOfWorkInterna)
                    unitOfWork.Begin();
                // The old rows are deleted by their original ids before the rebuilt set is
                // inserted.
                repository.ExcluirListaVendaCarteiraReceberRecebida(arrIdvcReceberRecebida);
                repository.InserirLista(lstCrRec.ToArray());
                if (unitOfWorkInterna)
                    unitOfWork.Commit();
            }
            catch
            {
                throw;
            }
        }
        /// <summary>
        /// True only when a row is found and its Id_vcr is positive; a null result or an id of 0
        /// gives false.
        /// </summary>
        public bool BuscarSeExisteVendaCarteiraReceberRecebida(short empresa, string obra, int numVenda, int numParc, int numParcGer, string tipo)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                var retorno = repository.BuscarVendaCarteiraReceberRecebida(empresa, obra, numVenda, numParc, numParcGer, tipo);

                if (retorno != null && retorno.Id_vcr > 0)
                    return true;
                else
                    return false;
            }
        }
        public bool VendaEmVendaCarteira(string chaveParcela)
        {
            bool valor = false;

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                // Any non-zero count from the repository counts as the sale being in a carteira
                // sale.
                valor = repository.ValidaVendaEmVendaCarteira(chaveParcela) != 0;
            }

            return valor;
        }

        /// <summary>
        /// Returns the repository's raw number unchanged, unlike VendaEmVendaCarteira, which
        /// reduces it to a bool.
        /// </summary>
        public int ParcelaEmVendaCarteira(string chaveParcela)
        {
            int valor = 0;

            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                valor = repository.ValidaParcelaEmVendaCarteira(chaveParcela);
            }

            return valor;
        }

        public void InserirVendaCarteiraVenda(IVendaCarteiraVenda vcv)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                unitOfWork.Begin();
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                repository.InserirUnico(vcv);

                unitOfWork.Commit();
            }
        }

        public List<IDepartamentoOperacoesBancarias> BuscarDadosInstituicoesOperacoesBancarias()
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();

                return repository.ConsultaInstituicoesOperacoesBancarias().ToList();

            }
        }

        /// <summary>
        /// The whole list is handed to the repository in a single transaction.
        /// </summary>
        public void InserirParcelasImportadas(List<IVendaCarteiraImportExcel> listaParcelas)
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                unitOfWork.Begin();
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                repository.InserirParcelasImportadas(listaParcelas);
                unitOfWork.Commit();
            }
        }

        public void ExcluirTabelaParcelasImportadasExcel()
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                unitOfWork.Begin();
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                repository.ExcluirTabelaParcelasImportadasExcel();
                unitOfWork.Commit();
            }
        }

        public void CriarTabelaparcelasImportadas()
        {
            using (IUauSqlUnitOfWork unitOfWork = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                unitOfWork.Begin();
                var repository = unitOfWork.NewService<IVendaCarteiraRecebimentoService>();
                repository.CriarTabelaparcelasImportadas();
                unitOfWork.Commit();
            }
        }

        /// <summary>
        /// Uses the same SqlNewUnitOfWork(true) form as BuscarParcelasAReceber and returns the
        /// repository's rows for the period and user as a list.
        /// </summary>
        public List<IContasReceberFiltro> ConsultarContasReceberImportacaoVendaCarteiraPorPeriodo(DateTime inicio, DateTime fim, string usuario)
        {
            var list = new List<IContasReceberFiltro>();

            using (IUauSqlUnitOfWork unitOfWorkRuntime = UAU.Dal.Contracts.UauUnitOfWorkEx.SqlNewUnitOfWork(true))
            {
                IContasReceberService contasReber = unitOfWorkRuntime.NewService<IContasReceberService>();

                list = contasReber.ConsultarContasReceberImportacaoVendaCarteiraPorPeriodo(inicio, fim, usuario).ToList();
            }

            return list;
        }
    }
}
