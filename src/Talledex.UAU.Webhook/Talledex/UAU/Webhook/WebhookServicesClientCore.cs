namespace Talledex.UAU.Webhook
{
  using Newtonsoft.Json;
  using Talledex.UAU.Dal.Interfaces.Entity;
  using Talledex.UAU.Injector.Clientes;
  using Talledex.UAU.Interfaces.Infra.Webhook;
  using Talledex.UAU.Webhook.Services;
  using System;
  using System.Collections.Generic;
  using System.Data;
  using System.Net.Http;
  using System.Text;
  using System.Threading.Tasks;

  /// <summary>
  /// Sends an event's data as JSON, in a POST, to the URL of each webhook registered for the event,
  /// and records each delivery (URL, status code, body sent, answer) in LogWebhook.
  /// </summary>
  internal class WebhookServicesClientCore : IWebhookServicesClientCore
  {
    /// <summary>
    /// The rows go under the table's name, which tells their source (e.g. "recebePgto" or
    /// "propostaRecebePgto").
    /// </summary>
    public void Emitir(string evento, DataTable dados)
    {
      WebhookRequest(new Dictionary<string, DataTable> { { dados.TableName, dados } }, evento);
    }

    public void WebhookRequest<T>(T dados, string evento)
    {
      var corpo = JsonConvert.SerializeObject(dados);
      var logService = new WebhookLogService();

      using (var cliente = new HttpClient())
      {
        foreach (var webhook in new WebhookService().ConsultarWebhookPorNomeEvento(evento))
        {
          var resposta = cliente.PostAsync(webhook.Url_whook, new StringContent(corpo, Encoding.UTF8, "application/json")).Result;

          var log = FabricaServicos.CriarInstanciaObjeto<ILogWebhook>();
          log.Data_logwk = DateTime.Now;
          log.UrlRequest_logwk = webhook.Url_whook;
          log.StatusRequest_logwk = ((int)resposta.StatusCode).ToString();
          log.PayloadBody_logwk = corpo;
          log.PayloadResponse_logwk = resposta.Content.ReadAsStringAsync().Result;
          log.CodEvRequest_logwk = webhook.CodigoEvento_whook;
          log.CodWebhook_logwk = webhook.Codigo_whook;
          logService.Inserir(log);
        }
      }
    }

    /// <summary>
    /// Its one caller (GerPersonalizacoes.DispararWebhookStatusUnidade) hands it a unit's row once
    /// "status_unidade" has a subscription.
    /// </summary>
    public void Post(DataTable dados)
    {
      Emitir("status_unidade", dados);
    }

    public Task EnviarEstornoRecebimentoVendaAsync(DataTable recebimentos)
    {
      return Task.Run(() => Emitir("estornoreceb_venda", recebimentos));
    }
  }
}
