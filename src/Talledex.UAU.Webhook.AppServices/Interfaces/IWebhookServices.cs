/*
 * Declares the application-level webhook operations: register, delete, list registrations and
 * events, and query logs. Each generic method lets the caller choose the concrete type it passes
 * in or receives.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Webhook.AppServices.Interfaces
{
    public interface IWebhookServices
    {
        int CadastrarWebhook<T>(T value) where T : class, IWebhook;
        bool ExcluirWebhook(int id);
        List<T> ConsultarWebhooksCadastrados<T>() where T : class, IWebhook;
        List<T> ConsultarEventos<T>() where T : class, IEvento;
        List<T> ConsultarLogEventosWebhooks<T>(int codigo, DateTime inicio, DateTime final) where T : class, ILogWebhook;
    }
}
