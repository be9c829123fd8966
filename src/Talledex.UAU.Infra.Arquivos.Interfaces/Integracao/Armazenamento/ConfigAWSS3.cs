/*
 * Serializable settings for an Amazon S3 connection, loaded and saved through
 * IGerenciadoraAWSS3Service.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.Infra.Arquivos.Interfaces.Integracao.Armazenamento
{
    [DataContract]
    public class ConfigAWSS3
    {
        [DataMember]
        public bool isAtivo { get; set; }

        [DataMember]
        public string AWSKey { get; set; }

        /// <summary>
        /// The key and secret are both data members, so they are written wherever an instance is
        /// serialized.
        /// </summary>
        [DataMember]
        public string AWSSecret { get; set; }

        [DataMember]
        public string bucketName { get; set; }

        [DataMember]
        public int TamanhoLimite { get; set; }

        [DataMember]
        public bool isPadrao { get; set; }

        [DataMember]
        public bool isRenomearArquivo { get; set; }
    }
}
