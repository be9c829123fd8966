/*
 * Installment row of a PIX transaction, adding nothing to its inherited base type.
 */
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobrancas.Services.Dominios
{
    public class ParcelaPix : PixTransacaoCobParcelasInfo
    {
        public ParcelaPix()
        {

        }
    }
}
