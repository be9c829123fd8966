/*
 * Row shape for the invoice lookup returned by ConsultarNotasFiscais<T>. Empresa, Obra and Venda
 * are strings here, but IContasRecebidas types Empresa and Venda as int.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.ContasRecebidas
{
    public interface IFiltroNotaFiscal
    {
        int Destinatario { get; set; }
        string NomeDestinatario { get; set; }
        string NumNota { get; set; }
        string Especie { get; set; }
        int Tipo { get; set; }
        string Serie { get; set; }
        int Controle { get; set; }
        string Empresa { get; set; }
        string Obra { get; set; }
        string Venda { get; set; }
        int NumParc_Rpd { get; set; }
        string ParcType_Rpd { get; set; }
        int NumParcGer_Rpd { get; set; }
    }
}
