/*
 * Builds the structure types offered for selection, a single GestaoDebFinanc entry with its module
 * and screen.
 */
using Talledex.UAU.ArquivosLayout.DTOs;
using Talledex.UAU.ArquivosLayout.Interfaces;
using Talledex.UAU.Injector.Clientes;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ArquivosLayout.GestaoDebFinanc
{
    public partial class GestaoDebFinancService
    {

        private List<ITipoEstrutura> PreencherListaTipoEstrutura()
        {
            var itens = new List<TipoEstrutura>
            {
                new TipoEstrutura((int)Enums.eTipoEstrutura.GestaoDebFinanc, "Vendas", "Utilitários - Gestão de débitos de financiamento - Visão análise")
            };

            return itens.Select(e =>
            {
                // Each local TipoEstrutura only carries values; the returned items are instances
                // obtained from FabricaServicos.CriarInstanciaObjeto for ITipoEstrutura, with the
                // three properties copied in.
                var itemEstrutura = FabricaServicos.CriarInstanciaObjeto<ITipoEstrutura>();
                itemEstrutura.Codigo = e.Codigo;
                itemEstrutura.Modulo = e.Modulo;
                itemEstrutura.Tela = e.Tela;
                return itemEstrutura;

            }).ToList();
        }
    }
}
