/*
 * Reads billing-pattern settings from the SQL Server database through Dapper and returns each row
 * as a PadraoCobrancaDto behind the IRetornoDadosPadraoCobrancaDto interface. Both lookups run the
 * same SELECT with the same joins and differ only in the WHERE clause: one filters by company and
 * pattern number, the other by company alone. The transaction given to the constructor goes to
 * UauSqlServiceBase, and each query uses the base class's UAUConnection and UAUTransaction.
 * Nothing is cached, so every call queries the database again.
 */
using Dapper;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Core.SqlServer.Contracts;
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Interfaces.Dto;
using System.Collections.Generic;
using System.Data;

namespace Talledex.UAU.Dal.ContratosVendas.Services.SqlServer
{
    /// <summary>
    /// Declares no fields of its own; each method reads the connection and transaction from the
    /// base class at call time.
    /// </summary>
    [SqlServerName]
    public class RecebiveisService : UauSqlServiceBase, IRetornoDadosPadraoCobrancaService
    {
        /// <summary>
        /// Construtor da classe
        /// </summary>
        /// <param name="transaction">Transação caso o serviço seja transacional</param>
        public RecebiveisService(IDbTransaction transaction) : base(transaction) { }

        /// <summary>
        /// Busca as informações do Padrão de Cobrança informado
        /// </summary>
        /// <param name="empresa">Código da Empresa na qual será feita a busca</param>
        /// <param name="numPadraoCobranca">Número do padrão de cobrança que será buscado</param>
        /// <returns>Retorna os dados do padrão de cobrança solicitado</returns>
        public IEnumerable<IRetornoDadosPadraoCobrancaDto> BuscarPadraoDeCobranca(short empresa, int numPadraoCobranca)
        {
            // ParametroCobranca is the driving table, and the three INNER JOINs drop any pattern
            // whose bank, company or checking account row is missing, so such a pattern is not
            // returned at all. The account match needs all three keys (company, bank number,
            // account). The LEFT JOINs keep the pattern when no CobrancaPadrao or PixParametroCob
            // row exists, and then DescTipoCobranca and UsaPix come back null. UsaPix receives the
            // Chave_Ppc column value, not a computed flag. Each alias must match a
            // PadraoCobrancaDto property name for Dapper to fill it.
            var query = @" SELECT Empresas.Codigo_emp AS CodigoEmpresa,
	                            Empresas.CGC_emp AS Cnpj,
	                            Empresas.Desc_emp AS DescricaoEmpresa, 
	                            ParametroCobranca.Num_pcb AS NumPadraoCobranca, 
	                            ParametroCobranca.Descr_pcb AS DescPadraoCobranca,
	                            ParametroCobranca.AtInat_pcb AS [Status],
	                            ParametroCobranca.NumeroBanco_pcb AS CodBanco,
	                            Bancos.Nome_banco AS DescBanco,
	                            ParametroCobranca.ContaBanco_pcb AS Conta,
	                            CCorrente.Descri_banco AS DescConta,
	                            Ccorrente.Agencia_banco AS Agencia,
	                            ParametroCobranca.TipoCobrancaCbc_pcb AS TipoCobranca,
	                            CobrancaPadrao.DescrPadrao_cbp AS DescTipoCobranca,
	                            ParametroCobranca.CarteiraCbc_pcb AS Carteira,
	                            ParametroCobranca.ImprimirBoleto_pcb AS ImprimirBoleto,
	                            ParametroCobranca.UsarIntermediarioDigital_pcb AS IntermediarioDigital,
	                            PixParametroCob.Chave_Ppc AS UsaPix,
	                            ParametroCobranca.BoletoHibrido_pcb AS BoletoHibrido
                             FROM   ParametroCobranca
                             INNER JOIN   Bancos
                                ON  Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb
                             INNER JOIN Empresas
                                ON  Empresas.Codigo_emp = ParametroCobranca.Empresa_pcb
                             INNER JOIN CCorrente
                                ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb
                                AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb
                                AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb
                             LEFT JOIN CobrancaPadrao
                                ON  CobrancaPadrao.Banco_cbp = ParametroCobranca.NumeroBanco_pcb
                                AND CobrancaPadrao.TipoCobranca_cbp = ParametroCobranca.TipoCobrancaCbc_pcb
                             LEFT JOIN PixParametroCob
                                    ON PixParametroCob.Num_Ppc = ParametroCobranca.Num_pcb
                                    AND PixParametroCob.Conta_Ppc = ParametroCobranca.ContaBanco_pcb
                                    AND PixParametroCob.Empresa_Ppc = ParametroCobranca.Empresa_pcb
                             WHERE ParametroCobranca.Empresa_pcb = @Empresa
                                    AND ParametroCobranca.Num_pcb = @NumPadrao";

            // Dapper binds these properties by name to @Empresa and @NumPadrao, so renaming either
            // property without renaming its SQL placeholder breaks the query. The short becomes a
            // smallint parameter and the int an int parameter.
            var parametros = new
            {
                Empresa = empresa,
                NumPadrao = numPadraoCobranca
            };

            // Dapper's Query maps columns to properties by alias, ignoring case, and leaves a
            // property at its default when no column matches it. With the default buffered mode,
            // all rows are read into a list before returning. If no pattern matches the filters,
            // the result is an empty sequence, not null. The query runs inside UAUTransaction, so
            // it sees the work already done in that transaction.
            return UAUConnection.Query<Dto.Models.PadraoCobrancaDto>(query, param: parametros,
                transaction: UAUTransaction);
        }

