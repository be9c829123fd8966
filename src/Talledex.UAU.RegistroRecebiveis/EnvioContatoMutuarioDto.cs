/*
 * Carries one borrower contact (type, value and id, keyed by cpfCnpj and codPes) as an
 * IRequisicaoCerc request, on the same route that GetContatoMutuarioDto returns.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class EnvioContatoMutuarioDto : IEnvioContatoMutuarioDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string idContato { get; set; }
		public string cpfCnpj { get; set; }
		public string tipoContato { get; set; }
		public string contato { get; set; }
		public int codPes { get; set; }

        public override string ToString()
        {
            // Calling ToString on cpfCnpj throws NullReferenceException while that property is
            // unset.
            return cpfCnpj.ToString();
        }

        public string ObterNomeRota()
        {
            return "mutuario/dadoscontato";
        }
    }
}
