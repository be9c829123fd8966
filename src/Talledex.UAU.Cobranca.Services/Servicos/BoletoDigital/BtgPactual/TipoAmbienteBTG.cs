/*
 * Selects the BTG environment; Producao is 0 and so the default value, and Uat is 1.
 */
namespace Talledex.UAU.Cobranca.Services.Servicos.BoletoDigital.BtgPactual
{
    enum TipoAmbienteBTG
    {
        Producao,
        Uat
    }
}
