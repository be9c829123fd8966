/*
 * Names banks by numeric code, so casting a code selects its member; PJBank is 0 and so the
 * default value.
 */
namespace Talledex.UAU.Cobrancas.Services.Modelos
{
    enum EnBancos
    {
        PJBank = 0,
        Brasil = 1,
        Santander = 33,
        Caixa = 104,
        Bradesco = 237,
        Itau = 341,
        Sicoob = 756,
        Socinal = 425,
        Abc = 246,
        Trinus = 444,
        BtgPactual = 208,
        BIB = 604
    }
}
