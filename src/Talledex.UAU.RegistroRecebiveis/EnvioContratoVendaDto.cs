/*
 * Holds one sales contract as an IRequisicaoCerc request on the route "contrato". The contract is
 * tied to its project, tower or block and unit by string references, and to internal records by
 * the empresa, obra and venda keys. It also carries the late-payment rates, the amortisation
 * settings and the cancellation data. Every date in it is a string.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class EnvioContratoVendaDto : IEnvioContratoVendaDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string referenciaExternaProjeto { get; set; }
		public string referenciaExternaContrato { get; set; }
		public string quadraTorre { get; set; }
		public string unidade { get; set; }
		public decimal porcentagemMoraMes { get; set; }
		public decimal porcentagemMulta { get; set; }
		/// <summary>
		/// dataAssinatura, like dataDistrato, is a plain string, so this type checks neither its
		/// format nor whether it is a valid date.
		/// </summary>
		public string dataAssinatura { get; set; }
		public string tipoContrato { get; set; }
		public decimal valor { get; set; }
		public string metodoAmortizacao { get; set; }
		public string indicePrecoPreObra { get; set; }
		public string indicePrecoPosObra { get; set; }
		public decimal jurosAA { get; set; }
		public string aplicacaoJuros { get; set; }
		public decimal valorDevolver { get; set; }
		public string statusContrato { get; set; }
		public string jaRenegociado { get; set; }
		public string gravameOnus { get; set; }
		public string domicilioBancario { get; set; }
		public string bloqueioFaturamentoContrato { get; set; }		
		public string idSpe { get; set; }
		public int empresa { get; set; }
		public string obra { get; set; }
		public int venda { get; set; }
        /// <summary>
        /// dataDistrato and justificativa sit beside the contract data, so one type serves both
        /// normal updates and cancellations.
        /// </summary>
        public string dataDistrato { get; set; }
        public string justificativa { get; set; }

        public override string ToString()
        {
            // Prints the project reference, not the contract reference, so two contracts of one
            // project give the same text; it throws NullReferenceException while
            // referenciaExternaProjeto is null.
            return referenciaExternaProjeto.ToString();
        }

        public string ObterNomeRota()
        {
            return "contrato";
        }
    }
}
