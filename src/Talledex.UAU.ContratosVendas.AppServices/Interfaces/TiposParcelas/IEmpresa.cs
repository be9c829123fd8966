namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    /// <summary>
    /// Company row, filtered per user by the billing-parameter service.
    /// </summary>
    public interface IEmpresa
    {
        /// <summary>
        /// Código da empresa
        /// </summary>
        int Codigo_emp { get; set; }

        /// <summary>
        /// Descrição da empresa
        /// </summary>
        string Desc_emp { get; set; }

        /// <summary>
        /// CNPJ da empresa
        /// </summary>
        string CGC_emp { get; set; }

        /// <summary>
        /// Nome fantasia da empresa
        /// </summary>
        string NomeFantasia_emp { get; set; }
    }
}
