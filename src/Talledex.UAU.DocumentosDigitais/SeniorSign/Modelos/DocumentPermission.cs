using Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos.Enums;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Permission of a user or group on a document. It is distinct from EnvelopePermission, and its
    /// JSON keys differ.
    /// </summary>
    [DataContract()]
    public class DocumentPermission
    {
        /// <summary>
        /// Parameterless constructor for serializers.
        /// </summary>
        public DocumentPermission() { }

        /// <summary>
        /// subjectName must be the name the service itself returns for the user or group.
        /// </summary>
        public DocumentPermission(string subjectName, SubjectType subjectType, PermissionType permissionType)
        {
            // Enum values equal to the zero member are omitted from the payload.
            SubjectName = subjectName;
            SubjectType = subjectType;
            PermissionType = permissionType;
        }

        /// <summary>
        /// Nome do sujeito - Usar o método o métodos FindGroups ou FindUsers para obter o subjectName corretamente
        /// </summary>
        [DataMember(Name = "subjectName", EmitDefaultValue = false)]
        public string SubjectName { get; set; }

        /// <summary>
        /// Tipo de sujeito
        /// </summary>
        [DataMember(Name = "subjectType", EmitDefaultValue = false)]
        public SubjectType SubjectType { get; set; }

        /// <summary>
        /// Tipo de permissão
        /// </summary>
        [DataMember(Name = "permissionType", EmitDefaultValue = false)]
        public PermissionType PermissionType { get; set; }
    }
}
