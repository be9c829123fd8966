/*
 * Holds one row that links an instalment type to a means of receipt, a company and a project,
 * along with their descriptions and the registering user and date, and gives that row value
 * equality. Equals(object) narrows to the interface overload, which compares the same ten
 * properties that GetHashCode feeds, so rows that compare equal also hash alike.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Link between an instalment type, a means of receipt and a company and project.
    /// </summary>
    public class ParcelasMeioRecebimentoEmpresaObraDto : IEquatable<IParcelasMeioRecebimentoEmpresaObraDto>, IParcelasMeioRecebimentoEmpresaObraDto
    {
        /// <summary>
        /// Num_Pmr is compared like every other field rather than acting as a sole key, so two rows
        /// with the same number but a different description are unequal.
        /// </summary>
        public int Num_Pmr { get; set; }
        public int NumMdr_Pmr { get; set; }
        public string DescricaoMeioRecebimento { get; set; }
        public string TipoPar_Pmr { get; set; }
        public int Empresa_Pmr { get; set; }
        public string DescricaoEmpresa { get; set; }
        public string Obra_Pmr { get; set; }
        public string DescricaoObra { get; set; }
        public string UsrCad_Pmr { get; set; }
        /// <summary>
        /// DateTime == compares ticks only, so two dates with the same ticks but a different Kind
        /// still count as equal.
        /// </summary>
        public DateTime DataCad_Pmr { get; set; }

        /// <summary>
        /// DataCad_Pmr is a full DateTime, so two rows that differ only in registration time hash
        /// differently.
        /// </summary>
        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(Num_Pmr)
                        .Hash(NumMdr_Pmr)
                        .Hash(DescricaoMeioRecebimento)
                        .Hash(TipoPar_Pmr)
                        .Hash(Empresa_Pmr)
                        .Hash(DescricaoEmpresa)
                        .Hash(Obra_Pmr)
                        .Hash(DescricaoObra)
                        .Hash(UsrCad_Pmr)
                        .Hash(DataCad_Pmr);
        }

        public override bool Equals(object obj)
        {
            // Any object that implements the interface can compare equal when its ten values
            // match, not only this class.
            return Equals(obj as IParcelasMeioRecebimentoEmpresaObraDto);
        }

        /// <summary>
        /// Null other gives false. Otherwise every field hashed above is compared.
        /// </summary>
        public bool Equals(IParcelasMeioRecebimentoEmpresaObraDto other)
        {
            if (other == null)
            {
                return false;
            }
            // Strings compare by value with ==, and null equals only null. The && chain stops at
            // the first property that differs.
            return Num_Pmr == other.Num_Pmr
                && NumMdr_Pmr == other.NumMdr_Pmr
                && DescricaoMeioRecebimento == other.DescricaoMeioRecebimento
                && TipoPar_Pmr == other.TipoPar_Pmr
                && Empresa_Pmr == other.Empresa_Pmr
                && DescricaoEmpresa == other.DescricaoEmpresa
                && Obra_Pmr == other.Obra_Pmr
                && DescricaoObra == other.DescricaoObra
                && UsrCad_Pmr == other.UsrCad_Pmr
                && DataCad_Pmr == other.DataCad_Pmr;
        }
    }
}
