/*
 * Plain interface, not a WCF contract, that mirrors IArquivoNuvemService. It returns Arquivo lists
 * instead and adds a byte-array upload and a folder-scoped directory listing, so its overloads
 * need no distinct operation names.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Infra.Arquivos.Interfaces
{
    public interface IStorageService
    {
        byte[] DonwloadDeAquivos(string path);

        bool UploadDeArquivos(string NomeDoArquivo);

        bool UploadDeArquivos(string nomeDoArquivo, string keyPath);

        bool UploadDeArquivos(byte[] arquivo, string nomeDoArquivo, string keyPath);

        List<Arquivo> ListarArquivos();

        List<Arquivo> ListarDiretorios();

        List<Arquivo> ListarDiretorios(string pasta);

        void DeletarArquivo(string NomeDoArquivo);

        bool ArquivoExiste(string bucket, string arquivo, string path, string usuario, string senha);   
    }
}
