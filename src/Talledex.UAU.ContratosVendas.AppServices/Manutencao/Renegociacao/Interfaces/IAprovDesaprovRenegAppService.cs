/*
 * Declares renegotiation approval or rejection. It has a permission check for a company and work,
 * two factories for IDadosRenegociacaoModel, and the action itself, which returns a bool with an
 * out message.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Manutencao.Renegociacao.Interfaces
{
    public interface IAprovDesaprovRenegAppService
    {
        bool ValidarPermissaoParaAprovacao(short empresa, string obra, out string mensagemRetorno);

        IDadosRenegociacaoModel CreateDadosRenegociacao();
        IDadosRenegociacaoModel CreateDadosRenegociacao(bool aprovaManutencao, short empresa, string obra, int venda);

        bool AprovaDesaprovaRenegociacao<T >(T dadosRequest, out string mensagemRetorno) where T : IDadosRenegociacaoModel;
    }
}