        /// <summary>
        /// Busca as informações dos Padrões de Cobrança existentes
        /// </summary>
        /// <param name="empresa">Código da Empresa na qual será feita a busca</param>
        /// <returns>Retorna os dados dos padrões de cobranças solicitados</returns>
        public IEnumerable<IRetornoDadosPadraoCobrancaDto> BuscarPadroesDeCobranca(short empresa)
        {
            // Same columns and joins as in BuscarPadraoDeCobranca, without the Num_pcb filter, so
            // every pattern of the company is returned whatever its AtInat_pcb status. Any column
            // or join change made to one query must be made to the other to keep both results in
            // the same DTO shape.
            var query = @" SELECT Empresas.Codigo_emp AS CodigoEmpresa,
	                            Empresas.CGC_emp AS Cnpj,
	                            Empresas.Desc_emp AS DescricaoEmpresa, 
	                            ParametroCobranca.Num_pcb AS NumPadraoCobranca, 
	                            ParametroCobranca.Descr_pcb AS DescPadraoCobranca,
	                            ParametroCobranca.AtInat_pcb AS [Status],
	                            ParametroCobranca.NumeroBanco_pcb AS CodBanco,
	                            Bancos.Nome_banco AS DescBanco,
	                            ParametroCobranca.ContaBanco_pcb AS Conta,
	                            CCorrente.Descri_banco AS DescConta,
	                            Ccorrente.Agencia_banco AS Agencia,
	                            ParametroCobranca.TipoCobrancaCbc_pcb AS TipoCobranca,
	                            CobrancaPadrao.DescrPadrao_cbp AS DescTipoCobranca,
	                            ParametroCobranca.CarteiraCbc_pcb AS Carteira,
	                            ParametroCobranca.ImprimirBoleto_pcb AS ImprimirBoleto,
	                            ParametroCobranca.UsarIntermediarioDigital_pcb AS IntermediarioDigital,
	                            PixParametroCob.Chave_Ppc AS UsaPix,
	                            ParametroCobranca.BoletoHibrido_pcb AS BoletoHibrido
                             FROM   ParametroCobranca
                             INNER JOIN   Bancos
                                ON  Bancos.Numero_banco = ParametroCobranca.NumeroBanco_pcb
                             INNER JOIN Empresas
                                ON  Empresas.Codigo_emp = ParametroCobranca.Empresa_pcb
                             INNER JOIN CCorrente
                                ON  CCorrente.Empresa_banco = ParametroCobranca.Empresa_pcb
                                AND CCorrente.Numero_banco = ParametroCobranca.NumeroBanco_pcb
                                AND CCorrente.Conta_banco = ParametroCobranca.ContaBanco_pcb
                             LEFT JOIN CobrancaPadrao
                                ON  CobrancaPadrao.Banco_cbp = ParametroCobranca.NumeroBanco_pcb
                                AND CobrancaPadrao.TipoCobranca_cbp = ParametroCobranca.TipoCobrancaCbc_pcb
                             LEFT JOIN PixParametroCob
                                    ON PixParametroCob.Num_Ppc = ParametroCobranca.Num_pcb
                                    AND PixParametroCob.Conta_Ppc = ParametroCobranca.ContaBanco_pcb
                                    AND PixParametroCob.Empresa_Ppc = ParametroCobranca.Empresa_pcb
                             WHERE ParametroCobranca.Empresa_pcb = @Empresa";

            // Only @Empresa appears in this query, so only that property is supplied.
            var parametros = new
            {
                Empresa = empresa,
            };

            // Maps to the same PadraoCobrancaDto as the single-pattern lookup, in the same
            // transaction. When the company has no patterns, or none pass the inner joins, the
            // result is empty.
            return UAUConnection.Query<Dto.Models.PadraoCobrancaDto>(query, param: parametros,
                transaction: UAUTransaction);
        }
    }
}
