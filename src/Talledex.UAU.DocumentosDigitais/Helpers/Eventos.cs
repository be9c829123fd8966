/*
 * Declares a handler signature taking a sender and DocumentosDigitaisEventArgs, returning void.
 */
namespace Talledex.UAU.DocumentosDigitais.Helpers
{
    public delegate void DocumentosDigitaisEventHandler(object sender, DocumentosDigitaisEventArgs e);
}
