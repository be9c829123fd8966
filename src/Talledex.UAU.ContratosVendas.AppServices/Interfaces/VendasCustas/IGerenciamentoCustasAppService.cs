/*
 * Declares permission checking, request validation and deletion for cost installments. Each method
 * takes the list as object and returns a bool along with an out message.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.Interfaces.VendasCustas
{
    public interface IGerenciamentoCustasAppService
    {
        bool ValidarPermissaoParaExclusao(object Lista, out string mensagemRetorno);

        bool ValidarDadosRequest(bool ExcluirParcelaBanco, object Lista, out string mensagemRetorno);
        bool ExcluirParcelaCusta(object Lista, out string mensagemRetorno);
    }
}
