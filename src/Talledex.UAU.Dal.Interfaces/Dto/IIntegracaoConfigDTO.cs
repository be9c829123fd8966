/*
 * Flat shape holding two groups: fields ending _int hold an integration's number, name,
 * description, registration and change audit and Ativo flag; fields ending _intc hold a
 * configuration entry's number, NumInt_intc, name, value and its own Ativo flag.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IIntegracaoConfigDTO
    {
      
        int Num_int { get; set; }
        string Nome_int { get; set; }
        string Descr_int { get; set; }
        string UsrCad_int { get; set; }
        DateTime DataCad_int { get; set; }
        string UsrAlt_int { get; set; }
        DateTime DataAlt_int { get; set; }
        bool Ativo_int { get; set; }
        int Num_intc { get; set; }
        int NumInt_intc { get; set; }
        string Configuracao_intc { get; set; }
        string Valor_intc { get; set; }
        bool Ativo_intc { get; set; }
    }
}
