using System;

namespace Talledex.UAU.Interfaces.Infra.Webhook
{
    /// <summary>
    /// A registered webhook joined with its event.
    /// </summary>
    public interface IDTOWebhook
    {
        int Codigo_whook { get; set; }
        string Nome_whook { get; set; }
        string Url_whook { get; set; }
        string Hmacsecret_whook { get; set; }
        DateTime DataCriacao_whook { get; set; }
        string UsuarioCriacao_whook { get; set; }
        DateTime? DataAlteracao_whook { get; set; }
        string UsuarioAlteracao_whook { get; set; }
        int CodigoEvento_whook { get; set; }
        string Evento_ewk { get; set; }
        string Descricao_ewk { get; set; }
    }
}
