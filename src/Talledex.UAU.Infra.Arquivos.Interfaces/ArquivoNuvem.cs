/*
 * Data contract for an entry returned by the cloud listing operations. Unlike Arquivo, it carries
 * no bytes, directory, URL or origin, only naming, size, type and a file-or-folder flag.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.Infra.Arquivos.Interfaces
{
    [DataContract]
    public class ArquivoNuvem
    {
        [DataMember]
        public string Nome { get; set; }

        [DataMember]
        public string NomeCompleto { get; set; }

        [DataMember]
        public string Tamanho { get; set; }

        [DataMember]
        public string Tipo { get; set; }

        [DataMember]
        public string Extencao { get; set; }

        [DataMember]
        public bool isArquivo { get; set; }

        [DataMember]
        public string Parent { get; set; }
    }
}
