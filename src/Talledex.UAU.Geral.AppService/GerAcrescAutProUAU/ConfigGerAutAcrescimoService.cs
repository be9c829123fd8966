using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Geral.AppService.GerAcrescAutProUAU.Interface;
using Talledex.UAU.Geral.AppService.GerAcrescAutProUAU.Modelos;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;
using UAU.Pagamentos.Interfaces;

namespace Talledex.UAU.Geral.AppService.GerAcrescAutProUAU
{
    /// <summary>
    /// Application-side facade for the automatic readjustment configuration; every call is
    /// forwarded to one shared IConfigGerAutomatico instance and its result is copied into
    /// caller-supplied model types.
    /// </summary>
    public class ConfigGerAutAcrescimoService : ServicesBase, IDisposable
    {
        /// <summary>
        /// Static, so the domain service created by the factory is shared by every instance of this
        /// class, not owned by one.
        /// </summary>
        private static IConfigGerAutomatico valueServico;
        protected IConfigGerAutomatico servico
        {
            get
            {
                // Lazy creation without locking: two threads hitting this at once may each create
                // an instance, and the last assignment wins.
                if (valueServico == null)
                {
                    valueServico = FabricaServicos.CriarInstanciaObjeto<IConfigGerAutomatico>();
                }

                return valueServico;
            }
        }

        public void Dispose()
        {
            // Clears the shared static field, so any other live instance will create a fresh
            // domain service on its next access.
            valueServico = null;
            GC.SuppressFinalize(this);
        }

        /// <summary>
        /// Busca dados da CAP
        /// </summary>
        /// <typeparam name="T"></typeparam>
        public List<T> ConsultarCap<T>() where T : class, ICap, new()
        {
            var listaCaps = servico.ConsultarCap().ToList();
            // An empty source returns a new empty list, never null.
            if (listaCaps.Count < 1)
            {
                return new List<T>();
            }

            // Null code or description becomes an empty string; the numeric fields go through
            // Convert.ToInt32, so a null becomes 0 and a non-numeric string throws.
            return listaCaps.Select(x => new T
            {
                Codigo_cger = x.Codigo_cger ?? string.Empty,
                Desc_cger = x.Desc_cger ?? string.Empty,
                Anexos_Cger = Convert.ToInt32(x.Anexos_Cger),
                AtInat_cger = Convert.ToInt32(x.AtInat_cger),
                TipoCap_Cger = Convert.ToInt32(x.TipoCap_Cger)
            }).ToList();
        }

        /// <summary>
        /// Busca dados para utilizar no PopUp nas telas de Config de obras e parcelas
        /// </summary>
        public List<IEmpresaObraPopUp> BuscaDadosUtilizadosPopUp()
        {
            // ConvertAll copies only code, company and descriptions; the other popup fields keep
            // their defaults.
            var result = servico.BuscarEmpresaObra().ConvertAll<EmpresaObraPopUp>(x => new EmpresaObraPopUp
            {
                Codigo_str = x.Codigo_str,
                Empresa = x.Empresa,
                DescEmpresa = x.DescEmpresa,
                Descricao = x.Descricao
            });

            // Upcasts to the interface so the internal model type never leaves this assembly.
            return result.ToList<IEmpresaObraPopUp>();
        }

        /// <summary>
        /// Busca dados do historico padrao
        /// </summary>
        public List<T> BuscaHistPadrao<T>() where T : class, IHistoricoPadraoModel, new()
        {
            var resultado = servico.BuscaHistPadrao().Select(x => new T
            {
                Codigo_cger = x.Codigo_cger,
                Desc_cger = x.Desc_cger,
                Anexos_Cger = x.Anexos_Cger,
                UsrCad_cger = x.UsrCad_cger,
                DataCad_cger = x.DataCad_cger,
                Tipo_cger = x.Tipo_cger
            }).ToList();

            return resultado;
        }

