/*
 * Declares GetColecao over an array of key values, Executar with an object name and search items,
 * and the ChavesAnexos array.
 */
namespace Talledex.UAU.Anexos.Services.Interfaces
{
    public interface IFactoryAnexos
    {
        object GetColecao(IValorChaveAnexos[] ChavesAnexos);
        void Executar(string nomeObjetoAnexos, object itensPesquisa);
        IValorChaveAnexos[] ChavesAnexos { get; }
    }
}
