/*
 * Validates a PermissaoAcesso, returning a bool with a message through out, and lists
 * collection-pattern DTOs for a short company code and a pattern number.
 */
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Helpers.Sistema;
using System.Collections.Generic;

namespace Talledex.UAU.ContratosVendas.Manutencao.Renegociacao.Interfaces
{
    public interface IRecebiveisService
    {
        bool ValidarPermissoes(PermissaoAcesso permissao, out string mensagemRetorno);

        IEnumerable<IRetornoDadosPadraoCobrancaDto> ObterPadroesCobranca(short codigoEmpresa, int numPadraoCobranca);
    }
}
