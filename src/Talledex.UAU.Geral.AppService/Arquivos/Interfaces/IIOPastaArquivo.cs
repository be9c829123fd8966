/*
 * Folder-or-file item with path, name, parent, access and visibility flags; OrderByIo is read-only
 * and computed by the implementation.
 */
namespace Talledex.UAU.Geral.AppService.Arquivos.Interfaces
{
    public interface IIOPastaArquivo
    {
        string CaminhoCompleto { get; set; }
        string Nome { get; set; }
        string Parente { get; set; }
        bool IsArquivo { get; set; }
        bool UsuarioPermissaoAcesso { get; set; }
        bool ItemVisivel { get; set; }
        string OrderByIo { get; }
    }
}
