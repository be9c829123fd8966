/*
 * Property bag naming a sale by company, project and number, plus map number and external
 * reference; compared by reference.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ContratoVendaAtualizacaoDto : IContratoVendaAtualizacaoDto
    {
        public int Empresa { get; set; }
        public string Obra { get; set; }
        public int Venda { get; set; }
        public int NumMapa { get; set; }
        public string ReferenciaExtEmpreendimento { get; set; }
    }
}
