/*
 * Gathers the registration data of one real-estate development as an IRequisicaoCerc request on
 * the route "empreendimento". This covers the land-registry numbers, the responsible contact, the
 * address, incorporation and patrimony data, the partner validation, the descriptive text and the
 * maintenance status. Apart from quantidadeQuadrasTorres and idConfigEmpreendimento, every field
 * is a string. So dates, flags such as manutencaoEmpreendimentoFinalizada and numeric codes are
 * all passed through as text, with no format check in this type.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class EnvioEmpreendimentoDto : IEnvioEmpreendimentoDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string referenciaExternaProjeto { get; set; }
		public string idSpe { get; set; }
        public string cns { get; set; }
        public string numeroMatricula { get; set; }
        public string dd { get; set; }
        public string razaoSocial { get; set; }
        public string nomeComercial { get; set; }
        public string dataAtualizacao { get; set; }
        public string cpfResponsavel { get; set; }
        public string nomeContato { get; set; }
        public string email { get; set; }
        public string celular { get; set; }
        public string cep { get; set; }
        public string logradouro { get; set; }
        public string numero { get; set; }
        public string complemento { get; set; }
        public string desenvolvedorImobiliario { get; set; }
        public string uso { get; set; }
        public string tipoImplantacao { get; set; }
        public string registroIncorporacao { get; set; }
        public string ri { get; set; }
        public string dataIncorporacao { get; set; }
		public string patrimonio { get; set; }
		public string averbacao { get; set; }
		public string dataPatrimonio { get; set; }
		public string domicilioBancario { get; set; }
		/// <summary>
		/// An int, so it reads 0 while unset rather than null; a missing value looks the same as a
		/// development with no towers or blocks.
		/// </summary>
		public int quantidadeQuadrasTorres { get; set; }
		public string avaliacao { get; set; }
		public string parceirosValidacao { get; set; }
		public string cnpjParceiroValidacao { get; set; }
		public string contexto { get; set; }
		public string linkGoogleMaps { get; set; }
		public string descricao { get; set; }
		public string areasComuns { get; set; }
		public string urlSiteEmpreendimento { get; set; }
		public string manutencaoEmpreendimentoFinalizada { get; set; }
        /// <summary>
        /// mesReferencia is a string with no format enforced here, like every other date-like field
        /// in this type.
        /// </summary>
        public string mesReferencia { get; set; }
        public int idConfigEmpreendimento { get; set; }

        public override string ToString()
        {
            // Returns the reference itself without calling ToString, so unlike the sibling DTOs it
            // gives null instead of throwing while referenciaExternaProjeto is unset.
            return referenciaExternaProjeto;
        }

        public string ObterNomeRota()
        {
            return "empreendimento";
        }
    }
}
