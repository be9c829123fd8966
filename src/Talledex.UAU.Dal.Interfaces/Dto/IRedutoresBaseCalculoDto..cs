/*
 * Holds, on IDataBase, a dated set of three decimal values with the user and date that registered
 * them.
 */
using Talledex.UAU.Dal.Dapper.Attributes;
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IRedutoresBaseCalculoDto : IDataBase
    {
        /// <summary>
        /// Num_rs is the only member here marked with the Key attribute.
        /// </summary>
        [Key]
        int Num_rs { get; set; }
        DateTime DataInicio_rs { get; set; }
        decimal ValorImovelNovo_rs { get; set; }
        decimal ValorLoteResidencial_rs { get; set; }
        decimal ValorAluguel_rs { get; set; }
        string UsrCad_rs { get; set; }
        DateTime DataCad_rs { get; set; }
    }
}
