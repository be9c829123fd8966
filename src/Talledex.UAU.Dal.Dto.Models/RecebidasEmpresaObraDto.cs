/*
 * Carries one received-instalment row and gives it value equality. The row holds instalment and
 * sale keys, dates, a status, component totals as doubles, and index and readjustment data.
 * Equals(object) narrows to the interface overload, which checks each of the 37 properties that
 * GetHashCode also feeds, so rows that compare equal hash alike. Strings, dates, the int and the
 * byte use ==, while the doubles use double.Equals.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Received instalment with its totals broken down by component, plus index and readjustment
    /// data.
    /// </summary>
    public class RecebidasEmpresaObraDto : IEquatable<IRecebidasEmpresaObraDto>, IRecebidasEmpresaObraDto
    {
        /// <summary>
        /// chavedaparcela and chavevenda are plain strings compared exactly. Equality does not
        /// treat them as a key, so two reads of the same instalment that differ in any other
        /// property stay unequal.
        /// </summary>
        public string chavedaparcela { get; set; }
        public string Descricao_par { get; set; }
        /// <summary>
        /// data_rec, datavenci_rec and the other DateTime properties compare by ticks. A difference
        /// of one tick breaks equality, while Kind is ignored.
        /// </summary>
        public DateTime data_rec { get; set; }
        public string ParcType_Rec { get; set; }
        public DateTime datavenci_rec { get; set; }
        public string status_rec { get; set; }
        /// <summary>
        /// ValoresRecebidos is a string rather than a number, so it compares character by
        /// character; "10.0" and "10" are different.
        /// </summary>
        public string ValoresRecebidos { get; set; }
        public string chavevenda { get; set; }
        /// <summary>
        /// Totals are double, so values such as 0.1 + 0.2 and 0.3 differ in the last bit. Such rows
        /// then hash and compare as unequal.
        /// </summary>
        public double Valor_Total_Parcela { get; set; }
        /// <summary>
        /// Each total is compared with double.Equals, so NaN matches NaN, which == would reject,
        /// and 0.0 matches -0.0.
        /// </summary>
        public double Total_Confirmado { get; set; }
        public double Total_N_Confirmado { get; set; }
        public double Total_Descontos { get; set; }
        public double Total_Custas { get; set; }
        public double Total_Desconto_Impostos { get; set; }
        public double Total_Principal { get; set; }
        public double Valor_Total_Juros_Real { get; set; }
        public double Valor_Total_Correcao { get; set; }
        public double Valor_Total_Multa { get; set; }
        public double Valor_Total_Juros { get; set; }
        public double Valor_Total_Acrescimos { get; set; }
        public double Valor_Total_Correcao_Atraso { get; set; }
        public double Valor_Total_Taxa_Boleto { get; set; }
        public double Valor_Desconto_Adiantamento { get; set; }
        /// <summary>
        /// Nothing in this class derives Valor_Recebido from the component totals. It is stored and
        /// compared on its own, so nothing here checks that it agrees with them.
        /// </summary>
        public double Valor_Recebido { get; set; }
        public string idxreaj_rec { get; set; }
        public int grupoidx_rec { get; set; }
        public DateTime dtidxparc_rec { get; set; }
        public DateTime dtcalreaj_rec { get; set; }
        public string amortparc_rec { get; set; }
        public DateTime dtjurparc_rec { get; set; }
        public string begendparc_rec { get; set; }
        public string descr_ctp { get; set; }
        public string tiposeguro_rec { get; set; }
        /// <summary>
        /// Like the earlier totals, this is a double compared with Equals. It comes after
        /// tiposeguro_rec in Equals and GetHashCode, matching where it is declared.
        /// </summary>
        public double Total_Desconto_Condicional { get; set; }
        public string descr_tv { get; set; }
        /// <summary>
        /// tipo_idx is a byte, so == promotes both sides to int before comparing, and every value
        /// from 0 to 255 compares exactly.
        /// </summary>
        public byte tipo_idx { get; set; }
        public string Descr_idx { get; set; }

        /// <summary>
        /// A non-matching type becomes null through 'as' and so compares unequal.
        /// </summary>
        public override bool Equals(object obj)
        {
            // Any object that implements IRecebidasEmpresaObraDto can compare equal when all its
            // values match, not only an instance of this class.
            return Equals(obj as IRecebidasEmpresaObraDto);
        }

        /// <summary>
        /// A null other returns false. Otherwise every field hashed below is compared; the double
        /// totals use Equals, as the hash does.
        /// </summary>
        public bool Equals(IRecebidasEmpresaObraDto other)
        {
            // Without this check, the first property read on other would throw a
            // NullReferenceException.
            if (other == null)
            {
                return false;
            }
            // Each property is read from other through the interface. The && chain stops at the
            // first one that differs, so the order changes only how soon a mismatch is found, not
            // the result.
            return chavedaparcela == other.chavedaparcela
                && Descricao_par == other.Descricao_par
                && data_rec == other.data_rec
                && ParcType_Rec == other.ParcType_Rec
                && datavenci_rec == other.datavenci_rec
                && status_rec == other.status_rec
                && ValoresRecebidos == other.ValoresRecebidos
                && chavevenda == other.chavevenda
                && Valor_Total_Parcela.Equals(other.Valor_Total_Parcela)
                && Total_Confirmado.Equals(other.Total_Confirmado)
                && Total_N_Confirmado.Equals(other.Total_N_Confirmado)
                && Total_Descontos.Equals(other.Total_Descontos)
                && Total_Custas.Equals(other.Total_Custas)
                && Total_Desconto_Impostos.Equals(other.Total_Desconto_Impostos)
                && Total_Principal.Equals(other.Total_Principal)
                && Valor_Total_Juros_Real.Equals(other.Valor_Total_Juros_Real)
                && Valor_Total_Correcao.Equals(other.Valor_Total_Correcao)
                && Valor_Total_Multa.Equals(other.Valor_Total_Multa)
                && Valor_Total_Juros.Equals(other.Valor_Total_Juros)
                && Valor_Total_Acrescimos.Equals(other.Valor_Total_Acrescimos)
                && Valor_Total_Correcao_Atraso.Equals(other.Valor_Total_Correcao_Atraso)
                && Valor_Total_Taxa_Boleto.Equals(other.Valor_Total_Taxa_Boleto)
                && Valor_Desconto_Adiantamento.Equals(other.Valor_Desconto_Adiantamento)
                && Valor_Recebido.Equals(other.Valor_Recebido)
                && idxreaj_rec == other.idxreaj_rec
                && grupoidx_rec == other.grupoidx_rec
                && dtidxparc_rec == other.dtidxparc_rec
                && dtcalreaj_rec == other.dtcalreaj_rec
                && amortparc_rec == other.amortparc_rec
                && dtjurparc_rec == other.dtjurparc_rec
                && begendparc_rec == other.begendparc_rec
                && descr_ctp == other.descr_ctp
                && tiposeguro_rec == other.tiposeguro_rec
                && Total_Desconto_Condicional.Equals(other.Total_Desconto_Condicional)
                && descr_tv == other.descr_tv
                && tipo_idx == other.tipo_idx
                && Descr_idx == other.Descr_idx;
        }

        /// <summary>
        /// All 37 properties feed the hash, amounts and dates included. A single changed total
        /// makes two rows of the same instalment unequal. Because the properties are settable,
        /// don't change an instance while it serves as a key in a hashed collection. A new property
        /// must be added here and in Equals too, or equality will ignore it.
        /// </summary>
        public override int GetHashCode()
        {
            // Each property is folded in through chained Hash calls, in the order Equals lists
            // them. Hashing fewer properties than Equals checks would still keep equal rows
            // hashing alike. Hashing a property that Equals ignores would break that rule.
            return HashCode.Start
                        .Hash(chavedaparcela)
                        .Hash(Descricao_par)
                        .Hash(data_rec)
                        .Hash(ParcType_Rec)
                        .Hash(datavenci_rec)
                        .Hash(status_rec)
                        .Hash(ValoresRecebidos)
                        .Hash(chavevenda)
                        .Hash(Valor_Total_Parcela)
                        .Hash(Total_Confirmado)
                        .Hash(Total_N_Confirmado)
                        .Hash(Total_Descontos)
                        .Hash(Total_Custas)
                        .Hash(Total_Desconto_Impostos)
                        .Hash(Total_Principal)
                        .Hash(Valor_Total_Juros_Real)
                        .Hash(Valor_Total_Correcao)
                        .Hash(Valor_Total_Multa)
                        .Hash(Valor_Total_Juros)
                        .Hash(Valor_Total_Acrescimos)
                        .Hash(Valor_Total_Correcao_Atraso)
                        .Hash(Valor_Total_Taxa_Boleto)
                        .Hash(Valor_Desconto_Adiantamento)
                        .Hash(Valor_Recebido)
                        .Hash(idxreaj_rec)
                        .Hash(grupoidx_rec)
                        .Hash(dtidxparc_rec)
                        .Hash(dtcalreaj_rec)
                        .Hash(amortparc_rec)
                        .Hash(dtjurparc_rec)
                        .Hash(begendparc_rec)
                        .Hash(descr_ctp)
                        .Hash(tiposeguro_rec)
                        .Hash(Total_Desconto_Condicional)
                        .Hash(descr_tv)
                        .Hash(tipo_idx)
                        .Hash(Descr_idx);
        }
    }
}
