/*
 * Represents one MapaConfigEmpreendimentoQuadraTorre row and defines value equality over its
 * fourteen properties. Equals(object) passes an interface cast to the typed Equals, and
 * GetHashCode hashes the same fourteen values. The dates mix DateTime and DateTime?, and there is
 * also a decimal percentage, so how each of these types compares decides when two rows count as
 * equal.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("MapaConfigEmpreendimentoQuadraTorre")]
    [DataContract]
    public class MapaConfigEmpreendimentoQuadraTorre : IEquatable<IMapaConfigEmpreendimentoQuadraTorre>,
                                                       IMapaConfigEmpreendimentoQuadraTorre
    {   
        [Key]
        public long Num_mceqt { get; set; }

        public long NumConfigEmpreendimento_mceqt { get; set; }

        public int CodUso_mceqt { get; set; }

        public string Identificador_mceqt { get; set; }

        /// <summary>
        /// The three non-nullable DateTime members are DateTime.MinValue until they are set. The ==
        /// in Equals compares ticks only, so two values with the same ticks but a different
        /// DateTimeKind still match.
        /// </summary>
        public DateTime DataBaseEvolucaoObra_mceqt { get; set; }

        public DateTime DtHabitesePrevista_mceqt { get; set; }

        public DateTime DtHabitesePrevistaPrazo_mceqt { get; set; }

        /// <summary>
        /// DtHabiteseReal_mceqt and DtLancamento_mceqt are nullable, so two nulls compare equal and
        /// a null against any date compares unequal.
        /// </summary>
        public DateTime? DtHabiteseReal_mceqt { get; set; }

        public DateTime? DtLancamento_mceqt { get; set; }

        /// <summary>
        /// Decimal == compares the numeric value, so 50.0m and 50.00m are equal in Equals even
        /// though their scales differ.
        /// </summary>
        public decimal PercentEvolucaoObra_mceqt { get; set; }

        public int TotalUnidades_mceqt { get; set; }

        public int TotalPavimentos_mceqt { get; set; }

        public string DetalharEvolucaoObra_mceqt { get; set; }

        public bool ConsiderarRegistroRecebiveis_mceqt { get; set; }

        public override bool Equals(object obj)
        {
            // A null argument, or one that does not implement the interface, becomes null after
            // the cast and yields false.
            return Equals(obj as IMapaConfigEmpreendimentoQuadraTorre);
        }

        /// <summary>
        /// Equality compares every field hashed in GetHashCode.
        /// </summary>
        public bool Equals(IMapaConfigEmpreendimentoQuadraTorre other)
        {
            if (other is null)
                return false;

            // The && chain stops at the first field that differs, so CodUso_mceqt is always
            // checked and the later dates and strings only when the earlier fields match.
            return CodUso_mceqt == other.CodUso_mceqt
                && DataBaseEvolucaoObra_mceqt == other.DataBaseEvolucaoObra_mceqt
                && DtHabitesePrevistaPrazo_mceqt == other.DtHabitesePrevistaPrazo_mceqt
                && DtHabitesePrevista_mceqt == other.DtHabitesePrevista_mceqt
                && DtHabiteseReal_mceqt == other.DtHabiteseReal_mceqt
                && DtLancamento_mceqt == other.DtLancamento_mceqt
                && Identificador_mceqt == other.Identificador_mceqt
                && Num_mceqt == other.Num_mceqt
                && NumConfigEmpreendimento_mceqt == other.NumConfigEmpreendimento_mceqt
                && PercentEvolucaoObra_mceqt == other.PercentEvolucaoObra_mceqt
                && TotalUnidades_mceqt == other.TotalUnidades_mceqt
                && TotalPavimentos_mceqt == other.TotalPavimentos_mceqt
                && DetalharEvolucaoObra_mceqt == other.DetalharEvolucaoObra_mceqt
                && ConsiderarRegistroRecebiveis_mceqt == other.ConsiderarRegistroRecebiveis_mceqt;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(CodUso_mceqt)
                .Hash(DataBaseEvolucaoObra_mceqt)
                .Hash(DtHabitesePrevistaPrazo_mceqt)
                .Hash(DtHabitesePrevista_mceqt)
                .Hash(DtHabiteseReal_mceqt)
                .Hash(DtLancamento_mceqt)
                .Hash(Identificador_mceqt)
                .Hash(Num_mceqt)
                .Hash(NumConfigEmpreendimento_mceqt)
                .Hash(PercentEvolucaoObra_mceqt)
                .Hash(TotalUnidades_mceqt)
                .Hash(TotalPavimentos_mceqt)
                .Hash(DetalharEvolucaoObra_mceqt)
                .Hash(ConsiderarRegistroRecebiveis_mceqt);
        }
    }
}
