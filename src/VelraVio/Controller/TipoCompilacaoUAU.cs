namespace VelraVio.Controller
{
    /// <summary>
    /// Tipos de compilação da pasta uau
    /// </summary>
    public enum TipoCompilacaoUAU
    {
        /// <summary>
        /// Representa a atualização padrão
        /// </summary>
        Normal,

        /// <summary>
        /// Representa a atualização junto com o FISCAL / RH e módulos específicos
        /// </summary>
        Beta
    }
}
