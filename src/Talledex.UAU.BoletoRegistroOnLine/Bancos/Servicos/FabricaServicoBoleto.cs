/*
 * Picks the bank-specific ServicoBoleto for a boleto by parsing its CodigoBanco as an integer and
 * casting it to EnBanco. The three matched banks each get their own service, and every other code
 * ends in an exception.
 */
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Caixa;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Itau;
using Talledex.UAU.BoletoRegistroOnLine.Bancos.Santander;
using Talledex.UAU.BoletoRegistroOnLine.Enums;
using Talledex.UAU.BoletoRegistroOnLine.Registros.Interface;
using System;

namespace Talledex.UAU.BoletoRegistroOnLine.Bancos.Servicos
{
    public class FabricaServicoBoleto
    {
        public static ServicoBoleto Fabricar(IBoletoGenerico boletoGenerico)
        {
            // A non-numeric code such as "ABC" skips the switch. A numeric code with no matching
            // case, such as 999, still casts and reaches default. Both fall through to the throw.
            if (Int32.TryParse(boletoGenerico.CodigoBanco, out int num))
            {
                EnBanco banco = (EnBanco)num;

                switch (banco)
                {
                    case EnBanco.Caixa:
                        return new ServicosCaixa(boletoGenerico);

                    case EnBanco.Itau:
                        return new ServicosItau(boletoGenerico);

                    case EnBanco.Santander:
                        return new ServicoSantander(boletoGenerico);

                    default:
                        break;
                }
            }

            throw new Exception("O serviço do banco \"" + boletoGenerico.CodigoBanco + "\" não existe.");
        }
    }
}
