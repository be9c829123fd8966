/*
 * Lists meio-de-recebimento records by reading DtoMeiosRecebimento rows from the lower-layer
 * IMeiosRecebimento service and copying each row into a new caller-chosen T. The alias on this
 * line makes the bare name IMeiosRecebimento mean the app-layer model, so the service field has to
 * spell out its full namespace.
 */
using IMeiosRecebimento = Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas.IMeiosRecebimento;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.AppServices.TiposParcelas
{
    internal class MeiosRecebimentoService : ServicesBase, IMeiosRecebimentoService
    {
        private readonly Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IMeiosRecebimento servico;
        public MeiosRecebimentoService()
        {
            this.servico = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IMeiosRecebimento>();
        }
        public List<T> ConsultaMeiosRecebimento<T>() where T : class, IMeiosRecebimento
        {
            return servico.ConsultarMeiosRecebimento<DtoMeiosRecebimento>()
                .Select(x =>
                {
                    T meioReeb = Activator.CreateInstance<T>();
                    meioReeb.Empresa = x.Empresa;
                    meioReeb.DescricaoEmpresa = x.DescricaoEmpresa;
                    meioReeb.Obra = x.Obra;
                    meioReeb.DescricaoObra = x.DescricaoObra;
                    // The service's Numero and Descricao land in Num_Mdr and Descricao_Mdr; the
                    // other four fields keep their names.
                    meioReeb.Num_Mdr = x.Numero;
                    meioReeb.Descricao_Mdr = x.Descricao;
                    return meioReeb;
                })
                .ToList();
        }


    }
}
