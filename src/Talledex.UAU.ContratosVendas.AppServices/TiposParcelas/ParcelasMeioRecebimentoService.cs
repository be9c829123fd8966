/*
 * Reads and deletes parcel-type and meio-de-recebimento records via the lower-layer
 * IParcelasMeioRecebimento service created in the constructor. Reads copy each
 * DtoParcelasMeioRecebimento row for a parcel type into the caller's type T. The delete forwards
 * one integer filter. The alias makes the bare name mean the app-layer model.
 */
using IParcelasMeioRecebimento = Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas.IParcelasMeioRecebimento;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.AppServices.TiposParcelas
{
    internal class ParcelasMeioRecebimentoService : ServicesBase, IParcelasMeioRecebimentoService
    {
        private readonly Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IParcelasMeioRecebimento servico;
        public ParcelasMeioRecebimentoService()
        {
            this.servico = FabricaServicos.CriarInstanciaObjeto<Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas.IParcelasMeioRecebimento>();
        }

        public List<T> ConsultaParcelasMeioRecebimento<T>(string tipoParcela) where T : class, IParcelasMeioRecebimento
        {
            return servico.ConsultarParcelasMeioRecebimento<DtoParcelasMeioRecebimento>(tipoParcela)
                .Select(x =>
                {
                    T parcelasMeioReeb = Activator.CreateInstance<T>();
                    parcelasMeioReeb.DataCad_Pmr = x.DataCad_Pmr;
                    parcelasMeioReeb.Empresa_Pmr = x.Empresa_Pmr;
                    parcelasMeioReeb.DescricaoEmpresa = x.DescricaoEmpresa;
                    parcelasMeioReeb.NumMdr_Pmr = x.NumMdr_Pmr;
                    parcelasMeioReeb.DescricaoMeioRecebimento = x.DescricaoMeioRecebimento;
                    // The number goes through its text form before parsing, so 42 becomes "42" and
                    // then 42. A value above int.MaxValue, such as 3000000000, makes int.Parse
                    // throw OverflowException and stops the whole list. ParcelasService widens the
                    // number back to long when saving.
                    parcelasMeioReeb.Num_Pmr = int.Parse(x.Num_Pmr.ToString());
                    parcelasMeioReeb.Obra_Pmr = x.Obra_Pmr;
                    parcelasMeioReeb.DescricaoObra = x.DescricaoObra;
                    parcelasMeioReeb.TipoPar_Pmr = x.TipoPar_Pmr;
                    parcelasMeioReeb.UsrCad_Pmr = x.UsrCad_Pmr;
                    return parcelasMeioReeb;
                })
                .ToList();
        }

        /// <summary>
        /// The filter is handed over unchanged and nothing is returned, so failures appear only as
        /// exceptions.
        /// </summary>
        public void DeletarParcelasMeioRecebimento(int filtro)
        {
            servico.DeletarParcelasMeioRecebimento(filtro);
        }
    }

}
