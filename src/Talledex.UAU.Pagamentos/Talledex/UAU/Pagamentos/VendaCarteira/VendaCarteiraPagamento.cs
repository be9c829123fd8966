/*
 * Manages the payment process records tied to a venda carteira by its Id_vc, and each method opens
 * its own SQL unit of work. Alterar replaces the whole stored set for an id: it reads the stored
 * records and logs a comment for each one with no equal incoming record. It then deletes every
 * stored record and inserts the incoming list. Writes run between Begin and Commit, while the
 * lookup method only reads and never calls Begin.
 */
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Pagamentos.Interfaces;
using System.Collections.Generic;
using System.Linq;
using System.Threading.Tasks;

namespace Talledex.UAU.Pagamentos.VendaCarteira
{
    class VendaCarteiraPagamento : IVendaCarteiraPagamento
    {
        public bool Alterar(IVendaCarteira vc, List<IVendaCarteiraProcPag> vcproc)
        {

            using (IUauSqlUnitOfWork uau = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraPagamentoService service = uau.NewService<IVendaCarteiraPagamentoService>();
                uau.Begin();
                var result = service.BuscarVendaCarteiraProcPag_PorIdvc(vc.Id_vc).ToList(); 
                
                // Records match on six fields, not on Id or Empresa. A stored record with Valor
                // 100 and an incoming one equal except Valor 150 counts as removed, so it is
                // logged even though a record is inserted again. With a null list nothing is
                // removed here, so every stored record is logged.
                result.RemoveAll(x => vcproc != null && vcproc.Exists(y => y.Obra_vcproc == x.Obra_vcproc &&
                                                    y.CodForn_vcproc == x.CodForn_vcproc &&
                                                    y.Valor_vcproc == x.Valor_vcproc &&
                                                    y.DataProcPag_vcproc == x.DataProcPag_vcproc &&
                                                    y.Descricao_vcproc == x.Descricao_vcproc &&
                                                    y.NumProc_vcproc == x.NumProc_vcproc));
                var comentarios = FabricaServicos.CriarInstanciaObjeto<IComentarioVendaCarteiraPagamento>();
                foreach (var item in result)
                {
                    comentarios.InserirComentarioVendaCarteiraPagamento($"VENDACARTEIRA {item.Idvc_vcproc}", $"Despesa excluída da venda de carteira - Empresa: {item.Empresa_vcproc}, Obra: {item.Obra_vcproc}, Fornecedor: {item.CodForn_vcproc}, Valor: {item.Valor_vcproc}.", item.Empresa_vcproc);
                }


                // Every stored record is deleted, including unchanged ones, and the incoming list
                // is then inserted in full.
                service.ExcluirVendaCarteiraProcPag_PorIdVc(vc.Id_vc);
                
                // A null list leaves the id with no records after the commit.
                if (vcproc != null)
                    service.InserirListaVendaCarteiraProcPag(vcproc.ToArray());
                uau.Commit();
            }
            // True is reached only after Commit, because any exception thrown inside the using
            // block propagates instead.
            return true;
        }

        public long AtualizaGravaVendaCarteiraProcPag(IVendaCarteiraProcPag vcproc)
        {
            int idDespPag = 0;
            using (IUauSqlUnitOfWork uau = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraPagamentoService service = uau.NewService<IVendaCarteiraPagamentoService>();
                uau.Begin();
                // Id_vcproc 0 marks a record that has not been saved yet.
                if (vcproc.Id_vcproc == 0)
                {
                    // The id returned by the insert is narrowed to int before it is returned as
                    // long.
                    idDespPag = (int)service.InserirVendaCarteiraProcPag(vcproc);
                }
                else
                {
                    service.AtualizaVendaCarteiraProcPag(vcproc);
                }
                uau.Commit();
            }
            // The update path leaves this at 0, so callers get a real id only for inserts.
            return idDespPag;
        }

        public List<IVendaCarteiraProcPag> BuscarVendaCarteiraProcPag(int vc)
        {
            var retorno = new List<IVendaCarteiraProcPag>();
            using (IUauSqlUnitOfWork uau = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraPagamentoService service = uau.NewService<IVendaCarteiraPagamentoService>();

                retorno = service.BuscarVendaCarteiraProcPag_PorIdvc(vc).ToList();
            }
            return retorno;
        }

        /// <summary>
        /// A null list throws when the foreach starts.
        /// </summary>
        public bool Deletar(List<int> id_vcs)
        {
            using (IUauSqlUnitOfWork uau = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IVendaCarteiraPagamentoService repository = uau.NewService<IVendaCarteiraPagamentoService>();
                uau.Begin();
                var tasks = new List<Task>();

                foreach (int id_vc in id_vcs)
                {
                    // Every task uses the same service from this one unit of work, so each delete
                    // finishes before the next starts and all finish before the commit. An empty
                    // list commits with nothing deleted.
                    tasks.Add(Task.Run(() =>
                    {
                        repository.ExcluirVendaCarteiraProcPag_PorIdVc(id_vc);
                    }));
                    tasks[tasks.Count - 1].Wait();
                }

                Task.WaitAll(tasks.ToArray());
                uau.Commit();
            }
            return true;
        }
    }
}
