/*
 * Describes a connection language by id, locale id, name, alias and date-order code, and keeps a
 * static catalogue of 33 such languages keyed by UauSqlLanguageTypes. Instance values are stored
 * through the Bindable base's Get and Set rather than in fields of this class. The catalogue is
 * built on the first read of InstalledLanguages, and the same dictionary is returned on every
 * later read.
 */
namespace Talledex.UAU.Dal.Core.SqlServer.Commands
{
    using Talledex.UAU.Helpers.Notification;
    using System;
    using System.Collections.Concurrent;

    [Serializable]
    public class SqlConnectionLanguage : Bindable
    {
        /// <summary>
        /// Stays null until InstalledLanguages first runs, and from then on holds the single shared
        /// catalogue.
        /// </summary>
        private static ConcurrentDictionary<UauSqlLanguageTypes, SqlConnectionLanguage> _languageInstalledLanguages;

        /// <summary>
        /// Guards the first fill of the catalogue.
        /// </summary>
        private static readonly object _installedLanguagesSync = new object();

        /// <summary>
        /// Parameterless, so an instance can be created empty and filled through the setters; the
        /// other constructor chains here before assigning.
        /// </summary>
        public SqlConnectionLanguage()
        {
        }

        /// <summary>
        /// Assigns the arguments in order to Id, LocaleId, Name, Alias and DateFormat. The last
        /// parameter is named formatDate but is stored in DateFormat. For example, (1, 1031,
        /// "Deutsch", "German", "dmy") gives Name "Deutsch" and Alias "German".
        /// </summary>
        public SqlConnectionLanguage(
            int id,
            int localeId,
            string name,
            string alias,
            string formatDate) : this()
        {
            Id = id;
            LocaleId = localeId;
            Name = name;
            Alias = alias;
            DateFormat = formatDate;
        }

        public string Alias
        {
            get { return Get<string>(); }
            set { Set(value); }
        }

        /// <summary>
        /// Position in the catalogue: entries are numbered 0 to 32 in the order they are added.
        /// </summary>
        public int Id
        {
            get { return Get<int>(); }
            set { Set(value); }
        }

        /// <summary>
        /// A three-letter order of month, day and year, such as mdy for the English entry, dmy for
        /// German and ymd for Japanese.
        /// </summary>
        public string DateFormat
        {
            get { return Get<string>(); }
            set { Set(value); }
        }

        public static ConcurrentDictionary<UauSqlLanguageTypes, SqlConnectionLanguage> InstalledLanguages
        {
            get
            {
                // Without braces, the lock covers only the if statement below. The check and the
                // whole fill run under the lock, the return reads outside it, and every read of
                // the property takes the lock, not just the first.
                lock (_installedLanguagesSync)
                if (_languageInstalledLanguages == null)
                {
                    // The field is assigned before the entries are added, but any other reader
                    // must first take the same lock, so it waits until the fill is complete.
                    _languageInstalledLanguages = new ConcurrentDictionary<UauSqlLanguageTypes, SqlConnectionLanguage>();

                    // Name mostly holds the language's own name, such as Deutsch or Français,
                    // while Alias holds an English name that ToString returns. If an enum key were
                    // repeated, TryAdd would keep the first value and return false, and that
                    // result is ignored.
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.English, new SqlConnectionLanguage(0, 1033, "us_english", "English", "mdy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.German, new SqlConnectionLanguage(1, 1031, "Deutsch", "German", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.French, new SqlConnectionLanguage(2, 1036, "Français", "French", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Japanese, new SqlConnectionLanguage(3, 1041, "日本語", "Japanese", "ymd"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Danish, new SqlConnectionLanguage(4, 1030, "Dansk", "Danish", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Spanish, new SqlConnectionLanguage(5, 3082, "Español", "Spanish", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Italian, new SqlConnectionLanguage(6, 1040, "Italiano", "Italian", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Dutch, new SqlConnectionLanguage(7, 1043, "Nederlands", "Dutch", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Norwegian, new SqlConnectionLanguage(8, 2068, "Norsk", "Norwegian", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Portuguese, new SqlConnectionLanguage(9, 2070, "Português", "Portuguese", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Finnish, new SqlConnectionLanguage(10, 1035, "Suomi", "Finnish", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Swedish, new SqlConnectionLanguage(11, 1053, "Svenska", "Swedish", "ymd"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Czech, new SqlConnectionLanguage(12, 1029, "čeština", "Czech", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Hungarian, new SqlConnectionLanguage(13, 1038, "magyar", "Hungarian", "ymd"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Polish, new SqlConnectionLanguage(14, 1045, "polski", "Polish", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Romanian, new SqlConnectionLanguage(15, 1048, "română", "Romanian", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Croatian, new SqlConnectionLanguage(16, 1050, "hrvatski", "Croatian", "ymd"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Slovak, new SqlConnectionLanguage(17, 1051, "slovenčina", "Slovak", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Slovenian, new SqlConnectionLanguage(18, 1060, "slovenski", "Slovenian", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Greek, new SqlConnectionLanguage(19, 1032, "ελληνικά", "Greek", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Bulgarian, new SqlConnectionLanguage(20, 1026, "български", "Bulgarian", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Russian, new SqlConnectionLanguage(21, 1049, "русский", "Russian", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Turkish, new SqlConnectionLanguage(22, 1055, "Türkçe", "Turkish", "dmy"));
                    // British English has its own entry with dmy order, unlike the us_english
                    // entry, which uses mdy.
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.British_English, new SqlConnectionLanguage(23, 2057, "British", "British English", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Estonian, new SqlConnectionLanguage(24, 1061, "eesti", "Estonian", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Latvian, new SqlConnectionLanguage(25, 1062, "latviešu", "Latvian", "ymd"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Lithuanian, new SqlConnectionLanguage(26, 1063, "lietuvių", "Lithuanian", "ymd"));
                    // Brazilian is an entry separate from Portuguese (Id 9), with its own locale
                    // id.
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Brazilian, new SqlConnectionLanguage(27, 1046, "Português (Brasil)", "Brazilian", "dmy"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Traditional_Chinese, new SqlConnectionLanguage(28, 1028, "繁體中文", "Traditional Chinese", "ymd"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Korean, new SqlConnectionLanguage(29, 1042, "한국어", "Korean", "ymd"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Simplified_Chinese, new SqlConnectionLanguage(30, 2052, "简体中文", "Simplified Chinese", "ymd"));
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Arabic, new SqlConnectionLanguage(31, 1025, "Arabic", "Arabic", "dmy"));
                    // This is the last entry, Id 32, making 33 entries in all.
                    _languageInstalledLanguages.TryAdd(UauSqlLanguageTypes.Thai, new SqlConnectionLanguage(32, 1054, "ไทย", "Thai", "dmy"));
                }

                // Every caller receives the same dictionary instance, so an entry that one caller
                // adds or removes is visible to all callers.
                return _languageInstalledLanguages;
            }
        }

        public int LocaleId
        {
            get { return Get<int>(); }
            set { Set(value); }
        }

        public string Name
        {
            get { return Get<string>(); }
            set { Set(value); }
        }

        /// <summary>
        /// Returns the English alias, for example "German" for the catalogue's German entry.
        /// </summary>
        public override string ToString()
        {
            return Alias;
        }
    }
}
