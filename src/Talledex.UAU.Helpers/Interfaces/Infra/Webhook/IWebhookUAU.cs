using System;
using System.Collections.Generic;
using Talledex.UAU.Helpers.Execucao;

namespace Talledex.UAU.Interfaces.Infra.Webhook
{
    /// <summary>
    /// Registers webhooks and lists them, their events and their delivery logs; T is the caller's
    /// own DTO type.
    /// </summary>
    public interface IWebhookUAU
    {
        T ConsultarWebhook<T>(int codigo) where T : class, IDTOWebhook;
        List<T> ConsultarWebhookPorEvento<T>(int evento) where T : class, IDTOWebhook;
        List<T> ConsultarWebhookPorNomeEvento<T>(string nomeEvento) where T : class, IDTOWebhook;
        List<T> ConsultarWebhooks<T>() where T : class, IDTOWebhook;
        List<T> ConsultarEventos<T>() where T : class, IDTOEvento;
        List<T> ConsultarLogsWebhook<T>(int codigo, DateTime inicio, DateTime final) where T : class, IDTOLogWebhook;

        IResultValue<bool> ExcluirWebhook(int codigo);
        IResultValue<int> GravarWebhook<T>(T value) where T : IDTOWebhook;
        void GravarLogWebhook<T>(T log) where T : IDTOLogWebhook;
    }
}
