/*
 * Counts the boletos that one company generated with one bank over a date range, in a single SQL
 * Server batch. The counts are split into emitted, paid, not paid and extra maintenance rows. The
 * method puts the dates and ids into DECLARE statements and appends a fixed query that sums four
 * UNIONed subqueries. It runs the batch through a BoletoConfirmado repository object and maps the
 * loaded result onto the caller's DTO type.
 */
#region usings
using Talledex.UAU.ContratosVendas.Entidades;
using Talledex.UAU.ContratosVendas.Extensoes;
using Talledex.UAU.ContratosVendas.Interfaces.Economizador;
using Talledex.UAU.ContratosVendas.Interfaces.FluxoFinanceiro;
using Talledex.UAU.ContratosVendas.Utils;
using Talledex.UAU.Dal.Contracts.CompartilharConexao;
using Talledex.UAU.Helpers;
using Talledex.UAU.UtilUAU;
using System;
using System.Collections.Specialized;
#endregion usings

namespace Talledex.UAU.ContratosVendas.Repositorios
{
    class BoletoConfirmadoRepository
    {
        public T CalculaEconomiaBoleto<T>(string dtInicio, string dtFim, int idEmpresa, int idBanco)
            where T: class, IDtoResultadoCalcEconomizador
        {
            var boleto = new UAU.Repositorio.BoletoConfirmado();
            // Single quotes in the dates are doubled, as T-SQL string literals require; a null
            // date stays null and is interpolated as nothing.
            var dtInicioSql = dtInicio?.Replace("'", "''");
            var dtFimSql = dtFim?.Replace("'", "''");
            var sql = string.Empty;
            // Style 101 reads the dates as mm/dd/yyyy text, and BETWEEN includes both ends, so an
            // end date with no time part covers only midnight of that day. Both ids go into
            // SMALLINT variables, so values outside -32768..32767 fail at the server.
            sql = $@"
            DECLARE @DtInicio AS DATETIME; SET @DtInicio = CONVERT(DATETIME,'{dtInicioSql}',101);
            DECLARE @DtFim AS DATETIME; SET @DtFim = CONVERT(DATETIME,'{dtFimSql}',101);
            DECLARE @Emp   AS SMALLINT; SET @Emp = {idEmpresa}
            DECLARE @Banco AS SMALLINT; SET @Banco = {idBanco}";

            // Each UNIONed branch fills one column and leaves the others zero, and the outer SUM
            // folds them into one row. A boleto is a distinct Banco_Bol/SeuNum_Bol pair. Paid
            // means a matching RecebAutoConfirmado row with OcorrenciaExclusao_rea 1 and
            // Status_Rea 2; not paid means a matching row that fails either test. A pair stored
            // with three Num_Bol rows adds 3 - 1 = 2 to maintenance. SUM over an empty set is
            // NULL, so a range with no boletos gives NULL counts, not 0. TValorTarifa is a fixed
            // literal.
            sql += @"
            SELECT SUM(BolEmitido) AS TBolEmitidos
                 , SUM(BolPago) AS TBolPagos
                 , SUM(BolNaoPago) AS TBolBaixadoNaoPago
                 , SUM(BolComMnt) AS TBolComMnt
                 , 2 AS TValorTarifa
            FROM(
                   SELECT  SUM(1) AS BolEmitido, 0 AS BolPago, 0 AS BolNaoPago, 0 AS BolComMnt

                   FROM(SELECT DISTINCT Banco_Bol, SeuNum_Bol

                          FROM BoletoConfirmado

                          WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
	                         AND BoletoConfirmado.Empresa_Bol = @Emp
	                         AND BoletoConfirmado.Banco_Bol   = @Banco ) AS BolEmitidos


                   UNION


                   SELECT 0 AS BolEmitido, SUM(1) AS BolPago, 0 AS BolNaoPago, 0 AS BolComMnt

                   FROM(SELECT DISTINCT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol

                        FROM   BoletoConfirmado
                        INNER JOIN RecebAutoConfirmado
                           ON  RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol
                           AND RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol
                           AND RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol
                        WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
	                       AND BoletoConfirmado.Empresa_Bol = @Emp
	                       AND BoletoConfirmado.Banco_Bol   = @Banco
                           AND RecebAutoConfirmado.OcorrenciaExclusao_rea = 1
                           AND RecebAutoConfirmado.Status_Rea = 2) AS BolPagos


                   UNION


                   SELECT 0 AS BolEmitidos, 0 AS BolPagos, SUM(1) AS BolNaoPago, 0 AS BolComMnt

                   FROM(SELECT DISTINCT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol

                        FROM   BoletoConfirmado
                        INNER JOIN RecebAutoConfirmado
                           ON  RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol
                           AND RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol
                           AND RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol
                        WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
                           AND BoletoConfirmado.Empresa_Bol = @Emp
	                       AND BoletoConfirmado.Banco_Bol   = @Banco
                           AND NOT(RecebAutoConfirmado.OcorrenciaExclusao_rea = 1
                           AND      RecebAutoConfirmado.Status_Rea = 2)) AS BolNaoPagos


                   UNION


                   SELECT 0 AS BolEmitidos, 0 AS BolPagos, 0 AS BolNaoPago, SUM(qtdMnt) AS BolComMnt

                   FROM(SELECT(COUNT(Num_Bol) - 1) AS QtdMnt
                         FROM   BoletoConfirmado
                         WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
                            AND BoletoConfirmado.Empresa_Bol = @Emp
	                        AND BoletoConfirmado.Banco_Bol   = @Banco
                         GROUP BY Banco_Bol, SeuNum_Bol
                         HAVING COUNT(Num_Bol) > 1) AS BolComManut

            ) AS tot";

            // resultado starts null and is not read afterwards. The returned T comes from boleto
            // through GetToItem, and default(T) is null because T must be a class.
            ListDictionary resultado = null;
            boleto.LoadFromSqlRepository(sql, ref resultado);
            return boleto.GetToItem<T>(default(T));
        }
    }
}
