namespace VelraVio.Controller
{
    /// <summary>
    /// Enumerador com os tipos de execução do programa
    /// </summary>
    public enum TipoExecucao
    {
        /// <summary>Comando</summary>
        Comando,

        /// <summary>CompiladorVb6</summary>
        CompiladorVb6,

        /// <summary>CompiladorVsD</summary>
        CompiladorVsD,

        /// <summary>CompiladorBat</summary>
        CompiladorBat,

        /// <summary>RegistrarNET</summary>
        RegistrarNET,

        /// <summary>RegistrarVB6</summary>
        RegistrarVB6
    }
}
