/*
 * Holds a person's code, name, email and phone. Equals(object) forwards through an as cast, so an
 * object that doesn't implement IPessoasEmailDto yields false. The typed Equals and GetHashCode
 * use the same four properties, keeping equal instances in the same hash bucket.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class PessoasEmailDto : IEquatable<IPessoasEmailDto>, IPessoasEmailDto
    {
        public int Cod_pes { get; set; }
        public string Nome_pes { get; set; }
        public string Email_pes { get; set; }
        public string Fone_tel { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IPessoasEmailDto);
        }

        public bool Equals(IPessoasEmailDto other)
        {
            if (other == null)
            {
                return false;
            }
            // Strings compare ordinally, so two emails that differ only in letter case are
            // unequal.
            return Cod_pes == other.Cod_pes
                && Nome_pes == other.Nome_pes
                && Email_pes == other.Email_pes
                && Fone_tel == other.Fone_tel;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(Cod_pes)
                        .Hash(Nome_pes)
                        .Hash(Email_pes)
                        .Hash(Fone_tel);
        }
    }
}
