using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.SeniorSign.Modelos
{
    /// <summary>
    /// Request body that registers an uploaded file as a document, or as a new version of one.
    /// </summary>
    [DataContract()]
    public class NewDocument
    {
        /// <summary>
        /// Parameterless constructor for serializers.
        /// </summary>
        public NewDocument() { }

        /// <param name="fileName">Nome do arquivo</param>
        /// <param name="fileUrl">Url do upload retornado no método RequestUpload</param>
        /// <param name="title">Titulo do Documento</param>
        /// <param name="description">Descrição do Documento</param>
        /// <param name="folderPath">Caminho onde os documentos ficaram. Se "/" coloca na raiz</param>
        /// <param name="createNewPathWithNoParentPermissions">Recomendável setar como false</param>
        /// <param name="documentId">Id do documento, se estiver undefined insere, se nao estiver undefined atualiza o arquivo atualmente inserido</param>
        /// <param name="subject">Assunto do documento</param>
        /// <param name="autor">Autor do documento</param>
        /// <param name="versionName">Nova versão do documento</param>
        /// <param name="documentMetadados">Metadados do documento</param>
        /// <param name="tags">Tags do documento</param>
        /// <param name="approved">Aprovado?</param>
        /// <param name="inheritedPermission">Permissão ?</param>
        /// <param name="permissions">Permissões do Documento</param>
        public NewDocument(string fileName, string fileUrl, string title, string description, string folderPath, bool createNewPathWithNoParentPermissions, string documentId,
            string subject, string autor, string versionName, string documentMetadados, string tags, bool approved, bool inheritedPermission, List<DocumentPermission> permissions)
        {
            // fileUrl is expected to be the FileUrl from the RequestUpload response, not its
            // UploadUrl.
            FileName = fileName;
            FileUrl = fileUrl;
            Title = title;
            Description = description;
            FolderPath = folderPath;
            // The false values of CreateNewPathWithNoParentPermissions, Approved and
            // InheritedPermission are never sent, since only true is emitted. The service sees
            // "key absent" for false.
            CreateNewPathWithNoParentPermissions = createNewPathWithNoParentPermissions;
            // A null documentId leaves the "documentId" key out, so the request goes without an
            // id. Passing an id targets an existing document instead.
            DocumentId = documentId;
            Subject = subject;
            Autor = autor;
            VersionName = versionName;
            // DocumentMetadados and Tags are plain strings, so any list structure has to be
            // encoded by the caller.
            DocumentMetadados = documentMetadados;
            Tags = tags;
            Approved = approved;
            InheritedPermission = inheritedPermission;
            Permissions = permissions;
        }

        /// <summary>
        /// A null file name is omitted from the JSON.
        /// </summary>
        [DataMember(Name = "fileName", EmitDefaultValue = false)]
        public string FileName { get; set; }

        /// <summary>
        /// Url do upload retornado no método RequestUpload
        /// </summary>
        [DataMember(Name = "fileUrl", EmitDefaultValue = false)]
        public string FileUrl { get; set; }

        /// <summary>
        /// Titulo do Documento
        /// </summary>
        [DataMember(Name = "title", EmitDefaultValue = false)]
        public string Title { get; set; }

        /// <summary>
        /// Descrição do Documento
        /// </summary>
        [DataMember(Name = "description", EmitDefaultValue = false)]
        public string Description { get; set; }

        /// <summary>
        /// Caminho onde os documentos ficaram --> Se "/" coloca na raiz
        /// </summary>
        //Path Document
        [DataMember(Name = "folderPath", EmitDefaultValue = false)]
        public string FolderPath { get; set; }

        /// <summary>
        /// Recomendável setar como false
        /// </summary>
        [DataMember(Name = "createNewPathWithNoParentPermissions", EmitDefaultValue = false)]
        public bool CreateNewPathWithNoParentPermissions { get; set; }

        /// <summary>
        /// Id do documento, se estiver undefined insere, se nao estiver undefined atualiza o arquivo atualmente inserido
        /// </summary>
        [DataMember(Name = "documentId", EmitDefaultValue = false)]
        public string DocumentId { get; set; }

        /// <summary>
        /// Assunto do documento
        /// </summary>
        [DataMember(Name = "subject", EmitDefaultValue = false)]
        public string Subject { get; set; }

        /// <summary>
        /// Autor do documento
        /// </summary>
        [DataMember(Name = "autor", EmitDefaultValue = false)]
        public string Autor { get; set; }


        /// <summary>
        /// Nova versão do documento
        /// </summary>
        [DataMember(Name = "versionName", EmitDefaultValue = false)]
        public string VersionName { get; set; }

        /// <summary>
        /// Metadados do documento
        /// </summary>
        [DataMember(Name = "documentMetadados", EmitDefaultValue = false)]
        public string DocumentMetadados { get; set; }

        /// <summary>
        /// Tags do documento
        /// </summary>
        [DataMember(Name = "tags", EmitDefaultValue = false)]
        public string Tags { get; set; }

        /// <summary>
        /// Aprovado
        /// </summary>
        [DataMember(Name = "approved", EmitDefaultValue = false)]
        public bool Approved { get; set; }

        /// <summary>
        /// Permissão
        /// </summary>
        [DataMember(Name = "inheritedPermission", EmitDefaultValue = false)]
        public bool InheritedPermission { get; set; }

        /// <summary>
        /// Permissões do Documento
        /// </summary>
        [DataMember(Name = "permissions", EmitDefaultValue = false)]
        public List<DocumentPermission> Permissions { get; set; }
    }
}
