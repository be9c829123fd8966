namespace VelraVio.Controller
{
    /// <summary>
    /// Enumerador com tipos de abertura do VB6
    /// </summary>
    public enum TipoAberturaVB6
    {
        /// <summary>
        /// Vb6 Aberto de forma reduzida
        /// </summary>
        Reduzido = 0,

        /// <summary>
        /// Vb6 Aberto de forma completa
        /// </summary>
        Completo = 1
    }
}
