/*
 * Four plain data classes made only of auto-implemented properties, with no logic, so any filling,
 * checking or joining happens in the code that uses them. The plan and pension classes share the
 * same integer codPes and numEmp pair, next to beneficiary name and CPF strings and double
 * amounts.
 */
namespace Talledex.UAU.Reports.Folha.DIRF
{
    public class InfoEmpresa
    {
        public int Codigo_emp { get; set; }

        /// <summary>
        /// Held as a string, so formatting and leading zeros stay as given.
        /// </summary>
        public string CGC_emp { get; set; }

        public string Desc_emp { get; set; }
    }

    public class PessoaCapEmpresa
    {
        public int CodPes { get; set; }

        public int Empresa { get; set; }
    }

    public class PlanoSaudePD
    {
        public int codPes { get; set; }

        public int numEmp { get; set; }

        public string Operadora { get; set; }

        public string CNPJOperadora { get; set; }

        public string NomeBeneficiario { get; set; }

        public string CPFBeneficiario { get; set; }

        public double TotalBeneficiario { get; set; }
    }

    public class PensaoAlimenticiaPD
    {
        public int codPes { get; set; }

        public int numEmp { get; set; }

        public string NomeBeneficiario { get; set; }

        public string CPFBeneficiario { get; set; }

        /// <summary>
        /// Neither deduction amount is derived from the other here.
        /// </summary>
        public double vlrDedPenAlim { get; set; }

        public double vlrDedPenAlimDecTerc { get; set; }
    }
}