        /// <summary>
        /// Inclui Configuração Reajuste Automatico
        /// </summary>
        /// <param name="descricao">descrição</param>
        /// <param name="cap">CAP</param>
        /// <param name="histPadrao">Historico padrao</param>
        /// <param name="periodoCorrecao">numero do período de correção escolhido na combo</param>
        public int GravarConfigGeracaoReajusteAutomaticoProc(string descricao, string cap, string histPadrao, int periodoCorrecao)
        {
            // Stamps the record with the local server time and the logged-in user in upper case;
            // the returned int is the new header number used when linking projects.
            return servico.GravarConfigGeracaoReajusteAutomaticoProc(descricao, cap, histPadrao, DateTime.Now, UAUInfra.ContextoSeguranca.UsuarioUAU.ToUpper(), periodoCorrecao);
        }

        /// <summary>
        /// Inclui IncluirObraReajuste 
        /// </summary>
        /// <param name="numCgrap">Número do cabeçalho da obra</param>
        /// <param name="empresa">Empresa</param>
        /// <param name="obra">Obra</param>
        public void GravarConfigGeracaoReajusteAutomaticoProcObras(int numCgrap, short empresa, string obra)
        {
            // numCgrap must be the number returned by GravarConfigGeracaoReajusteAutomaticoProc;
            // the time and user are stamped here as well.
            servico.GravarConfigGeracaoReajusteAutomaticoProcObras(numCgrap, empresa, obra, DateTime.Now, UAUInfra.ContextoSeguranca.UsuarioUAU.ToUpper());
        }

        /// <summary>
        /// Buscar Configuração Reajuste Automatico
        /// </summary>
        public T BuscarConfigGeracaoReajusteAutomaticoProc<T>() where T : class, IConfiguracaoGerAut, new()
        {
            var dados = servico.BuscarConfigGeracaoReajusteAutomaticoProc();
            // With no configuration stored, callers get null rather than an empty model.
            if (dados == null)
            {
                return default(T);
            }

            return new T
            {
                Num_cgrap = dados.Num_cgrap,
                Descricao_cgrap = dados.Descricao_cgrap,
                Cap_cgrap = dados.Cap_cgrap,
                HistContabil_cgrap = dados.HistContabil_cgrap,
                PeriodoCorrecao_cgrap = dados.PeriodoCorrecao_cgrap
            };
        }

        /// <summary>
        /// Busca Empreendimento na tela de Obras
        /// </summary>
        public List<IEmpresaObraPopUp> BuscarConfigGeracaoReajusteAutomaticoProcObras()
        {
            var result = servico.BuscarConfigGeracaoReajusteAutomaticoProcObras().ConvertAll<EmpresaObraPopUp>(x => new EmpresaObraPopUp
            {
                Codigo_str = x.Codigo_str,
                Empresa = x.Empresa,
                DescEmpresa = x.DescEmpresa,
                Descricao = x.Descricao
            }).ToList<IEmpresaObraPopUp>();

            return result;
        }

        /// <summary>
        /// Atualizar Configuração Reajuste Automatico
        /// </summary>
        /// <param name="Num_cgrap">Número</param>
        /// <param name="descricao">descrição</param>
        /// <param name="cap">CAP</param>
        /// <param name="histPadrao">Historico padrao</param>
        /// <param name="periodoCorrecao">numero escolhido na combo</param>
        public void AtualizarConfigGeracaoReajusteAutomaticoProc(int Num_cgrap, string descricao, string cap, string histPadrao, int periodoCorrecao)
        {
            // Unlike inclusion, the update passes no timestamp or user.
            servico.AtualizarConfigGeracaoReajusteAutomaticoProc(Num_cgrap, descricao, cap, histPadrao, periodoCorrecao);
        }

        /// <summary>
        /// Excluir Configuração Reajuste Automatico
        /// </summary>
        /// <param name="Num_cgrap">Número do cabeçalho</param>
        public void ExcluirConfigGeracaoReajusteAutomaticoProc(int Num_cgrap)
        {
            servico.ExcluirConfigGeracaoReajusteAutomaticoProc(Num_cgrap);
        }

        /// <summary>
        /// Excluir Obras da Configuração Reajuste Automatico
        /// </summary>
        /// <param name="NumCgrap_cgrapo">Número do cabeçalho da obra da configuração</param>
        public void ExcluirConfigGeracaoReajusteAutomaticoProcObras(int NumCgrap_cgrapo)
        {
            servico.ExcluirConfigGeracaoReajusteAutomaticoProcObras(NumCgrap_cgrapo);
        }
    }
}
