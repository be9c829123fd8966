/*
 * Implements the webhook facade: the query methods fetch rows from WebhookService,
 * WebhookEventosService and WebhookLogService and copy them field by field into caller-chosen DTO
 * types created with Activator, while the two save methods convert DTOs back into entities built
 * by FabricaServicos. GravarWebhook validates a webhook and then either inserts it with a fresh
 * HMAC secret or updates it, reporting the outcome through an IResultValue status code instead of
 * throwing. ExcluirWebhook deletes a webhook and its logs inside a transaction from
 * TransactionMgr.ThreadTransactionMgr. In GravarLogWebhook, a failed save is recorded as a system
 * event instead of being thrown.
 */
namespace Talledex.UAU.Webhook
{
  using Talledex.UAU.Dal.Interfaces.Dto;
  using Talledex.UAU.Dal.Interfaces.Entity;
  using Talledex.UAU.DAL;
  using Talledex.UAU.Helpers.Execucao;
  using Talledex.UAU.Helpers.Sistema;
  using Talledex.UAU.Injector.Clientes;
  using Talledex.UAU.Interfaces.Infra.Webhook;
  using Talledex.UAU.Webhook.Services;
  using System;
  using System.Collections.Generic;
  using System.Linq;
  using System.Security.Cryptography;
  using System.Text.RegularExpressions;

  internal class WebhookUAU : IWebhookUAU
  {
    public T ConsultarWebhook<T>(int codigo) where T : class, IDTOWebhook
    {
      try
      {
        var webhookService = new WebhookService();
        var dto = webhookService.Consultar(codigo);
        // Calls the single-item converter overload, which dereferences dto, so a missing webhook
        // surfaces as an exception rather than as a null result.
        return this.ConvertWebhookDTOtoInterface<T>(dto);
      }
      catch
      {
        throw;
      }
    }

    public List<T> ConsultarWebhookPorEvento<T>(int evento) where T : class, IDTOWebhook
    {
      try
      {
        var webhookService = new WebhookService();
        var dto = webhookService.ConsultarPorEvento(evento);
        // A null result would reach Select and throw ArgumentNullException, whereas the two
        // queries below return null instead.
        return this.ConvertWebhookDTOtoInterface<T>(dto);
      }
      catch
      {
        throw;
      }
    }

    public List<T> ConsultarWebhookPorNomeEvento<T>(string nomeEvento) where T : class, IDTOWebhook
    {
      try
      {
        var webhookService = new WebhookService();
        var dto = webhookService.ConsultarWebhookPorNomeEvento(nomeEvento);

        if (dto == null)
        {
          // Returns null, not an empty list, when the service returns no list, so callers must
          // check for it.
          return null;
        }

        return this.ConvertWebhookDTOtoInterface<T>(dto);
      }
      catch
      {
        throw;
      }
    }

    public List<T> ConsultarWebhooks<T>() where T : class, IDTOWebhook
    {
      try
      {
        var webhookService = new WebhookService();
        var dto = webhookService.Consultar();

        if (dto == null)
        {
          return null;
        }

        return this.ConvertWebhookDTOtoInterface<T>(dto);
      }
      catch
      {
        throw;
      }
    }

    public List<T> ConsultarEventos<T>() where T : class, IDTOEvento
    {
      try
      {
        var service = new WebhookEventosService();
        var eventos = service.Consultar();
        return this.ConvertEventoDTOtoInterface<T>(eventos);
      }
      catch
      {
        throw;
      }
    }

    public List<T> ConsultarLogsWebhook<T>(int codigo, DateTime inicio, DateTime final) where T : class, IDTOLogWebhook
    {
      try
      {
        var service = new WebhookLogService();
        // Widens the range to whole days: inicio becomes 00:00:00 and final becomes 23:59:59 of
        // their dates, so a final of 14:30 still includes logs from later that same day.
        var logs = service.ConsultarPorWebhook(codigo, new DateTime(inicio.Year, inicio.Month, inicio.Day, 0, 0, 0), new DateTime(final.Year, final.Month, final.Day, 23, 59, 59));
        return this.ConvertLogWebhookInfoToIDTOLogWebhook<T>(logs);
      }
      catch (Exception)
      {
        throw;
      }
    }

