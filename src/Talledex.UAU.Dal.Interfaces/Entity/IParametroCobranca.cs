/*
 * Maps table ParametroCobranca keyed by Num_pcb, but unlike most entities here it does not extend
 * IDataBase. Empresa_pcb comes first yet is not key-marked, so Num_pcb alone identifies a row.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Entity
{
    [Table("ParametroCobranca")]
    public interface IParametroCobranca
    {
        int Empresa_pcb { get; set; }
        [Key]
        int Num_pcb { get; set; }
        /// <summary>
        /// Anexos_pcb is a string here, while the Anexos properties in IMapaProjeto and IObras are
        /// byte and int? respectively.
        /// </summary>
        string Anexos_pcb { get; set; }
        string Descr_pcb { get; set; }
        int NumeroBanco_pcb { get; set; }
        string ContaBanco_pcb { get; set; }
        int AtInat_pcb { get; set; }
        int BancoCbc_pcb { get; set; }
        int TipoCobrancaCbc_pcb { get; set; }
        string CarteiraCbc_pcb { get; set; }
        string UsrCad_pcb { get; set; }
        DateTime DataCad_pcb { get; set; }
        int CobCompartilhada_pcb { get; set; }
        /// <summary>
        /// Config01_pcb to Config12_pcb are split into two runs around the int columns, and their
        /// types give them no structure beyond string.
        /// </summary>
        string Config01_pcb { get; set; }
        string Config02_pcb { get; set; }
        string Config03_pcb { get; set; }
        string Config04_pcb { get; set; }
        string Config05_pcb { get; set; }
        string Config06_pcb { get; set; }
        string Config07_pcb { get; set; }
        string Config08_pcb { get; set; }
        int GeraArqAux_pcb { get; set; }
        int ImprimirBoleto_pcb { get; set; }
        int NumMensMbl_pcb { get; set; }
        int NumMensImpMbl_pcb { get; set; }
        int EmpAlterRemessa_pcb { get; set; }
        string CedenteRemessa_pcb { get; set; }
        string Config09_pcb { get; set; }
        string Config10_pcb { get; set; }
        string Config11_pcb { get; set; }
        string Config12_pcb { get; set; }
        int UsarIntermediarioDigital_pcb { get; set; }
        string BoletoHibrido_pcb { get; set; }

    }
}
