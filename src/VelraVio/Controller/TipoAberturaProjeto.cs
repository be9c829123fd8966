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
        VBP = 1,

        /// <summary>
        /// Name that other versions of the files give to VBG (the project group)
        /// </summary>
        PorGrupo = VBG
    }
}
