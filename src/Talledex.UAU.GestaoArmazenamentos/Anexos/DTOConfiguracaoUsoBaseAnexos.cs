using Talledex.UAU.GestaoArmazenamentos.Interfaces.Configuracoes;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    /// <summary>
    /// Storage settings read once and fixed: every property is get-only, so a change needs a new
    /// instance.
    /// </summary>
    internal class DTOConfiguracaoUsoBaseAnexos : IDTOConfiguracaoUsoBaseAnexos
    {
        public DTOConfiguracaoUsoBaseAnexos(int pIdIntegracao, string pLocalRedeSalvarAnexos, string pLocalRedeArquivosTemporarios, bool pUsaCategoriaUpload, bool pOcultarCaminhoAnexos, int pTamanhoMaximoUpload, bool pUsaCompactarArquivos, bool pAbrirArquivosNaOrigem)
        {
            // Parameters are stored as given, with no checks. Empty paths and a zero or negative
            // upload size pass through unchanged, and the unit of TamanhoMaximoUpload is not set
            // here.
            this.IdIntegracao = pIdIntegracao;
            // The temporary and save paths are next to each other in the parameter list and share
            // one type. Passing them in swapped order still compiles, so callers must keep the
            // order.
            this.LocalRedeArquivosTemporarios = pLocalRedeArquivosTemporarios;
            this.LocalRedeSalvarAnexos = pLocalRedeSalvarAnexos;
            this.UsaCategoriaUpload = pUsaCategoriaUpload;
            this.OcultarCaminhoAnexos = pOcultarCaminhoAnexos;
            this.TamanhoMaximoUpload = pTamanhoMaximoUpload;
            this.UsaCompactarArquivos = pUsaCompactarArquivos;
            this.AbrirArquivosNaOrigem = pAbrirArquivosNaOrigem;
        }

        /// <summary>
        /// Representa o caminho base para salvar fisicamente os nomes dos arquivos.
        /// </summary>
        public string LocalRedeSalvarAnexos { get; }

        /// <summary>
        /// Representa o caminho base dos arquivos que estarão salvos no campo IMAGEM
        /// </summary>
        public string LocalRedeArquivosTemporarios { get; }

        /// <summary>
        /// Se for usar as categorias de documento há categoria de criptografia para o arquivo anterior ao upload
        /// </summary>
        public bool UsaCategoriaUpload { get;  }

        /// <summary>
        /// Edição de pasta
        /// Quando está marcado como True ocultará as colunas da tabela ANEXOGED:
        /// No campo CaminhoArquivo_acg gravará o caminho relativo
        /// No campo CaminhoPasta_acg gravará o caminho relativo
        /// No campo PastaServidor_acg não alterará o valor.
        ///
        /// caso contrario grava o caminho absoluto no campo CaminhoArquivo_acg
        /// </summary>
        public bool OcultarCaminhoAnexos { get;  }
        public int TamanhoMaximoUpload { get; }
        public bool UsaCompactarArquivos { get; }
        public int IdIntegracao { get; }
        public bool AbrirArquivosNaOrigem { get; }
    }
}
