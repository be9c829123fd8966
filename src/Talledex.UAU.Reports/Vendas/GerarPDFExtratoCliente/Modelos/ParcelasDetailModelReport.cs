/*
 * Wraps one DataRow of the installments table, with each property converting its column on every
 * read. Amounts parse as double under the current culture and fall back to 0. Strings fall back to
 * an empty string, and dates go through DateTime.Parse, which throws on unreadable text and gives
 * MinValue for DBNull. Only DataRecebimento checks DBNull itself to return a real null. The other
 * nullable dates always hold a value.
 */
using System;
using System.Data;

namespace Talledex.UAU.Reports.Vendas.GerarPDFExtratoCliente.Modelos
{
    public class ParcelasDetailModelReport
    {
        public DataRow RowInterna;

        public ParcelasDetailModelReport(DataRow pRowInterna)
        {
            RowInterna = pRowInterna;
        }

        public string Tipo => RetornaString(RowInterna["Tipo"]);
        public int NumParc => RetornaInt(RowInterna["NumParc"]);
        public double TotalParcela => RetornaDouble( RowInterna["TotalParcela"]);
        public DateTime DataVencimento => RetornaDateTime(RowInterna["DataVencimento"]);
        /// <summary>
        /// Formatted from DataVencimento, so a missing due date yields "0001" instead of an empty
        /// string.
        /// </summary>
        public string Ano => DataVencimento.ToString("yyyy");
        public double ValorParcela => RetornaDouble( RowInterna["ValorParcela"]);
        /// <summary>
        /// Declared nullable: a missing date comes back as null, so HasValue is false for an
        /// unpaid installment.
        /// </summary>
        public DateTime? DataRecebimento => RowInterna["DataRecebimento"] is DBNull ? (DateTime?)null : RetornaDateTime(RowInterna["DataRecebimento"]);
        public double Principal => RetornaDouble( RowInterna["Principal"]);
        public double Juros => RetornaDouble( RowInterna["Juros"]);
        public double Correcao => RetornaDouble( RowInterna["Correcao"]);
        public double Multa => RetornaDouble( RowInterna["Multa"]);
        public double JurosAtraso => RetornaDouble( RowInterna["JurosAtraso"]);
        public double Acrescimo => RetornaDouble( RowInterna["Acrescimo"]);
        public double Desconto => RetornaDouble( RowInterna["Desconto"]);
        public double Residuo => RetornaDouble( RowInterna["Residuo"]);
        public string EmIdx => RetornaString(RowInterna["EmIdx"]);
        public double DescontoPorAdiantamento => RetornaDouble( RowInterna["DescontoPorAdiantamento"]);
        public double CorrecaoAtraso => RetornaDouble( RowInterna["CorrecaoAtraso"]);
        public double Outros => RetornaDouble( RowInterna["Outros"]);
        public double ValorPagoCorrigido => RetornaDouble( RowInterna["ValorPagoCorrigido"]);
        public string FormaPgto => RetornaString(RowInterna["FormaPgto"]);
        public string Ocorrencia => RetornaString(RowInterna["Ocorrencia"]);
        public string Descricao => RetornaString(RowInterna["Descricao"]);
        /// <summary>
        /// A fractional value in the column fails int parsing and reads as 0.
        /// </summary>
        public int TotalGrupo => RetornaInt(RowInterna["TotalGrupo"]);
        /// <summary>
        /// Kept as raw text and not parsed, so callers interpret its contents.
        /// </summary>
        public string TotalNaoConfirmado => RetornaString(RowInterna["TotalNaoConfirmado"]);
        public int Empresa => RetornaInt(RowInterna["Empresa"]);
        public string Obra => RetornaString(RowInterna["Obra"]);
        public int NumVenda => RetornaInt(RowInterna["NumVenda"]);
        public int Origem => RetornaInt(RowInterna["Origem"]);
        /// <summary>
        /// A null column gives MinValue, never null.
        /// </summary>
        public DateTime? DataProrrogacao => RetornaDateTime(RowInterna["DataProrrogacao"]);
        public string Competencia => RetornaString(RowInterna["Competencia"]);
        /// <summary>
        /// Like DataProrrogacao, this goes through RetornaDateTime, so an empty column reads as
        /// MinValue.
        /// </summary>
        public DateTime? DataDeposito => RetornaDateTime(RowInterna["DataDeposito"]);
        public string DescricaoEmpresa => RetornaString(RowInterna["DescricaoEmpresa"]);

        /// <summary>
        /// An empty string from DBNull fails TryParse and returns 0.
        /// </summary>
        int RetornaInt(object value)
        {
            if (int.TryParse(value.ToString(), out var retorno))
                return retorno;

            return 0;
        }

        /// <summary>
        /// Culture-dependent parsing; a value formatted for another culture may parse to 0 or to a
        /// different number.
        /// </summary>
        double RetornaDouble(object value)
        {
            if (double.TryParse(value.ToString(), out var retorno))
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
        /// Only null and DBNull are screened; any other unreadable text makes DateTime.Parse throw.
        /// </summary>
        DateTime RetornaDateTime(object value)
        {
            if (value != null && value != DBNull.Value)
                return DateTime.Parse(value.ToString());

            return DateTime.MinValue;
        }      

        byte RetornaByte(object value)
        {
            if (value != null && value != DBNull.Value)
                return byte.Parse(value.ToString());

            return 0;
        }
    }
}
