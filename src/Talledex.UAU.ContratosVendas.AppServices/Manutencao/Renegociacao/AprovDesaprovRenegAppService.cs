/*
 * Wraps an IRenegociacoesService, created once in the constructor through FabricaServicos, for
 * approving or disapproving contract maintenance. ValidarPermissaoParaAprovacao asks that service
 * to check the approve-maintenance menu permission for a company and obra. The
 * CreateDadosRenegociacao overloads hand out DadosRenegociacaoModel instances.
 * AprovaDesaprovaRenegociacao turns such a model into the service's own DTO before asking the
 * service to approve. Both operations return the service's boolean outcome and pass its message
 * out unchanged.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Manutencao.Renegociacao.Interfaces;
using Talledex.UAU.ContratosVendas.Interfaces.Manutencao;
using Talledex.UAU.Helpers.Sistema;
using Talledex.UAU.Injector.Clientes;

namespace Talledex.UAU.ContratosVendas.AppServices.Manutencao.Renegociacao
{
    public class AprovDesaprovRenegAppService : ServicesBase, IAprovDesaprovRenegAppService
    {
        private IRenegociacoesService _renegociacoes;
        public AprovDesaprovRenegAppService()
        {
            _renegociacoes = FabricaServicos.CriarInstanciaObjeto<IRenegociacoesService>();
        }

        /// <summary>
        /// Método para validar permissão de quem está aprovando manutenção de contrato
        /// </summary>
        /// <param name="empresa"></param>
        /// <param name="obra"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool ValidarPermissaoParaAprovacao(short empresa, string obra, out string mensagemRetorno)
        {
            string mensagem = string.Empty;

            // The message is forwarded on both branches, so a true result can still carry text
            // from the service; the branches differ only in the flag returned.
            if (!_renegociacoes.ValidarPermissoes(empresa, obra, PermissaoAcesso.AcessarMenuAprovarManutencaoContrato, out mensagem))
            {
                mensagemRetorno = mensagem;
                return false;
            }

            mensagemRetorno = mensagem;
            return true;
        }

        public IDadosRenegociacaoModel CreateDadosRenegociacao()
        {
            return new DadosRenegociacaoModel();
        }

        public IDadosRenegociacaoModel CreateDadosRenegociacao(bool aprovaManutencao,short empresa, string obra, int venda)
        {
            return new DadosRenegociacaoModel(aprovaManutencao,empresa, obra, venda);
        }

        /// <summary>
        /// Método para aprovar ou desaprovar manutenção de contrato
        /// </summary>
        /// <param name="dadosRequest"></param>
        /// <param name="mensagemRetorno"></param>
        /// <returns></returns>
        public bool AprovaDesaprovaRenegociacao<T>(T dadosRequest, out string mensagemRetorno) where T : IDadosRenegociacaoModel
        {
            
            var mensagem = "";
            // The generic model is copied field by field into a DTO built by the service, so any
            // IDadosRenegociacaoModel implementation can be passed, not only
            // DadosRenegociacaoModel; the AprovaManutencao flag is carried over as is.
            IDadosRenegociacaoDTO dadosRenegociacao = _renegociacoes.CreateNewDadosRenegociacao(dadosRequest.AprovaManutencao, dadosRequest.Empresa, dadosRequest.Obra, dadosRequest.Venda);
            if (!_renegociacoes.AprovarManutencaoVenda(dadosRenegociacao, out mensagem))
            {
                mensagemRetorno = mensagem;
                return false;
            }

            mensagemRetorno = mensagem;
            return true;
            
        }
    }

    /// <summary>
    /// Plain holder for the four request values. The parameterless constructor leaves Obra null and
    /// the numbers at zero, for callers that fill the properties afterwards.
    /// </summary>
    class DadosRenegociacaoModel : IDadosRenegociacaoModel
    {
        public bool AprovaManutencao { get; set; }
        public short Empresa { get; set; }
        public string Obra { get; set; }
        public int Venda { get; set; }

        public DadosRenegociacaoModel()
        {

        }

        public DadosRenegociacaoModel(bool aprovaManutencao,short empresa, string obra, int venda)
        {
            AprovaManutencao = aprovaManutencao;
            Empresa = empresa;
            Obra = obra;
            Venda = venda;
        }
    }
}
