/*
 * Declares a settings record that starts with Empresa (short), Obra (string) and Requisicao (int),
 * followed by eight Exibir* booleans.
 */
namespace Talledex.UAU.Dal.Interfaces.Dto
{
    public interface IConfigImpressaoRequisicaoDto
    {
        short Empresa { get; set; }
        string Obra { get; set; }
        int Requisicao { get; set; }
        bool ExibirServicoItens { get; set; }
        bool ExibirCodigoItem { get; set; }
        bool ExibirPercentualIPI { get; set; }
        bool ExibirValorIPI { get; set; }
        bool ExibirPercentualICMS { get; set; }
        bool ExibirValorICMS { get; set; }
        bool ExibirTotalSemIPI { get; set; }
        bool ExibirUnitarioSemIPI { get; set; }
        /// <summary>
        /// RequisicaoServico and NomeTipo come after the Exibir* flags and are not part of that
        /// group.
        /// </summary>
        bool RequisicaoServico { get; set; }
        string NomeTipo { get; set; }
    }
}
