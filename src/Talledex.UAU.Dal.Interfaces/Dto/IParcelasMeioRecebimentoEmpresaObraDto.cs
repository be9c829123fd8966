/*
 * Extends IDataBase with Num_Pmr, NumMdr_Pmr and TipoPar_Pmr plus company and work codes, each
 * code beside a description string, and registration user and date; DataCad_Pmr is a non-nullable
 * DateTime.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParcelasMeioRecebimentoEmpresaObraDto : IDataBase
    {
        int Num_Pmr { get; set; }
        int NumMdr_Pmr { get; set; }
        string DescricaoMeioRecebimento { get; set; }
        string TipoPar_Pmr { get; set; }
        int Empresa_Pmr { get; set; }
        string DescricaoEmpresa { get; set; }
        string Obra_Pmr { get; set; }
        string DescricaoObra { get; set; }
        string UsrCad_Pmr { get; set; }
        DateTime DataCad_Pmr { get; set; }
    }
}
