namespace Talledex.UAU.Geral.AppService.Integracao.HCM.Interface
{
    /// <summary>
    /// Reads, tests, saves and removes the HCM web service connection.
    /// </summary>
    public interface IWebserviceHCMService
    {
        bool Exclua(IWebserviceHCMModel item);
        bool Testar(IWebserviceHCMModel item, out string msgAutenticacao);
        T Obtenha<T>() where T : class, IWebserviceHCMModel;
        void SalvarNovo(IWebserviceHCMModel item, string usuarioUAU);
        void SalvarExistente(IWebserviceHCMModel item, string usuarioUAU);
    }
}
