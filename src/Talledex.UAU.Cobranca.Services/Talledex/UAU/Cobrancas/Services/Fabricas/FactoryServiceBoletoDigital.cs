/*
 * Maps a bank code to that bank's digital-slip service by casting the code to EnBancos and calling
 * CreateInstance on the matching creator.
 */
using Talledex.UAU.Cobranca.Services.Fabricas;
using Talledex.UAU.Cobrancas.Services.Modelos;
using System;

namespace Talledex.UAU.Cobrancas.Services.Fabricas
{
    class FactoryServiceBoletoDigital
    {
        /// <summary>
        /// Através do código do banco, cria um serviço para emissão de boletos
        /// </summary>
        internal static IServiceFactoryBoletoDigital CriarServicoBoletoDigital(int codigoBanco)
        {
            // The cast never fails, so any integer outside the six listed members, including one
            // with no enum member at all, reaches the default branch; each call builds a new
            // creator object.
            switch ((EnBancos)codigoBanco)
            {
                case EnBancos.Socinal:
                    return new SocinalCreator().CreateInstance();
                case EnBancos.Trinus:
                    return new TrinusCreator().CreateInstance();
                case EnBancos.BtgPactual:
                    return new BtgPactualCreator().CreateInstance();
                case EnBancos.BIB:
                    return new BIBCreator().CreateInstance();
                case EnBancos.Sicoob:
                    return new SicoobDigitalCreator().CreateInstance();
                case EnBancos.Santander:
                    return new SantanderDigitalCreator().CreateInstance();
                default:
                    // Unsupported codes throw a plain Exception whose message carries the code, so
                    // callers never get a null service back.
                    throw new Exception($"Não possui implementação de cobrança para o banco {codigoBanco}.");
            }
        }

    }
}
