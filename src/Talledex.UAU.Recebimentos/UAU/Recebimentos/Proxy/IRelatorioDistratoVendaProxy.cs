/*
 * Declares two queries that each return a System.Data DataTable from the same six argument types,
 * in the same order, as the Sint and Anali methods of IDistratoVendaService.
 */
using System;
using System.Data;

namespace UAU.Recebimentos.Proxy
{
    public interface IRelatorioDistratoVendaProxy
    {
        DataTable ConsultarParcRelSintetico(byte tipoConsulta, Int16 empresa, String obra, Int32 venda, Int32 numVdd, Int32 numVhist);

        DataTable ConsultarParcRelAnalitico(byte tipoConsulta, Int16 empresa, String obra, Int32 venda, Int32 numVdd, Int32 numVhist);
    }
}
