/*
 * Lists Sicoob negativation codes. NaoInformado is 0 and so the default value, and no member is
 * named for 1, so casting 1 yields an unnamed value.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    enum EnCodigoNegativacao
    {	
        NaoInformado = 0,
        NegativarDiasUteis = 2,
        NaoNegativar = 3
    }
}
