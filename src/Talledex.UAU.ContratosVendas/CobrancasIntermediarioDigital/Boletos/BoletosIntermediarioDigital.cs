/*
 * Fetches the boletos a payment intermediary reports for one calendar month and copies each into a
 * DTO type the caller picks, while the other two lookups go straight to
 * BoletosIntermediarioDigitalRepository. No state is kept between calls, since each method creates
 * its own service or repository.
 */
using System;
using System.Collections.Generic;
using System.Linq;
using Talledex.UAU.ContratosVendas.Interfaces.CobrancasIntermediarioDigital.Boletos;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.ContratosVendas.Repositorios;

namespace Talledex.UAU.ContratosVendas.CobrancasIntermediarioDigital.Boletos
{
    class BoletosIntermediarioDigital : IBoletosIntermediarioDigital
    {

        public T[] ConsultarBoletosIntermediarioDigital<T>(int empresa, int padraoCob, DateTime data, bool buscarPago) where T : class, IDtoBoletoPJBank
        {
            var servicoBoletos = FabricaServicos.CriarInstanciaObjeto<ICobrancaBoletoService>();
            // For a day in a 30-day month these three steps give day 1, then day 1 of the next
            // month, then one day back from that, day 30; in a leap-year February they end on day
            // 29, so the day part of data never matters.
            var primeiroDia = new DateTime(data.Year, data.Month, 1);
            var seguindteMes = primeiroDia.AddMonths(1);
            var ultimoDia = seguindteMes.AddDays(-1);
            // Both bounds go out as month-first text, and buscarPago is passed through unchanged.
            var retorno = servicoBoletos.ConsultarBoletosPeriodoIntermediarioDigital(empresa, padraoCob, primeiroDia.ToString("MM/dd/yyyy"), ultimoDia.ToString("MM/dd/yyyy"), buscarPago);
            var boletos = new List<T>();

            foreach (var item in retorno)
            {
                // T needs a public parameterless constructor, or Activator throws
                // MissingMethodException.
                var dto = Activator.CreateInstance<T>();

                // All 16 IDtoBoletoPJBank properties are copied by name; one added to the
                // interface stays at its default unless it is also copied here.
                dto.valor = item.valor;
                dto.banco_numero = item.banco_numero;
                dto.data_credito = item.data_credito;
                dto.data_pagamento = item.data_pagamento;
                dto.data_vencimento = item.data_vencimento;
                dto.id_unico = item.id_unico;
                dto.id_unico_original = item.id_unico_original;
                dto.nosso_numero = item.nosso_numero;
                dto.nosso_numero_original = item.nosso_numero_original;
                dto.pagador = item.pagador;
                dto.pedido_numero = item.pedido_numero;
                dto.registro_sistema_bancario = item.registro_sistema_bancario;
                dto.token_facilitador = item.token_facilitador;
                dto.valor_liquido = item.valor_liquido;
                dto.valor_pago = item.valor_pago;
                dto.valor_tarifa = item.valor_tarifa;

                boletos.Add(dto);
            }

            return boletos.ToArray();
        }

        public T[] ConsultarBoletosUAU<T>() where T : class, IDtoBoletoUAU
        {
            var repo = new BoletosIntermediarioDigitalRepository();
            return repo.ConsultarBoletosUAU<T>();
        }

        public T[] ConsultarParametroCobrancaIntermediarioDigital<T>() where T : class, IDtoParametroCobrancaIntermediarioDigital
        {
            var repo = new BoletosIntermediarioDigitalRepository();
            return repo.ConsultarParametroCobrancaIntermediarioDigital<T>();
        }
    }
}
