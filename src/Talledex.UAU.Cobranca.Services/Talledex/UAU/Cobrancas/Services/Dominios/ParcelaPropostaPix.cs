/*
 * Proposal installment row of a PIX transaction, with no members beyond its base type.
 */
using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Cobrancas.Services.Dominios
{
    public class ParcelaPropostaPix : PixTransacaoCobParcelasPropostaInfo
    {
        public ParcelaPropostaPix()
        {

        }
    }
}
