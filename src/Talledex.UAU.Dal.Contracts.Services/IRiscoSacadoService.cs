/*
 * Declares writes and reads for installments tied to an int contract id. Each installment is
 * addressed by empresa, obra, processo and parcela, and most calls also carry a trackingId string.
 * Status updates take an int status. The liquidated variant also takes contratoOperacao, a double
 * desembolso and a nullable payment date.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IRiscoSacadoService
    {
        IParcelaRiscoSacado CreateNewParcelaRiscoSacado();
        void AtualizarParcelaRiscoSacado(int status, int contrato, int empresa, string obra, int processo, int parcela, string trackingId);
        void AtualizarParcelaRiscoSacadoLiquidado(int status, int contrato, int empresa, string obra, int processo, int parcela, string trackingId, string contratoOperacao, double desembolso, DateTime? dataPagamento);
        /// <summary>
        /// Also takes the new beneficiary code, the user name and an identificador string beside
        /// the installment key.
        /// </summary>
        void GravarParcelaRiscoSacado(int contrato, int codNovoBeneficiario, string usuarioUau, int empresa, string obra, int processo, int parcela, string trackingId, string identificador);
        void GravarEnvioTrackingId(int empresa, string obra, int numProcesso, int numParcela, int idContrato, string trackingId, string usuarioUau);
        IEnumerable<string> ConsultarParcelasRiscoSacado(int idContrato);
        /// <summary>
        /// This cancel call needs the contract id and trackingId, while CancelarParcelaRiscoSacado
        /// needs only the four installment values.
        /// </summary>
        void CancelarParcelaDoRiscoSacado(int idContrato, int empresa, string obra, int processo, int parcela, string trackingId);
        int ConsultarCodNovoBeneficiarioContratoRiscoSacadoParametros(int idContrato);
        void CancelarParcelaRiscoSacado(int empresa, string obra, int numeroProcesso, int numeroParcela);
    }
}
