/*
 * Wraps one DataRow of a payment statement and exposes its columns as typed, read-only properties.
 * Each getter indexes the row by column name on every access and hands the raw value to one of the
 * private Retorna helpers, so a row change is seen at the next read. A missing column makes the
 * DataRow indexer throw. DemonstrativoDePagamentosModelReport only holds a list of these row
 * wrappers.
 */
using System;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Reports.Vendas.Demonstrativo_de_Pagamentos.Modelos
{
    /// <summary>
    /// Holds no data of its own: every property reads through to the wrapped row, whose lifetime
    /// and contents belong to the caller.
    /// </summary>
    internal class ParcelasDemonstrativoDePagamentosDetailModelReport
    {
        /// <summary>
        /// Set once in the constructor and used by every getter; a null row makes every property
        /// throw on first access.
        /// </summary>
        private DataRow RowInterna;

        public ParcelasDemonstrativoDePagamentosDetailModelReport(DataRow pRowIterna)
        {
            this.RowInterna = pRowIterna;
        }

        public int Empresa_prc
        {
            get { return this.RetornaInt(this.RowInterna["Empresa_prc"]); }
        }

        public string Obra_prc
        {
            get { return this.RetornaString(this.RowInterna["Obra_prc"]); }
        }

        public int NumVend_prc
        {
            get { return this.RetornaInt(this.RowInterna["NumVend_prc"]); }
        }

        public decimal ValorTot_ven
        {
            get { return this.RetornaDecimal(this.RowInterna["ValorTot_ven"]); }
        }

        /// <summary>
        /// An empty or DBNull cell yields DateTime.MinValue rather than throwing; any other text
        /// that DateTime.Parse rejects throws FormatException.
        /// </summary>
        public DateTime Data_Ven
        {
            get { return this.RetornaDateTime(this.RowInterna["Data_Ven"]); }
        }

        public decimal ValorTot_ven1
        {
            get { return this.RetornaDecimal(this.RowInterna["ValorTot_ven1"]); }
        }

        public decimal VlrPGnoAnoBase
        {
            get { return this.RetornaDecimal(this.RowInterna["VlrPGnoAnoBase"]); }
        }

        public decimal VlrSaldoDevedor
        {
            get { return this.RetornaDecimal(this.RowInterna["VlrSaldoDevedor"]); }
        }

        public decimal VlrPGExcAnterior
        {
            get { return this.RetornaDecimal(this.RowInterna["VlrPGExcAnterior"]); }
        }

        public decimal VlrPGnoAnoBaseSemCusta
        {
            get { return this.RetornaDecimal(this.RowInterna["VlrPGnoAnoBaseSemCusta"]); }
        }

        public decimal VlrSaldoDevedorSemCusta
        {
            get { return this.RetornaDecimal(this.RowInterna["VlrSaldoDevedorSemCusta"]); }
        }

        public decimal VlrPGExcAnteriorSemCusta
        {
            get { return this.RetornaDecimal(this.RowInterna["VlrPGExcAnteriorSemCusta"]); }
        }

        public int CodPerson
        {
            get { return this.RetornaInt(this.RowInterna["CodPerson"]); }
        }

        public int Produto
        {
            get { return this.RetornaInt(this.RowInterna["Produto"]); }
        }

        public string ender_obr
        {
            get { return this.RetornaString(this.RowInterna["ender_obr"]); }
        }

        public string setor_obr
        {
            get { return this.RetornaString(this.RowInterna["setor_obr"]); }
        }

        public string cid_obr
        {
            get { return this.RetornaString(this.RowInterna["cid_obr"]); }
        }

        public string cod_obr
        {
            get { return this.RetornaString(this.RowInterna["cod_obr"]); }
        }

        public string descr_obr
        {
            get { return this.RetornaString(this.RowInterna["descr_obr"]); }
        }

        public int codigo_emp
        {
            get { return this.RetornaInt(this.RowInterna["codigo_emp"]); }
        }

        public string Desc_emp
        {
            get { return this.RetornaString(this.RowInterna["Desc_emp"]); }
        }

        public string CGC_emp
        {
            get { return this.RetornaString(this.RowInterna["CGC_emp"]); }
        }

        public string Endereco_emp
        {
            get { return this.RetornaString(this.RowInterna["Endereco_emp"]); }
        }

        public string IE_emp
        {
            get { return this.RetornaString(this.RowInterna["IE_emp"]); }
        }

        public string InscrMunic_emp
        {
            get { return this.RetornaString(this.RowInterna["InscrMunic_emp"]); }
        }

        public string Setor_emp
        {
            get { return this.RetornaString(this.RowInterna["Setor_emp"]); }
        }

        public string Cidade_emp
        {
            get { return this.RetornaString(this.RowInterna["Cidade_emp"]); }
        }

        public string UF_emp
        {
            get { return this.RetornaString(this.RowInterna["UF_emp"]); }
        }

        public string CEP_emp
        {
            get { return this.RetornaString(this.RowInterna["CEP_emp"]); }
        }

        public decimal ValorProvisao_Ven
        {
            get { return this.RetornaDecimal(this.RowInterna["ValorProvisao_Ven"]); }
        }

        /// <summary>
        /// Goes through RetornaByte, which throws on text that is not an integer in 0 to 255,
        /// unlike the int and decimal getters that fall back to 0.
        /// </summary>
        public byte TipoVenda_ven
        {
            get { return this.RetornaByte(this.RowInterna["TipoVenda_ven"]); }
        }

        public string Identificador
        {
            get { return this.RetornaString(this.RowInterna["Identificador"]); }
        }

        public string ChaveVenda
        {
            get { return this.RetornaString(this.RowInterna["ChaveVenda"]); }
        }

        public string enderecoUnid
        {
            get { return this.RetornaString(this.RowInterna["enderecoUnid"]); }
        }

        public string enderecoEmp
        {
            get { return this.RetornaString(this.RowInterna["enderecoEmp"]); }
        }

        public string descricaoEmpresa
        {
            get { return this.RetornaString(this.RowInterna["descricaoEmpresa"]); }
        }

        /// <summary>
        /// Converts via ToString and int.TryParse, so DBNull (whose text is empty) and any
        /// unparsable text yield 0. A decimal cell of 12.5 becomes "12.5", which int.TryParse
        /// rejects, so the result is 0, not 12. A null value throws, because ToString is called on
        /// it without a check.
        /// </summary>
        private int RetornaInt(object value)
        {
            if (int.TryParse(value.ToString(), out int retorno))
                return retorno;

            return 0;
        }

        /// <summary>
        /// Formats and parses with the current culture, so a decimal cell round-trips within one
        /// culture. DBNull or unparsable text gives 0, and a null value throws.
        /// </summary>
        private decimal RetornaDecimal(object value)
        {
            if (decimal.TryParse(value.ToString(), out decimal retorno))
                return retorno;

            return 0;
        }

        /// <summary>
        /// Null and DBNull both map to the empty string; every other value uses its own ToString.
        /// </summary>
        private string RetornaString(object value)
        {
            if (value != null && value != DBNull.Value)
                return value.ToString();

            return "";
        }

        /// <summary>
        /// Parses the value's text with DateTime.Parse under the current culture, so a DateTime
        /// cell formatted and read back under the same culture returns the same moment.
        /// </summary>
        private DateTime RetornaDateTime(object value)
        {
            if(value != null && value != DBNull.Value)
                return DateTime.Parse(value.ToString());

            return DateTime.MinValue;
        }

        /// <summary>
        /// byte.Parse throws FormatException for non-numeric text and OverflowException for values
        /// outside 0 to 255, such as 300.
        /// </summary>
        private byte RetornaByte(object value)
        {
            if (value != null && value != DBNull.Value)
                return byte.Parse(value.ToString());

            return 0;
        }
    }

    /// <summary>
    /// Groups the row wrappers for the payment statement report. It has no logic beyond starting
    /// with an empty collection.
    /// </summary>
    internal class DemonstrativoDePagamentosModelReport
    {
        /// <summary>
        /// Creates the list up front so callers can add rows without a null check.
        /// </summary>
        public DemonstrativoDePagamentosModelReport()
        {
            this.Parcelas = new List<ParcelasDemonstrativoDePagamentosDetailModelReport>();
        }

        /// <summary>
        /// Has a public setter, so a caller can swap in any ICollection, including null.
        /// </summary>
        public ICollection<ParcelasDemonstrativoDePagamentosDetailModelReport> Parcelas { get; set; }
    }
}
