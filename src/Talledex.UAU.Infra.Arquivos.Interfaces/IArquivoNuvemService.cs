/*
 * Session-bound WCF contract for moving files to and from cloud storage, listing entries as
 * ArquivoNuvem and checking whether an object exists. SessionMode.Required means any binding that
 * hosts it must support sessions.
 */
using System.Collections.Generic;
using System.ServiceModel;

namespace Talledex.UAU.Infra.Arquivos.Interfaces
{
    [ServiceContract(SessionMode = SessionMode.Required)]
    public interface IArquivoNuvemService
    {
        [OperationContract]
        byte[] DonwloadDeAquivos(string path);

        [OperationContract]
        bool UploadDeArquivos(string NomeDoArquivo);

        /// <summary>
        /// WCF needs a unique name for each operation, so this overload is published under its own
        /// Name. Without that name, the contract fails to load.
        /// </summary>
        [OperationContract(Name = "UploadDeArquivosComKeyPath")]
        bool UploadDeArquivos(string nomeDoArquivo, string keyPath);

        [OperationContract]
        List<ArquivoNuvem> ListarArquivos();

        [OperationContract]
        List<ArquivoNuvem> ListarDiretorios();

        [OperationContract]
        void DeletarArquivo(string NomeDoArquivo);

        [OperationContract]
        bool ArquivoExiste(string bucket, string arquivo, string path, string usuario, string senha);
    }
}
