/*
 * Property-only row whose two nullable dates use null for an absent date rather than
 * DateTime.MinValue.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ServicoOrcDTO : IServicoOrcDTO
    {
        public string Item { get; set; }
        public string CodServico { get; set; }
        public string DescServico { get; set; }
        public double Quantidade { get; set; }
        public DateTime? DtInicio { get; set; }
        public DateTime? DtFim { get; set; }
    }
}
