using System;

namespace Talledex.UAU.Reports.Folha.Interface
{
    /// <summary>A payroll item row (credit or debit) of the payroll reports.</summary>
    public interface IRubricasBase
    {
        string CodigoRubrica { get; set; }
        string DescricaoRubricaEmpresa { get; set; }
        string DescricaoRubricaFuncionario { get; set; }
        double QuantidadeRubrica { get; set; }
        double ValorRubrica { get; set; }
        int NumCap { get; set; }
        int Empresa { get; set; }
        DateTime DataFolha { get; set; }
    }
}
