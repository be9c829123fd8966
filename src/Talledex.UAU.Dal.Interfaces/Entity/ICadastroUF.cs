/*
 * Tagged with Table("CadastroUF") and given a composite key. Both codNacao_uf and Desc_uf carry
 * [Key], so a row is identified by the pair.
 */
using System;
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("CadastroUF")]
    public interface ICadastroUF : IDataBase
    {
        [Key]
        string codNacao_uf { get; set; }

        [Key]
        string Desc_uf { get; set; }

        /// <summary>
        /// codIBGE_uf is an int here, whereas ICidades holds CodIBGE_cid as text.
        /// </summary>
        int codIBGE_uf { get; set; }
        string Nome_uf { get; set; }
        string UsrCad_uf { get; set; }
        DateTime DataCad_uf { get; set; }
        byte AtInat_uf { get; set; }
    }
}
