/*
 * Declares the data operations for IConfiguracaoArquivo records: a factory that hands out new
 * instances, single and batch inserts, update, delete, lookup by id and a query filtered by three
 * codes.
 */
namespace Talledex.UAU.Dal.Contracts.Services
{
    using Talledex.UAU.Dal.Interfaces.Entity;
    using System.Collections.Generic;

    public interface IConfiguracaoArquivoService
    {
        IConfiguracaoArquivo ConfiguracaoArquivoCreateNew();
        long InserirConfiguracaoArquivo(IConfiguracaoArquivo obj);
        /// <summary>
        /// The batch overload returns nothing, while the single insert above returns a long.
        /// </summary>
        void InserirConfiguracaoArquivo(IConfiguracaoArquivo[] obj);
        void AlterarConfiguracaoArquivo(IConfiguracaoArquivo obj);
        bool ExcluirConfiguracaoArquivo(IConfiguracaoArquivo obj);
        IConfiguracaoArquivo ConsultarConfiguracaoArquivoPorId(long id);
        IEnumerable<IConfiguracaoArquivo> ConsultarConfiguracaoArquivo(short tipoEstrutura, short tipoArquivo, byte status);
    }
}
