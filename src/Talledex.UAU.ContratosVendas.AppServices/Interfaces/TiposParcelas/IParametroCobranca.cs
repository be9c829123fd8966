/*
 * Row shape for ConsultaParametroCobranca<T>: company and work with their descriptions, bank
 * number, agency, account, description, parameter number and wallet.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas
{
    public interface IParametroCobranca
    {
        int Empresa_pcb { get; set; }
        string DescricaoEmpresa { get; set; }
        string cod_obr { get; set; }
        string DescricaoObra { get; set; }
        int NumeroBanco_pcb { get; set; }
        string Agencia_banco { get; set; }
        string ContaBanco_pcb { get; set; }
        string Descr_pcb { get; set; }
        int Num_pcb { get; set; }
        string CarteiraCbc_pcb { get; set; }
    }
}
