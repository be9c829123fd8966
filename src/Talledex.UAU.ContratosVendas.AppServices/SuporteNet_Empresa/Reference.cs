namespace Talledex.UAU.ContratosVendas.AppServices.SuporteNet_Empresa
{
    /// <summary>
    /// Client of the support site's company web service (web reference SuporteNet_Empresa). Its
    /// address is the setting UAU_ContratosVendas_AppServices_SuporteNet_Empresa_Empresa. Only the
    /// operation the services call is here.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9032.0")]
    [System.Diagnostics.DebuggerStepThroughAttribute()]
    [System.ComponentModel.DesignerCategoryAttribute("code")]
    [System.Web.Services.WebServiceBindingAttribute(Name = "EmpresaSoap", Namespace = "http://tempuri.org/SuporteNet_site/Empresa")]
    public partial class Empresa : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
        private bool useDefaultCredentialsSetExplicitly;

        public Empresa()
        {
            this.Url = global::Talledex.UAU.ContratosVendas.AppServices.Properties.Settings.Default.UAU_ContratosVendas_AppServices_SuporteNet_Empresa_Empresa;
            if ((this.IsLocalFileSystemWebService(this.Url) == true))
            {
                this.UseDefaultCredentials = true;
                this.useDefaultCredentialsSetExplicitly = false;
            }
            else
            {
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }

        public new string Url
        {
            get
            {
                return base.Url;
            }
            set
            {
                if ((((this.IsLocalFileSystemWebService(base.Url) == true)
                            && (this.useDefaultCredentialsSetExplicitly == false))
                            && (this.IsLocalFileSystemWebService(value) == false)))
                {
                    base.UseDefaultCredentials = false;
                }
                base.Url = value;
            }
        }

        public new bool UseDefaultCredentials
        {
            get
            {
                return base.UseDefaultCredentials;
            }
            set
            {
                base.UseDefaultCredentials = value;
                this.useDefaultCredentialsSetExplicitly = true;
            }
        }

        [System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/SuporteNet_site/Empresa/ConsultarCNPJEmpresa", RequestNamespace = "http://tempuri.org/SuporteNet_site/Empresa", ResponseNamespace = "http://tempuri.org/SuporteNet_site/Empresa", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        public string ConsultarCNPJEmpresa(int codigoCliente)
        {
            object[] results = this.Invoke("ConsultarCNPJEmpresa", new object[] {
                        codigoCliente});
            return ((string)(results[0]));
        }

        private bool IsLocalFileSystemWebService(string url)
        {
            if (((url == null)
                        || (url == string.Empty)))
            {
                return false;
            }
            System.Uri wsUri = new System.Uri(url);
            if (((wsUri.Port >= 1024)
                        && (string.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) == 0)))
            {
                return true;
            }
            return false;
        }
    }
}
