/*
 * Lists Sicoob protest codes 0 to 3, with NaoInformado (0) as the default value of the enum.
 */
namespace Talledex.UAU.Cobranca.Services.Modelos.BoletoDigital.SicoobDigital
{
    enum EnCodigoProtesto
    {	
        NaoInformado = 0,
        ProtestarDiasCorridos = 1,
        ProtestarDiasUteis = 2,
        NaoProtestar = 3
    }
}
