/*
 * Wraps one DataRow of the extract header and exposes its columns as typed, read-only properties.
 * Each property reads and converts its column on every access through the private Retorna helpers,
 * so later changes to the row show up. Null and DBNull become defaults: an empty string, 0 or
 * DateTime.MinValue. A column name absent from the row's table makes the DataRow indexer throw.
 */
using System;
using System.Data;



namespace Talledex.UAU.Reports.Vendas.GerarPDFExtratoCliente.Modelos
{
    class CabecalhoDetailModelReport
    {
        private DataRow RowInterna;

        public CabecalhoDetailModelReport(DataRow pRowInterna)
        {
            RowInterna = pRowInterna;
        }

        public string Cliente => RetornaString( RowInterna["Cliente"]);
        public string Venda => RetornaString(RowInterna["Venda"]);
        public DateTime DataVenda => RetornaDateTime(RowInterna["DataVenda"]);
        public string Obra => RetornaString(RowInterna["Obra"]);
        public int Empresa => RetornaInt(RowInterna["Empresa"]);
        public int TipoVenda => RetornaInt(RowInterna["TipoVenda"]);
        public double ValorVenda => RetornaDouble( RowInterna["ValorVenda"]);
        public string StatusVenda => RetornaString(RowInterna["StatusVenda"]);
        public string Endereco => RetornaString(RowInterna["Endereco"]);
        public string NumeroEnd => RetornaString(RowInterna["NumeroEnd"]);
        public string Setor => RetornaString(RowInterna["Setor"]);
        public string Cidade => RetornaString(RowInterna["Cidade"]);
        public string UF => RetornaString(RowInterna["UF"]);
        public string CEP => RetornaString(RowInterna["CEP"]);
        public string FoneRes => RetornaString(RowInterna["FoneRes"]);
        public string FoneCel => RetornaString(RowInterna["FoneCel"]);
        public string FoneCom => RetornaString(RowInterna["FoneCom"]);

        /// <summary>
        /// DBNull.ToString() is an empty string, so TryParse fails and 0 comes back; text such as
        /// "12.5" also gives 0.
        /// </summary>
        int RetornaInt(object value)
        {
            if (int.TryParse(value.ToString(), out var retorno))
                return retorno;

            return 0;
        }

        string RetornaString(object value)
        {
            if (value != null && value != DBNull.Value)
                return value.ToString();

            return "";
        }

        /// <summary>
        /// DateTime.Parse uses the current culture and throws on text it cannot read, unlike the
        /// TryParse-based helpers.
        /// </summary>
        DateTime RetornaDateTime(object value)
        {
            if (value != null && value != DBNull.Value)
                return DateTime.Parse(value.ToString());

            return DateTime.MinValue;
        }

        /// <summary>
        /// double.TryParse uses the current culture, so the accepted decimal separator depends on
        /// it; any unparsable value gives 0.
        /// </summary>
        double RetornaDouble(object value)
        {
            if (double.TryParse(value.ToString(), out var retorno))
                return retorno;

            return 0;
        }
    }
}
