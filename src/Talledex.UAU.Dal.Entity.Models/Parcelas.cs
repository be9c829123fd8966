/*
 * A data-contract entity with sixteen auto-properties, a mix of strings, bytes, bools and nullable
 * values, under a Table attribute naming Parcelas. Equals(object) narrows its argument to
 * IParcelas and defers to the typed Equals, which compares every property with ==. GetHashCode
 * feeds the same properties, in the same order, through the HashCode helper and casts the result
 * to int. Equality therefore treats the ExplicitKey property like all the others and reflects
 * whatever the setters last stored.
 */
using System;
using System.Runtime.Serialization;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("Parcelas")]
    [DataContract]
    public class Parcelas : IEquatable<IParcelas>, IParcelas
    {

        /// <summary>
        /// Tipo_par is the only property carrying ExplicitKey, yet Equals gives it no special
        /// weight: two instances with the same Tipo_par but any other difference are unequal.
        /// </summary>
        [ExplicitKey]
        [DataMember(Name = "Tipo_par")]
        public string Tipo_par { get; set; }
        
        [DataMember(Name = "Descricao_par")]
        public string Descricao_par { get; set; }
        
        [DataMember(Name = "AtInat_par")]
        public byte AtInat_par { get; set; }
        
        /// <summary>
        /// For the nullable properties Equals uses lifted ==: two nulls are equal, and null against
        /// any value is unequal, so a missing date never matches a present one.
        /// </summary>
        [DataMember(Name = "DataCad_par")]
        public DateTime? DataCad_par { get; set; }
        
        [DataMember(Name = "TipoPara_par")]
        public string TipoPara_par { get; set; }
        
        [DataMember(Name = "UsrCad_par")]
        public string UsrCad_par { get; set; }
        
        [DataMember(Name = "CategParc_par")]
        public byte? CategParc_par { get; set; }
        
        [DataMember(Name = "ForaIRPF_par")]
        public bool? ForaIRPF_par { get; set; }
        
        /// <summary>
        /// The plain bool properties cannot hold null; an unset one is false and compares equal to
        /// an explicit false.
        /// </summary>
        [DataMember(Name = "DesconsiderarNoDescQuitacao_par")]
        public bool DesconsiderarNoDescQuitacao_par { get; set; }
        
        [DataMember(Name = "DesconsiderarNoEnvioPorEmail_par")]
        public bool DesconsiderarNoEnvioPorEmail_par { get; set; }
        
        [DataMember(Name = "DesconsiderarNoRateioCobranca_par")]
        public bool DesconsiderarNoRateioCobranca_par { get; set; }
        
        [DataMember(Name = "CategMovFin_par")]
        public string CategMovFin_par { get; set; }
        
        [DataMember(Name = "Financiamento_par")]
        public bool Financiamento_par { get; set; }
        
        [DataMember(Name = "Cap_par")]
        public string Cap_par { get; set; }
        
        [DataMember(Name = "TipoSerie_par")]
        public byte? TipoSerie_par { get; set; }
        
        [DataMember(Name = "AplicarCurvaObra_par")]
        public bool AplicarCurvaObra_par { get; set; }

        /// <summary>
        /// Null, and objects that do not implement IParcelas, reach the typed Equals as null and
        /// return false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelas);
        }

        /// <summary>
        /// String properties compare ordinally and case-sensitively, so descriptions that differ
        /// only in letter case are unequal.
        /// </summary>
        public bool Equals(IParcelas other)
        {
            if (other == null)
            {
                return false;
            }

            return Tipo_par == other.Tipo_par
                && Descricao_par == other.Descricao_par
                && AtInat_par == other.AtInat_par
                && DataCad_par == other.DataCad_par
                && TipoPara_par == other.TipoPara_par
                && UsrCad_par == other.UsrCad_par
                && CategParc_par == other.CategParc_par
                && ForaIRPF_par == other.ForaIRPF_par
                && DesconsiderarNoDescQuitacao_par == other.DesconsiderarNoDescQuitacao_par
                && DesconsiderarNoEnvioPorEmail_par == other.DesconsiderarNoEnvioPorEmail_par
                && DesconsiderarNoRateioCobranca_par == other.DesconsiderarNoRateioCobranca_par
                && CategMovFin_par == other.CategMovFin_par
                && Financiamento_par == other.Financiamento_par
                && Cap_par == other.Cap_par
                && TipoSerie_par == other.TipoSerie_par
                && AplicarCurvaObra_par == other.AplicarCurvaObra_par;
        }

        /// <summary>
        /// Every property is hashed, and Equals compares the same fields. Keep both lists in step
        /// with the properties, or an omitted field stops affecting equality.
        /// </summary>
        public override int GetHashCode()
        {
            // Changing any property after the instance is stored as a dictionary key or hash-set
            // entry strands it under its old hash.
            HashCode hashCode = HashCode.Start;
            hashCode = hashCode.Hash(Tipo_par);
            hashCode = hashCode.Hash(Descricao_par);
            hashCode = hashCode.Hash(AtInat_par);
            hashCode = hashCode.Hash(DataCad_par);
            hashCode = hashCode.Hash(TipoPara_par);
            hashCode = hashCode.Hash(UsrCad_par);
            hashCode = hashCode.Hash(CategParc_par);
            hashCode = hashCode.Hash(ForaIRPF_par);
            hashCode = hashCode.Hash(DesconsiderarNoDescQuitacao_par);
            hashCode = hashCode.Hash(DesconsiderarNoEnvioPorEmail_par);
            hashCode = hashCode.Hash(DesconsiderarNoRateioCobranca_par);
            hashCode = hashCode.Hash(CategMovFin_par);
            hashCode = hashCode.Hash(Financiamento_par);
            hashCode = hashCode.Hash(Cap_par);
            hashCode = hashCode.Hash(TipoSerie_par);
            hashCode = hashCode.Hash(AplicarCurvaObra_par);
            return (int)hashCode;
        }

    }
}
