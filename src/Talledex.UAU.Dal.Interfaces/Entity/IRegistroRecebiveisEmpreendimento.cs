/*
 * Describes a row of the RegistroRecebiveisEmpreendimento table as get/set properties over
 * IDataBase, keyed by the int num_rre, with the registering user and date, a numeric status, an
 * operation type and request and response payload texts.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisEmpreendimento")]
    public interface IRegistroRecebiveisEmpreendimento : IDataBase
    {
        [Key]
        int num_rre { get; set; }
        string RefExtEmpreendimento_rre  { get; set; }
        DateTime DataCad_rre  { get; set; }
        string UsrCad_rre  { get; set; }
        int Status_rre  { get; set; }
        int NumMapaConfigEmp_rre  { get; set; }
        string PayloadBody_rre  { get; set; }
        string PayloadResponse_rre  { get; set; }
        string TipoOperacao_rre  { get; set; }
        string PayloadBodyCompleto_rre { get; set; }
    }
}
