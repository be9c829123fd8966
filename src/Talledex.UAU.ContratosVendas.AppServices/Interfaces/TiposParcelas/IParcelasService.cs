/*
 * Declares listing, insert, update and delete of installment types, plus a bool check on a type
 * code.
 */
using System.Collections.Generic;
using Talledex.UAU.Helpers.Execucao;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IParcelasService
    {
        List<T> ListarParcelas<T>() where T : class, IParcelas;

        /// <summary>
        /// Insert and update receive the type together with its charging patterns and
        /// receipt-method links in one call, and return IResultValue&lt;bool&gt;.
        /// </summary>
        IResultValue<bool> InserirParcelas(IParcelas parcelas,
            IEnumerable<IPadraoCobranca> listaPadraoCobranca,
            IEnumerable<IParcelasMeioRecebimento> listaParcelasMeioRecebimento);

        IResultValue<bool> AlterarParcelas(IParcelas parcelas,
            IEnumerable<IPadraoCobranca> listaPadraoCobranca,
            IEnumerable<IParcelasMeioRecebimento> listaParcelasMeioRecebimento);

        IResultValue<bool> ExcluirParcelas(string tipoParcela);
        /// <summary>
        /// VerificarTipoPar returns a bare bool instead of an IResultValue, so it carries no result
        /// detail.
        /// </summary>
        bool VerificarTipoPar(string tipoParcela);
    }
}
