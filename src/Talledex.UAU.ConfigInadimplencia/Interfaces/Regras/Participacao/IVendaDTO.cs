/*
 * Identifies one sale by company, project and number, and carries its contract, seller, customer,
 * date and status.
 */
using System;

namespace Talledex.UAU.ConfigInadimplencia.Interfaces.Regras.Participacao
{
    public interface IVendaDTO
    {
        /// <summary>
        /// The company is an int here, while the installment row stores Empresa_prc as a short.
        /// </summary>
        int Empresa_ven { get; set; }
        string Obra_Ven { get; set; }
        int Num_Ven { get; set; }
        int Contrato_Ven { get; set; }
        int Vendedor_Ven { get; set; }
        int Cliente_Ven { get; set; }
        DateTime Data_Ven { get; set; }
        byte Status_Ven { get; set; }
    }
}
