/*
 * Describes a RegistroRecebiveisUnidade row over IDataBase, keyed by the int Num_rru, with
 * registration data, an operation type, payload texts and an external development reference.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

// Interface para a tabela RegistroRecebiveisUnidade
namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("RegistroRecebiveisUnidade")]
    public interface IRegistroRecebiveisUnidade : IDataBase
    {
        [Key]
        int Num_rru { get; set; }
        DateTime DataCad_rru { get; set; }
        string UsrCad_rru { get; set; }
        /// <summary>
        /// These three int columns have the same shape as the three-part key of IUnidadePer
        /// (company, product, number), though Empresa there is a short rather than an int.
        /// </summary>
        int EmpresaUnid_rru { get; set; }
        int NumProdUnid_rru { get; set; }
        int NumPerUnid_rru { get; set; }
        string PayloadBody_rru { get; set; }
        string PayloadResponse_rru { get; set; }
        string TipoOperacao_rru { get; set; }
        string RefExtEmpreendimento_rru { get; set; }
        string PayloadBodyCompleto_rru { get; set; }
    }
}
