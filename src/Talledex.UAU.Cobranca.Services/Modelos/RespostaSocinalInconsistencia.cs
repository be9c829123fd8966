/*
 * Holds a status and message pair returned by Socinal.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class RespostaSocinalInconsistencia
    {
        public string status { get; set; }

        public string msg { get; set; }
    }
}
