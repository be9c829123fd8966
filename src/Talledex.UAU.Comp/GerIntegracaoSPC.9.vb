' Reads integration settings stored as JSON in the Valor_intc column of IntegracaoConfig rows and
' turns them into DTOs and pop-up lists for callers. Configuration rows deserialize with
' Newtonsoft.Json into DTOInadimplencia, and operator rows deserialize into
' DTOInadimplenciaOperador. A configuration links its operators by holding their row ids in
' Operadores. ObterConfiguracoes and ObterOperadoresDaConfiguracao decide the Exclusivo flag by
' the same company/work rule. WebServiceSpcBrasil decrypts the operator password, attaches a Basic
' Authorization header through an OperationContextScope and returns the client, so calls on it
' must be made on the same thread while that scope is current.
Imports Talledex.UAU.Comp.Integracao.Inadimplencia
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.ServiceModel
Imports System.ServiceModel.Description
Imports System.ServiceModel.Channels
Imports Talledex.UAU.Comp.WebServiceSpcBrasil
Imports System.Runtime.InteropServices
Imports System.Net

Partial Public Class GerIntegracaoSPC
    Implements IDisposable

#Region "Dispose"

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' No resources are released here; disposal only sets disposedValue, so calling Dispose
        ' more than once has no further effect.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        ' Suppressing finalization keeps the garbage collector from queuing the object for a
        ' finalizer after explicit disposal.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

