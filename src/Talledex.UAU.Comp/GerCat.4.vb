' Validates the attending-certificate and leave data of a CAT, checks whether a doctor's
' registration appears on any CAT, and records before/after differences of a CAT as an internal
' comment. ValidaDadosAtestadoCAT runs its checks against a CATInfo and its LicFuncInfo and
' gathers every message in one ResultadoExecucao. CampoValidado points at the first failing field,
' and the messages are cleared when nothing failed. GravaLogAlteracoesCAT compares CAT and leave
' objects using the label map from CamposParaComentarios, turning placeholder dates into nulls
' first. The EnumeradorBase properties supply fixed code/description pairs.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL.Interfaces
Imports Talledex.UAU.DAL
Imports System.Data.SqlClient
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Api.Client.Core
Imports System.Net.Http
Imports Newtonsoft.Json.Linq
Imports Newtonsoft.Json
Imports Talledex.UAU.Interfaces
Imports Icc.UAU.Api.Client.Implementations
Imports System.Web

Partial Public Class GerCat

    ''' <summary>
    ''' Checks run in a fixed order and do not stop at the first error, so one call can return
    ''' several messages. Every failure sets Sucesso to False and adds a message. CampoValidado is
    ''' only written while it is still empty, so it names the field of the first failure in code
    ''' order. For example, a missing attendance date and a missing CID both add messages, but
    ''' CampoValidado stays DataAtendAtestado_cat. Database lookups happen first, so the result
    ''' depends on what is already stored for this CAT number.
    ''' </summary>
    Private Function ValidaDadosAtestadoCAT(infoCAT As CATInfo, infoLicFunc As LicFuncInfo) As ResultadoExecucao

        Dim _Retorno As New ResultadoExecucao
        Dim RetValidacao As New ResultadoExecucao
        Dim RetValDtAfast As New ResultadoExecucao
        Dim ManApiLicFuncComp As New GerLicFunc
        Dim LicFuncRepo As New LicFunc
        Dim funConv As New ConversaoDatas
        Dim manMotivoLic As New GerMotivoLic
        Dim MotAfastRepo As New MotivoLic
        Dim CodMotAfasSEFIP As New EnMotivoAfastamento
        Dim objCATComp As New CAT
        Dim objCatRepo As New CAT
        Dim infoCATComp As New CATInfo

        Try

            _Retorno.Sucesso = True

            ' Loads the leave record already stored for this CAT number. Its RowCount tells later
            ' checks whether a stored leave exists to compare the incoming dates against.
            LicFuncRepo = ManApiLicFuncComp.ConsultarLicFuncPorCAT(infoCAT.Num_cat) 'AA-35052

            ' Looks up by this CAT's number used as an origin number. A row here, together with a
            ' stored leave, means the leave dates must stay as stored.
            objCatRepo = Me.ConsultarCatPorNumCatOrigem(infoCAT.Num_cat)

            'AA-35052 - Melhoria 54861
            If objCatRepo.RowCount > 0 AndAlso LicFuncRepo.RowCount > 0 Then

                ' Compares the stored start date with the incoming one. Any difference, including
                ' a time part, is rejected while the link exists.
                If LicFuncRepo.DataIni_LF <> infoLicFunc.DataIni_LF Then

                    _Retorno.AddMensagem($"- A CAT Nº '{infoCAT.Num_cat}' não pode ter a data início alterada, pois já está vinculada á CAT tipo Reabertura/Óbito ({objCatRepo.Num_cat})!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataIni_LF
                    End If
                End If

                ' The end date is only compared when the incoming one is not null, so clearing the
                ' end date is not reported as a change here.
                If Not infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.DataRet_LF) AndAlso LicFuncRepo.DataRet_LF <> infoLicFunc.DataRet_LF Then
                    _Retorno.AddMensagem($"- A CAT Nº '{infoCAT.Num_cat}' não pode ter a data término alterada, pois já está vinculada á CAT tipo Reabertura/Óbito ({objCatRepo.Num_cat})!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataRet_LF
                    End If
                End If
            End If

            With infoCAT

                ' A null attendance date and an unparseable one produce different messages. The
                ' range checks in the Else branch only run once the value is known to be a date.
                If .IsColumnNull(infoCAT.ColumnNames.DataAtendAtestado_cat) Then
                    _Retorno.AddMensagem("- A data do atendimento deve ser informada!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoCAT.ColumnNames.DataAtendAtestado_cat
                    End If
                ElseIf Not IsDate(infoCAT.DataAtendAtestado_cat) Then
                    _Retorno.AddMensagem("- A data do atendimento do atestado digitada é inválida!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoCAT.ColumnNames.DataAtendAtestado_cat
                    End If
                Else
                    ' The accident date is checked with IsDate first, so a CAT without a usable
                    ' accident date skips this comparison instead of failing on it.
                    If IsDate(.DataAcidente_Cat) AndAlso .DataAtendAtestado_cat < .DataAcidente_Cat Then
                        _Retorno.AddMensagem("- A data do atendimento não pode ser menor que a data do acidente!")
                        _Retorno.Sucesso = False

                        If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                            _Retorno.CampoValidado = infoCAT.ColumnNames.DataAtendAtestado_cat
                        End If
                    End If

                    ' Now includes the current time, so a date-only value for today still passes,
                    ' and any later day fails.
                    If .DataAtendAtestado_cat > Now Then
                        _Retorno.AddMensagem("- A data do atendimento do atestado não pode ser maior que a data de hoje!")
                        _Retorno.Sucesso = False

                        If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                            _Retorno.CampoValidado = infoCAT.ColumnNames.DataAtendAtestado_cat
                        End If
                    End If

                    ' The reference date is optional; the comparison is skipped when its column is
                    ' null.
                    If Not .IsColumnNull(infoCAT.ColumnNames.DataReferencia_cat) AndAlso .DataAtendAtestado_cat < .DataReferencia_cat Then
                        _Retorno.AddMensagem("- A data do atendimento não pode ser menor que a data de referência da CAT!")
                        _Retorno.Sucesso = False

                        If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                            _Retorno.CampoValidado = infoCAT.ColumnNames.DataAtendAtestado_cat
                        End If
                    End If
                End If

                If .IsColumnNull(infoCAT.ColumnNames.HoraAtendAtestado_cat) Then
                    _Retorno.AddMensagem("- O campo hora do atendimento do atestado deve ser preenchido!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoCAT.ColumnNames.HoraAtendAtestado_cat
                    End If
                ElseIf Not IsDate(Format(CInt(funConv.CVTemp(.HoraAtendAtestado_cat, 1, 1)), "00:00")) Then
                    _Retorno.AddMensagem("- A hora do acidente iformada é inválida!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoCAT.ColumnNames.HoraAtendAtestado_cat
                    End If
                End If

                If .IsColumnNull(infoCAT.ColumnNames.TipoLesao_cat) Then
                    _Retorno.AddMensagem("- O campo natureza da lesão deve ser preenchido!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoCAT.ColumnNames.TipoLesao_cat
                    End If
                End If

                If .IsColumnNull(infoCAT.ColumnNames.CodCID_cat) Then
                    _Retorno.AddMensagem("- O campo código CID deve ser informado!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoCAT.ColumnNames.CodCID_cat
                    End If
                End If

                'AA-26629 INCIDENTE-16065 - VALIDAR AVISO ACIDENTE SOMENTE COMO EMENDA
                If .IsColumnNull(infoCAT.ColumnNames.DurTratamento_cat) Then
                    _Retorno.AddMensagem("- O campo duração do tratamento deve ser informado!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoCAT.ColumnNames.DurTratamento_cat
                    End If
                End If

                ' All leave checks below run only when the CAT is flagged as having a leave.
                ' Otherwise the LicFuncInfo is never inspected, apart from the stored-leave
                ' comparison above.
                If infoCAT.IndAfastamento_cat Then

                    ' Fetches the leave reason by the key on the incoming leave. The result is
                    ' reused by the checks that follow.
                    MotAfastRepo = manMotivoLic.ConsultarMotivoLicPorChave(infoLicFunc.NumMot_LF) 'AA-35052

                    'AA-35052
                    If MotAfastRepo.RowCount > 0 AndAlso (infoCAT.Tipo_cat = TipoCatReabertura.Codigo Or infoCAT.Tipo_cat = TipoCatComunicacaoObito.Codigo) AndAlso Not infoCAT.IsColumnNull(infoCAT.ColumnNames.NumCatOrigem_cat) AndAlso Not ManApiLicFuncComp.ValidarSeExisteLicFuncParaCatOrigem(infoCAT.NumCatOrigem_cat, infoCAT.Num_cat).Sucesso AndAlso MotAfastRepo.Num_MotL = CodMotAfasSEFIP.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo Then

                        _Retorno.AddMensagem($"- Para vincular um afastamento do tipo {CodMotAfasSEFIP.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo}" &
                                             $" - {CodMotAfasSEFIP.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Descricao}, a CAT de origem deverá ter gerado um afastamento!")
                        _Retorno.Sucesso = False

                        If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                            _Retorno.CampoValidado = infoLicFunc.ColumnNames.NumMot_LF
                        End If
                    End If

                    'AA-26629 INCIDENTE-16065 - VALIDAR AVISO ACIDENTE SOMENTE COMO EMENDA
                    If infoLicFunc.NumMot_LF = 0 Then
                        _Retorno.AddMensagem("- O campo motivo afastamento deve ser preenchido quando houver afastamento!")
                        _Retorno.Sucesso = False

                        If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                            _Retorno.CampoValidado = infoLicFunc.ColumnNames.NumMot_LF
                        End If
                    Else

                        ' For the same-accident reason, an origin CAT number is required, and the
                        ' origin CAT itself must carry the leave flag. ConsultarCATPorChave is
                        ' only called when the origin number is not null.
                        If MotAfastRepo.RowCount > 0 AndAlso MotAfastRepo.Num_MotL = CodMotAfasSEFIP.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo Then 'AA-35052 - MELHORIA 154006


                            'AA-35052
                            If .IsColumnNull(infoCAT.ColumnNames.NumCatOrigem_cat) Then
                                _Retorno.AddMensagem($"- Para o motivo de afastamento {CodMotAfasSEFIP.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo}" &
                                $" - {CodMotAfasSEFIP.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Descricao} deve possuir CAT de origem!")

                                _Retorno.Sucesso = False

                                If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                                    _Retorno.CampoValidado = infoLicFunc.ColumnNames.NumMot_LF
                                End If

                            ElseIf Not ConsultarCATPorChave(infoCAT.NumCatOrigem_cat).GetInfoData.IndAfastamento_cat Then
                                _Retorno.AddMensagem($"- Para o motivo de afastamento {CodMotAfasSEFIP.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Codigo}" &
                                $" - {CodMotAfasSEFIP.NovoAfastamentoDecorrenteMesmoAcidenteDoencaTrabalhoSEFIP.Descricao} a CAT de origem deve possuir afastamento vinculado!")

                                _Retorno.Sucesso = False

                                If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                                    _Retorno.CampoValidado = infoLicFunc.ColumnNames.NumMot_LF
                                End If
                            End If
                        End If
                    End If

                    ' 01/01/1900 is treated as the "no start date" value, per the message. The
                    ' comparison relies on implicit string-to-Date conversion, and because day and
                    ' month are both 01, the date order of the culture does not matter.
                    If infoLicFunc.DataIni_LF = "01/01/1900" Then
                        _Retorno.AddMensagem("- O campo data de início do afastamento deve ser preenchido quando houver afastamento!")
                        _Retorno.Sucesso = False

                        If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                            _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataIni_LF
                        End If
                    Else

                        ' The start date must not precede the attendance date. The check is
                        ' skipped when the attendance date is null, since that case was already
                        ' reported above.
                        If Not .IsColumnNull(infoCAT.ColumnNames.DataAtendAtestado_cat) AndAlso infoLicFunc.DataIni_LF < .DataAtendAtestado_cat Then
                            _Retorno.AddMensagem("- A data de início do afastamento não pode ser menor que a data do atendimento!")
                            _Retorno.Sucesso = False

                            If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                                _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataIni_LF
                            End If
                        End If

                        ' IsDate guards the comparison, so an unparseable end date does not trip
                        ' this check. It is reported separately further down.
                        If Not infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.DataRet_LF) AndAlso IsDate(infoLicFunc.DataRet_LF) AndAlso infoLicFunc.DataIni_LF > infoLicFunc.DataRet_LF Then
                            _Retorno.AddMensagem("- A data de início do afastamento não pode ser maior que a data de término!")
                            _Retorno.Sucesso = False

                            If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                                _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataIni_LF
                            End If
                        End If

                        'AA-35052
                        If LicFuncRepo.RowCount > 0 Then
                            If CDate(LicFuncRepo.DataIni_LF.ToShortDateString) <> CDate(infoLicFunc.DataIni_LF.ToShortDateString) Then
                                If LicFuncRepo.DataRet_LF.ToShortDateString <> _dataNaoInformada AndAlso IsDate(LicFuncRepo.DataRet_LF) Then

                                    _Retorno.AddMensagem("- Para alterar a  data de início do afastamento deve-se limpar a data término e gravar!")
                                    _Retorno.Sucesso = False

                                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                                        _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataIni_LF
                                    End If

                                End If
                            End If
                        End If

                        If Not .IsColumnNull(infoCAT.ColumnNames.DataReferencia_cat) AndAlso infoLicFunc.DataIni_LF < .DataReferencia_cat Then
                            _Retorno.AddMensagem("- A data de início do afastamento não pode ser menor que a data de referência da CAT!")
                            _Retorno.Sucesso = False

                            If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                                _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataIni_LF
                            End If
                        End If
                    End If

                    ' Picks the date handed to ValidaDatasAfastamento. It is the end date when one
                    ' is set and parses, otherwise the start date when it is a real date and not
                    ' 01/01/1900, otherwise 01/01/1900 itself. For example, a start of 10/03 with
                    ' no end gives 10/03. IIf evaluates both branches, and the trimmed text is
                    ' converted back to Date on assignment.
                    Dim UltimaDtVerificacao As Date = "01/01/1900"
                    If infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.DataRet_LF) Then
                        UltimaDtVerificacao = IIf(IsDate(infoLicFunc.DataIni_LF) And infoLicFunc.DataIni_LF <> "01/01/1900", Trim(infoLicFunc.DataIni_LF), UltimaDtVerificacao)
                    Else
                        UltimaDtVerificacao = IIf(IsDate(infoLicFunc.DataRet_LF), Trim(infoLicFunc.DataRet_LF), UltimaDtVerificacao)
                    End If

                    If Not .IsColumnNull(infoCAT.ColumnNames.EmpLocAcid_cat) Then
                        Dim CodigoEmp As Integer = infoCAT.EmpLocAcid_cat
                    End If

                    If Not .IsColumnNull(infoCAT.ColumnNames.ObraLocAcid_Cat) Then
                        Dim codigoObra = infoCAT.ObraLocAcid_Cat
                    End If

                    ' When the returned result has Sucesso set, its message is copied in and this
                    ' validation fails, with the start date as the field.
                    RetValDtAfast = ManApiLicFuncComp.ValidaDatasAfastamento(infoLicFunc, UltimaDtVerificacao)
                    If RetValDtAfast.Sucesso Then
                        _Retorno.Sucesso = False
                        _Retorno.AddMensagem(RetValDtAfast.Mensagem)

                        If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                            _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataIni_LF
                        End If
                    End If

                    ' Reports an end date that is present but does not parse, pointing
                    ' CampoValidado at the end date.
                    If Not infoLicFunc.IsColumnNull(infoLicFunc.ColumnNames.DataRet_LF) AndAlso Not IsDate(infoLicFunc.DataRet_LF) Then
                        _Retorno.AddMensagem("- A data de término do afastamento digitada é inválida!")
                        _Retorno.Sucesso = False

                        If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                            _Retorno.CampoValidado = infoLicFunc.ColumnNames.DataRet_LF
                        End If
                    End If
                End If

                If .IsColumnNull(infoCAT.ColumnNames.CRMMedico_cat) Then

                    _Retorno.AddMensagem("- O campo nome do médico/dentista deve ser informado!")
                    _Retorno.Sucesso = False

                    If String.IsNullOrEmpty(_Retorno.CampoValidado) Then
                        _Retorno.CampoValidado = infoCAT.ColumnNames.CRMMedico_cat
                    End If
                End If
            End With

            ' On success the messages are cleared, so callers can treat any message text as a
            ' failure description.
            If _Retorno.Sucesso Then
                _Retorno.LimparMensagem()
            End If
        Catch ex As Exception
            Throw
        End Try

        ValidaDadosAtestadoCAT = _Retorno

    End Function

    ''' <summary>
    ''' Returns True as soon as any CAT row matches both the registration and the state. Each value
    ''' has its single quotes doubled before being placed inside the quoted SQL literal. The
    ''' repository object is only used to run the query, and Using disposes it.
    ''' </summary>
    Public Function VerificarSeMedicoPossuiCATVinculada(crmMedico As String, UFMedico As String) As Boolean
        Try

            Using objRepositorio As New LicFunc

                With objRepositorio
                    .LoadFromSqlRepository($"SELECT 1 FROM CAT WHERE CRMMedico_cat = '{Replace(crmMedico, "'", "''")}' AND UFMedico_cat = '{Replace(UFMedico, "'", "''")}'")

                    Return objRepositorio.RowCount > 0
                End With
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Exits silently when either CAT snapshot is Nothing. The leave comparison is only made when
    ''' both leave snapshots exist. A comment is stored only if the CAT or the leave shows at least
    ''' one difference.
    ''' </summary>
    Public Sub GravaLogAlteracoesCAT(infoCATAntesAlteracao As CATInfo, infoCATDepoisAlteracao As CATInfo, infoAfastamentoAntesAlteracao As LicFuncInfo, infoAfastamentoDepoisAlteracao As LicFuncInfo)

        If IsNothing(infoCATAntesAlteracao) Then Exit Sub
        If IsNothing(infoCATDepoisAlteracao) Then Exit Sub

        Dim ComentarioAfastamento As String = String.Empty
        Dim objGerCalculoFolha As New GerCalculoFolha

        Dim TextoLegendas As String

        TextoLegendas = "Parametrizações anteriores:|Parametrizações atuais:"

        Dim coleçãoComparação As Dictionary(Of String, String) = CamposParaComentarios()

        ' The "after" object is passed before the "before" one, and both comparisons use the same
        ' label map and the same layout arguments. That keeps CAT and leave differences formatted
        ' alike.
        Dim diferencas As Object = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoCATDepoisAlteracao,
                                                                                                      infoCATAntesAlteracao,
                                                                                                      coleçãoComparação,
                                                                                                      ControlChars.CrLf,
                                                                                                      26,
                                                                                                      True)

        ' Placeholder and Nothing dates are turned into nulls on both leave snapshots before
        ' comparing. Without this, a placeholder date on one side and a null on the other would be
        ' logged as a change. The passed objects are modified in place, so callers see the nulls
        ' afterwards.
        If Not IsNothing(infoAfastamentoAntesAlteracao) And Not IsNothing(infoAfastamentoDepoisAlteracao) Then

            If Not infoAfastamentoAntesAlteracao.IsColumnNull("DataIni_LF") Then
                If infoAfastamentoAntesAlteracao.DataIni_LF = _dataNaoAfastamentoInformada OrElse infoAfastamentoAntesAlteracao.DataIni_LF = Nothing Then
                    infoAfastamentoAntesAlteracao.SetColumnNull("DataIni_LF")
                End If
            End If

            If Not infoAfastamentoAntesAlteracao.IsColumnNull("DataRet_LF") Then
                If infoAfastamentoAntesAlteracao.DataRet_LF = _dataNaoAfastamentoInformada OrElse infoAfastamentoAntesAlteracao.DataRet_LF = Nothing Then
                    infoAfastamentoAntesAlteracao.SetColumnNull("DataRet_LF")
                End If
            End If

            If Not infoAfastamentoDepoisAlteracao.IsColumnNull("DataIni_LF") Then
                If infoAfastamentoDepoisAlteracao.DataIni_LF = _dataNaoAfastamentoInformada OrElse infoAfastamentoDepoisAlteracao.DataIni_LF = Nothing Then
                    infoAfastamentoDepoisAlteracao.SetColumnNull("DataIni_LF")
                End If
            End If

            If Not infoAfastamentoDepoisAlteracao.IsColumnNull("DataRet_LF") Then
                If infoAfastamentoDepoisAlteracao.DataRet_LF = _dataNaoAfastamentoInformada OrElse infoAfastamentoDepoisAlteracao.DataRet_LF = Nothing Then
                    infoAfastamentoDepoisAlteracao.SetColumnNull("DataRet_LF")
                End If
            End If


            ComentarioAfastamento = ComparacaoObjetos.ComparaPropriedadesAlteradasDosObjetosDicionario(infoAfastamentoDepoisAlteracao,
                                                                                                       infoAfastamentoAntesAlteracao,
                                                                                                        coleçãoComparação,
                                                                                                        ControlChars.CrLf,
                                                                                                        26,
                                                                                                        True)
        End If

        ' The CAT comparison result is typed Object and converted to String here, so either an
        ' empty CAT diff or an empty leave diff alone still allows the comment to be written.
        If Not String.IsNullOrEmpty(diferencas) OrElse Not String.IsNullOrEmpty(ComentarioAfastamento) Then

            ' The header, the pipe-separated pair of column titles and both difference blocks are
            ' joined with line breaks. DevolveMensagensEmColunas then lays them out using the
            ' "38;38" and 190 arguments.
            Dim mensagem As String = objGerCalculoFolha.DevolveMensagensEmColunas("**** Alterações na CAT ****" & vbNewLine & TextoLegendas & vbNewLine & diferencas & vbNewLine & ComentarioAfastamento, "38;38", 190)

            Dim objComentarioAnexo = New GerAnexo
            ' The comment is stored as internal, stamped with the current time and the current
            ' user. Its key comes from RetornarChaveAnexoCAT for the CAT's number after the
            ' change, and AtualizarVinculos is then called with that same key.
            objComentarioAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, Me.RetornarChaveAnexoCAT(infoCATDepoisAlteracao.Num_cat), mensagem, Date.Now, Sistema.UAUInfra.ContextoSeguranca.UsuarioUAU, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComentarioAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, Me.RetornarChaveAnexoCAT(infoCATDepoisAlteracao.Num_cat), 0, True)

            objComentarioAnexo.Dispose()

        End If


    End Sub

    ''' <summary>
    ''' Maps column names to the labels shown in the change comment. Only listed columns appear in
    ''' the log. Dictionary.Add throws on a repeated key, so each column may appear only once. The
    ''' leave columns are included so the same map serves both the CAT and the leave comparisons.
    ''' </summary>
    Private Function CamposParaComentarios() As Dictionary(Of String, String)
        CamposParaComentarios = New Dictionary(Of String, String)
        'Aviso de acidente
        CamposParaComentarios.Add("TipoAcidente_cat", "Tipo de acidente")
        CamposParaComentarios.Add("NumCatOrigem_cat", "Nr. CAT de origem")
        CamposParaComentarios.Add("CatEmitida_cat", "Iniciativa CAT")
        CamposParaComentarios.Add("CodGerAcid_cat", "Situação geradora")
        CamposParaComentarios.Add("DataAcidente_Cat", "Data do acidente")
        CamposParaComentarios.Add("HoraAcidente_cat", "Hor. do acidente")
        CamposParaComentarios.Add("HoraTrabAntes_cat", "Hor. trab. antes do acidente")
        CamposParaComentarios.Add("CodParteAtingida_Cat", "Parte atingida")
        CamposParaComentarios.Add("Lateralidade_cat", "Lateralidade")
        CamposParaComentarios.Add("CodAgenteCausador_Cat", "Agente causador")
        CamposParaComentarios.Add("IndComunicPolicia_cat", "Comunicado à polícia")
        CamposParaComentarios.Add("IndObito_cat", "Óbito")
        CamposParaComentarios.Add("DataObito_cat", "Data do óbito")

        'Atestado Médico
        CamposParaComentarios.Add("DataAtendAtestado_cat", "Data do atendimento")
        CamposParaComentarios.Add("HoraAtendAtestado_cat", "Hora do atendimento")
        CamposParaComentarios.Add("CodLesao_cat", "Natureza da lesão")
        CamposParaComentarios.Add("CodCID_cat", "Código CID")
        CamposParaComentarios.Add("IndAfastamento_cat", "Afastamento")
        CamposParaComentarios.Add("IndInternacao_cat", "Internação")
        CamposParaComentarios.Add("DurTratamento_cat", "Duração do tratamento")
        CamposParaComentarios.Add("UFMedico_cat", "UF(Aba dados do atestado)")
        CamposParaComentarios.Add("CRMMedico_cat", "Nr. inscrição")

        'Local(Aba CAT)
        CamposParaComentarios.Add("TipoLocalAcid_cat", "Tipo local")
        CamposParaComentarios.Add("ObraLocAcid_Cat", "Obra local acid")
        CamposParaComentarios.Add("EmpLocAcid_cat", "Empresa local acid")

        'Afastamento
        CamposParaComentarios.Add("DataIni_LF", "Dt. início afastamento")
        CamposParaComentarios.Add("DataRet_LF", "Dt. término afastamento")

        Return CamposParaComentarios

    End Function

    ''' <summary>
    ''' Each getter builds a new EnumeradorBase on every call, so two reads are different objects
    ''' carrying the same code and text. The marital-status codes used are 0, 1, 2, 4 and 5.
    ''' </summary>
    Private ReadOnly Property EstadoCivilRelCATSeparado As EnumeradorBase
        Get
            Return New EnumeradorBase(0, "Separado")
        End Get
    End Property

    Private ReadOnly Property EstadoCivilRelCATSolteiro As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Solteiro")
        End Get
    End Property

    Private ReadOnly Property EstadoCivilRelCATCasado As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Casado")
        End Get
    End Property

    Private ReadOnly Property EstadoCivilRelCATViuvo As EnumeradorBase
        Get
            Return New EnumeradorBase(4, "Viúvo")
        End Get
    End Property

    Private ReadOnly Property EstadoCivilRelCATDivorciado As EnumeradorBase
        Get
            Return New EnumeradorBase(5, "Divorciado")
        End Get
    End Property

    ''' <summary>
    ''' Worker-category pairs use consecutive codes 0 to 3 and, like the marital-status ones, return
    ''' a new object on each read.
    ''' </summary>
    Private ReadOnly Property CategoriaTrabEmpregado As EnumeradorBase
        Get
            Return New EnumeradorBase(0, "Empregado")
        End Get
    End Property

    Private ReadOnly Property CategoriaTrabEmpDomestico As EnumeradorBase
        Get
            Return New EnumeradorBase(1, "Empregado doméstico")
        End Get
    End Property

    Private ReadOnly Property CategoriaTrabAvulso As EnumeradorBase
        Get
            Return New EnumeradorBase(2, "Avulso")
        End Get
    End Property

    Private ReadOnly Property CategoriaTrabSeguradoEspecial As EnumeradorBase
        Get
            Return New EnumeradorBase(3, "Segurado especial")
        End Get
    End Property

End Class
