/*
 * Holds one row of the ParamVendaFin table as a plain property bag, mapped for data access through
 * the Table and ExplicitKey attributes and exposed to DataContract serialization. GetHashCode and
 * both Equals overloads give it value semantics over the same twenty properties, so two instances
 * loaded separately with the same column values compare equal. Equals(object) funnels into the
 * typed overload, which does the field-by-field comparison. Any property added or removed must be
 * changed in GetHashCode and the typed Equals together, so that equal objects keep hashing alike.
 */
namespace Talledex.UAU.Dal.Entity
{
    using Talledex.UAU.Dal.Dapper.Attributes;
    using Talledex.UAU.Dal.Interfaces;
    using Talledex.UAU.Dal.Interfaces.Entity;
    using Talledex.UAU.Helpers.Estruturas;
    using System;
    using System.Runtime.Serialization;

    using ExplicitKeyAttribute = Talledex.UAU.Dal.Dapper.Attributes.ExplicitKeyAttribute;
    using TableAttribute = Talledex.UAU.Dal.Dapper.Attributes.TableAttribute;

    /// <summary>
    /// Only members carrying DataMember are serialized, and each property here gives a Name equal
    /// to its own name, so renaming a property keeps the serialized name only if that string is
    /// left as it is.
    /// </summary>
    [DataContract]
    [Table("ParamVendaFin")]

    public class ParametroVendaFinanciamento : IParametroVendaFinanciamento
    {
        /// <summary>
        /// NumParam_pvf is the table key; it is also the first value folded into the hash and the
        /// first compared in Equals.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "NumParam_pvf")]
        public int NumParam_pvf
        {
            get; set;
        }
        [DataMember(Name = "Empresa_pvf")]
        public short   Empresa_pvf         { get; set; }

        [DataMember(Name = "Obra_pvf")]
        public string  Obra_pvf            { get; set; }

        [DataMember(Name = "NumVend_pvf")]
        public int     NumVend_pvf         { get; set; }

        [DataMember(Name = "TipoPar_pvf")]
        public string  TipoPar_pvf         { get; set; }

        [DataMember(Name = "CobrarMulta_pvf")]
        public bool    CobrarMulta_pvf     { get; set; }

        [DataMember(Name = "CobrarJurosAtr_pvf")]
        public bool CobrarJurosAtr_pvf     { get; set; }

        [DataMember(Name = "CobrarCorrecao_pvf")]
        public bool CobrarCorrecao_pvf     { get; set; }

        [DataMember(Name = "CobrarJurosProRataPrimeiroMes_pvf")]
        public bool CobrarJurosProRataPrimeiroMes_pvf     { get; set; }

        [DataMember(Name = "CobrarJurosProRata_pvf")]
        public bool CobrarJurosProRata_pvf { get; set; }

        [DataMember(Name = "JurosParc_pvf")]
        public decimal JurosParc_pvf       { get; set; }

        [DataMember(Name = "IdHistorico_pvf")]
        public int IdHistorico_pvf         { get; set; }

        [DataMember(Name = "AmortParc_pvf")]
        public byte    AmortParc_pvf       { get; set; }

        [DataMember(Name = "BegEndParc_pvf")]
        public byte    BegEndParc_pvf      { get; set; }

        [DataMember(Name = "DtJurosComJuros_pvf")]
        public byte    DtJurosComJuros_pvf { get; set; }

        [DataMember(Name = "CarenciaAtraso_pvf")]
        public int    CarenciaAtraso_pvf { get; set; }

        [DataMember(Name = "CarenciaAtrasoCorrecao_pvf")]
        public int     CarenciaAtrasoCorrecao_pvf { get; set; }

        [DataMember(Name = "DtIdxParc_pvf")]
        public DateTime DtIdxParc_pvf      { get; set; }

        [DataMember(Name = "IdxReaj_pvf")]
        public string IdxReaj_pvf          { get; set; }

