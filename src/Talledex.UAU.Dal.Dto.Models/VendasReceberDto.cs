/*
 * Holds one receivable instalment row of a sale: the sale key, company, Obra, sale and instalment
 * numbers, instalment type and date, values, charge parameters, index data, and due-date details
 * with a bank code. Equals(object) casts its argument to the interface and calls the typed Equals.
 * That method rejects null, then rejects any pair whose hashes differ, and only when both sides
 * are this class does it go on to compare each property. For any other implementation of the
 * interface, matching hashes alone give true.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Row shape for one receivable instalment of a sale. Equality is value-based through a hash
    /// over all forty properties.
    /// </summary>
    public class VendasReceberDto : IEquatable<IVendasReceberDto>, IVendasReceberDto, IDataBase
    {
        /// <summary>
        /// The declarations, the hash chain and the field comparison all list the properties in the
        /// same order, which makes it easy to check that each property appears in all three.
        /// </summary>
        public string ChaveVenda { get; set; }
        public int Empresa_prc { get; set; }
        public string Obra_Prc { get; set; }
        public int NumVend_prc { get; set; }
        public int NumParc_Prc { get; set; }
        public int NumParcGer_Prc { get; set; }
        /// <summary>
        /// Tipo_Prc and the other text properties are compared with the static string.Equals. That
        /// call is ordinal and case-sensitive, treats two nulls as equal, and treats null and empty
        /// as different.
        /// </summary>
        public string Tipo_Prc { get; set; }
        public string Dados_Gerais_Parcela { get; set; }
        public string Tipo_Parcela { get; set; }
        /// <summary>
        /// Data_Prc and the other DateTime properties are compared by ticks with ==, ignoring Kind.
        /// Unset ones hold DateTime.MinValue and match each other.
        /// </summary>
        public DateTime Data_Prc { get; set; }
        /// <summary>
        /// Valor_Prc and the other doubles are compared with Double.Equals rather than ==, so NaN
        /// on both sides counts as equal. Values such as 0.1 + 0.2 and 0.3 still differ.
        /// </summary>
        public double Valor_Prc { get; set; }
        public double ValParcela_crc { get; set; }
        public double ValParcelaAntec_crc { get; set; }
        public DateTime DataCalc_crc { get; set; }
        public string ParametrosParcela { get; set; }
        public string AmortParc_Prc { get; set; }
        public string BegEndParc_Prc { get; set; }
        public int CarenciaAtraso_prc { get; set; }
        public int CarenciaAtrasoCorrecao_prc { get; set; }
        public string CobrarCorrecao_prc { get; set; }
        public string CobrarImposto_prc { get; set; }
        public string CobrarJurosAtr_prc { get; set; }
        public string CobrarJurosProRata_prc { get; set; }
        public string CobrarMulta_prc { get; set; }
        public string CobrarTxAdm_prc { get; set; }
        public DateTime DtIdxParc_Prc { get; set; }
        public int GrupoIdx_Prc { get; set; }
        public string IdxReaj_Prc { get; set; }
        public double JurosParc_Prc { get; set; }
        public int Origem_Prc { get; set; }
        public string OrigemCusta_prc { get; set; }
        public string TipoSeguro_prc { get; set; }
        public double ValDescontoCusta_prc { get; set; }
        public double ValDescontoImposto_prc { get; set; }
        public double ValorResiduo_Prc { get; set; }
        public double ValorTaxaBol_prc { get; set; }
        public string Detalhes_Vencimento { get; set; }
        public string Descr_tv { get; set; }
        public string Descr_pcb { get; set; }
        /// <summary>
        /// Any property added after this one also needs a clause in the comparison in Equals.
        /// Without it, two rows that differ only in that property are equal whenever their hashes
        /// match.
        /// </summary>
        public int BancoCbc_pcb { get; set; }

        /// <summary>
        /// A null argument or a non-IVendasReceberDto argument makes Equals return false.
        /// </summary>
        public override bool Equals(object obj) => this.Equals(obj as IVendasReceberDto);
        public bool Equals(IVendasReceberDto other)
        {
            if (other is null)
            {
                // A null argument returns here, before GetHashCode is called on it.
                return false;
            }
            // Hashes are compared first; for this class every property is then compared as well.
            // Equality does not require the other object to be this class.
            if (this.GetHashCode() != other.GetHashCode())
            {
                // Different hashes prove the rows differ, so this early exit skips the field
                // comparison for most unequal pairs. Equal hashes do not prove equality, because
                // distinct values can collide.
                return false;
            }
            if (!(other is VendasReceberDto o))
            {
                // Another implementation of the interface is judged on its hash alone. For
                // example, one whose GetHashCode returns the same value as this row gives true
                // here even if its properties differ.
                return true;
            }
            // For two instances of this class with equal hashes, every property is checked, which
            // rules out a hash collision. The && chain stops at the first mismatch: equal hashes
            // but Empresa_prc 1 against 2 return false at the second test.
            return string.Equals(ChaveVenda, o.ChaveVenda) && Empresa_prc == o.Empresa_prc
                && string.Equals(Obra_Prc, o.Obra_Prc) && NumVend_prc == o.NumVend_prc
                && NumParc_Prc == o.NumParc_Prc && NumParcGer_Prc == o.NumParcGer_Prc
                && string.Equals(Tipo_Prc, o.Tipo_Prc) && string.Equals(Dados_Gerais_Parcela, o.Dados_Gerais_Parcela)
                && string.Equals(Tipo_Parcela, o.Tipo_Parcela) && Data_Prc == o.Data_Prc
                && Valor_Prc.Equals(o.Valor_Prc) && ValParcela_crc.Equals(o.ValParcela_crc)
                && ValParcelaAntec_crc.Equals(o.ValParcelaAntec_crc) && DataCalc_crc == o.DataCalc_crc
                && string.Equals(ParametrosParcela, o.ParametrosParcela) && string.Equals(AmortParc_Prc, o.AmortParc_Prc)
                && string.Equals(BegEndParc_Prc, o.BegEndParc_Prc) && CarenciaAtraso_prc == o.CarenciaAtraso_prc
                && CarenciaAtrasoCorrecao_prc == o.CarenciaAtrasoCorrecao_prc && string.Equals(CobrarCorrecao_prc, o.CobrarCorrecao_prc)
                && string.Equals(CobrarImposto_prc, o.CobrarImposto_prc) && string.Equals(CobrarJurosAtr_prc, o.CobrarJurosAtr_prc)
                && string.Equals(CobrarJurosProRata_prc, o.CobrarJurosProRata_prc) && string.Equals(CobrarMulta_prc, o.CobrarMulta_prc)
                && string.Equals(CobrarTxAdm_prc, o.CobrarTxAdm_prc) && DtIdxParc_Prc == o.DtIdxParc_Prc
                && GrupoIdx_Prc == o.GrupoIdx_Prc && string.Equals(IdxReaj_Prc, o.IdxReaj_Prc)
                && JurosParc_Prc.Equals(o.JurosParc_Prc) && Origem_Prc == o.Origem_Prc
                && string.Equals(OrigemCusta_prc, o.OrigemCusta_prc) && string.Equals(TipoSeguro_prc, o.TipoSeguro_prc)
                && ValDescontoCusta_prc.Equals(o.ValDescontoCusta_prc) && ValDescontoImposto_prc.Equals(o.ValDescontoImposto_prc)
                && ValorResiduo_Prc.Equals(o.ValorResiduo_Prc) && ValorTaxaBol_prc.Equals(o.ValorTaxaBol_prc)
                && string.Equals(Detalhes_Vencimento, o.Detalhes_Vencimento) && string.Equals(Descr_tv, o.Descr_tv)
                && string.Equals(Descr_pcb, o.Descr_pcb) && BancoCbc_pcb == o.BancoCbc_pcb;
        }


        /// <summary>
        /// The order of the chain matters. Any property added to the class must also be hashed
        /// here, or differences in it will be ignored by Equals.
        /// </summary>
        public override int GetHashCode() =>


            HashCode.Start.Hash(ChaveVenda)
            .Hash(Empresa_prc)
            .Hash(Obra_Prc)
            .Hash(NumVend_prc)
            .Hash(NumParc_Prc)
            .Hash(NumParcGer_Prc)
            .Hash(Tipo_Prc)
            .Hash(Dados_Gerais_Parcela)
            .Hash(Tipo_Parcela)
            .Hash(Data_Prc)
            .Hash(Valor_Prc)
            .Hash(ValParcela_crc)
            .Hash(ValParcelaAntec_crc)
            .Hash(DataCalc_crc)
            .Hash(ParametrosParcela)
            .Hash(AmortParc_Prc)
            .Hash(BegEndParc_Prc)
            .Hash(CarenciaAtraso_prc)
            .Hash(CarenciaAtrasoCorrecao_prc)
            .Hash(CobrarCorrecao_prc)
            .Hash(CobrarImposto_prc)
            .Hash(CobrarJurosAtr_prc)
            .Hash(CobrarJurosProRata_prc)
            .Hash(CobrarMulta_prc)
            .Hash(CobrarTxAdm_prc)
            .Hash(DtIdxParc_Prc)
            .Hash(GrupoIdx_Prc)
            .Hash(IdxReaj_Prc)
            .Hash(JurosParc_Prc)
            .Hash(Origem_Prc)
            .Hash(OrigemCusta_prc)
            .Hash(TipoSeguro_prc)
            .Hash(ValDescontoCusta_prc)
            .Hash(ValDescontoImposto_prc)
            .Hash(ValorResiduo_Prc)
            .Hash(ValorTaxaBol_prc)
            .Hash(Detalhes_Vencimento)
            .Hash(Descr_tv)
            .Hash(Descr_pcb)
            .Hash(BancoCbc_pcb)
                ;

        /// <summary>
        /// Hides object.GetType with a method that forwards to the base, so the runtime type comes
        /// back either way.
        /// </summary>
        public Type GetType()
        {
            return base.GetType();
        }
    }

}
