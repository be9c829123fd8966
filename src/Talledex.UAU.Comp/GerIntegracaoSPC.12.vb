' Picks the credit-protection integration settings to use with SPC Brasil or SPC Boa Vista for a
' given company, obra and user, reading candidate configurations one row at a time from an ADO
' recordset. Each row's JSON becomes a DTOInadimplencia, and rows whose company list lacks the
' company are skipped. Base fields are then copied into the service DTO, and an operator is chosen
' from the configuration's operator ids. An operator must be bound to the same company and obra
' and must pass the user check in ValidarUsuarioDoOperador before its credentials are copied. The
' first row that ends up with every required connection field filled is returned; if none does,
' the result is Nothing.
Imports Talledex.UAU.Comp.Integracao.Inadimplencia
Imports Talledex.UAU.Comp.Integracao.Inadimplencia.Extensao
Imports Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Interfaces
Imports System.Data.OleDb
Imports UAUADODB
Imports Talledex.UAU.Comp.WebServiceBaixa
Imports Talledex.UAU.Comp.WebServiceSpcBrasil
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Pagamentos
Imports Talledex.UAU.Seguranca
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Injector.RegraDeNegocio
Imports Talledex.UAU.Injector.Clientes
Imports Talledex.UAU.Pessoas.Services
Imports Talledex.UAU.Cobranca.Services
Imports UAU.Helpers.UtilDownload
Imports Talledex.UAU.Contratos
Imports Talledex.UAU.Tributos
Imports Talledex.UAU.Comp.DTO.Integracao
Imports Talledex.UAU.EmprestimoFolha
Imports Newtonsoft.Json
Imports Talledex.UAU.Dal.Contracts.Dal
Imports Talledex.UAU.Injector
Imports Talledex.UAU.Injector.Repositorio
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Interfaces.Comp
Imports Talledex.UAU.Comp.Integracao.Inadimplencia.Dto
Imports Talledex.UAU.Interfaces.Infra.Criptografia
Imports Talledex.UAU.GestaoArmazenamentos
Imports Talledex.UAU.Dal.Contracts.Repositorios
Imports Talledex.UAU.ConfigInadimplencia.GestaoNegativacao.Extensions
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Contratos.Interfaces.Comp

