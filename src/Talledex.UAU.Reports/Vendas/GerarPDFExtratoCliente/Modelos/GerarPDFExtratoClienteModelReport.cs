/*
 * Turns a DataSet with the tables Cabecalho, Parcelas, Titular and ItensRecebidas into four lists
 * of row wrappers, one wrapper per DataRow, in table row order. Each wrapper keeps a reference to
 * its row and converts values only when a property is read. The parameterless constructor leaves
 * all four collections null.
 */
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Reports.Vendas.GerarPDFExtratoCliente.Modelos
{
    class GerarPDFExtratoClienteModelReport
    {
        /// <summary>
        /// Leaves every collection null; callers must assign them before adding or enumerating.
        /// </summary>
        public GerarPDFExtratoClienteModelReport()
        {
        }

        /// <summary>
        /// All four tables must exist; dataSet.Tables returns null for a missing name, and reading
        /// Rows then throws. An empty table just gives an empty list.
        /// </summary>
        public GerarPDFExtratoClienteModelReport(DataSet dataSet)
        {
            Cabecalho = new List<CabecalhoDetailModelReport>();
            Parcelas = new List<ParcelasDetailModelReport>();
            Titular = new List<TitularDetailModelReport>();
            ItensRecebidas = new List<ItensRecebidasDetailModelReport>();

            foreach (DataRow item in dataSet.Tables["Cabecalho"].Rows)
            {
                Cabecalho.Add(new CabecalhoDetailModelReport(item));
            }

            foreach (DataRow item in dataSet.Tables["Parcelas"].Rows)
            {
                Parcelas.Add(new ParcelasDetailModelReport(item));
            }

            foreach (DataRow item in dataSet.Tables["Titular"].Rows)
            {
                Titular.Add(new TitularDetailModelReport(item));
            }

            foreach (DataRow item in dataSet.Tables["ItensRecebidas"].Rows)
            {
                ItensRecebidas.Add(new ItensRecebidasDetailModelReport(item));
            }
        }

        public ICollection<CabecalhoDetailModelReport> Cabecalho { get; set; }
        public ICollection<ParcelasDetailModelReport> Parcelas { get; set; }
        public ICollection<TitularDetailModelReport> Titular { get; set; }
        public ICollection<ItensRecebidasDetailModelReport> ItensRecebidas { get; set; }
        /// <summary>
        /// Neither constructor sets this value, so it stays 0 until assigned.
        /// </summary>
        public double cessoDireito { get; set; }
    }
}
