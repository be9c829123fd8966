' Saves and validates employee absence records. GravarAfastamento is the entry point. It stamps
' the audit fields and turns empty values into NULL through ValidarDados. It then refuses the save
' if another absence is linked to this one, reads the stored row to choose between insert and
' update, and checks the matching "FLFICHAREG" permission. On update, a change of start date,
' return date or motive runs the vacation-loss and later-absence checks first; the post-write
' vacation checks follow the write. The other public validators return a ResultadoExecucao that
' collects messages, and AnoAquisitivoPerda finds the acquisition year a vacation-right loss
' should fall on.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio.General
Imports Talledex.UAU.Comp.General
Imports Talledex.UAU.Comp.AssMedica
Imports ADODB
Imports System.Data.SqlClient

<ComClass()>
Partial Public Class GerLicFunc

    ''' <summary>
    ''' Motive catalog used by ValidarMotivoAfastamento for its eSocial codes;
    ''' ValidaControlesAfastamentoVinculado creates its own local instance for the SEFIP codes
    ''' instead.
    ''' </summary>
    Private EnumMotivoAfastamento As New EnMotivoAfastamento()

    Public ReadOnly Property TiposEventoDoAfastamento As String()
        Get
            ' A new array is built on every read, so a caller that changes its copy does not
            ' affect later reads.
            Return New String() {"INICIO", "ENCERRAMENTO", "COMPLETO"}
        End Get
    End Property


    ''' <summary>
    ''' Returns a failed result with messages for validation or permission problems and rethrows
    ''' exceptions. infoAfastamento is changed in place (audit fields, NULLs). novoRegistro comes
    ''' back True only when the insert branch ran. infoAfastamentoOriginal is read only on the
    ''' update branch, to detect changed dates or motive.
    ''' </summary>
    Public Function GravarAfastamento(ByVal infoAfastamento As LicFuncInfo, ByVal infoAfastamentoOriginal As LicFuncInfo, usuarioLogado As String, ByRef novoRegistro As Boolean) As ResultadoExecucao
        Try
            Dim repLicFunc As LicFunc = New LicFunc()
            Dim repLicFuncValidacao As LicFunc = New LicFunc()

            Dim resultadoGravacao As ResultadoExecucao = New ResultadoExecucao()
            Dim resultadoConsultaBanco As ResultadoExecucao = New ResultadoExecucao()
            Dim resultadoExecutar As ResultadoExecucao = New ResultadoExecucao()
            Dim resultado As ResultadoExecucao = Nothing

            Dim gerenciadorPermissoes As GerPermissoes = New GerPermissoes()
            Dim validadePermissao As Seguranca.ValidadePermissao = New Seguranca.ValidadePermissao()

            ' The stamps are set before any comparison. AlterouSomenteComplementoDoAfastamento
            ' lists DataAlt_LF and UsrAlt_LF among its column names, so the stamps are handled the
            ' same way as the complement fields.
            infoAfastamento.DataAlt_LF = DateTime.Now
            infoAfastamento.UsrAlt_LF = usuarioLogado
            ' Reset first so every early return, including permission or validation failures,
            ' leaves the caller with False.
            novoRegistro = False

            ' In the code shown ValidarDados only normalizes columns and always reports success,
            ' so this step does not stop the save.
            resultadoGravacao = ValidarDados(infoAfastamento)

            If resultadoGravacao.Sucesso Then
                ' False tells the linked-absence check that this is a save, not a delete. A linked
                ' record then blocks the save only when AlterouSomenteComplementoDoAfastamento
                ' returns True.
                resultadoGravacao = ValidaDadosAfastamentoVinculado(infoAfastamento, False)
            End If

            If resultadoGravacao.Sucesso Then
                ' The looked-up row decides insert versus update by RowCount. It also supplies the
                ' stored NumMot_LF that is compared at the update step below.
                repLicFuncValidacao = ExisteAfastamento(infoAfastamento.NumCapRH_LF, infoAfastamento.Num_LF)

                resultadoConsultaBanco.Sucesso = False
                If (repLicFuncValidacao.RowCount > 0) Then
                    resultadoConsultaBanco.Sucesso = True
                End If

                If Not resultadoConsultaBanco.Sucesso Then
                    ' New record: the inclusion right is required. Without it the permission
                    ' message is appended, Sucesso becomes False and nothing is written.
                    validadePermissao = gerenciadorPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLFICHAREG", EnumPermissaoUAU.Inclusao)
                    If validadePermissao.TemPermissao Then
                        InserirAfastamento(infoAfastamento)
                        novoRegistro = True
                    Else
                        resultadoGravacao.AddMensagem(validadePermissao.MensValidacao)
                        resultadoGravacao.Sucesso = False
                    End If
                Else
                    ' Existing record: the alteration right is required instead; denial is handled
                    ' the same way as for inclusion.
                    validadePermissao = gerenciadorPermissoes.UsuarioPossuiPermissao(usuarioLogado, "FLFICHAREG", EnumPermissaoUAU.Alteracao)
                    If validadePermissao.TemPermissao Then
                        ' Values are compared through GetValueColumn, so a change from NULL to a
                        ' date also counts. Only start date, return date or motive changes trigger
                        ' the two checks below. Either failure returns its message before anything
                        ' is written.
                        If infoAfastamento.GetValueColumn("DataIni_LF") <> infoAfastamentoOriginal.GetValueColumn("DataIni_LF") OrElse
                           infoAfastamento.GetValueColumn("DataRet_LF") <> infoAfastamentoOriginal.GetValueColumn("DataRet_LF") OrElse
                           infoAfastamento.NumMot_LF <> infoAfastamentoOriginal.NumMot_LF Then

                            resultado = ValidaPerdaDeFeriasEfetivada(infoAfastamento, infoAfastamentoOriginal, usuarioLogado, False)
                            If (Not resultado.Sucesso) Then
                                resultadoGravacao.Sucesso = False
                                resultadoGravacao.Mensagem = resultado.Mensagem
                                Return resultadoGravacao
                            End If

                            resultado = ValidaSeExisteAfastamentoPosterior(infoAfastamento, infoAfastamentoOriginal)
                            If (Not resultado.Sucesso) Then
                                resultadoGravacao.Sucesso = False
                                resultadoGravacao.Mensagem = resultado.Mensagem
                                Return resultadoGravacao
                            End If
                        End If

                        ' The comparison is against the motive now stored in the database
                        ' (repLicFuncValidacao), not against infoAfastamentoOriginal. A changed
                        ' motive goes through AlteracaoManualSemParamentroDeAfastamento instead of
                        ' the plain update.
                        If repLicFuncValidacao.NumMot_LF = infoAfastamento.NumMot_LF Then
                            AlterarAfastamento(infoAfastamento)
                        Else
                            AlteracaoManualSemParamentroDeAfastamento(infoAfastamento)
                        End If

                        ' These two steps run after the row was written by one of the calls above.
                        ' This method issues no rollback, so a failure here is returned as an
                        ' error with the write already made.
                        resultado = ValidaPerdaDeFeriasNaoEfetivada(infoAfastamento, infoAfastamentoOriginal)
                        If (Not resultado.Sucesso) Then
                            resultadoGravacao.Sucesso = False
                            resultadoGravacao.Mensagem = resultado.Mensagem
                            Return resultadoGravacao
                        End If

                        Dim resultadoGravaPerdaDireitoFerias = GravaPerdaDireitoFerias(infoAfastamento, infoAfastamentoOriginal, usuarioLogado)
                        If (Not resultadoGravaPerdaDireitoFerias.Sucesso) Then
                            resultadoGravacao.Sucesso = False
                            resultadoGravacao.Mensagem = resultadoGravaPerdaDireitoFerias.Mensagem
                            Return resultadoGravacao
                        End If

                        novoRegistro = False
                    Else
                        resultadoGravacao.AddMensagem(validadePermissao.MensValidacao)
                        resultadoGravacao.Sucesso = False
                    End If
                End If
            End If

            Return resultadoGravacao

        Catch ex As Exception
            ' Bare Throw rethrows the same exception with its original stack trace.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Makes sure unset values reach the database as NULL. A date column that is null or equals the
    ''' midnight literal is set to NULL. An empty UFCRM_LF or CRM_LF string becomes NULL too.
    ''' </summary>
    Public Function ValidarDados(ByVal infoAfastamento As LicFuncInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()

        Try
            resultado.Sucesso = True

            With infoAfastamento
                If .IsColumnNull("DataAltMot_LF") OrElse .DataAltMot_LF = "#12:00:00 AM#" Then .SetColumnNull("DataAltMot_LF")
                If .IsColumnNull("DataAnoAqFer_LF") OrElse .DataAnoAqFer_LF = "#12:00:00 AM#" Then .SetColumnNull("DataAnoAqFer_LF")
                If .IsColumnNull("DataIni_LF") OrElse .DataIni_LF = "#12:00:00 AM#" Then .SetColumnNull("DataIni_LF")
                If .IsColumnNull("DataRet_LF") OrElse .DataRet_LF = "#12:00:00 AM#" Then .SetColumnNull("DataRet_LF")
                If .IsColumnNull("InicioEstab_LF") OrElse .InicioEstab_LF = "#12:00:00 AM#" Then .SetColumnNull("InicioEstab_LF")
                If .IsColumnNull("TerminoEstab_LF") OrElse .TerminoEstab_LF = "#12:00:00 AM#" Then .SetColumnNull("TerminoEstab_LF")

                If .IsColumnNull("NumFer_LF") Then .SetColumnNull("NumFer_LF")
                ' ValidarMotivoAfastamento tests CRM_LF with IsColumnNull, so an empty CRM only
                ' counts as unfilled once it has been turned into NULL here.
                If .IsColumnNull("UFCRM_LF") OrElse .UFCRM_LF = "" Then .SetColumnNull("UFCRM_LF")
                If .IsColumnNull("CRM_LF") OrElse .CRM_LF = "" Then .SetColumnNull("CRM_LF")
            End With

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks for an absence whose link points at this one. With the default exclusaoAfastamento
    ''' True (delete), any linked row produces the error. On save (False) the error appears only
    ''' when AlterouSomenteComplementoDoAfastamento returns True. With no linked rows the result is
    ''' always success.
    ''' </summary>
    Public Function ValidaDadosAfastamentoVinculado(ByVal infoAfastamento As LicFuncInfo, Optional exclusaoAfastamento As Boolean = True) As ResultadoExecucao
        Dim resultado As ResultadoExecucao = New ResultadoExecucao()
        Dim repAfastamentos As LicFunc = New LicFunc()
        Dim infoMotivoLicenca As MotivoLic = New MotivoLic()
        Dim infoMotivoLicencaAnterior As MotivoLic = New MotivoLic()
        Dim gerMotivoLicenca As GerMotivoLic = New GerMotivoLic()

        Try
            resultado.Sucesso = True
            Dim alterouSomenteComplemento As Boolean = exclusaoAfastamento

            repAfastamentos = ConsultarPorVinculoAfastamento(infoAfastamento)

            If repAfastamentos.RowCount > 0 Then

                If Not exclusaoAfastamento Then
                    alterouSomenteComplemento = AlterouSomenteComplementoDoAfastamento(infoAfastamento)
                End If

                If alterouSomenteComplemento Then
                    ' Both motive lookups only feed the message text. The linked row's NumAnt_LF
                    ' and NumMotAnt_LF describe this absence, and its Num_LF and NumMot_LF
                    ' describe the one that depends on it.
                    infoMotivoLicenca = gerMotivoLicenca.ConsultarMotivoLicPorChave(repAfastamentos.NumMot_LF)
                    infoMotivoLicencaAnterior = gerMotivoLicenca.ConsultarMotivoLicPorChave(repAfastamentos.NumMotAnt_LF)

                    resultado.Sucesso = False
                    resultado.Mensagem = "O afastamento de número " & repAfastamentos.NumAnt_LF & " - " & infoMotivoLicencaAnterior.Descricao_MotL & ", não pode ser alterado ou excluído, porque o mesmo está vinculado ao afastamento de número " & repAfastamentos.Num_LF & " - " & infoMotivoLicenca.Descricao_MotL & "."
                End If
            End If

            Return resultado

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Loads the stored row with the same key and passes it with the new values to the comparer.
    ''' The listed names are the complement fields (CID, CRM, UF, accident type, treatment days)
    ''' plus the two audit columns.
    ''' </summary>
    Private Function AlterouSomenteComplementoDoAfastamento(ByVal infoAfastamentoNovo As LicFuncInfo) As Boolean
        Dim infoAfastamentoAtual As LicFuncInfo = New LicFuncInfo()

        Try
            infoAfastamentoAtual = ConsultarLicFuncPorChave(infoAfastamentoNovo).GetInfoData()

            Dim listaDePropriedadesParaValidarSeForemDiferentes As New List(Of String) From {
                "CodCID_LF",
                "CRM_LF",
                "UFCRM_LF",
                "TipoAcidente_LF",
                "QtdeDiasAfast_LF",
                "DataAlt_LF",
                "UsrAlt_LF"
            }

            Return ComparacaoObjetos.ComparaPropriedadesDosObjetosComListaAIgnorar(infoAfastamentoNovo, infoAfastamentoAtual, listaDePropriedadesParaValidarSeForemDiferentes)

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Stamps the registering user and inserts one history row. The return is reached only after
    ''' Insert completes, so a returned result always has Sucesso True; failures surface as
    ''' exceptions.
    ''' </summary>
    Public Function GravarHistorioAfastamento(ByVal infoHisAfastamento As HistLicencaFuncInfo, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim repLicFunc As HistLicencaFunc = New HistLicencaFunc()
            Dim resultadoGravacao As ResultadoExecucao = New ResultadoExecucao()

            infoHisAfastamento.UsrCad_HLF = usuarioLogado
            resultadoGravacao.Sucesso = False

            repLicFunc.Insert(infoHisAfastamento)

            resultadoGravacao.Sucesso = True

            Return resultadoGravacao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks whether the current absence may be linked to a previous one, using SEFIP motive codes
    ''' converted with Val. The date 01/01/1900 means the previous absence has no return date.
    ''' Sucesso is derived at the end from the message count, so any message set on the way makes
    ''' the result fail.
    ''' </summary>
    Public Function ValidaControlesAfastamentoVinculado(numAfastamentoAnterior As Integer, numMotivoAfastamentoAnterior As Integer, dataDeInicioAtual As DateTime, dataDeRetornoAfastamentoAnterior As DateTime, numMotivoAfastamentoAtual As Integer) As ResultadoExecucao
        Try
            Dim resultado As ResultadoExecucao = New ResultadoExecucao() With {.Sucesso = True}
            Dim motivosAfastamento As New EnMotivoAfastamento()

            ' Applies only when the current motive is one of the two "new absence from the same
            ' accident/illness" codes and a previous absence number is given (not 0).
            If (numMotivoAfastamentoAtual = Val(motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Codigo) Or numMotivoAfastamentoAtual = Val(motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo)) And numAfastamentoAnterior <> 0 Then

                If (dataDeRetornoAfastamentoAnterior = "01/01/1900") Then
                    resultado.Mensagem = "Somente poderá ser vinculado um afastamento se o selecionado tiver data de retorno."
                Else
                    ' A start before the previous return is rejected. Example: the previous
                    ' absence returns on day X and the new one starts on day X+61. DateDiff gives
                    ' 61, which is over 60, so the gap message is set. A start on X+60 passes.
                    If (dataDeInicioAtual < dataDeRetornoAfastamentoAnterior) Then
                        resultado.Mensagem = "Somente poderá ser vinculado um afastamento onde a data de início lançada (" & dataDeInicioAtual & ") seja posterior a data final (" & dataDeRetornoAfastamentoAnterior & ") do afastamento vinculado."
                    End If

                    If DateDiff(DateInterval.Day, dataDeRetornoAfastamentoAnterior, dataDeInicioAtual) > 60 Then
                        resultado.Mensagem = "Somente poderá ser vinculado um afastamento que tenha até 60 dias entre o fim (" & dataDeRetornoAfastamentoAnterior & ") e o início (" & dataDeInicioAtual & ") do atual afastamento lançado."
                    End If
                End If

                If (numMotivoAfastamentoAtual = Val(motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Codigo) Or numMotivoAfastamentoAtual = Val(motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo)) Then
                    ' The non-work "new absence" code may only follow a non-work accident/illness
                    ' or another non-work new absence.
                    If (numMotivoAfastamentoAtual = Val(motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Codigo) And Not (numMotivoAfastamentoAnterior = Val(motivosAfastamento.AcidenteDoencaSEFIP.Codigo) Or numMotivoAfastamentoAnterior = Val(motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Codigo))) Then
                        resultado.Mensagem = $"Um afastamento do tipo, {motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaSEFIP.Descricao.ToLower()}, " & vbCrLf & "||||somente pode ser vinculado a um afastamento do tipo, acidente/doença não relacionada ao trabalho."
                    End If

                    ' The work-related "new absence" code may only follow a work accident/illness
                    ' or another work-related new absence.
                    If (numMotivoAfastamentoAtual = Val(motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo) And Not (numMotivoAfastamentoAnterior = Val(motivosAfastamento.AcidenteDoencaTrabalhoSEFIP.Codigo) Or numMotivoAfastamentoAnterior = Val(motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo))) Then
                        resultado.Mensagem = $"Um afastamento do tipo, {motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Descricao.ToLower()}, " & vbCrLf & "||||somente pode ser vinculado a um afastamento do tipo, acidente/doença do trabalho."
                    End If
                End If

            ElseIf (numMotivoAfastamentoAtual = Val(motivosAfastamento.AcidenteDoencaTrabalhoSEFIP.Codigo) And numMotivoAfastamentoAnterior = Val(motivosAfastamento.AcidenteDoencaTrabalhoSEFIP.Codigo)) Then
                ' Reached only when the first branch did not apply and both the current and
                ' previous motives are the work accident/illness code. Linking two such absences
                ' directly is refused.
                resultado.Mensagem = "Um afastamento gerado de uma reabertura/óbito de CAT, somente pode ser vinculado a um afastamento Do tipo, " & vbCrLf & "||||" & $"{motivosAfastamento.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Descricao.ToLower()}."
            End If

            resultado.Sucesso = resultado.QuantidadeMensagens = 0
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects every eSocial motive rule that fails instead of stopping at the first. Each failure
    ''' sets Sucesso False and overwrites CampoValidado, so CampoValidado ends up naming the last
    ''' failing field in check order. houveAltMotivo and NewRecord come from the caller.
    ''' </summary>
    Public Function ValidarMotivoAfastamento(infoLicFunc As LicFuncInfo, infoMotLicFunc As MotivoLicInfo, houveAltMotivo As Boolean, NewRecord As Boolean) As ResultadoExecucao
        Try
            Dim resultado As ResultadoExecucao = New ResultadoExecucao()
            Dim infoDeParaEsocial As New DeParaESocialInfo

            resultado.Sucesso = True
            'validar 1 cat por afastamento e obrigatoriedade do preenchimento do numero da CAT para afastamento 1
            If NewRecord Then
                ' NumCat_LF 0 means no CAT. A new work accident/illness absence must come from a
                ' CAT.
                If infoMotLicFunc.CodMotAfast_MotL = EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo AndAlso infoLicFunc.NumCat_LF = 0 Then
                    resultado.AddMensagem("O motivo afastamento [" & EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo & "] do eSocial, só poderá ser gerado a partir de um CAT!" & vbCrLf)
                    resultado.Sucesso = False
                    resultado.CampoValidado = "NumMot_LF"
                End If

                ' A new record with the vacation motive is always rejected, because that motive is
                ' only produced by the vacation process.
                If infoMotLicFunc.CodMotAfast_MotL = EnumMotivoAfastamento.FeriasESocial.Codigo Then
                    resultado.AddMensagem("O motivo afastamento [" & EnumMotivoAfastamento.FeriasESocial.Codigo & "] do eSocial, só poderá ser gerado apartir do movimento de férias!" & vbCrLf)
                    resultado.Sucesso = False
                    resultado.CampoValidado = "NumMot_LF"
                End If
            End If

            ' Missing required fields are gathered into one message. The same variable is then
            ' cleared and reused for fields that are not allowed.
            Dim camposObrigCadastro As String = ""

            ' 01/01/1900 is treated as an empty start date.
            If infoLicFunc.DataIni_LF = "01/01/1900" Then
                camposObrigCadastro = "- Data início." & vbCrLf
                resultado.Sucesso = False
                resultado.CampoValidado = "DataIni_LF"
            End If

            ' The maternity-leave extension motive requires both a previous absence number and an
            ' end date.
            If infoMotLicFunc.CodMotAfast_MotL = EnumMotivoAfastamento.LicencaMaternidadeProrrogAtencipAtestadoESocial.Codigo And infoLicFunc.NumAnt_LF = 0 Then
                camposObrigCadastro &= "- Afastamento anterior." & vbCrLf
                resultado.Sucesso = False
                resultado.CampoValidado = "NumAnt_LF"
            End If

            If infoMotLicFunc.CodMotAfast_MotL = EnumMotivoAfastamento.LicencaMaternidadeProrrogAtencipAtestadoESocial.Codigo AndAlso infoLicFunc.DataRet_LF = "01/01/1900" Then
                camposObrigCadastro &= "- Data término." & vbCrLf
                resultado.Sucesso = False
                resultado.CampoValidado = "DataRet_LF"
            End If

            If camposObrigCadastro <> "" Then
                resultado.AddMensagem("Para o motivo afastamento [" & infoMotLicFunc.CodMotAfast_MotL & "] do eSocial é necessário preencher os dados obrigatórios:" & vbCrLf & camposObrigCadastro)
            End If

            camposObrigCadastro = ""

            ' For every motive other than work accident, non-work accident and maternity
            ' extension, CID, treatment duration and CRM must be NULL. Example: unpaid leave with
            ' a CRM filled gets the "not allowed" message listing "- Nome do médico.".
            If EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo <> infoMotLicFunc.CodMotAfast_MotL AndAlso
               EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo <> infoMotLicFunc.CodMotAfast_MotL AndAlso
               EnumMotivoAfastamento.LicencaMaternidadeProrrogAtencipAtestadoESocial.Codigo <> infoMotLicFunc.CodMotAfast_MotL Then

                If Not infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.CodCID_LF) Then
                    camposObrigCadastro &= "- Código do CID." & vbCrLf
                    resultado.Sucesso = False
                    resultado.CampoValidado = "CodCID_LF"
                End If

                If Not infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.QtdeDiasAfast_LF) Then
                    camposObrigCadastro &= "- Duração do tratamento." & vbCrLf
                    resultado.Sucesso = False
                    resultado.CampoValidado = "QtdeDiasAfast_LF"
                End If

                If Not infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.CRM_LF) Then
                    camposObrigCadastro &= "- Nome do médico." & vbCrLf
                    resultado.Sucesso = False
                    resultado.CampoValidado = "CRM_LF"
                End If

                If camposObrigCadastro <> "" Then
                    resultado.AddMensagem("Para o motivo afastamento [" & infoMotLicFunc.CodMotAfast_MotL & "] do eSocial NÃO é permitido informar os campos:" & vbCrLf & camposObrigCadastro)
                End If
            End If

            Select Case infoMotLicFunc.CodMotAfast_MotL
                Case EnumMotivoAfastamento.MandatoSindicalESocial.Codigo, EnumMotivoAfastamento.CessaoRequisicaoESocial.Codigo
                    ' Union mandate and cession need the cost-bearer option and a CNPJ. A blank
                    ' CNPJ or "0" counts as missing.
                    If infoLicFunc.InfOnusRemun_LF = 0 Or String.IsNullOrWhiteSpace(infoLicFunc.CnpjCesSind_LF) Or infoLicFunc.CnpjCesSind_LF = "0" Then
                        resultado.AddMensagem("Para o motivo afastamento [" & infoMotLicFunc.CodMotAfast_MotL & "] do eSocial, é necessário preencher os dados obrigatórios:" & vbCrLf & "- Ônus da cessão." & vbCrLf & "- CNPJ." & vbCrLf)
                        resultado.Sucesso = False
                        resultado.CampoValidado = "CnpjCesSind_LF"
                    End If
                Case EnumMotivoAfastamento.LicencaNaoRemuneradaESocial.Codigo
                    ' Unpaid leave requires an observation text.
                    If infoLicFunc.Observacao_LF = "" Then
                        resultado.AddMensagem("O motivo afastamento [" & EnumMotivoAfastamento.LicencaNaoRemuneradaESocial.Codigo & "] do eSocial, é necessário preencher o campo observação!" & vbCrLf)
                        resultado.Sucesso = False
                        resultado.CampoValidado = "Observacao_LF"
                    End If
            End Select


            ' Runs only when editing an existing record whose motive changed. An origin of 0 or
            ' less is rejected. Origins above 1 (2 or 3 in the message) also need a process
            ' number. Example: origin 3 with NumProcesso_LF 0 fails, while origin 1 needs no
            ' process number.
            If Not NewRecord Then
                If houveAltMotivo Then
                    If infoLicFunc.OrigemAlteracao_LF <= 0 Then
                        resultado.AddMensagem("Quando houver alteração do motivo de [" & EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo & " para " & EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo & "] ou [" & EnumMotivoAfastamento.AcidenteDoencaESocial.Codigo & " para " & EnumMotivoAfastamento.AcidenteDoencaTrabalhoESocial.Codigo & "] do eSocial, origem da alteração é obrigatória!" & vbCrLf)
                        resultado.Sucesso = False
                        resultado.CampoValidado = "OrigemAlteracao_LF"
                    End If

                    If infoLicFunc.OrigemAlteracao_LF > 1 AndAlso infoLicFunc.NumProcesso_LF = 0 Then
                        resultado.AddMensagem("Quando a origem da alteração for, 2 - Revisão Administrativa ou 3 - Determinação Judicial, é necessário informar o número do processo!" & vbCrLf)
                        resultado.Sucesso = False
                        resultado.CampoValidado = "NumProcesso_LF"
                    End If
                End If

            End If

            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Starts from January 1 of Anobase and moves forward one year at a time. It moves once if a
    ''' loss is already recorded for that date. It moves again if FERIAS_VerificarQuebraDePeriodo
    ''' reports a break and a definitive collective vacation exists on the new date, then checks the
    ''' loss table at the resulting date once more. The result is therefore at most three years past
    ''' the base. Example: base year N with a recorded loss and nothing else gives January 1 of N+1.
    ''' </summary>
    Private Function AnoAquisitivoPerda(intNumCapRH_LF As Integer, Anobase As Integer) As DateTime
        Try
            Dim DataAq As Date = CDate(Anobase & "-01-01")
            Dim AfastFerias As Talledex.UAU.Repositorio.LicFuncPerdaAqFerias = New Talledex.UAU.Repositorio.LicFuncPerdaAqFerias()
            Dim infoFerias As Talledex.UAU.Repositorio.Ferias = New Talledex.UAU.Repositorio.Ferias()
            Dim calculoFolha As New Talledex.UAU.Comp.GerCalculoFolha

            Dim DataAquisitivo As Date = CDate(Anobase & "-01-01")

            With AfastFerias
                .Where.NumCapRH_LfPAqF.Value = intNumCapRH_LF
                .Where.NumCapRH_LfPAqF.UseParameter = False
                ' Both filters are written into the query as literal quoted values (UseParameter
                ' False), so the date is sent as the text String.Format produces.
                .Where.DataAnoAq_LfPAqF.Value = String.Format("'{0}'", DataAq)
                .Where.DataAnoAq_LfPAqF.UseParameter = False
            End With
            AfastFerias.Query.Load("AND")
            If AfastFerias.RowCount > 0 Then
                DataAquisitivo = DataAquisitivo.AddYears(1)
            End If

            'Verifica se o período é menor que 365dias e no mesmo tem alguma coletiva cadastrada
            If calculoFolha.FERIAS_VerificarQuebraDePeriodo(intNumCapRH_LF, DataAquisitivo, 0) Then
                With infoFerias
                    .Where.NumCapRH_Fer.Value = intNumCapRH_LF
                    .Where.NumCapRH_Fer.UseParameter = False
                    .Where.DataAnoAq_Fer.Value = String.Format("'{0}'", DataAquisitivo)
                    .Where.DataAnoAq_Fer.UseParameter = False
                    ' Only vacation rows flagged both collective (1) and definitive (1) for that
                    ' acquisition date cause the extra year.
                    .Where.Coletiva_Fer.Value = 1
                    .Where.FeriasDefinit_Fer.Value = 1
                    .Where.FeriasDefinit_Fer.UseParameter = False
                    .Where.Coletiva_Fer.UseParameter = False
                End With
                infoFerias.Query.Load("AND")
                If infoFerias.RowCount > 0 Then
                    DataAquisitivo = DataAquisitivo.AddYears(1)
                End If
            End If


            ' The same loss query object is given new filter values and loaded again. This second
            ' check is made at the date reached after the earlier steps, not at the base year.
            With AfastFerias
                .Where.NumCapRH_LfPAqF.Value = intNumCapRH_LF
                .Where.NumCapRH_LfPAqF.UseParameter = False
                .Where.DataAnoAq_LfPAqF.Value = String.Format("'{0}'", DataAquisitivo)
                .Where.DataAnoAq_LfPAqF.UseParameter = False
            End With
            AfastFerias.Query.Load("AND")
            If AfastFerias.RowCount > 0 Then
                DataAquisitivo = DataAquisitivo.AddYears(1)
            End If

            Return DataAquisitivo

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
