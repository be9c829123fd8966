/*
 * Mirrors most of the IClassificacaoTributaria entity's members, but omits its two decimal
 * percentages, TributacaoRegular_ct and TipoAliquota_ct.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto.C
{
    public interface IClassificacaoTributariaDTO : IDataBase
    {
        int Num_ct { get; set; }
        int NumST_ct { get; set; }
        string Codigo_ct { get; set; }
        string Descricao_ct { get; set; }
        byte Atinat_ct { get; set; }
        string UsrCad_ct { get; set; }
        DateTime DataCad_ct { get; set; }
    }
}
