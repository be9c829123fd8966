/*
 * Represents one file or folder entry as a WCF data contract and is the concrete IArquivo that the
 * file contracts pass in and return.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.Infra.Arquivos.Interfaces
{
    [DataContract]
    public class Arquivo : IArquivo
    {
        [DataMember]
        public byte[] bytes { get; set; }

        [DataMember]
        public string Diretorio { get; set; }

        [DataMember]
        public string Nome { get; set; }

        /// <summary>
        /// Size travels as text, so a caller that needs a number must parse it.
        /// </summary>
        [DataMember]
        public string Tamanho { get; set; }

        [DataMember]
        public string Tipo { get; set; }

        [DataMember]
        public string Url { get; set; }

        [DataMember]
        public int Origem { get; set; }

        [DataMember]
        public string Extencao { get; set; }

        [DataMember]
        public bool isArquivo { get; set; }

        [DataMember]
        public string Parent { get; set; }
    }
}
