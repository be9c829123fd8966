/*
 * Describes one charging pattern of a company: its number and description, bank number and
 * account, and the Cbc bank, charge type and carteira. The eight-argument constructor maps padrao
 * to Num_pcb and banco to NumeroBanco_pcb; codes stay int, while account and carteira stay
 * strings, so whatever text is given, leading zeros included, is kept as is.
 */
using Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao;

namespace Talledex.UAU.ConfigInadimplencia.DTOs.Regras.Participacao
{
    public class PadraoCobrancaDTO : IPadraoCobrancaDTO
    {
        public int Empresa_pcb { get; set; }
        public int Num_pcb { get; set; }
        public string Descr_pcb { get; set; }
        public int NumeroBanco_pcb { get; set; }
        public string ContaBanco_pcb { get; set; }
        public int BancoCbc_pcb { get; set; }
        public int TipoCobrancaCbc_pcb { get; set; }
        public string CarteiraCbc_pcb { get; set; }

        public PadraoCobrancaDTO(){ }

        public PadraoCobrancaDTO(int empresa, int padrao, string descPadrao, int banco, string conta, int bancoCbc, int tipoCobrancaCbc, string carteiraCbc)
        {
            Empresa_pcb = empresa;
            Num_pcb = padrao;
            Descr_pcb = descPadrao;
            NumeroBanco_pcb = banco;
            ContaBanco_pcb = conta;
            BancoCbc_pcb = bancoCbc;
            TipoCobrancaCbc_pcb = tipoCobrancaCbc;
            CarteiraCbc_pcb = carteiraCbc;
        }
    }
}
