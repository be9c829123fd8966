/*
 * Models a nested reply. The root type carries priority, status and date objects, and
 * _embedded.documents lists each document together with its workflow steps and files. A file's
 * download address sits at _embedded.documents[i]._embedded.file._links.download.href, or at
 * originalFile in place of file. Dates stay as strings paired with timezone data, and nothing here
 * parses them. Every property is a plain auto-property, so any branch missing from the reply stays
 * null, and code walking such a path must check each step.
 */
namespace Talledex.UAU.DocumentosDigitais.AssineOnline.Modelos
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;


    [DataContract]
    public class RespostaArquivosDownload
    {
        /// <summary>
        /// id, autoRemind, priority and status are ints, and a value of 0 is omitted when
        /// serialized.
        /// </summary>
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "autoRemind", EmitDefaultValue = false)]
        public int autoRemind { get; set; }

        /// <summary>
        /// dueDate, dateCreated and dateStatus are objects, each with a date string, a numeric
        /// timezone_type and a timezone name.
        /// </summary>
        [DataMember(Name = "dueDate", EmitDefaultValue = false)]
        public DueDate dueDate { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string message { get; set; }

        [DataMember(Name = "priority", EmitDefaultValue = false)]
        public int priority { get; set; }

        [DataMember(Name = "sla", EmitDefaultValue = false)]
        public string sla { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "dateCreated", EmitDefaultValue = false)]
        public DateCreated dateCreated { get; set; }

        [DataMember(Name = "dateStatus", EmitDefaultValue = false)]
        public DateStatus dateStatus { get; set; }

        /// <summary>
        /// dateFinished is a plain string, not one of the date objects above.
        /// </summary>
        [DataMember(Name = "dateFinished", EmitDefaultValue = false)]
        public string dateFinished { get; set; }

        /// <summary>
        /// _embedded holds the document list, and _links holds the self href of this reply.
        /// </summary>
        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public _EmbeddedRaiz _embedded { get; set; }

        [DataMember(Name = "_links", EmitDefaultValue = false)]
        public _LinksRaiz _links { get; set; }
    }



    /// <summary>
    /// DueDate, DateCreated and DateStatus have the same three members but are separate types, so a
    /// change to one does not reach the others.
    /// </summary>
    [DataContract]
    public class DueDate
    {
        [DataMember(Name = "date", EmitDefaultValue = false)]
        public string date { get; set; }

        [DataMember(Name = "timezone_type", EmitDefaultValue = false)]
        public int timezone_type { get; set; }

        [DataMember(Name = "timezone", EmitDefaultValue = false)]
        public string timezone { get; set; }
    }


    [DataContract]
    public class DateCreated
    {
        [DataMember(Name = "date", EmitDefaultValue = false)]
        public string date { get; set; }

        [DataMember(Name = "timezone_type", EmitDefaultValue = false)]
        public int timezone_type { get; set; }

        [DataMember(Name = "timezone", EmitDefaultValue = false)]
        public string timezone { get; set; }
    }

    /// <summary>
    /// DateStatus is also the type of WorkflowSteps.dateStatus, so a change here affects both
    /// places.
    /// </summary>
    public class DateStatus
    {
        [DataMember(Name = "date", EmitDefaultValue = false)]
        public string date { get; set; }

        [DataMember(Name = "timezone_type", EmitDefaultValue = false)]
        public int timezone_type { get; set; }

        [DataMember(Name = "timezone", EmitDefaultValue = false)]
        public string timezone { get; set; }
    }

    /// <summary>
    /// Wraps the documents list. It stays null when the reply has no documents branch.
    /// </summary>
    public class _EmbeddedRaiz
    {
        [DataMember(Name = "documents", EmitDefaultValue = false)]
        public List<Documents> documents { get; set; }
    }

    /// <summary>
    /// One document in the reply: its ids, name, status, due date, special fields and workflow
    /// steps, plus folder and file data under _embedded.
    /// </summary>
    public class Documents
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "docId", EmitDefaultValue = false)]
        public string docId { get; set; }

        [DataMember(Name = "docIdHref", EmitDefaultValue = false)]
        public string docIdHref { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        /// <summary>
        /// Here dueDate is a plain string, unlike the DueDate object on the root type.
        /// </summary>
        [DataMember(Name = "dueDate", EmitDefaultValue = false)]
        public string dueDate { get; set; }

        /// <summary>
        /// SpecialFields declares no members, so any content in these entries is dropped when read.
        /// </summary>
        [DataMember(Name = "specialFields", EmitDefaultValue = false)]
        public List<SpecialFields> specialFields { get; set; }

        [DataMember(Name = "workflowSteps", EmitDefaultValue = false)]
        public List<WorkflowSteps> workflowSteps { get; set; }

        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public _EmbeddedDocuments _embedded { get; set; }
    }

    public class SpecialFields
    {
    }

    /// <summary>
    /// The state of one step: its action, signature type and status with a date, optional latitude,
    /// longitude and reason, the fields it holds, and the acting user under _embedded.user.
    /// </summary>
    public class WorkflowSteps
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "action", EmitDefaultValue = false)]
        public int action { get; set; }

        [DataMember(Name = "signatureType", EmitDefaultValue = false)]
        public int signatureType { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "dateStatus", EmitDefaultValue = false)]
        public DateStatus dateStatus { get; set; }

        /// <summary>
        /// latitude and longitude are kept as strings, not numbers.
        /// </summary>
        [DataMember(Name = "latitude", EmitDefaultValue = false)]
        public string latitude { get; set; }

        [DataMember(Name = "longitude", EmitDefaultValue = false)]
        public string longitude { get; set; }

        [DataMember(Name = "reason", EmitDefaultValue = false)]
        public string reason { get; set; }

        /// <summary>
        /// Uses Fields, whose value and properties are strings, not the Field type that
        /// Workflowstep uses.
        /// </summary>
        [DataMember(Name = "fields", EmitDefaultValue = false)]
        public List<Fields> fields { get; set; }

        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public _EmbeddedWorkflowSteps _embedded { get; set; }


    }

    /// <summary>
    /// Wraps the single user attached to a step.
    /// </summary>
    public class _EmbeddedWorkflowSteps
    {
        [DataMember(Name = "user", EmitDefaultValue = false)]
        public UserDocuments user { get; set; }
    }

    /// <summary>
    /// Holds the self link of the root reply.
    /// </summary>
    public class _LinksRaiz
    {
        [DataMember(Name = "self", EmitDefaultValue = false)]
        public Self self { get; set; }
    }

    /// <summary>
    /// A field as it comes back: position, size, page, a string value and string properties.
    /// </summary>
    public class Fields
    {
        [DataMember(Name = "type", EmitDefaultValue = false)]
        public int type { get; set; }

        [DataMember(Name = "x", EmitDefaultValue = false)]
        public int x { get; set; }

        [DataMember(Name = "y", EmitDefaultValue = false)]
        public int y { get; set; }

        [DataMember(Name = "height", EmitDefaultValue = false)]
        public int height { get; set; }

        [DataMember(Name = "width", EmitDefaultValue = false)]
        public int width { get; set; }

        [DataMember(Name = "page", EmitDefaultValue = false)]
        public int page { get; set; }

        [DataMember(Name = "value", EmitDefaultValue = false)]
        public string value { get; set; }

        [DataMember(Name = "properties", EmitDefaultValue = false)]
        public string properties { get; set; }
    }

    /// <summary>
    /// Carries the id, name and email of the user on a step.
    /// </summary>
    public class UserDocuments
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string email { get; set; }
    }

    /// <summary>
    /// Points to a document's folder, its original file and its current file.
    /// </summary>
    public class _EmbeddedDocuments
    {
        [DataMember(Name = "folder", EmitDefaultValue = false)]
        public Folder folder { get; set; }

        [DataMember(Name = "originalFile", EmitDefaultValue = false)]
        public OriginalFile originalFile { get; set; }

        /// <summary>
        /// The property is typed ModifiedFile, but its serialized name is file.
        /// </summary>
        [DataMember(Name = "file", EmitDefaultValue = false)]
        public ModifiedFile file { get; set; }

    }

    public class Folder
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "path", EmitDefaultValue = false)]
        public string path { get; set; }
    }

    /// <summary>
    /// OriginalFile and ModifiedFile have identical members, and each one's _links.download.href
    /// leads to that file.
    /// </summary>
    public class OriginalFile
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "checksum", EmitDefaultValue = false)]
        public string checksum { get; set; }

        [DataMember(Name = "_links", EmitDefaultValue = false)]
        public _Links _links { get; set; }
    }

    public class ModifiedFile
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "checksum", EmitDefaultValue = false)]
        public string checksum { get; set; }

        [DataMember(Name = "_links", EmitDefaultValue = false)]
        public _Links _links { get; set; }
    }
}
