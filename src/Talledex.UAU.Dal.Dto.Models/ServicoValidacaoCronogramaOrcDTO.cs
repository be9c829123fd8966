/*
 * Property-only row pairing Servico and Item with Empresa, Obra and Orcamento ids and their
 * descriptions. Mes and MesCronograma are nullable, and with no equality override, instances
 * compare by reference.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using System;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class ServicoValidacaoCronogramaOrcDTO : IServicoValidacaoCronogramaOrcDTO
    {
        public DateTime? Mes { get; set; }

        public string Servico { get; set; }

        public string DescServico { get; set; }

        public string Item { get; set; }

        public short Empresa { get; set; }

        public string DescEmpresa { get; set; }

        public string Obra { get; set; }

        public string DescObra { get; set; }

        public DateTime? MesCronograma { get; set; }

        public int Orcamento { get; set; }

        public string DescOrcamento { get; set; }
    }
}
