/*
 * Declares a row whose int Num_st has the same type as NumST_ct in the classification interfaces.
 * Tipo_st and Atinat_st are byte codes.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto.S
{
    public interface ISituacaoTributariaDTO : IDataBase
    {
        int Num_st { get; set; }
        string Codigo_st { get; set; }
        string Descricao_st { get; set; }
        byte Tipo_st { get; set; }
        byte Atinat_st { get; set; }
        string UsrCad_st { get; set; }
        DateTime DataCad_st { get; set; }
    }
}
