/*
 * Fetches the items of one sale, identified by company, work and sale number, from a service that
 * FabricaServicos resolves in the constructor. It then copies every DtoItensVenda property one for
 * one into a new T, keeping the order in which the service returned the items.
 */
namespace Talledex.UAU.ContratosVendas.AppServices.ContasRecebidas
{
    using System;
    using System.Collections.Generic;
    using System.Linq;
    using Interfaces.ItensVenda;
    using Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas;
    using Injector.Clientes;

    public class ItensVendasService : IItensVendaService
    {
        public ItensVendasService()
        {
            // The service is resolved once per instance and reused for every query on that
            // instance.
            servico = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas.IItensVenda>();
        }

        private Talledex.UAU.ContratosVendas.Interfaces.ContasRecebidas.IItensVenda servico;

        public List<T> ConsultarItensDaVenda<T>(int empresa, string obra, int venda) where T : class, Talledex.UAU.ContratosVendas.AppService.ContasRecebidas.IItensVenda
        {
            var itens = servico.ConsultarItensVenda<DtoItensVenda>(empresa, obra, venda);

            // ToList runs the mapping immediately rather than deferring it to enumeration.
            return itens.Select(x =>
            {
                // Activator.CreateInstance<T> needs a public parameterless constructor on T and
                // throws MissingMethodException without one.
                var e = Activator.CreateInstance<T>();
                e.CodProd = x.CodProd;
                e.Produto = x.Produto;
                e.Person = x.Person;
                e.Identificador = x.Identificador;
                e.PrecoUnit = x.PrecoUnit;
                e.Qtde = x.Qtde;
                e.PorcComissao = x.PorcComissao;
                e.DtEntregaChaves = x.DtEntregaChaves;
                e.Contrato = x.Contrato;
                e.CodCli = x.CodCli;
                e.Nome = x.Nome;
                e.VlrVenda = x.VlrVenda;
                e.DtVenda = x.DtVenda;
                e.Obra = x.Obra;
                e.Venda = x.Venda;
                e.Empresa = x.Empresa;
                return e;
            }).ToList();
        }

    }
}
