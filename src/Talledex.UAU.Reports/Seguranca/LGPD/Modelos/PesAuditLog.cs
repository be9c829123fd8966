/*
 * Groups a person, a controller and log records into one audit log, each set to an empty instance
 * by the constructor so none starts null.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Reports.Seguranca.LGPD.Modelos
{
    class PesAuditLog
    {
        public PesAuditLog()
        {
            Pessoa = new DadosPessoa();
            Controlador = new DadoControlador();
            RegistrosLogs = new List<RegistroLog>();
        }

        public DadosPessoa Pessoa { get; set; }
        public DadoControlador Controlador { get; set; }
        public IEnumerable<RegistroLog> RegistrosLogs { get; set; }
    }
}
