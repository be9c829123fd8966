/*
 * Maps EventoWebhook rows: a Key code plus event name and description.
 */
using Talledex.UAU.Dal.Dapper.Attributes;



namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("EventoWebhook")]
    public interface IEventoWebhook : IDataBase
    {
        [Key]
        int Codigo_ewk { get; set; }

        string Evento_ewk { get; set; }

        string Descricao_ewk { get; set; }
    }
}
