/*
 * Declares the lookups for withholding receipts. They cover user-scoped companies and tax
 * configurations, people per company and year, responsible people, companies sharing a tax
 * configuration, and a company's default configuration.
 */
using System.Collections.Generic;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Interfaces.Entity;

namespace Talledex.UAU.Dal.Contracts.Services
{
    public interface IComprovanteRetencoesService
    {
        IEnumerable<IEmpresaDto> BuscarEmpresas(string usuario);
        IEnumerable<IPessoaDto> BuscarPessoasPorEmpresa(short empresa, int ano);
        IEnumerable<IConfigTributacaoDto> BuscarConfiguracoesTributacao(string usuario, short empresa);
        IEnumerable<IPessoaDto> BuscarResponsaveis();
        IEnumerable<IEmpresas> BuscarEmpresasConfiguracaoTributacao(int configTributacao);
        IConfigTributacaoDto BuscarConfiguracaoPadrao(short empresa);
    }
}
