/*
 * Lists the receipt-method links for an installment type and deletes them by a single int filtro.
 */
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IParcelasMeioRecebimentoService
    {
        List<T> ConsultaParcelasMeioRecebimento<T>(string tipoParcela) where T : class, IParcelasMeioRecebimento;

        void DeletarParcelasMeioRecebimento(int filtro);
    }
}
