/*
 * Exposes the static lookup table through INotasFiscaisDicionario by forwarding each call. It
 * holds no resources, so Dispose is empty.
 */
using Talledex.UAU.NotasFiscais.Interfaces.Dicionario;

namespace Talledex.UAU.NotasFiscais.Dicionario
{
    class NotasFiscaisDicionarios : INotasFiscaisDicionario
    {
        public void Dispose()
        {
        }

        public IDicionarios[] ObterTodosItensDoDicionario()
        {
            return ConfiguracaoDicionario.ObtemListaDicionario();
        }

        public IDicionarios ObterItemDicionarioPorCodigo(int codigo)
        {
            return ConfiguracaoDicionario.ObtemDicionarioPorCodigo(codigo);
        }
    }
}
