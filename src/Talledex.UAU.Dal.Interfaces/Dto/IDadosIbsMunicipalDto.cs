/*
 * Row shape extending IDataBase that pairs an Aliquota_tibsm rate and its DataInicio_tibsm with a
 * city number and the Desc_cid and DescUF_cid descriptions.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

using Talledex.UAU.Dal.Dapper.Interfaces;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IDadosIbsMunicipalDto: IDataBase
    {
        /// <summary>
        /// Num_tibsm is the only member marked with the Key attribute.
        /// </summary>
        [Key]
        int Num_tibsm { get; set; }
        System.DateTime DataInicio_tibsm { get; set; }
        decimal Aliquota_tibsm { get; set; }
        int NumCid_tibsm { get; set; }
        System.DateTime DataCad_tibsm { get; set; }
        string UsrCad_tibsm { get; set; }
        string Desc_cid { get; set; }
        string DescUF_cid { get; set; }
    }
}
