/*
 * Describes one field placed inside a workflow step: its numeric type, its position and size, its
 * page and free-form properties. Workflowstep.fields holds a list of these.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Runtime.Serialization;

    [DataContract]
    public class Field
    {
        [DataMember(Name = "type", EmitDefaultValue = false)]
        public int type { get; set; }

        /// <summary>
        /// Serialized as x, not value_x. Like y, height, width and page, it writes zero values, so
        /// a field at the origin still sends x: 0 and y: 0, while a type of 0 is dropped.
        /// </summary>
        [DataMember(Name = "x", EmitDefaultValue = true)]
        public int value_x { get; set; }

        [DataMember(Name = "y", EmitDefaultValue = true)]
        public int value_y { get; set; }

        [DataMember(Name = "height", EmitDefaultValue = true)]
        public int height { get; set; }

        [DataMember(Name = "width", EmitDefaultValue = true)]
        public int width { get; set; }

        [DataMember(Name = "page", EmitDefaultValue = true)]
        public int page { get; set; }

        [DataMember(Name = "properties", EmitDefaultValue = false)]
        public object properties { get; set; }
    }
}
