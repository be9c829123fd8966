using MimeKit;

namespace Talledex.UAU.Helpers.Extensoes {
    /// <summary>
    /// Classe de helpers para e-mails
    /// </summary>
    public static class EmailHelper {
        // Prioridade do e-mail
        private static MessageImportance prioridadeEmailValue = MessageImportance.Normal;
        /// <summary>
        /// Global mutable state shared by every caller in the AppDomain; nothing in the code shown
        /// reads it when building messages.
        /// </summary>
        public static MessageImportance PrioridadeEmail {
            get { return prioridadeEmailValue; }
            set { prioridadeEmailValue = value; }
        }
    }
}
