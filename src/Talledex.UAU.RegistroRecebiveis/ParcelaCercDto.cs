/*
 * Describes one instalment with the same fields as EnvioParcelaContratoDto and on the same route
 * "parcela". The difference is that tipoSerie and tipoPagamento are strings here rather than
 * nullable ints. The amounts keep their decimal types, with valorRecebido and valorOriginal
 * nullable and the rest reading 0 while unset.
 */
using Talledex.UAU.RegistroRecebiveis.Interfaces;

namespace Talledex.UAU.RegistroRecebiveis
{
	public class ParcelaCercDto : IParcelaCercDto, IRequisicaoCerc {
        public string tipoOperacao { get; set; }
        public string referenciaExternaProjeto { get; set; }
		public string  referenciaExternaContrato{ get; set; }
		public string identificadorUnicoParcelaCerc{ get; set; }
		public string numeroParcela{ get; set; }
		public string aplicacaoRecurso{ get; set; }
        /// <summary>
        /// A string, so a value such as "3" does not map straight to the int? tipoSerie of
        /// EnvioParcelaContratoDto without parsing.
        /// </summary>
        public string tipoSerie { get; set; }
		public decimal principal{ get; set; }
		public decimal juros{ get; set; }
		public decimal correcao{ get; set; }
		public decimal valorPresenteParcela{ get; set; }
		public string indiceCorrecao{ get; set; }
		public string statusParcela{ get; set; }
		public decimal? valorRecebido{ get; set; }
		/// <summary>
		/// Typed as a string for the same reason as tipoSerie; the two are the only type
		/// differences from EnvioParcelaContratoDto.
		/// </summary>
		public string tipoPagamento{ get; set; }
		public decimal multa{ get; set; }
		public decimal mora{ get; set; }
		public string motivo{ get; set; }
		public string gravameOnus{ get; set; }
		public string idSpe{ get; set; }
        public int? sequencialParcela { get; set; }
        public string dataVencimento { get; set; }
        public string dataUltimaCorrecao { get; set; }
        public string dataRecebimento { get; set; }
        public string dataBaseManutencao { get; set; }
        public decimal? valorOriginal { get; set; }
        public decimal valorCorrigido { get; set; }

        public override string ToString()
        {
            // Throws NullReferenceException while referenciaExternaProjeto is null.
            return referenciaExternaProjeto.ToString();
        }

        public string ObterNomeRota()
        {
            return "parcela";
        }
    }
}
