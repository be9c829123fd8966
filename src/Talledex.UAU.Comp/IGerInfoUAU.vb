' Declares the contract for managing agendamentos of the automatic information manager, each keyed
' by an Integer number, together with the parts attached to one: consulta geral, parameters,
' e-mail, SMS, e-mail data tables and atendimento, plus global configuration, SMTP servers and
' blocked e-mails. Each of those six parts has its own Inserir, Consultar...PorAgendamento and
' Excluir members, while GravarAgendamento takes the agendamento with its parts in one call. Most
' write members return a Boolean, while reads return Info objects, a DataTable, a DataSet or a
' UAUADODB Recordset, so callers must handle several shapes.
Imports Talledex.UAU.Repositorio
' Interface para os métodos que manipulam os agendamentos do Gerenciador de informações Automáticas
Public Interface IGerInfoUAU
    ''' <summary>
    ''' Unlike the Boolean Excluir methods below, this returns no result to the caller.
    ''' </summary>
    Sub ExcluirAgendamento(ByVal numeroAgendamento As Integer)
    ''' <summary>
    ''' Like ExcluirAgendamento, it takes only the agendamento number and is a Sub with no result.
    ''' </summary>
    Sub ExecutarAgendamento(ByVal NumAgendamento As Integer)
    Function AlterarAgendamento(ByVal infoAgendamento As InfoUAUAgendamentoInfo) As Boolean
    Function AlterarConfiguracao(ByVal infoConfig As InfoUAUconfiguracoesInfo) As Boolean
    Function AlterarConsultaGeral(ByVal infoConsulta As InfoUAUConsultaGeralInfo) As Boolean
    Function AlterarParametro(ByVal vetParametro() As Repositorio.IParametroGeralInfo) As Boolean
    Function AlteraSmtp(ByVal smtp As InfoUAUSmtpInfo) As Boolean
    Function buscaTodosSmtps() As List(Of InfoUAUSmtpInfo)
    ''' <summary>
    ''' Takes a DataRow rather than an agendamento number or an Info object, unlike the other
    ''' agendamento members.
    ''' </summary>
    Function CalcularDataHoraProxExec(ByVal drLinha As DataRow) As DateTime
    Function ConsultaAgendamento() As DataTable
    ''' <summary>
    ''' Returns InfoUAUAgendamento, while AlterarAgendamento and InserirAgendamento take
    ''' InfoUAUAgendamentoInfo, and most of the other Consultar and Inserir pairs split their types
    ''' the same way.
    ''' </summary>
    Function ConsultaAgendamentoPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUAgendamento
    Function ConsultaEmailsBloqueados() As DataSet
    ''' <summary>
    ''' Returns a UAUADODB Recordset, while ConsultaAgendamento returns a DataTable.
    ''' </summary>
    Function ConsultarAgendamentos() As Global.UAUADODB.Recordset
    ''' <summary>
    ''' Looks up by three strings, remetente, codigo and tabela, and returns a single String.
    ''' </summary>
    Function ConsultarTokenOAuth(remetente As String, codigo As String, tabela As String) As String
    Function ConsultarAtendimentoPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUAtendimento
    Function ConsultarConfiguracao() As InfoUAUconfiguracoes
    Function ConsultarConsultaGeralPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUConsultaGeral
    Function ConsultarEmailPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUEmail
    Function ConsultarParametroPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUParametro
    Function ConsultarSMSPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUSMS
    Function ConsultarTabDadosEmailPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUTabDadosEmail
    ''' <summary>
    ''' Reads one SMTP by its number as a DataSet, while ConsultaSmtps takes no number and
    ''' buscaTodosSmtps returns typed InfoUAUSmtpInfo objects.
    ''' </summary>
    Function ConsultaSmtp(ByVal numSmtp As Integer) As DataSet
    Function ConsultaSmtps() As DataSet
    Function ExcluirAtendimentoPorAgendamento(ByVal NumAgendamento As Integer) As Boolean
    Function ExcluirConfiguracaoPorRemetente(ByVal Remetente As String) As Boolean
    Function ExcluirConsultaPorAgendamento(ByVal NumAgendamento As Integer) As Boolean
    ''' <summary>
    ''' Deletes by numEmb, whereas ExcluirEmailBloqueadoPorAgendamento deletes by agendamento
    ''' number.
    ''' </summary>
    Function ExcluirEmailBloqueado(ByVal numEmb As Integer) As Boolean
    Function ExcluirEmailBloqueadoPorAgendamento(ByVal NumAgendamento As Integer) As Boolean
    Function ExcluirEmailPorAgendamento(ByVal NumAgendamento As Integer) As Boolean
    Function ExcluirParametroPorAgendamento(ByVal NumAgendamento As Integer) As Boolean
    Function ExcluirSMSPorAgendamento(ByVal NumAgendamento As Integer) As Boolean
    Function ExcluirSmtp(ByVal numStmp As Integer) As Boolean
    Function ExcluirTabDadosEmail(ByVal NumAgendamento As Integer) As Boolean
    ''' <summary>
    ''' Takes no argument, unlike ExcluirSmtp, which takes one number.
    ''' </summary>
    Function ExcluirTodosSmtps() As Boolean
    ''' <summary>
    ''' Only agendamento, consulta and parameters are required. E-mail, SMS, data tables and
    ''' atendimento default to Nothing, and numeroAgendamentoOrigemDuplicacao defaults to 0 with
    ''' duplicouAgendamento False.
    ''' </summary>
    Function GravarAgendamento(ByVal infoAgendamento As InfoUAUAgendamentoInfo, ByVal infoConsulta As InfoUAUConsultaGeralInfo, ByVal vetParametro() As Repositorio.IParametroGeralInfo, Optional ByVal infoEmail As InfoUAUEmailInfo = Nothing, Optional ByVal infoSMS As InfoUAUSMSInfo = Nothing, Optional ByVal vetTabDadosEmail() As InfoUAUTabDadosEmailInfo = Nothing, Optional ByVal infoAtendimento As InfoUAUAtendimentoInfo = Nothing, Optional ByVal duplicouAgendamento As Boolean = False, Optional ByVal numeroAgendamentoOrigemDuplicacao As Integer = 0) As Boolean
    ''' <summary>
    ''' Uses the Insere spelling, pairing with AlteraSmtp and ConsultaSmtp, rather than the Inserir
    ''' names of the other members.
    ''' </summary>
    Function InsereSmtp(ByVal smtp As InfoUAUSmtpInfo) As Boolean
    ''' <summary>
    ''' Unlike the other Inserir methods, this returns an Integer rather than a Boolean.
    ''' </summary>
    Function InserirAgendamento(ByVal infoAgendamento As InfoUAUAgendamentoInfo) As Integer
    Function InserirAtendimento(ByVal infoAtendimento As InfoUAUAtendimentoInfo) As Boolean
    Function InserirConfiguracao(ByVal infoConfig As InfoUAUconfiguracoesInfo) As Boolean
    Function InserirConsultaGeral(ByVal infoConsulta As InfoUAUConsultaGeralInfo) As Boolean
    Function InserirEmail(ByVal infoEmail As InfoUAUEmailInfo) As Boolean
    ''' <summary>
    ''' Takes NumAgendamento apart from the array, while AlterarParametro takes only the array.
    ''' </summary>
    Function InserirParametro(ByVal vetParametro() As Repositorio.IParametroGeralInfo, ByVal NumAgendamento As Integer) As Boolean
    Function InserirSMS(ByVal infoSMS As InfoUAUSMSInfo) As Boolean
    ''' <summary>
    ''' Like InserirParametro, it takes the agendamento number next to the array.
    ''' </summary>
    Function InserirTabDadosEmail(ByVal vetTabDados() As InfoUAUTabDadosEmailInfo, ByVal NumAgendamento As Integer) As Boolean
    Function ObterConfiguracaoSMS() As ConfiguraSMS
    Function PreencheEstruturaConfig() As ConfigInfoUAUEmail
    ''' <summary>
    ''' Takes the e-mails as one String and returns a String.
    ''' </summary>
    Function RemoverEmailAgendamento(ByVal NumeroAgendamento As Integer, ByVal emails As String) As String
    Function RetornarDadosPorAgendamento(ByVal NumAgendamento As Integer) As DataSet
    ''' <summary>
    ''' Takes and returns InfoUAUEmail, so a caller can replace its e-mail object with the result.
    ''' </summary>
    Function ValidarEmailBloqueadosNoAgendamento(ByVal Email As InfoUAUEmail, ByVal NumeroDoAgendamento As Integer) As InfoUAUEmail
End Interface
