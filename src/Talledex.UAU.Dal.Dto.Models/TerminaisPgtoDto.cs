/*
 * Extends the payment-terminal entity as a DTO and adds a linked establishment DTO, which can be
 * built from an existing entity or created empty.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using Talledex.UAU.Dal.Entity.Models;
using Talledex.UAU.Dal.Interfaces;
using Talledex.UAU.Dal.Interfaces.Dto;

namespace Talledex.UAU.Dal.Dto.Models
{
    public class TerminaisPgtoDto : TerminaisPgto, ITerminaisPgtoDto
    {
        /// <summary>
        /// Copies the eight entity fields one by one and leaves Estabelecimento null. A field added
        /// to TerminaisPgto stays at its default here unless it is copied too.
        /// </summary>
        public TerminaisPgtoDto(TerminaisPgto _base)
        {
            this.AtInat_ter = _base.AtInat_ter;
            this.CodTerminal_ter = _base.CodTerminal_ter;
            this.DataCad_ter = _base.DataCad_ter;
            this.Descr_ter = _base.Descr_ter;
            this.EmpLocacaoFisica_ter = _base.EmpLocacaoFisica_ter;
            this.NumEst_ter = _base.NumEst_ter;
            this.Num_ter = _base.Num_ter;
            this.UsrCad_ter = _base.UsrCad_ter;
        }
        
        /// <summary>
        /// Lets an instance be created empty and filled property by property.
        /// </summary>
        public TerminaisPgtoDto() { }

        public IEstabelecimentoDto Estabelecimento { get; set; }
       
    }
}
