Imports System.Runtime.InteropServices
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Helpers.Sistema

''' <summary>
''' Members without an Implements clause, such as ExcluirTokenOAuth2, are not reachable through
''' IGerInfoUAU.
''' </summary>
<ComClass()>
Public Class GerInfoUAU
    Implements IGerInfoUAU

#Region "Métodos Específicos"
    ''' <summary>
    ''' Events raised by the action currently held here go to AcaoAExecutar_EventoOcorrido.
    ''' </summary>
    Private WithEvents AcaoAExecutar As IAcao

    'UC_V_001
    'Método que valida os dados inseridos pelo usuário do formulário
    'inserir e editar agendamento.
    Private Function ValidaDados(InfoAgendamento As Talledex.UAU.Repositorio.InfoUAUAgendamentoInfo) As Boolean

        '__Valida dados obrigatórios

        'Descrição
        If InfoAgendamento.Descr_Iagd = "" Then
            Throw New ExceptionValidacaoUAU("Descrição não informada.")
        End If

        'Frequencia Geral
        If InfoAgendamento.CodTVenc_Iagd = "" Then
            Throw New ExceptionValidacaoUAU("Frequência não informada.")
        End If

        'SubFrequencia
        If IsNumeric(InfoAgendamento.TipoSubFreq_Iagd) = False Then
            Throw New ExceptionValidacaoUAU("Frequência Diária não informada.")
        End If

        Return True
    End Function


    'UC_V_001.1
    'Método que remove da lista, informada pelo usuário, os emails bloqueados
    'no agendamento.
    Public Function ValidarEmailBloqueadosNoAgendamento(Email As Talledex.UAU.Repositorio.InfoUAUEmail, NumeroDoAgendamento As Integer) As InfoUAUEmail Implements IGerInfoUAU.ValidarEmailBloqueadosNoAgendamento

        Dim Resultado As New InfoUAUEmail

        Resultado = Email
        ' An empty set is returned without reading the blocked list.
        If Email.RowCount = 0 Then
            Return Resultado
        End If

        Dim linhaAtual As Integer
        Try
            'Obtendo os emails bloqueados para este agendamento.

            Dim EmailsBloqueados As New Talledex.UAU.Repositorio.EmailsBloqueados
            Dim emailSend As String = String.Empty
            Dim emailsDB As New List(Of String)
            Dim emailsRetorno As New List(Of String)
            Dim emailValidado As String = String.Empty
            Dim emailRemovido As Boolean

            EmailsBloqueados.Where.Log_emb.Value = NumeroDoAgendamento
            EmailsBloqueados.Query.Load("AND")
            linhaAtual = 1

            Dim dt As New DataTable
            ' OleDbDataAdapter.Fill accepts an ADO recordset, here the loaded blocked rows.
            ' They are read once and reused for every address.
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, EmailsBloqueados.DefaultView)
            linhaAtual = 2
            For Each layout As DataRow In dt.Rows
                linhaAtual = 3
                emailSend = layout("Email_emb").ToString
                linhaAtual = 4
                emailsDB.Add(emailSend)
                linhaAtual = 5
            Next
            linhaAtual = 6

            ' Addresses are split on ";" and compared exactly, so case and surrounding spaces
            ' matter. Kept addresses are written with a trailing ";". Example: "a@x;b@x" with
            ' b@x blocked gives "a@x;". If every address is blocked the result is an empty
            ' string.
            For Each emailDestino As String In Email.DestEmail_Imail.Split(";")
                linhaAtual = 7
                emailRemovido = False

                For Each emailDB As String In emailsDB
                    linhaAtual = 8
                    If emailDestino = emailDB Then
                        linhaAtual = 9
                        emailRemovido = True
                    End If
                Next
                linhaAtual = 10

                If Not emailRemovido Then
                    emailValidado += String.Format("{0};", emailDestino)
                End If
                linhaAtual = 11
            Next
            linhaAtual = 12

            If Not String.IsNullOrEmpty(emailValidado) Then
                Resultado.DestEmail_Imail = String.Empty
                Resultado.DestEmail_Imail = emailValidado
                linhaAtual = 13
            Else
                Resultado.DestEmail_Imail = String.Empty
                linhaAtual = 14
            End If
            linhaAtual = 15
        Catch ex As Exception
            ' The step marker linhaAtual goes into the message to show how far the method got.
            ' Only the original message text is kept.
            Throw New Exception("Linha: " & linhaAtual & " --- " & ex.Message)
        End Try

        Return Resultado
    End Function

    ''' <summary>
    ''' This runs one query per address. The result is joined with ";" and has no trailing
    ''' separator, unlike ValidarEmailBloqueadosNoAgendamento. Duplicates and order are kept. An
    ''' empty input yields one empty entry, which is checked like any other.
    ''' </summary>
    Public Function RemoverEmailAgendamento(NumeroAgendamento As Integer, emails As String) As String Implements IGerInfoUAU.RemoverEmailAgendamento

        Dim linhaAtual As Integer
        Dim linha As String = ""
        Try
            Dim EmailsBloqueados As New Talledex.UAU.Repositorio.EmailsBloqueados
            Dim emailNaoBloqueados As New List(Of String)
            Dim emailsNaoDestinados As String
            linhaAtual = 0

            For Each email As String In emails.Split(";")
                linha = email
                Dim EmailsBloq As New Talledex.UAU.Repositorio.EmailsBloqueados
                EmailsBloq.Where.Log_emb.Value = NumeroAgendamento
                EmailsBloq.Where.Email_emb.Value = email
                EmailsBloq.Query.Load("AND")
                linhaAtual = 1

                If EmailsBloq.RowCount <= 0 Then
                    linhaAtual = 2
                    emailNaoBloqueados.Add(email)
                    linhaAtual = 3
                End If
            Next

            emailsNaoDestinados = String.Join(";", emailNaoBloqueados.ToArray())
            linhaAtual = 4

            Return emailsNaoDestinados
        Catch ex As Exception
            ' linha holds the address being checked when the failure happened.
            Throw New Exception("Erro: " & ex.Message & " - Linha: " & linhaAtual & " - ValorLinhaErro: " & linha)
        End Try

    End Function

    Public Function buscaTodosSmtps() As List(Of InfoUAUSmtpInfo) Implements IGerInfoUAU.buscaTodosSmtps
        Try
            Dim lista As List(Of InfoUAUSmtpInfo) = New List(Of InfoUAUSmtpInfo)
            Dim smtp As InfoUAUSmtpInfo
            Dim retorno As DataSet

            retorno = Me.ConsultaSmtps
            For i As Integer = 0 To retorno.Tables(0).Rows.Count - 1
                ' CInt and CBool throw on DBNull in Num_Iuausmtp or UsarSSL_Iuausmtp. The
                ' other fields turn DBNull into an empty string. The password and token are
                ' returned as stored.
                smtp = New InfoUAUSmtpInfo With {.Num_Iuausmtp = CInt(retorno.Tables(0).Rows(i)("Num_Iuausmtp")),
                                                 .Servidor_Iuausmtp = retorno.Tables(0).Rows(i)("Servidor_Iuausmtp").ToString,
                                                 .Usuario_Iuausmtp = retorno.Tables(0).Rows(i)("Usuario_Iuausmtp").ToString,
                                                 .Senha_Iuausmtp = retorno.Tables(0).Rows(i)("Senha_Iuausmtp").ToString,
                                                 .Porta_Iuausmtp = retorno.Tables(0).Rows(i)("Porta_Iuausmtp").ToString,
                                                 .UsarSSL_Iuausmtp = CBool(retorno.Tables(0).Rows(i)("UsarSSL_Iuausmtp")),
                                                 .TipoEnvio_Iuausmtp = retorno.Tables(0).Rows(i)("TipoEnvio_Iuausmtp").ToString,
                                                 .Token_Iuausmtp = retorno.Tables(0).Rows(i)("Token_Iuausmtp").ToString,
                                                 .Remetente_Iuausmtp = retorno.Tables(0).Rows(i)("Remetente_Iuausmtp").ToString}
                lista.Add(smtp)
            Next
            Return lista
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'UC_C_017
    'Método que retorna uma recordset com todos os registro de smtp .
    Public Function ConsultaSmtps() As DataSet Implements IGerInfoUAU.ConsultaSmtps
        Try

            Dim InfoUAUsmtp As New Talledex.UAU.Repositorio.InfoUAUSmtp

            ' Load with no Where filter reads every SMTP row.
            InfoUAUsmtp.Query.Load("AND")

            Return InfoUAUsmtp.GetDataSet

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_C_017
    'Método que retorna uma recordset com todos os dados de um smtp específico.
    Public Function ConsultaSmtp(ByVal numSmtp As Integer) As DataSet Implements IGerInfoUAU.ConsultaSmtp

        Try

            Dim InfoUAUsmtp As New Talledex.UAU.Repositorio.InfoUAUSmtp

            InfoUAUsmtp.Where.Num_Iuausmtp.Value = numSmtp

            InfoUAUsmtp.Query.Load("AND")

            Return InfoUAUsmtp.GetDataSet

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_R_033
    'Método que retorna uma recordset com todos os dados dos agendamento que foram gravados no sistema.  
    Public Function ConsultaAgendamento() As DataTable Implements IGerInfoUAU.ConsultaAgendamento
        Try
            Dim rsRetorno As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim dt As New DataTable
            Dim nomeTabelas As New Repositorio.InfoUAUConsultaGeral

            rsRetorno = ConsultarAgendamentos()
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(dt, rsRetorno)

            ' This adds and fills DataProxExec on the loaded rows.
            CalcularDataProximaExecucao(dt)

            Return dt
        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    'UC_C_002
    'Método que retorna um Recordset com as informações de um determinado agendamento.
    Public Function ConsultaAgendamentoPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUAgendamento Implements IGerInfoUAU.ConsultaAgendamentoPorAgendamento
        Try

            Dim InfoUAUAgendamento As New InfoUAUAgendamento

            InfoUAUAgendamento.LoadByPrimaryKey(NumAgendamento)

            Return InfoUAUAgendamento

        Catch ex As Exception
            Throw
        End Try
    End Function

    'UC_C_002
    'Método que retorna um Recordset com as informações de email de 
    'um determinado agendamento.
    Public Function ConsultarEmailPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUEmail Implements IGerInfoUAU.ConsultarEmailPorAgendamento

        Try

            Dim InfoUAUEmail As New InfoUAUEmail

            InfoUAUEmail.Where.NumIAgd_Imail.Value = NumAgendamento

            InfoUAUEmail.Query.Load("AND")

            Return InfoUAUEmail

        Catch ex As Exception
            Throw
        End Try

    End Function

    'UC_C_002
    'Método que retorna um Recordset com as informações de SMS para
    'um determinado agendamento.
    Public Function ConsultarSMSPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUSMS Implements IGerInfoUAU.ConsultarSMSPorAgendamento

        Try

            Dim InfoUAUSMS As New InfoUAUSMS

            InfoUAUSMS.Where.NumIAgd_Isms.Value = NumAgendamento

            InfoUAUSMS.Query.Load("AND")

            Return InfoUAUSMS


        Catch ex As Exception
            Throw ex
        End Try


    End Function

    'UC_C_002
    'Método que retorna um Recordset com as informações de atendimento para
    'um determinado agendamento.
    Public Function ConsultarAtendimentoPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUAtendimento Implements IGerInfoUAU.ConsultarAtendimentoPorAgendamento

        Try

            Dim InfoUAUAtendimento As New InfoUAUAtendimento

            InfoUAUAtendimento.Where.NumIAgd_Iatd.Value = NumAgendamento

            InfoUAUAtendimento.Query.Load("AND")

            Return InfoUAUAtendimento

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    'UC_C_002
    'Método que retorna um Recordset com as informações dos parametros 
    'para um determinado agendamento.
    Public Function ConsultarParametroPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUParametro Implements IGerInfoUAU.ConsultarParametroPorAgendamento

        Try

            Dim infoUAUParametro As New InfoUAUParametro

            infoUAUParametro.Where.NumIAgd_iconsp.Value = NumAgendamento

            infoUAUParametro.Query.Load("AND")

            Return infoUAUParametro

        Catch ex As Exception
            Throw
        End Try

    End Function

    'UC_C_002
    ''' <summary>
    ''' Retorna um Recordset com as informações da Consulta Geral para
    ''' um determinado agendamento.
    ''' </summary>
    ''' <param name="NumAgendamento">Código de referencia</param>
    ''' <returns>A primeira linha ou 'nada' (se não existir registros) do Recordset de 
    ''' ojb.RecordSet do infoUAUparametro.
    ''' </returns>
    Public Function ConsultarConsultaGeralPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUConsultaGeral Implements IGerInfoUAU.ConsultarConsultaGeralPorAgendamento

        Try

            Dim InfoUAUConsultaGeral As New InfoUAUConsultaGeral
            Dim consultaGeral As New ConsultaGeral
            Dim consulta As DynamicQuery = InfoUAUConsultaGeral.Query

            ' Definindo as colunas que serão retornadas --- 
            consulta.AddResultColumn("Num_cgr")
            consulta.AddResultColumn("Descr_cgr")
            consulta.AddResultColumn("ClausulaSql_cgr")
            consulta.AddResultColumn("IntExt_cgr")

            ' Join com consulta geral - tabela cnsultageral
            InfoUAUConsultaGeral.Joins.Add("ConsultaGeral", DAL.JoinParameter.enumJoinType.Inner)
            ' ConsultaGeral is matched on both the query number and the internal/external
            ' flag, the same pair used in ConsultarAgendamentos.
            InfoUAUConsultaGeral.Joins("ConsultaGeral").NumCgr_Icons.JoinColumn = "Num_cgr"
            InfoUAUConsultaGeral.Joins("ConsultaGeral").IntExtCgr_Icons.JoinColumn = "IntExt_cgr"

            ' Filtro de informações
            InfoUAUConsultaGeral.Where.NumIAgd_Icons.Value = NumAgendamento

            InfoUAUConsultaGeral.Query.Load("AND")

            Return InfoUAUConsultaGeral

        Catch ex As Exception
            Throw
        End Try

    End Function

    'UC_C_002
    'Método que retorna um Recordset com todas as configurações se
    'todos os agendamentos do sistema.
    Public Function ConsultarConfiguracao() As InfoUAUconfiguracoes Implements IGerInfoUAU.ConsultarConfiguracao

        Try

            Dim InfoUAUconfiguracoes As New InfoUAUconfiguracoes

            InfoUAUconfiguracoes.Query.Load("AND")

            Return InfoUAUconfiguracoes

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    Public Function RetornarDadosPorAgendamento(NumAgendamento As Integer) As DataSet Implements IGerInfoUAU.RetornarDadosPorAgendamento
        Try

            Dim GerConsulta As New GerConsultaGeral
            Dim ParametroGeralinfo As New InfoUAUParametroInfo
            Dim InfoUAUConsultaGeral As New InfoUAUConsultaGeral
            Dim InfoUAUParametro As New InfoUAUParametro
            Dim RecordSetConsulta As New UAUADODB.Recordset
            Dim RecordSetResultado As DataSet = New DataSet
            Dim RazaoDecimal As String
            Dim arrParametros As IParametroGeralInfo()
            Dim ClausulaSQL As String

            InfoUAUConsultaGeral = ConsultarConsultaGeralPorAgendamento(NumAgendamento)
            ClausulaSQL = InfoUAUConsultaGeral.GetColumn("ClausulaSql_cgr").ToString

            InfoUAUParametro = ConsultarParametroPorAgendamento(NumAgendamento)
            ' With no parameter rows this makes a zero-length array and the loop is skipped.
            ' The query columns come from the current row, the first one loaded.
            ReDim arrParametros(InfoUAUParametro.RowCount - 1)

            Dim i As Integer = 0
            While i < arrParametros.Length
                ParametroGeralinfo = New InfoUAUParametroInfo

                With ParametroGeralinfo
                    .NumCons_Ipgr = InfoUAUConsultaGeral.GetColumn("Num_cgr")
                    .IntExtCons_Ipgr = InfoUAUConsultaGeral.GetColumn("IntExt_cgr")

                    .Parametro_Ipgr = InfoUAUParametro.GetColumn("Parametrocgr_iconsp").ToString
                    .Descr_Ipgr = InfoUAUParametro.GetColumn("Descr_iconsp").ToString
                    .Tipo_Ipgr = InfoUAUParametro.GetColumn("Tipo_iconsp")

                    'Caso a data seja preenchida,deverá ser carregada com a data atual do servidor
                    If .Tipo_Ipgr = 2 AndAlso InfoUAUParametro.GetColumn("Valor_iconsp") = "'DATA'" Then
                        .Valor_Ipgr = Now().Date
                    Else
                        .Valor_Ipgr = InfoUAUParametro.GetColumn("Valor_iconsp").ToString
                    End If
                End With
                arrParametros(i) = ParametroGeralinfo

                i = i + 1
                ' The loop relies on RowCount matching the rows reached with MoveNext.
                InfoUAUParametro.MoveNext()
            End While

            RecordSetConsulta = GerConsulta.ExecutarConsulta(ClausulaSQL, arrParametros)
            Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(RecordSetResultado, RecordSetConsulta, "DadosRetornados")

            If RecordSetResultado.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In RecordSetResultado.Tables(0).Rows
                    For Each dc As DataColumn In RecordSetResultado.Tables(0).Columns
                        Dim obj = dr.Item(dc.ColumnName)
                        If IsNumeric(obj) Then
                            RazaoDecimal = obj.ToString.IndexOf(",")

                            If CDbl(RazaoDecimal) > 0 AndAlso obj.ToString.Length - CDbl(RazaoDecimal) - 1 >= 6 Then
                                Dim valorDecimal As Double = Convert.ToDouble(obj)
                                dr.Item(dc.ColumnName) = valorDecimal
                            End If
                        End If
                    Next

                Next
            End If

            Return RecordSetResultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function PreencheEstruturaConfig() As ConfigInfoUAUEmail Implements IGerInfoUAU.PreencheEstruturaConfig
        Try
            Dim objGerInfoUAU = New GerInfoUAU()
            Dim InfoUAUconfiguracoesInfo As InfoUAUconfiguracoesInfo = New InfoUAUconfiguracoesInfo()
            InfoUAUconfiguracoesInfo = CType(objGerInfoUAU.ConsultarConfiguracao(), InfoUAUconfiguracoes).GetInfoData

            Dim configuracao As New ConfigInfoUAUEmail
            With InfoUAUconfiguracoesInfo
                configuracao.ServidorSMTP = .ServidorSmtp_IUAUConf
                ' CInt throws when the stored port is not numeric.
                configuracao.PortaSMTP = CInt(.PortaSMTP_IUAUConf)
                configuracao.UsaSSL = .UsarSSL_IUAUConf
                configuracao.UsuarioSMTP = .UsuarioSMTP_IUAUConf
                If Not IsNothing(.SenhaSMTP_IUAUConf) Then
                    ' The password is stored encrypted and decrypted here. When it is Nothing,
                    ' no decryption is attempted.
                    configuracao.SenhaSMTP = clsCrypto.Desencriptar(.SenhaSMTP_IUAUConf)
                Else
                    configuracao.SenhaSMTP = Nothing
                End If
                configuracao.Remetente = .Remetente_IuauConf
                configuracao.Operador = .Operador_IUAUConf
            End With

            Return configuracao
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    'UC_C_002
    ''' <summary>
    ''' Retorna um Recordset com as informações (dados) de Tabela de Dados dentro de parametro para
    ''' um determinado agendamento.
    ''' </summary>
    ''' <param name="NumAgendamento"></param>
    ''' <returns>A primeira linha ou 'nada' (se não existir registros) do Recordset de 
    ''' ojb.RecordSet do infoUAUTabDadosEmail.
    ''' </returns>
    Public Function ConsultarTabDadosEmailPorAgendamento(ByVal NumAgendamento As Integer) As InfoUAUTabDadosEmail Implements IGerInfoUAU.ConsultarTabDadosEmailPorAgendamento

        Try

            Dim infoUAUTabDadosEmail As New InfoUAUTabDadosEmail

            infoUAUTabDadosEmail.Where.NumIagd_ITabCons.Value = NumAgendamento

            infoUAUTabDadosEmail.Query.Load("AND")

            Return infoUAUTabDadosEmail


        Catch ex As Exception
            Throw ex
        End Try

    End Function

    'UC_C_017
    ''' <summary>
    ''' Retorna um DataSet com todos os email bloquados que foram relacionadas ao agendamentos.
    ''' </summary>
    ''' <returns>DataSet com campos de EmailsBloqueados</returns>
    ''' <remarks>Utilizado para o cadastro de emails bloquados.</remarks>
    Public Function ConsultaEmailsBloqueados() As DataSet Implements IGerInfoUAU.ConsultaEmailsBloqueados
        Try

            Dim emailsBloqueados As New Repositorio.EmailsBloqueados()
            Dim dq As DynamicQuery = emailsBloqueados.Query

            dq.AddResultColumn("Num_emb")
            dq.AddResultColumn("Descr_Iagd")
            dq.AddResultColumn("Email_emb")
            dq.AddResultColumn("Log_emb")
            dq.AddResultColumn("DataCriacao_emb")
            Dim infoUAUAgendamento As New Repositorio.InfoUAUAgendamento
            'join com a tabela InfoUAUAgendamento para 
            'carregar a descrição do agendamento
            emailsBloqueados.Joins.Add("InfoUAUAgendamento", DAL.JoinParameter.enumJoinType.Inner)
            ' Log_emb holds the schedule number. The inner join leaves out blocked addresses
            ' whose schedule no longer exists.
            emailsBloqueados.Joins("InfoUAUAgendamento").Log_emb.JoinColumn = "Num_Iagd"

            emailsBloqueados.Query.Load("AND")

            Return MetodosGerais.RetornaDataSet(emailsBloqueados.DefaultView)

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    'UC_I_004
    'Método que grava um registro na tabela InfoUAUSmtp.
    Public Function InsereSmtp(ByVal smtp As InfoUAUSmtpInfo) As Boolean Implements IGerInfoUAU.InsereSmtp

        Try

            Dim InfoUAUsmtp As New Repositorio.InfoUAUSmtp

            InfoUAUsmtp.Insert(smtp)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_I_004.2 
    'Método que grava um agendamento.
    Public Function GravarAgendamento(ByVal infoAgendamento As InfoUAUAgendamentoInfo,
                                      ByVal infoConsulta As InfoUAUConsultaGeralInfo,
                                      ByVal vetParametro() As IParametroGeralInfo,
                                      Optional ByVal infoEmail As InfoUAUEmailInfo = Nothing,
                                      Optional ByVal infoSMS As InfoUAUSMSInfo = Nothing,
                                      Optional ByVal vetTabDadosEmail() As InfoUAUTabDadosEmailInfo = Nothing,
                                      Optional ByVal infoAtendimento As InfoUAUAtendimentoInfo = Nothing,
                                      Optional ByVal duplicouAgendamento As Boolean = False,
                                      Optional ByVal numeroAgendamentoOrigemDuplicacao As Integer = 0) As Boolean Implements IGerInfoUAU.GravarAgendamento

        Dim objTrans As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Try

            objTrans.BeginTransaction()

            Dim infoParametro As New InfoUAUParametroInfo
            Dim numAgendamentoInserido As Integer = 0


            'Inserindo os dados de agendamento (frequencia e sub frequencia)
            If infoAgendamento.Num_Iagd = 0 Then
                ' A Num_Iagd of 0 marks a new schedule and gets a new number. Any other value
                ' updates that schedule. Every child row below uses this number.
                numAgendamentoInserido = InserirAgendamento(infoAgendamento)
            Else
                numAgendamentoInserido = infoAgendamento.Num_Iagd
                AlterarAgendamento(infoAgendamento)
            End If

            'Excluindo da tabela de parametros
            ExcluirParametroPorAgendamento(numAgendamentoInserido)

            'Excluindo da tabela de consulta geral
            ExcluirConsultaPorAgendamento(numAgendamentoInserido)

            'Inserindo os dados de consulta 
            infoConsulta.NumIAgd_Icons = numAgendamentoInserido
            ' Query and parameter rows are deleted and inserted again, not merged.
            InserirConsultaGeral(infoConsulta)

            ' vetParametro must not be Nothing. An empty array is allowed and skips
            ' InserirParametro. Each parameter is tied to the same query number and
            ' internal/external flag as the query row inserted above.
            For i As Integer = 0 To vetParametro.Length - 1
                vetParametro(i).NumCons_Ipgr = infoConsulta.NumCgr_Icons
                vetParametro(i).IntExtCons_Ipgr = infoConsulta.IntExtCgr_Icons
            Next


            'Inserindo os dados de parametros
            If vetParametro.Length > 0 Then
                InserirParametro(vetParametro, numAgendamentoInserido)
            End If

            'se existe dados de EMail, os grava
            ExcluirEmailPorAgendamento(numAgendamentoInserido)

            ' The e-mail rows were deleted just above whatever infoEmail holds, so passing
            ' Nothing removes the schedule's e-mail setup. SMS and service records below
            ' follow the same delete-then-insert rule.
            If Not IsNothing(infoEmail) Then

                ' tabela Email
                infoEmail.NumIAgd_Imail = numAgendamentoInserido

                InserirEmail(infoEmail)

                ' tabela InfoUauTabDados
                If duplicouAgendamento And IsNothing(vetTabDadosEmail) Then

                    ' When duplicating without explicit data-table rows, the source schedule's
                    ' column and alias rows are copied, with Num_ITabcons renumbered from 1.
                    ' This happens only when infoEmail is given.
                    Dim infoUauTabDados As New Repositorio.InfoUAUTabDadosEmail
                    Dim novaInfoUauTabDados As New Repositorio.InfoUAUTabDadosEmail
                    Dim infoTabDadosInfo As InfoUAUTabDadosEmailInfo
                    Dim contador As Integer = 0

                    infoUauTabDados = ConsultarTabDadosEmailPorAgendamento(numeroAgendamentoOrigemDuplicacao)
                    While Not infoUauTabDados.DefaultView.EOF()
                        infoTabDadosInfo = New InfoUAUTabDadosEmailInfo
                        contador += 1
                        infoTabDadosInfo.NumIagd_ITabCons = numAgendamentoInserido
                        infoTabDadosInfo.Num_ITabcons = contador
                        infoTabDadosInfo.Coluna_ITabCons = infoUauTabDados.Coluna_ITabCons
                        infoTabDadosInfo.Alias_ITabCons = infoUauTabDados.Alias_ITabCons

                        novaInfoUauTabDados.Insert(infoTabDadosInfo)

                        infoUauTabDados.DefaultView.MoveNext()
                    End While
                Else

                    ' Existing data-table rows are deleted only when new ones are supplied.
                    ' Nothing or an empty array keeps the current rows.
                    If ConsultarTabDadosEmailPorAgendamento(numAgendamentoInserido).RowCount > 0 AndAlso
                            Not IsNothing(vetTabDadosEmail) AndAlso vetTabDadosEmail.Length > 0 Then
                        ' Returning False here skips the SMS and service-record steps; the
                        ' transaction is rolled back first.
                        If Not ExcluirTabDadosEmail(numAgendamentoInserido) Then
                            objTrans.RollbackTransaction()
                            Return False
                        End If
                    End If

                    If Not IsNothing(vetTabDadosEmail) AndAlso vetTabDadosEmail.Length > 0 Then
                        InserirTabDadosEmail(vetTabDadosEmail, numAgendamentoInserido)
                    End If

                End If


                ' FIM - tabela InfoUauTabDados


            End If

            'se existe dados de SMS, os grava
            ExcluirSMSPorAgendamento(numAgendamentoInserido)
            If Not IsNothing(infoSMS) Then
                infoSMS.NumIAgd_Isms = numAgendamentoInserido
                InserirSMS(infoSMS)
            End If

            ExcluirAtendimentoPorAgendamento(numAgendamentoInserido)
            If Not IsNothing(infoAtendimento) Then
                infoAtendimento.NumIAgd_Iatd = numAgendamentoInserido
                InserirAtendimento(infoAtendimento)
            End If

            ' All the steps above run between BeginTransaction and this commit.
            objTrans.CommitTransaction()

            Return True

        Catch ex As Exception
            objTrans.RollbackTransaction()
            Throw (ex)
        End Try

    End Function

    'UC_I_004
    'Método que grava um registro na tabela InfoUAUAgendamento.
    Public Function InserirAgendamento(ByVal infoAgendamento As InfoUAUAgendamentoInfo) As Integer Implements IGerInfoUAU.InserirAgendamento

        Try

            Dim InfoUAUAgendamento As New Repositorio.InfoUAUAgendamento
            Dim objNumControl As New GerNumControl
            ' The schedule number comes from GeraNumControl and is written into
            ' infoAgendamento before the insert. GravarAgendamento uses the returned value for
            ' every child row.
            Dim intNumControl As Integer = CInt(objNumControl.GeraNumControl("InfoUAUAgendamento", 0))

            infoAgendamento.Num_Iagd = intNumControl

            InfoUAUAgendamento.Insert(infoAgendamento)

            Return intNumControl
        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_I_004
    'Método que grava um registro na tabela InfoUAUConsultaGeral.
    Public Function InserirConsultaGeral(ByVal infoConsulta As InfoUAUConsultaGeralInfo) As Boolean Implements IGerInfoUAU.InserirConsultaGeral

        Try

            Dim infoUauConsultaGeral As New InfoUAUConsultaGeral

            infoUauConsultaGeral.Insert(infoConsulta)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_I_004
    'Método que grava um registro na tabela InfoUAUParametro.
    Public Function InserirParametro(ByVal vetParametro() As IParametroGeralInfo, NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.InserirParametro

        Try

            Dim infoParametro As New InfoUAUParametroInfo

            ' Each element must be an InfoUAUParametroInfo because the loop variable has that
            ' type; any other IParametroGeralInfo fails the cast. The schedule number is
            ' written into each element before the insert.
            For Each infoParametro In vetParametro

                Dim InfoUAUParametro As New InfoUAUParametro
                infoParametro.NumIAgd_iconsp = NumAgendamento

                InfoUAUParametro.Insert(infoParametro)
            Next

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_I_004
    'Método que grava um registro na tabela InfoUAUEmail.
    Public Function InserirEmail(ByVal infoEmail As InfoUAUEmailInfo) As Boolean Implements IGerInfoUAU.InserirEmail

        Try

            Dim InfoUAUEmail As New InfoUAUEmail

            InfoUAUEmail.Insert(infoEmail)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_I_004
    'Método que grava um registro na tabela InfoUAUSMS.
    Public Function InserirSMS(ByVal infoSMS As InfoUAUSMSInfo) As Boolean Implements IGerInfoUAU.InserirSMS

        Try

            Dim InfoUAUSMS As New InfoUAUSMS

            InfoUAUSMS.Insert(infoSMS)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_I_004
    'Método que grava um registro na tabela InfoUAUAtendimento.
    Public Function InserirAtendimento(ByVal infoAtendimento As InfoUAUAtendimentoInfo) As Boolean Implements IGerInfoUAU.InserirAtendimento
        Try
            Dim infoUAUAtendimento As New InfoUAUAtendimento
            infoUAUAtendimento.Insert(infoAtendimento)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    'UC_I_004
    'Método que grava um registro na tabela InfoUAUconfiguracoes.
    Public Function InserirConfiguracao(ByVal infoConfig As InfoUAUconfiguracoesInfo) As Boolean Implements IGerInfoUAU.InserirConfiguracao

        Try

            Dim InfoUAUconfiguracoes As New InfoUAUconfiguracoes

            InfoUAUconfiguracoes.Insert(infoConfig)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function


    ''' <summary>
    ''' Realiza a inserção em InfoUAUTabDadosEmail
    ''' </summary>
    ''' <param name="NumAgendamento">o coódigo de relação com o parâmetro</param>
    ''' <returns>
    ''' True: se foi inserido com sucesso
    ''' </returns>
    Public Function InserirTabDadosEmail(ByVal vetTabDados() As InfoUAUTabDadosEmailInfo, NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.InserirTabDadosEmail

        Try

            Dim InfoUauTabDados As InfoUAUTabDadosEmailInfo

            InfoUauTabDados = New InfoUAUTabDadosEmailInfo
            For Each InfoUauTabDados In vetTabDados

                ' Nothing entries are skipped. Every inserted row is given NumAgendamento,
                ' whatever number it had.
                If Not IsNothing(InfoUauTabDados) Then
                    Dim infoTabDadosEmail As New InfoUAUTabDadosEmail
                    InfoUauTabDados.NumIagd_ITabCons = NumAgendamento
                    infoTabDadosEmail.Insert(InfoUauTabDados)
                End If

            Next

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_A_004
    'Método que altera um registro na tabela InfoUAUSmtp.
    Public Function AlteraSmtp(ByVal smtp As InfoUAUSmtpInfo) As Boolean Implements IGerInfoUAU.AlteraSmtp
        Try

            Dim InfoUAUsmtp As New Repositorio.InfoUAUSmtp

            InfoUAUsmtp.Alter(smtp)

            Return True
        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_A_004
    'Método que altera um registro na tabela InfoUAUAgendamento.
    Public Function AlterarAgendamento(ByVal infoAgendamento As InfoUAUAgendamentoInfo) As Boolean Implements IGerInfoUAU.AlterarAgendamento

        Try

            Dim InfoUAUAgendamento As New Repositorio.InfoUAUAgendamento

            InfoUAUAgendamento.Alter(infoAgendamento)

        Catch ex As Exception
            Throw

        End Try


    End Function

    'UC_A_004
    'Método que altera um registro na tabela InfoUAUConsultaGeral.
    Public Function AlterarConsultaGeral(ByVal infoConsulta As InfoUAUConsultaGeralInfo) As Boolean Implements IGerInfoUAU.AlterarConsultaGeral

        Try

            Dim InfoUAUConsultaGeral As New Repositorio.InfoUAUConsultaGeral

            InfoUAUConsultaGeral.Alter(infoConsulta)

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_A_004
    'Método que altera registros na tabela InfoUAUParametro.
    Public Function AlterarParametro(ByVal vetParametro() As IParametroGeralInfo) As Boolean Implements IGerInfoUAU.AlterarParametro

        Try

            Dim parametroGeralInfo As New InfoUAUParametroInfo
            Dim InfoUauParametro As New Repositorio.InfoUAUParametro
            For Each parametroGeralInfo In vetParametro
                InfoUauParametro.Alter(parametroGeralInfo)
            Next

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_A_004
    'Método que altera um registro na tabela InfoUAUconfiguracoes.
    Public Function AlterarConfiguracao(ByVal infoConfig As InfoUAUconfiguracoesInfo) As Boolean Implements IGerInfoUAU.AlterarConfiguracao

        Try

            Dim InfoUAUconfiguracoes As New Repositorio.InfoUAUconfiguracoes
            InfoUAUconfiguracoes.Alter(infoConfig)

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function


    'UC_E_004
    'Método que exclue um registro na tabela InfoUAUSmtp.
    Public Function ExcluirSmtp(ByVal numStmp As Integer) As Boolean Implements IGerInfoUAU.ExcluirSmtp

        Try

            Dim InfoUAUSmtp As New Repositorio.InfoUAUSmtp


            InfoUAUSmtp.Where.Num_Iuausmtp.Value = numStmp
            InfoUAUSmtp.Query.Load("AND")

            InfoUAUSmtp.Delete(numStmp)


            Return True

        Catch ex As Exception
            Throw (ex)
        End Try


    End Function

    'UC_E_004
    'Método que exclue todos os registros na tabela InfoUAUSmtp.
    Public Function ExcluirTodosSmtps() As Boolean Implements IGerInfoUAU.ExcluirTodosSmtps
        Try

            Dim InfoUAUSmtp As New Repositorio.InfoUAUSmtp()

            InfoUAUSmtp.Query.Load("AND")
            InfoUAUSmtp.DeleteAll()

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    'UC_E_004
    Public Function ExcluirEmailPorAgendamento(ByVal NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.ExcluirEmailPorAgendamento
        Try

            Dim infoUAUEmail As InfoUAUEmail = Me.ConsultarEmailPorAgendamento(NumAgendamento)

            ' Delete runs only when rows exist; no rows still returns True.
            If infoUAUEmail.RowCount > 0 Then
                infoUAUEmail.Delete(NumAgendamento)
            End If

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    'UC_E_004
    Public Function ExcluirSMSPorAgendamento(ByVal NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.ExcluirSMSPorAgendamento
        Try

            Dim infoUAUSMS As InfoUAUSMS = Me.ConsultarSMSPorAgendamento(NumAgendamento)

            If infoUAUSMS.RowCount > 0 Then
                infoUAUSMS.Delete(NumAgendamento)
            End If

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try
    End Function

    'UC_E_004
    Public Function ExcluirAtendimentoPorAgendamento(ByVal NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.ExcluirAtendimentoPorAgendamento

        Try

            Dim infoUAUInfoUAU As InfoUAUAtendimento = Me.ConsultarAtendimentoPorAgendamento(NumAgendamento)

            If infoUAUInfoUAU.RowCount > 0 Then
                infoUAUInfoUAU.Delete(NumAgendamento)
            End If


            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    'UC_E_004
    Public Function ExcluirParametroPorAgendamento(ByVal NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.ExcluirParametroPorAgendamento

        Try

            Dim infoUAUCpnfig As New InfoUAUParametro

            Dim sql As String = ""

            ' NumAgendamento is an Integer, so only its digits reach the SQL text. All
            ' parameters of the schedule are deleted; zero matching rows is not an error.
            sql = "DELETE FROM " & infoUAUCpnfig.QuerySource & " WHERE NumIAgd_iconsp = " & NumAgendamento

            infoUAUCpnfig.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)


            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    'UC_E_004
    Public Function ExcluirConsultaPorAgendamento(ByVal NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.ExcluirConsultaPorAgendamento
        Try

            Dim infoUAUConsultaGeral As New InfoUAUConsultaGeral

            Dim sql As String = ""

            ' The same rule as ExcluirParametroPorAgendamento applies; this removes the
            ' schedule's query rows.
            sql = "DELETE FROM " & infoUAUConsultaGeral.QuerySource & " WHERE NumIAgd_Icons = " & NumAgendamento

            infoUAUConsultaGeral.ExecuteSql(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    'UC_E_004
    Public Function ExcluirConfiguracaoPorRemetente(ByVal Remetente As String) As Boolean Implements IGerInfoUAU.ExcluirConfiguracaoPorRemetente

        Try

            Dim infoUAUCpnfig As New InfoUAUconfiguracoes

            infoUAUCpnfig.Delete(Remetente)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    ''' <summary>
    ''' Exclui tabela "InfoUAUTabDadosEmail" pelo NumAgendamento
    ''' fazendo a tentativa antes de inserir
    ''' </summary>
    ''' <param name="NumAgendamento"></param>
    ''' <returns>
    '''   True: sucesso
    '''   Erro: será repassado ao invocador
    ''' </returns>
    Public Function ExcluirTabDadosEmail(NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.ExcluirTabDadosEmail
        Try

            Dim infoUauTabDadosEmail As New InfoUAUTabDadosEmail

            infoUauTabDadosEmail.Where.NumIagd_ITabCons.Value = NumAgendamento

            infoUauTabDadosEmail.Query.DeleteFromQuery("AND")

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    'UC_E_004
    ''' <summary>
    ''' Exclui agendamento e todos seus vinculos
    ''' </summary>
    ''' <param name="numeroAgendamento">Agendamento que deverá ser excluido, o mesmo estará relacionado as tabelas:
    ''' InfoUAUAgendamento
    ''' InfoUAUConsultaGeral
    ''' InfoUAUEmail
    ''' InfoUAUSMS
    ''' InfoUAUAtendimento
    ''' InfoUAUParametro
    ''' InfoUAUTabDadosEmail 
    ''' EmailsBloqueados 
    ''' </param>
    Public Sub ExcluirAgendamento(ByVal numeroAgendamento As Integer) Implements IGerInfoUAU.ExcluirAgendamento
        Dim objTrans As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try


            ' All linked rows are deleted before the schedule row itself, in one transaction.
            ' Any failure rolls back and rethrows with the original stack.
            objTrans.BeginTransaction()

            Me.ExcluirEmailPorAgendamento(numeroAgendamento)

            Me.ExcluirSMSPorAgendamento(numeroAgendamento)

            Me.ExcluirParametroPorAgendamento(numeroAgendamento)

            Me.ExcluirConsultaPorAgendamento(numeroAgendamento)

            Me.ExcluirTabDadosEmail(numeroAgendamento)

            Me.ExcluirEmailBloqueadoPorAgendamento(numeroAgendamento)

            Me.ExcluirAtendimentoPorAgendamento(numeroAgendamento)

            Dim InfoUAUAgendamento As New Repositorio.InfoUAUAgendamento

            InfoUAUAgendamento.Delete(numeroAgendamento)

            objTrans.CommitTransaction()

        Catch ex As Exception
            objTrans.RollbackTransaction()
            Throw
        End Try
    End Sub

    'UC_E_004
    ''' <summary>
    ''' Exclui um email da tabela EmailBloqueados
    ''' </summary>
    ''' <param name="numEmb">Email que não será mais permitido o envio</param>
    ''' <returns>
    ''' True: caso tenha excluído com sucesso.
    ''' </returns>
    Public Function ExcluirEmailBloqueado(numEmb As Integer) As Boolean Implements IGerInfoUAU.ExcluirEmailBloqueado

        Try

            Dim emailsBloqueados As New Repositorio.EmailsBloqueados

            emailsBloqueados.Where.Num_emb.Value = numEmb
            emailsBloqueados.Query.Load("AND")

            emailsBloqueados.Delete(numEmb)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

    'UC_E_004
    ''' <summary>
    ''' Exclui emails bloqueados por agendamento
    ''' </summary>
    ''' <param name="NumAgendamento">conjunto de parâmetros que será utilizado para a exclusão de emails bloqueados
    '''     do agendamento.
    ''' </param>
    ''' <returns>
    ''' True: caso obtenha sucesso na exclusão.
    ''' </returns>
    Public Function ExcluirEmailBloqueadoPorAgendamento(ByVal NumAgendamento As Integer) As Boolean Implements IGerInfoUAU.ExcluirEmailBloqueadoPorAgendamento

        Try


            Dim emailsBloqueados As New Repositorio.EmailsBloqueados

            ' Log_emb holds the schedule number, as in the join in ConsultaEmailsBloqueados.
            emailsBloqueados.Where.Log_emb.Value = NumAgendamento
            emailsBloqueados.Query.Load("AND")

            emailsBloqueados.Delete(NumAgendamento)

            Return True

        Catch ex As Exception
            Throw (ex)
        End Try

    End Function

#End Region

#Region "Métodos Genéricos"

    Public Sub ExecutarAgendamento(NumAgendamento As Integer) Implements IGerInfoUAU.ExecutarAgendamento
        Try
            Dim InfoUAU As New GerInfoUAU
            Dim infoEmail As InfoUAUEmail = New InfoUAUEmail
            Dim infoSMS As InfoUAUSMS = New InfoUAUSMS
            Dim modeloEmail As InfoUAUEmail = New InfoUAUEmail

            'Verificando se o agendamento possui email
            infoEmail = InfoUAU.ConsultarEmailPorAgendamento(NumAgendamento)
            ' Blocked addresses are removed before the e-mail action is built, with one lookup
            ' per address.
            If infoEmail.RowCount > 0 Then
                'Verificando se possui emails bloqueados e realizando o envio para os emails desbloqueados
                'UC_V_001.1
                infoEmail.DestEmail_Imail = Me.RemoverEmailAgendamento(NumAgendamento, infoEmail.DestEmail_Imail)

                ' Assigning to the WithEvents field connects AcaoAExecutar_EventoOcorrido to
                ' this action. The SMS action below replaces it, and after that only the SMS
                ' action's events are handled.
                AcaoAExecutar = New acEnviarEmail(infoEmail.GetInfoData, NumAgendamento)
                AcaoAExecutar.Executar()
            End If

            'Verificando se o agendamento possui SMS

            infoSMS = InfoUAU.ConsultarSMSPorAgendamento(NumAgendamento)
            If infoSMS.RowCount > 0 Then
                AcaoAExecutar = New acEnviarSMS(infoSMS.GetInfoData)
                AcaoAExecutar.Executar()
            End If
        Catch ex As Exception
            ' The error is logged to the Windows event log, then rethrown with Throw so the
            ' stack is kept.
            Call RegistrarLogEventos.GravarLogWindows(ex, "InfoUau")
            Throw
        End Try
    End Sub


    '__ Determina o próximo vencimento
    'UC_C_029.1
    ''' <summary>
    ''' Calcula as datas de Vencimento. Também calcula sub-frequencias 
    ''' se houverem e insere o valor desejado em drLinha("DataProxExec").
    ''' </summary>
    ''' <remarks>
    ''' A próxima data de execução só é informada quando estiver dentro do
    ''' periodo definido de início e fim do agendamento.
    ''' </remarks>
    Private Sub CalcularDataProximaExecucao(ByRef dt As DataTable)

        Try
            Dim linha As Integer
            Dim dtProxExec As DateTime
            ' The column must exist before the loop because CalcularDataHoraProxExec reads and
            ' writes DataProxExec on each row. Adding it a second time to the same table
            ' throws, so this runs once per table.
            dt.Columns.Add("DataProxExec", Type.GetType("System.DateTime"))

            For linha = 0 To dt.Rows.Count - 1

                dtProxExec = CalcularDataHoraProxExec(dt.Rows(linha))

                ' #12:00:00 AM# is the "no next run" result of CalcularDataHoraProxExec. A
                ' time-only literal has the same value as New Date. Rows with that result are
                ' not given a date here.
                If dtProxExec <> CDate("#12:00:00 AM#") Then
                    dt.Rows(linha)("DataProxExec") = dtProxExec
                End If
            Next


        Catch ex As Exception
            Throw ex
        End Try


    End Sub

    ''' <summary>
    ''' Determina o próximo vencimento
    ''' A rotina considera principalmente dos campos 
    ''' 	dataultimaExec_Iagd
    ''' 	TipoVenc_Iagd
    ''' A rotina considera preferencialmente o campo DataUltimExec_Iagd
    ''' para determinar o ponto de partida para o próximo vencimento.
    ''' No caso da data não existira ainda, pois o agendamento não foi executado, 
    ''' então é usado o proprio campo dataProxExec
    ''' </summary>
    ''' <param name="drLinha">datarow com todos os campos necessários para o cálculo</param>
    ''' <returns>
    ''' datetime com a próxima execução
    ''' </returns>
    Public Function CalcularDataHoraProxExec(ByVal drLinha As DataRow) As DateTime Implements IGerInfoUAU.CalcularDataHoraProxExec

        Try
            Dim datPontoPartida As Date
            Dim datProxExec As DateTime
            Dim strTipoVencimento As String

            Dim GerTipoVencimento As New GerTipoVencimento

            ' The starting point is DataUltimaExec_Iagd if present, then DataProxExec, then
            ' DataCad_Iagd. When called from CalcularDataProximaExecucao, DataProxExec is a
            ' column that was just added and is still DBNull. A schedule that never ran
            ' therefore starts from its registration date. A DataInicio_Iagd later than the
            ' chosen point replaces it.
            If Not IsDBNull(drLinha!DataUltimaExec_Iagd) Then
                datPontoPartida = drLinha!DataUltimaExec_Iagd
            ElseIf Not IsDBNull(drLinha("DataProxExec")) Then
                datPontoPartida = drLinha("DataProxExec")
            Else

                datPontoPartida = drLinha!DataCad_Iagd
            End If

            'Caso o ponto de partida, ultima execução, seja animnomr ao inicio do agendamento,
            'substituo o ponto de partida com a data inicio.
            If Not IsDBNull(drLinha!DataInicio_Iagd) Then
                'Quando a Data Inicio não está nula, atribui datPontoPartida à Data Inicio
                'Se for menor
                If datPontoPartida < drLinha!DataInicio_Iagd Then datPontoPartida = drLinha!DataInicio_Iagd
            End If

            strTipoVencimento = drLinha!CodTVenc_Iagd

            'Determina o proximo vencimento
            'A data gerada dependerá do vencimento informado no cadastro dos agendamentos
            '  podendo ser vencimento diária, mensal, semanal, feriado a feriado e assim
            '  por diante.
            '__obs:
            '__Veja a o método Proximadata e descrição dos parametros para mais detalhes
            datProxExec = GerTipoVencimento.ProximaDataInfoUau(datPontoPartida.Date, strTipoVencimento, True, drLinha)

            'tratamento de loop infinito...
            ' ocorre(ocorreu) caso o agendamento
            ' e venceu e tembem não foi executado antigamente, o que
            ' atrapalha no calculo de DataProxExec
            Dim dataGerada As DateTime = datProxExec
            Dim iLoop As Integer = 0
            Dim msgErro As String = String.Empty
            ' Catch-up loop for a generated date that falls before the starting point.
            ' dataGerada is set to datProxExec just before the check below, so every pass
            ' counts toward iLoop. The loop therefore ends after at most four more calls to
            ' ProximaDataInfoUau, even if datProxExec is still earlier than datPontoPartida.
            ' Each pass also writes a warning to the Windows event log.
            While datProxExec.Date < datPontoPartida.Date
                RegistrarLogEventos.GravarAtencaoWindows("1 - Num_Iagd: " & drLinha!Num_Iagd & "---" & "datProExec: " & datProxExec.Date & " --- datIniExec: " & datPontoPartida, "Sistema UAU")
                'Sempre que uma data é gerada, deve-se gerar uma nova
                'data, desta forma evita-se loops infinitos no sistema
                datProxExec = GerTipoVencimento.ProximaDataInfoUau(datProxExec.Date, strTipoVencimento, False, drLinha)
                dataGerada = datProxExec

                If dataGerada.Date = datProxExec.Date Then
                    If iLoop >= 3 Then
                        Exit While
                    End If
                    iLoop = iLoop + 1

                    RegistrarLogEventos.GravarAtencaoWindows("2 - iLoop: " & iLoop & "---" & "datProExec Calc: " & datProxExec.Date, "Sistema UAU")
                End If
            End While
            iLoop = 0
            ' With an end date, the next run is kept only if it is not after DataFim_Iagd and
            ' DataFim_Iagd has not already passed the server time. Otherwise DataProxExec
            ' becomes DBNull and the method returns #12:00:00 AM# below. Without an end date
            ' the generated date is kept.
            If Not IsDBNull(drLinha!DataFim_Iagd) Then
                If datProxExec <= drLinha!DataFim_Iagd And Not drLinha!DataFim_Iagd < Now Then
                    drLinha("DataProxExec") = datProxExec
                Else
                    ' Registro inativado
                    drLinha("DataProxExec") = DBNull.Value
                End If
            Else
                'Caso não seja informada uma data fim, a próxima data execução 
                'pode ser realizada independente da Data Fim
                drLinha("DataProxExec") = datProxExec
            End If
            ' ----
            ' se a data gerada existir, 
            ' verifica se o ponto de partida é maior 
            ' que a hora de execução fixa
            '----
            '__Sistema não pode calcular o próximo vencimento caso o ponto seja isdbnull(null),
            'pois não haverá próxima execução.
            If Not IsDBNull(drLinha("DataProxExec")) OrElse
                            Not String.IsNullOrEmpty(drLinha("DataProxExec").ToString) Then

                ' The If above holds only when DataProxExec has a value. DBNull.ToString is an
                ' empty string, so both tests fail for DBNull and the method returns #12:00:00
                ' AM#.
                With drLinha
                    ' Sub-frequency types not listed here keep the date computed above.
                    Select Case .Item("TipoSubFreq_Iagd")

                        Case enumTipoSubFrequencia.HorarioFixo
                            'SubFrequência - Horario fixo
                            'UC_C_029.4
                            .Item("DataProxExec") = CalcularSubFreqHorarioFixo(drLinha)


                        Case enumTipoSubFrequencia.Horas, enumTipoSubFrequencia.Minutos, enumTipoSubFrequencia.Segundos
                            'SubFrequencia - Alterar hora de execução do agendamento
                            'UC_C_029.5
                            If IsDBNull(.Item("DataUltimaExec_Iagd")) Then
                                ' This writes into the row itself, so the returned table shows
                                ' DataCad_Iagd as the last run of a schedule that never ran.
                                ' Interval stepping in CalcularHoraExec starts from this
                                ' value.
                                .Item("DataUltimaExec_Iagd") = .Item("DataCad_Iagd")
                            End If

                            Dim HoraProxExec As String = CalcularHoraExec(.Item("DataUltimaExec_Iagd"),
                                                                           .Item("DataProxExec"),
                                                                           .Item("IntervaloSubFreq_Iagd"),
                                                                           .Item("TipoSubFreq_Iagd"),
                                                                           .Item("HoraInicio_Iagd"),
                                                                           .Item("HoraFim_Iagd"),
                                                                           .Item("CodTVenc_Iagd"))
                            If HoraProxExec = "00:00:00" Then
                                .Item("DataProxExec") = Nothing
                            Else
                                .Item("DataProxExec") = HoraProxExec
                            End If

                    End Select

                    Dim DataFim As Date
                    Dim DataInicio As Date
                    ' A missing start or end date becomes New Date. VerificaPeriodoData treats
                    ' that as no limit because it equals #12:00:00 AM#.
                    If IsDBNull(.Item("DataInicio_Iagd")) OrElse String.IsNullOrEmpty(.Item("DataInicio_Iagd").ToString) Then
                        DataInicio = New Date
                    Else
                        DataInicio = CDate(.Item("DataInicio_Iagd"))
                    End If

                    If IsDBNull(.Item("DataFim_Iagd")) OrElse String.IsNullOrEmpty(.Item("DataFim_Iagd").ToString) Then
                        DataFim = New Date
                    Else
                        DataFim = CDate(.Item("DataFim_Iagd"))
                    End If

                    ' A date outside the schedule's period yields #12:00:00 AM#, which callers
                    ' read as no next run.
                    If Not VerificaPeriodoData(.Item("DataProxExec"), DataInicio, DataFim) Then
                        Return #12:00:00 AM#
                    End If
                End With
            Else
                Return #12:00:00 AM#
            End If

            Return drLinha("DataProxExec")

        Catch
            Throw
        End Try

    End Function

    '__ Calcula sub-frequência de horário fixo
    'UC_C_029.4
    '__ Método que calcula sub-frequência horário fixo 
    Private Function CalcularSubFreqHorarioFixo(dr As DataRow) As DateTime
        Try
            Dim DataRetorno As DateTime

            DataRetorno = CDate(dr!DataProxExec)

            ' IntervaloSubFreq_Iagd holds the fixed clock time in the HoraEmNumerico form read
            ' by clsHora. Seconds are set to 0.
            Dim hora As New clsHora(dr!IntervaloSubFreq_Iagd, EnumTipoValor.HoraEmNumerico)
            DataRetorno = New DateTime(DataRetorno.Year, DataRetorno.Month, DataRetorno.Day, CInt(hora.Horas), hora.Minutos, 0)

            'Como a data gerada é a data da execução, pois data gerada é calculada antes da 
            ' sub-frequência, então deve-se controlar a data gerada,
            ' nesta sub-rotina.
            Do While DataRetorno.Date < Now.Date
                DataRetorno = DataRetorno.AddDays(1)
            Loop

            Return DataRetorno

        Catch

            Throw

        End Try
    End Function

    '__ Calcula a próxima hora de execução
    'UC_C_029.5
    Private Function CalcularHoraExec(ByVal DataUltExec As DateTime,
                                      ByVal DataProxExec As DateTime,
                                      ByVal Intervalo As Integer,
                                      ByVal TipoSubFrequencia As enumTipoSubFrequencia,
                                      ByVal HoraInicio As Integer, ByVal HoraFim As Integer,
                                      ByVal TipoVencimento As String) As DateTime
        '__Retorno->
        '' "00:00:00" -> Indica que o agendamento já executou todas as suas subfreq.
        '' dd/MM/yyyy HH:mm:ss -> Indica a data/hora da próxima execução


        Try
            Dim DataTemp As DateTime        '__Última execução +1

            '__Data/hora do servidor
            Dim DataAtual As DateTime = Now
            '__Horário de execução
            Dim hrInicio As New clsHora(HoraInicio, EnumTipoValor.HoraEmNumerico)
            '__Horário final
            Dim hrFim As New clsHora(HoraFim, EnumTipoValor.HoraEmNumerico)
            Dim hrTemp As clsHora

            DataTemp = DataUltExec
            hrTemp = New clsHora(DataTemp)

            ' This steps from the last run by the interval until the time reaches or passes
            ' the server time. Example: last run 08:00, Intervalo 30 minutes, now 09:10 gives
            ' 08:30, 09:00, 09:30, so 09:30 is used.
            Do While DataTemp < DataAtual
                Select Case TipoSubFrequencia
                    Case enumTipoSubFrequencia.Minutos
                        DataTemp = DataTemp.AddMinutes(Intervalo)

                    Case enumTipoSubFrequencia.Horas
                        DataTemp = DataTemp.AddHours(Intervalo)

                    Case enumTipoSubFrequencia.Segundos
                        DataTemp = DataTemp.AddSeconds(Intervalo)
                End Select
                hrTemp = New clsHora(DataTemp)
            Loop

            'Quando o horário de execução final é maior que o horário inicial
            'Só recalcula quando a hora temporária for diferente de 0.
            'TCK: CES-717
            If Not hrTemp.HorarioParaNumerico = 0 Then
                ' This is reached only when the stepped time's HorarioParaNumerico is not 0. A
                ' time after HoraFim moves to HoraInicio on the next day the frequency allows.
                ' A time before HoraInicio moves to HoraInicio on the same day. A time inside
                ' the window is kept.
                If hrTemp.HorarioParaNumerico > hrFim.HorarioParaNumerico Then
                    '__Na verdade, seta a próxima execução para o dia seguinte,
                    'em vez de calcular próximas subfreq.
                    '__Para calcular a próxima data válida usa a regra do vencimento fixo
                    Dim gerTipoVenc As New GerTipoVencimento
                    Dim novaDataPorFrequencia As DateTime = gerTipoVenc.ProximaDataInfoUau(DataTemp.Date, TipoVencimento, True, Nothing)


                    ' The new date must fall on a later day than DataTemp. When the generator
                    ' returns DataTemp's own day, one day is added.
                    While novaDataPorFrequencia.Date <= DataTemp.Date
                        novaDataPorFrequencia = gerTipoVenc.ProximaDataInfoUau(DataTemp.Date, TipoVencimento, False, Nothing)
                        If novaDataPorFrequencia.Date = DataTemp.Date Then
                            ''se estourou para o dia seguinte e a nova data é a mesma, só avança um dia!
                            novaDataPorFrequencia = novaDataPorFrequencia.AddDays(1)
                        End If
                    End While

                    'aqui a hora é reposicionada ao inicio
                    DataTemp = New DateTime(novaDataPorFrequencia.Year, novaDataPorFrequencia.Month, novaDataPorFrequencia.Day, hrInicio.Horas, hrInicio.Minutos, 0)
                ElseIf hrTemp.HorarioParaNumerico < hrInicio.HorarioParaNumerico Then


                    '__Data/hora inicial
                    DataTemp = New DateTime(DataTemp.Year, DataTemp.Month, DataTemp.Day, hrInicio.Horas, hrInicio.Minutos, 0)

                End If
            End If
            Return DataTemp
        Catch
            Throw
        End Try
    End Function

    '__ Verifica se a data gerada satisfaz ao perído de vigência da agendamento
    ''TCK: CES-763
    Private Function VerificaPeriodoData(ByVal DataGerada As DateTime,
                                         ByVal DataInicio As DateTime,
                                         ByVal DataFim As DateTime) As Boolean
        ' Only date parts are compared and both limits are inclusive, so a time late on the
        ' DataFim day is still inside the period. A limit equal to #12:00:00 AM# (New Date) is
        ' not checked.
        Try
            'O tratamento de data deve considerar dd/mm/yyyy, pois o DateTime possui campo hora.
            If Not IsNothing(DataInicio) AndAlso Not DataInicio = CDate("#12:00:00 AM#") AndAlso DataGerada.Date < DataInicio.Date Then
                Return False
            End If
            If Not IsNothing(DataFim) AndAlso Not DataFim = CDate("#12:00:00 AM#") AndAlso DataGerada.Date > DataFim.Date Then
                Return False
            End If

            Return True

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' This runs only for successful e-mail and SMS sends. When the schedule has a
    ''' service-record setup, the event is handed to acGerarAtendimento. argumentosEvento must
    ''' be a DadosEvento. Any failure is rethrown with the original as inner exception.
    ''' </summary>
    Private Sub AcaoAExecutar_EventoOcorrido(sender As Object, argumentosEvento As EventArgs) Handles AcaoAExecutar.EventoOcorrido
        Dim objInfoUAUAtendimento As New InfoUAUAtendimento
        Dim objGerInfoUAU As New GerInfoUAU
        Try
            Dim dados As DadosEvento = argumentosEvento
            Select Case dados.TipoEvento
                Case Enumeradores.TipoEventoInfoUAU.EnvioEmail, Enumeradores.TipoEventoInfoUAU.EnvioSMS
                    objInfoUAUAtendimento = objGerInfoUAU.ConsultarAtendimentoPorAgendamento(dados.CodAgendamento)
                    If objInfoUAUAtendimento.RowCount > 0 Then
                        Dim acGerarAtendimento As New acGerarAtendimento(objInfoUAUAtendimento.GetInfoData)
                        acGerarAtendimento.GerarAtendimento(argumentosEvento, sender)
                    End If

            End Select

        Catch excecao As Exception
            Throw New Exception("GerInfoUAU - AcaoAExecutar_EventoOcorrido" & excecao.Message, excecao)
        End Try
    End Sub

    ''' <summary>
    ''' Traz a instância de configuração SMS preenchida.
    ''' </summary>
    ''' <returns>ConfiguraSMS preenchido.</returns>
    ''' <remarks>Expõe o método obterConfiguraçao de SMS para ser utilizado em páginas aspx.</remarks>
    Public Function ObterConfiguracaoSMS() As ConfiguraSMS Implements IGerInfoUAU.ObterConfiguracaoSMS
        Dim acEnviarSMS As New acEnviarSMS
        Try
            Return acEnviarSMS.ObterConfiguracaoSMS
        Catch excecao As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' WITH (NOLOCK) lets this SQL Server query read uncommitted rows. The inner joins leave
    ''' out schedules without a query row. They also leave out schedules whose query number and
    ''' internal/external flag match no ConsultaGeral row. CalcularDataHoraProxExec reads these
    ''' columns by name, so they must stay in the select list.
    ''' </summary>
    Public Function ConsultarAgendamentos() As UAUADODB.Recordset Implements IGerInfoUAU.ConsultarAgendamentos
        Try
            Dim scriptSQL As String
            scriptSQL = "
                SELECT ia.Num_Iagd, ia.Descr_Iagd, cg.Descr_cgr, cg.ClausulaSql_cgr, ia.DataUltimaExec_Iagd, ia.AtInat_Iagd,
                ia.CodTVenc_Iagd, ia.TipoSubFreq_Iagd, ia.IntervaloSubFreq_Iagd, ia.DataInicio_Iagd, ia.DataFim_Iagd,
                ia.HoraInicio_Iagd, ia.HoraFim_Iagd, ia.DataCad_Iagd
                FROM InfoUAUAgendamento AS ia WITH (NOLOCK) 
                    INNER JOIN InfoUAUConsultaGeral AS icg ON 
                        icg.NumIAgd_Icons = ia.Num_IAgd  
                    INNER JOIN ConsultaGeral AS cg ON
                        icg.NumCgr_Icons = cg.Num_cgr And
                        icg.IntExtCgr_Icons = cg.IntExt_cgr"

            Dim infoUAUAgendamento As New InfoUAUAgendamento
            Dim rsSQL As UAUADODB.Recordset
            Dim rs As New UAUrecordset

            rsSQL = infoUAUAgendamento.LoadSqlRecordset(scriptSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
            Return rsSQL
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarTokenOAuth(remetente As String, codigo As String, tabela As String) As String Implements IGerInfoUAU.ConsultarTokenOAuth
        Try
            Dim retorno As String
            Dim rs As New UAUADODB.Recordset
            Dim objUAUrecordset As New UAUrecordset
            Dim strUsuario = UAUInfra.ContextoSeguranca.UsuarioUAU
            ' Table names are matched case-sensitively here, unlike in ExcluirTokenOAuth2. A
            ' missing or non-numeric code, an unknown table or no matching row gives an empty
            ' string. Only numCodigo and escaped text reach the SQL.
            If tabela = "InfoUAUSmtp" Then
                If String.IsNullOrEmpty(codigo) Then
                    Return ""
                End If
                Dim numCodigo As Integer
                If Not Integer.TryParse(codigo, numCodigo) Then
                    Return ""
                End If
                retorno = String.Format("SELECT Token_Iuausmtp FROM InfoUAUSmtp WHERE Num_Iuausmtp = {0} and Remetente_IUausmtp = '{1}'", numCodigo, EscaparTextoSql(remetente))
                Dim InfoUAUAgendamento As New InfoUAUAgendamento
                rs = InfoUAUAgendamento.LoadSqlRecordset(retorno.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                If Not rs.EOF Then
                    Return rs.Fields("Token_Iuausmtp").Value.ToString()
                End If
            ElseIf tabela = "EmailCorporativo" Or tabela = "PadraoEmail" Then
                retorno = String.Format("SELECT Token_EmailCorp FROM EmailCorporativo WHERE EmailRemetente_EmailCorp = '{0}'", EscaparTextoSql(remetente))
                Dim objEmailCorp As New EmailCorporativo
                rs = objEmailCorp.LoadSqlRecordset(retorno.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                If Not rs.EOF Then
                    Return rs.Fields("Token_EmailCorp").Value.ToString()
                End If
            ElseIf tabela = "UsuarioEmail" Then
                ' User tokens are filtered by the current UAU user as well as the sender.
                retorno = String.Format("SELECT Token_UsrEmail FROM UsuarioEmail WHERE Remetente_UsrEmail = '{0}' and Usr_UsrEmail = '{1}'", EscaparTextoSql(remetente), EscaparTextoSql(strUsuario))
                Dim objUserEmail As New UsuarioEmail
                rs = objUserEmail.LoadSqlRecordset(retorno.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                If Not rs.EOF Then
                    Return rs.Fields("Token_UsrEmail").Value.ToString()
                End If
            End If
            Return ""

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This method is not part of IGerInfoUAU. The table name is matched case-insensitively,
    ''' and tabela must not be Nothing. An unknown name, including PadraoEmail, does nothing.
    ''' The token is cleared for every row with that sender: in InfoUAUSmtp for every server
    ''' number, in UsuarioEmail for every user.
    ''' </summary>
    Public Sub ExcluirTokenOAuth2(remetente As String, tabela As String)
        Dim retorno As String
        Select Case tabela.ToLower
            Case "infouausmtp"
                retorno = String.Format("UPDATE InfoUAUSmtp SET Token_Iuausmtp = '' WHERE Remetente_IUausmtp = '{0}'", EscaparTextoSql(remetente))
                Dim InfoUAUAgendamento As New InfoUAUSmtp
                InfoUAUAgendamento.ExecuteSql(retorno, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                Return
            Case "emailcorporativo"
                retorno = String.Format("UPDATE EmailCorporativo SET Token_EmailCorp = '' WHERE EmailRemetente_EmailCorp = '{0}'", EscaparTextoSql(remetente))
                Dim objEmailCorp As New EmailCorporativo
                objEmailCorp.ExecuteSql(retorno, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                Return
            Case "usuarioemail"
                retorno = String.Format("UPDATE UsuarioEmail SET Token_UsrEmail = '' WHERE Remetente_UsrEmail = '{0}'", EscaparTextoSql(remetente))
                Dim objUserEmail As New UsuarioEmail
                objUserEmail.ExecuteSql(retorno, Nothing, UAUADODB.CommandTypeEnum.adCmdText, 0)
                Return
        End Select

    End Sub

    'Prepara um valor para ser usado como literal de texto em uma instrução SQL.
    Private Shared Function EscaparTextoSql(valor As Object) As String
        ' Each single quote is doubled so the value stays inside a '...' literal: a'b becomes
        ' a''b. Nothing becomes an empty string.
        Return Convert.ToString(valor).Replace("'", "''")
    End Function

#End Region

End Class
