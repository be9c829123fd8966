/*
 * Defines two small records for instalment types: ParcelaDto pairs a type code with its
 * description, and ParcelasTipoEmpreendimentoDto ties a type code and description to a numeric
 * configuration. Each class forwards Equals(object) through an as cast to its typed Equals and
 * hashes exactly the fields that method compares, so equal values share a hash.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Instalment type code and description. Equality compares both fields.
    /// </summary>
    public class ParcelaDto : IEquatable<IParcelasDto>, IParcelasDto
    {

        public string Tipo_par { get; set; }
        public string Descricao_par { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelasDto);
        }

        /// <summary>
        /// A null other returns false; otherwise both fields are compared.
        /// </summary>
        public bool Equals(IParcelasDto other)
        {
            if (other == null)
            {
                return false;
            }
            return Tipo_par == other.Tipo_par
                && Descricao_par == other.Descricao_par;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                      .Hash(Tipo_par)
                      .Hash(Descricao_par);
        }
    }

    /// <summary>
    /// Equality and hash use all three properties, so two rows with type "A" and the same
    /// description but configurations 1 and 2 are unequal.
    /// </summary>
    public class ParcelasTipoEmpreendimentoDto : IEquatable<IParcelasTipoEmpreendimentoDto>, IParcelasTipoEmpreendimentoDto
    {
        public long NumConfigEmpreendimento_mcep { get; set; }
        public string TipoPar_mcep { get; set; }
        public string Descricao_par { get; set; }

        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelasTipoEmpreendimentoDto);
        }

        public bool Equals(IParcelasTipoEmpreendimentoDto other)
        {
            if (other == null)
            {
                return false;
            }
            // The long configuration number is compared first, so a mismatch there short-circuits
            // before either string comparison.
            return NumConfigEmpreendimento_mcep == other.NumConfigEmpreendimento_mcep
                && TipoPar_mcep == other.TipoPar_mcep
                && Descricao_par == other.Descricao_par;
        }

        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(NumConfigEmpreendimento_mcep)
                        .Hash(TipoPar_mcep)
                        .Hash(Descricao_par);
        }
    }
}
