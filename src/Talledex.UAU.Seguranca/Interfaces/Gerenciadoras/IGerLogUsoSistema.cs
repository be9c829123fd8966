using Talledex.UAU.Repositorio;

namespace Talledex.UAU.Seguranca.Interfaces.Gerenciadoras
{
    /// <summary>
    /// Persists usage log rows built by LogUsoRegistroUau.
    /// </summary>
    public interface IGerLogUsoSistema
    {
        /// <summary>
        /// Registra o Log de Uso Uau no banco de dados.
        /// </summary>
        /// <param name="logUsoSisInfo">Atributos do Log de uso do sistema UAU.</param>
        /// <param name="forcaGravacaoNoBancoDeDados">
        ///     Caso esteja trabalhando em distribuido ou rodando o sistem em Stand Alone e não queira que seja gravado os logs no banco de dados, 
        ///     altere essa opção para true e importante o arquivo TalleDex.UAU.Repositorio.Produto.dll.config para usar o distribuído.
        /// </param>
        void RegistrarLogUsoSistema(LogUsoSistemaInfo logUsoSisInfo, bool forcaGravacaoNoBancoDeDados = false);
    }
}