#Region "Interopserviço"


    ''' <summary>
    ''' Returns Nothing when no IntegracaoConfig row has the given primary key. Otherwise the JSON
    ''' in Valor_intc becomes the DTO, with Id taken from Num_intc and null codes normalized: -1 for
    ''' no document type or write-off reason, and 0 for no occurrence.
    ''' </summary>
    Public Function ObterConfiguracao(id As Integer) As DTOInadimplencia
        Dim dtoInadimplencia As New DTOInadimplencia
        Dim rsIntegracaoConfig As New IntegracaoConfig
        Dim rsOcorrencia As New Ocorrencia
        rsIntegracaoConfig.LoadByPrimaryKey(id)

        If (rsIntegracaoConfig.DefaultView.EOF) Or (rsIntegracaoConfig Is Nothing) Then
            dtoInadimplencia = Nothing
        Else
            'buscando configurações antigas
            dtoInadimplencia = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOInadimplencia)(rsIntegracaoConfig.DefaultView.Fields("Valor_intc").Value)
            dtoInadimplencia.Id = rsIntegracaoConfig.Num_intc
            ' A null value means not configured and becomes -1, while a present value is kept:
            ' JSON without TipoDocumento yields -1, and JSON with 3 keeps 3.
            If dtoInadimplencia.TipoDocumento Is Nothing Then dtoInadimplencia.TipoDocumento = -1 Else dtoInadimplencia.TipoDocumento = IIf(dtoInadimplencia.TipoDocumento.HasValue, dtoInadimplencia.TipoDocumento.Value, -1)
            If dtoInadimplencia.MotivoBaixa Is Nothing Then dtoInadimplencia.MotivoBaixa = -1 Else dtoInadimplencia.MotivoBaixa = IIf(dtoInadimplencia.MotivoBaixa.HasValue, dtoInadimplencia.MotivoBaixa.Value, -1)
            If dtoInadimplencia.Ocorrencia Is Nothing Then
                dtoInadimplencia.Ocorrencia = 0
            Else
                ' Only positive occurrence codes are looked up; zero or negative values stay as
                ' they are. When the Ocorrencia row is missing the code is reset to 0, so callers
                ' never hold a code without a description; when the row is found, Descr_oco fills
                ' DescOcorrencia.
                If dtoInadimplencia.Ocorrencia > 0 Then
                    rsOcorrencia.LoadByPrimaryKey(dtoInadimplencia.Ocorrencia)
                    If rsOcorrencia Is Nothing Then
                        dtoInadimplencia.Ocorrencia = 0
                    Else
                        If rsOcorrencia.DefaultView.EOF Then
                            dtoInadimplencia.Ocorrencia = 0
                        Else
                            dtoInadimplencia.DescOcorrencia = rsOcorrencia.DefaultView.Fields("Descr_oco").Value
                        End If
                    End If
                End If
            End If
        End If
        Return dtoInadimplencia
    End Function
    ''' <summary>
    ''' Lists every configuration of the given integration type as pop-up entries sorted by
    ''' Num_intc, marking Exclusivo when one of its operators is tied to the given company and work.
    ''' Matching is skipped, leaving Exclusivo unset, when idEmpresa is 0 or less or obra is empty.
    ''' </summary>
    Public Function ObterConfiguracoes(integracao As String, ByVal idEmpresa As Integer, ByVal obra As String) As InadimplenciaPopUp()


        Dim dtoInadimplencia As New DTOInadimplencia
        Dim dtoInadimplenciaOperador As DTOInadimplenciaOperador
        Dim rsIntegracaoConfig As Recordset = New RecordsetClass
        Dim listaConfigPopUp As New List(Of InadimplenciaPopUp)


        Try
            ' When no row exists in the new format, the integration service converts the stored
            ' settings and the query runs once more; if it is still empty the result is an empty
            ' array.
            rsIntegracaoConfig = BuscarIntegracaoInadimplenciaNovoFormato(integracao)
            If rsIntegracaoConfig.EOF Then
                Dim serviceIntegracao = Injector.Clientes.FabricaServicos.CriarInstanciaObjeto(Of ConfigInadimplencia.GestaoNegativacao.Interfaces.IIntegracaoService)()
                serviceIntegracao.AtualizarConfiguracoesNovoFormato()
                rsIntegracaoConfig = BuscarIntegracaoInadimplenciaNovoFormato(integracao)
            End If


            While Not rsIntegracaoConfig.EOF
                Dim inadimplenciaPopUp = New InadimplenciaPopUp()
                dtoInadimplencia = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOInadimplencia)(rsIntegracaoConfig.Fields("Valor_intc").Value)
                If dtoInadimplencia.Operadores IsNot Nothing AndAlso dtoInadimplencia.Operadores.Count > 0 _
                    AndAlso idEmpresa > 0 AndAlso Not String.IsNullOrEmpty(obra) Then

                    Dim exclusivo As Boolean = False
                    ' Every operator is checked with no early exit; once any one sets Exclusivo it
                    ' stays True for that entry.
                    For Each iOperador As Integer In dtoInadimplencia.Operadores
                        dtoInadimplenciaOperador = New DTOInadimplenciaOperador()
                        dtoInadimplenciaOperador = ObterOperador(iOperador)
                        ' An operator with no linked company (null or 0) is exclusive when one of
                        ' its Empreendimentos matches company and work. With a linked company, any
                        ' listed Empreendimentos must match, and only when there are none does the
                        ' linked company alone decide. Example: CodEmpVinculada 5, no
                        ' Empreendimentos and idEmpresa 5 gives True; with Empreendimentos [(5,
                        ' "A")] and obra "B" it gives False.
                        If Not dtoInadimplenciaOperador.CodEmpVinculada.HasValue OrElse dtoInadimplenciaOperador.CodEmpVinculada = 0 Then
                            If (dtoInadimplenciaOperador.Empreendimentos IsNot Nothing AndAlso dtoInadimplenciaOperador.Empreendimentos.Any(Function(emp) emp.Empresa = idEmpresa AndAlso emp.Obra = obra)) Then
                                inadimplenciaPopUp.Exclusivo = True
                            End If
                        Else
                            If dtoInadimplenciaOperador.Empreendimentos IsNot Nothing AndAlso dtoInadimplenciaOperador.Empreendimentos.Any Then

                                If dtoInadimplenciaOperador.Empreendimentos.Any(Function(emp) emp.Empresa = idEmpresa AndAlso emp.Obra = obra) Then
                                    inadimplenciaPopUp.Exclusivo = True
                                End If
                            Else
                                If dtoInadimplenciaOperador.CodEmpVinculada.Value = idEmpresa Then
                                    inadimplenciaPopUp.Exclusivo = True
                                End If
                            End If
                        End If
                    Next
                End If

                inadimplenciaPopUp.Id = rsIntegracaoConfig.Fields("Num_intc").Value
                ' Descricao must be present in the JSON, because ToUpper on a null description
                ' throws.
                inadimplenciaPopUp.Descricao = dtoInadimplencia.Descricao.ToUpper
                listaConfigPopUp.Add(inadimplenciaPopUp)
                rsIntegracaoConfig.MoveNext()
            End While
            Return listaConfigPopUp.OrderBy(Function(x) x.Id).ToArray

        Catch ex As Exception
            ' Throw without an argument rethrows the exception with its original stack trace.
            Throw

        End Try


    End Function

    ''' <summary>
    ''' Returns the ids of the configuration's companies as a comma-separated string, or an empty
    ''' string when the row is missing or its company list is null or empty.
    ''' </summary>
    Public Function ObterEmpresasDaConfiguracao(id As Integer) As String
        Dim dtoInadimplencia As New DTOInadimplencia
        Dim rsIntegracaoConfig As New IntegracaoConfig
        Dim listaEmpresaConfig As String = String.Empty
        Try
            rsIntegracaoConfig.LoadByPrimaryKey(id)

            If (rsIntegracaoConfig Is Nothing) OrElse rsIntegracaoConfig.DefaultView.EOF Then
                listaEmpresaConfig = ""
            Else
                'buscando configurações antigas
                dtoInadimplencia = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOInadimplencia)(rsIntegracaoConfig.DefaultView.Fields("Valor_intc").Value)

                If (dtoInadimplencia.Empresas Is Nothing OrElse dtoInadimplencia.Empresas.Count = 0) Then
                    listaEmpresaConfig = ""
                Else
                    For Each configEmp In dtoInadimplencia.Empresas
                        ' Each id is appended with a trailing comma and the last comma is trimmed
                        ' afterwards: ids 1, 3 and 7 build "1,3,7," and return "1,3,7".
                        listaEmpresaConfig = listaEmpresaConfig & configEmp.Id & ","
                    Next
                    If Not String.IsNullOrEmpty(listaEmpresaConfig) Then
                        listaEmpresaConfig = listaEmpresaConfig.Substring(0, Len(listaEmpresaConfig) - 1)
                    End If
                End If

            End If

            Return listaEmpresaConfig
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the operators of configuration id that the given user may use, sorted by operator id,
    ''' each flagged Exclusivo by the same company/work rule as ObterConfiguracoes, here without the
    ''' check on positive company or non-empty work.
    ''' </summary>
    Public Function ObterOperadoresDaConfiguracao(id As Integer, empresa As Integer, obra As String, usuario As String) As InadimplenciaPopUp()
        Dim dtoInadimplencia As New DTOInadimplencia
        Dim dtoInadimplenciaOperador As New DTOInadimplenciaOperador
        Dim rsIntegracaoConfig As New IntegracaoConfig
        Dim rsOperadoresConfig As New IntegracaoConfig
        Dim listaOperadorConfig As New List(Of InadimplenciaPopUp)
        Dim operador As Integer
        Dim rgPermissao As New GerPermissoes

        Try
            rsIntegracaoConfig.LoadByPrimaryKey(id) 'carrega a configuração que contém os id's dos operadores 

            If rsIntegracaoConfig IsNot Nothing AndAlso Not rsIntegracaoConfig.DefaultView.EOF Then
                dtoInadimplencia = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOInadimplencia)(rsIntegracaoConfig.DefaultView.Fields("Valor_intc").Value)
                ' A configuration without Operadores yields no iterations. The same
                ' IntegracaoConfig object is reloaded for each operator id, and ids with no row
                ' are skipped.
                For Each operador In If(dtoInadimplencia.Operadores, Enumerable.Empty(Of Integer)())
                    rsOperadoresConfig.LoadByPrimaryKey(operador) 'carrega a configuração dos operadores
                    If Not rsOperadoresConfig.DefaultView.EOF Then
                        dtoInadimplenciaOperador = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOInadimplenciaOperador)(rsOperadoresConfig.DefaultView.Fields("Valor_intc").Value)
                        Dim inadimplenciaPop = New InadimplenciaPopUp()
                        'Verificação para retornar apenas os operadores que possuem o usuário indicado
                        If (dtoInadimplenciaOperador.Usuarios Is Nothing OrElse dtoInadimplenciaOperador.Usuarios.Count = 0) AndAlso rgPermissao.UsuarioPossuiPermissao(usuario, "CRSPC", EnumPermissaoUAU.Autorizacao_Aprovacao).TemPermissao Then
                            With inadimplenciaPop
                                .Id = operador
                                .Descricao = dtoInadimplenciaOperador.Operador.ToUpper
                                If Not dtoInadimplenciaOperador.CodEmpVinculada.HasValue OrElse dtoInadimplenciaOperador.CodEmpVinculada.Value = 0 Then
                                    If (dtoInadimplenciaOperador.Empreendimentos IsNot Nothing AndAlso dtoInadimplenciaOperador.Empreendimentos.Any(Function(emp) emp.Empresa = empresa AndAlso emp.Obra = obra)) Then
                                        .Exclusivo = True
                                    End If
                                Else
                                    If (dtoInadimplenciaOperador.Empreendimentos IsNot Nothing AndAlso dtoInadimplenciaOperador.Empreendimentos.Any) Then

                                        If dtoInadimplenciaOperador.Empreendimentos.Any(Function(emp) emp.Empresa = empresa AndAlso emp.Obra = obra) Then
                                            .Exclusivo = True
                                        End If
                                    Else
                                        If dtoInadimplenciaOperador.CodEmpVinculada.Value = empresa Then
                                            .Exclusivo = True
                                        End If

                                    End If

                                End If
                            End With
                        ElseIf (dtoInadimplenciaOperador.Usuarios IsNot Nothing AndAlso dtoInadimplenciaOperador.Usuarios.Any(Function(user) user.Login = usuario)) Then

                            With inadimplenciaPop
                                .Id = operador
                                .Descricao = dtoInadimplenciaOperador.Operador.ToUpper
                                If Not dtoInadimplenciaOperador.CodEmpVinculada.HasValue OrElse dtoInadimplenciaOperador.CodEmpVinculada.Value = 0 Then
                                    If (dtoInadimplenciaOperador.Empreendimentos IsNot Nothing AndAlso dtoInadimplenciaOperador.Empreendimentos.Any(Function(emp) emp.Empresa = empresa AndAlso emp.Obra = obra)) Then
                                        .Exclusivo = True
                                    End If
                                Else
                                    If (dtoInadimplenciaOperador.Empreendimentos IsNot Nothing AndAlso dtoInadimplenciaOperador.Empreendimentos.Any) Then

                                        If dtoInadimplenciaOperador.Empreendimentos.Any(Function(emp) emp.Empresa = empresa AndAlso emp.Obra = obra) Then
                                            .Exclusivo = True
                                        End If
                                    Else
                                        If dtoInadimplenciaOperador.CodEmpVinculada.Value = empresa Then
                                            .Exclusivo = True
                                        End If

                                    End If

                                End If
                            End With

                        End If

                        ' Entries that matched neither branch never had Id set, so this test drops
                        ' them; it relies on a new InadimplenciaPopUp starting with a non-positive
                        ' Id.
                        If inadimplenciaPop.Id > 0 Then
                            listaOperadorConfig.Add(inadimplenciaPop)
                        End If

                        rsOperadoresConfig.MoveNext()
                    End If

                Next

            End If

            Return listaOperadorConfig.OrderBy(Function(x) x.Id).ToArray()
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Scans the recordset for the first row whose JSON lists idEmpresa among its Empresas and maps
    ''' it into a DTOSerasa, skipping rows with empty Valor_intc or no companies. The caller's
    ''' cursor is left on the matching row, or at EOF when nothing matches, in which case the result
    ''' is a DTOSerasa holding only default values.
    ''' </summary>
    Private Function PreencheDTOSerasaNovoFormato(ByVal idEmpresa As Long, ByVal rsNovoFormato As Recordset) As DTOSerasa

        Try
            Dim dtoInadimplencia As New DTOInadimplencia
            Dim dtoSerasa As New DTOSerasa
            While Not rsNovoFormato.EOF
                If String.IsNullOrEmpty(rsNovoFormato.Fields("Valor_intc").Value) Then
                    rsNovoFormato.MoveNext()
                    Continue While
                End If
                dtoSerasa = New DTOSerasa
                dtoInadimplencia = New DTOInadimplencia
                dtoInadimplencia = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOInadimplencia)(rsNovoFormato.Fields("Valor_intc").Value)

                dtoInadimplencia.Id = rsNovoFormato.Fields("Num_intc").Value
                dtoInadimplencia.Status = rsNovoFormato.Fields("Ativo_intc").Value

                If dtoInadimplencia.Empresas Is Nothing Then
                    rsNovoFormato.MoveNext()
                    Continue While
                Else
                    If dtoInadimplencia.Empresas.Count = 0 Then
                        rsNovoFormato.MoveNext()
                        Continue While
                    End If
                End If

                If dtoInadimplencia.Empresas.Exists(Function(emp) emp.Id = idEmpresa) Then
                    dtoSerasa.AplicarBloqueio = dtoInadimplencia.AplicarBloqueio
                    dtoSerasa.IdEmpresa = idEmpresa
                    If dtoInadimplencia.TipoComunicado IsNot Nothing Then
                        ' TipoComunicado, TipoDocumento (stored as Natureza) and MotivoBaixa are
                        ' copied only when set; otherwise the DTOSerasa defaults remain.
                        If dtoInadimplencia.TipoComunicado IsNot Nothing Then dtoSerasa.TipoComunicado = CInt(dtoInadimplencia.TipoComunicado)
                    End If

                    If dtoInadimplencia.TipoDocumento IsNot Nothing Then
                        If dtoInadimplencia.TipoDocumento IsNot Nothing Then dtoSerasa.Natureza = dtoInadimplencia.TipoDocumento
                    End If

                    If dtoInadimplencia.MotivoBaixa IsNot Nothing Then
                        If dtoInadimplencia.MotivoBaixa IsNot Nothing Then dtoSerasa.MotivoBaixa = dtoInadimplencia.MotivoBaixa
                    End If

                    ' A missing occurrence becomes an empty string rather than being left unset.
                    If dtoInadimplencia.Ocorrencia Is Nothing Then
                        dtoSerasa.Ocorrencia = String.Empty
                    Else
                        If dtoInadimplencia.Ocorrencia Is Nothing Then
                            dtoSerasa.Ocorrencia = String.Empty
                        Else
                            dtoSerasa.Ocorrencia = dtoInadimplencia.Ocorrencia
                        End If

                    End If
                    ' Leaving at the first match means that when several configurations share a
                    ' company, the earliest row in recordset order wins.
                    Exit While
                Else
                    rsNovoFormato.MoveNext()
                End If

            End While

            Return dtoSerasa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Tells whether any operator configuration row lists the given login among its users.
    ''' </summary>
    Public Function UsuarioVinculadoEmOperador(usuario As String) As Boolean
        Dim rsIntegracaoConfig As New IntegracaoConfig
        Dim strSQL As String
        Dim rsOperadoresConfig As Recordset = New RecordsetClass

        ' Without wildcards this LIKE matches the key text itself, selecting every operator
        ' configuration row.
        strSQL = "SELECT * FROM IntegracaoConfig WHERE Configuracao_intc LIKE 'CFG-NEGATIVACAO-OP'"

        rsOperadoresConfig = rsIntegracaoConfig.LoadSqlRecordset(strSQL, Nothing, CommandTypeEnum.adCmdStoredProc)

        While (Not rsOperadoresConfig.EOF)
            Dim dtoInadimplenciaOperador As New DTOInadimplenciaOperador
            dtoInadimplenciaOperador = Newtonsoft.Json.JsonConvert.DeserializeObject(Of DTOInadimplenciaOperador)(rsOperadoresConfig.Fields("Valor_intc").Value)

            If (dtoInadimplenciaOperador.Usuarios Is Nothing OrElse dtoInadimplenciaOperador.Usuarios.Count = 0) Then
                rsOperadoresConfig.MoveNext()
                Continue While
            End If

            ' True as soon as any operator record lists this login; operators with no users
            ' never count.
            If dtoInadimplenciaOperador.Usuarios.Any(Function(user) user.Login = usuario) Then
                Return True
            End If


            rsOperadoresConfig.MoveNext()
        End While

        ' Reached when the query returns no rows or when no operator lists the login.
        Return False




    End Function

