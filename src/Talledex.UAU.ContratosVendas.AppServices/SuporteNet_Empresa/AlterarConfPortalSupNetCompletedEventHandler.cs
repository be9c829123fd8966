namespace Talledex.UAU.ContratosVendas.AppServices.SuporteNet_Empresa
{
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")]
    public delegate void AlterarConfPortalSupNetCompletedEventHandler(object sender, System.ComponentModel.AsyncCompletedEventArgs e);
}
