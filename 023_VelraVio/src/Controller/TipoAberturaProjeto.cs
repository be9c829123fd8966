namespace VelraVio.Controller
{
    /// <summary>
    /// Enumerador com tipos de abertura de projeto
    /// </summary>
    public enum TipoAberturaProjeto
    {
        /// <summary>
        /// VBG
        /// </summary>
        VBG = 0,

        /// <summary>
        /// VBP
        /// </summary>
        VBP = 1
    }
}
