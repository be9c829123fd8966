/*
 * Describes, on IDataBase, one unit of a project: project reference, quadra or torre and unit
 * identifiers, property type, operation, ideal fraction with its type, areas, floor, rooms,
 * garages, price per m2, table date, encumbrance, status, classification, SPE id and unit, company
 * and product ids.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// The Table attribute carries the name RegistroRecebiveisUnidade.
    /// </summary>
    [Table("RegistroRecebiveisUnidade")]
    public interface IUnidadeDto : IDataBase
    {
        public string ReferenciaExternaProjeto { get; set; }        
        /// <summary>
        /// IdentificadorQuadraTorre is a string, matching the Identificador string of
        /// IQuadraTorreDto, but nothing here checks that such a quadra or torre exists.
        /// </summary>
        public string IdentificadorQuadraTorre { get; set; }
        public string IdentificadorUnidade { get; set; }    
        public int TipoImovel { get; set; }        
        public string TipoOperacao { get; set; }
        public int FracaoIdealTipo { get; set; }
        /// <summary>
        /// Fraction, areas and price are decimal and non-nullable, so unset values read as zero.
        /// </summary>
        public decimal FracaoIdeal { get; set; }
        public decimal MetragemTotal { get; set; }
        public decimal MetragemUtil { get; set; }
        public int Pavimento { get; set; }
        public int QuantidadeDormitorios { get; set; }
        public int QuantidadeGaragensPrivativas { get; set; }
        public decimal PrecoM2 { get; set; }
        /// <summary>
        /// DataTabela is non-nullable, so every unit carries a table date.
        /// </summary>
        public DateTime DataTabela { get; set; }
        public string IdentificacaoOnus { get; set; }
        public string StatusUnidade { get; set; }
        public string ClassificacaoDirecionamentoUnidade { get; set; }
        public string IdSpe { get; set; }        
        /// <summary>
        /// IdUnidade, IdEmpresa and IdProduto are int, while IRegistroRecebiveisTransmitidosDto
        /// keeps unit numbers as strings.
        /// </summary>
        public int IdUnidade { get; set; }
        public int IdEmpresa { get; set; }
        public int IdProduto { get; set; }
    }
}
