/*
 * Reads and writes the ParcelaRiscoSacado and EnvioRiscoSacado tables, keyed by company, Obra,
 * process and installment, and copies and restores columns of the matching Parc_proc installment.
 * GravarParcelaRiscoSacado snapshots Parc_proc payment fields into a new row.
 * AtualizarParcelaRiscoSacado and AtualizarParcelaRiscoSacadoLiquidado change that row's status,
 * and CancelarParcelaDoRiscoSacado marks it 15. CancelarParcelaRiscoSacado writes the latest
 * snapshot back into Parc_proc. Every statement is sent with UAUTransaction, so all of them share
 * one caller-owned transaction and nothing here commits.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces.Entity;
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;

namespace Talledex.UAU.Dal.Pagamentos.Services.SqlServer
{
    [SqlServerName]
    public class RiscoSacadoService : UauSqlServiceBase, IRiscoSacadoService
    {
        /// <summary>
        /// The transaction goes to the base class, and every method below passes UAUTransaction
        /// along. Commit and rollback therefore stay with whoever built this service.
        /// </summary>
        public RiscoSacadoService(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// Returns a new in-memory entity only; nothing is written until one of the methods below
        /// runs.
        /// </summary>
        public IParcelaRiscoSacado CreateNewParcelaRiscoSacado()
        {
            return new ParcelaRiscoSacado();
        }

        /// <summary>
        /// Only the status changes. All six keys must match, including the tracking id, so rows for
        /// the same installment under another tracking id stay untouched. No match updates zero
        /// rows without error.
        /// </summary>
        public void AtualizarParcelaRiscoSacado(int status, int contrato, int empresa, string obra, int processo, int parcela, string trackingId)
        {
            string _sql = @"UPDATE ParcelaRiscoSacado SET StatusEnvio_prs = @Status
                             WHERE Empresa_prs = @Empresa
                               AND Obra_prs = @Obra
                               AND NumProc_prs = @Processo
                               AND NumParc_prs = @Parcela
                               AND IdCrs_prs = @Contrato
                               AND TrackingId_prs = @TrackingId";

            // Dapper's Query with buffered set to true runs the statement at once, so the UPDATE
            // executes even though the empty result is discarded.
            UAUConnection.Query(_sql, new
            {
                Status = status,
                Contrato = contrato,
                Empresa = empresa,
                Obra = obra,
                Processo = processo,
                Parcela = parcela,
                TrackingId = trackingId
            }, UAUTransaction, true, null, null);
        }

        /// <summary>
        /// Uses the same six-key match as AtualizarParcelaRiscoSacado, and also stores the
        /// operation contract and disbursement. The payment date lands in DtAlongada_prs, and a
        /// null dataPagamento writes NULL there.
        /// </summary>
        public void AtualizarParcelaRiscoSacadoLiquidado(int status, int contrato, int empresa, string obra, int processo, int parcela, string trackingId, string contratoOperacao, double desembolso, DateTime? dataPagamento)
        {
            string _sql = @"UPDATE ParcelaRiscoSacado SET StatusEnvio_prs = @Status,
                               ContratoOperacao_prs = @ContratoOperacao,
						       ValorDesembolso_prs = @Desembolso,
                               DtAlongada_prs = @DataPagamento
                             WHERE Empresa_prs = @Empresa
                               AND Obra_prs = @Obra
                               AND NumProc_prs = @Processo
                               AND NumParc_prs = @Parcela
                               AND IdCrs_prs = @Contrato
                               AND TrackingId_prs = @TrackingId";

            UAUConnection.Query(_sql, new
            {
                Status = status,
                Contrato = contrato,
                Empresa = empresa,
                Obra = obra,
                Processo = processo,
                Parcela = parcela,
                TrackingId = trackingId,
                ContratoOperacao = contratoOperacao,
                Desembolso = desembolso,
                DataPagamento = dataPagamento
            }, UAUTransaction, true, null, null);
        }

        /// <summary>
        /// Inserts at most one row per call. The derived table holds only rows whose status is not
        /// 4, 7 or 15, and "Empresa_prs IS NULL" keeps the Parc_proc installment only when no such
        /// row joined. For example, an installment with an existing status-8 row gets nothing new,
        /// but after that row is set to 15 a new insert succeeds. A missing Parc_proc row also
        /// inserts nothing, silently.
        /// </summary>
        public void GravarParcelaRiscoSacado(int contrato, int codNovoBeneficiario, string usuarioUau, int empresa, string obra,
                                             int processo, int parcela, string trackingId, string identificador)
        {
            // New rows start at status 8. The current DtPagParc_Proc, TipoChq, tipopagParc and
            // StatusBoleto values are copied, and CancelarParcelaRiscoSacado later writes these
            // back into Parc_proc.
            string _sql = @"INSERT INTO ParcelaRiscoSacado (Empresa_prs, Obra_prs, NumProc_prs, NumParc_prs, IdCrs_prs, CodPesOperacao_prs, UsrCad_prs, DataCad_prs, StatusEnvio_prs, DtProrrogacao_prs, DtAlongada_prs, TipoChqProc_prs, tipopagParcProc_prs, StatusBoletoProc_prs, TrackingId_prs, Identificador_prs, TipoChqProcNovo_prs)
                            SELECT Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, @Contrato, @CodNovoBeneficiario, @UsuarioUAU, GETDATE(), 8, DtPagParc_Proc, DtPagParc_Proc, TipoChq_Proc, tipopagParc_Proc, StatusBoleto_Proc, @TrackingId, @Identificador, 'Débito C/C'
                            FROM Parc_proc
                             LEFT JOIN(SELECT* FROM ParcelaRiscoSacado WHERE StatusEnvio_prs NOT IN (4, 7, 15)) ParcelaRiscoSacado
                                 ON Empresa_prs = Parc_proc.Empresa_proc
                                 AND Obra_prs = Parc_proc.Obra_Proc
                                 AND NumProc_prs = Parc_proc.Num_Proc
                                 AND NumParc_prs = Parc_proc.NumParc_Proc
                             WHERE Parc_proc.Empresa_proc = @Empresa
                               AND Parc_proc.Obra_Proc = @Obra
                               AND Parc_proc.Num_Proc = @Processo
                               AND Parc_proc.NumParc_Proc = @Parcela
                               AND Empresa_prs IS NULL";

            UAUConnection.Query(_sql, new
            {
                Contrato = contrato,
                CodNovoBeneficiario = codNovoBeneficiario,
                UsuarioUAU = usuarioUau,
                Empresa = empresa,
                Obra = obra,
                Processo = processo,
                Parcela = parcela,
                TrackingId = trackingId,
                Identificador = identificador
            }, UAUTransaction, true, null, null);
        }

        /// <summary>
        /// Unlike GravarParcelaRiscoSacado, nothing here checks for duplicates. Each call adds
        /// another EnvioRiscoSacado row whenever the Parc_proc installment exists.
        /// </summary>
        public void GravarEnvioTrackingId(int empresa, string obra, int numProcesso, int numParcela, int idContrato, string trackingId, string usuarioUau)
        {
            string _sql = @"INSERT INTO EnvioRiscoSacado (Empresa_ers, Obra_ers, Processo_ers, Parcela_ers, IdCrs_ers, UsrCad_ers, DataCad_ers, DtProrrogacao_ers, TipoChqProc_ers, tipopagParcProc_ers, StatusBoletoProc_ers, TrackingId_ers)
                           SELECT Empresa_proc, Obra_Proc, Num_Proc, NumParc_Proc, @IdContrato, @UsuarioUAU, GETDATE(), DtPagParc_Proc, TipoChq_proc, tipopagParc_proc, StatusBoleto_proc, @TrackingId
                           FROM Parc_proc
                           WHERE Parc_proc.Empresa_proc = @Empresa
                               AND Parc_proc.Obra_Proc = @Obra
                               AND Parc_proc.Num_Proc = @NumProc
                               AND Parc_proc.NumParc_Proc = @NumParc";


            UAUConnection.Query(_sql, new
            {
                Empresa = empresa,
                Obra = obra,
                NumProc = numProcesso,
                NumParc = numParcela,
                IdContrato = idContrato,
                TrackingId = trackingId,
                UsuarioUAU = usuarioUau
            }, UAUTransaction, true, null, null);
                
        }

        /// <summary>
        /// Returns tracking ids for every row of the contract except those with status 15. The same
        /// id may appear more than once if several rows share it. An unknown contract yields an
        /// empty sequence.
        /// </summary>
        public IEnumerable<string> ConsultarParcelasRiscoSacado(int idContrato)
        {
            string _sql = @"SELECT TrackingId_prs FROM ParcelaRiscoSacado
                           WHERE IdCrs_prs = @IdContrato AND TrackingId_prs IS NOT NULL AND StatusEnvio_prs != 15";            

            return UAUConnection.Query<string>(_sql, new
            {
                IdContrato = idContrato
            }, UAUTransaction, true, null, null);
        }

        /// <summary>
        /// Marks the row with status 15. Afterwards it no longer blocks GravarParcelaRiscoSacado
        /// from inserting a new row, and ConsultarParcelasRiscoSacado no longer returns its
        /// tracking id.
        /// </summary>
        public void CancelarParcelaDoRiscoSacado(int idContrato, int empresa, string obra, int processo, int parcela, string trackingId)
        {
            string _sql = @"UPDATE ParcelaRiscoSacado
                            SET StatusEnvio_prs = 15
                            WHERE IdCrs_prs = @IdContrato 
                                AND Empresa_prs = @Empresa
                                AND Obra_prs = @Obra
                                AND NumProc_prs = @NumProc
                                AND NumParc_prs = @NumParc
                                AND TrackingId_prs = @TrackingId";

            UAUConnection.Query(_sql, new
            {
                IdContrato = idContrato,
                Empresa = empresa,
                Obra = obra,
                NumProc = processo,
                NumParc = parcela,
                TrackingId = trackingId
            }, UAUTransaction, true, null, null);

        }

        /// <summary>
        /// No parameters row gives 0. With several rows, the first one returned wins, and the query
        /// sets no order.
        /// </summary>
        public int ConsultarCodNovoBeneficiarioContratoRiscoSacadoParametros(int idContrato)
        {
            string _sql = @"SELECT NovoBeneficiario_crsp 
                            FROM ContratoRiscoSacadoParametros 
                            WHERE IdCrs_crsp = @IdContrato ";

            var result = UAUConnection.Query<int>(_sql, new
            {
                IdContrato = idContrato
            }, UAUTransaction, true, null, null);

            // The buffered result is already a list, so Count() does not rerun the query.
            if (result.Count() < 1)
                return 0;

            return result.First();
        }

        /// <summary>
        /// Restores a Parc_proc installment from its newest ParcelaRiscoSacado row whose status is
        /// not 4, 7 or 15, then clears the new beneficiary. The SQL is built step by step, so each
        /// SET fragment must stay before the WHERE clause appended at the end.
        /// </summary>
        public void CancelarParcelaRiscoSacado(int empresa, string obra, int numeroProcesso, int numeroParcela)
        {
            string _sql = string.Empty;

            // "TOP 1 ... ORDER BY Id_prs DESC" picks the highest Id_prs, so the most recent
            // snapshot wins when several qualify.
            _sql = @"SELECT TOP 1 DtProrrogacao_prs, TipoChqProc_prs, tipopagParcProc_prs, StatusBoletoProc_prs, TrackingId_prs, Identificador_prs FROM ParcelaRiscoSacado
                      WHERE Empresa_prs = @Empresa
                      AND Obra_prs = @Obra
                      AND NumProc_prs = @NumeroProcesso
                      AND NumParc_prs = @NumeroParcela
                      AND StatusEnvio_prs NOT IN (4, 7, 15)
                      ORDER BY Id_prs DESC";

            // The untyped Query returns dynamic rows, and FirstOrDefault gives null when no row
            // qualifies.
            var riscoSacado = UAUConnection.Query(_sql, new
            {
                Empresa = empresa,
                Obra = obra,
                NumeroProcesso = numeroProcesso,
                NumeroParcela = numeroParcela
            }, UAUTransaction, true, null, null).FirstOrDefault();

            // The four key parameters are always needed by the WHERE clause; optional SET values
            // are added below only when used.
            var parametros = new DynamicParameters(new
            {
                Empresa = empresa,
                Obra = obra,
                Processo = numeroProcesso,
                NumParc = numeroParcela
            });

            // The beneficiary is cleared even when no snapshot exists. In that case the statement
            // only sets this one column.
            _sql = "UPDATE Parc_proc SET CodPesNovoBeneficiario_proc = NULL\n";

            // A column is rewritten only when its stored snapshot value is not NULL; otherwise
            // Parc_proc keeps its current value. Each fragment starts with a comma because the
            // first SET item is already in place.
            if (riscoSacado != null)
            {
                if (riscoSacado.DtProrrogacao_prs != null)
                {
                    // Only the calendar date is written, since Date drops any time part of the
                    // stored value.
                    DateTime dtProrrogacao = Convert.ToDateTime(riscoSacado.DtProrrogacao_prs);
                    _sql += ", DtPagParc_Proc = @DtProrrogacao\n";
                    parametros.Add("DtProrrogacao", dtProrrogacao.Date);
                }
                if (riscoSacado.TipoChqProc_prs != null)
                {
                    // Both type values are sent as strings, while StatusBoleto below keeps the
                    // type it was read with.
                    string tipoChq = riscoSacado.TipoChqProc_prs.ToString();
                    _sql += ", TipoChq_Proc = @TipoChq\n";
                    parametros.Add("TipoChq", tipoChq);
                }
                if (riscoSacado.tipopagParcProc_prs != null)
                {
                    string tipoPagParc = riscoSacado.tipopagParcProc_prs.ToString();
                    _sql += ", tipopagParc_Proc = @TipoPagParc\n";
                    parametros.Add("TipoPagParc", tipoPagParc);
                }
                if (riscoSacado.StatusBoletoProc_prs != null)
                {
                    object statusBoleto = riscoSacado.StatusBoletoProc_prs;
                    _sql += ", StatusBoleto_Proc = @StatusBoleto\n";
                    parametros.Add("StatusBoleto", statusBoleto);
                }
            }

            // Installments with StatusParc_proc 14 are not updated; with no other match the UPDATE
            // changes nothing and raises no error.
            _sql += @"WHERE Parc_proc.Empresa_proc = @Empresa
                   AND Parc_proc.Obra_Proc = @Obra
                   AND Parc_proc.Num_Proc = @Processo
                   AND Parc_proc.NumParc_Proc = @NumParc
                   AND StatusParc_proc <> 14";

            // Query<int> with buffering forces the UPDATE to run; no rows come back, so nothing is
            // read from the result.
            UAUConnection.Query<int>(_sql, parametros, UAUTransaction, true, null, null);
        }
    }
}
