/*
 * Describes a service checked against a cronogram, with optional months, company, obra and budget
 * with their descriptions.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IServicoValidacaoCronogramaOrcDTO
    {
        /// <summary>
        /// Mes and MesCronograma are both nullable, so either may be absent.
        /// </summary>
        DateTime? Mes { get; set; }
        string Servico { get; set; }
        string DescServico { get; set; }
        string Item { get; set; }
        short Empresa { get; set; }
        string DescEmpresa { get; set; }
        string Obra { get; set; }
        string DescObra { get; set; }
        DateTime? MesCronograma { get; set; }
        int Orcamento { get; set; }
        string DescOrcamento { get; set; }
    }
}
