/*
 * Serializable data contract that carries a stored item's name, size, type, URL and extension as
 * strings, plus the isArquivo flag and a Parent string; every property is a DataMember.
 */
using Amazon.S3.Model;
using System.Runtime.Serialization;

namespace Talledex.UAU.GestaoArmazenamentos.Aws3S3
{
    [DataContract]
    public class Arquivo
    {
        [DataMember]
        public string Nome { get; set; }
        [DataMember]
        public string Tamanho { get; set; }
        [DataMember]
        public string Tipo { get; set; }
        [DataMember]
        public string Url { get; set; }
        [DataMember]
        public string Extencao { get; set; }
        [DataMember]
        public bool isArquivo { get; set; }
        [DataMember]
        public string Parent { get; set; }
    }
}
