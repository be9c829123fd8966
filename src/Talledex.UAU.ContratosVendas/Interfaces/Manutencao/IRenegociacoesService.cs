/*
 * Declares permission checks and sale-maintenance approval for renegotiations, both reporting
 * failure text through an out parameter, plus two factories for the request DTO.
 */
using Talledex.UAU.Helpers.Sistema;

namespace Talledex.UAU.ContratosVendas.Interfaces.Manutencao
{
    public interface IRenegociacoesService
    {
        bool ValidarPermissoes(short empresa, string obra, PermissaoAcesso permissao, out string mensagemRetorno);

        IDadosRenegociacaoDTO CreateNewDadosRenegociacao();

        IDadosRenegociacaoDTO CreateNewDadosRenegociacao(bool aprovaManutencao, short empresa, string obra, int venda);

        bool AprovarManutencaoVenda(IDadosRenegociacaoDTO dadosRequest, out string mensagemRetorno);
    }
}