    public IResultValue<bool> ExcluirWebhook(int codigo)
    {
      var webhookLogService = new WebhookLogService();
      var webhookService = new WebhookService();

      var result = ResultValueEx.NewResultValue<bool>();
      result.AddResultValid(false);
      result.Status = StatusReturn.SAP00400;

      var uowManagerSql = TransactionMgr.ThreadTransactionMgr();

      try
      {
        // The count is read before the transaction begins, so it is not part of the transaction.
        var logCount = webhookLogService.ConsultarPorWebhookCount(codigo);

        // The logs are deleted before the webhook row, and both deletes run between
        // BeginTransaction and CommitTransaction.
        uowManagerSql.BeginTransaction();

        if (logCount > 0)
        {
          webhookLogService.ExcluirLogWebHook(codigo);
        }

        webhookService.Excluir(codigo);

        uowManagerSql.CommitTransaction();

        result.AddResultValid(true);
        result.Status = StatusReturn.SAP00200;
        return result;
      }
      catch (Exception ex)
      {
        // Failures are returned, not thrown: the transaction is rolled back and the result carries
        // false, SAP00500 and the exception.
        uowManagerSql.RollbackTransaction();
        result.AddResultValid(false);
        result.Status = StatusReturn.SAP00500;
        result.AddError(ex);

        return result;
      }
    }

    public IResultValue<int> GravarWebhook<T>(T value) where T : IDTOWebhook
    {
      // The conversion runs outside the try, so a conversion failure propagates to the caller
      // instead of becoming a SAP00500 result.
      IWebhook webhook = ConvertIDTOWebhookToInfo(value);

      var result = ResultValueEx.NewResultValue<int>();
      try
      {
        var webhookService = new WebhookService();

        Regex regexWebhook = new Regex(@"(https)://[\w-]+(\.[\w-]+)+([\w.,@?^=%&:/~+#-]*[\w@?^=%&/~+#-])?");

        // A null URL makes IsMatch throw, and the catch turns that into SAP00500.
        if (!regexWebhook.IsMatch(webhook.Url_whook))
        {
          result.AddResultValid(0);
          result.AddMessage("A url do webhook informada não é uma URL HTTPS ou é uma URL inválida, para realizar integrações com serviços externos é obrigatório que o endereço seja HTTPS.");
          result.Status = StatusReturn.SAP00500;
          return result;
        }

        // The checks run in order and the first failure returns; a name that is too long gives
        // SAP00500, while a URL that is too long gives SAP00400.
        if (webhook.Nome_whook.Length > 120)
        {
          result.AddResultValid(0);
          result.AddMessage("O nome do webhook deve conter no máximo 120 caracteres.");
          result.Status = StatusReturn.SAP00500;
          return result;
        }

        if (webhook.Url_whook.Length > 255)
        {
          result.AddResultValid(0);
          result.AddMessage("A url do webhook deve conter no máximo 255 caracteres.");
          result.Status = StatusReturn.SAP00400;
          return result;
        }

        IWebhookEventoDTO webhookBanco = null;
        // Only positive codes are looked up; a code that is positive but not found, or a negative
        // code, skips the event check and still goes to the update branch below.
        if (webhook.Codigo_whook > 0)
        {
          webhookBanco = webhookService.Consultar(webhook.Codigo_whook);
        }

        // The event of an existing webhook is fixed, and an attempt to change it is rejected with
        // SAP00400.
        if (webhookBanco != null && webhookBanco.CodigoEvento_whook != webhook.CodigoEvento_whook)
        {
          result.AddResultValid(0);
          result.AddMessage("O evento do webhook não pode ser alterado para um webhook existente.");
          result.Status = StatusReturn.SAP00400;
          return result;
        }

        // Code 0 means a new webhook: it gets a 32-byte random HMAC secret and creation stamps,
        // and the key returned by Inserir is written back so that the result carries it.
        if (webhook.Codigo_whook == 0)
        {
          webhook.Hmacsecret_whook = GerarHMACSecretWebhook(32);
          webhook.DataCriacao_whook = DateTime.Now;
          webhook.UsuarioCriacao_whook = UAUInfra.ContextoSeguranca.UsuarioUAU;
          webhook.Codigo_whook = webhookService.Inserir(webhook);
        }
        else
        {
          // Updates stamp the alteration user and time; the secret and the creation fields are
          // sent as they came from the DTO.
          webhook.UsuarioAlteracao_whook = UAUInfra.ContextoSeguranca.UsuarioUAU;
          webhook.DataAlteracao_whook = DateTime.Now;
          webhookService.Alterar(webhook);
        }

        result.AddResultValid(webhook.Codigo_whook);
        result.Status = StatusReturn.SAP00200;
        return result;
      }
      catch (Exception ex)
      {
        result.AddError(ex);
        result.AddResultValid(0);
        result.Status = StatusReturn.SAP00500;
        return result;
      }
    }

