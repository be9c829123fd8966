/*
 * Session-bound WCF contract for path-based file system work. It lists directories and files as
 * System.IO info objects, tests what a path is, and writes, moves, lists and reads Arquivo
 * entries. SessionMode.Required means the hosting binding must support sessions.
 */
using System.Collections.Generic;
using System.IO;
using System.ServiceModel;

namespace Talledex.UAU.Infra.Arquivos.Interfaces
{
    [ServiceContract(SessionMode = SessionMode.Required)]
    public interface IGerenciadoraArquivoService
    {
        [OperationContract]
        DirectoryInfo[] RetornaDiretorios(string diretorio);

        [OperationContract]
        DirectoryInfo RetornaInfoDiretorio(string diretorio);

        [OperationContract]
        FileInfo[] RetornaArquivos(string diretorio);

        [OperationContract]
        FileInfo RetornaInfoArquivo(string diretorio);

        [OperationContract]
        bool IsArquivo(string caminho);

        [OperationContract]
        bool IsDrive(string valor);

        [OperationContract]
        bool ExisteArquivo(string caminhoArquivo);

        /// <summary>
        /// The Arquivo supplies its own name and bytes, while caminhoPadrao and substituir arrive
        /// beside it as separate arguments.
        /// </summary>
        [OperationContract]
        void GravarArquivo(Arquivo arquivo, string caminhoPadrao, bool substituir);

        [OperationContract]
        bool MoverArquivos(string origem, string destino);

        [OperationContract]
        bool MoverListaArquivos(List<string> listaDeArquivos, string origem, string destino);

        [OperationContract]
        List<Arquivo> ListarArquivo(string caminho, Opcao opcao);

        [OperationContract]
        byte[] ObterArquivo(Arquivo arquivo);

        [OperationContract]
        bool VerificaAcessoAoDiretorio(string pasta, bool lancarExcessao);
    }
}
