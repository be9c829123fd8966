/*
 * Contract for maintaining installment types: ListarParcelas fills caller-typed rows, while
 * InserirParcelas and AlterarParcelas take the type together with its collection-pattern and
 * receipt-means lists.
 */
using Talledex.UAU.Helpers.Execucao;
using Talledex.UAU.Repositorio;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IParcelas
    {
        T[] ListarParcelas<T>() where T : class, IDtoParcelas;
        IResultValue<bool> InserirParcelas(ParcelasInfo parcelas, List<ParametroCobrancaObraTipoParcInfo> listaPadraoCobranca, List<ParcelasMeioRecebimentoInfo> listaParcelasMeioRecebimento);
        IResultValue<bool> AlterarParcelas(ParcelasInfo parcelas, List<ParametroCobrancaObraTipoParcInfo> listaPadraoCobranca, List<ParcelasMeioRecebimentoInfo> listaParcelasMeioRecebimento);
        /// <summary>
        /// Deletion and VerificarTipoPar need only the tipoParcela string, and only deletion
        /// reports through IResultValue.
        /// </summary>
        IResultValue<bool> ExcluirParcelas(string tipoParcela);
        bool VerificarTipoPar(string tipoParcela);
    }
}
