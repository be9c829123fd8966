/*
 * Holds one billing default row linking a company, a project and a bank account, with descriptions
 * and the user and date of registration. GetHashCode and the typed Equals read the same fourteen
 * properties, so instances with equal values share a hash and compare equal, and Equals(object)
 * forwards to the typed overload. Every property is settable, so changing one after the instance
 * is stored in a hashed set or used as a dictionary key changes its hash.
 */
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Estruturas;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Billing default for a company, project and bank account. Equality compares all fields,
    /// descriptions and the audit user and date included.
    /// </summary>
    public class PadraoCobrancaEmpresaObraCCorrenteDto : IEquatable<IPadraoCobrancaEmpresaObraCCorrenteDto>, IPadraoCobrancaEmpresaObraCCorrenteDto
    {
        public int NumPcb_pot { get; set; }
        public string Obra_pot { get; set; }
        public string DescricaoObra { get; set; }
        public string TipoParc_pot { get; set; }
        public string DescricaoPadraoCobranca { get; set; }
        public int Numero_banco { get; set; }
        public string Agencia_banco { get; set; }
        public string Conta_banco { get; set; }
        /// <summary>
        /// Nullable, so the lifted == in Equals treats two nulls as equal and a null as different
        /// from any value.
        /// </summary>
        public Nullable<int> TipoCobrancaCbc { get; set; }
        public string CarteiraCbc { get; set; }
        public int Empresa_pot { get; set; }
        public string DescricaoEmpresa { get; set; }
        public string UsrCad_pot { get; set; }
        /// <summary>
        /// DateTime == compares ticks only, so two dates with the same ticks but a different Kind
        /// still count as equal.
        /// </summary>
        public DateTime DataCad_pot { get; set; }

        public override int GetHashCode()
        {
            return HashCode.Start
                        .Hash(NumPcb_pot)
                        .Hash(Obra_pot)
                        .Hash(DescricaoObra)
                        .Hash(TipoParc_pot)
                        .Hash(DescricaoPadraoCobranca)
                        .Hash(Numero_banco)
                        .Hash(Agencia_banco)
                        .Hash(Conta_banco)
                        .Hash(TipoCobrancaCbc)
                        .Hash(CarteiraCbc)
                        .Hash(Empresa_pot)
                        .Hash(DescricaoEmpresa)
                        .Hash(UsrCad_pot)
                        .Hash(DataCad_pot);
        }

        public override bool Equals(object obj)
        {
            // The as cast turns any object that doesn't implement the interface into null, which
            // the typed overload rejects; an instance of another class implementing the interface
            // can still be equal.
            return Equals(obj as IPadraoCobrancaEmpresaObraCCorrenteDto);
        }

        /// <summary>
        /// Null other returns false. Otherwise every field hashed above is compared.
        /// </summary>
        public bool Equals(IPadraoCobrancaEmpresaObraCCorrenteDto other)
        {
            if (other == null)
            {
                return false;
            }
            // Strings use ordinal, case-sensitive ==, where two null strings are equal, so an
            // Obra_pot of "A1" and one of "a1" differ.
            return NumPcb_pot == other.NumPcb_pot
                && Obra_pot == other.Obra_pot
                && DescricaoObra == other.DescricaoObra
                && TipoParc_pot == other.TipoParc_pot
                && DescricaoPadraoCobranca == other.DescricaoPadraoCobranca
                && Numero_banco == other.Numero_banco
                && Agencia_banco == other.Agencia_banco
                && Conta_banco == other.Conta_banco
                && TipoCobrancaCbc == other.TipoCobrancaCbc
                && CarteiraCbc == other.CarteiraCbc
                && Empresa_pot == other.Empresa_pot
                && DescricaoEmpresa == other.DescricaoEmpresa
                && UsrCad_pot == other.UsrCad_pot
                && DataCad_pot == other.DataCad_pot;
        }
    }
}
