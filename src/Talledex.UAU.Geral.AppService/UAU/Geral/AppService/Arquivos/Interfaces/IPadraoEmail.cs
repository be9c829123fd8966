/*
 * Read-write contract with two int keys, a byte Principal_cpe and seven strings covering
 * description, site, subject, body, sender and copy addresses.
 */
namespace UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IPadraoEmail
    {
        int Num_cpe { get; set; }
        int Empresa_cpe { get; set; }
        byte Principal_cpe { get; set; }
        string Descr_cpe { get; set; }
        string Obra_cpe { get; set; }
        string AssuntoPadrao_cpe { get; set; }
        string CorpoEmailPadrao_cpe { get; set; }
        string EmailRemetenteCorp_cpe { get; set; }
        string EmailCco_cpe { get; set; }
        string EmailCc_cpe { get; set; }
    }
}
