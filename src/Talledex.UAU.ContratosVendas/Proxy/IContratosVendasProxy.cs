/*
 * Installment-level proxy: a Pix check by search type, two bool queries keyed by company, Obra,
 * sale and installment, and a tax-discount deletion returning a string.
 */
namespace Talledex.UAU.ContratosVendas.Proxy
{
    public interface IContratosVendasProxy
    {
        /// <summary>
        /// empresa is an int here but short in the other methods; the three installment parameters
        /// at the end are optional.
        /// </summary>
        void VerificandoPixPorTipoBusca(string obra, int numeroVenda, int empresa, int status, int tipoBusca, int numeroParcela = 0, string tipoParcela = "", int numParcGer = 0);
        bool ExisteRepassePrevisto(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParc);
        bool ParcelaEstaEmBanco(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParc);
        string DeletaDescontoImposto(short empresa, string obra, int venda, int numParc, int numParcGer, string tipoParcela, bool executar, string tipoImposto);
    }
}
