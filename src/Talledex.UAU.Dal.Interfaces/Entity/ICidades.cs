/*
 * Tagged with Table("Cidades"), though no member carries a key attribute. Every code is text
 * except Num_cid and CodigoDNE_cid, which are int, and AtInat_cid is a byte.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Cidades")]
    public interface ICidades : IDataBase
    {
        int Num_cid { get; set; }
        string Desc_cid { get; set; }
        string DescUF_cid { get; set; }
        string CodIBGE_cid { get; set; }
        string UsrCad_cid { get; set; }
        DateTime DataCad_cid { get; set; }
        string CodNacao_cid { get; set; }
        string CodDIMOB_Cid { get; set; }
        string CodMunicipio_cid { get; set; }
        byte AtInat_cid { get; set; }
        string CodSIAF_cid { get; set; }
        int CodigoDNE_cid { get; set; }
    }
}
