/*
 * Manages the settings of a signature integration through a domain object that the service factory
 * creates: credentials, the production flag and options for each process type. Reads turn stored
 * rows into typed models by matching each row's name against the domain's key constants. Writes
 * build dictionaries keyed by the same constants for the domain to persist.
 * ConsultarOpcoesAvancadas yields one model per TipoProcesso value. ExcluirOpcoesAvancadas resets
 * options by writing default values through the same save call used by GravarOpcoesAvancadas. The
 * domain's Executando event is re-raised as this service's own.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign;
using Talledex.UAU.DocumentosDigitais.SeniorSign.Helpers;
using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.SeniorSign;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.SeniorSign
{
    public class ConfiguracaoService 
    {
        private IConfiguracao Dominio { get; set; }
        public event GenericoEventHandler<string> Executando;

        public ConfiguracaoService()
        {
            Dominio = FabricaServicos.CriarInstanciaObjeto<IConfiguracao>();
            Dominio.Executando += Dominio_Executando;
        }

        private void Dominio_Executando(object sender, DocumentosDigitaisEventArgs e)
        {
            // Re-raised with this service as sender, so listeners subscribe here instead of on the
            // domain.
            Executando?.Invoke(this, new GenericoEventArgs<string>(e.Mensagens, e.Sucesso));
        }

        public bool ValidarUsuarioESenha<T>(T value)
            where T : class, IConfiguracaoModel
        {
            // Passes the model's username, password and production flag straight to the domain
            // check.
            return Dominio.VerificarUsuarioESenha(value.Username, value.Password, value.AmbienteProducao);
        }

        public T ConsultarConfiguracao<T>()
            where T : class, IConfiguracaoModel
        {
            List<Dal.Interfaces.Entity.IIntegracaoConfig> config = Dominio.ConsultarConfiguracao();
            T value = Activator.CreateInstance<T>();
            // Without rows the caller still gets a model holding default values.
            if (config == null || config.Count == 0)
            {
                return value;
            }
            foreach (var item in config)
            {
                string configuracao = item.Configuracao_intc;
                // Unknown names are skipped, and a repeated name overwrites the earlier value.
                if (configuracao == Dominio.KeyUsername)
                {
                    value.Username = item.Valor_intc;
                }
                else if (configuracao == Dominio.KeyPassword)
                {
                    value.Password = item.Valor_intc;
                }
                else if (configuracao == Dominio.KeyConectors)
                {
                    value.Conectors = item.Valor_intc;
                }
                else if (configuracao == Dominio.KeyAmbienteProducao)
                {
                    // The comparison ignores case, so "True" and "TRUE" give true, while "1" or
                    // "yes" give false.
                    value.AmbienteProducao = item.Valor_intc.ToLower().Equals("true");
                }
                
            }


            return value;
        }

        public Dictionary<int, string> GetTiposProcessos() 
        {
            // Keys are the enum's integer values and the values are their descriptions from
            // SistemaHelpers, in the order Enum.GetValues returns them.
            return Enum.GetValues(typeof(TipoProcesso)).Cast<TipoProcesso>().ToDictionary(x => (int)x, x => SistemaHelpers.GetDescricaoStatus<TipoProcesso>(x));
        }        

        public List<T> ConsultarOpcoesAvancadas<T>()
            where T : class, IOpcoesAvancadasModel
        {
            List<Dal.Interfaces.Entity.IIntegracaoOpcoesAvancadas> ioa = Dominio.ConsultarOpcoesAvancadas();
            List<T> opcoesAvancadas = new List<T>();
            Dictionary<int, string> tiposProcessos = Enum.GetValues(typeof(TipoProcesso)).Cast<TipoProcesso>().ToDictionary(x => (int)x, x => SistemaHelpers.GetDescricaoStatus<TipoProcesso>(x));

            // One model is built per process type, so a process with no stored rows still appears
            // and keeps the model's default values.
            foreach (int processo in tiposProcessos.Keys)
            {
                T model = Activator.CreateInstance<T>();
                // This process's rows are keyed by option name; two rows with the same name make
                // ToDictionary throw.
                Dictionary<string, Dal.Interfaces.Entity.IIntegracaoOpcoesAvancadas> opcoesConfig = ioa.Where(x => x.Processo_ioa == processo).ToDictionary(x => x.NomeConfig_ioa);
                model.Processo = processo;
                model.DescricaoProcesso = tiposProcessos[processo];
                // Once any row exists for a process, every key read below must be present, or the
                // indexer throws KeyNotFoundException.
                if (opcoesConfig != null && opcoesConfig.Count > 0)
                {
                    // Convert.ToBoolean accepts "True" or "False" in any case; other text throws
                    // FormatException.
                    model.Habilitado = Convert.ToBoolean(opcoesConfig[Dominio.KeyHabilitado].ValorConfig_ioa);
                    model.CancelarEnvelopeEnvio = Convert.ToBoolean(opcoesConfig[Dominio.KeyCancel].ValorConfig_ioa);
                    model.VizualizacaoObrigatoria = Convert.ToBoolean(opcoesConfig[Dominio.KeyViewer].ValorConfig_ioa);
                    model.Geolocalizacao = Convert.ToByte(opcoesConfig[Dominio.KeyAskGeolocation].ValorConfig_ioa);
                    model.Instrucoes = opcoesConfig[Dominio.KeyInstructions].ValorConfig_ioa;
                    model.CaminhoPastaPadrao = opcoesConfig[Dominio.KeyFolderPath].ValorConfig_ioa;
                    // Empty values get defaults before parsing: an empty notify value gives 0
                    // days, and an empty expire value gives 1 day.
                    model.DiasParaNotificar = Convert.ToInt32(string.IsNullOrEmpty(opcoesConfig[Dominio.KeyDaysToNotify].ValorConfig_ioa) ? "0" : opcoesConfig[Dominio.KeyDaysToNotify].ValorConfig_ioa);
                    model.DiasParaExpirar = Convert.ToInt32(string.IsNullOrEmpty(opcoesConfig[Dominio.KeyDaysToExpire].ValorConfig_ioa) ? "1" : opcoesConfig[Dominio.KeyDaysToExpire].ValorConfig_ioa);
                    model.FluxoObrigatorio = Convert.ToBoolean(opcoesConfig[Dominio.KeyFluxo].ValorConfig_ioa);
                }
                opcoesAvancadas.Add(model);
            }

            return opcoesAvancadas;
        }

        public bool GravarOpcoesAvancadas<T>(List<T> opcoesProcessos)
                where T : class, IOpcoesAvancadasModel
        {
            Dictionary<string, Dictionary<string, object>> dados = new Dictionary<string, Dictionary<string, object>>();

            foreach (T item in opcoesProcessos)
            {
                // The values stay typed (bool, int, byte, string) and are stored as objects; the
                // process number is both the outer key and one of the values.
                Dictionary<string, object> valoresConfig = new Dictionary<string, object>()
                {
                    { Dominio.KeyHabilitado, item.Habilitado },
                    { Dominio.KeyProcesso, item.Processo },
                    { Dominio.KeyCancel, item.CancelarEnvelopeEnvio },
                    { Dominio.KeyViewer, item.VizualizacaoObrigatoria },
                    { Dominio.KeyAskGeolocation, item.Geolocalizacao },
                    { Dominio.KeyInstructions, item.Instrucoes },
                    { Dominio.KeyFolderPath, item.CaminhoPastaPadrao },
                    { Dominio.KeyDaysToNotify, item.DiasParaNotificar },
                    { Dominio.KeyDaysToExpire, item.DiasParaExpirar },
                    { Dominio.KeyFluxo, item.FluxoObrigatorio }
                };
                // Each process becomes one entry keyed by its number as text, so 3 becomes "3";
                // the same process twice in the list makes Dictionary.Add throw ArgumentException.
                dados.Add(item.Processo.ToString(), valoresConfig);
            }

            return Dominio.GravarOpcoesAvancadas(dados);
        }

        public bool ExcluirOpcoesAvancadas<T>(List<T> opcoesProcessos)
            where T : class, IOpcoesAvancadasModel
        {
            Dictionary<string, Dictionary<string, object>> dados = new Dictionary<string, Dictionary<string, object>>();

            foreach (T item in opcoesProcessos)
            {
                // These defaults match what ConsultarOpcoesAvancadas applies and parses: disabled,
                // geolocation 0, empty texts, 0 days to notify and 1 day to expire.
                Dictionary<string, object> valoresConfig = new Dictionary<string, object>()
                {
                    { Dominio.KeyHabilitado, "False" },
                    { Dominio.KeyProcesso, item.Processo },
                    { Dominio.KeyCancel, "False" },
                    { Dominio.KeyViewer, "False" },
                    { Dominio.KeyAskGeolocation, "0" },
                    { Dominio.KeyInstructions, "" },
                    { Dominio.KeyFolderPath, "" },
                    { Dominio.KeyDaysToNotify, "0" },
                    { Dominio.KeyDaysToExpire, "1" },
                    { Dominio.KeyFluxo, "False" }
                };
                dados.Add(item.Processo.ToString(), valoresConfig);
            }

            return Dominio.GravarOpcoesAvancadas(dados);
        }


        public bool GravarConfiguracao<T>(T item)
            where T : class, IConfiguracaoModel
        {
            // The Ativo flag is written together with the credentials, under the domain's Ativo
            // key.
            Dictionary<string, object> valoresConfig = new Dictionary<string, object>()
            {
                { Dominio.KeyUsername, item.Username },
                { Dominio.KeyPassword, item.Password },
                { Dominio.KeyConectors, item.Conectors },
                { Dominio.KeyAmbienteProducao, item.AmbienteProducao },
                { Dominio.Ativo, item.Ativo }
            };
            return Dominio.GravarConfiguracao(valoresConfig);
        }

        public bool ValidarPermProcesso(int processo)
        {
            return Dominio.ValidarPermProcesso(processo);
        }

        public bool LimparConfiguracao()
        {
            return Dominio.LimparConfiguracao();
        }
    }
}
