/*
 * Holds, with no logic, the settable values IArquivoIO exposes for one file-system entry: full
 * path, name, existence, access permission, kind, parent and visibility.
 */
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    internal class DTOArquivoIO : IArquivoIO
    {
        public string CaminhoCompleto { get; set; }
        public string Nome { get; set; }
        public bool Existe { get; set; }
        public bool UsuarioPermissaoAcesso { get; set; }
        public TipoArquivoIO Tipo { get; set; }
        public string Parente { get; set; }
        public bool ItemVisivel { get; set; }
    }
}
