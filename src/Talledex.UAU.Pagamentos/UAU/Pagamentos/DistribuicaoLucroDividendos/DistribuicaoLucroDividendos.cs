/*
 * Implements the data-access side of profit and dividend distribution. Each public call opens a
 * fresh SQL unit of work and hands the work to IDistribuicaoLucroService, so no state survives
 * between calls. Read methods return header, partner, value, composition and detail rows, and
 * write methods wrap single inserts, updates, approval stamps and list inserts in Begin/Commit.
 * GravarDistribuicaoLucroGerada and ExcluirDistribuicaoLucroGerada are the two operations that
 * touch several tables. The first writes header, partners, values and per-value detail rows in
 * that order, and the second removes them in the reverse order. Both run their per-value steps
 * through ExecutarSincrono, which finishes each step before the next one starts.
 */
using System;
using System.Collections.Concurrent;
using System.Collections.Generic;
using System.Threading.Tasks;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Dto;
using UAU.Pagamentos.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Helpers.Sistema;
using System.Linq;

namespace UAU.Pagamentos.DistribuicaoLucroDividendos
{
    /// <summary>
    /// Has no fields, so each method depends only on its arguments, the database and, for approval,
    /// the current security context; the methods can be called in any order.
    /// </summary>
    internal class DistribuicaoLucroDividendos : IDistribuicaoLucroDividendos
    {

        /// <summary>
        /// Chooses between two service queries; the one taking only contract type and companies is
        /// used just when no partner types are given and statusPagamento is 2, and every other
        /// combination goes through the partner-filtered query.
        /// </summary>
        public List<IDistribuicaoLucroGerada> BuscarDistribuicaoLucroGerada(byte tipoContrato, List<short> empresas, List<string> socioTipo, byte statusPagamento)
        {
            List<IDistribuicaoLucroGerada> retorno = new List<IDistribuicaoLucroGerada>();
            // ToList is called inside the using block, so the rows are fully read before the unit
            // of work is disposed; the same pattern recurs in every query method below.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDistribuicaoLucroService service = uow.NewService<IDistribuicaoLucroService>();
                // For example socioTipo = [] with status 2 takes the first query, while socioTipo
                // = [] with status 1 takes the second and still passes the empty list; a null
                // socioTipo makes Count() throw ArgumentNullException before any query runs.
                if (socioTipo.Count() == 0 && statusPagamento == 2) retorno = service.ConsultarDistribuicaoLucroGerada(tipoContrato, empresas).ToList();
                else retorno = service.ConsultarDistribuicaoLucroGeradaComFiltroSocio(tipoContrato, empresas, socioTipo, statusPagamento).ToList();
            }

            return retorno;
        }

        /// <summary>
        /// Looks up one distribution by contract type, company and optional contract number; a null
        /// numContrato is passed to the service as is, and the result is whatever the service
        /// returns.
        /// </summary>
        public IDistribuicaoLucro BuscarDistribuicaoLucro(int tipoContrato, short empresa, int? numContrato)
        {
            var retorno = FabricaServicos.CriarInstanciaObjeto<IDistribuicaoLucro>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucro(tipoContrato, empresa, numContrato);
            return retorno;
        }

        /// <summary>
        /// For TipoContrato 1 the social-distribution list is returned unchanged and
        /// MostrarNumContrato is ignored; any other value reads the special-distribution list,
        /// which is cut to one row per company unless MostrarNumContrato is true.
        /// </summary>
        public List<IVendaCarteiraPopUpDto> BuscarEmpresasComDistribuicao(byte TipoContrato, bool MostrarNumContrato = false)
        {
            List<IVendaCarteiraPopUpDto> retorno = new List<IVendaCarteiraPopUpDto>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDistribuicaoLucroService service = uow.NewService<IDistribuicaoLucroService>();
                if (TipoContrato == 1)
                {
                    retorno = service.BuscarEmpresasComDistribuicaoSocial().ToList();
                    return retorno;
                }

                retorno = service.BuscarEmpresasComDistribuicaoEspecial().ToList();

                if (!MostrarNumContrato)
                {
                    var retornoFiltro = new List<IVendaCarteiraPopUpDto>();
                    // Keeps the first row seen for each Empresa, drops later ones and preserves
                    // order; for example rows for companies 3, 3 and 7 become two rows, the first
                    // one for 3 and the one for 7. Exists scans the growing list on every pass, so
                    // cost grows with the square of the row count.
                    foreach (var item in retorno)
                    {
                        if (!retornoFiltro.Exists(x => x.Empresa == item.Empresa))
                            retornoFiltro.Add(item);
                    }
                    retorno = retornoFiltro;
                }
            }

