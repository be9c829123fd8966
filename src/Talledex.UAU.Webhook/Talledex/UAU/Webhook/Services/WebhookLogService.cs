/*
 * Wraps the data-layer webhook log service so that each call runs in its own newly opened SQL unit
 * of work, which is disposed when the call ends. Reads call the service directly, while inserts,
 * updates, deletes and event writes bracket the call with Begin and Commit. Every catch rethrows
 * the exception unchanged. CreateEvento only builds an event entity in memory; it must then be
 * passed to InserirEvento to be stored, as WebhookUAU does when saving a log fails.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.Webhook.Services
{
  internal class WebhookLogService : Talledex.UAU.Webhook.Interfaces.IWebhookLogService
  {
    #region Métodos CRUD
    public IEnumerable<ILogWebhook> Consultar()
    {
      try
      {
        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          // As in the other methods, IWebhookLogService here resolves from the imported namespaces
          // and is not the Webhook.Interfaces interface this class implements.
          return uow.NewService<IWebhookLogService>().Consultar();
        }
      }
      catch
      {
        // A bare throw rethrows with the original stack trace, so the try/catch adds no handling.
        throw;
      }
    }

    public ILogWebhook Consultar(int codigo)
    {
      try
      {
        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          return uow.NewService<IWebhookLogService>().Consultar(codigo);
        }
      }
      catch
      {
        throw;
      }
    }

    public IEnumerable<ILogWebhook> ConsultarPorWebhook(int codigo, DateTime? inicio = null, DateTime? final = null)
    {
      try
      {
        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          // Either bound may be null and is passed on as is.
          return uow.NewService<IWebhookLogService>().ConsultarPorWebhook(codigo, inicio, final);
        }
      }
      catch
      {
        throw;
      }
    }

    public int ConsultarPorWebhookCount(int codigo)
    {
      try
      {
        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          // Returns only the number of logs for the webhook; WebhookUAU.ExcluirWebhook uses it to
          // skip the log delete when it is zero.
          return uow.NewService<IWebhookLogService>().ConsultarPorWebhookCount(codigo);
        }
      }
      catch
      {
        throw;
      }
    }

    public int Inserir(ILogWebhook entity)
    {
      try
      {
        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          uow.Begin();
          var codigo = uow.NewService<IWebhookLogService>().Inserir(entity);
          // If Inserir throws, Commit is skipped and the exception leaves through the catch; the
          // new key is returned only after a successful commit.
          uow.Commit();
          return codigo;
        }
      }
      catch
      {
        throw;
      }
    }

    public void Alterar(ILogWebhook entity)
    {
      try
      {
        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          uow.Begin();
          uow.NewService<IWebhookLogService>().Alterar(entity);
          uow.Commit();
        }
      }
      catch
      {
        throw;
      }
    }

    public void ExcluirLogWebHook(int codigo)
    {
      try
      {
        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          uow.Begin();
          uow.NewService<IWebhookLogService>().ExcluirLogWebHook(codigo);
          uow.Commit();
        }
      }
      catch
      {
        throw;
      }
    }

    public void InserirEvento(IEventos entity)
    {
      try
      {
        using (IUauSqlUnitOfWork uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
        {
          uow.Begin();
          uow.NewService<IWebhookLogService>().InserirEvento(entity);
          uow.Commit();
        }
      }
      catch
      {
        throw;
      }
    }

    public IEventos CreateEvento(string chave, string objeto, DateTime data, DateTime hora, string evento, string usuario, string origem, string descricao)
    {
      try
      {
        // Builds the event but does not store it; the caller persists it with InserirEvento.
        IEventos entity = FabricaServicos.CriarInstanciaObjeto<IEventos>();
        entity.Chave_ev = chave;
        entity.Objeto_ev = objeto;
        entity.Data_ev = data;
        entity.Hora_ev = hora;
        entity.Evento_ev = evento;
        entity.Usuario_ev = usuario;
        entity.Origem_ev = origem;
        entity.Descricao_ev = descricao;
        return entity;
      }
      catch
      {
        throw;
      }
    }
    #endregion
  }
}
