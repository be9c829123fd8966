/*
 * Plain data holders for the payroll rubric report. The header list holds sheet keys (NumCap,
 * Empresa, DataFolha). Separate credit and debit row types have property names that match the
 * column aliases selected by the rubric queries.
 */
using Talledex.UAU.Reports.Folha.Interface;
using System;
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Folha.Rubricas.Modelos
{
    /// <summary>
    /// Wraps the key rows. The constructor starts Rubrica as an empty List so callers can add to it
    /// without a null check, though the public setter can still replace it.
    /// </summary>
    public class RubricasModelReport
    {
        public RubricasModelReport() {
            Rubrica = new List<RubricasDetailModelReport>();
        }

        public ICollection<RubricasDetailModelReport> Rubrica { get; set; }
    }

    /// <summary>
    /// Its three properties match the Empresa, DataFolha and NumCap aliases selected by
    /// FactoryQueryCalculos.
    /// </summary>
    public class RubricasDetailModelReport
    {
        public int NumCap { get; set; }
        public int Empresa { get; set; }
        public DateTime DataFolha { get; set; }
    }

    /// <summary>
    /// The credit and debit row types carry the same twelve properties. The four BaseCalculo and
    /// VerbaIrrfPlr values appear among the selected columns only in the monthly rubric queries,
    /// not in the Adiantamento or DecimoTerceiro ones.
    /// </summary>
    public class RubricasCreditoDetailModelReport : IRubricasBase
    {
        public string CodigoRubrica { get; set; }
        public string DescricaoRubricaEmpresa { get; set; }
        public string DescricaoRubricaFuncionario { get; set; }
        public double QuantidadeRubrica { get; set; }
        public double ValorRubrica { get; set; }
        public int NumCap { get; set; }
        public int Empresa { get; set; }
        public DateTime DataFolha { get; set; }
        public string BaseCalculoEmpresa { get; set; }
        public string BaseCalculoFuncionario { get; set; }
        public string VerbaIrrfPlrEmpresa { get; set; }
        public string VerbaIrrfPlrFuncionario { get; set; }
    }

    public class RubricasDebitoDetailModelReport : IRubricasBase
    {
        public string CodigoRubrica { get; set; }
        public string DescricaoRubricaEmpresa { get; set; }
        public string DescricaoRubricaFuncionario { get; set; }
        public double QuantidadeRubrica { get; set; }
        public double ValorRubrica { get; set; }
        public int NumCap { get; set; }
        public int Empresa { get; set; }
        public DateTime DataFolha { get; set; }
        public string BaseCalculoEmpresa { get; set; }
        public string BaseCalculoFuncionario { get; set; }
        public string VerbaIrrfPlrEmpresa { get; set; }
        public string VerbaIrrfPlrFuncionario { get; set; }
    }

    /// <summary>
    /// As with RubricasModelReport, the detail collection starts empty rather than null, and
    /// RubricasDebitoModelReport below follows the same pattern.
    /// </summary>
    public class RubricasCreditoModelReport {
        public RubricasCreditoModelReport() {
            RubricaCreditoDetalhe = new List<RubricasCreditoDetailModelReport>();
        }

        public ICollection<RubricasCreditoDetailModelReport> RubricaCreditoDetalhe { get; set; }
    }

    public class RubricasDebitoModelReport {
        public RubricasDebitoModelReport() {
            RubricaDebitoDetalhe = new List<RubricasDebitoDetailModelReport>();
        }

        public ICollection<RubricasDebitoDetailModelReport> RubricaDebitoDetalhe { get; set; }
    }

}
