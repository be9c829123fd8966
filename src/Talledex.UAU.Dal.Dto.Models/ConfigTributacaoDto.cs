/*
 * Holds four values and gives them value equality through the interface Equals, with a hash built
 * from the same fields.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ConfigTributacaoDto : IConfigTributacaoDto
    {
        public int Num_cspc { get; set; }
        
        public string Descricao_cspc { get; set; }
        
        public short EmpresaEscr_cspc { get; set; }
        
        public byte Tributacao_cspc { get; set; }

        public bool Equals(IConfigTributacaoDto other)
        {
            return other != null &&
               this.Num_cspc == other.Num_cspc &&
               this.Descricao_cspc == other.Descricao_cspc &&
               this.EmpresaEscr_cspc == other.EmpresaEscr_cspc &&
               this.Tributacao_cspc == other.Tributacao_cspc;
        }

        public override int GetHashCode()
        {
            // XORs the hashes of the four fields compared in Equals, and a null Descricao_cspc
            // contributes 0, so equal instances always hash alike.
            return Num_cspc.GetHashCode() ^ (Descricao_cspc == null ? 0 : Descricao_cspc.GetHashCode()) ^ EmpresaEscr_cspc.GetHashCode() ^ Tributacao_cspc.GetHashCode();
        }
    }
}
