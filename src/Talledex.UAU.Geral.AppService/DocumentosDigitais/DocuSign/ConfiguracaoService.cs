/*
 * Handles the DocuSign settings. Consent and URL calls are forwarded to an IConfiguracao domain
 * object from FabricaServicos, and the class converts between the domain's flat key/value rows and
 * a caller-supplied IConfiguracaoModel. ConsultarConfiguracao matches each stored key against the
 * domain's key properties to fill the model's fields. GravarConfiguracao builds the reverse
 * dictionary from the model and hands it to the domain to persist, so both methods must stay in
 * step on keys and value formats.
 */
using Talledex.UAU.DocumentosDigitais.Interfaces.DocuSign;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.DocuSign;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.DocuSign
{
    public class ConfiguracaoService
    {
        private IConfiguracao dominio { get; set; }

        public ConfiguracaoService()
        {
            this.dominio = FabricaServicos.CriarInstanciaObjeto<IConfiguracao>();
        }

        /// <summary>
        /// The first consent stage calls the domain with an empty string argument and returns its
        /// result unchanged.
        /// </summary>
        public bool RealizarConsentimentoPrimeiraEtapa()
        {
            return this.dominio.RealizarConsentimento(string.Empty);
        }

        public string BuscarUrlRedirecionamento()
        {
            return this.dominio.BuscarUrlRedirecionamento();
        }

        public string BuscarUrlConsentimentoDocuSign(string urlRedirecionamento, string KeyIntegracao, string privateKey, byte ambienteProducao)
        {
            return this.dominio.BuscarUrlConsentimento(urlRedirecionamento, KeyIntegracao, privateKey, ambienteProducao);
        }

        /// <summary>
        /// A null or empty row list returns a blank T. Rows whose key matches no domain key are
        /// ignored, keys absent from the list leave T's defaults, and when a key repeats the later
        /// row wins.
        /// </summary>
        public T ConsultarConfiguracao<T>() where T : class, IConfiguracaoModel
        {
            var _lista = this.dominio.ConsultarConfiguracao();
            T item = Activator.CreateInstance<T>();

            if (_lista == null || _lista.Count == 0)
                return item;

            foreach (var ls in _lista)
            {
                var key = ls.Configuracao_intc;
                if (key == this.dominio.KeyCode)
                {
                    item.CodeGenerate = ls.Valor_intc;
                }
                else if (key == this.dominio.KEYIntegrationKey)
                {
                    item.IntegrationKey = ls.Valor_intc;
                }
                else if (key == this.dominio.KEYPrivateKey)
                {
                    item.RSAPrivate = ls.Valor_intc;
                }
                else if (key == this.dominio.KEYPublicKey)
                {
                    item.RSAPublic = ls.Valor_intc;
                }
                else if (key == this.dominio.KEYUserName)
                {
                    item.UserName = ls.Valor_intc;
                }
                else if (key == this.dominio.KEYRemetente)
                {
                    item.Remetente = ls.Valor_intc;
                }
                else if (key == this.dominio.KEYAmbiente)
                {
                    // Null, empty or "0" give 0; any other text gives 1, so "1", "2" and "abc" all
                    // read as production.
                    item.AmbienteProducao = string.IsNullOrEmpty(ls.Valor_intc) ? (byte)0 : ls.Valor_intc == "0" ? (byte)0 : (byte)1;
                }
                else if (key == this.dominio.Ativo)
                {
                    // Saved as "0" or "1" through byte.ToString; only "1" means active, as in the
                    // domain's GravarConfiguracao.
                    item.Ativo = ls.Valor_intc == "1" ? (byte)1 : (byte)0;
                }
            }

            return item;
        }

        /// <summary>
        /// Writes one entry per setting, keyed by the domain's key names. Dictionary.Add throws if
        /// two of those properties return the same string, or if any returns null. Byte fields are
        /// saved with ToString, for example AmbienteProducao 1 becomes "1", which
        /// ConsultarConfiguracao reads back as 1.
        /// </summary>
        public bool GravarConfiguracao<T>(T item) where T : class, IConfiguracaoModel
        {
            Dictionary<string, string> _dic = new Dictionary<string, string>();

            _dic.Add(this.dominio.KEYIntegrationKey, item.IntegrationKey);
            _dic.Add(this.dominio.KEYPrivateKey, item.RSAPrivate);
            _dic.Add(this.dominio.KEYPublicKey, item.RSAPublic);
            _dic.Add(this.dominio.KEYUserName, item.UserName);
            _dic.Add(this.dominio.KEYRemetente, item.Remetente);
            _dic.Add(this.dominio.KEYAmbiente, item.AmbienteProducao.ToString());
            // A null CodeGenerate is stored as an empty string; the other string fields are passed
            // through as they are, null included.
            _dic.Add(this.dominio.KeyCode, string.IsNullOrEmpty(item.CodeGenerate) ? string.Empty : item.CodeGenerate);
            _dic.Add(this.dominio.Ativo, item.Ativo.ToString());

            return this.dominio.GravarConfiguracao(_dic);
        }

        public bool LimparConfiguracao()
        {
            return this.dominio.LimparConfiguracao();
        }
    }
}
