using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Entity;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Sistema.QueryString;
using Talledex.UAU.Helpers.Sistema.QueryString.Extensions;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.PendenciaFinanceira;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.ProcessoSeletivo;
using Talledex.UAU.IntegracaoHCMConfig.Interfaces.WebserviceHCM;
using Talledex.UAU.TeldeLin.HCM.Classes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using Talledex.UAU.TeldeLin.HCM.Interfaces.PendenciaFinanceira;
using Talledex.UAU.TeldeLin.HCM.Proxy;
using Talledex.UAU.TeldeLin.HCM.Utils;
using Talledex.UAU.TeldeLin.HCM.Webservice;
using System;
using System.Collections;
using System.Collections.Generic;
using System.ComponentModel.Design;
using System.Data.SqlClient;
using System.Diagnostics;
using System.Diagnostics.CodeAnalysis;
using System.Diagnostics.Contracts;
using System.Dynamic;
using System.Linq;
using System.Runtime.CompilerServices;
using System.Text;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Helpers.Sistema.Reports;

#if false // UAUInfra is a class here, so these imports name nothing; nothing of theirs is used
using Talledex.UAU.Helpers.Sistema.UAUInfra.Exceptions.User;
using Talledex.UAU.Helpers.Sistema.UAUInfra.Validation;
#endif

namespace Talledex.UAU.TeldeLin.HCM
{
    public partial class UtilFinancHcmParaDadosProcIntegracao : IUtilFinancHcmParaDadosProcIntegracao
    {
        #region Fields

        private List<int> codPendenciasFinanceiraComRateio;

        private List<IPendenciaFinanceiraHCM> pendenciasFinanceiraHcm = new List<IPendenciaFinanceiraHCM>();

        private List<IPendenciaFinanceiraHCMRateio> pendenciaFinanceiraHCMRateio = new List<IPendenciaFinanceiraHCMRateio>();

        private bool InstanciaExecucaoManual;

        private IEnumerable<(short codCif, bool agruparPendencias, bool permitirIntegracaoManual)> CifAgruparList;
        private int qtdDecimalQuantidade;
        private int qtdDecimalPreco;
        private List<short> CodCifManualList;
        private IEnumerable<int> idsPendenciaManual;
        private Dictionary<int, string> LogsExecManual = new Dictionary<int, string>();
        private Dictionary<int, string> LogsExecRateio = new Dictionary<int, string>();
        private StringBuilder erroLog = new StringBuilder();
        private IWsIntegracaoHCM _Webservice;
        private (string usuario, string senha, string url) CompConfigurada;
        private IControlePessoaVinculoHCM pessoaSrv;
        private IControlePessoaVinculoHCMDep pessoaDepSrv;
        private IControlePendenciaFinanceiraHCMPagamento financSrv;
        private bool ContinuarProcessoServico = true;
        private bool AbortGeracaoProcAgrupadoCif;
        private string Usuario;
        private IDictionary<(string emp, int cod_tis, string unimed), string> tipoUnidade = new Dictionary<(string emp, int cod_tis, string unimed), string>();
        private IDictionary<(string emp, string obra, int numser), int> DicTipoInsumo = new Dictionary<(string emp, string obra, int numser), int>();
        private IDictionary<(string numEmp, int cod_obr, string unimed, DateTime referencia), IInsumosGeral> DicInsumoObra = new Dictionary<(string emp, int cod_tis, string unimed, DateTime referencia), IInsumosGeral>();
        private IDictionary<(string emp, string obr, int cod_tis, DateTime referencia), IList<ICompIns>> DicInsumoPlanejado = new Dictionary<(string emp, string obra, int cod_tis, DateTime referencia), IList<ICompIns>>();
        private IDictionary<(short codEmp, string codObr), bool> ObraNaEmpresa = new Dictionary<(short numEmp, string obr), bool>();

        #endregion Fields

        #region Constructors

        public UtilFinancHcmParaDadosProcIntegracao()
        {
            pessoaSrv = FabricaServicos.CriarInstanciaObjeto<IControlePessoaVinculoHCM>();
            pessoaDepSrv = FabricaServicos.CriarInstanciaObjeto<IControlePessoaVinculoHCMDep>();
            financSrv = FabricaServicos.CriarInstanciaObjeto<IControlePendenciaFinanceiraHCMPagamento>();
        }
        #endregion Constructors

