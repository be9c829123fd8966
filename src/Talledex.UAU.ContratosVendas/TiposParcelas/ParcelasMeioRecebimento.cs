/*
 * Implements IParcelasMeioRecebimento by delegating to ParcelasMeioRecebimentoRepository, creating
 * a new repository on each call and keeping no state. The query takes a tipoParcela string and a
 * DTO type T, while deletion takes a single integer filtro passed on unchanged.
 */
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Repositorios;


namespace Talledex.UAU.ContratosVendas.TiposParcelas
{
    class ParcelasMeioRecebimento : IParcelasMeioRecebimento
    {
        public T[] ConsultarParcelasMeioRecebimento<T>(string tipoParcela) where T : class, IDtoParcelasMeioRecebimento
        {
            ParcelasMeioRecebimentoRepository repositorio = new ParcelasMeioRecebimentoRepository();
            return repositorio.Consultar<T>(tipoParcela);
        }

        public void DeletarParcelasMeioRecebimento(int filtro)
        {
            ParcelasMeioRecebimentoRepository repositorio = new ParcelasMeioRecebimentoRepository();
            repositorio.Deletar(filtro);
        }
    }
}
