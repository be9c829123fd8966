/*
 * Computes boleto savings totals for a date range, bank and set of companies, and saves savings
 * records, all through the transaction given to the constructor. CalculaEconomiaBoleto turns the
 * company list string into integers and runs one aggregate query through Dapper, reading back a
 * single result row. CreateNewDadosEconomizador supplies the concrete record type that
 * InserirDadosEconomizador then inserts through the base class.
 */
using System;
using System.Collections.Generic;
using System.Data;
using System.Linq;
using Dapper;
using Talledex.UAU.Dal.Dapper;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Dto.Models;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;


namespace Talledex.UAU.Dal.ContratosVendas.Services.SqlServer
{
    [SqlServerName]
    public class EconomizadorService : UauSqlServiceBase, IEconomizadorService
    {
        /// <summary>
        /// The transaction is handed to the base class, and the queries below run through its
        /// UAUConnection and UAUTransaction.
        /// </summary>
        public EconomizadorService(IDbTransaction transaction) : base(transaction)
        {
        }

        /// <summary>
        /// Instancia nova do objeto
        /// </summary>
        public IDadosEconomizador CreateNewDadosEconomizador()
        {
            return new DadosEconomizador();
        }


        /// <summary>
        /// Both dates are passed to SQL as strings and compared with BETWEEN, so both ends of the
        /// range are inclusive. idBanco filters to a single bank.
        /// </summary>
        public IResultadoCalcEconomizadorDto CalculaEconomiaBoleto(string dtInicio,string dtFim, string idEmpresa, int idBanco)
        {
            // Each UNION branch returns one row, with its count in one column and zeros in the
            // others, and the outer SUMs fold them into one row. The first four branches count
            // distinct Banco_Bol/SeuNum_Bol pairs, so several matching rows for one boleto count
            // once. When a branch matches nothing, SUM(1) gives NULL, which the outer SUM skips.
            // The maintenance branch adds up the extra rows per pair, leaving out status 5. For
            // example, a pair with 3 Num_Bol rows adds 2, and a pair with 1 row is dropped by the
            // HAVING. TValorTarifa is a fixed literal in the query and does not come from table
            // data.
            const string query = @"
                        SELECT SUM(BolEmitido) AS TBolEmitidos
                             , SUM(BolPago) AS TBolPagos				 
				             , SUM(BolCancelados) AS TBolCancelados
				             , SUM(BolComInst) AS TBolComInst
                             , SUM(BolComMnt) AS TBolComMnt
                             , 2 AS TValorTarifa
                          FROM(
                                 SELECT  SUM(1) AS BolEmitido, 0 AS BolPago, 0 AS BolCancelados, 0 AS BolComInst, 0 AS BolComMnt
                          
                                 FROM(SELECT DISTINCT Banco_Bol, SeuNum_Bol
                          
                                        FROM BoletoConfirmado
                          
                                        WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
	                                       AND BoletoConfirmado.Empresa_Bol IN @Empresas
	                                       AND BoletoConfirmado.Banco_Bol   = @Banco ) AS BolEmitidos
                          
                          
                                 UNION
                          
                          
                                 SELECT 0 AS BolEmitido, SUM(1) AS BolPago, 0 AS BolCancelados, 0 AS BolComInst, 0 AS BolComMnt
                          
                                 FROM(SELECT DISTINCT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol
                          
                                      FROM   BoletoConfirmado
                                      INNER JOIN RecebAutoConfirmado
                                         ON  RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol
                                         AND RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol
                                         AND RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol
                                      WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
	                                     AND BoletoConfirmado.Empresa_Bol IN @Empresas
	                                     AND BoletoConfirmado.Banco_Bol   = @Banco
                                         AND RecebAutoConfirmado.OcorrenciaExclusao_rea = 1
                                         AND RecebAutoConfirmado.Status_Rea = 2) AS BolPagos
                          
                          
                                 UNION
                          
                          
                                 SELECT 0 AS BolEmitido, 0 AS BolPago, SUM(1) AS BolCancelados, 0 AS BolComInst, 0 AS BolComMnt
                          
                                 FROM(SELECT DISTINCT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol
                          
                                      FROM   BoletoConfirmado
                                      INNER JOIN RecebAutoConfirmado
                                         ON  RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol
                                         AND RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol
                                         AND RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol
                                      WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
	                                     AND BoletoConfirmado.Empresa_Bol IN @Empresas
			              			   AND BoletoConfirmado.Banco_Bol   = @Banco
	                                     AND BoletoConfirmado.StatusBanco_Bol = 5) AS BolCancelados
			              			 
			              	UNION
                          
                          
                                 SELECT 0 AS BolEmitido, 0 AS BolPago, 0 AS BolCancelados, SUM(1) AS BolComInst, 0 AS BolComMnt
                          
                                 FROM(SELECT DISTINCT BoletoConfirmado.Banco_Bol, BoletoConfirmado.SeuNum_Bol
                          
                                      FROM   BoletoConfirmado
                                      INNER JOIN RecebAutoConfirmado
                                         ON  RecebAutoConfirmado.Banco_Rea = BoletoConfirmado.Banco_Bol
                                         AND RecebAutoConfirmado.SeuNum_Rea = BoletoConfirmado.SeuNum_Bol
                                         AND RecebAutoConfirmado.NumBol_Rea = BoletoConfirmado.Num_Bol
                                      WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
	                                     AND BoletoConfirmado.Empresa_Bol IN @Empresas
			              			   AND BoletoConfirmado.Banco_Bol   = @Banco
	                                     AND BoletoConfirmado.StatusBanco_Bol = 11) AS BolComInst
                              UNION
                          
                          
                                 SELECT 0 AS BolEmitidos, 0 AS BolPagos, 0 AS BolCancelados, 0 AS BolComInst, SUM(QtdMnt) AS BolComMnt
                          
                                 FROM(SELECT (COUNT(Num_Bol) - 1) AS QtdMnt
                                    FROM   BoletoConfirmado
                                       WHERE  BoletoConfirmado.DataGera_Bol BETWEEN @DtInicio AND @DtFim
                                          AND BoletoConfirmado.Empresa_Bol IN @Empresas
	                                      AND BoletoConfirmado.Banco_Bol   = @Banco
			              			   AND BoletoConfirmado.StatusBanco_Bol <> 5
                                       GROUP BY Banco_Bol, SeuNum_Bol
                                       HAVING COUNT(Num_Bol) > 1) AS BolComManut
                          
			              ) AS tot";

            // The company string becomes a list of integers so that Dapper can expand it into the
            // IN @Empresas clause.
            var empresas = new List<int>();
            // A null idEmpresa is treated as empty, which gives a single empty item that fails to
            // parse, so the list stays empty.
            foreach (var item in (idEmpresa ?? string.Empty).Split(','))
            {
                int empresa;
                // Whitespace and then single quotes are trimmed, and any item that does not parse
                // is silently dropped. For example, "'1', 2,x" gives [1, 2].
                if (int.TryParse(item.Trim().Trim('\''), out empresa))
                    empresas.Add(empresa);
            }

           // An aggregate with no GROUP BY always returns exactly one row, so First() has a row to
           // take.
           return  UAUConnection.Query<ResultadoCalcEconomizadorDto>(query, new { DtInicio = dtInicio,
                DtFim = dtFim, Banco = idBanco, Empresas = empresas }, UAUTransaction).First();
        }

        /// <summary>
        /// The object passed in should be the concrete DadosEconomizador, for example one from
        /// CreateNewDadosEconomizador, because the `as` cast passes null to Insert for any other
        /// implementation. The returned long is whatever the base Insert returns.
        /// </summary>
        public long InserirDadosEconomizador(IDadosEconomizador obj)
        {            
            return this.Insert(obj as DadosEconomizador);          
        }        
    }
}
