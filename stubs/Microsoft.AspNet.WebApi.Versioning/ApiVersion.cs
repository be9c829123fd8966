// Stands in for Microsoft.AspNet.WebApi.Versioning: the ApiVersion value type.
using System;
using System.Globalization;
using System.Text;

namespace Microsoft.Web.Http
{
    /// <summary>An API version: major.minor.</summary>
    public sealed class ApiVersion : IEquatable<ApiVersion>, IComparable<ApiVersion>
    {
        public ApiVersion(int majorVersion, int minorVersion)
        {
            if (majorVersion < 0) throw new ArgumentOutOfRangeException(nameof(majorVersion));
            if (minorVersion < 0) throw new ArgumentOutOfRangeException(nameof(minorVersion));
            MajorVersion = majorVersion;
            MinorVersion = minorVersion;
        }

        public int MajorVersion { get; }
        public int MinorVersion { get; }

        /// <summary>Reads "1", "1.0", "v1" or "v1.1".</summary>
        public static bool TryParse(string text, out ApiVersion version)
        {
            version = null;
            if (string.IsNullOrWhiteSpace(text)) return false;
            text = text.Trim();
            if (text[0] == 'v' || text[0] == 'V') text = text.Substring(1);
            var parts = text.Split('.');
            if (parts.Length > 2) return false;
            int major, minor = 0;
            if (!int.TryParse(parts[0], NumberStyles.None, CultureInfo.InvariantCulture, out major)) return false;
            if (parts.Length == 2 && !int.TryParse(parts[1], NumberStyles.None, CultureInfo.InvariantCulture, out minor)) return false;
            version = new ApiVersion(major, minor);
            return true;
        }

        public static ApiVersion Parse(string text)
        {
            ApiVersion version;
            if (!TryParse(text, out version)) throw new FormatException($"'{text}' is not a valid API version.");
            return version;
        }

        public override string ToString() => MajorVersion.ToString(CultureInfo.InvariantCulture) + "." + MinorVersion.ToString(CultureInfo.InvariantCulture);

        /// <summary>
        /// Formats the version. Text in single quotes is copied as it is; "VVV" gives the major
        /// version and the minor one only when it is not 0 ("1", "1.1"), as in URLs; "VV" gives the
        /// same with a leading "v" ("v1", "v1.1"), the group names this project reads; "V" gives the
        /// major version alone.
        /// </summary>
        public string ToString(string format)
        {
            if (string.IsNullOrEmpty(format)) return ToString();
            var text = new StringBuilder();
            for (var i = 0; i < format.Length;)
            {
                var character = format[i];
                if (character == '\'')
                {
                    var end = format.IndexOf('\'', i + 1);
                    if (end < 0) end = format.Length;
                    text.Append(format, i + 1, end - i - 1);
                    i = end + 1;
                }
                else if (character == 'V')
                {
                    var count = 0;
                    while (i < format.Length && format[i] == 'V') { count++; i++; }
                    if (count >= 3) text.Append(UrlForm());
                    else if (count == 2) text.Append('v').Append(UrlForm());
                    else text.Append(MajorVersion.ToString(CultureInfo.InvariantCulture));
                }
                else
                {
                    text.Append(character);
                    i++;
                }
            }
            return text.ToString();
        }

        private string UrlForm() => MinorVersion == 0 ? MajorVersion.ToString(CultureInfo.InvariantCulture) : ToString();

        public bool Equals(ApiVersion other) => !ReferenceEquals(other, null) && MajorVersion == other.MajorVersion && MinorVersion == other.MinorVersion;
        public override bool Equals(object obj) => Equals(obj as ApiVersion);
        public override int GetHashCode() => (MajorVersion * 397) ^ MinorVersion;

        public int CompareTo(ApiVersion other)
        {
            if (ReferenceEquals(other, null)) return 1;
            var result = MajorVersion.CompareTo(other.MajorVersion);
            return result != 0 ? result : MinorVersion.CompareTo(other.MinorVersion);
        }

        public static bool operator ==(ApiVersion a, ApiVersion b) => ReferenceEquals(a, null) ? ReferenceEquals(b, null) : a.Equals(b);
        public static bool operator !=(ApiVersion a, ApiVersion b) => !(a == b);
    }
}
