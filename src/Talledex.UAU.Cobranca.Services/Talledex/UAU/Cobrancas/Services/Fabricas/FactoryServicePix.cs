/*
 * Picks the PIX collection service for a bank code by casting it to EnBancos and calling
 * CreateInstance on the matching creator; four members are handled, a different set from the
 * digital-slip factory, and the one member both share maps to a different creator in each.
 */
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobranca.Services.Fabricas.Bradesco;
using Talledex.UAU.Cobrancas.Services.Modelos;
using System;

namespace Talledex.UAU.Cobrancas.Services.Fabricas
{
    class FactoryServicePix
    {
        /// <summary>
        /// Através do código do banco, cria um serviço para cobrança PIX
        /// </summary>
        internal static IServiceFactory CriarServicoCobrancaPix(int codigoBanco)
        {
            switch ((EnBancos)codigoBanco)
            {
                case EnBancos.Itau:
                    return new ItauCreator().CreateInstance();
                case EnBancos.Sicoob:
                    return new SicoobCreator().CreateInstance();
                case EnBancos.Bradesco:
                    return new BradescoCreator().CreateInstance();
                case EnBancos.Abc:
                    return new AbcCreator().CreateInstance();

                default:
                    // Any other code throws a plain Exception whose message names the code.
                    throw new Exception($"Não possui implementação do PIX para o banco {codigoBanco}.");
            }
        }
    }
}
