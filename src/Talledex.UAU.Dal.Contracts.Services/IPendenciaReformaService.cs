/*
 * Declares queries that each return IPendenciaReformaDto rows, covering services, cities, people,
 * companies, fiscal settings, products, inputs and invoices. Most take a date range, the invoice
 * queries also take a company, and some take no parameters.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IPendenciaReformaService
    {
        IEnumerable<IPendenciaReformaDto> BuscarServicoNBS(DateTime dataInic, DateTime dataFim);

        IEnumerable<IPendenciaReformaDto> BuscarCidadeIBGE(DateTime dataInic, DateTime dataFim);

        IEnumerable<IPendenciaReformaDto> BuscarPessoasCEP(DateTime dataInic, DateTime dataFim);

        /// <summary>
        /// Filters by company code only, with no date range.
        /// </summary>
        IEnumerable<IPendenciaReformaDto> BuscarEmpresaCEP(int codEmpresa);

        /// <summary>
        /// This query, BuscaProdAppFiscal and BuscaProdCodServ take no parameters.
        /// </summary>
        IEnumerable<IPendenciaReformaDto> BuscarFiscalCSTcClassTrip();

	  IEnumerable<IPendenciaReformaDto> BuscaProdAppFiscal();

        IEnumerable<IPendenciaReformaDto> BuscaInsumoAppFiscal(DateTime dataInic, DateTime dataFim);

        IEnumerable<IPendenciaReformaDto> BuscaProdCodServ();

        IEnumerable<IPendenciaReformaDto> BuscaCompCodServ(DateTime dataInic, DateTime dataFim);

	  /// <summary>
	  /// Both invoice queries take the company code after the date range.
	  /// </summary>
	  IEnumerable<IPendenciaReformaDto> BuscaNFEntradaNBS(DateTime dataInic, DateTime dataFim, int codEmpresa);

        IEnumerable<IPendenciaReformaDto> BuscaNFSaidaNBS(DateTime dataInic, DateTime dataFim, int codEmpresa);
    }
}
