using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.DocuSign.Modelos
{
    [DataContract]
    public partial class AccountSettingsInformation : IEquatable<AccountSettingsInformation>
    {
        /// <summary>
        /// Routes to the typed overload; a non-AccountSettingsInformation or null argument arrives
        /// there as null.
        /// </summary>
        public override bool Equals(object obj)
        {
            return Equals(obj as AccountSettingsInformation);
        }
    }
}
