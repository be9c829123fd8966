/*
 * Holds one borrower's personal data in a shorter form than EnvioMutuarioDto, with nome instead of
 * nomeRazaoSocial and no legal-guardian fields. The borrower's contacts are nested in a list. It
 * is an IRequisicaoCerc request on the route "mutuario", the parent of both Envio borrower routes.
 */
using System.Collections.Generic;
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class GetMutuarioDto : IGetMutuarioDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string cep { get; set; }
		public string complemento { get; set; }
		/// <summary>
		/// Nests GetContatoMutuarioDto entries; the list is not created here, so it stays null
		/// until something assigns it.
		/// </summary>
		public List<GetContatoMutuarioDto> contatos { get; set; }
		public string cpfCnpj { get; set; }
		public string cpfConjuge { get; set; }
		public string dataNascimento { get; set; }
		public string estadoCivil { get; set; }
		public string logradouro { get; set; }
		public string nome { get; set; }
		public string numero { get; set; }
		public string profissao { get; set; }
		public string rg { get; set; }
		public string rgDataExpedicao { get; set; }
		public string rgOrgao { get; set; }
		public string tipoPessoa { get; set; }

        public override string ToString()
        {
            // Throws NullReferenceException while cpfCnpj is null.
            return cpfCnpj.ToString();
        }

        public string ObterNomeRota()
        {
            return "mutuario";
        }
    }
}
