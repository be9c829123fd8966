/*
 * Receives the BIB reply to a title registration. ServicoBIB treats a codRetorno of 0 as accepted
 * and otherwise reports codRetorno together with msgRetorno.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos
{
    public class RespostaBIBEmissaoCobranca
    {
        public int codRetorno { get; set; }
        public string msgRetorno { get; set; }
        public string nossoNumero { get; set; }
        public string codBarras { get; set; }
        public string linhaDigitavel { get; set; }
    }
}
