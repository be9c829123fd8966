using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    /// <summary>
    /// Classe de Orcamentos para popup do vinculaPL
    /// </summary>
    public class OrcamentoVincPLPopUPDTO : IOrcamentoVincPLPopUPDTO
    {
        /// <inheritdoc />
        public short Empresa { get; set; }

        /// <inheritdoc />
        public string DescricaoEmpresa { get; set; }

        /// <inheritdoc />
        public string Obra { get; set; }

        /// <inheritdoc />
        public string DescricaoObra { get; set; }

        /// <inheritdoc />
        public int Orcamento { get; set; }

        /// <inheritdoc />
        public string DescricaoOrcamento { get; set; }

        /// <inheritdoc />
        public string ProdutoPL { get; set; }

        /// <inheritdoc />
        public string ContratoPL { get; set; }
    }
}
