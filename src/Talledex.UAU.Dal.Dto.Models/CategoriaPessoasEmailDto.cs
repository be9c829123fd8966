/*
 * Pairs a person-category code with its description; equality and hashing both rest on those two
 * strings, so copies loaded separately with the same values match.
 */
using System;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Helpers.Estruturas;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class CategoriaPessoasEmailDto: ICategoriaPessoasEmailDto
    {
        public string codigo_cger { get; set; }
        public string Desc_cger { get; set; }

        #region Implementation of Profile IDataBase

        public override bool Equals(object obj)
        {
            return Equals(obj as ICategoriaPessoasEmailDto);
        }

        /// <summary>
        /// Null or foreign types give false. Otherwise, the code and the description are compared.
        /// </summary>
        public bool Equals(ICategoriaPessoasEmailDto other)
        {
            if (other is null)
                return false;
            return codigo_cger == other.codigo_cger
                && Desc_cger == other.Desc_cger;
        }

        /// <summary>
        /// Uses the same two fields as Equals, so equal instances hash alike; don't change them
        /// while the object is a key in a hash set or dictionary.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(codigo_cger)
                .Hash(Desc_cger)
                .GetHashCode();
        }

        /// <summary>
        /// Explicit implementation, so callers going through IDataBase get the runtime class.
        /// </summary>
        Type IDataBase.GetType() => GetType();

        #endregion
    }
}
