namespace ParcelasTempModels.Models.RelDemonstrativo
{
    /// <summary>
    /// Keys for filling the report header of one sale.
    /// </summary>
    public class PreencheVetRelCabecalhoModel
    {
        public string StrEmpVenda { get; set; }
        public string StrObra { get; set; }
        public string StrNumVenda { get; set; }
        /// <summary>
        /// The property name is spelled BlnNomeFantaisa and must be used as written.
        /// </summary>
        public bool BlnNomeFantaisa { get; set; }
    }
}
