/*
 * Adapts construction-planning records between the caller's model types and the domain entity
 * objects, and hands every read, write, check and delete to the domain object resolved when the
 * service is built. Writes and checks create a fresh entity with CreateNew, copy the model onto it
 * through MapPlanejamentoDeObraModel, and pass it on. Reads take the domain's sequences,
 * materialise them with ToList, and project each item into a new instance of the caller's generic
 * type. String codes in the models are turned into shorts on the way in and back into strings on
 * the way out.
 */
using Talledex.UAU.AppService.Core.AppInicialize;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra.Interface;
using Talledex.UAU.Injector.Clientes;
using Talledex.UAU.TeldeLin.HCM.Interfaces;
using System;
using System.Collections.Generic;
using System.Linq;
using System.Text;

namespace Talledex.UAU.Geral.AppService.Integracao.PlanejamentoDeObra
{
    public class PlanejamentoDeObraService : ServicesBase, IPlanejamentoDeObraService
    {
        /// <summary>
        /// Domain object that performs all persistence and validation; every public method goes
        /// through it.
        /// </summary>
        private readonly IPlanejamentoDeObra dominio;

        public PlanejamentoDeObraService()
        {
            // Resolved through the service factory, so each service instance works with its own
            // domain object.
            dominio = FabricaServicos.CriarInstanciaObjeto<IPlanejamentoDeObra>();
        }

        public int GravarPlanejamentoDeObra<T>(T value, string usuarioLogado) where T : class, IPlanejamentoDeObraModel
        {
            // Mapping here receives the logged user, so that user overrides the model's own
            // UsrAlteracao_ivh on the new record.
            var rt = dominio.CreateNew();
            MapPlanejamentoDeObraModel(value, rt, usuarioLogado);
            return dominio.GravarPlanejamentoDeObra(rt, usuarioLogado);
        }

        public int AlterarPlanejamentoDeObra(IPlanejamentoDeObraModel value, string usuarioLogado)
        {
            // ObtenhaDto maps without a user name, so UsrAlteracao_ivh keeps whatever the model
            // carried; usuarioLogado reaches the domain only as a separate argument.
            var rt = ObtenhaDto(value);
            return dominio.AlterarPlanejamentoDeObra(rt, usuarioLogado);
        }

        public List<T> BuscarPlanejamentoObra<T>(string usuarioLogado) where T : class, IPlanejamentoDeObraModel, new()
        {
            return dominio.BuscarPlanejamentoObra(usuarioLogado)
                .ToList()
                .Select(ConvertToModel<T>)
                .ToList();
        }

        public bool VerificaSePossuiProcessoDePagamento(IPlanejamentoDeObraModel item)
        {
            var rt = ObtenhaDto(item);
            return dominio.VerificaSePossuiProcessoDePagamento(rt);
        }

        public List<T> BuscarCargosHcm<T>(ref StringBuilder errorLog) where T : class, ICargosHcmModel, new()
        {
            var listCargosHcm = dominio.BuscarCargosHcm(ref errorLog);
            // A null result from the domain becomes an empty list; any messages stay in errorLog.
            if (listCargosHcm == null)
            {
                return new List<T>();
            }
            // Null entries inside the list stay null, because the converter returns null for them.
            return listCargosHcm.Select(ConvertToModeCargosHcm<T>).ToList();
        }

        public int ExcluirPlanejamentoDeObra(int IdInsumosVinculoHCM)
        {
            return dominio.DeletePlanejamentoDeObra(IdInsumosVinculoHCM);
        }

        public List<T> BuscarIInsumosGeralObraHcm<T>(string usuarioLogado) where T : class, IInsumosGeralObraHcmModel, new()
        {
            return dominio.BuscarInsumosGeralObraHcm(usuarioLogado)
                .ToList()
                .Select(ConvertToModelInsumos<T>)
                .ToList();
        }

        public List<T> BuscarObrasPorEmpresa<T>(string usuarioLogado, short? IdEmpresa) where T : class, IObrasHcmModel, new()
        {
            return dominio.BuscarObrasPorEmpresa(usuarioLogado, IdEmpresa)
                .ToList()
                .Select(ConvertToModeObras<T>)
                .ToList();
        }

        public string ValidarPlanejamento(IPlanejamentoDeObraModel novoInsumo)
        {
            var rt = ObtenhaDto(novoInsumo);
            return dominio.ValidarPlanejamento(rt);
        }

        /// <summary>
        /// With no model, the entity comes back as created by CreateNew and is left unmapped.
        /// </summary>
        private IInsumosVinculoHCM ObtenhaDto(IPlanejamentoDeObraModel entity = null)
        {
            var dto = dominio.CreateNew();

            if (entity != null)
            {
                MapPlanejamentoDeObraModel(entity, dto);
            }

            return dto;
        }

