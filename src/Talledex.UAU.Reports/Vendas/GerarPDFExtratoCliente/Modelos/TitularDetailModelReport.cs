/*
 * Wraps one DataRow of the sale's holders table as typed, read-only properties, converting the
 * column on each read. Ints and decimals fall back to 0 on unparsable text, and strings fall back
 * to an empty string. The three byte properties use byte.Parse instead, so non-numeric or
 * out-of-range text throws instead of defaulting.
 */
using System;
using System.Data;

namespace Talledex.UAU.Reports.Vendas.GerarPDFExtratoCliente.Modelos
{
    class TitularDetailModelReport
    {
        public DataRow RowInterna;

        public TitularDetailModelReport(DataRow pRowInterna)
        {
            RowInterna = pRowInterna;

        }

        public int Empresa_CVen => RetornaInt(RowInterna["Empresa_CVen"]);
        public string Obra_CVen => RetornaString(RowInterna["Obra_CVen"]);
        public int Num_CVen => RetornaInt(RowInterna["Num_CVen"]);
        public int Cliente_CVen => RetornaInt(RowInterna["Cliente_CVen"]);
        public byte Tipo_CVen => RetornaByte(RowInterna["Tipo_CVen"]);
        /// <summary>
        /// Parsed under the current culture; DBNull gives zero.
        /// </summary>
        public decimal PorcTitular_CVen => RetornaDecimal(RowInterna["PorcTitular_CVen"]);
        public byte EmiteBoleto_CVen => RetornaByte(RowInterna["EmiteBoleto_CVen"]);
        public string CpfCnpjCliente_CVen => RetornaString(RowInterna["CpfCnpjCliente_CVen"]);
        public byte TipoPesCliente_CVen => RetornaByte(RowInterna["TipoPesCliente_CVen"]);
        public string Cliente => RetornaString(RowInterna["Cliente"]);
        public string NomeFantasia => RetornaString(RowInterna["NomeFantasia"]);

        int RetornaInt(object value)
        {
            if (int.TryParse(value.ToString(), out var retorno))
                return retorno;

            return 0;
        }

        String RetornaString(object value)
        {
            if (value != null && value != DBNull.Value)
                return value.ToString();

            return "";
        }

        /// <summary>
        /// DBNull gives 0, but byte.Parse throws on other bad text; for example, "300" raises
        /// OverflowException and "" raises FormatException.
        /// </summary>
        byte RetornaByte(object value)
        {
            if (value != null && value != DBNull.Value)
                return byte.Parse(value.ToString());

            return 0;
        }

        /// <summary>
        /// The empty text from DBNull fails TryParse and yields Decimal.Zero.
        /// </summary>
        decimal RetornaDecimal(object value)
        {
            if (decimal.TryParse(value.ToString(), out var retorno))
                return retorno;

            return Decimal.Zero;
        }
    }
}
