/*
 * Holds the settings for one Insumo within an Empresa, Obra and CodOrcamento: timing in days,
 * purchase count and frequency, payment values and quantity factors. The many nullable members can
 * stay null to mark unset values.
 */
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class InsumoOrcaParametrizacaoDTO : IInsumoOrcaParametrizacaoDTO
    {
        public int Id { get; set; }
        public short Empresa { get; set; }
        public string Obra { get; set; }
        public int CodOrcamento { get; set; }
        public string Insumo { get; set; }
        public string DescricaoInsumo { get; set; }

        public string Unidade { get; set; }
        public byte Grupo { get; set; }
        /// <summary>
        /// Controle, the Dias members, NumCompras, PrecoPag, NumPagamento and Tipo are nullable.
        /// Grupo, PagamentoSobre, Encargo and the double values default to 0 when unset.
        /// </summary>
        public byte? Controle { get; set; }
        public short? DiasEntrega { get; set; }
        public short? DiasCompra { get; set; }
        public short? DiasUtilizacao { get; set; }
        public short? NumCompras { get; set; }
        public string FrequenciaCompras { get; set; }
        public double? PrecoPag { get; set; }
        public short? NumPagamento { get; set; }
        public byte PagamentoSobre { get; set; }
        public string ComoPagar { get; set; }
        public int IDCinsOrca { get; set; }
        public double CoeficienteIns { get; set; }
        public double QuantidaPla { get; set; }
        public byte Encargo { get; set; }
        public double ProdEquipe { get; set; }
        /// <summary>
        /// A plain bool, so it defaults to false when unset.
        /// </summary>
        public bool CalcularOrc { get; set; }
        public byte? Tipo { get; set; }
    }
}
