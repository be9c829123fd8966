/*
 * Wraps one DataRow of the ItensRecebidas table as typed, read-only properties, converting the
 * column on each read. Ints and decimals fall back to 0 when text does not parse, and strings fall
 * back to an empty string for null or DBNull. The row field is public, so callers can read columns
 * that are not exposed as properties.
 */
using System;
using System.Data;

namespace Talledex.UAU.Reports.Vendas.GerarPDFExtratoCliente.Modelos
{
    class ItensRecebidasDetailModelReport
    {
        public DataRow RowInterna;

        public ItensRecebidasDetailModelReport(DataRow pRowInterna)
        {
            RowInterna = pRowInterna;

        }

        public int Empresa_itr => RetornaInt(RowInterna["Empresa_itr"]);
        public int Produto_itr => RetornaInt(RowInterna["Produto_itr"]);
        public string Descricao_psc => RetornaString(RowInterna["Descricao_psc"]);
        public int CodPerson_itr => RetornaInt(RowInterna["CodPerson_itr"]);
        public decimal PrecoProc_itr => RetornaDecimal(RowInterna["PrecoProc_itr"]);
        public decimal Qtde_itr => RetornaDecimal(RowInterna["Qtde_itr"]);
        public int Contrato_itr => RetornaInt(RowInterna["Contrato_itr"]);
        public int NumVend_itr => RetornaInt(RowInterna["NumVend_itr"]);
        public string Obra_itr => RetornaString(RowInterna["Obra_itr"]);
        public string Identificador_unid => RetornaString(RowInterna["Identificador_unid"]);
        /// <summary>
        /// Read from its own column; it is not derived here from PrecoProc_itr and Qtde_itr.
        /// </summary>
        public decimal TotalProduto => RetornaDecimal(RowInterna["TotalProduto"]);

        /// <summary>
        /// A decimal text such as "3.0" fails int parsing and gives 0.
        /// </summary>
        int RetornaInt(object value)
        {
            if (int.TryParse(value.ToString(), out var retorno))
                return retorno;

            return 0;
        }

        /// <summary>
        /// Parsing follows the current culture, so the value's separator must match it; DBNull's
        /// empty string gives zero.
        /// </summary>
        decimal RetornaDecimal(object value)
        {
            if (decimal.TryParse(value.ToString(), out var retorno))
                return retorno;

            return Decimal.Zero;
        }

        String RetornaString(object value)
        {
            if (value != null && value != DBNull.Value)
                return value.ToString();

            return "";
        }        
    }
}
