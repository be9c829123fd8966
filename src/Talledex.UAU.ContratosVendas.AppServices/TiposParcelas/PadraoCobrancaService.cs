/*
 * Reads and deletes padrão-de-cobrança records keyed by parcel type through the lower-layer
 * IPadraoCobranca service created in the constructor. ConsultaPadraoCobranca fetches
 * DtoPadraoCobranca rows for the given tipoParcela and copies them into the caller's type T.
 * DeletaPadraoCobranca forwards its three keys unchanged. The alias here makes the bare
 * IPadraoCobranca mean the app-layer model.
 */
using IPadraoCobranca = Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas.IPadraoCobranca;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.AppServices.TiposParcelas
{
    internal class PadraoCobrancaService : ServicesBase, IPadraoCobrancaService
    {
        private readonly Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IPadraoCobranca servico;
        public PadraoCobrancaService()
        {
            this.servico = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IPadraoCobranca>();
        }

        public List<T> ConsultaPadraoCobranca<T>(string tipoParcela) where T : class, IPadraoCobranca
        {
            return servico.ConsultarPadraoCobranca<DtoPadraoCobranca>(tipoParcela)
                .Select(x =>
                {
                    // Activator needs T to have a public parameterless constructor, which the
                    // class constraint does not guarantee; properties of T not set below keep
                    // their defaults.
                    T padraoCobranca = Activator.CreateInstance<T>();
                    padraoCobranca.DataCad_pot = x.DataCad_pot;
                    padraoCobranca.DescricaoPadraoCobranca = x.DescricaoPadraoCobranca;
                    padraoCobranca.DescricaoObra = x.DescricaoObra;
                    padraoCobranca.Empresa_pot = x.Empresa_pot;
                    padraoCobranca.DescricaoEmpresa = x.DescricaoEmpresa;
                    padraoCobranca.NumPcb_pot = x.NumPcb_pot;
                    padraoCobranca.Obra_pot = x.Obra_pot;
                    padraoCobranca.TipoParc_pot = x.TipoParc_pot;
                    padraoCobranca.UsrCad_pot = x.UsrCad_pot;
                    padraoCobranca.Numero_banco = x.Numero_banco;
                    padraoCobranca.Agencia_banco = x.Agencia_banco;
                    padraoCobranca.Conta_banco = x.Conta_banco;
                    padraoCobranca.TipoCobrancaCbc = x.TipoCobrancaCbc;
                    padraoCobranca.CarteiraCbc = x.CarteiraCbc;
                    return padraoCobranca;
                })
                .ToList();
        }

        /// <summary>
        /// Nothing is returned, so the caller learns of a failure only through an exception from
        /// the service.
        /// </summary>
        public void DeletaPadraoCobranca(short empresa, string obra, string tipoParc)
        {
            servico.DeletarPadraoCobranca(empresa, obra, tipoParc);
        }
    }
}
