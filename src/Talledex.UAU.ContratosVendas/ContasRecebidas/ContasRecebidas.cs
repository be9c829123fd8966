/*
 * Forwards the received-accounts query and the three filter lookups (people, invoices and parcel
 * types) to a new ContasRecebidasRepository created on each call. The arrays it returns are passed
 * back unchanged. The class has no access modifier, so it is internal to its assembly and is
 * reached through IContasRecebidas.
 */
using Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas;
using Talledex.UAU.ContratosVendas.Repositorios;

namespace Talledex.UAU.ContratosVendas.ContasRecebidas
{
    class ContasRecebidas : IContasRecebidas
    {
        public T[] ConsultarContasRecebidas<T>(
            string dataInicial,
            string dataFinal,
            string usrLogin,
            string strObrasEscolhidas,
            string strVisao,
            string notaEmpresa,
            string notaObra,
            string notaVenda,
            string notaNum,
            string strTipoParcelas,
            string strCliente,
            int option
            ) where T : class, IDtoContasRecebidas
        {
            // Unlike Consulta.RetornaConsultaRecebidas, this method takes no hide-parcel flag.
            // Every filter string and option go to the repository as given, with no empty checks
            // here.
            ContasRecebidasRepository repository = new ContasRecebidasRepository();
            return repository.Consultar<T>(
                dataInicial,
                dataFinal,
                usrLogin,
                strObrasEscolhidas,
                strVisao,
                notaEmpresa,
                notaObra,
                notaVenda,
                notaNum,
                strTipoParcelas,
                strCliente,
                option
                );
        }
        /// <summary>
        /// Takes no arguments, so any narrowing of the people list is left to the repository.
        /// </summary>
        public T[] ConsultarPessoas<T>() where T : class, IDtoFiltroPessoas
        {
            ContasRecebidasRepository repository = new ContasRecebidasRepository();
            var resultado = repository.ConsultarPessoas<T>();
            return resultado;
        }
        public T[] ConsultarNotasFiscais<T>() where T : class, IDtoFiltroNotasFiscais
        {
            ContasRecebidasRepository repository = new ContasRecebidasRepository();
            var resultado = repository.ConsultarNotasFiscais<T>();
            return resultado;
        }
        public T[] ConsultarTiposParcelas<T>() where T : class, IDtoFiltroTiposParcela
        {
            ContasRecebidasRepository repository = new ContasRecebidasRepository();
            var resultado = repository.ConsultarTipoParcelas<T>();
            return resultado;
        }

    }
}
