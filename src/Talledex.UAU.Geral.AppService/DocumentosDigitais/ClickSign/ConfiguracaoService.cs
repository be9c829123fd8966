/*
 * Reads, saves and clears the settings of one signature integration by delegating to a domain
 * object that the service factory creates in the constructor. ConsultarConfiguracao builds a typed
 * model from stored key/value rows by matching each row's key against the domain's key constants.
 * GravarConfiguracao passes the model's fields back to the domain. The domain's Executando event
 * is re-raised as this service's own, and a static property caches the name of a separate
 * integration.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.AppService.Core.Helpers;
using Talledex.UAU.DocumentosDigitais.Helpers;
using Talledex.UAU.DocumentosDigitais.Interfaces.ClickSign;
using Talledex.UAU.Geral.AppService.DocumentosDigitais.Interfaces.ClickSign;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Geral.AppService.DocumentosDigitais.ClickSign
{
    public class ConfiguracaoService
    {
        /// <summary>
        /// Cache behind IntegracaoNomeSeniorSign, shared by all instances; it stays null until the
        /// first read.
        /// </summary>
        private static string valueIntegracaoNomeSeniorSign;

        private IConfiguracao dominio { get; set; }
        public event GenericoEventHandler<string> Executando;

        public ConfiguracaoService()
        {
            dominio = FabricaServicos.CriarInstanciaObjeto<IConfiguracao>();
            dominio.Executando += Dominio_Executando;
        }

        private void Dominio_Executando(object sender, DocumentosDigitaisEventArgs e)
        {
            // Re-raises the event with this service as sender, keeping the messages and success
            // flag; with no subscribers nothing happens.
            Executando?.Invoke(this, new GenericoEventArgs<string>(e.Mensagens, e.Sucesso));
        }

        public string BuscarUrlRedirecionamento()
        {
            return dominio.BuscarUrlRedirecionamento();
        }

        public T ConsultarConfiguracao<T>()  where T : class, IConfiguracaoModel
        {
            List<Dal.Interfaces.Entity.IIntegracaoConfig> config = dominio.ConsultarConfiguracao();
            // A fresh model is returned even when there are no rows, so callers get a default
            // model instead of null.
            T value = Activator.CreateInstance<T>();
            if (config == null || config.Count == 0)
            {
                return value;
            }
            foreach (var item in config)
            {
                string configuracao = item.Configuracao_intc;
                // Rows whose key matches none of the constants are ignored, and a repeated key
                // overwrites the earlier value.
                if (configuracao == dominio.KEY_token) 
                {
                    value.tokenAccess = item.Valor_intc;
                } else if (configuracao == dominio.KEY_hmac) 
                {
                    value.hmac = item.Valor_intc;
                } else if (configuracao == dominio.KEY_urlProducao) 
                {
                    // Any conversion failure falls back to 0, such as "abc" or "300", which is too
                    // large for a byte.
                    try 
                    {
                        value.urlProducao = Convert.ToByte(item.Valor_intc);
                    } catch (Exception) 
                    {
                        value.urlProducao = 0;                        
                    }
                }
            }
            return value;
        }

        public bool GravarConfiguracao<T>(T value)  where T : class, IConfiguracaoModel
        {
            return dominio.GravarConfiguracao(value.tokenAccess, value.hmac, value.urlProducao, value.ativo);
        }

        public bool LimparConfiguracao()
        {
            return dominio.LimparConfiguracao();
        }

        public static string IntegracaoNomeSeniorSign
        {
            get
            {
                // The name is fetched again on each read while the cached value is null or empty.
                if (string.IsNullOrEmpty(valueIntegracaoNomeSeniorSign))
                {
                    valueIntegracaoNomeSeniorSign = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign.IConfiguracao>().NomeIntegracao;
                }
                return ConfiguracaoService.valueIntegracaoNomeSeniorSign;
            }
        }
    }
}
