/*
 * Declares a parent record keyed by Id_crgc that carries its related objects. Grupos is a list of
 * ICessaoRecebiveisGrupoCobrancaObra rows, and PessoaComprador is an IPessoas beside the int
 * Comprador_crgc. It has no Table attribute and no IDataBase base.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    public interface ICessaoRecebiveisGrupoCobranca
    {
        [Key]
        int Id_crgc { get; set; }
        string Descricao_crgc { get; set; }
        int Comprador_crgc { get; set; }
        string UsrCad_crgc { get; set; }
        DateTime DataCad_crgc { get; set; }
        bool Ativo_crgc { get; set; }
        byte Anexos_crgc { get; set; }
        System.Collections.Generic.IList<ICessaoRecebiveisGrupoCobrancaObra> Grupos { get; set; }
        IPessoas PessoaComprador { get; set; }
    }
}
