/*
 * Holds five display values: an amount, a process number and three text fields. It has a public
 * empty constructor and no logic.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class DetalhesFaturamentoDiretoDto: IDetalhesFaturamentoDiretoDto
    {
        public double ValorFaturamento { get; set; }
        public int Processo { get; set; }
        public string DescTipoOrigem { get; set; }
        public string DescFornecedor { get; set; }
        public string Localizacao { get; set; }

        public DetalhesFaturamentoDiretoDto()
        {

        }
    }
}
