/*
 * Equals(object) forwards through an as cast to the typed Equals, and GetHashCode reads the same
 * five properties in the same order, so the two stay consistent.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Employee person record. Equality compares code, name, CPF, and registration number and
    /// company.
    /// </summary>
    public class PessoasFuncionarioDto : IEquatable<IPessoasFuncionarioDto>, IPessoasFuncionarioDto
    {
        public int Cod_pes { get; set; }
        public string Nome_pes { get; set; }
        public int Num_capRH { get; set; }
        public int Empresa_CapRH { get; set; }
        public string Cpf_pes { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IPessoasFuncionarioDto);
        }

        public bool Equals(IPessoasFuncionarioDto other)
        {
            if (other == null)
            {
                return false;
            }
            // Cpf_pes is compared as a plain string, so the same number written with and without
            // punctuation gives two unequal records.
            return Cod_pes == other.Cod_pes
                && Nome_pes == other.Nome_pes
                && Cpf_pes == other.Cpf_pes
                && Num_capRH == other.Num_capRH
                && Empresa_CapRH == other.Empresa_CapRH;
        }

        public override int GetHashCode()
        {
            // Cpf_pes is hashed before Num_capRH, matching Equals rather than the declaration
            // order; any property added to Equals must be added here too.
            return HashCode.Start
                        .Hash(Cod_pes)
                        .Hash(Nome_pes)
                        .Hash(Cpf_pes)
                        .Hash(Num_capRH)
                        .Hash(Empresa_CapRH);
        }
    }
}
