/*
 * Contract for the file-configuration application layer: for each lookup, read or write the caller
 * supplies a concrete reference type T implementing the matching model interface, and deletion
 * takes a long id.
 */
using System.Collections.Generic;

namespace Talledex.UAU.Geral.AppService.Integracao.ConfiguracaoArquivo.Interfaces
{
    public interface IConfiguracaoArquivoAppService
    {
        ICamposConfiguracaoArquivoModel CamposCreateNew();
        List<T> CarregarListaTipoEstrutura<T>() where T : class, IConfiguracaoArquivoModel;
        List<T> BuscarConfiguracoesArquivo<T>(byte tipoEstrutura, byte tipoArquivo, byte status) where T : class, IGestaoDebFinancModel;
        List<T> ConsultarCamposGestaoDebFinanc<T>() where T : class, ICamposConfiguracaoArquivoModel;
        List<T> BuscarTipoEstrutura<T>() where T : class, IConfiguracaoPopUpModel;
        List<T> BuscarTipoArquivo<T>() where T : class, IConfiguracaoPopUpModel;
        /// <summary>
        /// Saving returns the service's integer result, while updating returns nothing.
        /// </summary>
        int GravarConfiguracao<T>(T value) where T : class, IGestaoDebFinancModel;
        void AtualizarConfiguracao<T>(T value) where T : class, IGestaoDebFinancModel;
        bool ExcluirConfiguracao(long id);

    }
}
