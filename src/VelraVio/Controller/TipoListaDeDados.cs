namespace VelraVio.Controller
{
    /// <summary>
    /// Tipos de listas de dados
    /// </summary>
    public enum TipoListaDeDados
    {
        /// <summary>
        /// Lista de componentes
        /// </summary>
        Componentes, 

        /// <summary>
        /// Lista de componentes fixos
        /// </summary>
        ComponentesFixo,

        /// <summary>
        /// Lista de modulos
        /// </summary>
        Modulos
    }
}
