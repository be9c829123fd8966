/*
 * Flat row for one scheduled item: code, service, description, sequence, duration, progress, dates
 * and predecessors. Sequencia and Predecessoras stay unparsed strings, and unset dates read as
 * DateTime.MinValue.
 */
using System;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class OrcamentoProjectDTO : IOrcamentoProjectDTO
    {
        public String Item { get; set; }

        public String Servico { get; set; }

        public String Descricao { get; set; }

        public String Sequencia { get; set; }

        public Int32 Duracao { get; set; }

        public Double PercentualAcompanhado { get; set; }

        public DateTime DataInicio { get; set; }

        public DateTime DataFim { get; set; }

        public String Predecessoras { get; set; }
    }
}
