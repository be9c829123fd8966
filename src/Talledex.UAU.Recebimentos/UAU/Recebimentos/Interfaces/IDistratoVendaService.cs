/*
 * Declares three pairs of report operations over the same sale key of empresa, obra, numVenda,
 * numVdd and numVhist. In each pair the Gerar method returns nothing and the Exportar method
 * returns a String.
 */
using System;

namespace UAU.Recebimentos.Interfaces
{
    public interface IDistratoVendaService
    {
        void GerarRelDistratoVenda(Int16 empresa, String obra, Int32 numVenda, Int32 numVdd, Int32 numVhist);

        String ExportarRelDistratoVenda(Int16 empresa, String obra, Int32 numVenda, Int32 numVdd, Int32 numVhist);

        /// <summary>
        /// The Sint and Anali pairs add a leading byte tipoConsulta that the first pair does not
        /// take.
        /// </summary>
        void GerarRelDistratoSint(byte tipoConsulta, Int16 empresa, String obra, Int32 numVenda, Int32 numVdd, Int32 numVhist);

        String ExportarRelDistratoSint(byte tipoConsulta, Int16 empresa, String obra, Int32 numVenda, Int32 numVdd, Int32 numVhist);

        void GerarRelDistratoAnali(byte tipoConsulta, Int16 empresa, String obra, Int32 numVenda, Int32 numVdd, Int32 numVhist);

        String ExportarRelDistratoAnali(byte tipoConsulta, Int16 empresa, String obra, Int32 numVenda, Int32 numVdd, Int32 numVhist);
    }
}
