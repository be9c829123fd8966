/*
 * Computes a readjusted double for one installment DataRow from calculation and correction dates.
 */
using System;
using System.Data;

namespace Talledex.UAU.ContratosVendas.Proxy
{
    public interface ICorrecaoDeFinanciamentoProxy
    {
        double RetornaValorReajustado(DataRow parcelaParaCalcular, DateTime dataCalculo, DateTime dataCorrecao, bool valorPresente);
    }
}