        #region Public Methods

        public string ProcessarPendenciaHcmManual(IEnumerable<short> CodCifManual, IEnumerable<int> idsPendencia, string usuario)
        {
            // Cached lookups and logs from a previous run are cleared first so a manual run never
            // reuses state left by an automatic one.
            LimpaCacheExecucao();

            InstanciaExecucaoManual = true;
            // The cast requires the caller to pass a List<short>; any other IEnumerable makes it
            // throw InvalidCastException before processing starts.
            CodCifManualList = (List<short>)CodCifManual;
            idsPendenciaManual = idsPendencia;

            return ProcessarPendenciasHcm(usuario);
        }

        public bool ValidaConfigWebService()
        {
            var configWs = FabricaServicos.CriarInstanciaObjeto<ICotroleWebserviceHCM>().ObtenhaPrimeiro();
            if (configWs != null)
            {
                _Webservice = FabricaServicos.CriarInstanciaObjeto<IWsIntegracaoHCM>(configWs.UrlWebService_iwh,
                                                                                     configWs.UsuarioHCM_iwh,
                                                                                     configWs.SenhaHCM_iwh,
                                                                                     configWs.IDIntegracao_iwh);

                return true;
            }

            return false;
        }

        public string ProcessarPendenciasHcm(string user)
        {
            try
            {
                Usuario = user;
                erroLog.Clear();
                UAUPrompt.SetMessageProgress("Consultando dados...", 0, 0);

                // The result is ignored; when no webservice config exists, _Webservice keeps its
                // previous value, or stays null on a fresh instance.
                ValidaConfigWebService();
                dynamic querySelect;
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    // Single() expects exactly one row; the select has no FROM, so it always
                    // returns one row holding both decimal settings.
                    querySelect = uow.NewService<IIntegracaoWebserviceHCMService>()
                        .ExecuteSelectObj<object>($@"SELECT
                                            (SELECT COALESCE(Valor_cfg, 0)
                                            FROM ConfigGerais 
                                            WHERE Item_cfg = 'ConfGeral'
                                            And Configuracao_cfg = 'WQtdeCasasDec') AS QtdeCasasDec,
                                            (SELECT COALESCE(Valor_cfg, 0)
                                            FROM ConfigGerais 
                                            WHERE Item_cfg = 'ConfGeral'
                                            And Configuracao_cfg = 'WPreUnitCasasDec') AS PrecoCasasDec")
                        .Single();
                }

                // COALESCE turns a missing setting value into 0, but if either setting row is
                // absent the subquery yields NULL and this dynamic assignment to int fails.
                qtdDecimalQuantidade = querySelect.QtdeCasasDec;
                qtdDecimalPreco = querySelect.PrecoCasasDec;
                var configProcessos = ObterConfigProcessosPagamento();

                if (!configProcessos.Any())
                {
                    var msg = $"Não existe nenhuma configuração de integração para processo de pagamento. Por favor realize o cadastro.";

                    RegistrarErroProcesso(msg);
                    UAUPrompt.SetMessageProgress(string.Empty, 0, 0);
                    return erroLog.ToString();
                }

                var (codCifBaseAgruparProc, pendenciasFinanceiraHcm, pendenciaFinanceiraHCMRateio) = ProcessarGruposPendenciasFechados(configProcessos);

                var agrupamentoConfigProcesso = AgruparConfigProcessos(configProcessos);
                // Only a manual run with a cif list narrows the groups; automatic runs process
                // every configured group.
                if (InstanciaExecucaoManual && CodCifManualList != null)
                {
                    FiltrarProcessosExecManual(agrupamentoConfigProcesso);
                }

                if (!agrupamentoConfigProcesso.Any())
                {
                    // This message reads CodCifManualList, which is null in automatic runs, so
                    // reaching here without a manual list throws and the outer catch logs it
                    // instead.
                    var msg = $"Não existe configuração de integração para processo de pagamento das pendências dos seguintes CIF´s ({string.Join(", ", CodCifManualList.Distinct())})";

                    RegistrarErroProcesso(msg);
                    UAUPrompt.SetMessageProgress(string.Empty, 0, 0);
                    return erroLog.ToString();
                }

                UAUPrompt.SetMessageProgress("Consultando dados...", 10, 0);

                var obrasSelecionadasList = ObterObrasSelecionadasProcesso();

                ProcessarAgrupamentos(agrupamentoConfigProcesso, obrasSelecionadasList, ref codCifBaseAgruparProc, pendenciasFinanceiraHcm, pendenciaFinanceiraHCMRateio, configProcessos, user);

                UAUPrompt.SetMessageProgress("Finalizando processamento", 100, 0);
                UAUPrompt.SetMessageProgress(string.Empty, 0, 0);
                // Caches are cleared again after a normal run so the instance holds no data
                // between calls.
                LimpaCacheExecucao();
                return erroLog.ToString();
            }
            catch (Exception ex)
            {
                var erroMsg = "[ERRO] Não foi possível finalizar processamento das pendencias";
                erroMsg += $"\r\n\t{ex.StackTrace}";
                erroMsg += $"\r\n\tErro: {ex.Message} - {ex.Source}";
                if (ex.InnerException != null)
                    erroMsg += $"\r\n\tInnerException: {ex.InnerException.Message} - {ex.InnerException.Source}";
                erroLog.AppendLog(erroMsg);
                return erroLog.ToString();
            }
        }

