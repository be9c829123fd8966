/*
 * Declares a property-only record with company and number keys, a description, bank number,
 * account, agency, three Cbc values and registration user and date; unlike most interfaces here it
 * does not extend IDataBase.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IParametroCobrancaDto
    {
        int Empresa_pcb { get; set; }
        int Num_pcb { get; set; }
        string Descr_pcb { get; set; }
        int NumeroBanco_pcb { get; set; }
        string ContaBanco_pcb { get; set; }
        int BancoCbc_pcb { get; set; }
        int TipoCobrancaCbc_pcb { get; set; }
        string CarteiraCbc_pcb { get; set; }
        string UsrCad_pcb { get; set; }
        DateTime DataCad_pcb { get; set; }
        string AgenciaBanco { get; set; }
    }
}
