using System;
using System.Runtime.Serialization;

namespace Talledex.UAU.DocumentosDigitais.DocuSign.Modelos
{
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

        /// <summary>
        /// The class has no data members: any two instances are equal.
        /// </summary>
        public bool Equals(AccountSettingsInformation other)
        {
            return other != null;
        }

        public override int GetHashCode()
        {
            return 41;
        }
    }
}
