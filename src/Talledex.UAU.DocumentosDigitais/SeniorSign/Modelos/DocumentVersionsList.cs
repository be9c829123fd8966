/*
 * Wraps a documentVersions array so a response holding it maps into DocumentVersionInfo items;
 * internal, so visible only inside this assembly.
 */
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    [DataContract]
    internal class DocumentVersionsList
    {
        /// <summary>
        /// Lista com as informações das documentsVersions
        /// </summary>
        [DataMember(Name = "documentVersions", EmitDefaultValue = false)]
        public List<DocumentVersionInfo> DocumentVersions { get; set; }
    }
}
