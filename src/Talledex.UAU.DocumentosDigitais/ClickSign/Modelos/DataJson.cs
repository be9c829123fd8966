/*
 * Defines the JSON shapes exchanged with a document-signing HTTP API. Request bodies cover getting
 * an access token, sending an envelope, adding a signer, uploading a document and linking a signer
 * to a document. Responses cover the token, the upload, the signer, webhook notifications and
 * errors, alongside a set of workflow and template types. The classes only hold data and nest into
 * each other: Template holds File entries, File holds Workflowstep items with User and Field, and
 * _Embedded leads through File1 and _Links to a Download href. Each member's JSON key comes from
 * its DataMember Name, so renaming a C# property keeps the wire format while editing a Name
 * changes it.
 */
using System;
using System.Collections.Generic;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.ClickSign.Modelos
{
    /// <summary>
    /// Innermost step of the _Embedded, File1, _Links chain; href is omitted when null.
    /// </summary>
    [DataContractAttribute]
    public class Download
    {
        [DataMember(Name = "href", EmitDefaultValue = false)]
        public string href { get; set; }
    }

    [DataContractAttribute]
    public class Field
    {
        /// <summary>
        /// type uses EmitDefaultValue = false, so a type of 0 is dropped from the output. The
        /// position and size members below use true, so they always write their number, 0 included.
        /// </summary>
        [DataMember(Name = "type", EmitDefaultValue = false)]
        public int type { get; set; }

        /// <summary>
        /// The C# names value_x and value_y map to the JSON keys x and y; a field at x = 0, y = 0
        /// still emits "x": 0 and "y": 0.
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

        /// <summary>
        /// Typed as object so any JSON value can be carried; null leaves the key out.
        /// </summary>
        [DataMember(Name = "properties", EmitDefaultValue = false)]
        public object properties { get; set; }
    }

    /// <summary>
    /// One file inside a Template's files array, carrying its workflow steps (who acts and where
    /// fields go) and an _embedded block that leads to its download link.
    /// </summary>
    [DataContractAttribute]
    public class File
    {
        /// <summary>
        /// An idFile of 0 is not written, so a file without an id sends only its other members.
        /// </summary>
        [DataMember(Name = "idFile", EmitDefaultValue = false)]
        public int idFile { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "specialFields", EmitDefaultValue = false)]
        public object[] specialFields { get; set; }

        [DataMember(Name = "workflowSteps", EmitDefaultValue = false)]
        public Workflowstep[] workflowSteps { get; set; }

        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public _Embedded _embedded { get; set; }
    }

    /// <summary>
    /// Reached through _Embedded.file; its only content is the _links object.
    /// </summary>
    [DataContractAttribute]
    public class File1
    {
        [DataMember(Name = "_links", EmitDefaultValue = false)]
        public _Links _links { get; set; }
    }
    /// <summary>
    /// Holds a self link through Self.href, separate from _Links, which carries the download link.
    /// </summary>
    [DataContractAttribute]
    public class Links
    {
        [DataMember(Name = "self", EmitDefaultValue = false)]
        public Self self { get; set; }
    }

    /* Payload de consulta de token de autenticação para API de envelopes  */
    [DataContractAttribute]
    public class ObterToken
    {
        /// <summary>
        /// Key names match the OAuth 2.0 token request parameters; null members are omitted, so
        /// only the ones set for the chosen grant type reach the body.
        /// </summary>
        [DataMember(Name = "grant_type", EmitDefaultValue = false)]
        public string grant_type { get; set; }

        [DataMember(Name = "client_id", EmitDefaultValue = false)]
        public string client_id { get; set; }

        [DataMember(Name = "client_secret", EmitDefaultValue = false)]
        public string client_secret { get; set; }

        [DataMember(Name = "username", EmitDefaultValue = false)]
        public string username { get; set; }

        [DataMember(Name = "password", EmitDefaultValue = false)]
        public string password { get; set; }
    }

    /* Payload para envio de documento para assinatura */
    [DataContractAttribute]
    public class PayloadEnviarEnvelope
    {
        /// <summary>
        /// Only member of this payload; when it is null the object serializes to {}.
        /// </summary>
        [DataMember(Name = "request_signature_key", EmitDefaultValue = false)]
        public string request_signature_key { get; set; }
    }

    /* Payload para assinatura de documento dentro de um envelope */
    [DataContractAttribute]
    public class PayloadAssinatura
    {
        /// <summary>
        /// Signer details are nested under one signer key rather than sent at the top level.
        /// </summary>
        [DataMember(Name = "signer", EmitDefaultValue = false)]
        public SignerAssinatura signer { get; set; }
    }
    [DataContractAttribute]
    public class SignerAssinatura
    {
        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string email { get; set; }

        /// <summary>
        /// Written as a JSON array of strings; a null array omits the key, while an empty array
        /// writes [].
        /// </summary>
        [DataMember(Name = "auths", EmitDefaultValue = false)]
        public string[] auths { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        /// <summary>
        /// Every bool in this class has EmitDefaultValue = false, so false is never written:
        /// setting send_email = false produces the same JSON as never setting it.
        /// </summary>
        [DataMember(Name = "has_documentation", EmitDefaultValue = false)]
        public bool has_documentation { get; set; }

        [DataMember(Name = "delivery", EmitDefaultValue = false)]
        public string delivery { get; set; }

        [DataMember(Name = "selfie_enabled", EmitDefaultValue = false)]
        public bool selfie_enabled { get; set; }

        [DataMember(Name = "handwritten_enabled", EmitDefaultValue = false)]
        public bool handwritten_enabled { get; set; }

        [DataMember(Name = "send_email", EmitDefaultValue = false)]
        public bool send_email { get; set; }
    }

    /* Payload para envio de documentos dentro de um envelope */
    [DataContractAttribute]
    public class PayloadDocumentos
    {
        /// <summary>
        /// As with PayloadAssinatura, the content sits under a single key, here document.
        /// </summary>
        [DataMember(Name = "document", EmitDefaultValue = false)]
        public SignerDocumentos document { get; set; }
    }
    [DataContractAttribute]
    public class SignerDocumentos
    {
        [DataMember(Name = "path", EmitDefaultValue = false)]
        public string path { get; set; }

        /// <summary>
        /// Carries the file as Base64 text, which takes four characters for every three bytes (a
        /// 3,000-byte file becomes 4,000 characters); null omits it.
        /// </summary>
        [DataMember(Name = "content_base64", EmitDefaultValue = false)]
        public string content_base64 { get; set; }
    }

    /* Resposta de envio de documentos dentro de um envelope */
    [DataContractAttribute]
    public class RespostaArquivos
    {
        /// <summary>
        /// Response wrapper; the uploaded document is read from the document key.
        /// </summary>
        [DataMember(Name = "document", EmitDefaultValue = false)]
        public Document document { get; set; }
    }
    [DataContractAttribute]
    public class Document
    {
        [DataMember(Name = "key", EmitDefaultValue = false)]
        public string key { get; set; }

        [DataMember(Name = "account_key", EmitDefaultValue = false)]
        public string account_key { get; set; }

        [DataMember(Name = "path", EmitDefaultValue = false)]
        public string path { get; set; }

        [DataMember(Name = "filename", EmitDefaultValue = false)]
        public string filename { get; set; }

        /// <summary>
        /// DateTime cannot be null, so a missing uploaded_at, updated_at or deadline_at reads as
        /// DateTime.MinValue, and that default is what EmitDefaultValue = false skips when writing
        /// back.
        /// </summary>
        [DataMember(Name = "uploaded_at", EmitDefaultValue = false)]
        public DateTime uploaded_at { get; set; }

        [DataMember(Name = "updated_at", EmitDefaultValue = false)]
        public DateTime updated_at { get; set; }

        /// <summary>
        /// finished_at, signable_group and remind_interval are typed object, so they accept null or
        /// any JSON value without a fixed type.
        /// </summary>
        [DataMember(Name = "finished_at", EmitDefaultValue = false)]
        public object finished_at { get; set; }

        [DataMember(Name = "deadline_at", EmitDefaultValue = false)]
        public DateTime deadline_at { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public string status { get; set; }

        [DataMember(Name = "auto_close", EmitDefaultValue = false)]
        public bool auto_close { get; set; }

        [DataMember(Name = "locale", EmitDefaultValue = false)]
        public string locale { get; set; }

        /// <summary>
        /// Metadata declares no members, so whatever keys arrive under metadata are not kept on
        /// this model.
        /// </summary>
        [DataMember(Name = "metadata", EmitDefaultValue = false)]
        public Metadata metadata { get; set; }

        [DataMember(Name = "sequence_enabled", EmitDefaultValue = false)]
        public bool sequence_enabled { get; set; }

        [DataMember(Name = "signable_group", EmitDefaultValue = false)]
        public object signable_group { get; set; }

        [DataMember(Name = "remind_interval", EmitDefaultValue = false)]
        public object remind_interval { get; set; }

        [DataMember(Name = "downloads", EmitDefaultValue = false)]
        public Downloads downloads { get; set; }

        [DataMember(Name = "template", EmitDefaultValue = false)]
        public TemplateDocumento template { get; set; }

        /// <summary>
        /// signers and attachments are untyped object arrays, so their items are not mapped to any
        /// model here.
        /// </summary>
        [DataMember(Name = "signers", EmitDefaultValue = false)]
        public object[] signers { get; set; }

        /// <summary>
        /// Each event nests a data block with user, account, deadline_at, auto_close and locale.
        /// </summary>
        [DataMember(Name = "events", EmitDefaultValue = false)]
        public Event[] events { get; set; }

        [DataMember(Name = "attachments", EmitDefaultValue = false)]
        public object[] attachments { get; set; }
    }
    [DataContractAttribute]
    public class Metadata
    {
    }
    /// <summary>
    /// Download addresses returned for a document; each is a plain string and is left out when
    /// null.
    /// </summary>
    [DataContractAttribute]
    public class Downloads
    {
        [DataMember(Name = "original_file_url", EmitDefaultValue = false)]
        public string original_file_url { get; set; }

        [DataMember(Name = "ziped_file_url", EmitDefaultValue = false)]
        public string ziped_file_url { get; set; }
    }
    [DataContractAttribute]
    public class Event
    {
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "data", EmitDefaultValue = false)]
        public Data data { get; set; }

        /// <summary>
        /// occurred_at is a DateTime here, while eventObj in the webhook model keeps the same key
        /// as a string.
        /// </summary>
        [DataMember(Name = "occurred_at", EmitDefaultValue = false)]
        public DateTime occurred_at { get; set; }
    }
    [DataContractAttribute]
    public class Data
    {
        [DataMember(Name = "user", EmitDefaultValue = false)]
        public UserDocumentos user { get; set; }

        [DataMember(Name = "account", EmitDefaultValue = false)]
        public Account account { get; set; }

        /// <summary>
        /// Repeats the deadline_at, auto_close and locale keys of Document at the event level; an
        /// absent deadline_at reads as DateTime.MinValue.
        /// </summary>
        [DataMember(Name = "deadline_at", EmitDefaultValue = false)]
        public DateTime deadline_at { get; set; }

        [DataMember(Name = "auto_close", EmitDefaultValue = false)]
        public bool auto_close { get; set; }

        [DataMember(Name = "locale", EmitDefaultValue = false)]
        public string locale { get; set; }
    }
    [DataContractAttribute]
    public class UserDocumentos
    {
        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string email { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }
    }
    [DataContractAttribute]
    public class Account
    {
        [DataMember(Name = "key", EmitDefaultValue = false)]
        public string key { get; set; }
    }
    [DataContractAttribute]
    public class TemplateDocumento
    {
        [DataMember(Name = "key", EmitDefaultValue = false)]
        public string key { get; set; }

        /// <summary>
        /// Bound to DataTemplate, whose four keys are capitalized (CompanyName, Address, Phone,
        /// Website), unlike the lower-case keys elsewhere in this file.
        /// </summary>
        [DataMember(Name = "data", EmitDefaultValue = false)]
        public DataTemplate data { get; set; }
    }
    [DataContractAttribute]
    public class DataTemplate
    {
        [DataMember(Name = "CompanyName", EmitDefaultValue = false)]
        public string CompanyName { get; set; }

        [DataMember(Name = "Address", EmitDefaultValue = false)]
        public string Address { get; set; }

        [DataMember(Name = "Phone", EmitDefaultValue = false)]
        public string Phone { get; set; }

        [DataMember(Name = "Website", EmitDefaultValue = false)]
        public string Website { get; set; }
    }

    /* Resposta de Error */
    [DataContractAttribute]
    public class RespostaError
    {
        /// <summary>
        /// Parameterless constructor for building an empty error and filling it member by member.
        /// </summary>
        public RespostaError()
        { }

        /// <summary>
        /// Maps an exception into the error shape: its type name becomes type, its message becomes
        /// detail and status is fixed at 500; errors stays null and is therefore not written.
        /// </summary>
        public RespostaError(Exception ex)
        {
            type = ex.GetType().Name;
            // Receives the stack trace text, which is null for an exception that was never thrown,
            // in which case title is omitted.
            title = ex.StackTrace;
            status = 500;
            detail = ex.Message;
        }

        [DataMember(Name = "errors", EmitDefaultValue = false)]
        public string[] errors { get; set; }

        [DataMember(Name = "type", EmitDefaultValue = false)]
        public string type { get; set; }

        [DataMember(Name = "title", EmitDefaultValue = false)]
        public string title { get; set; }

        /// <summary>
        /// A status of 0 is not written, so a status key appears only after the exception
        /// constructor runs or a caller sets it.
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "detail", EmitDefaultValue = false)]
        public string detail { get; set; }
    }
    [DataContractAttribute]
    public class RespostaWebhook
    {
        /// <summary>
        /// The C# property is evento while the JSON key stays event, as set by the DataMember Name.
        /// </summary>
        [DataMember(Name = "event", EmitDefaultValue = false)]
        public eventObj evento { get; set; }

        [DataMember(Name = "document", EmitDefaultValue = false)]
        public documentObj document { get; set; }
    }
    [DataContractAttribute]
    public class eventObj
    {
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }
        /// <summary>
        /// Kept as the raw string, so no date parsing happens when the notification is read.
        /// </summary>
        [DataMember(Name = "occurred_at", EmitDefaultValue = false)]
        public string occurred_at { get; set; }
    }
    [DataContractAttribute]
    public class documentObj
    {
        [DataMember(Name = "key", EmitDefaultValue = false)]
        public string key { get; set; }

        /// <summary>
        /// A missing signers key leaves this list null rather than empty; each item pairs a
        /// request_signature_key with an email.
        /// </summary>
        [DataMember(Name = "signers", EmitDefaultValue = false)]
        public List<signerstObj> signers { get; set; }
    }
    [DataContractAttribute]
    public class signerstObj
    {
        [DataMember(Name = "request_signature_key", EmitDefaultValue = false)]
        public string request_signature_key { get; set; }

        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string email { get; set; }
    }
    [DataContractAttribute]
    public class RespostaPayload
    {
        /// <summary>
        /// Response that nests key, email and name under a single signer key.
        /// </summary>
        [DataMember(Name = "signer", EmitDefaultValue = false)]
        public SignerObj signer { get; set; }
    }
    [DataContractAttribute]
    public class SignerObj
    {
        [DataMember(Name = "key", EmitDefaultValue = false)]
        public string key { get; set; }

        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string email { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }
    }
    [DataContractAttribute]
    public class RespostaToken
    {
        [DataMember(Name = "access_token", EmitDefaultValue = false)]
        public string access_token { get; set; }

        /// <summary>
        /// expires_in is a string, so any arithmetic on it needs parsing first, e.g. "3600" to the
        /// number 3600.
        /// </summary>
        [DataMember(Name = "expires_in", EmitDefaultValue = false)]
        public string expires_in { get; set; }

        [DataMember(Name = "token_type", EmitDefaultValue = false)]
        public string token_type { get; set; }

        [DataMember(Name = "scope", EmitDefaultValue = false)]
        public string scope { get; set; }

        [DataMember(Name = "refresh_token", EmitDefaultValue = false)]
        public string refresh_token { get; set; }
    }

    /// <summary>
    /// list holds a single object, not an array; the class is internal while its item type is
    /// public.
    /// </summary>
    [DataContractAttribute]
    internal class RespostaVicularSignatarioDocumento
    {
        [DataMember(Name = "list", EmitDefaultValue = false)]
        public ItemRepostaVincularSignatarioDocumento list { get; set; }
    }
    [DataContractAttribute]
    public class ItemRepostaVincularSignatarioDocumento
    {
        [DataMember(Name = "key", EmitDefaultValue = false)]
        public string key { get; set; }
        [DataMember(Name = "request_signature_key", EmitDefaultValue = false)]
        public string request_signature_key { get; set; }
        [DataMember(Name = "document_key", EmitDefaultValue = false)]
        public string document_key { get; set; }
        [DataMember(Name = "signer_key", EmitDefaultValue = false)]
        public string signer_key { get; set; }
        [DataMember(Name = "sign_as", EmitDefaultValue = false)]
        public string sign_as { get; set; }
        /// <summary>
        /// created_at and updated_at read as DateTime.MinValue when the keys are absent.
        /// </summary>
        [DataMember(Name = "created_at", EmitDefaultValue = false)]
        public DateTime created_at { get; set; }
        [DataMember(Name = "updated_at", EmitDefaultValue = false)]
        public DateTime updated_at { get; set; }
        [DataMember(Name = "url", EmitDefaultValue = false)]
        public string url { get; set; }
        /// <summary>
        /// An absent group reads as 0, and 0 is not written back.
        /// </summary>
        [DataMember(Name = "group", EmitDefaultValue = false)]
        public int group { get; set; }
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string message { get; set; }
    }

    [DataContractAttribute]
    public class Self
    {
        [DataMember(Name = "href", EmitDefaultValue = false)]
        public string href { get; set; }
    }
    /// <summary>
    /// Single flag; false is omitted, so only canAddSigners = true appears in the JSON.
    /// </summary>
    [DataContractAttribute]
    public class Settings
    {
        [DataMember(Name = "canAddSigners", EmitDefaultValue = false)]
        public bool canAddSigners { get; set; }
    }

    /// <summary>
    /// autoRemind, autoInitiate, priority and sla keep EmitDefaultValue = true, so 0 is sent
    /// explicitly, while dueDate, message, files and name drop out when null.
    /// </summary>
    [DataContractAttribute]
    public class Template
    {
        [DataMember(Name = "autoRemind", EmitDefaultValue = true)]
        public int autoRemind { get; set; }

        [DataMember(Name = "autoInitiate", EmitDefaultValue = true)]
        public int autoInitiate { get; set; }

        [DataMember(Name = "dueDate", EmitDefaultValue = false)]
        public string dueDate { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string message { get; set; }

        [DataMember(Name = "priority", EmitDefaultValue = true)]
        public int priority { get; set; }

        [DataMember(Name = "sla", EmitDefaultValue = true)]
        public int sla { get; set; }

        /// <summary>
        /// Reuses the File model, so each file brings its own workflow steps and fields.
        /// </summary>
        [DataMember(Name = "files", EmitDefaultValue = false)]
        public File[] files { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }
    }

    [DataContractAttribute]
    public class User
    {
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string name { get; set; }

        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string email { get; set; }
    }

    /// <summary>
    /// Request body whose list key wraps one ListaSignatarioDocumento; the matching response type
    /// reads the same key back with extra members such as url and created_at.
    /// </summary>
    [DataContractAttribute]
    public class VincularSignatarioDocumento
    {
        [DataMember(Name = "list", EmitDefaultValue = false)]
        public ListaSignatarioDocumento list { get; set; }
    }
    [DataContractAttribute]
    public class ListaSignatarioDocumento
    {
        [DataMember(Name = "document_key", EmitDefaultValue = false)]
        public string document_key { get; set; }
        [DataMember(Name = "signer_key", EmitDefaultValue = false)]
        public string signer_key { get; set; }
        [DataMember(Name = "sign_as", EmitDefaultValue = false)]
        public string sign_as { get; set; }
        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string message { get; set; }
    }

    /// <summary>
    /// Unlike Template, every int here uses EmitDefaultValue = false, so autoRemind = 0 or priority
    /// = 0 is left out instead of being sent as 0.
    /// </summary>
    [DataContractAttribute]
    public class WorkFlowCreate
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "autoRemind", EmitDefaultValue = false)]
        public int autoRemind { get; set; }

        /// <summary>
        /// Typed object, so it can carry a string or null without a fixed type.
        /// </summary>
        [DataMember(Name = "name", EmitDefaultValue = false)]
        public object name { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string message { get; set; }

        [DataMember(Name = "priority", EmitDefaultValue = false)]
        public int priority { get; set; }

        [DataMember(Name = "sla", EmitDefaultValue = false)]
        public int sla { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "_embedded", EmitDefaultValue = false)]
        public _Embedded _embedded { get; set; }
    }

    [DataContractAttribute]
    public class WorkFlowInicialize
    {
        /// <summary>
        /// A status of 0 is omitted, leaving an empty JSON object.
        /// </summary>
        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }
    }

    [DataContractAttribute]
    public class Workflowstep
    {
        [DataMember(Name = "user", EmitDefaultValue = false)]
        public User user { get; set; }

        /// <summary>
        /// action and signatureType always write their value, 0 included, while user and fields are
        /// omitted when null.
        /// </summary>
        [DataMember(Name = "action", EmitDefaultValue = true)]
        public int action { get; set; }

        [DataMember(Name = "signatureType", EmitDefaultValue = true)]
        public int signatureType { get; set; }

        [DataMember(Name = "fields", EmitDefaultValue = false)]
        public Field[] fields { get; set; }
    }

    /// <summary>
    /// Carries template data alongside the type, title, status and detail keys that RespostaError
    /// also uses.
    /// </summary>
    [DataContractAttribute]
    public class WorkFlowTemplate
    {
        [DataMember(Name = "id", EmitDefaultValue = false)]
        public int id { get; set; }

        [DataMember(Name = "template", EmitDefaultValue = false)]
        public Template template { get; set; }

        /// <summary>
        /// Untyped object array; Settings, which has a typed canAddSigners flag, is not referenced
        /// here.
        /// </summary>
        [DataMember(Name = "settings", EmitDefaultValue = false)]
        public object[] settings { get; set; }

        [DataMember(Name = "token", EmitDefaultValue = false)]
        public string token { get; set; }

        [DataMember(Name = "type", EmitDefaultValue = false)]
        public int type { get; set; }

        [DataMember(Name = "title", EmitDefaultValue = false)]
        public string title { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public int status { get; set; }

        [DataMember(Name = "detail", EmitDefaultValue = false)]
        public string detail { get; set; }
    }

    /// <summary>
    /// _Embedded and _Links keep the underscore prefix of the JSON keys _embedded and _links that
    /// hold them.
    /// </summary>
    [DataContractAttribute]
    public class _Embedded
    {
        [DataMember(Name = "file", EmitDefaultValue = false)]
        public File1 file { get; set; }
    }
    [DataContractAttribute]
    public class _Links
    {
        [DataMember(Name = "download", EmitDefaultValue = false)]
        public Download download { get; set; }
    }
}
