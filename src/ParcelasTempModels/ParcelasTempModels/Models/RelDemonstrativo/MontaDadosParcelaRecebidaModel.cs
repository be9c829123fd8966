namespace ParcelasTempModels.Models.RelDemonstrativo
{
    /// <summary>
    /// Filters for the received-instalment data; the projects and parcel types are plain strings.
    /// </summary>
    public class MontaDadosParcelaRecebidaModel
    {
        public string obras { get; set; }
        public short anoBase { get; set; }
        public string TiposParcelas { get; set; }
    }
}
