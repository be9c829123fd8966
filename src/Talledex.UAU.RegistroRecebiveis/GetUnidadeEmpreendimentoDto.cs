/*
 * Mirrors EnvioUnidadeEmpreendimentoDto on the same route "unidade", but types several fields
 * differently. tipoImovel, fracaoIdealTipo, fracaoIdeal, pavimento and
 * quantidadeGaragensPrivativas are strings here. Metragem, precoM2, quantidadeDormitorios and the
 * integer keys keep their number types.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class GetUnidadeEmpreendimentoDto : IGetUnidadeEmpreendimentoDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string referenciaExternaProjeto { get; set; }
		public string identificadorQuadraTorre { get; set; }
		public string identificadorUnidade { get; set; }
		/// <summary>
		/// A string here against int? in EnvioUnidadeEmpreendimentoDto, so moving values between
		/// the two types needs explicit conversion.
		/// </summary>
		public string tipoImovel { get; set; }
		public string fracaoIdealTipo { get; set; }
		public string fracaoIdeal { get; set; }
		public decimal metragemTotal { get; set; }
		public decimal metragemUtil { get; set; }
		public string pavimento { get; set; }
		public string quantidadeGaragensPrivativas { get; set; }
		/// <summary>
		/// Stays an int, and reads 0 while unset, unlike the string-typed counts beside it.
		/// </summary>
		public int quantidadeDormitorios { get; set; }
		public decimal precoM2 { get; set; }
		public string dataTabela { get; set; }
		public string identificacaoOnus { get; set; }
		public string statusUnidade { get; set; }
		public string classificacaoDirecionamentoUnidade { get; set; }
		public string idSpe {get;set;}
		public int empresa {get;set;}
		public int produto {get;set;}
		public int personalizacao {get;set;}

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
