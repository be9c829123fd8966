using Talledex.UAU.Dal.Contracts;
using Talledex.UAU.Dal.Contracts.Services;
using Talledex.UAU.Dal.Interfaces.Entity;
using Talledex.UAU.GestaoArmazenamentos.Interfaces.Anexos;

namespace Talledex.UAU.GestaoArmazenamentos.Anexos
{
    /// <summary>
    /// Building this opens its own SQL unit of work, so it cannot be constructed without a database
    /// connection being available.
    /// </summary>
    internal class DTOConfiguracaoDefinicao : IDTOConfiguracaoDefinicao
    {
        public DTOConfiguracaoDefinicao()
        {
            using (var unit = UauUnitOfWorkEx.SqlNewUnitOfWork())
            {
                // The service comes from this unit and is used before the unit is disposed at the
                // end of the using block.
                var service = unit.NewService<IGestaoAnexosService>();

                // The grid definition is created here, so ConfigGridDefinicao is never null right
                // after construction unless the service returns null.
                this.ConfigGridDefinicao = service.CreateNewArquivoVinculadoDefinicao();

                // DadosConsulta starts as an empty query object rather than null, so callers can
                // fill it in without creating it first.
                this.DadosConsulta = new ConfiguracaoDefinicaoConsulta();
            }
        }

        /// <summary>
        /// Representa a entidade carregado para enviar para tela as configurações da grid.
        /// Esta poderá ser utilizada para definir as configurações antes das alterações ajustadas na
        /// tela que foram definidas pelo usuário.
        /// </summary>
        public IArquivoVinculadoDefinicao ConfigGridDefinicao { get; set; }

        /// <summary>
        /// Representa as informações que vieram da interface que definem a consulta e saberá o que retornar
        /// </summary>
        public IConfiguracaoDefinicaoConsulta DadosConsulta { get; set; }
    }
}
