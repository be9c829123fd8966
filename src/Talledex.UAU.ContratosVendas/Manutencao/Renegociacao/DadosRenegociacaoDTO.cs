/*
 * Carries the company, work (Obra) and sale numbers of a contract under maintenance, together with
 * an approval flag, set either property by property or all at once.
 */
using Talledex.UAU.ContratosVendas.Interfaces.Manutencao;

namespace Talledex.UAU.ContratosVendas.Manutencao.Renegociacao
{
    public class DadosRenegociacaoDTO : IDadosRenegociacaoDTO
    {
        public bool AprovarManutencao { get; set; }
        public short Empresa { get; set; }
        public string Obra { get; set; }
        public int Venda { get; set; }
        /// <summary>
        /// Leaves AprovarManutencao false, Empresa and Venda zero and Obra null until they are
        /// assigned.
        /// </summary>
        public DadosRenegociacaoDTO(){ }
        public DadosRenegociacaoDTO(bool aprovaManutencao, short empresa, string obra, int venda)
        {
            AprovarManutencao = aprovaManutencao;
            Empresa = empresa;
            Obra = obra;
            Venda = venda;
        }
    }
}
