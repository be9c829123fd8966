/*
 * Paging counters visible only inside the assembly; each starts at zero, and nothing here keeps
 * them consistent.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.PIX
{
    internal class Paginacao
    {
        public int PaginaAtual { get; set; }
        public int QuantidadeTotalDeItens { get; set; }
        public int ItensPorPagina { get; set; }
        public int QuantidadeDePaginas { get; set; }
    }
}
