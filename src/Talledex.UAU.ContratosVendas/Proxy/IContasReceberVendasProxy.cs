/*
 * Returns a DataTable of confirmed, readjusted proposals filtered by a company-Obra string, a
 * custom filter and order-by fields for given dates and flags, plus an int ordering for one
 * installment.
 */
using System;
using System.Data;

namespace Talledex.UAU.ContratosVendas.Proxy
{
    public interface IContasReceberVendasProxy
    {
        DataTable RetornarPropostaConfirmadasReajustadas(string strEmpresaObra, string customFiltro, string camposOrderBy, DateTime dataCalculo, DateTime dataCorrecao, bool valorPresente, bool correcao);

        int RetornarOrdenacaoParcela(DateTime dataCalculo, DateTime dataVencimento, string tipoParcela, bool receberCustaPrimeiro);
    }
}
