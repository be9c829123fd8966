/*
 * Checks the current user's access to one fixed program code and reads a company's billing
 * standards through a database service. ValidarPermissoes runs the check without an alert and
 * passes the resulting message out on both outcomes. ObterPadroesCobranca opens a unit of work and
 * uses the standard number to choose between listing every standard and fetching a single one.
 */
using Talledex.UAU.Api.Client.Core.Enumeradores;
using Talledex.UAU.Api.Client.Core.Servicos.RestSharp;
using Talledex.UAU.ContratosVendas.Manutencao.Renegociacao.DTO.PadraoCobranca;
using Talledex.UAU.ContratosVendas.Manutencao.Renegociacao.Interfaces;
using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Helpers.UtilException;
using System.Collections.Generic;
using Talledex.UAU.Helpers.UtilUau;
using Talledex.UAU.Helpers.Sistema;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Dal.Interfaces.Dto;
using Talledex.UAU.Dal.Contracts.Services;

namespace Talledex.UAU.ChavePix
{
    internal class PadraoCobrancaService : ApiBase, IRecebiveisService
    {
        /// <summary>
        /// Program code used in every permission check this class makes.
        /// </summary>
        private const string PROGRAMA_PERMISSAO = "FICARTEIRA";

        public PadraoCobrancaService() : base("")
        { }

        public bool ValidarPermissoes(PermissaoAcesso permissao, out string mensagemRetorno)
        {
            string msgRetornoValidacaoPermissao = string.Empty;
            // The check's message is copied to mensagemRetorno whether it passes or fails.
            if (!UAUPermissao.ValidarPermissaoSemAlerta(PROGRAMA_PERMISSAO, permissao, out msgRetornoValidacaoPermissao))
            {
                mensagemRetorno = msgRetornoValidacaoPermissao;
                return false;
            }
            mensagemRetorno = msgRetornoValidacaoPermissao;
            return true;
        }

        public IEnumerable<IRetornoDadosPadraoCobrancaDto> ObterPadroesCobranca(short codigoEmpresa, int numPadraoCobranca)
        {
            using (var uow = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                IRetornoDadosPadraoCobrancaService service = uow.NewService<IRetornoDadosPadraoCobrancaService>();

                // Zero means "all standards of the company", so (1, 0) calls
                // BuscarPadroesDeCobranca(1), while (1, 5) fetches only standard 5.
                if (numPadraoCobranca == 0)
                {
                    return service.BuscarPadroesDeCobranca(codigoEmpresa);
                }
                else
                {
                    return service.BuscarPadraoDeCobranca(codigoEmpresa, numPadraoCobranca); 
                }                                            
            }


        }
    }
}
