/*
 * Holds a service line with item, code, description, quantity and an optional start and end date.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IServicoOrcDTO
    {
        string Item { get; set; }
        string CodServico { get; set; }
        string DescServico { get; set; }
        double Quantidade { get; set; }
        DateTime? DtInicio { get; set; }
        DateTime? DtFim { get; set; }

    }
}
