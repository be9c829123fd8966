using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;
using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Record of the TipoPagamentoEletronico table, keyed by Num_tpe. Equality covers every mapped
    /// column, so two instances with the same key but a different description or active flag are
    /// not equal.
    /// </summary>
    [Table("TipoPagamentoEletronico")]
    [DataContract]
    public class TipoPagamentoEletronico : ITipoPagamentoEletronico
    {
        /// <summary>
        /// Número
        /// </summary>
        [Key]
        [DataMember(Name = "Num_tpe")]
        public Int64 Num_tpe { get; set; }

        /// <summary>
        /// Número do Banco.
        /// </summary>
        [DataMember(Name = "NumBanco_tpe")]
        public Int32 NumBanco_tpe { get; set; }

        /// <summary>
        /// Código do Tipo de Pagamento Eletrônico.
        /// </summary>
        [DataMember(Name = "CodTipo_tpe")]
        public String CodTipo_tpe { get; set; }

        /// <summary>
        /// Descrição.
        /// </summary>
        [DataMember(Name = "DescricaoTipo_tpe")]
        public String DescricaoTipo_tpe { get; set; }

        /// <summary>
        /// Ativo/Inativo.
        /// </summary>
        [DataMember(Name = "AtInat_tpe")]
        public Boolean AtInat_tpe { get; set; }

        /// <summary>
        /// Folds all five columns, in declaration order, into one value. Equals compares the same
        /// columns, so a column added here must be added there too.
        /// </summary>
        public override int GetHashCode()
        {
            var hash = HashCode.Start;
            hash = hash.Hash(this.Num_tpe);
            hash = hash.Hash(this.NumBanco_tpe);
            hash = hash.Hash(this.CodTipo_tpe);
            hash = hash.Hash(this.DescricaoTipo_tpe);
            hash = hash.Hash(this.AtInat_tpe);
            return hash;
        }

        /// <summary>
        /// Any object that is not an ITipoPagamentoEletronico, including null, becomes null after
        /// the cast and so compares as not equal.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as ITipoPagamentoEletronico);
        }

        public bool Equals(ITipoPagamentoEletronico other)
        {
            // A null argument is never equal. The check comes first so no member is read from
            // null.
            if (other == null) return false;
            // Two records are equal when all five hashed columns match.
            return this.Num_tpe == other.Num_tpe
                && this.NumBanco_tpe == other.NumBanco_tpe
                && this.CodTipo_tpe == other.CodTipo_tpe
                && this.DescricaoTipo_tpe == other.DescricaoTipo_tpe
                && this.AtInat_tpe == other.AtInat_tpe;
        }

    }
}
