/*
 * Declares an empty public class with no members or behaviour.
 */
namespace Talledex.UAU.Webhook.AppServices.Eventos
{
    public class StatusVendaEvent
    {
    }
}
