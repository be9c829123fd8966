/*
 * Lists HCM integration history records that match screen filters and maps each record into the
 * caller's model type. The domain component is created on first use and kept in a static field, so
 * every instance of the service shares it.
 */
namespace Talledex.UAU.Geral.AppServices.SincronizacaoHCM
{
    using Talledex.UAU.Injector.Clientes;
    using Talledex.UAU.Geral.AppServices.Interfaces;
    using System.Collections.Generic;
    using Talledex.UAU.Geral.AppServices.Enumeradores;
    using System;
    using System.Linq;

    internal class HistIntegracaoHCMService : Interfaces.IHistIntegracaoHCMService
    {
        static IntegracaoHCMConfig.Interfaces.IControleHistIntegracaoHCM _dominio;

        public IEnumerable<T> Listar<T>(int? empresa, EnumTipoIntegracaoHCM? enumTipoIntegracao, EnumStatusExecucaoHCM? enumStatus, DateTime dataInicio, DateTime dataFim, string usuarioLogado) where T : class, IHistIntegracaoHCMModel
        {
            // A missing integration type or status becomes a null byte, which leaves that filter
            // unset. A given enum value is sent as its byte value.
            var listaDto = Dominio().ListarComFiltroTela(empresa, enumTipoIntegracao.HasValue ? (byte)enumTipoIntegracao.Value : (byte?)null, enumStatus.HasValue ? (byte)enumStatus.Value : (byte?)null, dataInicio, dataFim, usuarioLogado);

            // ListarComFiltroTela is called now, but ConvertItem runs only when the caller
            // enumerates the result.
            return listaDto.Select<Dal.Interfaces.Dto.IHistIntegracaoHCMDto, T>(ConvertItem<T>);
        }

        private T ConvertItem<T>(Dal.Interfaces.Dto.IHistIntegracaoHCMDto arg) where T : class, IHistIntegracaoHCMModel
        {
            if (arg == null)
            {
                // For a class type this default is null, so a null record shows up as a null
                // element in the result.
                return default(T);
            }
            else
            {
                var result = Activator.CreateInstance<T>();

                result.Num_hih = arg.Num_hih;
                result.Resultado_hih = arg.Resultado_hih;
                // Status and type arrive as bytes and are cast to the enums without a range check,
                // so an unknown byte yields an enum value with no named member.
                result.Status_hih = (EnumStatusExecucaoHCM)arg.Status_hih;
                result.Tipo_hih = (EnumTipoIntegracaoHCM)arg.Tipo_hih;
                result.UsrCad_hih = arg.UsrCad_hih;
                result.EmpresaHCM_hih = arg.EmpresaHCM_hih;
                result.Empresa = arg.Empresa;
                result.EmpresaDescr = arg.EmpresaDescr;
                result.DataFim_hih = arg.DataFim_hih;
                result.DataInicio_hih = arg.DataInicio_hih;

                return result;
            }
        }

        private IntegracaoHCMConfig.Interfaces.IControleHistIntegracaoHCM Dominio()
        {
            if (_dominio == null)
            {
                _dominio = FabricaServicos.CriarInstanciaObjeto<IntegracaoHCMConfig.Interfaces.IControleHistIntegracaoHCM>();
            }

            return _dominio;
        }
    }
}
