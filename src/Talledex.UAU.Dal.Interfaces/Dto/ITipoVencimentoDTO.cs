namespace Talledex.UAU.Dal.Interfaces.Dto
{
    /// <summary>
    /// Due-date type code and description.
    /// </summary>
    public interface ITipoVencimentoDTO
    {
        /// <summary>
        /// cod_tv
        /// </summary>
        string cod_tv { get; set; }
        /// <summary>
        /// descr_tv
        /// </summary>
        string descr_tv { get; set; }
    }
}
