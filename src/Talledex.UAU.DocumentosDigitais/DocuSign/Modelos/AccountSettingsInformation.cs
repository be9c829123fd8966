/*
 * Declares one part of the partial account settings model, marked as a data contract for
 * serialization and comparable through IEquatable.
 */
using System;
using System.Runtime.Serialization;
using Newtonsoft.Json;

namespace Talledex.UAU.DocumentosDigitais.DocuSign.Modelos
{
    /// <summary>
    /// Json Serializable Class
    /// https://developers.docusign.com/docs/esign-rest-api/reference/Accounts/AccountSettings/listSettings/
    /// </summary>
    [DataContract]
    public partial class AccountSettingsInformation : IEquatable<AccountSettingsInformation>
    {
        /// <summary>
        /// Serializers can use this empty parameterless constructor to create an instance before
        /// setting its members from the incoming data.
        /// </summary>
        public AccountSettingsInformation()
        {
        }
    }
}
