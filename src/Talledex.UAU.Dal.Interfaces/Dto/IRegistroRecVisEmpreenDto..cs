/*
 * Describes, on IDataBase, a configured empreendimento with its map id, CNPJ, commercial name,
 * last upkeep date and transmission status.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRegistroRecVisEmpreenDto:IDataBase
    {
        int IdMapaConfigEmp { get; set; }
        string DescricaoMapa { get; set; }
        string CnpjEmpreendimento { get; set; }
        string NomeComercial { get; set; }
        DateTime DtUltimaManutencao { get; set; }
        /// <summary>
        /// StatusTransmissao is a plain int with no defined set of values in this contract.
        /// </summary>
        int StatusTransmissao { get; set; }
        string PayloadBodyCompleto { get; set; }
        string ReferenciaExtEmpreendimento { get; set; }
    }
}
