using Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Connector sent inside an envelope. It also implements IConector for use elsewhere in the
    /// assembly.
    /// </summary>
    [DataContract]
    public class Conector : IConector
    {
        /// <summary>
        /// Parameterless constructor for serializers.
        /// </summary>
        public Conector() { }

        /// <summary>
        /// Conector
        /// </summary>
        /// <param name="id">Id do Conector</param>
        /// <param name="conectorName">Nome do Conector</param>
        /// <param name="conectorTitle">Título do conector</param>
        /// <param name="conectorDescription">Descrição do Conector</param>
        /// <param name="inputs">Inputs do conector</param>
        public Conector(string id, string conectorName, string conectorTitle, string conectorDescription, List<ConectorInput> inputs)
        {
            // The constructor parameters conectorName, conectorTitle and conectorDescription feed
            // Name, Title and Description.
            Id = id;
            Name = conectorName;
            Title = conectorTitle;
            Description = conectorDescription;
            Inputs = inputs;
        }

        /// <summary>
        /// Id do Conector
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public string Id { get; set; }

        /// <summary>
        /// The JSON keys "Name", "Title" and "Description" are capitalised, unlike "id" and
        /// "inputs". Changing their case changes the wire format.
        /// </summary>
        [DataMember(Name = "Name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Título do conector
        /// </summary>
        [DataMember(Name = "Title", EmitDefaultValue = false)]
        public string Title { get; set; }

        /// <summary>
        /// A null description is left out of the payload entirely.
        /// </summary>
        [DataMember(Name = "Description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Inputs do conector
        /// </summary>
        [DataMember(Name = "inputs", EmitDefaultValue = false)]
        public List<ConectorInput> Inputs { get; set; }
    }
}
