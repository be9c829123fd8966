using Talledex.UAU.DocumentosDigitais.Interfaces.SeniorSign;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// One input of a connector. All of its values travel as strings, including the type.
    /// </summary>
    [DataContract]
    public class ConectorInput : IConectorInput
    {
        /// <summary>
        /// Parameterless constructor for serializers.
        /// </summary>
        public ConectorInput() { }

        /// <summary>
        /// Conector Input
        /// </summary>
        /// <param name="id">Id do ConectorInput</param>
        /// <param name="inputParameter"> Nome do parâmetro ou da variável</param>
        /// <param name="inputValue">Valor do parâmetro</param>
        /// <param name="inputType">Tipo do input - enum InputType</param>
        /// <param name="inputName">Nome do input</param>
        public ConectorInput(string id, string inputParameter, string inputValue, string inputType, string inputName)
        {
            // Each of these may be null. Null fields are omitted from the JSON rather than sent as
            // null.
            Id = id;
            InputParameter = inputParameter;
            InputValue = inputValue;
            InputType = inputType;
            InputName = inputName;
        }

        /// <summary>
        /// Id do ConectorInput
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public string Id { get; set; }

        /// <summary>
        /// Nome do parâmetro ou da variável
        /// </summary>
        [DataMember(Name = "inputParameter", EmitDefaultValue = false)]
        public string InputParameter { get; set; }

        /// <summary>
        /// Valor do parâmetro
        /// </summary>
        [DataMember(Name = "inputValue", EmitDefaultValue = false)]
        public string InputValue { get; set; }

        /// <summary>
        /// Tipo do input - enum InputType
        /// </summary>
        [DataMember(Name = "inputType", EmitDefaultValue = false)]
        public string InputType { get; set; } //É passado o value do InputType - campo do banco na tabela InputsTypes

        /// <summary>
        /// Nome do input
        /// </summary>
        [DataMember(Name = "inputName", EmitDefaultValue = false)]
        public string InputName { get; set; }
    }
}