        [DataMember(Name = "PorcSegJuros_pvf")]
        public decimal PorcSegJuros_pvf    { get; set; }

        public override int GetHashCode()
        {
            unchecked
            {
                var hash = HashCode.Start;

                // Each call folds one more property into the running value, so the result depends
                // on call order; TipoPar_pvf comes last here although it is declared fifth, which
                // is harmless as long as Equals compares the same twenty properties.
                hash = hash.Hash(NumParam_pvf);
                hash = hash.Hash(Empresa_pvf);
                hash = hash.Hash(Obra_pvf);
                hash = hash.Hash(NumVend_pvf);
                hash = hash.Hash(CobrarMulta_pvf);
                hash = hash.Hash(CobrarJurosAtr_pvf);
                hash = hash.Hash(CobrarCorrecao_pvf);
                hash = hash.Hash(CobrarJurosProRataPrimeiroMes_pvf);
                hash = hash.Hash(CobrarJurosProRata_pvf);
                hash = hash.Hash(JurosParc_pvf);
                hash = hash.Hash(IdHistorico_pvf);
                hash = hash.Hash(AmortParc_pvf);
                hash = hash.Hash(BegEndParc_pvf);
                hash = hash.Hash(DtJurosComJuros_pvf);
                hash = hash.Hash(CarenciaAtraso_pvf);
                hash = hash.Hash(CarenciaAtrasoCorrecao_pvf);
                hash = hash.Hash(DtIdxParc_pvf);
                hash = hash.Hash(IdxReaj_pvf);
                hash = hash.Hash(PorcSegJuros_pvf);
                hash = hash.Hash(TipoPar_pvf);

                return hash;
            }
        }

        /// <summary>
        /// Any object that is not an IParametroVendaFinanciamento becomes null through the as cast
        /// and so compares unequal; an instance of another class implementing the interface is
        /// compared by its property values alone.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IParametroVendaFinanciamento);
        }

        /// <summary>
        /// Equality compares every property hashed in GetHashCode, so different parameter sets are
        /// never reported equal even when their hashes collide.
        /// </summary>
        public bool Equals(IParametroVendaFinanciamento other)
        {
            // A null argument is reported as unequal rather than raising an error.
            if (other == null) return false;

            // String properties compare with ==, which is ordinal and case-sensitive and treats
            // two nulls as equal; DateTime == compares ticks only, so values differing only in
            // Kind are equal; decimal == compares numeric value, so JurosParc_pvf of 1.0 equals
            // 1.00.
            return NumParam_pvf == other.NumParam_pvf
                && Empresa_pvf == other.Empresa_pvf
                && Obra_pvf == other.Obra_pvf
                && NumVend_pvf == other.NumVend_pvf
                && CobrarMulta_pvf == other.CobrarMulta_pvf
                && CobrarJurosAtr_pvf == other.CobrarJurosAtr_pvf
                && CobrarCorrecao_pvf == other.CobrarCorrecao_pvf
                && CobrarJurosProRataPrimeiroMes_pvf == other.CobrarJurosProRataPrimeiroMes_pvf
                && CobrarJurosProRata_pvf == other.CobrarJurosProRata_pvf
                && JurosParc_pvf == other.JurosParc_pvf
                && IdHistorico_pvf == other.IdHistorico_pvf
                && AmortParc_pvf == other.AmortParc_pvf
                && BegEndParc_pvf == other.BegEndParc_pvf
                && DtJurosComJuros_pvf == other.DtJurosComJuros_pvf
                && CarenciaAtraso_pvf == other.CarenciaAtraso_pvf
                && CarenciaAtrasoCorrecao_pvf == other.CarenciaAtrasoCorrecao_pvf
                && DtIdxParc_pvf == other.DtIdxParc_pvf
                && IdxReaj_pvf == other.IdxReaj_pvf
                && PorcSegJuros_pvf == other.PorcSegJuros_pvf
                && TipoPar_pvf == other.TipoPar_pvf;
        }
    }
}
