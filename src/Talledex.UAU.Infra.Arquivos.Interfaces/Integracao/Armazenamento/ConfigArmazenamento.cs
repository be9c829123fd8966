/*
 * Data contract that names one storage option by numeric code and name, with flags for whether it
 * is active and whether it is the default.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.Infra.Arquivos.Interfaces.Integracao.Armazenamento
{
    [DataContract]
    public class ConfigArmazenamento
    {
        [DataMember]
        public int codigo { get; set; }

        [DataMember]
        public string Nome { get; set; }

        [DataMember]
        public bool isAtivo { get; set; }

        [DataMember]
        public bool isPadrao { get; set; }
    }
}
