/*
 * Holds an instalment type row with descriptions, category codes, flags and registration user and
 * date. Equals(object) forwards through an as cast to the typed Equals. That method first rejects
 * null, then rejects any other whose hash differs, and compares all eighteen fields only when the
 * other is this same class. GetHashCode feeds those same eighteen fields, so instances equal field
 * by field share a hash.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ParcelasCatMovFinCAPDto : IEquatable<IParcelasCatMovFinCAPDto>, IParcelasCatMovFinCAPDto
    {
        public string Tipo_par { get; set; }
        public string Descricao_par { get; set; }
        public int AtInat_par { get; set; }
        /// <summary>
        /// Nullable date: the lifted == in Equals treats two nulls as equal and a null against any
        /// date as unequal.
        /// </summary>
        public Nullable<DateTime> DataCad_par { get; set; }
        public string TipoPara_par { get; set; }
        public string UsrCad_par { get; set; }
        public Nullable<byte> CategParc_par { get; set; }
        public string CategMovFin_par { get; set; }
        public string DescricaoCategMovFin { get; set; }
        public string Cap_par { get; set; }
        public string DescricaoCap { get; set; }
        public bool DesconsiderarNoDescQuitacao_par { get; set; }
        public bool DesconsiderarNoEnvioPorEmail_par { get; set; }
        public bool DesconsiderarNoRateioCobranca_par { get; set; }
        /// <summary>
        /// Unlike the other flags this one is nullable, so null, false and true are three distinct
        /// values for equality.
        /// </summary>
        public Nullable<bool> ForaIRPF_par { get; set; }
        public bool Financiamento_par { get; set; }
        public Nullable<byte> TipoSerie_par { get; set; }
        public bool AplicarCurvaObra_par { get; set; }

        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(Tipo_par)
                        .Hash(Descricao_par)
                        .Hash(AtInat_par)
                        .Hash(DataCad_par)
                        .Hash(TipoPara_par)
                        .Hash(UsrCad_par)
                        .Hash(CategParc_par)
                        .Hash(CategMovFin_par)
                        .Hash(DescricaoCategMovFin)
                        .Hash(Cap_par)
                        .Hash(DescricaoCap)
                        .Hash(DesconsiderarNoDescQuitacao_par)
                        .Hash(DesconsiderarNoEnvioPorEmail_par)
                        .Hash(DesconsiderarNoRateioCobranca_par)
                        .Hash(ForaIRPF_par)
                        .Hash(Financiamento_par)
                        .Hash(TipoSerie_par)
                        .Hash(AplicarCurvaObra_par);
        }

        public override bool Equals(object obj)
        {
            return Equals(obj as IParcelasCatMovFinCAPDto);
        }

        /// <summary>
        /// Equality compares the hash and, for this class, every field. A field added to the class must
        /// also be added to GetHashCode and here, or it won't affect equality.
        /// </summary>
        public bool Equals(IParcelasCatMovFinCAPDto other)
        {
            if (other == null)
            {
                return false;
            }
            // The explicit cast requires other to implement IDataBase; if it doesn't, the cast
            // throws InvalidCastException instead of returning false. A hash mismatch ends the
            // check here without comparing any field.
            if (this.GetHashCode() != ((IDataBase)other).GetHashCode())
            {
                return false;
            }
            // For any other implementation of the interface the next line returns true, so
            // matching hashes alone make it equal and its field values are never compared.
            var o = other as ParcelasCatMovFinCAPDto;
            if (o == null)
            {
                return true;
            }
            // Reached only for another ParcelasCatMovFinCAPDto with an equal hash; this
            // field-by-field check tells apart rows whose hashes collide.
            return Tipo_par == o.Tipo_par
                && Descricao_par == o.Descricao_par
                && AtInat_par == o.AtInat_par
                && DataCad_par == o.DataCad_par
                && TipoPara_par == o.TipoPara_par
                && UsrCad_par == o.UsrCad_par
                && CategParc_par == o.CategParc_par
                && CategMovFin_par == o.CategMovFin_par
                && DescricaoCategMovFin == o.DescricaoCategMovFin
                && Cap_par == o.Cap_par
                && DescricaoCap == o.DescricaoCap
                && DesconsiderarNoDescQuitacao_par == o.DesconsiderarNoDescQuitacao_par
                && DesconsiderarNoEnvioPorEmail_par == o.DesconsiderarNoEnvioPorEmail_par
                && DesconsiderarNoRateioCobranca_par == o.DesconsiderarNoRateioCobranca_par
                && ForaIRPF_par == o.ForaIRPF_par
                && Financiamento_par == o.Financiamento_par
                && TipoSerie_par == o.TipoSerie_par
                && AplicarCurvaObra_par == o.AplicarCurvaObra_par;
        }
    }
}
