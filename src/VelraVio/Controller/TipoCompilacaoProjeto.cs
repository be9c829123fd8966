namespace VelraVio.Controller
{
    /// <summary>
    /// Tipos de compilação de projetos
    /// </summary>
    public enum TipoCompilacaoProjeto
    {
        /// <summary>
        /// Compilação debug
        /// </summary>
        Debug,

        /// <summary>
        /// Compilação release
        /// </summary>
        Release
    }
}
