/*
 * Adapts a typed validation to the untyped IValidacaoDados entry point: Validar checks the runtime
 * type and forwards only matching objects to ValidarDados.
 */
namespace Talledex.UAU.Fiscal.Impostos.Bases
{
    public abstract class BaseValidacaoDados<T> : IValidacaoDados<T>, IValidacaoDados
    {
        protected abstract bool ValidarDados(T dados, out string mensagemValidacao);

        public bool Validar(object dados, out string mensagemValidacao)
        {
            // This message is kept whenever dados is not a T, including when it is null.
            mensagemValidacao = "Tipo de validação inválido.";

            if (dados is T)
            {
                var dadosParaValidar = (T)dados;
                return this.ValidarDados(dadosParaValidar, out mensagemValidacao);
            }

            return false;
        }
    }
}
