/*
 * Exposes one DataRow as a typed financing-installment record: each property reads or writes the
 * same-named column of the wrapped row, converting between the boxed cell and the declared type on
 * every access. Nothing is cached or copied, so values always reflect the row's current contents,
 * and writes land in the row itself, visible to any other holder of it. Columns with the _Prc,
 * _Ven, _tv, _Obr and _idx suffixes all come from that single row, so the row's table must supply
 * every column a caller touches. Conversions follow a few patterns: direct unboxing, Convert
 * calls, parsing of ToString output and DBNull-aware nullable mapping. Each pattern reacts
 * differently to a cell of the wrong type or a DBNull.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers;
using System;
using System.Data;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Unlike the other DTOs in this namespace, this class has no equality overrides, so two
    /// wrappers compare by reference even when they wrap the same row.
    /// </summary>
    public class ParcelaCorrecaoDeFinanciamentoDto : IParcelaCorrecaoDeFinanciamentoDto
    {

        /// <summary>
        /// Stores the reference as given, without a null check; a null row makes the first property
        /// access throw NullReferenceException. A column name is only checked when a property reads
        /// it, and a missing name throws ArgumentException.
        /// </summary>
        public ParcelaCorrecaoDeFinanciamentoDto(DataRow row)
        {
            RowInterna = row;
        }


        /// <summary>
        /// Replacing RowInterna through the setter switches every property to the new row at once,
        /// since each accessor looks the row up anew.
        /// </summary>
        public DataRow RowInterna { get; set; }

        /// <summary>
        /// Direct unboxing needs the cell to hold exactly a short: an int-typed cell holding 5
        /// throws InvalidCastException here, even though 5 fits in a short.
        /// </summary>
        public short Empresa_Prc { get { return (short)RowInterna["Empresa_Prc"]; } set { RowInterna["Empresa_Prc"] = value; } }
        /// <summary>
        /// String getters return the cell's ToString output, so a non-string column, such as a
        /// number, comes back as its text formatted in the current culture.
        /// </summary>
        public string Obra_Prc { get { return RowInterna["Obra_Prc"].ToString(); } set { RowInterna["Obra_Prc"] = value; } }
        public int NumVend_Prc { get { return (int)RowInterna["NumVend_Prc"]; } set { RowInterna["NumVend_Prc"] = value; } }
        public int NumParc_Prc { get { return (int)RowInterna["NumParc_Prc"]; } set { RowInterna["NumParc_Prc"] = value; } }
        public int NumParcGer_Prc { get { return (int)RowInterna["NumParcGer_Prc"]; } set { RowInterna["NumParcGer_Prc"] = value; } }
        public string Tipo_Prc { get { return RowInterna["Tipo_Prc"].ToString(); } set { RowInterna["Tipo_Prc"] = value; } }
        public double ValDescontoCusta_Prc { get { return Convert.ToDouble(RowInterna["ValDescontoCusta_Prc"]); } set { RowInterna["ValDescontoCusta_Prc"] = value; } }
        public double ValDescontoImposto_Prc { get { return Convert.ToDouble(RowInterna["ValDescontoImposto_Prc"]); } set { RowInterna["ValDescontoImposto_Prc"] = value; } }
        public double ValorResiduo_Prc { get { return Convert.ToDouble(RowInterna["ValorResiduo_Prc"]); } set { RowInterna["ValorResiduo_Prc"] = value; } }
        public double ValorTaxaBol_Prc { get { return Convert.ToDouble(RowInterna["ValorTaxaBol_Prc"]); } set { RowInterna["ValorTaxaBol_Prc"] = value; } }
        /// <summary>
        /// Parsing the cell's text accepts any integer-typed column: a byte cell holding 7 prints
        /// as "7" and parses to 7, while text that is not an integer throws FormatException.
        /// </summary>
        public int TotParc_Prc { get { return int.Parse(RowInterna["TotParc_Prc"].ToString()); } set { RowInterna["TotParc_Prc"] = value; } }
        public double? Valor_Prc { get { return Convert.ToDouble(RowInterna["Valor_Prc"]); } set { RowInterna["Valor_Prc"] = value; } }
        public int GrupoIdx_Prc { get { return int.Parse(RowInterna["GrupoIdx_Prc"].ToString()); } set { RowInterna["GrupoIdx_Prc"] = value; } }
        /// <summary>
        /// Unboxes straight to DateTime, so a DBNull cell throws InvalidCastException rather than
        /// giving null; the properties that test for DBNull, such as DataSegJuros_Prc, are the ones
        /// that map it to null.
        /// </summary>
        public DateTime? DtJurParc_Prc { get { return (DateTime)RowInterna["DtJurParc_Prc"]; } set { RowInterna["DtJurParc_Prc"] = value; } }
        /// <summary>
        /// Reading turns DBNull into null, and writing null stores DBNull.Value. The object cast is
        /// needed so that ?? can choose between a boxed DateTime and DBNull, which share no other
        /// common type.
        /// </summary>
        public DateTime? DataSegJuros_Prc { get { return RowInterna["DataSegJuros_Prc"] != DBNull.Value ? (DateTime)RowInterna["DataSegJuros_Prc"] : (DateTime?)null; } set { RowInterna["DataSegJuros_Prc"] = (object)value ?? DBNull.Value; } }
        public DateTime? Data_Prc { get { return (DateTime)RowInterna["Data_Prc"]; } set { RowInterna["Data_Prc"] = value; } }
        public DateTime DtParc_Prc { get { return (DateTime)RowInterna["DtParc_Prc"]; } set { RowInterna["DtParc_Prc"] = value; } }
        /// <summary>
        /// Flag-like columns here unbox as byte, so their column type must be exactly byte; the
        /// _idx, _Obr and _tv byte properties further down carry the same requirement.
        /// </summary>
        public byte AmortParc_Prc { get { return (byte)RowInterna["AmortParc_Prc"]; } set { RowInterna["AmortParc_Prc"] = value; } }
        public byte BegEndParc_Prc { get { return (byte)RowInterna["BegEndParc_Prc"]; } set { RowInterna["BegEndParc_Prc"] = value; } }
        public byte CobrarCorrecao_Prc { get { return (byte)RowInterna["CobrarCorrecao_Prc"]; } set { RowInterna["CobrarCorrecao_Prc"] = value; } }
        public byte CobrarJurosAtr_Prc { get { return (byte)RowInterna["CobrarJurosAtr_Prc"]; } set { RowInterna["CobrarJurosAtr_Prc"] = value; } }
        public byte CobrarJurosProRata_Prc { get { return (byte)RowInterna["CobrarJurosProRata_Prc"]; } set { RowInterna["CobrarJurosProRata_Prc"] = value; } }
        public byte CobrarJurosProRataPrimeiroMes_Prc { get { return (byte)RowInterna["CobrarJurosProRataPrimeiroMes_Prc"]; } set { RowInterna["CobrarJurosProRataPrimeiroMes_Prc"] = value; } }
        public byte DtJurosComJuros_Prc { get { return (byte)RowInterna["DtJurosComJuros_Prc"]; } set { RowInterna["DtJurosComJuros_Prc"] = value; } }
        public byte CobrarMulta_Prc { get { return (byte)RowInterna["CobrarMulta_Prc"]; } set { RowInterna["CobrarMulta_Prc"] = value; } }
        /// <summary>
        /// Convert.ToInt32 accepts any numeric cell type; a decimal 2.5 cell rounds to 2 under
        /// banker's rounding.
        /// </summary>
        public int CarenciaAtraso_Prc { get { return Convert.ToInt32(RowInterna["CarenciaAtraso_Prc"]); } set { RowInterna["CarenciaAtraso_Prc"] = value; } }
        public int CarenciaAtrasoCorrecao_Prc { get { return Convert.ToInt32(RowInterna["CarenciaAtrasoCorrecao_Prc"]); } set { RowInterna["CarenciaAtrasoCorrecao_Prc"] = value; } }
        public DateTime? DtIdxParc_Prc { get { return (DateTime)RowInterna["DtIdxParc_Prc"]; } set { RowInterna["DtIdxParc_Prc"] = value; } }
        public string IdxReaj_Prc { get { return RowInterna["IdxReaj_Prc"].ToString(); } set { RowInterna["IdxReaj_Prc"] = value; } }
        /// <summary>
        /// Convert.ToDecimal accepts integer, double or string cells, so a double 1.5 becomes 1.5m;
        /// a DBNull cell throws instead of yielding null.
        /// </summary>
        public decimal? JurosParc_Prc { get { return Convert.ToDecimal(RowInterna["JurosParc_Prc"]); } set { RowInterna["JurosParc_Prc"] = value; } }
        public decimal? PorcSegJuros_Prc { get { return Convert.ToDecimal(RowInterna["PorcSegJuros_Prc"]); } set { RowInterna["PorcSegJuros_Prc"] = value; } }
        public byte Tipo_idx { get { return (byte)RowInterna["Tipo_idx"]; } set { RowInterna["Tipo_idx"] = value; } }
        public byte ValidaFeriado_Obr { get { return (byte)RowInterna["ValidaFeriado_Obr"]; } set { RowInterna["ValidaFeriado_Obr"] = value; } }
        public byte AntProrr_tv { get { return (byte)RowInterna["AntProrr_tv"]; } set { RowInterna["AntProrr_tv"] = value; } }
        public string Cod_tv { get { return RowInterna["Cod_tv"].ToString(); } set { RowInterna["Cod_tv"] = value; } }
        public byte dia_tv { get { return (byte)RowInterna["dia_tv"]; } set { RowInterna["dia_tv"] = value; } }
        public byte freq_tv { get { return (byte)RowInterna["freq_tv"]; } set { RowInterna["freq_tv"] = value; } }
        public byte inicio_tv { get { return (byte)RowInterna["inicio_tv"]; } set { RowInterna["inicio_tv"] = value; } }
        public int Interv_tv { get { return int.Parse(RowInterna["Interv_tv"].ToString()); } set { RowInterna["Interv_tv"] = value; } }
        public string TipoCont_tv { get { return RowInterna["TipoCont_tv"].ToString(); } set { RowInterna["TipoCont_tv"] = value; } }
        public string TipoInt_tv { get { return RowInterna["TipoInt_tv"].ToString(); } set { RowInterna["TipoInt_tv"] = value; } }
        public byte util_tv { get { return (byte)RowInterna["util_tv"]; } set { RowInterna["util_tv"] = value; } }
        /// <summary>
        /// The _Ven flags mix types: some unbox as byte and others as bool, so each column must
        /// keep its own type, and an integer 0/1 cell read by a bool property throws
        /// InvalidCastException.
        /// </summary>
        public byte AniversarioContr_Ven { get { return (byte)RowInterna["AniversarioContr_Ven"]; } set { RowInterna["AniversarioContr_Ven"] = value; } }
        public byte AntecipaCorrecao_Ven { get { return (byte)RowInterna["AntecipaCorrecao_Ven"]; } set { RowInterna["AntecipaCorrecao_Ven"] = value; } }
        public bool AntecipaJurosLinear_Ven { get { return (bool)RowInterna["AntecipaJurosLinear_Ven"]; } set { RowInterna["AntecipaJurosLinear_Ven"] = value; } }
        public bool AnteciparCorrecaoProxPer_Ven { get { return (bool)RowInterna["AnteciparCorrecaoProxPer_Ven"]; } set { RowInterna["AnteciparCorrecaoProxPer_Ven"] = value; } }
        /// <summary>
        /// Unboxes as int, whereas the _Prc carencia values use Convert.ToInt32 and tolerate other
        /// numeric types.
        /// </summary>
        public int CarenciaAtraso_Ven { get { return (int)RowInterna["CarenciaAtraso_Ven"]; } set { RowInterna["CarenciaAtraso_Ven"] = value; } }
        public int CarenciaAtrasoCorrecao_Ven { get { return (int)RowInterna["CarenciaAtrasoCorrecao_Ven"]; } set { RowInterna["CarenciaAtrasoCorrecao_Ven"] = value; } }
        public byte CobrarJurosRecPosChave_Ven { get { return (byte)RowInterna["CobrarJurosRecPosChave_Ven"]; } set { RowInterna["CobrarJurosRecPosChave_Ven"] = value; } }
        public byte CorrecaoAtr_Ven { get { return (byte)RowInterna["CorrecaoAtr_Ven"]; } set { RowInterna["CorrecaoAtr_Ven"] = value; } }
        public bool CorrecaoAtrasoPerson_Ven { get { return (bool)RowInterna["CorrecaoAtrasoPerson_Ven"]; } set { RowInterna["CorrecaoAtrasoPerson_Ven"] = value; } }
        public bool CorrecaoCrescente_Ven { get { return (bool)RowInterna["CorrecaoCrescente_Ven"]; } set { RowInterna["CorrecaoCrescente_Ven"] = value; } }
        public byte CorrecaoProRata_Ven { get { return (byte)RowInterna["CorrecaoProRata_Ven"]; } set { RowInterna["CorrecaoProRata_Ven"] = value; } }
        public DateTime DataBaseResiduo_Ven { get { return (DateTime)RowInterna["DataBaseResiduo_Ven"]; } set { RowInterna["DataBaseResiduo_Ven"] = value; } }
        public DateTime Data_Ven { get { return (DateTime)RowInterna["Data_Ven"]; } set { RowInterna["Data_Ven"] = value; } }
        /// <summary>
        /// Empresa_Ven and Empresa_Prc are read from separate columns of the same row, and nothing
        /// here keeps the two in step.
        /// </summary>
        public short Empresa_Ven { get { return (short)RowInterna["Empresa_Ven"]; } set { RowInterna["Empresa_Ven"] = value; } }
        public string Obra_Ven { get { return RowInterna["Obra_Ven"].ToString(); } set { RowInterna["Obra_Ven"] = value; } }
        public int Num_ven { get { return (int)RowInterna["Num_ven"]; } set { RowInterna["Num_ven"] = value; } }
        public byte GerarResiduo_Ven { get { return (byte)RowInterna["GerarResiduo_Ven"]; } set { RowInterna["GerarResiduo_Ven"] = value; } }
        public byte JurContrato_Ven { get { return (byte)RowInterna["JurContrato_Ven"]; } set { RowInterna["JurContrato_Ven"] = value; } }
        public bool JuroAtrasoMensal_Ven { get { return (bool)RowInterna["JuroAtrasoMensal_Ven"]; } set { RowInterna["JuroAtrasoMensal_Ven"] = value; } }
        public byte JurosAnual_Ven { get { return (byte)RowInterna["JurosAnual_Ven"]; } set { RowInterna["JurosAnual_Ven"] = value; } }
        /// <summary>
        /// Parsed from text, so an integer column of any width works as long as the value fits in
        /// int; a value above int.MaxValue throws OverflowException.
        /// </summary>
        public int PeriodoMesJuros_Ven { get { return int.Parse(RowInterna["PeriodoMesJuros_Ven"].ToString()); } set { RowInterna["PeriodoMesJuros_Ven"] = value; } }
        public int PeriodoMesReajuste_Ven { get { return int.Parse(RowInterna["PeriodoMesReajuste_Ven"].ToString()); } set { RowInterna["PeriodoMesReajuste_Ven"] = value; } }
        public byte ReajusteAnual_Ven { get { return (byte)RowInterna["ReajusteAnual_Ven"]; } set { RowInterna["ReajusteAnual_Ven"] = value; } }
        public int RetroagirIdx_Ven { get { return int.Parse(RowInterna["RetroagirIdx_Ven"].ToString()); } set { RowInterna["RetroagirIdx_Ven"] = value; } }
        /// <summary>
        /// Unboxed as decimal, so the column must be decimal; a double column throws here, unlike
        /// the Convert-based decimals above.
        /// </summary>
        public decimal Juros_Ven { get { return (decimal)RowInterna["Juros_Ven"]; } set { RowInterna["Juros_Ven"] = value; } }
        public decimal Multa_Ven { get { return (decimal)RowInterna["Multa_Ven"]; } set { RowInterna["Multa_Ven"] = value; } }
        public bool MultaFracionada_Ven { get { return (bool)RowInterna["MultaFracionada_Ven"]; } set { RowInterna["MultaFracionada_Ven"] = value; } }
        public bool ZerarCorrecaoNegativa_Ven { get { return (bool)RowInterna["ZerarCorrecaoNegativa_Ven"]; } set { RowInterna["ZerarCorrecaoNegativa_Ven"] = value; } }
        public int Origem_Prc { get { return int.Parse(RowInterna["Origem_Prc"].ToString()); } set { RowInterna["Origem_Prc"] = value; } }
        public int Cliente_Prc { get { return int.Parse(RowInterna["Cliente_Prc"].ToString()); } set { RowInterna["Cliente_Prc"] = value; } }
        /// <summary>
        /// As with DtJurParc_Prc, a DBNull cell throws here instead of giving null.
        /// </summary>
        public DateTime? DataPror_Prc { get { return (DateTime)RowInterna["DataPror_Prc"]; } set { RowInterna["DataPror_Prc"] = value; } }
        public string ComoParc_Prc { get { return RowInterna["ComoParc_Prc"].ToString(); } set { RowInterna["ComoParc_Prc"] = value; } }
        public string Cap_Prc { get { return RowInterna["Cap_Prc"].ToString(); } set { RowInterna["Cap_Prc"] = value; } }
        public int GrupoParc_Prc { get { return int.Parse(RowInterna["GrupoParc_Prc"].ToString()); } set { RowInterna["GrupoParc_Prc"] = value; } }
        public string StatusCbr_Prc { get { return RowInterna["StatusCbr_Prc"].ToString(); } set { RowInterna["StatusCbr_Prc"] = value; } }
        public string CapCorrecaoAtr_Prc { get { return RowInterna["CapCorrecaoAtr_Prc"].ToString(); } set { RowInterna["CapCorrecaoAtr_Prc"] = value; } }
        public string CapJuros_Prc { get { return RowInterna["CapJuros_Prc"].ToString(); } set { RowInterna["CapJuros_Prc"] = value; } }
        public string CapCorrecao_Prc { get { return RowInterna["CapCorrecao_Prc"].ToString(); } set { RowInterna["CapCorrecao_Prc"] = value; } }
        public string CapMulta_Prc { get { return RowInterna["CapMulta_Prc"].ToString(); } set { RowInterna["CapMulta_Prc"] = value; } }
        public string CapJurosAtr_Prc { get { return RowInterna["CapJurosAtr_Prc"].ToString(); } set { RowInterna["CapJurosAtr_Prc"] = value; } }
        public string CapAcrescimo_Prc { get { return RowInterna["CapAcrescimo_Prc"].ToString(); } set { RowInterna["CapAcrescimo_Prc"] = value; } }
        public string CapDesconto_Prc { get { return RowInterna["CapDesconto_Prc"].ToString(); } set { RowInterna["CapDesconto_Prc"] = value; } }
        public string CapDescontoAntec_Prc { get { return RowInterna["CapDescontoAntec_Prc"].ToString(); } set { RowInterna["CapDescontoAntec_Prc"] = value; } }
        public string CapTaxaBol_prc { get { return RowInterna["CapTaxaBol_prc"].ToString(); } set { RowInterna["CapTaxaBol_prc"] = value; } }
        /// <summary>
        /// Maps DBNull to null and otherwise parses the cell's text, so a cell holding 42 in any
        /// integer type yields 42; writing null stores DBNull.Value.
        /// </summary>
        public int? NumCtp_prc { get { return RowInterna["NumCtp_prc"] == DBNull.Value ? (int?)null : int.Parse(RowInterna["NumCtp_prc"].ToString()); } set { RowInterna["NumCtp_prc"] = (object)value ?? DBNull.Value; } }
        public byte OrigemCusta_prc { get { return (byte)RowInterna["OrigemCusta_prc"]; } set { RowInterna["OrigemCusta_prc"] = value; } }
        public byte CobrarTxAdm_prc { get { return (byte)RowInterna["CobrarTxAdm_prc"]; } set { RowInterna["CobrarTxAdm_prc"] = value; } }
        public byte CobrarImposto_prc { get { return (byte)RowInterna["CobrarImposto_prc"]; } set { RowInterna["CobrarImposto_prc"] = value; } }
        public byte CobrarCPMF_prc { get { return (byte)RowInterna["CobrarCPMF_prc"]; } set { RowInterna["CobrarCPMF_prc"] = value; } }
        public byte RepassarLocador_prc { get { return (byte)RowInterna["RepassarLocador_prc"]; } set { RowInterna["RepassarLocador_prc"] = value; } }
        public string CapDescontoCusta_prc { get { return RowInterna["CapDescontoCusta_prc"].ToString(); } set { RowInterna["CapDescontoCusta_prc"] = value; } }
        /// <summary>
        /// short.Parse rejects values outside -32768..32767 with OverflowException, so a cell
        /// holding 40000 fails here even if its column is int.
        /// </summary>
        public short TotParcGrupo_prc { get { return short.Parse(RowInterna["TotParcGrupo_prc"].ToString()); } set { RowInterna["TotParcGrupo_prc"] = value; } }
        /// <summary>
        /// Uses the same DBNull-to-null mapping as DataSegJuros_Prc, tested with == rather than !=,
        /// with an identical result.
        /// </summary>
        public DateTime? DataIniPeriodoAluguel_prc { get { return RowInterna["DataIniPeriodoAluguel_prc"] == DBNull.Value ? (DateTime?)null : (DateTime)RowInterna["DataIniPeriodoAluguel_prc"]; } set { RowInterna["DataIniPeriodoAluguel_prc"] = (object)value ?? DBNull.Value; } }
        public string CapRepasse_Prc { get { return RowInterna["CapRepasse_Prc"].ToString(); } set { RowInterna["CapRepasse_Prc"] = value; } }
        /// <summary>
        /// Parses to short after the DBNull test, so non-null cells face the same range limit as
        /// TotParcGrupo_prc.
        /// </summary>
        public short? NumeroBanco_prc { get { return RowInterna["NumeroBanco_prc"] == DBNull.Value ? (short?)null : short.Parse(RowInterna["NumeroBanco_prc"].ToString()); } set { RowInterna["NumeroBanco_prc"] = (object)value ?? DBNull.Value; } }
        public string ContaBanco_prc { get { return RowInterna["ContaBanco_prc"].ToString(); } set { RowInterna["ContaBanco_prc"] = value; } }
        public int NumPcb_prc { get { return int.Parse(RowInterna["NumPcb_prc"].ToString()); } set { RowInterna["NumPcb_prc"] = value; } }
        /// <summary>
        /// Unlike NumeroBanco_prc, the non-null branch unboxes, so the column must be byte.
        /// </summary>
        public byte? TipoSeguro_prc { get { return RowInterna["TipoSeguro_prc"] == DBNull.Value ? (byte?)null : (byte)RowInterna["TipoSeguro_prc"]; } set { RowInterna["TipoSeguro_prc"] = (object)value ?? DBNull.Value; } }
        public string CapDescontoCondicional_prc { get { return RowInterna["CapDescontoCondicional_prc"].ToString(); } set { RowInterna["CapDescontoCondicional_prc"] = value; } }
        /// <summary>
        /// Like the other setters, this one stores the value boxed in its declared type, here int,
        /// and leaves any conversion to the column's type to the DataRow.
        /// </summary>
        public int NumMdrPreferencial_prc { get { return int.Parse(RowInterna["NumMdrPreferencial_prc"].ToString()); } set { RowInterna["NumMdrPreferencial_prc"] = value; } }
    }
}
