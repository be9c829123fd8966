/*
 * Untyped validation entry point that returns success plus a message.
 */
namespace Talledex.UAU.Fiscal.Impostos.Bases
{
    public interface IValidacaoDados
    {
        bool Validar(object dados, out string mensagemValidacao);
    }
}
