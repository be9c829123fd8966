/*
 * Declares a payment-pending contract that extends IPendenciaFinanceiraHCMPagamento with its
 * principal IPendenciaFinanceiraHCM, one IPendenciaFinanceiraHCMRateio item, payment form and type
 * codes with descriptions, and person and supplier names.
 */
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IPendenciaConfirmadaDto : IPendenciaFinanceiraHCMPagamento
    {
        /// <summary>
        /// Both nested objects are settable interface references, and nothing in the contract
        /// requires either to be populated.
        /// </summary>
        IPendenciaFinanceiraHCM PendenciaPrincipal { get; set; }
        IPendenciaFinanceiraHCMRateio PendenciaItemRateio { get; set; }
        long NumFormaPgto { get; set; }
        long NumTipoPgto { get; set; }
        string DescFormaPgto { get; set; }
        string DescTipoPg { get; set; }
        string ChqNome_Proc { get; set; }
        string StatusProc { get; set; }
        string TipoPendencia { get; set; }
        int Cod_pes { get; set; }
        string Nome_pes { get; set; }
        string Nome_Fornecedor { get; set; }
    }
}
