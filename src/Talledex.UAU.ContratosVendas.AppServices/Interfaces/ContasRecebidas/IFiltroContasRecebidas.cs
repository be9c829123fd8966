/*
 * Holds the filter values for the received-accounts query. The date range here is DateTime, while
 * ConsultarContasRecebidas takes strings, so passing these filters on needs a conversion.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.ContasRecebidas
{
    public interface IFiltroContasRecebidas
    {
        string empresaObra { get; set; }
        DateTime dataInicial { get; set; }
        DateTime dataFinal { get; set; }
        string pessoa { get; set; }
        int filtroPessoa { get; set; }
        string notaVenda { get; set; }
        string notaObra { get; set; }
        string notaEmpresa { get; set; }
        string notaNum { get; set; }
        string tipoParcelas { get; set; }
        string filtroVisao { get; set; }
    }
}
