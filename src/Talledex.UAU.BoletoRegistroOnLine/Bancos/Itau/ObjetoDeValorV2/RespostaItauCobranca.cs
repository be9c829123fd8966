/*
 * Declares no members, so an instance serializes as an empty JSON object.
 */
namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau.ObjetoDeValorV2
{
    public class RespostaItauCobranca
    {
    }
}
