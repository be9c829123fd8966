/*
 * Tagged with Table("Comentario") and given a six-part key. NumDoc_Com, User_Com, DataHora_Com,
 * Tipo_Com, UsrLogin_Com and CodGrupo_Com all carry ExplicitKey, so a row is identified only by
 * all six together.
 */
using Talledex.UAU.Dal.Dapper.Attributes;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("Comentario")]
    public interface IComentario : IDataBase
    {
        [ExplicitKey]
        string NumDoc_Com { get; set; }
        [ExplicitKey]
        string User_Com { get; set; }
        [ExplicitKey]
        System.DateTime DataHora_Com { get; set; }
        [ExplicitKey]
        byte Tipo_Com { get; set; }
        [ExplicitKey]
        string UsrLogin_Com { get; set; }
        [ExplicitKey]
        string CodGrupo_Com { get; set; }
        /// <summary>
        /// Empresa_Com is a nullable short and the only nullable member.
        /// </summary>
        short? Empresa_Com { get; set; }
        string Comentario_Com { get; set; }
        string Categoria_Com { get; set; }
        byte Excluido_Com { get; set; }
    }
}
