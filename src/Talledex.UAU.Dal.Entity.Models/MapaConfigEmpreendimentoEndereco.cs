/*
 * Represents one MapaConfigEmpreendimentoEndereco row with value equality over all seven of its
 * properties. Equals(object) casts to the interface and defers to the typed Equals, and
 * GetHashCode hashes the same seven values in the order Equals lists them.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    [Table("MapaConfigEmpreendimentoEndereco")]
    [DataContract]
    public class MapaConfigEmpreendimentoEndereco : IEquatable<IMapaConfigEmpreendimentoEndereco>,
                                                    IMapaConfigEmpreendimentoEndereco
    {   
        [Key]
        public long Num_mcee { get; set; }

        public long NumConfigEmp_mcee { get; set; }

        public int NumLogradouro_mcee { get; set; }

        public int NumBairro_mcee { get; set; }

        public int NumCidade_mcee { get; set; }

        /// <summary>
        /// NumeroEnd_mcee is a string, not a number, so "12" and "012" count as different addresses
        /// in Equals.
        /// </summary>
        public string NumeroEnd_mcee { get; set; }

        public string Complemento_mcee { get; set; }

        public override bool Equals(object obj)
        {
            // Returns false when obj is null or does not implement
            // IMapaConfigEmpreendimentoEndereco, because the cast then gives null.
            return Equals(obj as IMapaConfigEmpreendimentoEndereco);
        }

        /// <summary>
        /// Two records are equal when the seven fields hashed in GetHashCode all match.
        /// </summary>
        public bool Equals(IMapaConfigEmpreendimentoEndereco other)
        {
            if (other is null)
                return false;

            // The key Num_mcee is compared too, so two rows with the same address data but
            // different keys are not equal.
            return Complemento_mcee == other.Complemento_mcee
                && NumBairro_mcee == other.NumBairro_mcee
                && NumCidade_mcee == other.NumCidade_mcee
                && NumConfigEmp_mcee == other.NumConfigEmp_mcee
                && NumeroEnd_mcee == other.NumeroEnd_mcee
                && NumLogradouro_mcee == other.NumLogradouro_mcee
                && Num_mcee == other.Num_mcee;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(Complemento_mcee)
                .Hash(NumBairro_mcee)
                .Hash(NumCidade_mcee)
                .Hash(NumConfigEmp_mcee)
                .Hash(NumeroEnd_mcee)
                .Hash(NumLogradouro_mcee)
                .Hash(Num_mcee);
        }
    }
}
