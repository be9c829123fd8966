/*
 * Describes one tower or block of a development, keyed by referenciaExternaProjeto and
 * identificadorQuadraTorre. It covers the use, unit and floor counts, the expected and actual
 * occupancy-permit dates, and the construction progress. It is sent as an IRequisicaoCerc request
 * on the route "quadratorre".
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class EnvioQuadraTorreDto : IEnvioQuadraTorreDto, IRequisicaoCerc {
		public string tipoOperacao { get; set; }
		public string referenciaExternaProjeto { get; set; }
		public string  identificadorQuadraTorre { get; set; }
		public string uso { get; set; }
		/// <summary>
		/// The counts, the progress percentages and the dates in this type are all strings, so no
		/// numeric or date check happens here.
		/// </summary>
		public string unidadesTotalQuadraTorre { get; set; }
		public string  numeroPavimentos { get; set; }
		public string  dataHabiteSePrevista { get; set; }
        public string percentEvolucaoObra { get; set; }
        public string dataHabiteSePrevistaPrazo { get; set; }
        public string dataHabiteSeReal { get; set; }
        public string dataLancamento { get; set; }
        public string evolucaoObraTotal { get; set; }
        public string evolucaoObraDetalhada { get; set; }
        public string dataBaseEvolucaoObra { get; set; }
        public string domicilioBancario { get; set; }
        public string avaliacao { get; set; }
        public string idSpe { get; set; }
        /// <summary>
        /// IdEmpreendimento is the only non-string field; it is a long and is named in PascalCase,
        /// unlike the other properties.
        /// </summary>
        public long IdEmpreendimento { get; set; }

        public override string ToString()
        {
            // Throws NullReferenceException while referenciaExternaProjeto is null.
            return referenciaExternaProjeto.ToString();
        }

        public string ObterNomeRota()
        {
            return "quadratorre";
        }
    }
}