            return retorno;
        }

        /// <summary>
        /// Returns the partners of generated distributions for the given companies and contract
        /// type, with repeated partners removed.
        /// </summary>
        public List<IVendaCarteiraPopUpDto> BuscarSocioDaDistribuicaoGerada(List<short> empresas, byte tipoContrato)
        {
            List<IVendaCarteiraPopUpDto> retorno = new List<IVendaCarteiraPopUpDto>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDistribuicaoLucroService service = uow.NewService<IDistribuicaoLucroService>();
                var retornoFiltro = new List<IVendaCarteiraPopUpDto>();
                retorno = service.ConsultarSocioDaDistribuicao(empresas, tipoContrato).ToList();
                foreach (var item in retorno)
                {
                    // A row counts as a repeat only when both Codigo_str and Codigo_int match an
                    // earlier row; rows equal in one code but not the other are both kept, and the
                    // first occurrence wins.
                    if (!retornoFiltro.Exists(x => x.Codigo_str == item.Codigo_str && x.Codigo_int == item.Codigo_int))
                        retornoFiltro.Add(item);
                }
                retorno = retornoFiltro;

            }
            return retorno;
        }

        /// <summary>
        /// Same lookup as the overload above, but by the distribution's own id.
        /// </summary>
        public IDistribuicaoLucro BuscarDistribuicaoLucro(int id_dl)
        {
            IDistribuicaoLucro retorno = FabricaServicos.CriarInstanciaObjeto<IDistribuicaoLucro>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucro(id_dl);
            return retorno;
        }

        /// <summary>
        /// Partner rows belonging to one generated distribution, keyed by its id.
        /// </summary>
        public List<IDistribuicaoLucroGeradaSocio> BuscarDistribuicaoLucroGeradaSocio(int id_dlg)
        {
            var retorno = new List<IDistribuicaoLucroGeradaSocio>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroGeradaSocio(id_dlg).ToList();
            return retorno;
        }

        /// <summary>
        /// Value rows of one generated distribution; ExcluirDistribuicaoLucroGerada reads the same
        /// rows through the same service call before deleting their details.
        /// </summary>
        public List<IDistribuicaoLucroGeradaValor> BuscarDistribuicaoLucroGeradaValor(int id_dlg)
        {
            var retorno = new List<IDistribuicaoLucroGeradaValor>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroGeradaValor(id_dlg).ToList();
            return retorno;
        }

        /// <summary>
        /// Single generated distribution by id; the approval, disapproval and delete methods call
        /// the same service lookup directly.
        /// </summary>
        public IDistribuicaoLucroGerada BuscarDistribuicaoLucroGerada(int id)
        {
            IDistribuicaoLucroGerada retorno = FabricaServicos.CriarInstanciaObjeto<IDistribuicaoLucroGerada>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroGerada(id);
            return retorno;
        }

        /// <summary>
        /// The service takes tipoContrato, numContrato and empresa in a different order from this
        /// method's parameters, so the arguments are rearranged at the call; keep that in mind when
        /// changing either signature.
        /// </summary>
        public IDistribuicaoLucroGerada BuscarDistribuicaoLucroGerada(short empresa, byte tipoContrato, int numContrato, DateTime inicio, DateTime fim)
        {
            IDistribuicaoLucroGerada retorno = FabricaServicos.CriarInstanciaObjeto<IDistribuicaoLucroGerada>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroGeradaPorPeriodo(tipoContrato, numContrato, empresa, inicio, fim);
            return retorno;
        }

        /// <summary>
        /// Marks a generated distribution as approved: reads it, stamps the approval date with
        /// local DateTime.Now and the user from the security context, then writes it back in one
        /// transaction.
        /// </summary>
        public void AprovarDistribuicaoLucroGerada(int id_dlg)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDistribuicaoLucroService service = uow.NewService<IDistribuicaoLucroService>();
                var info = service.ConsultarDistribuicaoLucroGerada(id_dlg);
                info.DataAprov_dlg = DateTime.Now;
                info.UsrAprov_dlg = UAUInfra.ContextoSeguranca.UsuarioUAU;
                // Begin comes after the read, so only the update runs inside the transaction.
                uow.Begin();
                service.AtualizaUnico(info);
                uow.Commit();
            }

        }

        /// <summary>
        /// Reverses the approval by clearing both the date and the user, with the same
        /// read-then-update sequence as AprovarDistribuicaoLucroGerada.
        /// </summary>
        public void DesaprovarDistribuicaoLucroGerada(int id_dlg)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDistribuicaoLucroService service = uow.NewService<IDistribuicaoLucroService>();
                var info = service.ConsultarDistribuicaoLucroGerada(id_dlg);
                info.DataAprov_dlg = null;
                info.UsrAprov_dlg = null;
                uow.Begin();
                service.AtualizaUnico(info);
                uow.Commit();
            }
        }

        /// <summary>
        /// Deletes a generated distribution and everything under it, from the most dependent rows
        /// upward: first the six kinds of detail rows of each value, then the value rows, the
        /// partner rows and finally the header, the reverse of the order used by
        /// GravarDistribuicaoLucroGerada.
        /// </summary>
        public void ExcluirDistribuicaoLucroGerada(int id_dlg)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var tasks = new List<Task>();
                IDistribuicaoLucroService repository = uow.NewService<IDistribuicaoLucroService>();
                // All three reads happen before Begin; they are turned into arrays so the same
                // rows can be passed to the deletes once the detail rows are gone.
                IDistribuicaoLucroGerada gerada = repository.ConsultarDistribuicaoLucroGerada(id_dlg);
                IDistribuicaoLucroGeradaSocio[] socios = repository.ConsultarDistribuicaoLucroGeradaSocio(id_dlg).ToArray();
                IDistribuicaoLucroGeradaValor[] valores = repository.ConsultarDistribuicaoLucroGeradaValor(id_dlg).ToArray();
                uow.Begin();
                // Every value gets all six detail queries, whichever kind it was saved with, so a
                // distribution with 3 values queues 18 steps, each reading rows by Id_dlgv and
                // deleting them.
                foreach (var item in valores)
                {
                    //Tarefa para apagar os registros de controle financeiro do valor gerado
                    tasks.Add(ExecutarSincrono(() =>
                    {
                        IDistribuicaoLucroGeradaValorControleFin[] cf = repository.ConsultarDistribuicaoLucroGeradaValorControleFin(item.Id_dlgv).ToArray();
                        repository.ExcluirLista(cf);
                    }));
                    //Tarefa para apagar os registros de despesa por sócio do valor gerado
                    tasks.Add(ExecutarSincrono(() =>
                    {
                        IDistribuicaoLucroGeradaValorDespSocio[] ds = repository.ConsultarDistribuicaoLucroGeradaValorDespSocio(item.Id_dlgv).ToArray();
                        repository.ExcluirLista(ds);
                    }));
                    //Tarefa para apagar os registros de distrato valor gerado
                    tasks.Add(ExecutarSincrono(() =>
                    {
                        IDistribuicaoLucroGeradaValorDistrato[] dd = repository.ConsultarDistribuicaoLucroGeradaValorDistrato(item.Id_dlgv).ToArray();
                        repository.ExcluirLista(dd);
                    }));
                    //Tarefa para apagar os registros de processo de pagamento do valor gerado
                    tasks.Add(ExecutarSincrono(() =>
                    {
                        IDistribuicaoLucroGeradaValorProcesso[] dp = repository.ConsultarDistribuicaoLucroGeradaValorProcesso(item.Id_dlgv).ToArray();
                        repository.ExcluirLista(dp);
                    }));
                    //Tarefa para apagar os registros de recebimento de pagamentos do valor gerado
                    tasks.Add(ExecutarSincrono(() =>
                    {
                        IDistribuicaoLucroGeradaValorRecebePgtoDiv[] rp = repository.ConsultarDistribuicaoLucroGeradaValorRecebePgtoDiv(item.Id_dlgv).ToArray();
                        repository.ExcluirLista(rp);
                    }));
                    //Tarefa para apagar os registros de transferências bancárias do valor gerado
                    tasks.Add(ExecutarSincrono(() =>
                    {
                        IDistribuicaoLucroGeradaValorTransfBco[] tb = repository.ConsultarDistribuicaoLucroGeradaValorTransfBco(item.Id_dlgv).ToArray();
                        repository.ExcluirLista(tb);
                    }));
                }

                // Because ExecutarSincrono finishes each step before returning, WaitAll does not
                // wait here; it rethrows any failed step as an AggregateException, which skips the
                // remaining deletes and the commit.
                Task.WaitAll(tasks.ToArray()); tasks.Clear();
                // Values go before partners and the header goes last, so no value row is removed
                // while its detail rows remain.
                repository.ExcluirLista(valores);
                repository.ExcluirLista(socios);
                repository.ExcluirUnico(gerada);
                uow.Commit();
            }
        }

        /// <summary>
        /// Accepts any reference type and passes the object unchanged to the service's
        /// AtualizaUnico inside its own transaction.
        /// </summary>
        public void Atualizar<T>(T obj) where T : class
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDistribuicaoLucroService service = uow.NewService<IDistribuicaoLucroService>();
                uow.Begin();
                service.AtualizaUnico(obj);
                uow.Commit();
            }
        }

        /// <summary>
        /// Inserts one entity in its own transaction and returns the key reported by the service,
        /// cast to int.
        /// </summary>
        public int Inserir<T>(T obj) where T : class
        {
            int id = 0;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDistribuicaoLucroService service = uow.NewService<IDistribuicaoLucroService>();
                uow.Begin();
                id = (int)service.InserirUnico(obj);
                uow.Commit();
            }
            return id;
        }

        /// <summary>
        /// Writes the whole array inside one Begin/Commit pair.
        /// </summary>
        public void InserirLista<T>(T[] obj) where T : class
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDistribuicaoLucroService service = uow.NewService<IDistribuicaoLucroService>();
                uow.Begin();
                service.InserirLista(obj);
                uow.Commit();
            }
        }

        /// <summary>
        /// Returns the compositions under a distribution id; the four methods that follow take
        /// id_dlc and return the obra, cap, categoria and socio rows under one composition.
        /// </summary>
        public List<IDistribuicaoLucroComposicao> BuscarDistribuicaoLucroComposicao(int id_dl)
        {
            List<IDistribuicaoLucroComposicao> retorno = new List<IDistribuicaoLucroComposicao>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroComposicao(id_dl).ToList();
            return retorno;
        }

        public List<IDistribuicaoLucroComposicaoObra> BuscarDistribuicaoLucroComposicaoObra(int id_dlc)
        {
            List<IDistribuicaoLucroComposicaoObra> retorno = new List<IDistribuicaoLucroComposicaoObra>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroComposicaoObra(id_dlc).ToList();
            return retorno;
        }

        public List<IDistribuicaoLucroComposicaoCap> BuscarDistribuicaoLucroComposicaoCap(int id_dlc)
        {
            List<IDistribuicaoLucroComposicaoCap> retorno = new List<IDistribuicaoLucroComposicaoCap>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroComposicaoCap(id_dlc).ToList();
            return retorno;
        }

        public List<IDistribuicaoLucroComposicaoCategoria> BuscarDistribuicaoLucroComposicaoCategoria(int id_dlc)
        {
            List<IDistribuicaoLucroComposicaoCategoria> retorno = new List<IDistribuicaoLucroComposicaoCategoria>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroComposicaoCategoria(id_dlc).ToList();
            return retorno;
        }

        public List<IDistribuicaoLucroComposicaoSocio> BuscarDistribuicaoLucroComposicaoSocio(int id_dlc)
        {
            List<IDistribuicaoLucroComposicaoSocio> retorno = new List<IDistribuicaoLucroComposicaoSocio>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistribuicaoLucroComposicaoSocio(id_dlc).ToList();
            return retorno;
        }

        /// <summary>
        /// The five detail searches below forward their filters unchanged to the service; they
        /// differ only in one int switch each (tipoData, entSai, receitaDespesa, tipoData again,
        /// and none for BuscarDistrato), which the service interprets.
        /// </summary>
        public List<IDistribuicaoLucroGeradaValorRecebePgtoDiv> BuscarRecebePgtoDiv(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int tipoData, List<string> caps, List<string> categorias, int banco, string conta)
        {
            List<IDistribuicaoLucroGeradaValorRecebePgtoDiv> retorno = new List<IDistribuicaoLucroGeradaValorRecebePgtoDiv>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarRecebePgtoDiv(empresa, obras, dtInicio, dtFim, tipoData, caps, categorias, banco, conta).ToList();
            return retorno;
        }

        public List<IDistribuicaoLucroGeradaValorControleFin> BuscarControleFinanceiro(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int entSai, List<string> caps, List<string> categorias, int banco, string conta)
        {
            List<IDistribuicaoLucroGeradaValorControleFin> retorno = new List<IDistribuicaoLucroGeradaValorControleFin>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarControleFinanceiro(empresa, obras, dtInicio, dtFim, entSai, caps, categorias, banco, conta).ToList();
            return retorno;
        }

        public List<IDistribuicaoLucroGeradaValorTransfBco> BuscarTransfBco(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int receitaDespesa, List<string> caps, List<string> categorias, int banco, string conta)
        {
            List<IDistribuicaoLucroGeradaValorTransfBco> retorno = new List<IDistribuicaoLucroGeradaValorTransfBco>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarTransfBco(empresa, obras, dtInicio, dtFim, receitaDespesa, caps, categorias, banco, conta).ToList();
            return retorno;
        }

        public List<IDistribuicaoLucroGeradaValorProcesso> BuscarProcessoPagamento(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int tipoData, List<string> caps, List<string> categorias, int banco, string conta)
        {
            List<IDistribuicaoLucroGeradaValorProcesso> retorno = new List<IDistribuicaoLucroGeradaValorProcesso>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarProcesso(empresa, obras, dtInicio, dtFim, tipoData, caps, categorias, banco, conta).ToList();
            return retorno;
        }

        public List<IDistribuicaoLucroGeradaValorDistrato> BuscarDistrato(short empresa, List<string> obras, DateTime dtInicio, DateTime dtFim, int banco, string conta)
        {
            List<IDistribuicaoLucroGeradaValorDistrato> retorno = new List<IDistribuicaoLucroGeradaValorDistrato>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarDistrato(empresa, obras, dtInicio, dtFim, banco, conta).ToList();
            return retorno;
        }

        /// <summary>
        /// Returns partner rows for one company and contract number from
        /// ConsultarUltimaPercDistribuicaoLucroGeradaSocio.
        /// </summary>
        public List<IDistribuicaoLucroGeradaSocio> BuscarUltimaPercSocioEspecial(short empresa, int numeroContrato)
        {
            List<IDistribuicaoLucroGeradaSocio> retorno = new List<IDistribuicaoLucroGeradaSocio>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IDistribuicaoLucroService>().ConsultarUltimaPercDistribuicaoLucroGeradaSocio(empresa, numeroContrato).ToList();
            return retorno;
        }

        /// <summary>
        /// Saves a generated distribution together with its partner shares and the detail rows of
        /// each value. The header row is inserted first because its new id is stamped on every
        /// partner and value row. The header, partner, value and detail inserts all use this method's
        /// own unit of work, so a failure reported before the commit leaves none of them committed.
        /// </summary>
        public int GravarDistribuicaoLucroGerada(IDistribuicaoLucroGerada gerada, List<IDistribuicaoLucroGeradaSocio> socios, List<IDistribuicaoLucroGeradaValorDetalhamento> valores)
        {
            int id_dlg = 0;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // Begin comes before every insert here, unlike the read-then-Begin order of the
                // approval methods.
                uow.Begin();
                // Collects errors from the detail steps; each step catches its own exception and
                // adds it here, so one failing insert does not stop the later steps from running.
                ConcurrentBag<Exception> TaskExceptios = new ConcurrentBag<Exception>();
                var repository = uow.NewService<IDistribuicaoLucroService>();
                var tasks = new List<Task>();
                id_dlg = (int)repository.InserirUnico(gerada);
                // ConvertAll returns a new list, but the lambda sets Iddlg_dlgs on the same
                // objects, so the caller's partner items are changed too.
                socios = socios.ConvertAll(x => { x.Iddlg_dlgs = id_dlg; return x; });
                repository.InserirLista(socios.ToArray());


                // Each value is inserted on its own so that its key is known before its detail
                // rows are stamped with it.
                foreach (IDistribuicaoLucroGeradaValorDetalhamento item in valores)
                {
                    //Recupera os dados específicos do selecionado após salvar o pai
                    item.Iddlg_dlgv = id_dlg;
                    // id is declared per iteration and captured by the detail closures queued for
                    // this value, including the partner-expense step after the switch.
                    int id = (int)repository.InserirUnico((IDistribuicaoLucroGeradaValor)item); //Salva os dados
                    // Composicao_dlgv picks the detail type: 4 ControleFin, 5 TransfBco, 6
                    // Distrato; any other value falls to TipoValor_dlgv, where 1 means
                    // RecebePgtoDiv and anything else Processo. For example Composicao 2 with
                    // TipoValor 3 is saved with Processo details.
                    switch (item.Composicao_dlgv)
                    {
                        case 4:
                            // The cast of Detalhamento runs outside the try, so an array of the
                            // wrong type throws InvalidCastException straight out of the method
                            // and skips the commit; the same holds for the casts in the other
                            // cases and for Socio.
                            IDistribuicaoLucroGeradaValorControleFin[] controleFinanceiro = (IDistribuicaoLucroGeradaValorControleFin[])item.Detalhamento;
                            //Insere os dados detalhados da empresa
                            tasks.Add(ExecutarSincrono(() =>
                            {
                                try
                                {
                                    // ToArray forces the Select, so every row has Iddlgv_dlgvc set
                                    // to the value's key before InserirLista receives it; the
                                    // lambda changes the caller's detail objects in place.
                                    repository.InserirLista(controleFinanceiro.Select(x => { x.Iddlgv_dlgvc = id; return x; }).ToArray());
                                }
                                catch (Exception ex)
                                {
                                    TaskExceptios.Add(new Exception("Erro ao cadastrar dados de controle financeiro", ex));
                                }
                            }));
                            break;
                        case 5:
                            IDistribuicaoLucroGeradaValorTransfBco[] transfBco = (IDistribuicaoLucroGeradaValorTransfBco[])item.Detalhamento;
                            //Insere os dados detalhados do tipo transferencias bancárias
                            tasks.Add(ExecutarSincrono(() =>
                            {
                                try
                                {

                                    repository.InserirLista(transfBco.Select(x => { x.Iddlgv_dlgvt = id; return x; }).ToArray());
                                }
                                catch (Exception ex)
                                {
                                    TaskExceptios.Add(new Exception("Erro ao cadastrar dados de transferências bancárias.", ex));
                                }
                            }));
                            break;

                        case 6:
                            IDistribuicaoLucroGeradaValorDistrato[] distrato = (IDistribuicaoLucroGeradaValorDistrato[])item.Detalhamento;
                            //Insere os dados detalhados do tipo distrato
                            tasks.Add(ExecutarSincrono(() =>
                            {
                                try
                                {

                                    repository.InserirLista(distrato.Select(x => { x.Iddlgv_dlgvd = id; return x; }).ToArray());
                                }
                                catch (Exception ex)
                                {
                                    TaskExceptios.Add(new Exception("Erro ao cadastrar dados de distratos", ex));
                                }
                            }));
                            break;

                        default:
                            if (item.TipoValor_dlgv == 1)
                            {
                                // TipoValor_dlgv is only looked at when Composicao_dlgv is none of
                                // 4, 5 or 6.
                                IDistribuicaoLucroGeradaValorRecebePgtoDiv[] recebePgtoDiv = (IDistribuicaoLucroGeradaValorRecebePgtoDiv[])item.Detalhamento;
                                //Insere os dados detalhados do tipo recebimento de pagamentos
                                tasks.Add(ExecutarSincrono(() =>
                                {
                                    try
                                    {
                                        repository.InserirLista(recebePgtoDiv.Select(x => { x.Iddlgv_dlgvr = id; return x; }).ToArray());
                                    }
                                    catch (Exception ex)
                                    {
                                        TaskExceptios.Add(new Exception("Erro ao cadastrar dados de recebimentos de pagamentos.", ex));
                                    }
                                }));
                            }
                            else
                            {
                                IDistribuicaoLucroGeradaValorProcesso[] processo = (IDistribuicaoLucroGeradaValorProcesso[])item.Detalhamento;
                                //Insere os dados detalhados do tipo processo de pagamento
                                tasks.Add(ExecutarSincrono(() =>
                                {
                                    try
                                    {
                                        repository.InserirLista(processo.Select(x => { x.Iddlgv_dlgvp = id; return x; }).ToArray());
                                    }
                                    catch (Exception ex)
                                    {
                                        TaskExceptios.Add(new Exception("Erro ao cadastrar dados de processos de pagamento", ex));
                                    }
                                }));
                            }
                            break;
                    }
                    //Insere os dados do valor para os sócios caso exista
                    IDistribuicaoLucroGeradaValorDespSocio[] despesaSocios = (IDistribuicaoLucroGeradaValorDespSocio[])item.Socio;
                    tasks.Add(ExecutarSincrono(() =>
                    {
                        try
                        {
                            // This call goes straight to the shared repository, so it runs inside
                            // the outer unit of work, like the other detail inserts.
                            repository.InserirLista(despesaSocios.Select(x => { x.Iddlgv_dlgvd = id; return x; }).ToArray());
                        }
                        catch (Exception ex)
                        {
                            TaskExceptios.Add(new Exception("Erro ao cadastrar dados de pagamento de sócios específicos.", ex));
                        }
                    }));
                }
                // Each step has already run and caught its own exception, so WaitAll returns at
                // once and failures show up only in TaskExceptios.
                Task.WaitAll(tasks.ToArray());
                if (TaskExceptios.Count > 0)
                {
                    // Each pass replaces h, so the thrown exception wraps only the error
                    // enumerated last from the bag, and ConcurrentBag gives no ordering; the other
                    // errors are not attached.
                    var h = new Exception();
                    foreach (var item in TaskExceptios)
                    {
                        h = new Exception("Erro ao cadastrar a distribuição de lucro.", item);
                    }
                    // Throwing here skips Commit, so the unit of work is disposed without
                    // committing.
                    throw h;
                }
                uow.Commit();
            }

            // Returns the header key; callers receive it only after the commit has run.
            return id_dlg;
        }

        /// <summary>
        /// Wraps an action in a Task and runs it with RunSynchronously, which returns only after
        /// the action completes, so the result is an already finished task. The steps therefore run
        /// one after another, never at the same time on the shared repository, and an exception in
        /// the action is stored in the task instead of being thrown by this call.
        /// </summary>
        private static Task ExecutarSincrono(Action acao)
        {
            var tarefa = new Task(acao);
            tarefa.RunSynchronously();
            return tarefa;
        }

        /// <summary>
        /// Uses IContratoSocialService instead of the distribution service and returns the partner
        /// list of one special contract as strings.
        /// </summary>
        public List<string> ListarSociosContratoEspecial(short empresa, int numContrato)
        {
            var retorno = new List<string>();
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                retorno = uow.NewService<IContratoSocialService>().ListarSociosContratoEspecial(empresa, numContrato).ToList();
            return retorno;
        }
    }
}
