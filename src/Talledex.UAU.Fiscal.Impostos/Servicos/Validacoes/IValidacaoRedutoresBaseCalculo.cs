/*
 * Permission checks for delete, save and insert, plus a range check for monetary values, each
 * reporting a message.
 */
namespace Talledex.UAU.Fiscal.Impostos.Servicos.Validacoes
{
    public interface IValidacaoRedutoresBaseCalculo
    {
        bool ValidarExclusao(out string mensagemErro);
        bool ValidarGravacaoDados(out string mensagemErro);
        bool ValidarInserir(out string mensagemErro);
        bool ValorValido(decimal valor, out string mensagem);
    }
}
