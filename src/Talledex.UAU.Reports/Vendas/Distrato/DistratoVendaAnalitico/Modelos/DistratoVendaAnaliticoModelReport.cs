/*
 * Models for an analytic report of a sale's installments: client header data, correction and
 * interest settings, and one detail per data row. The root model holds the settings and client
 * objects plus a collection of details. Each detail wraps a DataRow and converts its columns on
 * every read through tolerant helpers that fall back to 0, empty text, false or DateTime.MinValue.
 * DadosParcelas turns the row's nested CalculoDetalhado table into installment lines and, as a
 * side effect, sets vlrTotalCorrigido, so the total is only meaningful after that property has
 * been read.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Reports.Vendas.Distrato.DistratoVendaAnalitico.Modelos
{
    /// <summary>
    /// Client and venture header data; two read-only text properties join each code with its
    /// description for display.
    /// </summary>
    public class DadosClienteAnaliticoDetailModelReport
    {
        public int codCliente { get; set; }
        public string nomeCliente { get; set; }

        /// <summary>
        /// Built as code, separator and name, e.g. 15 and "ABC" give "15 - ABC"; a null name leaves
        /// "15 - ". The setter discards any value, so the text always follows the two source
        /// fields.
        /// </summary>
        public string cliente
        {
            get { return this.codCliente + " - " + this.nomeCliente; }
            set { }
        }

        public string codObra { get; set; }
        public string descricaoObra { get; set; }

        /// <summary>
        /// Same join as cliente: "A01" and "Torre" give "A01 - Torre", and a null code yields " -
        /// Torre".
        /// </summary>
        public string empreendimento
        {
            get { return this.codObra + " - " + this.descricaoObra; }
            set { }
        }

        public DateTime dataVenda { get; set; }
        public int numProd { get; set; }
        public string descricaoProd { get; set; }
        public int numPerson { get; set; }
        public string identificador { get; set; }
        public Double quatidadePerson { get; set; }
    }

    /// <summary>
    /// Correction and interest settings. Numeric flags are paired with Desc properties where any
    /// nonzero value, e.g. 2, shows "1 - Sim" and zero shows "0 - Não".
    /// </summary>
    public class DadosCorrecaoAnaliticoDetailModelReport
    {
        public int tipoMnt { get; set; }
        public int reajusteAnual { get; set; }
        public string reajusteAnualDesc
        {
            get { return this.reajusteAnual != 0 ? "1 - Sim" : "0 - Não"; }
        }

        public int gerarResiduo { get; set; }
        public string gerarResiduoDesc
        {
            get { return this.gerarResiduo != 0 ? "1 - Sim" : "0 - Não"; }
        }

        public int temPlanoIdx { get; set; }
        public string temPlanoIdxDesc
        {
            get { return this.temPlanoIdx != 0 ? "1 - Sim" : "0 - Não"; }
        }

        public Byte zerarCorNegativa { get; set; }
        public string zerarCorNegativaDesc
        {
            get { return this.zerarCorNegativa != 0 ? "1 - Sim" : "0 - Não"; }
        }

        /// <summary>
        /// Rendered as a month count with a trailing space, e.g. 3 becomes "3 meses ".
        /// </summary>
        public Int16 retrocaoIdx { get; set; }
        public string retrocaoIdxDesc
        {
            get { return this.retrocaoIdx.ToString() + " meses "; }
            set { }
        }

        public Int16 periodoReajuste { get; set; }
        public string periodoReajusteDesc
        {
            get { return this.periodoReajuste.ToString() + " meses "; }
            set { }
        }

        public int corProRata { get; set; }
        public string corProRataDesc
        {
            get { return this.corProRata != 0 ? "1 - Sim" : "0 - Não"; }
        }

        public Byte corCrescente { get; set; }
        public string corCrescenteDesc
        {
            get { return this.corCrescente != 0 ? "1 - Sim" : "0 - Não"; }
        }

        /// <summary>
        /// Shown as the stored factor times 100, so 0.02 displays as 2; the setter ignores
        /// assignments, which keeps this derived from multaVenda.
        /// </summary>
        public Double multaVenda { get; set; }
        public double multaVendaPorcentagem
        {
            get { return multaVenda * 100; }
            set { }
        }

        public Double jurosAtrVenda { get; set; }
        public double jurosAtrVendaPorcentagem
        {
            get { return jurosAtrVenda * 100; }
            set { }
        }

        public Double jurosParc { get; set; }
        public double jurosParcPorcentagem
        {
            get { return jurosParc * 100; }
            set { }
        }

        public Double segundoJurosParc { get; set; }
        public double segundoJurosParcPorcentagem
        {
            get { return segundoJurosParc * 100; }
            set { }
        }

    }

    /// <summary>
    /// One line of the detailed calculation, filled by DadosParcelas. The COL fields copy
    /// same-named columns of the nested table, except COL05, which is stored as text with nine
    /// decimals.
    /// </summary>
    public class DadosParcelasAnaliticoDetailModelReport
    {
        public int COL00 { get; set; }
        public int COL01 { get; set; }
        public string COL02 { get; set; }
        public string COL03 { get; set; }
        public string COL04 { get; set; }
        public string COL05 { get; set; }
        public int COL06 { get; set; }
        public int COL07 { get; set; }
        public int COL08 { get; set; }
        public decimal COL09 { get; set; }
        public decimal vlrParcela { get; set; }
        /// <summary>
        /// COL05 times COL09 formatted with two decimals in the current culture, so separators
        /// depend on the thread's culture.
        /// </summary>
        public string vlrCorrigido { get; set; }
        public decimal vlrCorrecao { get; set; }
        public decimal vlrSomaCorrigido { get; set; }
    }
    /// <summary>
    /// Root of the report: correction settings, client data and the detail rows.
    /// </summary>
    public class DistratoVendaAnaliticoModelReport
    {
        public DadosCorrecaoAnaliticoDetailModelReport DadosCorrecao { get; set; }
        public DadosClienteAnaliticoDetailModelReport DadosCliente { get; set; }
        public ICollection<DistratoVendaAnaliticoDetailModelReport> DadosDistrato { get; set; }

        /// <summary>
        /// Starts every part as an empty object or list, so a default-built model exposes no null
        /// parts.
        /// </summary>
        public DistratoVendaAnaliticoModelReport()
        {
            DadosCorrecao = new DadosCorrecaoAnaliticoDetailModelReport();
            DadosCliente = new DadosClienteAnaliticoDetailModelReport();
            DadosDistrato = new List<DistratoVendaAnaliticoDetailModelReport>();
        }
        /// <summary>
        /// Stores the given references as they are; nulls passed here stay null.
        /// </summary>
        public DistratoVendaAnaliticoModelReport(DadosCorrecaoAnaliticoDetailModelReport dadosCorrecao, DadosClienteAnaliticoDetailModelReport dadosCliente, List<DistratoVendaAnaliticoDetailModelReport> dadosDistrato)
        {
            this.DadosCorrecao = dadosCorrecao;
            this.DadosCliente = dadosCliente;
            this.DadosDistrato = dadosDistrato;
        }
    }

    /// <summary>
    /// Typed view over one DataRow. Each property re-reads and converts its column on every access,
    /// and a column missing from the row makes the DataRow indexer throw ArgumentException instead
    /// of falling back.
    /// </summary>
    public class DistratoVendaAnaliticoDetailModelReport
    {
        /// <summary>
        /// Holds a reference to the row, so later edits to that row show through every property.
        /// </summary>
        private DataRow RowInterna;

        public DistratoVendaAnaliticoDetailModelReport(DataRow dados)
        {
            RowInterna = dados;
        }
        public Int32 Empresa_Ven
        {
            get { return this.RetornaInt(RowInterna["Empresa_Ven"]); }
        }
        public String Obra_Ven
        {
            get { return this.RetornaString(RowInterna["Obra_Ven"]); }
        }
        public Int32 Num_Ven
        {
            get { return this.RetornaInt(RowInterna["Num_Ven"]); }
        }
        public String Tipo_Prc
        {
            get { return this.RetornaString(RowInterna["Tipo_Prc"]); }
        }
        public String TipoOriginal_Prc
        {
            get { return this.RetornaString(RowInterna["TipoOriginal_Prc"]); }
        }
        public String DescricaoOriginal_Prc
        {
            get { return this.RetornaString(RowInterna["DescricaoOriginal_Prc"]); }
        }
        public Int32 NumParc_Prc
        {
            get { return this.RetornaInt(RowInterna["NumParc_Prc"]); }
        }
        public Int32 NumParcGer_Prc
        {
            get { return this.RetornaInt(RowInterna["NumParcGer_Prc"]); }
        }
        public Decimal Valor_Prc
        {
            get { return this.RetornaDecimal(RowInterna["Valor_Prc"]); }
        }
        public Decimal ValDescontoCusta_Prc
        {
            get { return this.RetornaDecimal(RowInterna["ValDescontoCusta_Prc"]); }
        }
        public Decimal TotParc_Prc
        {
            get { return this.RetornaDecimal(RowInterna["TotParc_Prc"]); }
        }
        public Boolean AntecipaJurosLinear_Ven
        {
            get { return this.RetornaBool(RowInterna["AntecipaJurosLinear_Ven"]); }
        }
        public Decimal ValorTaxaBol_Prc
        {
            get { return this.RetornaDecimal(RowInterna["ValorTaxaBol_Prc"]); }
        }
        public Decimal ValDescontoImposto_Prc
        {
            get { return this.RetornaDecimal(RowInterna["ValDescontoImposto_Prc"]); }
        }
        public Decimal Multa_Ven
        {
            get { return this.RetornaDecimal(RowInterna["Multa_Ven"]); }
        }
        public Boolean MultaFracionada_Ven
        {
            get { return this.RetornaBool(RowInterna["MultaFracionada_Ven"]); }
        }
        public Decimal Juros_Ven
        {
            get { return this.RetornaDecimal(RowInterna["Juros_Ven"]); }
        }
        public Decimal JurosParcOriginal_Prc
        {
            get { return this.RetornaDecimal(RowInterna["JurosParcOriginal_Prc"]); }
        }
        public Decimal PorcSegJurosOriginal_Prc
        {
            get { return this.RetornaDecimal(RowInterna["PorcSegJurosOriginal_Prc"]); }
        }
        public Decimal AmortParc_Prc
        {
            get { return this.RetornaDecimal(RowInterna["AmortParc_Prc"]); }
        }
        public Int32 CarenciaAtraso_Prc
        {
            get { return this.RetornaInt(RowInterna["CarenciaAtraso_Prc"]); }
        }
        public Int32 CarenciaAtraso_Ven
        {
            get { return this.RetornaInt(RowInterna["CarenciaAtraso_Ven"]); }
        }
        public Boolean RetroagirIdx_Ven
        {
            get { return this.RetornaBool(RowInterna["RetroagirIdx_Ven"]); }
        }
        public String GrupoIdx_Prc
        {
            get { return this.RetornaString(RowInterna["GrupoIdx_Prc"]); }
        }
        public String IdxReaj_Prc
        {
            get { return this.RetornaString(RowInterna["IdxReaj_Prc"]); }
        }
        public DateTime Data_Prc
        {
            get { return this.RetornaDateTime(RowInterna["Data_Prc"]); }
        }
        public DateTime DataVenciOriginal_Prc
        {
            get { return this.RetornaDateTime(RowInterna["DataVenciOriginal_Prc"]); }
        }
        public DateTime DataRecOriginal_Prc
        {
            get { return this.RetornaDateTime(RowInterna["DataRecOriginal_Prc"]); }
        }
        public DateTime DtIdxParc_Prc
        {
            get { return this.RetornaDateTime(RowInterna["DtIdxParc_Prc"]); }
        }
        public DateTime DtJurParc_Prc
        {
            get { return this.RetornaDateTime(RowInterna["DtJurParc_Prc"]); }
        }
        public DateTime DataSegJuros_Prc
        {
            get { return this.RetornaDateTime(RowInterna["DataSegJuros_Prc"]); }
        }
        public DateTime DtParc_Prc
        {
            get { return this.RetornaDateTime(RowInterna["DtParc_Prc"]); }
        }
        public DateTime DataBaseResiduo_Ven
        {
            get { return this.RetornaDateTime(RowInterna["DataBaseResiduo_Ven"]); }
        }
        public String BegEndParc_Prc
        {
            get { return this.RetornaString(RowInterna["BegEndParc_Prc"]); }
        }
        public Decimal JurContrato_Ven
        {
            get { return this.RetornaDecimal(RowInterna["JurContrato_Ven"]); }
        }
        public Boolean GerarResiduo_Ven
        {
            get { return this.RetornaBool(RowInterna["GerarResiduo_Ven"]); }
        }
        public Decimal ReajusteAnual_Ven
        {
            get { return this.RetornaDecimal(RowInterna["ReajusteAnual_Ven"]); }
        }
        public Decimal ValorResiduo_Prc
        {
            get { return this.RetornaDecimal(RowInterna["ValorResiduo_Prc"]); }
        }
        public DateTime DtJurosComJuros_Prc
        {
            get { return this.RetornaDateTime(RowInterna["DtJurosComJuros_Prc"]); }
        }
        public Boolean CobrarJurosRecPosChave_Ven
        {
            get { return this.RetornaBool(RowInterna["CobrarJurosRecPosChave_Ven"]); }
        }
        public Boolean AntecipaCorrecao_Ven
        {
            get { return this.RetornaBool(RowInterna["AntecipaCorrecao_Ven"]); }
        }
        public Boolean AnteciparCorrecaoProxPer_Ven
        {
            get { return this.RetornaBool(RowInterna["AnteciparCorrecaoProxPer_Ven"]); }
        }
        public Int32 CarenciaAtrasoCorrecao_Prc
        {
            get { return this.RetornaInt(RowInterna["CarenciaAtrasoCorrecao_Prc"]); }
        }
        public Int32 CarenciaAtrasoCorrecao_Ven
        {
            get { return this.RetornaInt(RowInterna["CarenciaAtrasoCorrecao_Ven"]); }
        }
        public Boolean CorrecaoProRata_Ven
        {
            get { return this.RetornaBool(RowInterna["CorrecaoProRata_Ven"]); }
        }
        public Decimal CorrecaoAtr_Ven
        {
            get { return this.RetornaDecimal(RowInterna["CorrecaoAtr_Ven"]); }
        }
        public Boolean CobrarMulta_Prc
        {
            get { return this.RetornaBool(RowInterna["CobrarMulta_Prc"]); }
        }
        public Boolean CobrarCorrecao_Prc
        {
            get { return this.RetornaBool(RowInterna["CobrarCorrecao_Prc"]); }
        }
        public Boolean CobrarJurosAtr_Prc
        {
            get { return this.RetornaBool(RowInterna["CobrarJurosAtr_Prc"]); }
        }
        public DateTime AniversarioContr_Ven
        {
            get { return this.RetornaDateTime(RowInterna["AniversarioContr_Ven"]); }
        }
        public Int32 PeriodoMesReajuste_Ven
        {
            get { return this.RetornaInt(RowInterna["PeriodoMesReajuste_Ven"]); }
        }
        public Boolean ZerarCorrecaoNegativa_Ven
        {
            get { return this.RetornaBool(RowInterna["ZerarCorrecaoNegativa_Ven"]); }
        }
        public Boolean CorrecaoCrescente_Ven
        {
            get { return this.RetornaBool(RowInterna["CorrecaoCrescente_Ven"]); }
        }
        public Decimal CorrecaoAtrasoPerson_Ven
        {
            get { return this.RetornaDecimal(RowInterna["CorrecaoAtrasoPerson_Ven"]); }
        }
        public Decimal JurosAnual_Ven
        {
            get { return this.RetornaDecimal(RowInterna["JurosAnual_Ven"]); }
        }
        public Int32 PeriodoMesJuros_Ven
        {
            get { return this.RetornaInt(RowInterna["PeriodoMesJuros_Ven"]); }
        }
        public Boolean CobrarJurosProRata_Prc
        {
            get { return this.RetornaBool(RowInterna["CobrarJurosProRata_Prc"]); }
        }
        public Boolean CobrarJurosProRataPrimeiroMes_Prc
        {
            get { return this.RetornaBool(RowInterna["CobrarJurosProRataPrimeiroMes_Prc"]); }
        }
        public Decimal ValorPrincipal
        {
            get { return this.RetornaDecimal(RowInterna["ValorPrincipal"]); }
        }
        public Decimal ValorJurosParcela
        {
            get { return this.RetornaDecimal(RowInterna["ValorJurosParcela"]); }
        }
        public Decimal ValorCorrecao
        {
            get { return this.RetornaDecimal(RowInterna["ValorCorrecao"]); }
        }
        public Decimal ValorAcrescimo
        {
            get { return this.RetornaDecimal(RowInterna["ValorAcrescimo"]); }
        }
        public Decimal ValorDesconto
        {
            get { return this.RetornaDecimal(RowInterna["ValorDesconto"]); }
        }
        public Decimal ValorMulta
        {
            get { return this.RetornaDecimal(RowInterna["ValorMulta"]); }
        }
        public Decimal ValorJuros
        {
            get { return this.RetornaDecimal(RowInterna["ValorJuros"]); }
        }
        public Decimal ValorCorrecaoAtraso
        {
            get { return this.RetornaDecimal(RowInterna["ValorCorrecaoAtraso"]); }
        }
        public Decimal ValorTaxaBoleto
        {
            get { return this.RetornaDecimal(RowInterna["ValorTaxaBoleto"]); }
        }
        public Decimal ValorDescontoCusta
        {
            get { return this.RetornaDecimal(RowInterna["ValorDescontoCusta"]); }
        }
        public Decimal ValorDescontoImposto
        {
            get { return this.RetornaDecimal(RowInterna["ValorDescontoImposto"]); }
        }
        /// <summary>
        /// The column must hold a DataTable object; any other content, DBNull included, yields a
        /// new empty table.
        /// </summary>
        public DataTable CalculoDetalhado
        {
            get { return this.RetornaDataTable(RowInterna["CalculoDetalhado"]); }
        }
        /// <summary>
        /// Written only by the DadosParcelas getter; before that getter runs it keeps the default
        /// 0.
        /// </summary>
        public decimal vlrTotalCorrigido { get; set; }
        /// <summary>
        /// Rebuilds the list on every read, so each read repeats the conversions and rewrites
        /// vlrTotalCorrigido.
        /// </summary>
        public List<DadosParcelasAnaliticoDetailModelReport> DadosParcelas
        {
            get
            {
                List<DadosParcelasAnaliticoDetailModelReport> listareturn = new List<DadosParcelasAnaliticoDetailModelReport>();
                DataTable table = RetornaDataTable(RowInterna["CalculoDetalhado"]);
                // With rows present, one line is produced per row in table order; otherwise a
                // single fallback line stands for the whole installment.
                if (table.Rows.Count > 0)
                {
                    foreach (DataRow row in table.Rows)
                    {
                        // Corrected value is COL05 times COL09, correction is that minus
                        // Valor_Prc. Example: COL05 1.25, COL09 1000 and Valor_Prc 1000 give
                        // vlrSomaCorrigido 1250, vlrCorrecao 250 and vlrCorrigido "1,250.00" under
                        // an English culture.
                        DadosParcelasAnaliticoDetailModelReport DadosParcelasAnalitico = new DadosParcelasAnaliticoDetailModelReport
                        {
                            COL00 = RetornaInt(row["COL00"]),
                            COL01 = RetornaInt(row["COL01"]),
                            COL02 = RetornaString(row["COL02"]),
                            COL03 = RetornaString(row["COL03"]),
                            COL04 = RetornaString(row["COL04"]),
                            COL05 = RetornaDecimal(row["COL05"]).ToString("n9"),
                            COL06 = RetornaInt(row["COL06"]),
                            COL07 = RetornaInt(row["COL07"]),
                            COL08 = RetornaInt(row["COL08"]),
                            COL09 = RetornaDecimal(row["COL09"]),
                            vlrParcela = this.Valor_Prc,
                            vlrCorrigido = (RetornaDecimal(row["COL05"]) * RetornaDecimal(row["COL09"])).ToString("n2"),
                            vlrCorrecao = (RetornaDecimal(row["COL05"]) * RetornaDecimal(row["COL09"])) - this.Valor_Prc,
                            vlrSomaCorrigido = RetornaDecimal(row["COL05"]) * RetornaDecimal(row["COL09"])
                        };
                        listareturn.Add(DadosParcelasAnalitico);
                    }
                    // The total comes from the last line only, so row order in the nested table
                    // decides it. LastOrDefault cannot be null here because at least one row was
                    // added. Math.Round rounds halves to even: 1250.345 becomes 1250.34.
                    vlrTotalCorrigido = Math.Round(listareturn.LastOrDefault().vlrSomaCorrigido, 2);
                }
                else
                {
                    // Fallback line carries only the installment value in vlrParcela and
                    // vlrSomaCorrigido; COL fields keep defaults (0 or null) and vlrCorrecao stays
                    // 0.
                    DadosParcelasAnaliticoDetailModelReport DadosParcelasAnalitico = new DadosParcelasAnaliticoDetailModelReport
                    {
                        vlrParcela = Valor_Prc,
                        vlrSomaCorrigido = this.Valor_Prc
                    };
                    // Taken straight from Valor_Prc, without the two-decimal rounding used for the
                    // computed total.
                    vlrTotalCorrigido = Valor_Prc;
                    listareturn.Add(DadosParcelasAnalitico);
                }

                return listareturn;
            }
        }

        #region auxiliares 
        /// <summary>
        /// Parses the text form of the value with the current culture; DBNull or unparsable text
        /// gives 0. A fractional value such as 3.5 fails int parsing and also becomes 0, not 3.
        /// </summary>
        private int RetornaInt(object value)
        {
            int valorInt;
            return value != DBNull.Value && int.TryParse(value.ToString(), out valorInt) ? valorInt : 0;
        }

        /// <summary>
        /// Decimal values round-trip through ToString and TryParse in the same culture; DBNull or
        /// text that is not a number gives decimal.Zero.
        /// </summary>
        private decimal RetornaDecimal(object value)
        {
            decimal valorDecimal;
            return value != DBNull.Value && decimal.TryParse(value.ToString(), out valorDecimal) ? valorDecimal : decimal.Zero;
        }

        /// <summary>
        /// A null value becomes the empty string; DBNull's text form is empty too, so a DBNull
        /// column also reads as "".
        /// </summary>
        private string RetornaString(object value)
        {
            return (value != null ? value.ToString() : null) ?? string.Empty;
        }

        /// <summary>
        /// DBNull or unparsable text gives DateTime.MinValue, which callers see as no date. A
        /// DateTime column passes through its default text form, which has no fractional seconds,
        /// so milliseconds are lost.
        /// </summary>
        private DateTime RetornaDateTime(object value)
        {
            DateTime valorData;
            return value != DBNull.Value && DateTime.TryParse(value.ToString(), out valorData) ? valorData : DateTime.MinValue;
        }

        /// <summary>
        /// First accepts "True" or "False" text; otherwise reads an integer and treats any nonzero
        /// as true. Example: a byte column holding 1 gives "1", which fails bool parsing but parses
        /// as int 1, so true. DBNull or text such as "abc" gives false.
        /// </summary>
        private bool RetornaBool(object value)
        {
            bool valorBool;
            if (value != DBNull.Value && bool.TryParse(value.ToString(), out valorBool))
                return valorBool;
            else
            {
                int valorInt;
                return value != DBNull.Value && int.TryParse(value.ToString(), out valorInt) && valorInt != 0;
            }
        }

        /// <summary>
        /// Returns the value itself when it is a DataTable, and a fresh empty table otherwise, so
        /// callers can read Rows without a null check.
        /// </summary>
        private DataTable RetornaDataTable(object value)
        {
            return value as DataTable ?? new DataTable();
        }

        #endregion

    }
}
