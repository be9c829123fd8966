using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// Webhook joined with its event row from the EventoWebhook table.
    /// </summary>
    public interface IWebhookEventoDTO : IDataBase
    {
        int Codigo_whook { get; set; }//Número do Webhook
        string Nome_whook { get; set; }//Nome do Webhook
        string Url_whook { get; set; }//URL do Webhook
        /// <summary>
        /// Secret for signing deliveries; keep it out of logs and exports.
        /// </summary>
        string Hmacsecret_whook { get; set; } //Hmacsecret do Webhook    
        DateTime DataCriacao_whook { get; set; } //Data da Criacao
        string UsuarioCriacao_whook { get; set; } //Usuario Criacao
        /// <summary>
        /// Null until the webhook is first changed.
        /// </summary>
        DateTime? DataAlteracao_whook { get; set; } //Data Alteração
        string UsuarioAlteracao_whook { get; set; } //Usuario Alteração
        /// <summary>
        /// Points to Codigo_ewk of the joined event.
        /// </summary>
        int CodigoEvento_whook { get; set; } //Evento
        int Codigo_ewk { get; set; }// Codigo na Tabela EventoWebhook 
        string Evento_ewk { get; set; }// Evento da Tabela EventoWebhook 
        string Descricao_ewk { get; set; }// Descricao na Evento EventoWebhook 
    }
}
