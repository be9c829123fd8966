/*
 * Gives the six DreDTO fields value equality. Equals(object) casts to IDreDto and delegates, so
 * any object implementing that interface can compare equal and anything else gives false.
 * GetHashCode folds the same six fields, in the same order, through HashCode.Start and Hash.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Helpers.Estruturas;
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DreDTO : IEquatable<IDreDto>, IDreDto
    {
        public int EMPRESA { get; set; }
        public string OBRA { get; set; }
        public string ITEM { get; set; }
        /// <summary>
        /// Equality uses the full DateTime, so two times of day on the same date are unequal.
        /// </summary>
        public DateTime DATA_PAGAMENTO { get; set; }
        public string CAP { get; set; }
        public string Desc_cger { get; set; }

        /// <summary>
        /// obj as IDreDto gives null for unrelated types, and the typed Equals turns that into
        /// false.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as IDreDto);
        }

        /// <summary>
        /// Equality is decided by comparing every field hashed below.
        /// </summary>
        public bool Equals(IDreDto other)
        {
            // Verifique se o objeto recebido é vazio
            if (other == null)
                return false;

            // Compare os valores
            return EMPRESA == other.EMPRESA
                && OBRA == other.OBRA
                && ITEM == other.ITEM
                && DATA_PAGAMENTO == other.DATA_PAGAMENTO
                && CAP == other.CAP
                && Desc_cger == other.Desc_cger;
        }

        public override int GetHashCode()
        {
            // Each step reassigns the result of Hash, so dropping an assignment would leave that
            // field out. The HashCode value is converted to int on return.
            HashCode hash = HashCode.Start;
            hash = hash.Hash(EMPRESA);
            hash = hash.Hash(OBRA);
            hash = hash.Hash(ITEM);
            hash = hash.Hash(DATA_PAGAMENTO);
            hash = hash.Hash(CAP);
            hash = hash.Hash(Desc_cger);

            return hash;
        }
    }
}
