/*
 * Contract for the rows that IParcelasMeioRecebimento.ConsultarParcelasMeioRecebimento returns: a
 * Num_Pmr number linking NumMdr_Pmr to TipoPar_Pmr within a company and an Obra, with descriptions
 * and the registering user and DateTime.
 */
using System;

namespace Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas
{
    public interface IDtoParcelasMeioRecebimento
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
