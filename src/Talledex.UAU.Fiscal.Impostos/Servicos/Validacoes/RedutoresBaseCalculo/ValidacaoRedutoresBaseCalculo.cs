/*
 * Validates a reducer record by passing ValorImovelNovo_rs, ValorLoteResidencial_rs and
 * ValorAluguel_rs to ValorValido in that order, returning the first failure's message. Because it
 * derives from BaseValidacaoDados, it runs only when Validar receives an IRedutoresBaseCalculo.
 */
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Fiscal.Impostos.Bases;

namespace Talledex.UAU.Fiscal.Impostos.Servicos.Validacoes.RedutoresBaseCalculo
{
    internal class ValidacaoRedutoresBaseCalculo : BaseValidacaoDados<IRedutoresBaseCalculo>
    {
        private readonly ValidacoesRedutoresBaseCalculoService _validacaoRedutoresBaseCalculoService;

        public ValidacaoRedutoresBaseCalculo()
        {
            this._validacaoRedutoresBaseCalculoService = new ValidacoesRedutoresBaseCalculoService();
        }

        /// <summary>
        /// On success the message is the empty string set by the last ValorValido call.
        /// </summary>
        protected override bool ValidarDados(IRedutoresBaseCalculo dados, out string mensagemValidacao)
        {
            if (!_validacaoRedutoresBaseCalculoService.ValorValido(dados.ValorImovelNovo_rs, out mensagemValidacao))
                return false;

            if (!_validacaoRedutoresBaseCalculoService.ValorValido(dados.ValorLoteResidencial_rs, out mensagemValidacao))
                return false;

            if (!_validacaoRedutoresBaseCalculoService.ValorValido(dados.ValorAluguel_rs, out mensagemValidacao))
                return false;

            return true;
        }
    }
}