    public void GravarLogWebhook<T>(T log) where T : IDTOLogWebhook
    {
      var webhookLogService = new WebhookLogService();
      try
      {
        var info = ConvertIDTOLogWebhookToEntity(log);
        // On insert, the new key is stored only on the local entity; the caller's log object is
        // not updated with it.
        if (info.Codigo_logwk == 0)
        {
          info.Codigo_logwk = webhookLogService.Inserir(info);
        }
        else
        {
          webhookLogService.Alterar(info);
        }
      }
      catch (Exception ex)
      {
        // The date and the time of day are stored separately; the time part is placed on
        // 1900-01-01, using DateTime.Now read once.
        var agora = DateTime.Now;
        // Any failure, including one in the conversion, is swallowed here and written as an event
        // with user ROOT.
        var erro = webhookLogService.CreateEvento("Webhook", "Envio de webhook", agora.Date, new DateTime(1900, 1, 1, agora.Hour, agora.Minute, agora.Second), "Envio de webhook", "ROOT", "Envio", "Erro ao disparar webhook. Erro: " + ex.Message);
        // If InserirEvento itself throws, that exception does propagate to the caller.
        webhookLogService.InserirEvento(erro);
      }
    }

    private string GerarHMACSecretWebhook(int tamanho)
    {
      try
      {
        // Fills tamanho bytes from the cryptographic RNG and returns them as Base64, which is 4 ×
        // ceil(n/3) characters long: 32 bytes give 44 characters ending in one '='.
        using (var rng = new RNGCryptoServiceProvider())
        {
          var salt = new byte[tamanho];
          rng.GetBytes(salt);
          return Convert.ToBase64String(salt);
        }
      }
      catch
      {
        throw;
      }
    }

    private List<T> ConvertLogWebhookInfoToIDTOLogWebhook<T>(IEnumerable<ILogWebhook> infos) where T : class, IDTOLogWebhook
    {
      try
      {
        // Null or empty input yields an empty list, never null; Any may enumerate the source once
        // before Select enumerates it again.
        if (infos == null || !infos.Any())
        {
          return new List<T>();
        }

        return infos.Select(x =>
        {
          // T needs a public parameterless constructor, or Activator throws
          // MissingMethodException.
          var item = (T)Activator.CreateInstance(typeof(T));
          item.CodEvRequest_logwk = x.CodEvRequest_logwk;
          item.Codigo_logwk = x.Codigo_logwk;
          item.CodWebhook_logwk = x.CodWebhook_logwk;
          item.Data_logwk = x.Data_logwk;
          item.PayloadBody_logwk = x.PayloadBody_logwk;
          item.PayloadResponse_logwk = x.PayloadResponse_logwk;
          item.StatusRequest_logwk = x.StatusRequest_logwk;
          item.UrlRequest_logwk = x.UrlRequest_logwk;
          return item;
        }).ToList();
      }
      catch
      {
        throw;
      }
    }

    private List<T> ConvertWebhookDTOtoInterface<T>(IEnumerable<IWebhookEventoDTO> lista) where T : class, IDTOWebhook
    {
      try
      {
        // A null lista throws from Select; each field is copied as is, with no transformation.
        return lista.Select(x =>
        {
          var item = Activator.CreateInstance<T>();
          item.Codigo_whook = x.Codigo_whook;
          // When the source has no alteration date, the target keeps the value its constructor
          // gave it.
          if (x.DataAlteracao_whook.HasValue)
          {
            item.DataAlteracao_whook = x.DataAlteracao_whook;
          }
          item.DataCriacao_whook = x.DataCriacao_whook;
          item.Hmacsecret_whook = x.Hmacsecret_whook;
          item.Nome_whook = x.Nome_whook;
          item.Url_whook = x.Url_whook;
          item.UsuarioAlteracao_whook = x.UsuarioAlteracao_whook;
          item.UsuarioCriacao_whook = x.UsuarioCriacao_whook;
          item.CodigoEvento_whook = x.CodigoEvento_whook;
          item.Evento_ewk = x.Evento_ewk;
          item.Descricao_ewk = x.Descricao_ewk;
          return item;
        }).ToList();
      }
      catch
      {
        throw;
      }
    }

