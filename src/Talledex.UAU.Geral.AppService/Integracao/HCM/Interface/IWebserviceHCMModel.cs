namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// Connection to the HCM web service: address, login and integration id.
    /// </summary>
    public interface IWebserviceHCMModel
    {
        int Num_iwh { get; set; }
        string URL { get; set; }
        string Usuario { get; set; }
        string Senha { get; set; }
        string IDIntegracao_iwh { get; set; }
    }
}
