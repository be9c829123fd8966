using Talledex.UAU.Fiscal.Dal.Contratos;
using System;

namespace Talledex.UAU.Fiscal.Impostos.Servicos.Validacoes
{
    /// <summary>
    /// Interface de validação de redutores de base de cálculo
    /// </summary>
    public interface IValidacaoRedutoresBaseCalculo
    {
        /// <summary>
        /// Valida a exclusão de um redutor de base de cálculo da Tabela <see cref="T027.T027Pk"/>
        /// </summary>
        /// <param name="mensagemErro">Mensagem explicando o erro.</param>
        /// <returns>Verdadeiro caso o redutor esteja válido para exclusão, caso contrário falso.</returns>
        /// <exception cref="ApplicationException">
        /// Não foi possível realizar a exclusão do redutor.
        /// </exception>
        bool ValidarExclusao(out string mensagemErro);

        /// <summary>
        /// Valida a gravação do redutor de acordo com as regras de negócios da FIATC155.
        /// </summary>
        /// <param name="mensagemErro">Mensagem explicando o erro</param>
        /// <returns>Verdadeiro caso o redutor esteja válido para edição, caso contrário falso</returns>
        bool ValidarGravacaoDados(out string mensagemErro);

        /// <summary>
        /// Valida a inserção do redutor de base de cálculo da Tabela T027
        /// </summary>        
        /// <param name="mensagemErro">Caso a validação obtenha algum erro, esta mensagem mostrará para o usuário o que houve.</param>
        /// <returns>True caso o redutor obtenha sucesso, caso contrário False.</returns>
        bool ValidarInserir(out string mensagemErro);
    }
}
