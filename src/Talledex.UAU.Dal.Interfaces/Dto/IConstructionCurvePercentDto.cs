/*
 * Declares an int Id, Empresa, Obra, a DateTime Mes and a decimal Percentual; decimal keeps
 * base-10 fractions exact, unlike the double amounts elsewhere.
 */
using System;

namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IConstructionCurvePercentDto
    {
        int Id { get; set; }
        int Empresa { get; set; }
        string Obra { get; set; }
        DateTime Mes { get; set; }
        decimal Percentual { get; set; }
        DateTime DataCad { get; set; }
        string UsrCad { get; set; }
        int Fechamento { get; set; }
    }
}
