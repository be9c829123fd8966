/*
 * Read access to the lookup table; it is disposable so callers can scope it in using.
 */
using System;

namespace Talledex.UAU.NotasFiscais.Interfaces.Dicionario
{
    public interface INotasFiscaisDicionario : IDisposable
    {
        IDicionarios[] ObterTodosItensDoDicionario();
        IDicionarios ObterItemDicionarioPorCodigo(int codigo);
    }
}
