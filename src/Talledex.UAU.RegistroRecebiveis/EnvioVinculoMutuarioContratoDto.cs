/*
 * Links one borrower (cpfCnpj, codPes) to one contract of a project, with a
 * financial-responsibility flag and the percentage assigned to the client. It is sent as an
 * IRequisicaoCerc request on the route "vinculomutuariocontrato". Unlike the other Envio DTOs, it
 * has no tipoOperacao.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class EnvioVinculoMutuarioContratoDto : IEnvioVinculoMutuarioContratoDto, IRequisicaoCerc {
		public string referenciaExternaProjeto { get; set; }
		public string referenciaExternaContrato { get; set; }
		public string cpfCnpj { get; set; }
		public string responsavelFinanceiro { get; set; }
		public decimal percentualAtribuidoCliente { get; set; }
		public string idSpe { get; set; }
		public int codPes { get; set; }

        public override string ToString()
        {
            // Throws NullReferenceException while referenciaExternaProjeto is null.
            return referenciaExternaProjeto.ToString();
        }

        public string ObterNomeRota()
        {
            return "vinculomutuariocontrato";
        }
    }
}