#End Region


    ''' <summary>
    ''' Builds a SOAP client for the SPC Brasil service over HTTPS with Basic authentication, using
    ''' the URL, operator and password in integracao.
    ''' </summary>
    Public Shared Function WebServiceSpcBrasil(integracao As ParametrosIntegracaoSpcBrasil) As SpcWebServiceClient

        Dim usuarioSenha As String
        Dim senha As String
        Dim basicBinding As New System.ServiceModel.BasicHttpBinding()
        Dim urlServico As New System.ServiceModel.EndpointAddress(integracao.url)
        Dim uauGerSeguranca As New GerSeguranca

        ' The stored password goes through AES decryption here; a null or empty one gives an empty
        ' password, so the credentials take the form "operador:".
        If Not String.IsNullOrEmpty(integracao.senha) Then _
            senha = uauGerSeguranca.DesCriptografarSenhaAES(integracao.senha) Else senha = String.Empty

        ' Example: operator "op1" and password "x" form "op1:x", whose Base64 text is placed after
        ' "Basic " in the Authorization header.
        usuarioSenha = String.Format("{0}:{1}", integracao.operador, senha)
        usuarioSenha = MetodosGerais.ConverterToBase64(usuarioSenha)

        ' This sets TLS 1.2 on the process-wide ServicePointManager, so it affects every later
        ' HTTP connection in the application, not only this client.
        System.Net.ServicePointManager.SecurityProtocol = SecurityProtocolType.Tls12

        ' Transport mode requires an https URL; an http address makes WCF reject the binding when
        ' the channel is built.
        basicBinding.Security.Mode = ServiceModel.BasicHttpSecurityMode.Transport
        Dim client As New SpcWebServiceClient(basicBinding, urlServico)
        ' The scope makes the client's channel the current OperationContext on this thread and is
        ' not disposed. The header set below therefore travels with calls made on this thread
        ' while the scope stays current, and a scope opened later on the same thread replaces it.
        Dim scope As New OperationContextScope(client.InnerChannel)
        Dim httpRequestProperty As Object = New ServiceModel.Channels.HttpRequestMessageProperty()
        httpRequestProperty.Headers("Authorization") = "Basic " + usuarioSenha
        ServiceModel.OperationContext.Current.OutgoingMessageProperties(ServiceModel.Channels.HttpRequestMessageProperty.Name) = httpRequestProperty

        Return client


    End Function

    ''' <summary>
    ''' Copies URL, operator and password from the DTO into integration parameters, or returns
    ''' Nothing for a null DTO. The password is copied unchanged, and WebServiceSpcBrasil later runs
    ''' it through AES decryption.
    ''' </summary>
    Private Function BuscarConfiguracaoIntegracaoSpcBrasil(oConfig As DTOSpcBrasil) As ParametrosIntegracaoSpcBrasil

        Dim rgConfig As New GerConfiguracoesUAU
        Dim integracao As New ParametrosIntegracaoSpcBrasil
        Dim rgConfigEmpresaInfo As New ConfigEmpresasInfo
        Try
            If oConfig Is Nothing Then
                integracao = Nothing
                Return integracao
            End If
            integracao.url = oConfig.URL
            integracao.operador = oConfig.Operador
            integracao.senha = oConfig.Senha
            Return integracao
        Catch ex As Exception
            Throw ex
        End Try


    End Function

#Region "Consulta de SPC/Obter Status"


#End Region
End Class