        public bool VerificarSeAgruparPendencias(IEnumerable<short?> cifList, string usuario)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var svc = uow.NewService<IPendenciaFinanceiraHCMService>();
                CifAgruparList = svc.BuscaConfigCifAgrupar(cifList);
            }

            // The result is also kept in CifAgruparList for later use by this instance, so the
            // call has a side effect beyond its return value.
            if (CifAgruparList.Any()) return true;

            return false;

        }

        public bool VerificarAgrupamento(string numproc, string obra, string empresa)
        {
            var numProcVal = ConverterStringParaInt(numproc);
            var empresaVal = ConverterStringParaInt(empresa);

            var total = 0;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                total = uow.NewService<IPendenciaFinanceiraHCMPagamentoService>()
                    .VerificarAgrupamentoProc(numProcVal, obra, empresaVal);
            }

            return total > 0;
        }        

        public bool AtualizarFormaPagamento(string banco, string conta, string forma, string tipo, string emissao, string empresa, string obra, string numproc, string user, byte tipoAtualizacao, string convenio)
        {
            var empVal = ConverterStringParaInt(empresa);
            var numProcVal = ConverterStringParaInt(numproc);
            var tipoInt = ConverterStringParaInt(tipo);
            var bancoVal = ConverterStringParaShort(banco);
            var tipoPagTransf = false;
            var tipBolAux = emissao;
            var obsFormPag = string.Empty;


            List<IPendenciaFinanceiraHCMPagamento> FinanceiraProc;
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                FinanceiraProc = uow.NewService<IPendenciaFinanceiraHCMPagamentoService>()
                    .BuscarPendProcGerado(obra, empVal, numProcVal).ToList();
            }

            // With no generated pendings for the process there is nothing to update and this
            // counts as success.
            if (!FinanceiraProc.Any())
                return true;

            // AJUSTA TIPO DE BOLETO QUANDO FOR ENCARGO
            var cacheEncargoPorCif = new Dictionary<int, bool>();
            // Only the first pending decides whether the whole process is treated as a charge; the
            // others are assumed to share its cif.
            var encargoNoProcesso = ProcessoEhEncargo(FinanceiraProc, cacheEncargoPorCif);
            var debitoEletronicoEncargos = encargoNoProcesso && string.Equals(emissao, "Débito Eletrônico", StringComparison.OrdinalIgnoreCase);
            bool bancoSuportaGNRE = false;
            bool bancoSuportaPixQrCode = false;
            if (debitoEletronicoEncargos)
            {
                using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                {
                    var svc = uow.NewService<IPendenciaFinanceiraHCMService>();
                    bancoSuportaGNRE = svc.BancoSuportaGNRE(bancoVal);
                    // Pix QR code is checked only when the bank lacks GNRE, so GNRE takes priority
                    // if a bank supports both.
                    bancoSuportaPixQrCode = !bancoSuportaGNRE && svc.BancoSuportaPixQrCode(bancoVal);
                }

                tipBolAux = "Débito Eletrônico";
            }

            var obpgl = FabricaServicos.CriarInstanciaObjeto<IProcessoPagamentoProxy>();
            var emissaoOriginal = emissao;
            var formaOriginal = forma;
            var tipoIntOriginal = tipoInt;
            var bancoValOriginal = bancoVal;
            foreach (var item in FinanceiraProc)
            {
                // For charges paid by electronic debit, the bank capability alone fixes form and
                // type: GNRE gives 91/22, Pix QR gives 47/20, otherwise both are cleared. The
                // per-item rules below are skipped.
                if (debitoEletronicoEncargos)
                {
                    if (bancoSuportaGNRE)
                    {
                        forma = "91";
                        tipoInt = 22;
                    }
                    else if (bancoSuportaPixQrCode)
                    {
                        forma = "47";
                        tipoInt = 20;
                    }
                    else
                    {
                        forma = string.Empty;
                        tipoInt = 0;
                    }

                    // A failed update stops the loop and returns false; items already updated are
                    // not rolled back here.
                    if (!UpdateFormaPag(forma, tipoInt, item.Num_pfhp, tipBolAux, bancoVal, conta, convenio, tipoAtualizacao)) return false;
                    continue;
                }

                // For update types 3 and 5 with electronic debit or no slip type, form, type, bank
                // and slip type come from the payment proxy configuration, using each item's value
                // and supplier.
                if ((emissaoOriginal == "Débito Eletrônico" || emissaoOriginal == string.Empty) && (tipoAtualizacao == 3 || tipoAtualizacao == 5))
                {
                    emissao = emissaoOriginal;
                    forma = formaOriginal;
                    tipoInt = tipoIntOriginal;
                    bancoVal = bancoValOriginal;
                    obpgl.RetornaConfigoFormaTipoPgto(empVal, obra, user, item.valorItemProcesso, item.CodForn_pfhp, ref emissao, ref forma, ref tipoInt, ref bancoVal, ref obsFormPag);
                }
                else if (tipBolAux != "Débito Eletrônico")
                {
                    forma = string.Empty;
                    tipoInt = 0;
                }

                // Type 1 keeps the payment type only if the bank lists it for this form; otherwise
                // it falls back to 0.
                if (tipoAtualizacao == 1)
                {
                    using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
                    {
                        tipoPagTransf = uow.NewService<IPendenciaFinanceiraHCMPagamentoService>()
                                .VerificarSeFormaTemTipoPag(forma, bancoVal).Any(x => x.codTipo == tipoInt);
                    }

                    tipoInt = !tipoPagTransf ? 0 : tipoInt;
                }
                // For type 3, a slip type returned by the proxy replaces the one used for this and
                // later items.
                if (tipoAtualizacao == 3 && !string.IsNullOrEmpty(emissao)) tipBolAux = emissao;

                if (!UpdateFormaPag(forma, tipoInt, item.Num_pfhp, tipBolAux, bancoVal, conta, convenio, tipoAtualizacao)) return false;
            }

            // This unit of work begins and commits without any operation, so it writes nothing
            // itself.
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                uow.Begin();
                uow.Commit();
            }

            return true;
        }

        private bool ProcessoEhEncargo(IList<IPendenciaFinanceiraHCMPagamento> pendencias, IDictionary<int, bool> cacheEncargoPorCif)
        {
            if (pendencias == null || pendencias.Count == 0)
            {
                return false;
            }

            // An empty or null list counts as not a charge; otherwise the answer is cached per cif
            // to avoid repeated lookups.
            var codPendencia = pendencias[0].Num_pfhp;
            return ObterEhEncargoPorPendenciaComCache(codPendencia, cacheEncargoPorCif);
        }

        #endregion Public Methods
    }
}
