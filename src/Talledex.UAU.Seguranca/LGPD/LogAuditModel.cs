/*
 * Carries the module, class and method names of a call site plus message fields; ToString joins
 * the first three as "Modulo - Classe - Metodo", which becomes an audit origin.
 */
namespace Talledex.UAU.Seguranca.LGPD
{
    public class LogAuditModel
    {
        public string NomeMetodo { get; set; }
        public string NomeClasse { get; set; }
        public string NomeModulo { get; set; }

        public string Mensagem { get; set; }
        public string Trace { get; set; }
        public string Code { get; set; }

        public override string ToString()
        {
            return $"{NomeModulo} - {NomeClasse} - {NomeMetodo}";
        }
     }
}
