/*
 * Court-costs service: creates a new DTO, checks permission for a company and an Obra, validates a
 * request list, and deletes installment costs, with the last three returning a bool plus an out
 * message.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Sistema;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.VendasCustas.Interfaces
{
    public interface IGerenciamentoCustasService
    {
        IGerenciamentoCustasDto CreateNewDadosGerenciamentoCustas();
        bool ValidarPermissoes(short empresa, string obra, PermissaoAcesso permissao, out string mensagemRetorno);
        bool ValidarDadosRequest(bool ExcluirParcelaBanco, List<IGerenciamentoCustasDto> Lista, out string mensagem);
        bool ExcluirParcelaCusta(List<IGerenciamentoCustasDto> Lista, out string mensagem);
    }
}
