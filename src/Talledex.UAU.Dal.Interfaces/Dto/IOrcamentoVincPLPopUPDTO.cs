/*
 * Pop-up row for a budget vinculo: Int16 company, obra and budget, each with description, plus
 * ProdutoPL and ContratoPL.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IOrcamentoVincPLPopUPDTO
    {
        Int16 Empresa { get; set; }
        string DescricaoEmpresa { get; set; }
        string Obra { get; set; }
        string DescricaoObra { get; set; }
        Int32 Orcamento { get; set; }
        string DescricaoOrcamento { get; set; }
        /// <summary>
        /// ProdutoPL and ContratoPL are strings here, while other planning DTOs hold them as int.
        /// </summary>
        string ProdutoPL { get; set; }
        string ContratoPL { get; set; }
    }
}
