namespace ParcelasTempModels.Models.RelDemonstrativo
{
    /// <summary>
    /// Filters for the tax report of paid amounts; DataVisao is a string, so its date format is not
    /// checked here.
    /// </summary>
    public class ConsultarValoresPagosIRPFModel
    {
        public string obras { get; set; }
        public string DataVisao { get; set; }
        public string TiposParcelas { get; set; }
    }
}
