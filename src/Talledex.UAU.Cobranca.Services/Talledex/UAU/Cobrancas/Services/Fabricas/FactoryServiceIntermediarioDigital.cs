/*
 * Turns a digital intermediary code into a collection service; the raw integer is switched on
 * directly, with no enum cast, and 0 is the only value that yields a service.
 */
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobrancas.Services.Modelos;
using System;

namespace Talledex.UAU.Cobrancas.Services.Fabricas
{
    class FactoryServiceIntermediarioDigital
    {
        /// <summary>
        /// Através do código do intermediário digital, cria um serviço para cobrança
        /// </summary>
        internal static IServiceFactoryIntermediario CriarServicoCobrancaIntermediarioDigital(int codigoIntermediarioDigital)
        {
            switch (codigoIntermediarioDigital)
            {
                case 0:
                    return new PJBankCreator().CreateInstance();

                default:
                    // Every other code, negatives included, throws a plain Exception naming it.
                    throw new Exception($"Não possui implementação de cobrança para o intermediário digital {codigoIntermediarioDigital}.");
            }
        }

    }
}