    private T ConvertWebhookDTOtoInterface<T>(IWebhookEventoDTO item) where T : class, IDTOWebhook
    {
      try
      {
        // A null item throws NullReferenceException at the first field read.
        var dto = Activator.CreateInstance<T>();
        dto.Codigo_whook = item.Codigo_whook;
        if (item.DataAlteracao_whook.HasValue)
        {
          dto.DataAlteracao_whook = item.DataAlteracao_whook;
        }
        dto.DataCriacao_whook = item.DataCriacao_whook;
        dto.Hmacsecret_whook = item.Hmacsecret_whook;
        dto.Nome_whook = item.Nome_whook;
        dto.Url_whook = item.Url_whook;
        dto.UsuarioAlteracao_whook = item.UsuarioAlteracao_whook;
        dto.UsuarioCriacao_whook = item.UsuarioCriacao_whook;
        dto.CodigoEvento_whook = item.CodigoEvento_whook;
        dto.Evento_ewk = item.Evento_ewk;
        dto.Descricao_ewk = item.Descricao_ewk;
        return dto;
      }
      catch
      {
        throw;
      }
    }

    private List<T> ConvertEventoDTOtoInterface<T>(IEnumerable<IEventoWebhook> entity) where T : class, IDTOEvento
    {
      try
      {
        return entity.Select(x =>
        {
          var item = Activator.CreateInstance<T>();
          // The event's own key, Codigo_ewk, is stored in the DTO's CodigoEvento_whook.
          item.CodigoEvento_whook = x.Codigo_ewk;
          item.Evento_ewk = x.Evento_ewk;
          item.Descricao_ewk = x.Descricao_ewk;
          return item;
        }).ToList();
      }
      catch
      {
        throw;
      }
    }

    private IWebhook ConvertIDTOWebhookToInfo(IDTOWebhook webhookDTO)
    {
      try
      {
        IWebhook webhook = FabricaServicos.CriarInstanciaObjeto<IWebhook>();
        webhook.CodigoEvento_whook = webhookDTO.CodigoEvento_whook;
        webhook.Codigo_whook = webhookDTO.Codigo_whook;
        // A missing or DateTime.MinValue alteration date becomes null, so a default-valued DTO
        // date is not stored as MinValue.
        webhook.DataAlteracao_whook = webhookDTO.DataAlteracao_whook == null || webhookDTO.DataAlteracao_whook == DateTime.MinValue ? (DateTime?)null : webhookDTO.DataAlteracao_whook.GetValueOrDefault();
        webhook.DataCriacao_whook = webhookDTO.DataCriacao_whook;
        webhook.Hmacsecret_whook = webhookDTO.Hmacsecret_whook;
        webhook.Nome_whook = webhookDTO.Nome_whook;
        webhook.Url_whook = webhookDTO.Url_whook;

        // An empty alteration user is normalized to null in the same way.
        if (string.IsNullOrEmpty(webhookDTO.UsuarioAlteracao_whook))
        {
          webhook.UsuarioAlteracao_whook = null;
        }
        else
        {
          webhook.UsuarioAlteracao_whook = webhookDTO.UsuarioAlteracao_whook;
        }

        webhook.UsuarioCriacao_whook = webhookDTO.UsuarioCriacao_whook;
        return webhook;
      }
      catch
      {
        throw;
      }
    }

    private ILogWebhook ConvertIDTOLogWebhookToEntity(IDTOLogWebhook logWebhook)
    {
      try
      {
        ILogWebhook entity = FabricaServicos.CriarInstanciaObjeto<ILogWebhook>();

        // Each field is copied straight across; unlike the webhook conversion, no values are
        // normalized.
        entity.Codigo_logwk = logWebhook.Codigo_logwk;
        entity.Data_logwk = logWebhook.Data_logwk;
        entity.UrlRequest_logwk = logWebhook.UrlRequest_logwk;
        entity.StatusRequest_logwk = logWebhook.StatusRequest_logwk;
        entity.PayloadBody_logwk = logWebhook.PayloadBody_logwk;
        entity.PayloadResponse_logwk = logWebhook.PayloadResponse_logwk;
        entity.CodEvRequest_logwk = logWebhook.CodEvRequest_logwk;
        entity.CodWebhook_logwk = logWebhook.CodWebhook_logwk;
        return entity;
      }
      catch
      {
        throw;
      }
    }
  }
}
