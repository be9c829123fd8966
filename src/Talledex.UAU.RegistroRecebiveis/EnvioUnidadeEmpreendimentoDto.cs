/*
 * Describes one unit within a tower or block as an IRequisicaoCerc request on the route "unidade",
 * the same route GetUnidadeEmpreendimentoDto returns. Here the size, ideal fraction, floor and
 * count fields are typed numbers. The Get counterpart holds several of them (tipoImovel,
 * fracaoIdealTipo, fracaoIdeal, pavimento, quantidadeGaragensPrivativas) as strings.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class EnvioUnidadeEmpreendimentoDto : IEnvioUnidadeEmpreendimentoDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string referenciaExternaProjeto { get; set; }
		public string identificadorQuadraTorre { get; set; }
		public string identificadorUnidade { get; set; }
		/// <summary>
		/// The only nullable number in this type; the other ints and decimals read 0 while unset.
		/// </summary>
		public int? tipoImovel { get; set; }
		public int fracaoIdealTipo { get; set; }
		public decimal fracaoIdeal { get; set; }
		public decimal metragemTotal { get; set; }
		public decimal metragemUtil { get; set; }
        public int pavimento { get; set; }
        public int quantidadeGaragensPrivativas { get; set; }
        public decimal precoM2 { get; set; }
		public string dataTabela { get; set; }
		public string identificacaoOnus { get; set; }
		public string statusUnidade { get; set; }
		public string classificacaoDirecionamentoUnidade { get; set; }
		public string idSpe { get; set; }
		/// <summary>
		/// empresa, produto and personalizacao are integer keys that travel with the string
		/// references.
		/// </summary>
		public int empresa { get; set; }
		public int produto { get; set; }
		public int personalizacao { get; set; }
        public int quantidadeDormitorios { get; set; }

        public override string ToString()
        {
            // Throws NullReferenceException while referenciaExternaProjeto is null.
            return referenciaExternaProjeto.ToString();
        }

        public string ObterNomeRota()
        {
            return "unidade";
        }
	}
}
