/*
 * Holds the values that together identify one installment of a sale: company, work, the two
 * installment numbers, the installment type and the sale number.
 */
using Talledex.UAU.Cobranca.Services.Interfaces;

namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class DTOChaveParcela : IDTOChaveParcela
    {
        public int Empresa { get; set; }
        public string Obra { get; set; }
        public int NumeroParcela { get; set; }
        public int NumeroParcelaGeral { get; set; }
        public string TipoParcela { get; set; }
        public int NumeroVenda { get; set; }
    }
}