        /// <summary>
        /// Needs CodCifHCM_ivh to parse as a short and DtInicio_ivh and MesPlanejado_ivh to hold
        /// values; otherwise the .Value reads throw InvalidOperationException.
        /// </summary>
        private void MapPlanejamentoDeObraModel(IPlanejamentoDeObraModel source, IInsumosVinculoHCM target, string usuarioLogado = null)
        {
            target.Num_ivh = source.Num_ivh;
            target.CodCifHCM_ivh = ParseShort(source.CodCifHCM_ivh).Value;
            target.CodInsPL_ivh = source.CodInsPL_ivh;
            target.DtInicio_ivh = source.DtInicio_ivh.Value;
            // Null and DateTime.MinValue both count as having no end date, so a model holding
            // 0001-01-01 is stored with a null DtFim_ivh.
            target.DtFim_ivh = source.DtFim_ivh == null || source.DtFim_ivh == DateTime.MinValue ? (DateTime?)null : source.DtFim_ivh.Value;
            target.Empresa_ivh = source.Empresa_ivh;
            target.Obra_ivh = source.Obra_ivh;
            // A null usuarioLogado, as in every call made by ObtenhaDto, falls back to the model's
            // value.
            target.UsrAlteracao_ivh = usuarioLogado ?? source.UsrAlteracao_ivh;
            // The change timestamp always comes from the local clock, so any DtAlteracao_ivh in
            // the model is ignored.
            target.DtAlteracao_ivh = DateTime.Now;
            target.DescricaoEmpresa = source.DescricaoEmpresa;
            target.DescricaoObra = source.DescricaoObra;
            target.CodCargoHCM_ivh = source.CodCargoHCM_ivh;
            // Unlike CodCifHCM_ivh, a code that is not numeric is stored as null here rather than
            // throwing.
            target.EstCargoHCM_ivh = ParseShort(source.EstCargoHCM_ivh);
            target.ReplanejarAutomatico_ivh = source.ReplanejarAutomatico_ivh;
            target.MesPlanejado_ivh = source.MesPlanejado_ivh.Value;
        }
        /// <summary>
        /// Returns null for anything short.TryParse rejects: "12" gives 12, while "abc", null and
        /// "40000" (above 32767) all give null.
        /// </summary>
        private short? ParseShort(string value)
        {
            if (short.TryParse(value, out short result))
            {
                return result;
            }
            return null;
        }
        private T ConvertToModel<T>(IInsumosVinculoHCM entity) where T : class, IPlanejamentoDeObraModel, new()
        {
            // The short codes go back to strings through ToString, so they reach the model in
            // plain invariant digit form.
            return new T
            {
                Num_ivh = entity.Num_ivh,
                CodCifHCM_ivh = entity.CodCifHCM_ivh.ToString(),
                CodInsPL_ivh = entity.CodInsPL_ivh,
                DtInicio_ivh = entity.DtInicio_ivh,
                DtFim_ivh = entity.DtFim_ivh,
                Empresa_ivh = entity.Empresa_ivh,
                Obra_ivh = entity.Obra_ivh,
                UsrAlteracao_ivh = entity.UsrAlteracao_ivh,
                DtAlteracao_ivh = entity.DtAlteracao_ivh,
                DescricaoEmpresa = entity.DescricaoEmpresa,
                DescricaoObra = entity.DescricaoObra,
                CodCargoHCM_ivh = entity.CodCargoHCM_ivh,
                ReplanejarAutomatico_ivh = entity.ReplanejarAutomatico_ivh,
                MesPlanejado_ivh = entity.MesPlanejado_ivh,
                EstCargoHCM_ivh = entity.EstCargoHCM_ivh.ToString()
            };
        }

        private T ConvertToModelInsumos<T>(IInsumosGeral entity) where T : class, IInsumosGeralObraHcmModel, new()
        {
            return new T
            {
                Cod_ins = entity.Cod_ins,
                Descr_ins = entity.Descr_ins,
            };
        }
        /// <summary>
        /// Returns null when given a null entry instead of building an empty model.
        /// </summary>
        private T ConvertToModeCargosHcm<T>(Dal.Interfaces.Dto.ICargosHCM entity) where T : class, ICargosHcmModel, new()
        {
            if (entity == null)
            {
                return null;
            }

            return new T
            {
                codCar_hcm = entity.codCar_hcm,
                estCar_hcm = entity.estCar_hcm,
                titRed_hcm = entity.titRed_hcm
            };
        }
        private T ConvertToModeObras<T>(IObras entity) where T : class, IObrasHcmModel, new()
        {
            return new T
            {
                cod_obr = entity.cod_obr,
                descr_obr = entity.descr_obr,
            };
        }

    }
}
