/*
 * Holds one projected payment: request date as a string, optional payment date, and nullable
 * quantity, price, total and parcel type.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface ISimulacaoProjecaoOrcDTO
    {
        string DataSolicitacao { get; set; }
        DateTime? DataPagamento { get; set; }
        double? QtdeSolicitada { get; set; }
        double? Preco { get; set; }
        double? Total { get; set; }
        byte? TipoParcela { get; set; }
    }
}
