namespace Talledex.UAU.DocumentosDigitais.DocuSign.Modelos
{
    using System.Collections.Generic;
    using System.Runtime.Serialization;

    /// <summary>Body of the envelope creation (POST .../envelopes).</summary>
    [DataContract]
    public class EnvelopeDefinition
    {
        [DataMember(Name = "emailSubject", EmitDefaultValue = false)]
        public string EmailSubject { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public string Status { get; set; }

        [DataMember(Name = "documents", EmitDefaultValue = false)]
        public List<Document> Documents { get; set; }

        [DataMember(Name = "recipients", EmitDefaultValue = false)]
        public Recipients Recipients { get; set; }

        [DataMember(Name = "eventNotification", EmitDefaultValue = false)]
        public EventNotification EventNotification { get; set; }
    }

    /// <summary>An envelope as DocuSign sends it to the webhook.</summary>
    [DataContract]
    public class Envelope
    {
        [DataMember(Name = "envelopeId", EmitDefaultValue = false)]
        public string EnvelopeId { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public string Status { get; set; }

        [DataMember(Name = "recipients", EmitDefaultValue = false)]
        public Recipients Recipients { get; set; }
    }

    /// <summary>Answer of the envelope creation; ErrorDetails comes when it failed.</summary>
    [DataContract]
    public class EnvelopeSummary
    {
        [DataMember(Name = "envelopeId", EmitDefaultValue = false)]
        public string EnvelopeId { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public string Status { get; set; }

        [DataMember(Name = "errorDetails", EmitDefaultValue = false)]
        public ErrorDetails ErrorDetails { get; set; }
    }

    [DataContract]
    public class ErrorDetails
    {
        [DataMember(Name = "errorCode", EmitDefaultValue = false)]
        public string ErrorCode { get; set; }

        [DataMember(Name = "message", EmitDefaultValue = false)]
        public string Message { get; set; }
    }

    [DataContract]
    public class Recipients
    {
        [DataMember(Name = "signers", EmitDefaultValue = false)]
        public List<Signer> Signers { get; set; }
    }

    [DataContract]
    public class Signer
    {
        [DataMember(Name = "recipientId", EmitDefaultValue = false)]
        public string RecipientId { get; set; }

        [DataMember(Name = "routingOrder", EmitDefaultValue = false)]
        public string RoutingOrder { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        [DataMember(Name = "email", EmitDefaultValue = false)]
        public string Email { get; set; }

        [DataMember(Name = "status", EmitDefaultValue = false)]
        public string Status { get; set; }
    }

    [DataContract]
    public class Document
    {
        [DataMember(Name = "documentId", EmitDefaultValue = false)]
        public string DocumentId { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }

        [DataMember(Name = "fileExtension", EmitDefaultValue = false)]
        public string FileExtension { get; set; }

        [DataMember(Name = "documentBase64", EmitDefaultValue = false)]
        public string DocumentBase64 { get; set; }
    }

    /// <summary>Answer of .../envelopes/{id}/documents.</summary>
    [DataContract]
    public class EnvelopeDocumentsResult
    {
        [DataMember(Name = "envelopeId", EmitDefaultValue = false)]
        public string EnvelopeId { get; set; }

        [DataMember(Name = "envelopeDocuments", EmitDefaultValue = false)]
        public List<EnvelopeDocument> EnvelopeDocuments { get; set; }
    }

    [DataContract]
    public class EnvelopeDocument
    {
        [DataMember(Name = "documentId", EmitDefaultValue = false)]
        public string DocumentId { get; set; }

        [DataMember(Name = "name", EmitDefaultValue = false)]
        public string Name { get; set; }
    }

    /// <summary>The webhook of an envelope: the address DocuSign calls and the status changes that
    /// make it call.</summary>
    [DataContract]
    public class EventNotification
    {
        [DataMember(Name = "url", EmitDefaultValue = false)]
        public string Url { get; set; }

        [DataMember(Name = "loggingEnabled", EmitDefaultValue = false)]
        public string LoggingEnabled { get; set; }

        [DataMember(Name = "requireAcknowledgment", EmitDefaultValue = false)]
        public string RequireAcknowledgment { get; set; }

        [DataMember(Name = "envelopeEvents", EmitDefaultValue = false)]
        public List<EnvelopeEvent> EnvelopeEvents { get; set; }

        [DataMember(Name = "eventData", EmitDefaultValue = false)]
        public ConnectEventData EventData { get; set; }
    }

    [DataContract]
    public class EnvelopeEvent
    {
        [DataMember(Name = "envelopeEventStatusCode", EmitDefaultValue = false)]
        public string EnvelopeEventStatusCode { get; set; }

        [DataMember(Name = "includeDocuments", EmitDefaultValue = false)]
        public string IncludeDocuments { get; set; }
    }

    /// <summary>Format, items and version of the data the webhook receives.</summary>
    [DataContract]
    public class ConnectEventData
    {
        public ConnectEventData(string format = null, List<string> includeData = null, string version = null)
        {
            Format = format;
            IncludeData = includeData;
            Version = version;
        }

        [DataMember(Name = "format", EmitDefaultValue = false)]
        public string Format { get; set; }

        [DataMember(Name = "includeData", EmitDefaultValue = false)]
        public List<string> IncludeData { get; set; }

        [DataMember(Name = "version", EmitDefaultValue = false)]
        public string Version { get; set; }
    }
}
