using Talledex.UAU.Helpers;
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.Interfaces.Infra.Webhook;
using Talledex.UAU.Webhook.AppServices.DTOs;
using Talledex.UAU.Webhook.AppServices.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.Webhook.AppService
{
    /// <summary>
    /// Implements the webhook service by forwarding each call to an IWebhookUAU domain object and
    /// converting between the caller's types and this assembly's DTOs. Every method goes through
    /// the lazily created static domain instance, so all WebHookService objects share one. Reads
    /// copy DTO lists into new instances of the caller's type. Writes inspect the IResultValue
    /// status and, when it is 500, rethrow the first error's exception.
    /// </summary>
    class WebHookService : IWebhookServices
    {
        /// <summary>
        /// Static, so the first domain object created is reused by every WebHookService in the
        /// process.
        /// </summary>
        private static IWebhookUAU _dominio;

        private IWebhookUAU dominio
        {
            get
            {
                if (_dominio == null)
                {
                    // Resolved through FabricaServicos on first access; if that yields null, the
                    // field stays null and the next access tries again.
                    _dominio = FabricaServicos.CriarInstanciaObjeto<IWebhookUAU>();
                }

                return _dominio;
            }
        }

        public List<T> ConsultarWebhooksCadastrados<T>() where T : class, IWebhook
        {
            var webhooksCadastrados = dominio.ConsultarWebhooks<DTOWebhook>();
            // A null and an empty domain result both become an empty list, so this method never
            // returns null.
            if (webhooksCadastrados == null || webhooksCadastrados.Count < 1)
            {
                return new List<T>();
            }

            return webhooksCadastrados.Select(x =>
            {
                // T is created through Activator, so it needs a public parameterless constructor.
                var webhook = Activator.CreateInstance<T>();
                webhook.Codigo = x.Codigo_whook;
                webhook.CodigoEvento = x.CodigoEvento_whook;
                webhook.DataAlteracao = x.DataAlteracao_whook;
                webhook.DataCriacao = x.DataCriacao_whook;
                webhook.DescricaoEvento = x.Descricao_ewk;
                webhook.Hmacsecret = x.Hmacsecret_whook;
                webhook.Nome = x.Nome_whook;
                webhook.NomeEvento = x.Evento_ewk;
                webhook.Url = x.Url_whook;
                webhook.UsuarioAlteracao = x.UsuarioAlteracao_whook;
                webhook.UsuarioCriacao = x.UsuarioCriacao_whook;
                return webhook;
            }).ToList();
        }

        public int CadastrarWebhook<T>(T webhook) where T : class, IWebhook
        {
            var value = DTOWebhook.CreateIDTOWebhook(webhook);
            IResultValue<int> retorno = dominio.GravarWebhook(value);
            // Only status 500 throws, using the first error's message and that error's exception
            // as the inner exception; any other status returns Content unchanged.
            if ((System.Net.HttpStatusCode)retorno.Status == System.Net.HttpStatusCode.InternalServerError)
            {
                throw new Exception(retorno.Errors[0].Exception.Message, retorno.Errors[0].Exception);
            }
            else
                return retorno.Content;
        }

        public List<T> ConsultarEventos<T>() where T : class, IEvento
        {
            var eventosCadastrados = dominio.ConsultarEventos<DTOEvento>();
            if (eventosCadastrados == null || eventosCadastrados.Count == 0)
            {
                return new List<T>();
            }

            return eventosCadastrados.Select(x =>
            {
                // Copies the event's code, name and description into a new T, which needs a public
                // parameterless constructor.
                var evento = Activator.CreateInstance<T>();
                evento.CodigoEvento = x.CodigoEvento_whook;
                evento.NomeEvento = x.Evento_ewk;
                evento.DescricaoEvento = x.Descricao_ewk;
                return evento;
            }).ToList();
        }

        public bool ExcluirWebhook(int id)
        {
            IResultValue<bool> retorno = dominio.ExcluirWebhook(id);
            // Status 200 returns true and 500 throws from the first error; any other status, for
            // example 404, returns false.
            if ((System.Net.HttpStatusCode)retorno.Status == System.Net.HttpStatusCode.OK)
            {
                return true;
            }
            else if ((System.Net.HttpStatusCode)retorno.Status == System.Net.HttpStatusCode.InternalServerError)
            {
                throw new Exception(retorno.Errors[0].Exception.Message, retorno.Errors[0].Exception);
            }
            return false;
        }

        public List<T> ConsultarLogEventosWebhooks<T>(int codigo, DateTime inicio, DateTime final) where T : class, ILogWebhook
        {
            // Passes codigo, inicio and final straight to the domain, then copies each returned
            // entry into a new T through ConvertToILogWebhook.
            return dominio.ConsultarLogsWebhook<DTOLogWebhook>(codigo, inicio, final)
                    .Select(x => DTOLogWebhook.ConvertToILogWebhook<T>(x))
                    .ToList();
        }
    }
}
