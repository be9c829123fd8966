using System.Text.RegularExpressions;

namespace Talledex.UAU.Helpers.Extensoes {
    /// <summary>
    /// Classe de extensão para validar códigos maliciosos na string
    /// </summary>
    public static class SintaxeBDHelpers {
        // Verificar se a sintaxe não contém ';' nem comandos SQL
        public static bool IsSyntaxSelect(this string value) {
            // Any ';' or any of these keywords as a whole word fails the check, SELECT included,
            // so "true" means the text has no command at all. Keywords inside other words, such as
            // "updated", do not match.
            string pattern = @"(;)|(\b(ALTER|CREATE|DELETE|DROP|EXEC(UTE){0,1}|INSERT( +INTO){0,1}|MERGE|SELECT|UPDATE|UNION( +ALL){0,1})\b)";
            var matches = Regex.Matches(value, pattern, RegexOptions.IgnoreCase | RegexOptions.Multiline);
            if (matches.Count == 0) {
                return true;
            }
            return false;
        }

        // Verificar se tem código malicioso dentro do script
        public static bool IsMaliciousCode(this string value) {
            // A null value throws from Regex.Matches.
            return !value.IsSyntaxSelect();
        }
    }
}
