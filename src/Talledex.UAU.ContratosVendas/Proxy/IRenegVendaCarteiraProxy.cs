/*
 * unitOfWork is an untyped optional object, so omitting it passes null.
 */
namespace Talledex.UAU.ContratosVendas.Proxy
{
    public interface IRenegVendaCarteiraProxy
    {
        void ManutencaoVendaCarteiraRenegociarContrato(short empresa, string obra, int numVend, int numVhist, object unitOfWork = null);
    }
}
