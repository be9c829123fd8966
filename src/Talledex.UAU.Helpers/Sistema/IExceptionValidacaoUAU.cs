/*
 * Factory for exceptions, with overloads that add a message, an inner exception and an
 * ErrosUAUException code.
 */
using System;

namespace Talledex.UAU.Helpers.Sistema
{
    public interface IExceptionValidacaoUAU
    {
        Exception NewUauException();
        Exception NewUauException(string mensagem);
        Exception NewUauException(string mensagem, Exception inner);
        Exception NewUauException(string mensagem, Exception inner, ErrosUAUException tipo);
    }
}
