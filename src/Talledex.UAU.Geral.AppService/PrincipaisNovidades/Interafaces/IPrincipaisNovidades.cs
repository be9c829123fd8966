/*
 * Contract of an int NumTarefa_nva and five strings; both link fields are held as plain strings.
 */
namespace Talledex.UAU.Geral.AppService.PrincipaisNovidades.Interafaces
{
    public interface IPrincipaisNovidades
    {
        int NumTarefa_nva { get; set; }
        string DescricaoNovidade { get; set; }
        string Versao_NvV { get; set; }
        string Modulo_NvV { get; set; }
        string LinkNovidade_nva { get; set; }
        string LinkVirtUAUNovidade_nva { get; set; }
    }
}
