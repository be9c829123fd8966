/*
 * Describes one bank account, with bank, branch, account and check digits, plus the billing
 * agreement of a company (cnpj, razaoSocial). It is sent as an IRequisicaoCerc request on the
 * route "domiciliobancario".
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class EnvioDomicilioBancarioDto : IEnvioDomicilioBancarioDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string cnpj { get; set; }
		public string razaoSocial { get; set; }
		public string referenciaExterna { get; set; }
		public string banco { get; set; }
		public string agencia { get; set; }
		public string dvAgencia { get; set; }
		public string conta { get; set; }
		public string dvConta { get; set; }
		public string convenioCobranca { get; set; }
		public string codigoCedente { get; set; }
		public string justificativa { get; set; }
        public string idSpe { get; set; }
        /// <summary>
        /// idPadraoCobranca and idEmpresa are the only integer fields; every bank detail, check
        /// digits included, is a string.
        /// </summary>
        public int idPadraoCobranca { get; set; }
        public int idEmpresa { get; set; }

        public override string ToString()
        {
            // Throws NullReferenceException while referenciaExterna is null, because ToString is
            // called on it directly.
            return referenciaExterna.ToString();
        }

        public string ObterNomeRota()
        {
            return "domiciliobancario";
        }
    }
}
