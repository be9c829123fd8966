/*
 * Declares the data-access calls used to assemble MIT data. They cover contributor and
 * responsible-person lookups by numeric code, debits for a set of companies at a given date, and
 * user-scoped company and tax-configuration lists.
 */
using System;
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IArquivoMITService
    {
        IDadosContribuinteMITDto BuscarDadosContribuinte(short empresa);
        IDadosResponsavelMITDto BuscarDadosResponsavelApuracao(int responsavel);
        /// <summary>
        /// Takes company codes as a sequence of short, the same type
        /// BuscarEmpresasGrupoConfiguracaoTributacao returns, so that result can be passed straight
        /// in.
        /// </summary>
        IEnumerable<IDebitoMITDto> BuscarDebitosContribuinte(IEnumerable<short> empresasGrupoConfiguracao, DateTime dataApuracao);
        IEnumerable<IEmpresaDto> BuscarEmpresasPorUsuario(string usuario);
        IEnumerable<IPessoaDto> BuscarPessoasFisicasCadastradas();
        IEnumerable<IConfigTributacaoDto> BuscarConfiguracoesTributacao(string usuario, short empresaEscrituracao);
        IEnumerable<short> BuscarEmpresasGrupoConfiguracaoTributacao(short empresaEscrituracao, int configTributacao);
    }
}
