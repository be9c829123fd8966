/*
 * Holds one entry of a document's path: its id, name, depth level, parent, and permission
 * settings, either local or inherited from another path. Every member uses EmitDefaultValue =
 * false, so null strings, a zero level or permission level, and a false InheritedPermission are
 * left out when the object is serialized.
 */
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    [DataContract]
    public class DocumentPath
    {
        /// <summary>
        /// Parameterless constructor lets a serializer create the object first and then fill each
        /// data member by its mapped name.
        /// </summary>
        public DocumentPath() { }

        /// <summary>
        /// Copies each argument into the matching property with no validation. Null strings and
        /// zero or false values are accepted as given, and those are exactly the values dropped on
        /// serialization.
        /// </summary>
        public DocumentPath(string id, string name, int level, string parent,
            bool inheritedPermission, int localPermissionLevel, int inheritedPermissionLevel, string inheritedPermissionFrom)
        {
            Id = id;
            Name = name;
            Level = level;
            Parent = parent;
            // The flag is stored on its own; nothing here ties it to InheritedPermissionLevel or
            // InheritedPermissionFrom.
            InheritedPermission = inheritedPermission;
            LocalPermissionLevel = localPermissionLevel;
            InheritedPermissionLevel = inheritedPermissionLevel;
            InheritedPermissionFrom = inheritedPermissionFrom;
        }

        /// <summary>
        /// Id do Path
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public string Id { get; set; }

        /// <summary>
        /// Caminho do documento
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        /// <summary>
        /// Nivel do caminho
        /// </summary>
        [DataMember(Name = "level", EmitDefaultValue = false)]
        public int Level { get; set; }

        /// <summary>
        /// Caminho de parentesco
        /// </summary>
        [DataMember(Name = "parent", EmitDefaultValue = false)]
        public string Parent { get; set; }

        /// <summary>
        /// Permissão herdada
        /// </summary>
        [DataMember(Name = "inheritedPermission", EmitDefaultValue = false)]
        public bool InheritedPermission { get; set; }

        /// <summary>
        /// Nivel autorizado
        /// </summary>
        [DataMember(Name = "localPermissionLevel", EmitDefaultValue = false)]
        public int LocalPermissionLevel { get; set; }

        /// <summary>
        /// Nivel autorizado herdado
        /// </summary>
        [DataMember(Name = "inheritedPermissionLevel", EmitDefaultValue = false)]
        public int InheritedPermissionLevel { get; set; }

        /// <summary>
        /// Permissão herdada do path superior
        /// </summary>
        [DataMember(Name = "inheritedPermissionFrom", EmitDefaultValue = false)]
        public string InheritedPermissionFrom { get; set; }
    }
}
