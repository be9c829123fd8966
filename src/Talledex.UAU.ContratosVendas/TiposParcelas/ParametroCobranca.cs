/*
 * Passes charge-parameter, bank-by-company and company-by-user queries straight to
 * ParametroCobrancaRepository and returns its typed arrays unchanged.
 */
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Repositorios;

namespace Talledex.UAU.ContratosVendas.TiposParcelas
{
    class ParametroCobranca : IParametroCobranca
    {
        public T[] ConsultarParametroCobranca<T>(string tipoParcela) where T : class, IDtoParametroCobranca
        {
            // Each call builds its own repository, so the class keeps no state between calls.
            var repository = new ParametroCobrancaRepository();
            return repository.Consultar<T>(tipoParcela);
        }
        public T[] ConsultarBancoPorEmpresa<T>(string empresas) where T : class, IDtoBanco
        {
            var repository = new ParametroCobrancaRepository();
            // The empresas string is passed on as given, with no parsing or validation here.
            return repository.ConsultarBancoPorEmpresa<T>(empresas);
        }
        public T[] ConsultarEmpresa<T>(string usuario) where T : class, IDtoEmpresa
        {
            var repository = new ParametroCobrancaRepository();
            return repository.ConsultarEmpresas<T>(usuario);
        }
    }
}
