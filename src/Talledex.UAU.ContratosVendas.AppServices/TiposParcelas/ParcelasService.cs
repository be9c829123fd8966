/*
 * Bridges the app-layer parcel-type models and the ITiposDeParcelas service created in the
 * constructor. Reads go through ListarParcelas, which copies each service row into a new T and
 * turns boolean flags into 1 or 0. Inserts and updates share one path: the current UAU user is
 * stamped on the model, then the model and its two child lists become entities built by the
 * service's factory methods. All three go to the service in a single call whose IResultValue is
 * returned unchanged. The aliases make the bare names mean the app-layer models.
 */
using IParcelas = Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas.IParcelas;
using IPadraoCobranca = Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas.IPadraoCobranca;
using IParcelasMeioRecebimento = Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas.IParcelasMeioRecebimento;
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.ContratosVendas.AppServices.Interfaces.TiposParcelas;
using Talledex.UAU.ContratosVendas.Interfaces.TiposParcelas;
using Talledex.UAU.Helpers.Execucao;
using static Talledex.UAU.Helpers.Sistema.UAUInfra;
using Talledex.UAU.Injector.Clientes;
using System;
using System.Collections.Generic;
using System.Linq;

namespace Talledex.UAU.ContratosVendas.AppServices.TiposParcelas
{
    internal class ParcelasService : ServicesBase, IParcelasService
    {
        private readonly ITiposDeParcelas servico;
        public ParcelasService()
        {
            this.servico = FabricaServicos.CriarInstanciaObjeto<ITiposDeParcelas>();
        }

        public List<T> ListarParcelas<T>() where T : class, IParcelas
        {
            return servico.ListarParcelas()
                .Select(x =>
                {
                    T parcelas = Activator.CreateInstance<T>();
                    parcelas.AtInat_par = x.AtInat_par;
                    parcelas.Cap_par = x.Cap_par;
                    parcelas.DescricaoCap = x.DescricaoCap;
                    parcelas.CategMovFin_par = x.CategMovFin_par;
                    parcelas.DescricaoCategMovFin = x.DescricaoCategMovFin;
                    parcelas.CategParc_par = x.CategParc_par;
                    // True becomes 1 and anything else becomes 0, including null if the source
                    // property is nullable. ConverterParcelasModelParaEntity reverses this with
                    // Convert.ToBoolean, where any nonzero value reads as true.
                    parcelas.DesconsiderarNoDescQuitacao_par = x.DesconsiderarNoDescQuitacao_par == true ? 1 : 0;
                    parcelas.DesconsiderarNoEnvioPorEmail_par = x.DesconsiderarNoEnvioPorEmail_par == true ? 1 : 0;
                    parcelas.DesconsiderarNoRateioCobranca_par = x.DesconsiderarNoRateioCobranca_par == true ? 1 : 0;
                    parcelas.Financiamento_par = x.Financiamento_par == true ? 1 : 0;
                    // The pattern test passes only when the value is a boolean, so null leaves
                    // ForaIRPF_par on T at its default; true is stored as byte 1 and false as 0.
                    if (x.ForaIRPF_par is bool)
                    {
                        parcelas.ForaIRPF_par = (byte)((bool)x.ForaIRPF_par == true ? 1 : 0);
                    }
                    parcelas.Descricao_par = x.Descricao_par;
                    parcelas.TipoPara_par = x.TipoPara_par;
                    parcelas.Tipo_par = x.Tipo_par;
                    parcelas.TipoSerie_par = x.TipoSerie_par;

                    // This is a substring test on the literal text, not a lookup in a list.
                    // Tipo_par "A" or "2" is found, so user and date are not copied and stay at
                    // their defaults, while "X" is not found and both are copied. Any
                    // multi-character value present in the text, such as "A, B", also matches, and
                    // a null Tipo_par makes Contains throw ArgumentNullException.
                    if(!"A, B, C, E, P, R, 0, 1, 2".Contains(x.Tipo_par))
                    {
                        parcelas.UsrCad_par = x.UsrCad_par;
                        parcelas.DataCad_par = x.DataCad_par;
                    }

                    parcelas.AplicarCurvaObra_par = x.AplicarCurvaObra_par == true ? 1 : 0;

                    return parcelas;
                })
                .ToList();
        }

        public IResultValue<bool> ExcluirParcelas(string tipoParcela)
        {
            return servico.ExcluirParcelas(tipoParcela);
        }

        public IResultValue<bool> InserirParcelas(
            IParcelas parcelas,
            IEnumerable<IPadraoCobranca> listaPadraoCobranca,
            IEnumerable<IParcelasMeioRecebimento> listaParcelasMeioRecebimento
            )
        {
            // The caller's model is changed in place, and any user it carried is overwritten with
            // the security-context user before conversion, so the entity's UsrCad_par comes from
            // the context.
            parcelas.UsrCad_par = ContextoSeguranca.UsuarioUAU;

            // The three converters run in argument order, left to right; an exception in any of
            // them, such as a null list, stops the call before the service is reached.
            return servico.InserirParcelas(
                ConverterParcelasModelParaEntity(parcelas),
                ConverterListaPadraoCobrancaModelParaEntity(listaPadraoCobranca),
                ConverterListaParcelasMeioRecebimentoModelParaEntity(listaParcelasMeioRecebimento)
                );
        }

