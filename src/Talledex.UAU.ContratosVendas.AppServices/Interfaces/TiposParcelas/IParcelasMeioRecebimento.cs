/*
 * Row shape linking an installment type (TipoPar_Pmr) to a receipt method (NumMdr_Pmr) for a
 * company and work. It has its own number, Num_Pmr, plus the registering user and date.
 */
using System;

namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IParcelasMeioRecebimento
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
