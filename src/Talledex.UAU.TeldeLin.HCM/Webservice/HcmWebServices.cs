using Talledex.UAU.TeldeLin.Senior.PendenciasHCM;
using Talledex.UAU.TeldeLin.Senior.TitulosHCM;
using Talledex.UAU.TeldeLin.Senior.UsuariosHCM;
using System;
using System.Text;
using System.Web.Services;
using System.Web.Services.Protocols;
using System.Xml.Serialization;

namespace Talledex.UAU.TeldeLin.HCM.Webservice
{
    public interface IWsIntegracaoHCM
    {
        string UrlWebservice();
        bool TesteConexao(out string msgAutenticacao);

        integracoesConsultarPendenciasOut ConsultarPendencias(string tabela, string filtro, ref StringBuilder log);
        integracoesConsultarPendenciasOut ConsultarPendencias(string tabela, string filtro, Action<string, bool, bool> AddLog);
        integracoesConfirmarPendenciasOut ConfirmarPendencias(integracoesConfirmarPendenciasInPendencia[] pendencias, ref StringBuilder log);
        integracoesConsultarTabelasOut ConsultarTabelas(integracoesConsultarTabelasIn parametro, Action<string> AddLog);
        integracaoFinanceiraConfirmarTituloOut ConfirmarTitulo(integracaoFinanceiraConfirmarTituloIn registro, Action<string> AddLog);
    }
}

namespace Talledex.UAU.TeldeLin.Senior.PendenciasHCM
{
    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void ConfirmarPendenciasCompletedEventHandler(object sender, ConfirmarPendenciasCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void ConsultarPendenciasCompletedEventHandler(object sender, ConsultarPendenciasCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void ConsultarPendencias_2CompletedEventHandler(object sender, ConsultarPendencias_2CompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void ConsultarPeriodoFeriasCompletedEventHandler(object sender, ConsultarPeriodoFeriasCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void ConsultarTabelasCompletedEventHandler(object sender, ConsultarTabelasCompletedEventArgs e);
}

namespace Talledex.UAU.TeldeLin.Senior.TitulosHCM
{
    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void ConfirmarTituloCompletedEventHandler(object sender, ConfirmarTituloCompletedEventArgs e);
}

namespace Talledex.UAU.TeldeLin.Senior.UsuariosHCM
{
    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void AuthenticateJAASCompletedEventHandler(object sender, AuthenticateJAASCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void ChangePasswordCompletedEventHandler(object sender, ChangePasswordCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void DiscoverUsersGroupsCompletedEventHandler(object sender, DiscoverUsersGroupsCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void GetPersonKindCompletedEventHandler(object sender, GetPersonKindCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void GetUserGroupsCompletedEventHandler(object sender, GetUserGroupsCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void PersonExistsCompletedEventHandler(object sender, PersonExistsCompletedEventArgs e);

    [System.CodeDom.Compiler.GeneratedCode("System.Web.Services", "4.8.9032.0")]
    public delegate void UserReplicationCompletedEventHandler(object sender, UserReplicationCompletedEventArgs e);
}
