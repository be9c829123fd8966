namespace Talledex.UAU.Interfaces.Infra.Webhook
{
    /// <summary>
    /// An event a webhook can be registered for.
    /// </summary>
    public interface IDTOEvento
    {
        int CodigoEvento_whook { get; set; }
        string Evento_ewk { get; set; }
        string Descricao_ewk { get; set; }
    }
}
