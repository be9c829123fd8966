/*
 * Holds the personal data of one borrower as an IRequisicaoCerc request on the route
 * "mutuario/dadospessoais". This covers the person type, name, tax id, address, ID document, civil
 * status, spouse and legal guardian. Contact details travel separately in EnvioContatoMutuarioDto,
 * and the link to a contract in EnvioVinculoMutuarioContratoDto. All three carry cpfCnpj and
 * codPes.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class EnvioMutuarioDto : IEnvioMutuarioDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string tipoPessoa { get; set; }
		public string nomeRazaoSocial { get; set; }
		public string cpfCnpj { get; set; }
		public string cep { get; set; }
		public string logradouro { get; set; }
		public string numero { get; set; }
		public string complemento { get; set; }
		public string naturalidade { get; set; }
		public string rgEstado { get; set; }
		public string rgOrgao { get; set; }
		public string profissao { get; set; }
		public string estadoCivil { get; set; }
		public string cpfConjuge { get; set; }
		public string nomeResponsavelLegal { get; set; }
		public string cpfResponsavelLegal { get; set; }
		public string tipoResponsavelLegal { get; set; }
		/// <summary>
		/// dataNascimento, dataCasamento and rgDataExpedicao are strings, so this type neither
		/// parses nor checks them.
		/// </summary>
		public string dataNascimento { get; set; }
		public string rg { get; set; }
		public string dataCasamento { get; set; }
		public string documentoDi { get; set; }
		public string rgDataExpedicao { get; set; }
		public int codPes { get; set; }

        public override string ToString()
        {
            // Throws NullReferenceException while cpfCnpj is null.
            return cpfCnpj.ToString();
        }

        public string ObterNomeRota()
        {
            return "mutuario/dadospessoais";
        }
    }
}
