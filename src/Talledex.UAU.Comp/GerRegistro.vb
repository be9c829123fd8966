' Manages the registration key of a company database. The key is built from the SQL Server name,
' the database name and creation date, and the stored company number, and it is kept in general
' configuration rows addressed by item/configuration pairs. A stored key is checked against one
' regenerated from the live server. A key is a string of encrypted fields joined by "--":
' GerarChaveCriptografada builds it, LerChaveCripto decrypts it by position, and
' ValidarChaveRegistro checks those positions before Registrar saves it and resets the
' "WFlagDataReg" row. That row holds a "--"-joined list of dates on which access was allowed
' without the remote registration service; the offline-access methods append to it, count it, and
' refuse once more than three dates are stored. Registration, linking and renewal call the remote
' service first and persist its answer locally through the upsert in GravarConfigGerais.
Imports System.Globalization
Imports System.Threading
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Seguranca.Interfaces
Imports UAUADODB

''' <summary>
''' ComClass exposes the public members to COM clients, so renaming or changing the signature of a
''' public member also changes the COM interface.
''' </summary>
<ComClass()> _
Public Class GerRegistro
	Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro

       ''' <summary>
       ''' Results of VerificarEmpresaRegistrada. NaoRegistrado means no key row exists. Invalido
       ''' means the key does not match this server or could not be read. Inativo means the key
       ''' status is 0. Expirado means the expiry is past and the company is not cancelled. Liberado
       ''' covers every other case.
       ''' </summary>
       Public Enum enumStatusRegistro
           NaoRegistrado
           Invalido
           Liberado
           Inativo
           Expirado
       End Enum

       ''' <summary>
       ''' Separator between the encrypted fields of a key and between the dates in the WFlagDataReg
       ''' value; every loop that splits on it skips empty pieces, so positions and counts refer
       ''' only to non-empty segments.
       ''' </summary>
       Private constDelimitador As String = "--"

       ''' <summary>
       ''' Valida se é possível renovar automaticamente o registro da empresa.
       ''' </summary>
       ''' <param name="usrLogin">Login usuário.</param>
       ''' <param name="strItem">Nome da configuração que será verificada.</param>
       ''' <param name="strConfiguracao">Configuração que tem o nome contido no parametro Item.</param>
       ''' <param name="strValorDefault">Se a configuração não existir, significa que null é o primeiro valor válido para se ter como default.</param>
       Public Overloads Function ValidaConfiguracaoUsrSite(ByVal usrLogin As String, ByVal strItem As String _
           , ByVal strConfiguracao As String, Optional ByVal strValorDefault As String = "-1") As Talledex.UAU.Comp.ResultadoExecucao Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.ValidaConfiguracaoUsrSite

           ' The checks run in a fixed order and the first one that fails returns at once with
           ' Sucesso set to False and its message; when none fails, the result keeps the Sucesso
           ' value of True set at the start and carries no message.
           Try
               Dim rsResult As New ResultadoExecucao
               Dim x As Talledex.UAU.Comp.AtualizacaoAutomatica.GerAtualizacaoAutomatica.enumConexao
               Dim gerAtualizacaoAutomatica As New Talledex.UAU.Comp.AtualizacaoAutomatica.GerAtualizacaoAutomatica()
               Dim gerConfiguracoes As New GerConfiguracoesUAU()

               rsResult.Sucesso = True

               ' Comparing with -1 means the default passed by the caller decides what counts as
               ' "not linked": with the default "-1", a missing configuration fails this check.
               If gerConfiguracoes.ConsultarConfigGerais(strItem, strConfiguracao, strValorDefault) = -1 Then
                   rsResult.Mensagem = "Sua empresa ainda não está vinculada ao site da Talledex!"
                   rsResult.Sucesso = False
                   Return rsResult
               End If

               ' VerificarTipoBancoTeste also answers True when no key is stored or when it
               ' throws, so an unregistered database is stopped here as well.
               If VerificarTipoBancoTeste() Then 'ACM - 22893
                   rsResult.Mensagem = "O UAU está registrado com uma licença de TESTES. Essa licença não permite o cadastro de usuários no site."
                   rsResult.Sucesso = False
                   Return rsResult
               End If

               ' Both reserved logins are compared in upper case, so any casing of ROOT or SUPORTE
               ' is refused.
               If usrLogin.ToUpper = "ROOT" Or usrLogin.ToUpper = "SUPORTE" Then
                   rsResult.Mensagem = "O usuário '" & usrLogin.ToUpper & " não poderá ser vinculado a um usuário do site!"
                   rsResult.Sucesso = False
                   Return rsResult
               End If

               '---------------------------- Não conseguiu de jeito nenhum se conectar a internet ----------------------------
               x = gerAtualizacaoAutomatica.TestarConexaoServicosSite()
               ' The connection test is made once and its result is checked against two failure
               ' states; any other value falls through to success.
               If x = Talledex.UAU.Comp.AtualizacaoAutomatica.GerAtualizacaoAutomatica.enumConexao.SemConexaoInternet Then
                   rsResult.Mensagem = "O UAU não conseguiu se conectar a internet. Para usar essa opção do sistema, verifique se você está conectado à internet e acesse o site www.portal-sistema.example. Em seguida acesse novamente essa opção."
                   rsResult.Sucesso = False
                   Return rsResult
               End If

               '---------------------------- Não consegui conexão com o WsSite ----------------------------
               If x = Talledex.UAU.Comp.AtualizacaoAutomatica.GerAtualizacaoAutomatica.enumConexao.NaoConectouWsTalledex Then
                   rsResult.Mensagem = "Os serviços de atualização automática da Talledex estão indisponíveis no momento. Por favor tente mais tarde, ou entre em contato com o suporte Talledex. "
                   rsResult.Sucesso = False
                   Return rsResult
               End If

               Return rsResult

           Catch ex As Exception
               Throw
           End Try

       End Function

       ''' <summary>
       ''' Regenerates the key parts from the live server and looks for them inside the stored key.
       ''' A database restored on another server, renamed or recreated therefore comes out as
       ''' Invalido. Any exception raised along the way is also turned into Invalido instead of
       ''' being passed on.
       ''' </summary>
       Public Function VerificarEmpresaRegistrada(ByVal NomeBancoDados As String) As enumStatusRegistro Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.VerificarEmpresaRegistrada
           Try
               Dim GerConfig As New GerConfiguracoesUAU
               Dim ConfNota As New ConfigGeraisInfo

               ' A missing ChaveRegistro row is detected by Configuracao_cfg being Nothing, which
               ' returns NaoRegistrado before any server query is made.
               ConfNota = (GerConfig.ConsultarConfigGeraisPorChave("ChaveRegistro", "ChaveRegistro")).GetInfoData

               If IsNothing(ConfNota.Configuracao_cfg) Then
                   Return enumStatusRegistro.NaoRegistrado
               End If

               Dim Mensagem As String
               Dim cultura As CultureInfo = Thread.CurrentThread.CurrentCulture
               ' Switches the current thread to pt-BR when it has another culture, so dates turned
               ' into text here follow the day/month/year form used by the parse below; the
               ' previous culture is not restored afterwards.
               If cultura.Name.Equals("pt-BR") Then
               Else
                   Thread.CurrentThread.CurrentCulture = New CultureInfo("pt-BR")
               End If

               Dim ChaveReg As New ChaveReg
               ChaveReg = CapturarChaveRegistro(NomeBancoDados)
               Dim NumEmp As Integer = ChaveReg.NumEmpresa
               ' The regenerated key uses the captured server name, database name, creation date
               ' and company number.
               Mensagem = GerarChaveCriptografada(ChaveReg)
               ' Delimiters are stripped from both sides and containment is tested, so the stored
               ' key only has to contain the regenerated text, not equal it.
               If Trim(ConfNota.Valor_cfg.Replace("--", "")).Contains(Mensagem.Replace("--", "")) Then
                   Dim ChaveLeitura As ChaveReg = LerChaveCripto(ConfNota.Valor_cfg)

                   ' Status is the decrypted seventh segment of the stored key. Text that is not
                   ' numeric makes the key Invalido, and the value 0 makes it Inativo before any
                   ' date is looked at.
                   If Not IsNumeric(ChaveLeitura.Status) Then
                       Return enumStatusRegistro.Invalido
                   End If

                   If ChaveLeitura.Status = 0 Then
                       Return enumStatusRegistro.Inativo
                   End If

                   Dim gerEmpresas As New GerEmpresas
                   ' A cancelled company is never reported as Expirado; the check below lets it
                   ' through as Liberado whatever its expiry date.
                   Dim cancelada As Boolean = gerEmpresas.EmpresaCancelada(NumEmp)

                   Dim dataExpiracaoUltima As DateTime
                   Dim dataAtual As DateTime

                   ' If the decrypted expiry text does not match dd/MM/yyyy, TryParseExact leaves
                   ' dataExpiracaoUltima at DateTime.MinValue.
                   Date.TryParseExact(ChaveLeitura.DataExpiracao _
                                      , "dd/MM/yyyy" _
                                      , System.Globalization.CultureInfo.InvariantCulture _
                                      , System.Globalization.DateTimeStyles.None, dataExpiracaoUltima)

                   ' Now.Date is turned into text under the current culture, pt-BR at this point,
                   ' and parsed back, so dataAtual holds today at midnight.
                   Date.TryParseExact(Now.Date _
                                      , "dd/MM/yyyy" _
                                      , System.Globalization.CultureInfo.InvariantCulture _
                                      , System.Globalization.DateTimeStyles.None, dataAtual)


                   ' For example, an expiry one day before today on a company that is not
                   ' cancelled logs a warning event with both dates and returns Expirado; an
                   ' expiry of today or later returns Liberado.
                   If dataExpiracaoUltima < dataAtual And Not cancelada Then
                       RegistrarLogEventos.GravarAtencaoWindows("Data expiração BD: " & dataExpiracaoUltima & " - Data atual: " & dataAtual, "Sistema UAU")
                       Return enumStatusRegistro.Expirado
                   Else
                       Return enumStatusRegistro.Liberado
                   End If
               Else
                   Return enumStatusRegistro.Invalido
               End If
           Catch ex As Exception
               Return enumStatusRegistro.Invalido
           End Try

       End Function

       ''' <summary>
       ''' Validation throws before anything is written, so a malformed key leaves the stored
       ''' configuration untouched. After the key is saved, WFlagDataReg is emptied so the count of
       ''' offline accesses starts again from zero.
       ''' </summary>
       Public Function Registrar(ByVal ChaveRegistroCompleta As String) As Boolean Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.Registrar
           Try
               ValidarChaveRegistro(ChaveRegistroCompleta)
               GravarConfigGerais("ChaveRegistro", "ChaveRegistro", ChaveRegistroCompleta)
               GravarConfigGerais("WFlagDataReg", "WFlagDataReg", "")
               Return True

           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Rebuilds a full key from the generated key and the initial key, then stores the company
       ''' number and registers the result. Example: ChaveGerada "A--B--C--D" with ChaveInicial "I"
       ''' becomes "C--I--A--B--D"; the third non-empty segment moves to the front, followed by the
       ''' initial key and the rest of the generated key with "--C" removed. With fewer than three
       ''' non-empty segments, ChaveTratada stays empty.
       ''' </summary>
       Public Function RegistrarEmpresaNaoVinculada(ByVal ChaveInicial As String, ByVal ChaveGerada As String) As Boolean Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.RegistrarEmpresaNaoVinculada
           Try
               Dim NumDelimitador As Integer = 0
               Dim ChaveTratada As String = ""
               For Each ChaveSeparada As String In ChaveGerada.Split(constDelimitador)
                   If Not ChaveSeparada = "" Then
                       NumDelimitador += 1
                       If NumDelimitador = 3 Then
                           ChaveTratada = ChaveSeparada & constDelimitador & ChaveInicial & constDelimitador & ChaveGerada.Replace(constDelimitador & ChaveSeparada, "")
                       End If
                   End If
               Next

               ValidarChaveRegistro(ChaveTratada)
               Dim Chaveregistro As New ChaveReg
               Chaveregistro = LerChaveCripto(ChaveTratada)
               ' The company number is written before Registrar, so later calls to
               ' CapturarChaveRegistro read this number from WCodigoEmpresaTalledex.
               GravarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", Chaveregistro.NumEmpresa)
               Return Registrar(ChaveTratada)
           Catch ex As Exception
               Throw
           End Try

       End Function

       ''' <summary>
       ''' Thin wrapper that exposes the private insert-or-update of a configuration row through the
       ''' interface.
       ''' </summary>
       Public Sub GravaConfigGeraisProcessamentoArqDDA(ByVal item As String, ByVal config As String, ByVal valor As String) Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.GravaConfigGeraisProcessamentoArqDDA
           Try
               GravarConfigGerais(item, config, valor)
           Catch ex As Exception
               Throw
           End Try
       End Sub

       ''' <summary>
       ''' Returns the live server values with the type reduced to its first character, for example
       ''' "Producao" becomes "P". An empty TipoBanco makes Substring throw.
       ''' </summary>
       Public Function ConsultarChaveInicial(NomeBD As String, TipoBanco As String) As ChaveReg Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.ConsultarChaveInicial
           Try
               Dim ObjChave As New Talledex.UAU.Comp.ChaveReg
               ObjChave = CapturarChaveRegistro(NomeBD)
               ObjChave.TipoBanco = TipoBanco.Substring(0, 1)

               Return ObjChave

           Catch ex As Exception
               Throw ex
           End Try
       End Function

       ''' <summary>
       ''' Asks the remote service for a new key built from the live server values, then saves it
       ''' through Registrar and stores the company name. The message text is returned on success.
       ''' Any failure is rethrown as the registration exception built by
       ''' ExceptionRegistroUauFactory.
       ''' </summary>
       Public Function RegistrarAutomaticamente(ByVal objChave As ChaveReg) As String Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.RegistrarAutomaticamente
           Try
               Dim ObjChaveSite As New SuporteNetSITE_ChaveRegistro._ChavesRegInfo
               ObjChaveSite.TipoBanco = objChave.TipoBanco
               ObjChaveSite.Status = 1
               ' The argument is replaced by freshly captured values. Only TipoBanco, copied at
               ' the start of the method before this line, and NomeBancoDados, used for the
               ' capture, come from the caller.
               objChave = CapturarChaveRegistro(objChave.NomeBancoDados)
               Dim _ChaveNova As String
               Dim NumEmp As Integer = objChave.NumEmpresa
               ObjChaveSite.NumEmpresa = objChave.NumEmpresa
               ObjChaveSite.NomeServidor = objChave.NomeServidor
               ObjChaveSite.NomeBancoDados = objChave.NomeBancoDados
               ObjChaveSite.DataCriacaoBD = objChave.DataCriacao
               ObjChaveSite.DataExpiracao = objChave.DataExpiracao

               _ChaveNova = AtualizacaoAutomatica.SuporteNetSite.RegistroUau().RegistrarAutomaticamente(ObjChaveSite)

               Registrar(_ChaveNova)
               GravarNomeEmpresaRegistrada(NumEmp)
               Return "Sistema registrado com sucesso."
           Catch ex As Exception
               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ex)
           End Try
       End Function

       ''' <summary>
       ''' Looks up a key on the remote service by its initial key. Nothing from the service returns
       ''' False and writes nothing. Otherwise the company number, the key and the company name are
       ''' stored in that order.
       ''' </summary>
       Public Function VincularAutomaticamente(ByVal ChaveInicial As String) As Boolean Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.VincularAutomaticamente
           Try
               Dim ObjChave As New SuporteNetSITE_ChaveRegistro._ChavesRegistroInfo
               ObjChave = AtualizacaoAutomatica.SuporteNetSite.RegistroUau().ConsultarChavePorChaveInicial(ChaveInicial)
               If Not IsNothing(ObjChave) Then
                   GravarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", ObjChave.NumEmp_reg)
                   Registrar(ObjChave.Chave_reg)
                   GravarNomeEmpresaRegistrada(ObjChave.NumEmp_reg)
                   Return True
               Else
                   Return False
               End If
           Catch ex As Exception
               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ex)
           End Try
       End Function

       ''' <summary>
       ''' Appends today's date to the WFlagDataReg list, keeping at most one entry per day. Always
       ''' returns True unless an exception is raised.
       ''' </summary>
       Public Function InserirAcessoSemDisponibilidade() As Boolean Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.InserirAcessoSemDisponibilidade
           Try
               Dim ConfGerais As New ConfigGerais
               Dim ConfGeraisInfo As New ConfigGeraisInfo

               Dim GerConfig As New GerConfiguracoesUAU

               ConfGeraisInfo = (GerConfig.ConsultarConfigGeraisPorChave("WFlagDataReg", "WFlagDataReg")).GetInfoData

               With ConfGeraisInfo
                   If IsNothing(.Valor_cfg) AndAlso .Valor_cfg = "" Then
                       .Item_cfg = "WFlagDataReg"
                       .Configuracao_cfg = "WFlagDataReg"
                       ' The dd/MM/yyyy text written here is the same form that the Contains
                       ' checks search for.
                       .Valor_cfg = Now.Date.ToString("dd/MM/yyyy")

                       ConfGerais.Insert(ConfGeraisInfo)
                   Else
                       'ACM - 27188 - Se já possuir a data de hoje não insere.
                       If .Valor_cfg.Contains(Now.Date.ToString("dd/MM/yyyy")) Then
                           Return True
                       End If

                       ' Example: a value "d1--d2" becomes "d1--d2--d3", where d3 is today's date.
                       .Valor_cfg = .Valor_cfg & constDelimitador & Now.Date.ToString("dd/MM/yyyy")
                       'Como é de uma versão antiga incluiu o update e o registro sendo confirmado
                       ConfGerais.Alter(ConfGeraisInfo)
                   End If
               End With

               Return True
           Catch ex As Exception
               Throw ex
           End Try

       End Function

       ''' <summary>
       ''' Allows access while the registration service is unavailable. A renewal recorded today
       ''' allows access at once. Otherwise the stored dates are counted: with three or fewer, today
       ''' is recorded and True is returned; with more than three, False is returned. Trace: three
       ''' earlier dates give True and a fourth date is added; any later call then counts four and
       ''' gets False.
       ''' </summary>
       Public Function VerificarAcessoSemDisponibilidade() As Boolean Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.VerificarAcessoSemDisponibilidade
           Try
               'Primeiro verifica se o registro já foi renovado com sucesso hoje no SQL.
               If VerificarRenovacaoHoje() Then
                   Return True
               End If


               Dim ConfGerais As New ConfigGerais
               Dim ConfGeraisInfo As New ConfigGeraisInfo
               Dim NumElemento As Integer

               Dim GerConfig As New GerConfiguracoesUAU

               ConfGeraisInfo = (GerConfig.ConsultarConfigGeraisPorChave("WFlagDataReg", "WFlagDataReg")).GetInfoData

               With ConfGeraisInfo
                   ' With no WFlagDataReg row, the first date is recorded and access is allowed.
                   If Not IsNothing(.Item_cfg) Then
                       Dim DataDeEntrada As String = .Valor_cfg
                       Dim Datum() As String = DataDeEntrada.Split(constDelimitador)
                       For Each ItemDatum As String In Datum
                           If Not ItemDatum = "" Then
                               NumElemento += 1
                           End If
                       Next
                       If NumElemento > 3 Then
                           Return False
                       Else
                           InserirAcessoSemDisponibilidade()
                           Return True
                       End If

                   Else
                       InserirAcessoSemDisponibilidade()
                       Return True
                   End If
               End With
           Catch ex As Exception
               Throw ex
           End Try
       End Function

       ''' <summary>
       ''' Production renewal: the stored key is not sent to the remote service.
       ''' </summary>
       Public Overloads Function RenovarRegistroProducaoAutomaticamente(NomeBD As String) As Talledex.UAU.Comp.SuporteNetSITE_ChaveRegistro._ChavesRegInfo Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.RenovarRegistroProducaoAutomaticamente
           Try
               Return RenovarRegistroBD(NomeBD, "P")
           Catch ex As Exception
               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ex)
           End Try
       End Function

       ''' <summary>
       ''' Test renewal: the locally stored key is sent along with the server values.
       ''' </summary>
       Public Overloads Function RenovarRegistroTesteAutomaticamente(NomeBD As String) As Talledex.UAU.Comp.SuporteNetSITE_ChaveRegistro._ChavesRegInfo Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.RenovarRegistroTesteAutomaticamente
           Try
               Return RenovarRegistroBD(NomeBD, "T")
           Catch ex As Exception
               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ex)
           End Try
       End Function

       ''' <summary>
       ''' Sends the live server values and the database type to the remote service and applies its
       ''' answer locally. It returns the service object, or Nothing when the service returns
       ''' Nothing. In that case nothing is written locally.
       ''' </summary>
       Private Overloads Function RenovarRegistroBD(NomeBD As String, tipoBD As Char) As Talledex.UAU.Comp.SuporteNetSITE_ChaveRegistro._ChavesRegInfo
           Try
               Dim ObjChave As New Talledex.UAU.Comp.ChaveReg
               Dim ObjChaveSite As New SuporteNetSITE_ChaveRegistro._ChavesRegInfo
               Dim _ChaveNova As String = String.Empty
               Dim ChaveNovaSite As SuporteNetSITE_ChaveRegistro._ChavesRegInfo

               ObjChave = CapturarChaveRegistro(NomeBD)
               Dim NumEmp As Integer = ObjChave.NumEmpresa
               ObjChaveSite.NumEmpresa = ObjChave.NumEmpresa
               ObjChaveSite.NomeServidor = ObjChave.NomeServidor
               ObjChaveSite.NomeBancoDados = ObjChave.NomeBancoDados
               ObjChaveSite.DataCriacaoBD = ObjChave.DataCriacao
               ObjChaveSite.TipoBanco = tipoBD
               ObjChaveSite.Status = 1

               ' Only the test type sends the stored key; for "P", _ChaveNova stays String.Empty
               ' when it is passed to the service.
               Select Case tipoBD
                   Case "T"
                       'Se for Teste buscar a chave da empresa e envia para o site para renovar mesmo empresa não registrada no site.
                       Dim gerConfiguracoes As New GerConfiguracoesUAU
                       _ChaveNova = gerConfiguracoes.ConsultarConfigGeraisPorChave("ChaveRegistro", "ChaveRegistro").Valor_cfg
               End Select

               ChaveNovaSite = AtualizacaoAutomatica.SuporteNetSite.RegistroUau().RenovarRegistroAutomaticamente(ObjChaveSite, _ChaveNova)

               If Not IsNothing(ChaveNovaSite) Then
                   ' The service values are copied into ObjChave so that either branch below can
                   ' build a local key from them.
                   ObjChave.NumEmpresa = ChaveNovaSite.NumEmpresa
                   ObjChave.NomeServidor = ChaveNovaSite.NomeServidor
                   ObjChave.NomeBancoDados = ChaveNovaSite.NomeBancoDados
                   ObjChave.DataCriacao = ChaveNovaSite.DataCriacaoBD
                   ObjChave.TipoBanco = ChaveNovaSite.TipoBanco
                   ObjChave.DataExpiracao = ChaveNovaSite.DataExpiracao
                   ObjChave.Status = ChaveNovaSite.Status

                   ' A numeric status other than 1 writes nothing locally;
                   ' RenovarRegistroBDAutomaticamente reads that status from the returned object
                   ' and acts on it.
                   If IsNumeric(ChaveNovaSite.Status) Then
                       If ChaveNovaSite.Status = CStr(1) Then
                           Dim gerConfiguracoes As New GerConfiguracoesUAU
                           Dim _ChaveLocal As String = gerConfiguracoes.ConsultarConfigGeraisPorChave("ChaveRegistro", "ChaveRegistro").Valor_cfg
                           Dim ChaveReg = LerChaveCripto(_ChaveLocal)
                           'Só grava a chave local caso a data da chave do SQL esteja com data de expiração maior que a data da chave do site. 
                           'Isso serve para casos em que é habilitado autenticação via web, entretanto a senha nunca é alterada.
                           'ex banco no sql com expiração em 01/01/2030, banco do site de 01/01/2016. Nesse caso não deve ser executado a renovação. 
                           If CDate(ChaveReg.DataExpiracao).Date < CDate(ChaveNovaSite.DataExpiracao) Then
                               ' The new key is built from the service values copied into
                               ' ObjChave, then saved, and today is recorded as the renewal date,
                               ' which lets VerificarAcessoSemDisponibilidade pass for the rest of
                               ' the day.
                               _ChaveNova = GerarChaveCriptografada(ObjChave)
                               Registrar(_ChaveNova)
                               AtualizarDataRenovacaoRegistro()
                           End If
                       End If
                   Else
                       ' A non-numeric status builds the key with MontarChaveRegistro, saves it
                       ' and records the renewal. It then reads the key back and copies the
                       ' decrypted values into the returned object. Because of that read-back,
                       ' TipoBanco comes back as "Produção" or "Teste", not as a single letter.
                       _ChaveNova = ObjChave.MontarChaveRegistro()
                       ObjChave = LerChaveCripto(_ChaveNova)
                       Registrar(_ChaveNova)
                       AtualizarDataRenovacaoRegistro()
                       GravarNomeEmpresaRegistrada(NumEmp)

                       ChaveNovaSite.NumEmpresa = ObjChave.NumEmpresa
                       ChaveNovaSite.NomeServidor = ObjChave.NomeServidor
                       ChaveNovaSite.NomeBancoDados = ObjChave.NomeBancoDados
                       ChaveNovaSite.DataCriacaoBD = ObjChave.DataCriacao
                       ChaveNovaSite.TipoBanco = ObjChave.TipoBanco
                       ChaveNovaSite.DataExpiracao = ObjChave.DataExpiracao
                       ChaveNovaSite.Status = ObjChave.Status

                   End If

               End If
               Return ChaveNovaSite
           Catch ex As Exception
               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ex)
           End Try
       End Function

       ''' <summary>
       ''' Renews only when the company is not cancelled and a ChaveRegistro row exists. The test or
       ''' production path is chosen from the stored key. For a cancelled company, the result comes
       ''' back with neither message nor status set.
       ''' </summary>
       Public Overloads Function RenovarRegistroBDAutomaticamente(NomeBD As String) As ResultadoRegistro Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.RenovarRegistroBDAutomaticamente
           Dim gerAtualizar As New Talledex.UAU.Comp.AtualizacaoAutomatica.GerAtualizacaoAutomatica
           Dim gerConfig As New Talledex.UAU.Comp.GerConfiguracoesUAU

           Try
               ' A missing company number defaults to -1, and that value is passed to the
               ' cancellation check.
               Dim ncodigoEmpresaTalledex As Integer = gerConfig.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", -1)
               Dim ObjChave As Talledex.UAU.Comp.SuporteNetSITE_ChaveRegistro._ChavesRegInfo = Nothing
               Dim Resultado As New ResultadoRegistro

               If Not gerAtualizar.EmpresaCanceladaNaTalledex(ncodigoEmpresaTalledex) Then
                   If CType(gerConfig.ConsultarConfigGeraisPorChave("ChaveRegistro", "ChaveRegistro"), ConfigGerais).RowCount > 0 Then

                       If VerificarTipoBancoTeste() Then
                           ObjChave = RenovarRegistroTesteAutomaticamente(NomeBD)
                       Else
                           ObjChave = RenovarRegistroProducaoAutomaticamente(NomeBD)
                       End If
                       If IsNothing(ObjChave) Then
                           Resultado.Mensagem = "Não foi permitida a renovação do registro UAU. Para renová-lo é necessário estar registrado."
                       Else
                           ' The raw status is returned as Situacao. Statuses 0, 2 and 3 write an
                           ' empty key value, after which VerificarTipoBancoTeste answers True.
                           ' Statuses 4 and 6 record the renewal time. Statuses 1 and 5 only set a
                           ' message. Any other status leaves the message empty.
                           Resultado.Situacao = ObjChave.Status
                           Select Case ObjChave.Status
                               Case "0"
                                   ' This four-argument GravarConfigGerais belongs to
                                   ' GerConfiguracoesUAU, not to the private three-argument method
                                   ' of this class.
                                   gerConfig.GravarConfigGerais("ChaveRegistro", "ChaveRegistro", "", False)
                                   Resultado.Mensagem = "   Nome do Banco de Dados para Renovação: " & NomeBD & vbCrLf _
                                       & "   - Registro não liberado na Talledex;"

                               Case "1"
                                   Resultado.Mensagem = "   Nome do Banco de Dados para Renovação: " & NomeBD & vbCrLf _
                                       & "   - Registro não expirou para ser renovado - Data de Expiração: " & ObjChave.DataExpiracao
                               Case "2"
                                   gerConfig.GravarConfigGerais("ChaveRegistro", "ChaveRegistro", "", False)
                                   Resultado.Mensagem = "   Nome do Banco de Dados para Renovação: " & NomeBD & vbCrLf _
                                       & "   - Não Registrado, deve realizar o registro primeiro para que seja renovado - Data de Expiração: " & ObjChave.DataExpiracao
                               Case "4", "6"
                                   gerConfig.GravarConfigGerais("UltimaAtualizDados", "RenovaLicenca", Now.ToString, False)
                                   Resultado.Mensagem = "   Nome do Banco de Dados para Renovação: " & NomeBD & vbCrLf _
                                       & "   - Registro liberado/renovado com sucesso!"
                               Case "3"
                                   gerConfig.GravarConfigGerais("ChaveRegistro", "ChaveRegistro", "", False)
                                   Resultado.Mensagem = "   Nome do Banco de Dados para Renovação: " & NomeBD & vbCrLf _
                                       & "   - Registro pertence a outro banco de dados;"
                               Case "5"
                                   Resultado.Mensagem = "   Nome do Banco de Dados para Renovação: " & NomeBD & vbCrLf _
                                       & "   - Registro expirado não foi possível renovar automaticamente devido possuir mais de uma banco de dados de Testes - Data de Expiração: " & ObjChave.DataExpiracao

                           End Select
                       End If
                   Else
                       Resultado.Mensagem = "Não foi permitida a renovação do registro UAU. Para renová-lo é necessário estar registrado."
                   End If
               End If

               Return Resultado
           Catch ex As Exception
               Throw
           End Try

       End Function

       ''' <summary>
       ''' Reports how many offline accesses remain, computed as 4 minus the number of dates in
       ''' WFlagDataReg. Example: "d1--d2" gives 2. A missing row gives 3, while a row with an empty
       ''' value gives 4. The result is not clamped, so more than four stored dates give a negative
       ''' number.
       ''' </summary>
       Public Function ConsultarDiasRestanteRenovacao() As Integer Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.ConsultarDiasRestanteRenovacao
           Try
               Dim ConfGerais As New ConfigGerais
               Dim ConfGeraisInfo As New ConfigGeraisInfo

               Dim GerConfig As New GerConfiguracoesUAU

               ConfGeraisInfo = (GerConfig.ConsultarConfigGeraisPorChave("WFlagDataReg", "WFlagDataReg")).GetInfoData

               With ConfGeraisInfo
                   Dim NumElemento As Integer
                   If Not IsNothing(.Item_cfg) Then
                       Dim DataDeEntrada As String = .Valor_cfg
                       Dim Datum() As String = DataDeEntrada.Split(constDelimitador)
                       For Each ItemDatum As String In Datum
                           If Not ItemDatum = "" Then
                               NumElemento += 1
                           End If
                       Next
                   Else
                       Return 3
                   End If

                   Return 4 - NumElemento
               End With
           Catch ex As Exception
               Throw ex
           End Try
       End Function

       ''' <summary>
       ''' A database counts as test when no key is stored, when the stored value is empty, when the
       ''' key contains the encrypted "T" surrounded by delimiters, or when any exception occurs;
       ''' only a readable key without that segment gives False.
       ''' </summary>
       Public Overloads Function VerificarTipoBancoTeste() As Boolean Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.VerificarTipoBancoTeste

           Try
               Dim ConfigGerais As New GerConfiguracoesUAU
               Dim ConfigGeraisInfo As New ConfigGerais
               ConfigGeraisInfo = (ConfigGerais.ConsultarConfigGeraisPorChave("ChaveRegistro", "ChaveRegistro"))
               If ConfigGeraisInfo.RowCount = 0 OrElse String.IsNullOrEmpty(ConfigGeraisInfo.Valor_cfg) Then
                   Return True
               End If

               Dim objChaveReg As New Comp.ChaveReg
               objChaveReg.TipoBanco = "T"
               ' The lookup below only matches because the stored key carries the type as the same
               ' encrypted text that EncriptarChaveRegistro produces here for "T".
               objChaveReg.EncriptarChaveRegistro()

               If ConfigGeraisInfo.Valor_cfg.Contains(constDelimitador & objChaveReg.TipoBanco & constDelimitador) Then
                   'banco de teste
                   Return True
               End If

               Return False
           Catch ex As Exception
               Return True
           End Try

       End Function

       ''' <summary>
       ''' Reachability probe for the remote registration service: a Discover call that returns
       ''' normally gives True, and any exception gives False.
       ''' </summary>
       Public Function VerificarAcessoWsRegistroUau() As Boolean Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.VerificarAcessoWsRegistroUau
           Try
               AtualizacaoAutomatica.SuporteNetSite.RegistroUau().Discover()

               Return True

           Catch ex As Exception
               Return False
           End Try
       End Function

       ''' <summary>
       ''' Checks the stored-key layout by the position of each non-empty segment. Positions 0
       ''' (company number) and 6 (status) must decrypt to numbers unless the segment is the literal
       ''' "0", and positions 3 (creation date) and 5 (expiry) must decrypt to dates. Other
       ''' positions, missing segments and extra segments are not checked. A failed check throws the
       ''' ErroChaveDigitada registration exception; otherwise the result is True.
       ''' </summary>
       Private Function ValidarChaveRegistro(ByVal ChaveCriptografada As String) As Boolean
           Try
               Dim ChaveDescriptografada As String
               Dim NumDelimitador As Integer = 0
               For Each ChaveSeparada As String In ChaveCriptografada.Split(constDelimitador)
                   If Not ChaveSeparada = "" Then
                       If NumDelimitador = 0 Or NumDelimitador = 6 Then
                           If Not ChaveSeparada = "0" Then
                               ChaveDescriptografada = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                               If Not IsNumeric(ChaveDescriptografada) Then
                                   Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ExceptionRegistroUauFactory.enumTipoError.ErroChaveDigitada, Nothing)
                               End If
                           End If

                       ElseIf NumDelimitador = 3 Or NumDelimitador = 5 Then
                           ChaveDescriptografada = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                           If Not IsDate(ChaveDescriptografada) Then
                               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ExceptionRegistroUauFactory.enumTipoError.ErroChaveDigitada, Nothing)
                           End If
                       End If

                       NumDelimitador += 1
                   End If
               Next
               Return True
           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Checks a typed key, whose layout differs from the stored one: the first non-empty segment
       ''' must decrypt to a date and the next two to numbers. Later segments are ignored. The
       ''' result is either True or an ErroChaveDigitada exception, never False.
       ''' </summary>
       Public Function ValidarChaveRegistroDigitada(ByVal ChaveDigitada As String) As Boolean Implements Seguranca.Interfaces.Gerenciadoras.IGerRegistro.ValidarChaveRegistroDigitada
           Dim ChaveDescriptografada As String
           Dim NumDelimitador As Integer = 0
           For Each ChaveSeparada As String In ChaveDigitada.Split(constDelimitador)
               If Not ChaveSeparada = "" Then
                   Select Case NumDelimitador
                       Case 0
                           ChaveDescriptografada = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                           If Not IsDate(ChaveDescriptografada) Then
                               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ExceptionRegistroUauFactory.enumTipoError.ErroChaveDigitada, Nothing)
                           End If
                       Case 1
                           ChaveDescriptografada = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                           If Not IsNumeric(ChaveDescriptografada) Then
                               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ExceptionRegistroUauFactory.enumTipoError.ErroChaveDigitada, Nothing)
                           End If
                       Case 2
                           ChaveDescriptografada = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                           If Not IsNumeric(ChaveDescriptografada) Then
                               Throw ExceptionRegistroUauFactory.CreateExceptionRegistro(ExceptionRegistroUauFactory.enumTipoError.ErroChaveDigitada, Nothing)
                           End If
                   End Select
                   NumDelimitador += 1
               End If
           Next

           Return True
       End Function

       ''' <summary>
       ''' Asks the remote service for the company name by its number and stores it in
       ''' ConfGeral/WEmpresa; the service is called again on every registration or renewal.
       ''' </summary>
       Private Sub GravarNomeEmpresaRegistrada(ByVal NumEmpresa As String)
           Dim nomeEmpresa = AtualizacaoAutomatica.SuporteNetSite.RegistroUau().BuscaNomeEmpresa(NumEmpresa)
           Me.GravarConfigGerais("ConfGeral", "WEmpresa", nomeEmpresa)
       End Sub

       ''' <summary>
       ''' Collects the values a key is built from. The server name, database name and creation date
       ''' come from master.dbo.sysdatabases, and the company number comes from
       ''' WCodigoEmpresaTalledex, defaulting to 0 when unset. Any failure is rethrown as a new
       ''' exception carrying the original one as its inner exception.
       ''' </summary>
       Private Function CapturarChaveRegistro(NomeBancoDados As String) As ChaveReg
           Dim Sql As String
           Dim conteudoSqlSERVERPROPERTY As String
           Dim conteudoSqlbanco As String
           Dim conteudoSqldata As Date
           Dim NumEmpresa As Integer

           Try
               Dim objSql As New SqlClientEntity
               Dim objConsulta As New UAUADODB.Recordset
               Dim utl As New clsCrypto

               ' Single quotes in the database name are doubled so the name stays inside the SQL
               ' literal. The creation date is converted with style 120 (yyyy-mm-dd hh:mi:ss), so
               ' it does not depend on the server language.
               Sql = "SELECT SERVERPROPERTY('ServerName') AS 'NomeServidor', name AS 'NomeBD', CONVERT(VARCHAR(19), crdate, 120) AS 'DataCriacaoBD' FROM [master].dbo.sysdatabases WHERE name = '" & Replace(NomeBancoDados, "'", "''") & "'"
               Dim rs As UAUADODB.Recordset
               rs = objSql.LoadSqlRecordset(Sql, Nothing, 4)


               'ACM-42069 Os valores do exemplo não estavam vindo corretamente na instalação em inglês 
               'era utilizado as colunas 0 e 1, e o retorno da coluna 0 e 1 vinham com o nome do servidor, por fim sem verificação
               conteudoSqlSERVERPROPERTY = rs.Fields.Item(0).Value
               conteudoSqlbanco = rs.Fields.Item(1).Value
               conteudoSqldata = rs.Fields.Item(2).Value

               'Carrega a empresa do sistema
               Dim objConfigGeraisInfo As New ConfigGeraisInfo
               Dim objConfigGerais As New GerConfiguracoesUAU
               objConfigGeraisInfo = objConfigGerais.ConsultarConfigGeraisPorChave("ConfGeral", "WCodigoEmpresaTalledex").GetInfoData
               If Not IsNothing(objConfigGeraisInfo.Valor_cfg) Then
                   ' The stored text is converted to Integer here; text that is not numeric throws
                   ' and is wrapped by the handler below.
                   NumEmpresa = objConfigGeraisInfo.Valor_cfg
               End If

               Return New ChaveReg(NumEmpresa, conteudoSqlSERVERPROPERTY, conteudoSqlbanco, conteudoSqldata)

           Catch ex As Exception
               Throw New Exception("Ocorreu falha no processo de recuperação do registro", ex)
           End Try
       End Function

       ''' <summary>
       ''' Encrypts the fields of the given object in place, then joins them in the order company
       ''' number, server, database, creation date, type, expiry, status. That is the same order
       ''' LerChaveCripto reads and ValidarChaveRegistro checks.
       ''' </summary>
       Private Function GerarChaveCriptografada(ByVal chaveRegistro As ChaveReg) As String
           Dim Mensagem As String

           Try
               With chaveRegistro
                   .EncriptarChaveRegistro()
                   Mensagem = .NumEmpresa & constDelimitador & .NomeServidor & constDelimitador & .NomeBancoDados & constDelimitador & .DataCriacao & constDelimitador & .TipoBanco & constDelimitador & .DataExpiracao & constDelimitador & .Status
               End With
           Catch ex As Exception
               Throw ex
           End Try

           Return Mensagem
       End Function

       ''' <summary>
       ''' Splits on the delimiter defined by ChaveReg and decrypts each non-empty segment by its
       ''' position. Segment 4 becomes "Produção" when it decrypts to "P" and "Teste" for anything
       ''' else. Segments after the seventh are ignored, and missing ones leave the ChaveReg
       ''' defaults in place.
       ''' </summary>
       Private Function LerChaveCripto(ByVal ChaveCriptografada As String) As ChaveReg
           Try
               Dim ChaveTratada As New ChaveReg
               Dim NumDelimitador As Integer = 0

               For Each ChaveSeparada As String In ChaveCriptografada.Split(ChaveTratada.Delimitador)
                   If Not ChaveSeparada = "" Then
                       With ChaveTratada
                           Select Case NumDelimitador
                               Case 0
                                   .NumEmpresa = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                               Case 1
                                   .NomeServidor = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                               Case 2
                                   .NomeBancoDados = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                               Case 3
                                   .DataCriacao = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                               Case 4
                                   .TipoBanco = IIf(Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada) = "P", "Produção", "Teste")
                               Case 5
                                   .DataExpiracao = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                               Case 6
                                   .Status = Talledex.UAU.Utils.Criptografia.DesCriptografaPortalUAU(ChaveSeparada)
                           End Select
                       End With
                       NumDelimitador += 1
                   End If
               Next

               Return ChaveTratada

           Catch ex As Exception
               Throw
           End Try
       End Function

       ''' <summary>
       ''' Writes today's date as DataUltRenovaReg, updating the row when it exists and inserting it
       ''' otherwise; VerificarRenovacaoHoje reads this value.
       ''' </summary>
       Private Sub AtualizarDataRenovacaoRegistro()
           Try
               Dim ConfGerais As New ConfigGerais
               Dim ConfGeraisInfo As New ConfigGeraisInfo

               Dim GerConfig As New GerConfiguracoesUAU

               ConfGeraisInfo.Item_cfg = "DataUltRenovaReg"
               ConfGeraisInfo.Configuracao_cfg = "DataUltRenovaReg"
               ConfGeraisInfo.Valor_cfg = Now.Date.ToString("dd/MM/yyyy")

               If CType(GerConfig.ConsultarConfigGeraisPorChave("DataUltRenovaReg", "DataUltRenovaReg"), ConfigGerais).RowCount > 0 Then
                   ConfGerais.Alter(ConfGeraisInfo)
               Else
                   ConfGerais.Insert(ConfGeraisInfo)
               End If

           Catch ex As Exception
               Throw ex
           End Try

       End Sub

       ''' <summary>
       ''' True only when DataUltRenovaReg contains today's date in dd/MM/yyyy; a missing row or an
       ''' older date gives False.
       ''' </summary>
       Private Function VerificarRenovacaoHoje() As Boolean
           Try
               Dim ConfGeraisInfo As New ConfigGeraisInfo

               Dim GerConfig As New GerConfiguracoesUAU

               ConfGeraisInfo = (GerConfig.ConsultarConfigGeraisPorChave("DataUltRenovaReg", "DataUltRenovaReg")).GetInfoData

               If Not IsNothing(ConfGeraisInfo.Valor_cfg) Then
                   If ConfGeraisInfo.Valor_cfg.Contains(Now.Date.ToString("dd/MM/yyyy")) Then
                       Return True
                   End If
               End If

               Return False

           Catch ex As Exception
               Throw ex
           End Try
       End Function

       ''' <summary>
       ''' Insert-or-update of one configuration row: the item/configuration pair is looked up
       ''' first, and Alter or Insert is chosen by whether a row came back. Registrar and the
       ''' registration paths depend on this method overwriting an existing value.
       ''' </summary>
       Private Function GravarConfigGerais(ByVal Item As String, ByVal Configuracao As String, ByVal Valor As String) As Boolean
           Try
               Dim GerenciadoraConfigUau As New GerConfiguracoesUAU
               Dim ConfigGerais As New ConfigGeraisInfo
               Dim GerEntConfig As New ConfigGerais

               ConfigGerais.Item_cfg = Item
               ConfigGerais.Configuracao_cfg = Configuracao
               ConfigGerais.Valor_cfg = Valor

               If CType(GerenciadoraConfigUau.ConsultarConfigGeraisPorChave(Item, Configuracao), ConfigGerais).RowCount > 0 Then
                   GerEntConfig.Alter(ConfigGerais)
               Else
                   GerEntConfig.Insert(ConfigGerais)
               End If
           Catch ex As Exception
               Throw ex
           End Try

       End Function


   End Class
