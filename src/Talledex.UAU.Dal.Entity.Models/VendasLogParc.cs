/*
 * Maps one VendasLogParc row to an object with value equality. The row is identified by four key
 * properties, while Equals and GetHashCode both walk all twenty-two properties in the same order.
 * Equals(object) casts to IVendasLogParc, so objects of other types and null are unequal, while
 * any implementation of the interface can match. Every property is settable and hashed, so
 * mutating an instance changes its hash code.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("VendasLogParc")]
    [DataContract]
    public class VendasLogParc : IEquatable<IVendasLogParc>, IVendasLogParc, IDataBase
    {
        /// <summary>
        /// Empresa_vlp, NumVen_Vlp, Obra_Vlp and NumParam_Vlp are the four properties marked [Key];
        /// NumParc_Vlp is not among them.
        /// </summary>
        [Key]
        [DataMember(Name = "Empresa_vlp")]
        public short Empresa_vlp { get; set; }

        [Key]
        [DataMember(Name = "Empresa_cNumVen_Vlpven")]
        public int NumVen_Vlp { get; set; }

        [Key]
        [DataMember(Name = "Obra_Vlp")]
        public string Obra_Vlp { get; set; }

        [Key]
        [DataMember(Name = "NumParam_Vlp")]
        public short NumParam_Vlp { get; set; }

        [DataMember(Name = "Tipo_Vlp")]
        public string Tipo_Vlp { get; set; }

        [DataMember(Name = "NumParc_Vlp")]
        public int NumParc_Vlp { get; set; }

        /// <summary>
        /// Valor_Vlp and Juros_Vlp compare with decimal ==, which is numeric, so 100.0 and 100.00
        /// count as the same value in Equals.
        /// </summary>
        [DataMember(Name = "Valor_Vlp")]
        public decimal Valor_Vlp { get; set; }

        [DataMember(Name = "Juros_Vlp")]
        public decimal Juros_Vlp { get; set; }

        [DataMember(Name = "Como_Vlp")]
        public string Como_Vlp { get; set; }

        [DataMember(Name = "IdxReaj_Vlp")]
        public string IdxReaj_Vlp { get; set; }

        [DataMember(Name = "Amort_Vlp")]
        public byte Amort_Vlp { get; set; }

        [DataMember(Name = "BeginEnd_Vlp")]
        public byte BeginEnd_Vlp { get; set; }

        /// <summary>
        /// DtParc_Vlp, DtJuros_Vlp and DtReaj_Vlp are non-nullable and default to DateTime.MinValue
        /// when never set, whereas DataSegJuros_vlp below can hold null.
        /// </summary>
        [DataMember(Name = "DtParc_Vlp")]
        public DateTime DtParc_Vlp { get; set; }

        [DataMember(Name = "DtJuros_Vlp")]
        public DateTime DtJuros_Vlp { get; set; }

        [DataMember(Name = "DtReaj_Vlp")]
        public DateTime DtReaj_Vlp { get; set; }

        [DataMember(Name = "DtJurosComJuros_vlp")]
        public byte DtJurosComJuros_vlp { get; set; }

        /// <summary>
        /// Nullable: two nulls are equal in Equals, and null never equals a date, so one record
        /// with a date and one without always differ.
        /// </summary>
        [DataMember(Name = "DataSegJuros_vlp")]
        public DateTime? DataSegJuros_vlp { get; set; }

        /// <summary>
        /// Same rule as the date above: null matches only null, and a null rate differs from 0.
        /// </summary>
        [DataMember(Name = "PorcSegJuros_vlp")]
        public decimal? PorcSegJuros_vlp { get; set; }

        [DataMember(Name = "CarenciaAtraso_vlp")]
        public short CarenciaAtraso_vlp { get; set; }

        [DataMember(Name = "CarenciaAtrasoCorrecao_vlp")]
        public short CarenciaAtrasoCorrecao_vlp { get; set; }

        [DataMember(Name = "CobrarJurosProRata_vlp")]
        public short CobrarJurosProRata_vlp { get; set; }

        [DataMember(Name = "CobrarJurosProRataPrimeiroMes_Vlp")]
        public bool CobrarJurosProRataPrimeiroMes_Vlp { get; set; }

        public override bool Equals(object obj)
             => Equals(obj as IVendasLogParc);

        /// <summary>
        /// Equality compares all twenty-two hashed fields, so values, rates, dates and grace
        /// settings must all match.
        /// </summary>
        public bool Equals(IVendasLogParc other) {
            if (other is null) {
                return false;
            }
            // Every && short-circuits, so the first differing field ends the check; for example,
            // rows with the same four keys but Valor_Vlp 100 and 150 are unequal before any later
            // field is read. DateTime == compares ticks only and ignores Kind, and strings compare
            // ordinally with two nulls equal.
            return Empresa_vlp == other.Empresa_vlp
                && NumVen_Vlp == other.NumVen_Vlp
                && Obra_Vlp == other.Obra_Vlp
                && NumParam_Vlp == other.NumParam_Vlp
                && Tipo_Vlp == other.Tipo_Vlp
                && NumParc_Vlp == other.NumParc_Vlp
                && Valor_Vlp == other.Valor_Vlp
                && Juros_Vlp == other.Juros_Vlp
                && Como_Vlp == other.Como_Vlp
                && IdxReaj_Vlp == other.IdxReaj_Vlp
                && Amort_Vlp == other.Amort_Vlp
                && BeginEnd_Vlp == other.BeginEnd_Vlp
                && DtParc_Vlp == other.DtParc_Vlp
                && DtJuros_Vlp == other.DtJuros_Vlp
                && DtReaj_Vlp == other.DtReaj_Vlp
                && DtJurosComJuros_vlp == other.DtJurosComJuros_vlp
                && DataSegJuros_vlp == other.DataSegJuros_vlp
                && PorcSegJuros_vlp == other.PorcSegJuros_vlp
                && CarenciaAtraso_vlp == other.CarenciaAtraso_vlp
                && CarenciaAtrasoCorrecao_vlp == other.CarenciaAtrasoCorrecao_vlp
                && CobrarJurosProRata_vlp == other.CobrarJurosProRata_vlp
                && CobrarJurosProRataPrimeiroMes_Vlp == other.CobrarJurosProRataPrimeiroMes_Vlp;
        }

        /// <summary>
        /// Hashes the same twenty-two properties that Equals compares, so equal records produce
        /// equal hashes; a property added to one list without the other breaks that pairing.
        /// </summary>
        public override int GetHashCode()
            => HashCode.Start
            .Hash(Empresa_vlp)
            .Hash(NumVen_Vlp)
            .Hash(Obra_Vlp)
            .Hash(NumParam_Vlp)
            .Hash(Tipo_Vlp)
            .Hash(NumParc_Vlp)
            .Hash(Valor_Vlp)
            .Hash(Juros_Vlp)
            .Hash(Como_Vlp)
            .Hash(IdxReaj_Vlp)
            .Hash(Amort_Vlp)
            .Hash(BeginEnd_Vlp)
            .Hash(DtParc_Vlp)
            .Hash(DtJuros_Vlp)
            .Hash(DtReaj_Vlp)
            .Hash(DtJurosComJuros_vlp)
            .Hash(DataSegJuros_vlp)
            .Hash(PorcSegJuros_vlp)
            .Hash(CarenciaAtraso_vlp)
            .Hash(CarenciaAtrasoCorrecao_vlp)
            .Hash(CobrarJurosProRata_vlp)
            .Hash(CobrarJurosProRataPrimeiroMes_Vlp);

        /// <summary>
        /// Within this explicit implementation, GetType() resolves to object.GetType, returning the
        /// runtime type rather than recursing into this member.
        /// </summary>
        Type IDataBase.GetType()
        => GetType();
    }
}
