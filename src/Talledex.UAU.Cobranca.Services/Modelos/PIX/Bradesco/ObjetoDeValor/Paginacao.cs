/*
 * Internal paging counters, all ints that default to zero; nothing here derives a page count from
 * the item count.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX.Bradesco.ObjetoDeValor
{
    internal class Paginacao
    {
        public int PaginaAtual { get; set; }
        public int QuantidadeTotalDeItens { get; set; }
        public int ItensPorPagina { get; set; }
        public int QuantidadeDePaginas { get; set; }
    }
}
