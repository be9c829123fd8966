/*
 * Internal holder of IdUnico and SeuNumero as longs and an int Banco.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.IntermediarioDigital.PJBank
{
    class PJBankConsulta
    {
        public long IdUnico { get; set; }
        public long SeuNumero { get; set; }
        public int Banco { get; set; }
    }
}
