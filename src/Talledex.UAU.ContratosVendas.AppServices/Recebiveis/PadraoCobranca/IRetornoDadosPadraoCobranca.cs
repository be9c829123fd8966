/*
 * Row shape returned for a charging pattern: company with CNPJ and description, pattern number and
 * description, status, bank, account, agency, charging type, wallet and printing options.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Recebiveis.PadraoCobranca
{
    public interface IRetornoDadosPadraoCobranca
    {
        int CodigoEmpresa { get; set; }
        string Cnpj { get; set; }
        string DescricaoEmpresa { get; set; }
        int NumPadraoCobranca { get; set; }
        string DescPadraoCobranca { get; set; }
        short Status { get; set; }
        int CodBanco { get; set; }
        string DescBanco { get; set; }
        string Conta { get; set; }
        string DescConta { get; set; }
        string Agencia { get; set; }
        int TipoCobranca { get; set; }
        string DescTipoCobranca { get; set; }
        string Carteira { get; set; }
        bool ImprimirBoleto { get; set; }
        bool IntermediarioDigital { get; set; }
        /// <summary>
        /// UsaPix is a string while the neighbouring options are bool, so its type does not limit
        /// its values.
        /// </summary>
        string UsaPix { get; set; }
        bool BoletoHibrido { get; set; }
    }
}
