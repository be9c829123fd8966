/*
 * Describes, on IDataBase, one quadra or torre entry: its identifier, planned and real habite-se
 * dates, launch date, obra progress with its date and detail, banking domicile, unit and floor,
 * SPE id, external reference and parent IdEmpreendimento. IUnidadeDto and
 * IRegistroRecebiveisEmpreendimentoDto refer to it.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// The Table attribute carries the name RegistroRecebiveisQuadraTorre for this contract.
    /// </summary>
    [Table("RegistroRecebiveisQuadraTorre")]
    public interface IQuadraTorreDto:IDataBase
    {
        public int CodUso { get; set; }              
        public string Identificador { get; set; }
        public DateTime DtHabitesePrevista { get; set; }
        public DateTime DtHabitesePrevistaPrazo { get; set; }
        /// <summary>
        /// Only DtHabiteseReal and DtLancamento are nullable; the two planned habite-se dates are
        /// plain DateTime and cannot be null.
        /// </summary>
        public DateTime? DtHabiteseReal { get; set; }
        public DateTime? DtLancamento { get; set; }
        public decimal PercentEvolucaoObra { get; set; }
        public string DomicilioBancario { get; set; }
        public DateTime DtEvolucaoObra { get; set; }
        public string EvolucaoObraDetalhada { get; set; }
        /// <summary>
        /// Unit and floor numbers are strings here, while IUnidadeDto keeps Pavimento as an int.
        /// </summary>
        public string NumUnidade { get; set; }
        public string NumPavimento { get; set; }
        public string IdSpe { get; set; }
        public string ReferenciaExterna { get; set; }
        /// <summary>
        /// IdEmpreendimento is a long, wider than the int CodUso above.
        /// </summary>
        public long IdEmpreendimento { get; set; }
        public string TipoOperacao { get; set; }
    }
    
}
