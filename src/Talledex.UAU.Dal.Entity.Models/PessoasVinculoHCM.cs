using System;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Entity;
namespace Talledex.UAU.Dal.Entity.Models
{
    /// <summary>
    /// Link of a person to an HCM employee record, keyed by company, type and registration number.
    /// </summary>
    public class PessoasVinculoHCM : IPessoasVinculoHCM
    {
        public int Num_pvh { get; set; }
        public int CodPes_pvh { get; set; }
        public int EmpresaHCM_pvh { get; set; }
        public int TipoHCM_pvh { get; set; }
        public int NumCadHCM_pvh { get; set; }
        public string UsrAlteracao_pvh { get; set; }
        public DateTime DtAlteracao_pvh { get; set; }

        /// <summary>
        /// Retorna um valor que indica se o objeto atual é igual a outro objeto do mesmo tipo.
        /// </summary>
        /// <param name="other">Um objeto a ser comparado com este objeto.</param>
        /// <returns>true se o objeto atual for igual ao parâmetro <paramref name="other" />; caso contrário, false.</returns>
        public bool Equals(IPessoasVinculoHCM other)
        {
            if (((object)other) == null) return false;
            // The audit user and date are part of equality, so the same link saved again by
            // another user compares unequal. String == compares by value and treats two nulls as
            // equal.
            return this.Num_pvh ==  other.Num_pvh &&
                   this.CodPes_pvh == other.CodPes_pvh &&
                   this.EmpresaHCM_pvh ==  other.EmpresaHCM_pvh &&
                   this.TipoHCM_pvh == other.TipoHCM_pvh &&
                   this.NumCadHCM_pvh == other.NumCadHCM_pvh &&
                   this.UsrAlteracao_pvh == other.UsrAlteracao_pvh &&
                   this.DtAlteracao_pvh == other.DtAlteracao_pvh;
        }
    }
}