Partial Public Class GerIntegracaoSPC

    ''' <summary>
    ''' Fills the three ByRef outputs from the operator only when the user qualifies. An empty user
    ''' clears them. An operator with no user list accepts any user holding the CRSPC approval
    ''' permission. Otherwise the login must appear in the operator's Usuarios. When the user does
    ''' not qualify the outputs are left as they came in, so callers start them empty and treat
    ''' empty as rejection.
    ''' </summary>
    Private Sub ValidarUsuarioDoOperador(operadorDTO As DTOInadimplenciaOperador, usuario As String, ByRef operador As String, ByRef codAcesso As String, ByRef senha As String)
        Try
            Dim usuarioOperador = usuario

            Dim gPermissoes = New GerPermissoes
            If String.IsNullOrEmpty(usuarioOperador) Then
                operador = String.Empty
                codAcesso = String.Empty
                senha = String.Empty
            ElseIf operadorDTO.Usuarios Is Nothing OrElse operadorDTO.Usuarios.Count = 0 Then
                Dim permissao = gPermissoes.UsuarioPossuiPermissao(usuarioOperador, "CRSPC", EnumPermissaoUAU.Autorizacao_Aprovacao)
                If permissao.TemPermissao Then
                    operador = operadorDTO.Operador
                    codAcesso = operadorDTO.CodAcesso
                    senha = operadorDTO.Senha
                End If
            ElseIf operadorDTO.Usuarios.Exists(Function(x) x.Login.ToUpper = usuarioOperador.ToUpper) Then
                operador = operadorDTO.Operador
                codAcesso = operadorDTO.CodAcesso
                senha = operadorDTO.Senha
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    '//         //
    '// SPC Brasil    
    '//         //

    Private Class DTOOperadorSpcBoaVista
        ''' <summary>
        ''' Solicitante receives the operator's Operador value, kept alongside its access code and
        ''' password.
        ''' </summary>
        Public Property Solicitante As String
        Public Property CodAcesso As String
        Public Property Senha As String
    End Class

    ''' <summary>
    ''' Scans forward from the recordset's current row and returns on the first complete
    ''' configuration, leaving the cursor on that row, so the caller's recordset is advanced. A row
    ''' is passed over when its JSON cannot be read, when the company is not in its list, when no
    ''' operator qualifies, or when URL, operator or password is still empty. Returns Nothing once
    ''' EOF is reached.
    ''' </summary>
    Private Function PreencheDTOSpcBrasilNovoFormato(ByVal idEmpresa As Int64, ByVal obra As String, ByVal usuario As String, ByVal rsNovoFormato As Recordset) As DTOSpcBrasil

        Try

            While Not rsNovoFormato.EOF

                Dim inadimplenciaDTO = TentarObterConfiguracaoDoRecordset(rsNovoFormato)
                If inadimplenciaDTO Is Nothing Then
                    rsNovoFormato.MoveNext()
                    Continue While
                End If

                If Not EmpresaEstaVinculadaNaConfiguracao(inadimplenciaDTO, idEmpresa) Then
                    rsNovoFormato.MoveNext()
                    Continue While
                End If

                ' Base fields are built before the operator search, so the URL is already in place
                ' for the completeness check below.
                Dim spcBrasilDTO = PreencherDadosBasicosSpcBrasil(inadimplenciaDTO, idEmpresa)

                Dim operadorValido = ObterOperadorValidoParaUsuario(inadimplenciaDTO, idEmpresa, obra, usuario)
                If operadorValido Is Nothing Then
                    rsNovoFormato.MoveNext()
                    Continue While
                End If

                spcBrasilDTO.Operador = operadorValido.Operador
                spcBrasilDTO.Senha = operadorValido.Senha

                ' A row with a valid operator but no URL is skipped rather than returned, so a
                ' later row may still win.
                If ConfiguracaoEstaCompleta(spcBrasilDTO) Then
                    Return spcBrasilDTO
                End If

                rsNovoFormato.MoveNext()

            End While
            Return Nothing

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Any failure while reading or parsing, such as malformed JSON, yields Nothing instead of an
    ''' exception, so one bad row only skips that row. An empty Valor_intc also yields Nothing. The
    ''' record key and active flag come from their own columns and overwrite whatever the JSON held
    ''' for Id and Status.
    ''' </summary>
    Private Function TentarObterConfiguracaoDoRecordset(ByVal rsNovoFormato As Recordset) As DTOInadimplencia
        Try

            If String.IsNullOrEmpty(rsNovoFormato.Fields("Valor_intc").Value) Then Return Nothing

            Dim inadimplenciaDTO = New DTOInadimplencia
            inadimplenciaDTO = JsonConvert.DeserializeObject(Of DTOInadimplencia)(rsNovoFormato.Fields("Valor_intc").Value)
            inadimplenciaDTO.Id = rsNovoFormato.Fields("Num_intc").Value
            inadimplenciaDTO.Status = rsNovoFormato.Fields("Ativo_intc").Value
            Return inadimplenciaDTO

        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' A configuration with no companies, whether the list is Nothing or empty, matches no company.
    ''' </summary>
    Private Function EmpresaEstaVinculadaNaConfiguracao(ByVal inadimplenciaDTO As DTOInadimplencia, ByVal idEmpresa As Int64) As Boolean
        If inadimplenciaDTO.Empresas Is Nothing OrElse inadimplenciaDTO.Empresas.Count = 0 Then Return False
        Return inadimplenciaDTO.Empresas.Exists(Function(x) x.Id = idEmpresa)
    End Function

    ''' <summary>
    ''' TipoDocumento and MotivoBaixa keep the DTO's defaults when absent. Ocorrencia is set to 0
    ''' when absent. When present, its code and description are copied only if the Ocorrencia record
    ''' loads, so an unknown code leaves CodOcorrencia at its default and DescricaoOcorrencia unset.
    ''' </summary>
    Private Function PreencherDadosBasicosSpcBrasil(ByVal inadimplenciaDTO As DTOInadimplencia, ByVal idEmpresa As Int64) As DTOSpcBrasil
        Dim spcBrasilDTO As New DTOSpcBrasil

        spcBrasilDTO.BloqueioEm = inadimplenciaDTO.AplicarBloqueio
        spcBrasilDTO.IdEmpresa = idEmpresa
        spcBrasilDTO.Num_intc = inadimplenciaDTO.Id
        spcBrasilDTO.URL = inadimplenciaDTO.Endereco

        If inadimplenciaDTO.TipoDocumento.HasValue Then
            If inadimplenciaDTO.TipoDocumento.HasValue Then
                spcBrasilDTO.TipoDocumento = inadimplenciaDTO.TipoDocumento.Value
            End If
        End If

        If inadimplenciaDTO.MotivoBaixa.HasValue Then
            If inadimplenciaDTO.MotivoBaixa.HasValue Then
                spcBrasilDTO.MotivoBaixa = inadimplenciaDTO.MotivoBaixa.Value
            End If
        End If

        If inadimplenciaDTO.Ocorrencia.HasValue Then
            If inadimplenciaDTO.Ocorrencia.HasValue Then
                Dim repOcorrencia = New Ocorrencia
                If repOcorrencia.LoadByPrimaryKey(inadimplenciaDTO.Ocorrencia.Value) Then
                    spcBrasilDTO.CodOcorrencia = inadimplenciaDTO.Ocorrencia.Value
                    spcBrasilDTO.DescricaoOcorrencia = repOcorrencia.DefaultView.Fields("Descr_oco").Value
                End If
            End If
        Else
            spcBrasilDTO.CodOcorrencia = 0
        End If

        Return spcBrasilDTO
    End Function

    ''' <summary>
    ''' Only operators tied to this company and obra are tried, and the first one that yields both a
    ''' name and a password wins. The password is returned as ObterOperador reads it, already
    ''' decrypted.
    ''' </summary>
    Private Function ObterOperadorValidoParaUsuario(ByVal inadimplenciaDTO As DTOInadimplencia, ByVal idEmpresa As Int64, ByVal obra As String, ByVal usuario As String) As DTOInadimplenciaOperador
        Try
            ' A missing or empty id list, or ids that resolve to no operator, give Nothing.
            If inadimplenciaDTO.Operadores Is Nothing OrElse inadimplenciaDTO.Operadores.Count = 0 Then Return Nothing

            Dim operadores = CarregarOperadoresDaConfiguracao(inadimplenciaDTO.Operadores)
            If operadores.Count = 0 Then Return Nothing

            ' Operators with a higher linked company code are tried first, and a missing code
            ' counts as 0. For codes 5, Nothing and 2 the order is 5, 2, then Nothing.
            ' OrderByDescending is stable, so ties keep the order of the ids.
            operadores = operadores _
                .OrderByDescending(Function(o) o.CodEmpVinculada.GetValueOrDefault()) _
                .ToList()

            For Each oper In operadores
                ' Binding is checked before the user check, so the permission lookup in
                ' ValidarUsuarioDoOperador only runs for operators bound to this company and obra.
                If OperadorEstaVinculadoAoEmpreendimento(oper, idEmpresa, obra) Then
                    Dim operador = String.Empty
                    Dim senha = String.Empty

                    ' SPC Brasil needs no access code, so String.Empty is passed in that slot and
                    ' whatever comes back is discarded.
                    ValidarUsuarioDoOperador(oper, usuario, operador, String.Empty, senha)

                    If Not String.IsNullOrEmpty(operador) AndAlso Not String.IsNullOrEmpty(senha) Then
                        Return New DTOInadimplenciaOperador With {
                            .Operador = operador,
                            .Senha = senha
                        }
                    End If
                End If
            Next

            Return Nothing

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up each id with ObterOperador in list order, drops ids that return Nothing and adds
    ''' the rest through AddIfNotExists.
    ''' </summary>
    Private Function CarregarOperadoresDaConfiguracao(ByVal listaIdsOperadores As List(Of Integer)) As List(Of DTOInadimplenciaOperador)
        Dim operadores As New List(Of DTOInadimplenciaOperador)
        listaIdsOperadores.ForEach(Sub(x)
                                       Dim oper = ObterOperador(x)
                                       If oper IsNot Nothing Then operadores.AddIfNotExists(oper)
                                   End Sub)
        Return operadores
    End Function

    ''' <summary>
    ''' Requires an entry with the same company and an obra equal by String.Equals, which is
    ''' case-sensitive. An operator with no Empreendimentos is never bound.
    ''' </summary>
    Private Function OperadorEstaVinculadoAoEmpreendimento(ByVal operador As DTOInadimplenciaOperador, ByVal idEmpresa As Int64, ByVal obra As String) As Boolean
        If operador.Empreendimentos Is Nothing Then Return False
        Return operador.Empreendimentos.Any(Function(e) e.Empresa = idEmpresa AndAlso e.Obra.Equals(obra))
    End Function

    ''' <summary>
    ''' Only URL, Operador and Senha decide completeness for SPC Brasil; the other copied fields may
    ''' be empty.
    ''' </summary>
    Private Function ConfiguracaoEstaCompleta(ByVal spcBrasilDTO As DTOSpcBrasil) As Boolean
        Return Not String.IsNullOrEmpty(spcBrasilDTO.URL) AndAlso
               Not String.IsNullOrEmpty(spcBrasilDTO.Operador) AndAlso
               Not String.IsNullOrEmpty(spcBrasilDTO.Senha)
    End Function

    '//   //
    '// SPC    
    '//   //

    Private Function PreencheDTOSpcBoaVistaNovoFormato(ByVal idEmpresa As Int64, ByVal obra As String, ByVal usuario As String, ByVal rsNovoFormato As Recordset) As DTOSpcBoaVista

        Try

            ' Same scan as the SPC Brasil version, with the cursor left on the returned row. The
            ' differences are that the operator must also supply an access code, and completeness
            ' also checks Ip and Porta.
            While Not rsNovoFormato.EOF

                Dim inadimplenciaDTO = TentarObterConfiguracaoDoRecordset(rsNovoFormato)
                If inadimplenciaDTO Is Nothing Then
                    rsNovoFormato.MoveNext()
                    Continue While
                End If

                If Not EmpresaEstaVinculadaNaConfiguracao(inadimplenciaDTO, idEmpresa) Then
                    rsNovoFormato.MoveNext()
                    Continue While
                End If

                Dim spcBoaVistaDTO = PreencherDadosBasicosSpcBoaVista(inadimplenciaDTO, idEmpresa)

                Dim operadorValido = ObterOperadorValidoParaSpcBoaVista(inadimplenciaDTO, idEmpresa, obra, usuario)
                If operadorValido Is Nothing Then
                    rsNovoFormato.MoveNext()
                    Continue While
                End If

                spcBoaVistaDTO.Solicitante = operadorValido.Solicitante
                spcBoaVistaDTO.CodAcesso = operadorValido.CodAcesso
                spcBoaVistaDTO.Senha = operadorValido.Senha

                If ConfiguracaoSpcBoaVistaEstaCompleta(spcBoaVistaDTO) Then
                    Return spcBoaVistaDTO
                End If

                rsNovoFormato.MoveNext()

            End While
            Return Nothing

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Endereco is used as Ip here, while SPC Brasil uses it as URL. Sistema falls back to 0 when
    ''' absent.
    ''' </summary>
    Private Function PreencherDadosBasicosSpcBoaVista(ByVal inadimplenciaDTO As DTOInadimplencia, ByVal idEmpresa As Int64) As DTOSpcBoaVista

        Dim spcBoaVistaDTO As New DTOSpcBoaVista

        Dim servico = FabricaServicos.CriarInstanciaObjeto(Of IIntegracaoService)()

        spcBoaVistaDTO.BloqueioEm = inadimplenciaDTO.AplicarBloqueio
        spcBoaVistaDTO.IdEmpresa = idEmpresa
        spcBoaVistaDTO.Ip = inadimplenciaDTO.Endereco
        spcBoaVistaDTO.Num_intc = inadimplenciaDTO.Id
        spcBoaVistaDTO.Porta = inadimplenciaDTO.Porta

        If inadimplenciaDTO.Sistema.HasValue Then
            If inadimplenciaDTO.Sistema.HasValue Then
                spcBoaVistaDTO.Sistema = inadimplenciaDTO.Sistema.Value
            End If
        Else
            spcBoaVistaDTO.Sistema = 0
        End If

        If inadimplenciaDTO.TipoDocumento.HasValue Then
            If inadimplenciaDTO.TipoDocumento.HasValue Then
                ' The service returns the document type as text, and only the part before the
                ' first hyphen is kept, trimmed, so "X1 - Descricao" becomes "X1". Text without a
                ' hyphen is kept whole after trimming.
                Dim tipoDoc = servico.BuscarTipoDocumentoSPCBoaVistaPorId(inadimplenciaDTO.TipoDocumento.Value).Split("-")
                spcBoaVistaDTO.TipoDocumento = tipoDoc(0).Trim
            End If
        Else
            ' When no type is configured, the code "XX" is used.
            spcBoaVistaDTO.TipoDocumento = "XX"
        End If

        ' As for SPC Brasil, an Ocorrencia that fails to load leaves CodOcorrencia at its default
        ' and no description.
        If inadimplenciaDTO.Ocorrencia.HasValue Then
            If inadimplenciaDTO.Ocorrencia.HasValue Then
                Dim repOcorrencia = New Ocorrencia
                If repOcorrencia.LoadByPrimaryKey(inadimplenciaDTO.Ocorrencia.Value) Then
                    spcBoaVistaDTO.CodOcorrencia = inadimplenciaDTO.Ocorrencia.Value
                    spcBoaVistaDTO.DescricaoOcorrencia = repOcorrencia.DefaultView.Fields("Descr_oco").Value
                End If
            End If
        Else
            spcBoaVistaDTO.CodOcorrencia = 0
        End If

        Return spcBoaVistaDTO
    End Function

    ''' <summary>
    ''' Ordering and binding follow the SPC Brasil search, but Solicitante, CodAcesso and Senha must
    ''' all come back non-empty, and the operator's Operador value becomes the Solicitante. An
    ''' operator missing any of the three does not stop the loop; the next bound operator is tried.
    ''' </summary>
    Private Function ObterOperadorValidoParaSpcBoaVista(ByVal inadimplenciaDTO As DTOInadimplencia, ByVal idEmpresa As Int64, ByVal obra As String, ByVal usuario As String) As DTOOperadorSpcBoaVista
        Try
            If inadimplenciaDTO.Operadores Is Nothing OrElse inadimplenciaDTO.Operadores.Count = 0 Then Return Nothing

            Dim operadores = CarregarOperadoresDaConfiguracao(inadimplenciaDTO.Operadores)
            If operadores.Count = 0 Then Return Nothing

            operadores = operadores _
                .OrderByDescending(Function(o) o.CodEmpVinculada.GetValueOrDefault()) _
                .ToList()

            For Each oper In operadores
                If OperadorEstaVinculadoAoEmpreendimento(oper, idEmpresa, obra) Then
                    Dim solicitante = String.Empty
                    Dim codAcesso = String.Empty
                    Dim senha = String.Empty

                    ValidarUsuarioDoOperador(oper, usuario, solicitante, codAcesso, senha)

                    If Not String.IsNullOrEmpty(solicitante) AndAlso Not String.IsNullOrEmpty(codAcesso) AndAlso Not String.IsNullOrEmpty(senha) Then
                        Return New DTOOperadorSpcBoaVista With {
                            .Solicitante = solicitante,
                            .CodAcesso = codAcesso,
                            .Senha = senha
                        }
                    End If
                End If
            Next

            Return Nothing

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Porta is checked as text. A row missing any of these five values is skipped by the scan, so
    ''' a later row may still be returned.
    ''' </summary>
    Private Function ConfiguracaoSpcBoaVistaEstaCompleta(ByVal spcBoaVistaDTO As DTOSpcBoaVista) As Boolean
        Return Not String.IsNullOrEmpty(spcBoaVistaDTO.Ip) AndAlso
               Not String.IsNullOrEmpty(spcBoaVistaDTO.Porta) AndAlso
               Not String.IsNullOrEmpty(spcBoaVistaDTO.Solicitante) AndAlso
               Not String.IsNullOrEmpty(spcBoaVistaDTO.CodAcesso) AndAlso
               Not String.IsNullOrEmpty(spcBoaVistaDTO.Senha)
    End Function

End Class
