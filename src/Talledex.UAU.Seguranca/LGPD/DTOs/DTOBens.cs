/*
 * Carries one asset's description and its decimal value.
 */
namespace Talledex.UAU.Seguranca.LGPD.DTOs
{
    public class DTOBens
    {
        public string Descr_pb { get; set; }
        public decimal Valor_pb { get; set; }
    }
}
