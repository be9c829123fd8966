/*
 * Defines the event record that ConsultarEventos fills for callers.
 */
namespace Talledex.UAU.Webhook.AppServices.Interfaces
{
    public interface IEvento
    {
        int CodigoEvento { get; set; }
        string NomeEvento { get; set; }
        string DescricaoEvento { get; set; }
    }
}
