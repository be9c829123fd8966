/*
 * Wraps one DataRow of instalment data for this report model and exposes each column as a typed,
 * read-only property. Each getter indexes the row by column name and passes the raw object to one
 * of five private converters. These converters turn DBNull or text they cannot read into a default
 * value instead of throwing. Nothing besides the row is stored, so each object costs little to
 * create and reports whatever the row holds at the moment a property is read.
 */
using System;
using System.Data;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVendaSintetico.Modelos
{
    /// <summary>
    /// One instalment row, read live from the wrapped DataRow on each property access rather than
    /// copied, so later edits to the row show through. Every column named below must exist in the
    /// row's table, or the indexer throws on access.
    /// </summary>
    public class DistratoVendaSinteticoDetailModelReport
    {
        /// <summary>
        /// The only state. It is set once in the constructor and never reassigned, so every
        /// property reads through this same row.
        /// </summary>
        private DataRow RowInterna;

        /// <summary>
        /// No validation is done here. A null row is stored as given and fails only when a property
        /// is first read, and a missing column likewise surfaces only on access.
        /// </summary>
        public DistratoVendaSinteticoDetailModelReport(DataRow dados)
        {
            RowInterna = dados;
        }

        /// <summary>
        /// Every property follows this pattern. The converter is chosen by the property's declared
        /// type, not by the column's storage type. For example, a column holding 12.5 read through
        /// RetornaInt becomes the text "12.5", which int.TryParse rejects, so the property gives 0
        /// rather than 12.
        /// </summary>
        public int Empresa_Ven { get { return RetornaInt(RowInterna["Empresa_Ven"]); } }
        public string Obra_Ven { get { return RetornaString(RowInterna["Obra_Ven"]); } }
        public int Num_Ven { get { return RetornaInt(RowInterna["Num_Ven"]); } }
        public string Tipo_Prc { get { return RetornaString(RowInterna["Tipo_Prc"]); } }
        public string TipoOriginal_Prc { get { return RetornaString(RowInterna["TipoOriginal_Prc"]); } }
        public string Descricao_Prc { get { return RetornaString(RowInterna["Descricao_Prc"]); } }
        public int NumParc_Prc { get { return RetornaInt(RowInterna["NumParc_Prc"]); } }
        public int NumParcGer_Prc { get { return RetornaInt(RowInterna["NumParcGer_Prc"]); } }
        /// <summary>
        /// Decimal values round-trip through text. A stored 1234.56 becomes "1234.56", or "1234,56"
        /// under a comma culture, and is parsed back under that same current culture, so the value
        /// survives only while both steps see the same culture.
        /// </summary>
        public decimal Valor_Prc { get { return RetornaDecimal(RowInterna["Valor_Prc"]); } }
        public decimal ValDescontoCusta_Prc { get { return RetornaDecimal(RowInterna["ValDescontoCusta_Prc"]); } }
        public decimal TotParc_Prc { get { return RetornaDecimal(RowInterna["TotParc_Prc"]); } }
        /// <summary>
        /// For a bit column the boxed value is a bool, whose text "True" or "False" is read
        /// directly by the first branch of RetornaBool. A tinyint value of 2 instead reaches the
        /// numeric fallback and reads as true.
        /// </summary>
        public bool AntecipaJurosLinear_Ven { get { return RetornaBool(RowInterna["AntecipaJurosLinear_Ven"]); } }
        public decimal ValorTaxaBol_Prc { get { return RetornaDecimal(RowInterna["ValorTaxaBol_Prc"]); } }
        public decimal ValDescontoImposto_Prc { get { return RetornaDecimal(RowInterna["ValDescontoImposto_Prc"]); } }
        public decimal Multa_Ven { get { return RetornaDecimal(RowInterna["Multa_Ven"]); } }
        public bool MultaFracionada_Ven { get { return RetornaBool(RowInterna["MultaFracionada_Ven"]); } }
        public decimal Juros_Ven { get { return RetornaDecimal(RowInterna["Juros_Ven"]); } }
        public decimal JurosParcOriginal_Prc { get { return RetornaDecimal(RowInterna["JurosParcOriginal_Prc"]); } }
        public decimal PorcSegJurosOriginal_Prc { get { return RetornaDecimal(RowInterna["PorcSegJurosOriginal_Prc"]); } }
        public decimal AmortParc_Prc { get { return RetornaDecimal(RowInterna["AmortParc_Prc"]); } }
        public int CarenciaAtraso_Prc { get { return RetornaInt(RowInterna["CarenciaAtraso_Prc"]); } }
        public int CarenciaAtraso_Ven { get { return RetornaInt(RowInterna["CarenciaAtraso_Ven"]); } }
        public bool RetroagirIdx_Ven { get { return RetornaBool(RowInterna["RetroagirIdx_Ven"]); } }
        public string GrupoIdx_Prc { get { return RetornaString(RowInterna["GrupoIdx_Prc"]); } }
        public string IdxReaj_Prc { get { return RetornaString(RowInterna["IdxReaj_Prc"]); } }
        /// <summary>
        /// A DateTime column is converted with its default ToString, which omits fractional
        /// seconds. A stored time of 10:15:30.250 therefore comes back as 10:15:30.
        /// </summary>
        public DateTime Data_Prc { get { return RetornaDateTime(RowInterna["Data_Prc"]); } }
        public DateTime DataVenciOriginal_Prc { get { return RetornaDateTime(RowInterna["DataVenciOriginal_Prc"]); } }
        public DateTime DataRecOriginal_Prc { get { return RetornaDateTime(RowInterna["DataRecOriginal_Prc"]); } }
        public DateTime DtIdxParc_Prc { get { return RetornaDateTime(RowInterna["DtIdxParc_Prc"]); } }
        public DateTime DtJurParc_Prc { get { return RetornaDateTime(RowInterna["DtJurParc_Prc"]); } }
        public DateTime DataSegJuros_Prc { get { return RetornaDateTime(RowInterna["DataSegJuros_Prc"]); } }
        public DateTime DtParc_Prc { get { return RetornaDateTime(RowInterna["DtParc_Prc"]); } }
        public DateTime DataBaseResiduo_Ven { get { return RetornaDateTime(RowInterna["DataBaseResiduo_Ven"]); } }
        public string BegEndParc_Prc { get { return RetornaString(RowInterna["BegEndParc_Prc"]); } }
        public decimal JurContrato_Ven { get { return RetornaDecimal(RowInterna["JurContrato_Ven"]); } }
        public bool GerarResiduo_Ven { get { return RetornaBool(RowInterna["GerarResiduo_Ven"]); } }
        public decimal ReajusteAnual_Ven { get { return RetornaDecimal(RowInterna["ReajusteAnual_Ven"]); } }
        public decimal ValorResiduo_Prc { get { return RetornaDecimal(RowInterna["ValorResiduo_Prc"]); } }
        public DateTime DtJurosComJuros_Prc { get { return RetornaDateTime(RowInterna["DtJurosComJuros_Prc"]); } }
        public bool CobrarJurosRecPosChave_Ven { get { return RetornaBool(RowInterna["CobrarJurosRecPosChave_Ven"]); } }
        public bool AntecipaCorrecao_Ven { get { return RetornaBool(RowInterna["AntecipaCorrecao_Ven"]); } }
        public bool AnteciparCorrecaoProxPer_Ven { get { return RetornaBool(RowInterna["AnteciparCorrecaoProxPer_Ven"]); } }
        public int CarenciaAtrasoCorrecao_Prc { get { return RetornaInt(RowInterna["CarenciaAtrasoCorrecao_Prc"]); } }
        public int CarenciaAtrasoCorrecao_Ven { get { return RetornaInt(RowInterna["CarenciaAtrasoCorrecao_Ven"]); } }
        public bool CorrecaoProRata_Ven { get { return RetornaBool(RowInterna["CorrecaoProRata_Ven"]); } }
        public decimal CorrecaoAtr_Ven { get { return RetornaDecimal(RowInterna["CorrecaoAtr_Ven"]); } }
        public bool CobrarMulta_Prc { get { return RetornaBool(RowInterna["CobrarMulta_Prc"]); } }
        public bool CobrarCorrecao_Prc { get { return RetornaBool(RowInterna["CobrarCorrecao_Prc"]); } }
        public bool CobrarJurosAtr_Prc { get { return RetornaBool(RowInterna["CobrarJurosAtr_Prc"]); } }
        public DateTime AniversarioContr_Ven { get { return RetornaDateTime(RowInterna["AniversarioContr_Ven"]); } }
        public int PeriodoMesReajuste_Ven { get { return RetornaInt(RowInterna["PeriodoMesReajuste_Ven"]); } }
        public bool ZerarCorrecaoNegativa_Ven { get { return RetornaBool(RowInterna["ZerarCorrecaoNegativa_Ven"]); } }
        public bool CorrecaoCrescente_Ven { get { return RetornaBool(RowInterna["CorrecaoCrescente_Ven"]); } }
        public decimal CorrecaoAtrasoPerson_Ven { get { return RetornaDecimal(RowInterna["CorrecaoAtrasoPerson_Ven"]); } }
        public decimal JurosAnual_Ven { get { return RetornaDecimal(RowInterna["JurosAnual_Ven"]); } }
        public int PeriodoMesJuros_Ven { get { return RetornaInt(RowInterna["PeriodoMesJuros_Ven"]); } }
        public bool CobrarJurosProRata_Prc { get { return RetornaBool(RowInterna["CobrarJurosProRata_Prc"]); } }
        public bool CobrarJurosProRataPrimeiroMes_Prc { get { return RetornaBool(RowInterna["CobrarJurosProRataPrimeiroMes_Prc"]); } }
        /// <summary>
        /// From here on, the column names carry no _Prc or _Ven suffix, but they go through the
        /// same decimal conversion, so a DBNull value in any of them reads as 0.
        /// </summary>
        public decimal ValorPrincipal { get { return RetornaDecimal(RowInterna["ValorPrincipal"]); } }
        public decimal ValorJurosParcela { get { return RetornaDecimal(RowInterna["ValorJurosParcela"]); } }
        public decimal ValorCorrecao { get { return RetornaDecimal(RowInterna["ValorCorrecao"]); } }
        public decimal ValorAcrescimo { get { return RetornaDecimal(RowInterna["ValorAcrescimo"]); } }
        public decimal ValorDesconto { get { return RetornaDecimal(RowInterna["ValorDesconto"]); } }
        public decimal ValorMulta { get { return RetornaDecimal(RowInterna["ValorMulta"]); } }
        public decimal ValorJuros { get { return RetornaDecimal(RowInterna["ValorJuros"]); } }
        public decimal ValorCorrecaoAtraso { get { return RetornaDecimal(RowInterna["ValorCorrecaoAtraso"]); } }
        public decimal ValorTaxaBoleto { get { return RetornaDecimal(RowInterna["ValorTaxaBoleto"]); } }
        public decimal ValorDescontoCusta { get { return RetornaDecimal(RowInterna["ValorDescontoCusta"]); } }
        public decimal ValorDescontoImposto { get { return RetornaDecimal(RowInterna["ValorDescontoImposto"]); } }

        /// <summary>
        /// DBNull and unparsable text both give 0, so a real zero cannot be told apart from a
        /// missing value.
        /// </summary>
        private int RetornaInt(object value)
        {
            int number;
            // A null value, as opposed to DBNull, gets past the first check and throws on
            // ToString.
            return (value != DBNull.Value && int.TryParse(value.ToString(), out number)) ? number : 0;
        }

        /// <summary>
        /// This overload of decimal.TryParse uses NumberStyles.Number. It accepts a leading sign,
        /// surrounding spaces and the culture's thousands separator, but not exponents or currency
        /// symbols. So "1,234.50" parses under a dot-decimal culture, while "1E3" falls back to 0.
        /// </summary>
        private decimal RetornaDecimal(object value)
        {
            decimal number;
            // Parsing goes through ToString and the current culture, so a decimal whose text uses
            // a different separator may parse wrongly or fall back to 0.
            return (value != DBNull.Value && decimal.TryParse(value.ToString(), out number)) ? number : 0;
        }

        /// <summary>
        /// Non-string columns come back as their culture-formatted text. For example, a decimal 2.5
        /// becomes "2,5" under a comma culture, so callers comparing these strings should not
        /// assume invariant formatting.
        /// </summary>
        private string RetornaString(object value)
        {
            // DBNull is not null, so it passes through and becomes its ToString result instead of
            // being caught by the null check.
            return value == null ? string.Empty : value.ToString();
        }

        /// <summary>
        /// DateTime.TryParse reads the text with the current culture, so the order of day and month
        /// in a text value depends on that culture. A value written under one culture and read
        /// under another can shift or fail to parse.
        /// </summary>
        private DateTime RetornaDateTime(object value)
        {
            DateTime data;
            // DBNull or unparsable text gives DateTime.MinValue; the report's date fields
            // therefore show that value for empty dates unless the layout hides it.
            return (value != DBNull.Value && DateTime.TryParse(value.ToString(), out data)) ? data : DateTime.MinValue;
        }

        /// <summary>
        /// Accepts "True"/"False" text first, then falls back to numeric columns such as bit or
        /// tinyint, where any non-zero number is true; everything else, DBNull included, is false.
        /// </summary>
        private bool RetornaBool(object value)
        {
            bool valor;
            // bool.TryParse ignores case and surrounding whitespace, so " false " parses. Text
            // such as "1" or "yes" fails here and moves on to the numeric test.
            if (value != DBNull.Value && bool.TryParse(value.ToString(), out valor)) return valor;

            int number;
            // The DBNull test is repeated because the earlier line can fall through for either
            // reason. Tracing cases: "2" fails bool.TryParse, parses here as 2 and gives true;
            // "-1" also gives true; "0" gives false; "yes" fails both parses and gives false.
            return value != DBNull.Value && int.TryParse(value.ToString(), out number) && (number != 0);
        }
    }
}
