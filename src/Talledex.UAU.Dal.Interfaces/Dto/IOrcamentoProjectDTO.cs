/*
 * Budget line for a project schedule: item, servico, description, sequence, duration, percent
 * followed, start and end dates, and predecessors.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IOrcamentoProjectDTO
    {
        string Item { get; set; }
        string Servico { get; set; }
        string Descricao { get; set; }
        string Sequencia { get; set; }
        int Duracao { get; set; }
        double PercentualAcompanhado { get; set; }
        DateTime DataInicio { get; set; }
        DateTime DataFim { get; set; }

        /// <summary>
        /// Predecessoras is a single string, so several predecessors share one text value.
        /// </summary>
        string Predecessoras { get; set; }               
    }
}
