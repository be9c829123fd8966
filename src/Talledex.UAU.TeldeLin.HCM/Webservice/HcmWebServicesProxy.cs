// Proxy types of the HCM web services (g5-senior-services), in the form the web reference
// generator gives them: the SOAP clients, their request and reply types and the event arguments
// of their asynchronous calls.

namespace Talledex.UAU.TeldeLin.Senior.PendenciasHCM
{
    /// <summary>
    /// Client of the integrations endpoint: pending changes and table queries.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    [System.ComponentModel.DesignerCategory("code")]
    [System.Web.Services.WebServiceBinding(Name = "g5-senior-servicesSoapBinding", Namespace = "http://services.senior.com.br")]
    public partial class g5seniorservices : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
        [System.Web.Services.Protocols.SoapDocumentMethod("", RequestNamespace = "http://services.senior.com.br", ResponseNamespace = "http://services.senior.com.br", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElement("result", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConsultarPendenciasOut ConsultarPendencias(
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string user,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string password,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] int encryption,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] integracoesConsultarPendenciasIn parameters)
        {
            object[] results = this.Invoke("ConsultarPendencias", new object[] { user, password, encryption, parameters });
            return (integracoesConsultarPendenciasOut)(results[0]);
        }

        [System.Web.Services.Protocols.SoapDocumentMethod("", RequestNamespace = "http://services.senior.com.br", ResponseNamespace = "http://services.senior.com.br", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElement("result", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConfirmarPendenciasOut ConfirmarPendencias(
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string user,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string password,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] int encryption,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] integracoesConfirmarPendenciasIn parameters)
        {
            object[] results = this.Invoke("ConfirmarPendencias", new object[] { user, password, encryption, parameters });
            return (integracoesConfirmarPendenciasOut)(results[0]);
        }

        [System.Web.Services.Protocols.SoapDocumentMethod("", RequestNamespace = "http://services.senior.com.br", ResponseNamespace = "http://services.senior.com.br", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElement("result", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConsultarTabelasOut ConsultarTabelas(
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string user,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string password,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] int encryption,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] integracoesConsultarTabelasIn parameters)
        {
            object[] results = this.Invoke("ConsultarTabelas", new object[] { user, password, encryption, parameters });
            return (integracoesConsultarTabelasOut)(results[0]);
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarPendenciasIn
    {
        [System.Xml.Serialization.XmlElement("id", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string id { get; set; }

        [System.Xml.Serialization.XmlElement("tabela", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConsultarPendenciasInTabela[] tabela { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarPendenciasInTabela
    {
        [System.Xml.Serialization.XmlElement("nome", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string nome { get; set; }

        [System.Xml.Serialization.XmlElement("filtro", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string filtro { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarPendenciasOut
    {
        [System.Xml.Serialization.XmlElement("erroExecucao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string erroExecucao { get; set; }

        [System.Xml.Serialization.XmlElement("ocorrencia", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConsultarPendenciasOutOcorrencia[] ocorrencia { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarPendenciasOutOcorrencia
    {
        [System.Xml.Serialization.XmlElement("id", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string id { get; set; }

        [System.Xml.Serialization.XmlElement("tabela", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string tabela { get; set; }

        [System.Xml.Serialization.XmlElement("operacao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string operacao { get; set; }

        [System.Xml.Serialization.XmlElement("dataHora", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string dataHora { get; set; }

        [System.Xml.Serialization.XmlElement("campo", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public System.Collections.Generic.List<integracoesConsultarPendenciasOutOcorrenciaCampo> campo { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarPendenciasOutOcorrenciaCampo
    {
        [System.Xml.Serialization.XmlElement("nome", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string nome { get; set; }

        [System.Xml.Serialization.XmlElement("valor", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string valor { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConfirmarPendenciasIn
    {
        [System.Xml.Serialization.XmlElement("id", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string id { get; set; }

        [System.Xml.Serialization.XmlElement("pendencia", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConfirmarPendenciasInPendencia[] pendencia { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConfirmarPendenciasInPendencia
    {
        [System.Xml.Serialization.XmlElement("id", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string id { get; set; }

        [System.Xml.Serialization.XmlElement("status", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string status { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConfirmarPendenciasOut
    {
        [System.Xml.Serialization.XmlElement("erroExecucao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string erroExecucao { get; set; }

        [System.Xml.Serialization.XmlElement("pendencia", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConfirmarPendenciasOutPendencia[] pendencia { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConfirmarPendenciasOutPendencia
    {
        [System.Xml.Serialization.XmlElement("id", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string id { get; set; }

        [System.Xml.Serialization.XmlElement("status", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string status { get; set; }

        [System.Xml.Serialization.XmlElement("retorno", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string retorno { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarTabelasIn
    {
        [System.Xml.Serialization.XmlElement("consulta", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConsultarTabelasInConsulta[] consulta { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarTabelasInConsulta
    {
        [System.Xml.Serialization.XmlElement("id", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string id { get; set; }

        [System.Xml.Serialization.XmlElement("tabela", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string tabela { get; set; }

        [System.Xml.Serialization.XmlElement("campos", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string campos { get; set; }

        [System.Xml.Serialization.XmlElement("filtro", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConsultarTabelasInConsultaFiltro[] filtro { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarTabelasInConsultaFiltro
    {
        [System.Xml.Serialization.XmlElement("campo", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string campo { get; set; }

        [System.Xml.Serialization.XmlElement("condicao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string condicao { get; set; }

        [System.Xml.Serialization.XmlElement("valor", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string valor { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarTabelasOut
    {
        [System.Xml.Serialization.XmlElement("erroExecucao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string erroExecucao { get; set; }

        [System.Xml.Serialization.XmlElement("ocorrencia", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConsultarTabelasOutOcorrencia[] ocorrencia { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarTabelasOutOcorrencia
    {
        [System.Xml.Serialization.XmlElement("tabela", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string tabela { get; set; }

        [System.Xml.Serialization.XmlElement("mensagem", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string mensagem { get; set; }

        [System.Xml.Serialization.XmlElement("resultado", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public CampoRetorno[] resultado { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class CampoRetorno
    {
        [System.Xml.Serialization.XmlElement("campo", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracoesConsultarTabelasOutOcorrenciaResultadoCampo[] campo { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracoesConsultarTabelasOutOcorrenciaResultadoCampo
    {
        [System.Xml.Serialization.XmlElement("nome", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string nome { get; set; }

        [System.Xml.Serialization.XmlElement("valor", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string valor { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class ConfirmarPendenciasCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal ConfirmarPendenciasCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }

        public integracoesConfirmarPendenciasOut Result
        {
            get
            {
                this.RaiseExceptionIfNecessary();
                return (integracoesConfirmarPendenciasOut)(this.results[0]);
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class ConsultarPendenciasCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal ConsultarPendenciasCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }

        public integracoesConsultarPendenciasOut Result
        {
            get
            {
                this.RaiseExceptionIfNecessary();
                return (integracoesConsultarPendenciasOut)(this.results[0]);
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class ConsultarPendencias_2CompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal ConsultarPendencias_2CompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class ConsultarPeriodoFeriasCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal ConsultarPeriodoFeriasCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class ConsultarTabelasCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal ConsultarTabelasCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }

        public integracoesConsultarTabelasOut Result
        {
            get
            {
                this.RaiseExceptionIfNecessary();
                return (integracoesConsultarTabelasOut)(this.results[0]);
            }
        }
    }
}

namespace Talledex.UAU.TeldeLin.Senior.TitulosHCM
{
    /// <summary>
    /// Client of the financial integration endpoint: confirmation of titles.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    [System.ComponentModel.DesignerCategory("code")]
    [System.Web.Services.WebServiceBinding(Name = "g5-senior-servicesSoapBinding", Namespace = "http://services.senior.com.br")]
    public partial class g5seniorservices : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
        [System.Web.Services.Protocols.SoapDocumentMethod("", RequestNamespace = "http://services.senior.com.br", ResponseNamespace = "http://services.senior.com.br", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElement("result", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracaoFinanceiraConfirmarTituloOut ConfirmarTitulo(
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string user,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string password,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] int encryption,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] integracaoFinanceiraConfirmarTituloIn parameters)
        {
            object[] results = this.Invoke("ConfirmarTitulo", new object[] { user, password, encryption, parameters });
            return (integracaoFinanceiraConfirmarTituloOut)(results[0]);
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracaoFinanceiraConfirmarTituloIn
    {
        [System.Xml.Serialization.XmlElement("registro", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracaoFinanceiraConfirmarTituloInRegistro[] registro { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracaoFinanceiraConfirmarTituloInRegistro
    {
        [System.Xml.Serialization.XmlElement("atribuicao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracaoFinanceiraConfirmarTituloInRegistroAtribuicao[] atribuicao { get; set; }

        [System.Xml.Serialization.XmlElement("condicao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracaoFinanceiraConfirmarTituloInRegistroCondicao[] condicao { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracaoFinanceiraConfirmarTituloInRegistroAtribuicao
    {
        [System.Xml.Serialization.XmlElement("nome", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string nome { get; set; }

        [System.Xml.Serialization.XmlElement("valor", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string valor { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracaoFinanceiraConfirmarTituloInRegistroCondicao
    {
        [System.Xml.Serialization.XmlElement("nome", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string nome { get; set; }

        [System.Xml.Serialization.XmlElement("valor", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string valor { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracaoFinanceiraConfirmarTituloOut
    {
        [System.Xml.Serialization.XmlElement("erroExecucao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string erroExecucao { get; set; }

        [System.Xml.Serialization.XmlElement("registro", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracaoFinanceiraConfirmarTituloOutRegistro[] registro { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracaoFinanceiraConfirmarTituloOutRegistro
    {
        [System.Xml.Serialization.XmlElement("status", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string status { get; set; }

        [System.Xml.Serialization.XmlElement("mensagem", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string mensagem { get; set; }

        [System.Xml.Serialization.XmlElement("atribuicao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracaoFinanceiraConfirmarTituloOutRegistroAtribuicao[] atribuicao { get; set; }

        [System.Xml.Serialization.XmlElement("condicao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public integracaoFinanceiraConfirmarTituloOutRegistroCondicao[] condicao { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracaoFinanceiraConfirmarTituloOutRegistroAtribuicao
    {
        [System.Xml.Serialization.XmlElement("nome", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string nome { get; set; }

        [System.Xml.Serialization.XmlElement("valor", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string valor { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class integracaoFinanceiraConfirmarTituloOutRegistroCondicao
    {
        [System.Xml.Serialization.XmlElement("nome", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string nome { get; set; }

        [System.Xml.Serialization.XmlElement("valor", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string valor { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class ConfirmarTituloCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal ConfirmarTituloCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }

        public integracaoFinanceiraConfirmarTituloOut Result
        {
            get
            {
                this.RaiseExceptionIfNecessary();
                return (integracaoFinanceiraConfirmarTituloOut)(this.results[0]);
            }
        }
    }
}

namespace Talledex.UAU.TeldeLin.Senior.UsuariosHCM
{
    /// <summary>
    /// Client of the users endpoint: authentication of the integration user.
    /// </summary>
    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    [System.ComponentModel.DesignerCategory("code")]
    [System.Web.Services.WebServiceBinding(Name = "g5-senior-servicesSoapBinding", Namespace = "http://services.senior.com.br")]
    public partial class g5seniorservices : System.Web.Services.Protocols.SoapHttpClientProtocol
    {
        [System.Web.Services.Protocols.SoapDocumentMethod("", RequestNamespace = "http://services.senior.com.br", ResponseNamespace = "http://services.senior.com.br", Use = System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle = System.Web.Services.Protocols.SoapParameterStyle.Wrapped)]
        [return: System.Xml.Serialization.XmlElement("result", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public SyncMCWFUsersAuthenticateJAASOut AuthenticateJAAS(
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string user,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] string password,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] int encryption,
            [System.Xml.Serialization.XmlElement(Form = System.Xml.Schema.XmlSchemaForm.Unqualified)] SyncMCWFUsersAuthenticateJAASIn parameters)
        {
            object[] results = this.Invoke("AuthenticateJAAS", new object[] { user, password, encryption, parameters });
            return (SyncMCWFUsersAuthenticateJAASOut)(results[0]);
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class SyncMCWFUsersAuthenticateJAASIn
    {
        [System.Xml.Serialization.XmlElement("pmUserName", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string pmUserName { get; set; }

        [System.Xml.Serialization.XmlElement("pmUserPassword", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string pmUserPassword { get; set; }

        [System.Xml.Serialization.XmlElement("pmEncrypted", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public int pmEncrypted { get; set; }

        [System.Xml.Serialization.XmlElement("flowInstanceID", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string flowInstanceID { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Xml", "4.8.9032.0")]
    [System.Serializable]
    [System.Xml.Serialization.XmlType(Namespace = "http://services.senior.com.br")]
    public partial class SyncMCWFUsersAuthenticateJAASOut
    {
        [System.Xml.Serialization.XmlElement("erroExecucao", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string erroExecucao { get; set; }

        [System.Xml.Serialization.XmlElement("pmLogged", Form = System.Xml.Schema.XmlSchemaForm.Unqualified)]
        public string pmLogged { get; set; }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class AuthenticateJAASCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal AuthenticateJAASCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }

        public SyncMCWFUsersAuthenticateJAASOut Result
        {
            get
            {
                this.RaiseExceptionIfNecessary();
                return (SyncMCWFUsersAuthenticateJAASOut)(this.results[0]);
            }
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class ChangePasswordCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal ChangePasswordCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class DiscoverUsersGroupsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal DiscoverUsersGroupsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class GetPersonKindCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal GetPersonKindCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class GetUserGroupsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal GetUserGroupsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class PersonExistsCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal PersonExistsCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }
    }

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public partial class UserReplicationCompletedEventArgs : System.ComponentModel.AsyncCompletedEventArgs
    {
        private object[] results;

        internal UserReplicationCompletedEventArgs(object[] results, System.Exception exception, bool cancelled, object userState)
            : base(exception, cancelled, userState)
        {
            this.results = results;
        }
    }
}
