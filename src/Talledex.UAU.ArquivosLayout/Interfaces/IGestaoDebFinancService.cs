/*
 * Contract for file layout configurations: structure type list, filtered query, insert, alter,
 * delete and the fixed field catalogue.
 */
using System;
using System.Collections.Generic;

namespace Talledex.UAU.ArquivosLayout.Interfaces
{
    public interface IGestaoDebFinancService
    {
        List<ITipoEstrutura> CarregarListaTipoEstrutura();
        List<IConfiguracaoArquivoDTO> ConsultarConfiguracoes(short tipoEstrutura, short tipoArquivo, Byte status);
        int InserirConfiguracao<T>(T value) where T : class, IConfiguracaoArquivoDTO;
        void AlterarConfiguracao<T>(T value) where T : class, IConfiguracaoArquivoDTO;
        /// <summary>
        /// Returns false when no configuration has the given id.
        /// </summary>
        bool ExcluirConfiguracao(long id);
        List<ICamposGestaoDebFinancDTO> ConsultarCamposGestaoDebFinanc();
    }
}
