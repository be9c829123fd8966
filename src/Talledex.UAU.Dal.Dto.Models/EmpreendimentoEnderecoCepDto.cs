/*
 * Holds one address row read from LogBairro: postal code, street, district, city and state texts
 * beside their numeric codes. Equality is by value. Equals(object) narrows to the interface,
 * Equals(interface) compares all twelve properties, and GetHashCode folds them through the helper
 * hash. Every property is settable, so the hash reflects the values current at each call.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Maps to the LogBairro table through the Dapper Table attribute; equality compares the
    /// properties hashed below.
    /// </summary>
    [Table("LogBairro")]
    [DataContract]
    public class EmpreendimentoEnderecoCepDto : IEquatable<IEmpreendimentoEnderecoCepDto>, IEmpreendimentoEnderecoCepDto
    {
        #region "Propriedades"

        public string Cep { get; set; }
        public string Logradouro { get; set; }
        public int NumLogradouro { get; set; }
        public string Bairro { get; set; }
        public int NumBairro { get; set; }
        public string Cidade { get; set; }
        public int NumCidade { get; set; }
        public string NumEndereco { get; set; }
        public string Complemento { get; set; }
        public string Uf { get; set; }
        public long NumMcee { get; set; }
        public int NumPcb { get; set; }
        #endregion

        #region "Equatables"

        /// <summary>
        /// The as cast yields null for any object that does not implement the interface, so such
        /// objects, like null itself, compare unequal.
        /// </summary>
        public override bool Equals(object obj) => Equals(obj as IEmpreendimentoEnderecoCepDto);
        /// <summary>
        /// The argument may be any implementation of the interface, not only this class. String
        /// properties use C# string ==, an ordinal, case-sensitive comparison, so two null strings
        /// are equal but "Centro" and "CENTRO" are not.
        /// </summary>
        public bool Equals(IEmpreendimentoEnderecoCepDto other)
        {
            if (other is null)
                return false;
            // Compares every property that GetHashCode combines (NumEndereco, hashed twice there,
            // is compared once).
            return Cep == other.Cep
                && Bairro == other.Bairro
                && NumBairro == other.NumBairro
                && Cidade == other.Cidade
                && NumCidade == other.NumCidade
                && NumMcee == other.NumMcee
                && NumPcb == other.NumPcb
                && Complemento == other.Complemento
                && NumEndereco == other.NumEndereco
                && Logradouro == other.Logradouro
                && NumLogradouro == other.NumLogradouro
                && Uf == other.Uf;
        }

        /// <summary>
        /// The result changes whenever any property changes, so an instance must not be altered
        /// while it is a dictionary key or a member of a hash set.
        /// </summary>
        public override int GetHashCode()
        {
            var hash = HashCode.Start;
            hash = hash.Hash(Cep);
            hash = hash.Hash(Bairro);
            hash = hash.Hash(NumBairro);
            hash = hash.Hash(Cidade);
            hash = hash.Hash(NumCidade);
            hash = hash.Hash(NumMcee);
            hash = hash.Hash(NumPcb);
            hash = hash.Hash(Complemento);
            hash = hash.Hash(NumEndereco);
            hash = hash.Hash(Logradouro);
            hash = hash.Hash(NumLogradouro);
            hash = hash.Hash(NumEndereco);
            hash = hash.Hash(Uf);
            return (int)hash;
        }
        #endregion
    }
}
