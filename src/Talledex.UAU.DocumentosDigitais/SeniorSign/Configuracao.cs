/*
 * Reads and writes the stored Senior Sign integration settings through IDocumentosDigitaisService,
 * with each public method opening and disposing its own SQL unit of work. ConsultarConfiguracao
 * loads the key/value rows of the latest registered integration and also sets the shared
 * production/test switch in Constantes, which decides the platform URL for later requests.
 * VerificarUsuarioESenha sets that switch from its argument, then tries a login through
 * ConfiguracaoAcesso. It reports failure through the Executando event and a false result instead
 * of an exception. The write methods build or change every row in memory and only then begin and
 * commit the transaction.
 */
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign
{
    public class Configuracao : ApiBase, Interfaces.SeniorSign.IConfiguracao
    {
        /// <summary>
        /// These re-expose the configuration key names through IConfiguracao, because Constantes is
        /// internal; callers use them to build the dictionaries passed to GravarConfiguracao.
        /// </summary>
        public string NomeIntegracao => Constantes.TAG_NomeSeniorXSign;
        public string KeyUsername => Constantes.KEY_Username;
        public string KeyPassword => Constantes.KEY_Password;
        public string KeyCancel => Constantes.KEY_Cancel;
        public string KeyViewer => Constantes.KEY_Viewer;
        public string KeyAskGeolocation => Constantes.KEY_AskGeolocation;
        public string KeyInstructions => Constantes.KEY_Instructions;
        public string KeyConectors => Constantes.KEY_Conectors;
        public string KeyFolderPath => Constantes.KEY_FolderPath;
        public string KeyDaysToNotify => Constantes.KEY_DaysToNotify;
        public string KeyDaysToExpire => Constantes.KEY_DaysToExpire;
        public string KeyAmbienteProducao => Constantes.KEY_AmbienteProducao;
        public string KeyFluxo => Constantes.KEY_Fluxo;
        public string KeyHabilitado => Constantes.KEY_Habilitado;
        public string KeyProcesso => Constantes.KEY_Processo;
        public string Ativo => Constantes.KEY_Ativo;

        /// <summary>
        /// Raised only through OnExecutando; VerificarUsuarioESenha uses it to hand a failed-login
        /// message to subscribers.
        /// </summary>
        public event DocumentosDigitaisEventHandler Executando;

        /// <summary>
        /// The class itself sends no request through ApiBase; the login call goes through
        /// ConfiguracaoAcesso.
        /// </summary>
        public Configuracao() : base("")
        {
        }

        public IIntegracao ConsultarIntegracao()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unit.NewService<IDocumentosDigitaisService>();
                return service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().SeniorSign);
            }
        }
        /// <summary>
        /// Looks rows up by the integration number when an integration row exists, and otherwise
        /// falls back to a lookup by the service name.
        /// </summary>
        public List<IIntegracaoConfig> ConsultarConfiguracao()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unit.NewService<IDocumentosDigitaisService>();
                var integracaoAtual = service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().SeniorSign);
                List<IIntegracaoConfig> resultado = null;

                if (integracaoAtual != null)
                {
                    resultado = service.ConsultarConfiguracao(integracaoAtual.Num_int).ToList();
                }
                else
                {
                    resultado = service.ConsultarConfiguracao(IntegracaoTipos.GetNome_int().SeniorSign).ToList();
                }

                // Side effect on shared state: with no "producao" row, or a row whose value is
                // "false" in any letter case, the switch selects test. Any other value, for
                // example "True" or "1", selects production, and every later URL_Platform read
                // follows it.
                Constantes.SetAmbiente(resultado.Where(x => x.Configuracao_intc == Constantes.KEY_AmbienteProducao).FirstOrDefault());

                return resultado;
            }
        }
        public List<IIntegracaoOpcoesAvancadas> ConsultarOpcoesAvancadas()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IDocumentosDigitaisService service = unit.NewService<IDocumentosDigitaisService>();
                return service.ConsultarOpcoesAvancadas(IntegracaoTipos.GetNome_int().SeniorSign).ToList();
            }
        }
        /// <summary>
        /// The outer dictionary key is the process number as text and the inner one is the option
        /// name; Convert.ToByte throws on non-numeric text or values above 255, before any
        /// transaction begins.
        /// </summary>
        public bool GravarOpcoesAvancadas(Dictionary<string, Dictionary<string, object>> itens)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unit.NewService<IDocumentosDigitaisService>();
                List<IIntegracaoOpcoesAvancadas> opcoes = service.CreateNewListIntegracaoOpcoesAvancadas().ToList();

                foreach (string processo in itens.Keys)
                {
                    foreach (string config in itens[processo].Keys)
                    {
                        IIntegracaoOpcoesAvancadas opcao = service.CreateNewIntegracaoOpcoesAvancadas();
                        opcao.Processo_ioa = Convert.ToByte(processo);
                        opcao.NomeConfig_ioa = config;
                        // A null value is stored as an empty string; for example {"2": {"x":
                        // null}} yields Processo_ioa 2, NomeConfig_ioa "x" and ValorConfig_ioa "".
                        opcao.ValorConfig_ioa = itens[processo][config]?.ToString() != null ? itens[processo][config]?.ToString() : "";
                        opcao.Servico_ioa = IntegracaoTipos.GetNome_int().SeniorSign;
                        opcoes.Add(opcao);
                    }
                }

                // The transaction opens only after every row is built, so an exception in the
                // loops writes nothing.
                unit.Begin();

                service.RecriarOpcoesAvancadas(IntegracaoTipos.GetNome_int().SeniorSign, opcoes);

                unit.Commit();

                return true;
            }
        }
        /// <summary>
        /// Returns false, without writing, when no integration or no configuration rows exist.
        /// Otherwise it blanks the credentials and text settings, sets the flags to "False" and
        /// geolocation to "0", and saves all rows. Keys it does not name, such as fluxo,
        /// habilitado, processo and ativo, keep their values.
        /// </summary>
        public bool LimparConfiguracao()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unit.NewService<IDocumentosDigitaisService>();
                var integracao = service.ConsultarUltimaIntegracaoCadastrada(IntegracaoTipos.GetNome_int().SeniorSign);

                if (integracao == null)
                {
                    return false;
                }

                var configuracoes = service.ConsultarConfiguracao(integracao.Num_int).ToList();

                if (configuracoes == null || !configuracoes.Any())
                {
                    return false;
                }

                unit.Begin();

                LimparValorConfiguracao(configuracoes, Constantes.KEY_Username);
                LimparValorConfiguracao(configuracoes, Constantes.KEY_Password);
                RetornaValorConfiguracaoFalse(configuracoes, Constantes.KEY_Cancel);
                RetornaValorConfiguracaoFalse(configuracoes, Constantes.KEY_Viewer);
                RetornaValorConfiguracaoZero(configuracoes, Constantes.KEY_AskGeolocation);
                LimparValorConfiguracao(configuracoes, Constantes.KEY_Instructions);
                LimparValorConfiguracao(configuracoes, Constantes.KEY_Conectors);
                LimparValorConfiguracao(configuracoes, Constantes.KEY_FolderPath);
                LimparValorConfiguracao(configuracoes, Constantes.KEY_DaysToNotify);
                LimparValorConfiguracao(configuracoes, Constantes.KEY_DaysToExpire);
                // Only the stored row changes to test; the in-memory switch in Constantes keeps
                // its value until ConsultarConfiguracao runs again.
                RetornaValorConfiguracaoFalse(configuracoes, Constantes.KEY_AmbienteProducao);

                service.GravarConfiguracao(configuracoes.ToArray());

                unit.Commit();

                return true;
            }
        }
        /// <summary>
        /// Like the two helpers below, it changes only the first row with the given key and does
        /// nothing when the key is absent, so no row is created.
        /// </summary>
        private void LimparValorConfiguracao(List<IIntegracaoConfig> configuracoes, string chave)
        {
            var config = configuracoes.FirstOrDefault(c => c.Configuracao_intc == chave);
            if (config != null)
                config.Valor_intc = String.Empty;
        }
        private void RetornaValorConfiguracaoFalse(List<IIntegracaoConfig> configuracoes, string chave)
        {
            var config = configuracoes.FirstOrDefault(c => c.Configuracao_intc == chave);
            if (config != null)
                config.Valor_intc = "False";
        }
        private void RetornaValorConfiguracaoZero(List<IIntegracaoConfig> configuracoes, string chave)
        {
            var config = configuracoes.FirstOrDefault(c => c.Configuracao_intc == chave);
            if (config != null)
                config.Valor_intc = "0";
        }
        /// <summary>
        /// The environment switch stays set to the chosen environment even when the login fails, so
        /// later requests target it until ConsultarConfiguracao reloads the stored value.
        /// </summary>
        public bool VerificarUsuarioESenha(string usuario, string senha, bool producao)
        {
            try
            {
                // Gets the shared cached instance first. When that instance must be rebuilt, the
                // rebuild reads the stored environment and logs in with the stored credentials
                // before the switch below applies.
                ConfiguracaoAcesso configuracao = ConfiguracaoAcesso.CriarInstancia();
                Constantes.SetAmbiente(producao);
                // An empty user or password makes no request and is reported as a failure.
                if (String.IsNullOrEmpty(usuario) || String.IsNullOrEmpty(senha))
                    throw new ArgumentException();
                // On success, the given user's token and a new expiry replace those of the shared
                // instance, so later CriarInstancia callers use this login.
                configuracao.ObterTokenAcesso(usuario, senha);
                return true;
            }
            catch (Exception)
            {
                string ambiente = "";
                if (producao)
                {
                    ambiente = "Produção";
                }
                else
                {
                    ambiente = "Homologação";
                }
                string msg = "Não foi possível autenticar no ambiente Senior Sign. \n";
                this.OnExecutando(false, msg + " Usuário ou senha inválidos para o ambiente selecionado (" + ambiente + ").");
                return false;
            }
        }
        /// <summary>
        /// Finds the integration by name, creating it when missing and otherwise stamping the
        /// change date and user. Each dictionary key then updates the matching row or appends a new
        /// one. Values are stored with ToString, so true becomes "True"; for example {"ativo":
        /// true, "producao": false} gives rows "True" and "False".
        /// </summary>
        public bool GravarConfiguracao(Dictionary<string, object> itens)
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                var service = unit.NewService<IDocumentosDigitaisService>();
                var intg = service.ConsultarIntegracao(new[] { NomeIntegracao }).FirstOrDefault();

                if (intg == null)
                {
                    intg = service.IntegracaoCreateNew(IntegracaoTipos.GetNome_int().SeniorSign, Constantes.TAG_DescricaoSeniorXSign);
                }
                else
                {
                    intg.DataAlt_int = DateTime.Now;
                    intg.UsrAlt_int = ContextoSeguranca.UsuarioUAU;
                }

                // Precondition: the dictionary must hold "ativo" as a boxed bool, or this line
                // throws before anything is written.
                intg.Ativo_int = (bool)itens[Constantes.KEY_Ativo];

                List<IIntegracaoConfig> configuracoes = service.ConsultarConfiguracao(intg.Num_int).ToList();

                if (configuracoes == null || configuracoes.Count == 0)
                { 
                    configuracoes = new List<IIntegracaoConfig>(); 
                }

                // "ativo" is also stored as an ordinary configuration row, and every value must be
                // non-null for ToString to succeed.
                foreach (string key in itens.Keys)
                {
                    int index = configuracoes.FindIndex(x => x.Configuracao_intc == key);
                    if (index > -1)
                    {
                        configuracoes[index].Valor_intc = itens[key].ToString();
                    }
                    else
                    {
                        configuracoes.Add(service.IntegracaoConfigCreateNew(intg.Num_int, key, itens[key].ToString()));
                    }
                }

                unit.Begin();

                service.GravarIntegracaoConfiguracao(intg, configuracoes.ToArray());

                unit.Commit();

                return true;
            }
        }
        /// <summary>
        /// With no subscribers, the null-conditional invoke does nothing.
        /// </summary>
        private void OnExecutando(bool sucesso, string mensagem = "")
        {
            Executando?.Invoke(this, new DocumentosDigitaisEventArgs(sucesso, mensagem));
        }
        /// <summary>
        /// Maps process numbers 1 to 7 to screen codes, for example 3 to "GERSIGNCESSAO", and
        /// checks insert permission on that screen. Any other number leaves the screen code empty,
        /// and the empty string is what gets checked.
        /// </summary>
        public bool ValidarPermProcesso(int processo)
        {
            string tela = "";

            switch (processo)
            {
                case 1:
                    tela = "GERSIGNGERAL";
                    break;
                case 2:
                    tela = "GERSIGNVENDA";
                    break;
                case 3:
                    tela = "GERSIGNCESSAO";
                    break;
                case 4:
                    tela = "GERSIGNDISTRATO";
                    break;
                case 5:
                    tela = "GERSIGNRENEGOCIACAO";
                    break;
                case 6:
                    tela = "GERSIGNPESSOAS";
                    break;
                case 7:
                    tela = "GERSIGNPROCPAG";
                    break;
                default:
                    break;
            }

            return UAUPermissao.ValidarPermissao(tela, PermissaoAcesso.Inserir);
        }
    }
}
