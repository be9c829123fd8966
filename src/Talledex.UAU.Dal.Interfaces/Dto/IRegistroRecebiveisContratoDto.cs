/*
 * Describes, on IDataBase, one contract entry: external references, registration date and user,
 * operation type, three payload texts, company, obra and sale numbers, plus distrato value,
 * signing date, map number, cancel date and a description.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// The Table attribute carries the name RegistroRecebiveisContrato for this contract.
    /// </summary>
    [Table("RegistroRecebiveisContrato")]
    public interface IRegistroRecebiveisContratoDto : IDataBase
    {
        /// <summary>
        /// Num_rcc is the member marked with the Key attribute.
        /// </summary>
        [Key]
        public int Num_rcc { get; set; }
        public string RefExtEmpreendimento_rrc { get; set; }
        public string RefExtContrato_rrc { get; set; }
        public DateTime DataCad_rrc { get; set; }
        public string UserCad_rrc { get; set; }
        public string TipoOperacao_rrc { get; set; }
        /// <summary>
        /// PayloadBody_rrc, PayloadResponse_rrc and PayloadBodyCompleto_rrc are separate strings,
        /// so a request body, its full form and the response are each kept apart.
        /// </summary>
        public string PayloadBody_rrc { get; set; }
        public string PayloadResponse_rrc { get; set; }
        public string PayloadBodyCompleto_rrc { get; set; }
        public int Empresa_rrc { get; set; }
        public string Obra_rrc { get; set; }
        public int NumVenda_rrc { get; set; }
        public int NumVendaHist_rrc { get; set; }
        /// <summary>
        /// From here the suffixes change from _rrc to _vdd, _mce, _Vrec and _cd; these dates and
        /// values are non-nullable, so each always holds a value.
        /// </summary>
        public decimal ValTotDistrato_vdd { get; set; }
        public DateTime DataAssinatura_vdd { get; set; }
        public int NumMapa_mce { get; set; }
        public DateTime DataCancel_Vrec { get; set; }
        public string Desc_cd { get; set; }
    }
    
}
