/*
 * Internal holder of two long identifiers and an int Banco value.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.Socinal
{
    class SocinalConsulta
    {
        public long IdUnico { get; set; }
        public long SeuNumero { get; set; }
        public int Banco { get; set; }
    }
}
