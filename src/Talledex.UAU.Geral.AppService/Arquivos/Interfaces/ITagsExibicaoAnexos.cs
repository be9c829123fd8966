/*
 * Read-only pair of strings, implemented immutably by TagsExibicaoAnexos.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface ITagsExibicaoAnexos
    {
        string ValorExibicao { get; }
        string ValorGravacao { get; }
    }
}
