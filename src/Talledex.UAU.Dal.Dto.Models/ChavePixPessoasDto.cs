/*
 * Data-access record whose Equals(object) routes to the typed overload and whose hash covers the
 * same fields, so it can serve as a set or dictionary key.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Instant-payment key linked to a person's tax number. It compares equal by all five
    /// fields.
    /// </summary>
    public class ChavePixPessoasDto: IChavePixPessoasDto
    {
        public string cpfCnpj { get; set; }
        public string chavePix { get; set; }
        public int tipoChavePix { get; set; }
        public byte chavePixPadrao { get; set; }
        public byte ativoInativo { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IChavePixPessoasDto);
        }

        public bool Equals(IChavePixPessoasDto other)
        {
            // Any other implementation of the interface is compared by its property values rather
            // than its class, so it can equal this one.
            if (other is null)
                return false;
            return ativoInativo == other.ativoInativo
                && chavePix == other.chavePix
                && chavePixPadrao == other.chavePixPadrao
                && cpfCnpj == other.cpfCnpj
                && tipoChavePix == other.tipoChavePix;
        }

        /// <summary>
        /// The hash order differs from the declaration order but covers the same five fields as
        /// Equals; keep both lists in step when adding a field.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                .Hash(ativoInativo)
                .Hash(chavePix)
                .Hash(chavePixPadrao)
                .Hash(cpfCnpj)
                .Hash(tipoChavePix)
                .GetHashCode();
        }
    }
}