        public IResultValue<bool> AlterarParcelas(
            IParcelas parcelas,
            IEnumerable<IPadraoCobranca> listaPadraoCobranca,
            IEnumerable<IParcelasMeioRecebimento> listaParcelasMeioRecebimento)
        {
            parcelas.UsrCad_par = ContextoSeguranca.UsuarioUAU;

            return servico.AlterarParcelas(
                ConverterParcelasModelParaEntity(parcelas),
                ConverterListaPadraoCobrancaModelParaEntity(listaPadraoCobranca),
                ConverterListaParcelasMeioRecebimentoModelParaEntity(listaParcelasMeioRecebimento));
        }

        public bool VerificarTipoPar(string tipoParcela)
        {
            return servico.VerificarTipoPar(tipoParcela);
        }

        #region Conversão Model para Entity
        /// <summary>
        /// Builds the entity through the service's factory and copies every field. The integer
        /// flags go back to booleans with Convert.ToBoolean, so 0 gives false and 1 or any other
        /// nonzero gives true. AtInat_par is narrowed with Convert.ToByte, which throws
        /// OverflowException for a numeric value outside 0 to 255.
        /// </summary>
        private Dal.Interfaces.Entity.IParcelas ConverterParcelasModelParaEntity(IParcelas parcelas)
        {
            var retorno = servico.CreateNewParcelas();

            retorno.Tipo_par = parcelas.Tipo_par;
            retorno.Descricao_par = parcelas.Descricao_par;
            retorno.AtInat_par = Convert.ToByte(parcelas.AtInat_par);
            retorno.DataCad_par = parcelas.DataCad_par;
            retorno.TipoPara_par = parcelas.TipoPara_par;
            retorno.UsrCad_par = parcelas.UsrCad_par;
            retorno.CategParc_par = parcelas.CategParc_par;
            retorno.CategMovFin_par = parcelas.CategMovFin_par;
            retorno.Cap_par = parcelas.Cap_par;
            retorno.DesconsiderarNoDescQuitacao_par = Convert.ToBoolean(parcelas.DesconsiderarNoDescQuitacao_par);
            retorno.DesconsiderarNoEnvioPorEmail_par = Convert.ToBoolean(parcelas.DesconsiderarNoEnvioPorEmail_par);
            retorno.DesconsiderarNoRateioCobranca_par = Convert.ToBoolean(parcelas.DesconsiderarNoRateioCobranca_par);
            retorno.ForaIRPF_par = Convert.ToBoolean(parcelas.ForaIRPF_par);
            retorno.Financiamento_par = Convert.ToBoolean(parcelas.Financiamento_par);
            retorno.TipoSerie_par = parcelas.TipoSerie_par;
            retorno.AplicarCurvaObra_par = Convert.ToBoolean(parcelas.AplicarCurvaObra_par);

            return retorno;
        }

        /// <summary>
        /// An empty input gives an empty entity list, and a null input throws when the foreach
        /// starts. Each item gets a fresh entity from the service and is added in input order.
        /// </summary>
        private IEnumerable<Dal.Interfaces.Entity.IParametroCobrancaObraTipoParc> ConverterListaPadraoCobrancaModelParaEntity(IEnumerable<IPadraoCobranca> listaPadraoCobranca)
        {
            var retorno = servico.CreateNewListParametroCobrancaObraTipoParc();

            foreach (var item in listaPadraoCobranca)
            {
                var novoDado = servico.CreateNewParametroCobrancaObraTipoParc();

                novoDado.NumPcb_pot = item.NumPcb_pot;
                novoDado.Obra_pot = item.Obra_pot;
                novoDado.TipoParc_pot = item.TipoParc_pot;
                // Convert.ToInt16 throws OverflowException for a company code outside -32768 to
                // 32767, for example 40000.
                novoDado.Empresa_pot = Convert.ToInt16(item.Empresa_pot);
                novoDado.UsrCad_pot = item.UsrCad_pot;
                novoDado.DataCad_pot = item.DataCad_pot;

                retorno.Add(novoDado);
            }

            return retorno;
        }

        private IEnumerable<Dal.Interfaces.Entity.IParcelasMeioRecebimento> ConverterListaParcelasMeioRecebimentoModelParaEntity(IEnumerable<IParcelasMeioRecebimento> listaParcelasMeioRecebimento)
        {
            var retorno = servico.CreateNewListParcelasMeioRecebimento();

            foreach (var item in listaParcelasMeioRecebimento)
            {
                var novoDado = servico.CreateNewParcelasMeioRecebimento();

                // Widens the model's number to the entity's long field;
                // ParcelasMeioRecebimentoService narrows it back to int when reading.
                novoDado.Num_Pmr = (long)item.Num_Pmr;
                novoDado.NumMdr_Pmr = item.NumMdr_Pmr;
                novoDado.TipoPar_Pmr = item.TipoPar_Pmr;
                novoDado.Empresa_Pmr = Convert.ToInt16(item.Empresa_Pmr);
                novoDado.Obra_Pmr = item.Obra_Pmr;
                novoDado.UsrCad_Pmr = item.UsrCad_Pmr;
                novoDado.DataCad_Pmr = item.DataCad_Pmr;

                retorno.Add(novoDado);
            }

            return retorno;
        }
        #endregion
    }
}
