' Turns prospect records into person records and notifies a prospect's responsible user when a
' follow-up changes. EnviarEmailResponsavelProspect builds a plain-text message from the prospect
' and follow-up rows and hands it to the internal mail sender. MigrarProspectPessoa is the main
' migration path: it validates, builds a PessoasInfo through MontaObjetoProspectPessoa, inserts
' the person, links it back to the prospect, then copies phones, additional data, dependents,
' attachments, addresses and company links. Dependent prospects are migrated recursively inside
' the caller's transaction. MigrarDependenteEDocumentoPessoaProspect works in the opposite
' direction, rebuilding a prospect's documents and dependents from a person.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Net.Mail
Imports UAU.Interfaces.Infra
Imports Talledex.UAU.Api.Client.Core

Partial Public Class GerProspect

#Region " Rotina de envio de email de Prospect para o responsável "
    Public Sub EnviarEmailResponsavelProspect(ByVal acaoReg As Enumeradores.AcaoRegistro, ByVal Num_ppt As Integer, ByVal Num_acomp As Integer, ByVal NumGrlc_ppa As Integer, ByVal NumPgr_ppa As Integer, ByVal NumRlc_ppa As Integer, ByVal strLogin As String, Optional ByVal ObsAnterior As String = "")
        Dim sbTxt As New Text.StringBuilder()
        Dim oProspInfo As Prospect
        Dim oProspAcompInfo As New ProspectAcomp()
        Dim oProspect As New GerProspect()
        Dim oUsuarios As New UsuariosInfo()
        Dim oResp As New Usuarios()

        oProspInfo = New Prospect()
        ' A prospect with no row ends the routine silently, so no message is built and no mail is
        ' sent.
        oProspInfo = ConsultarProspectPorChave(Num_ppt)
        If oProspInfo.RowCount = 0 Then
            Exit Sub
        End If

        ' The follow-up is fetched by the full composite key (prospect, relationship group, group,
        ' relationship and follow-up number). Its fields feed every line of the message below.
        oProspAcompInfo = oProspect.ConsultarAcompanhamentoPorChaveOrdenadoPorNumero(Num_ppt, NumGrlc_ppa, NumPgr_ppa, NumRlc_ppa, Num_acomp)

        ' Only the opening sentence depends on the action. For Alterar it names the follow-up's
        ' UsrCad_ppa rather than strLogin, and any other action value leaves the opening empty.
        Select Case acaoReg
            Case Enumeradores.AcaoRegistro.Excluir
                sbTxt.Append("O acompanhamento abaixo foi excluído pelo usuário " & strLogin & " em um prospect de sua responsabilidade: ")
            Case Enumeradores.AcaoRegistro.Inserir
                sbTxt.Append("Foi registrado um novo acompanhamento pelo usuário " & strLogin & " em um prospect de sua responsabilidade: ")
            Case Enumeradores.AcaoRegistro.Alterar
                sbTxt.Append("O usuario " & oProspAcompInfo.UsrCad_ppa & " alterou um acompanhamento de um prospect de sua responsabilidade: ")
        End Select
        sbTxt.AppendLine()
        sbTxt.AppendLine()
        sbTxt.Append("Prospect: " & CStr(Num_ppt & " - " & oProspInfo.Nome_ppt))
        sbTxt.AppendLine()
        sbTxt.Append("Acompanhamento: " & Num_acomp)
        sbTxt.AppendLine()
        sbTxt.Append("Data do acompanhamento: " & oProspAcompInfo.DataAcomp_ppa.ToString("dd/MM/yyyy"))
        sbTxt.AppendLine()
        sbTxt.Append("Usuário cadastrou: " & strLogin)
        sbTxt.AppendLine()
        ' Only alterations get the extra user line, mirroring the old/new observation split
        ' further down.
        If acaoReg = Enumeradores.AcaoRegistro.Alterar Then
            sbTxt.Append("Usuário alterou: " & oProspAcompInfo.UsrCad_ppa)
            sbTxt.AppendLine()
        End If
        sbTxt.Append("Data de Cadastro: " & oProspAcompInfo.DataCad_ppa.ToString("dd/MM/yyyy"))
        sbTxt.AppendLine()
        ' The group and relationship descriptions are read by column name from the follow-up's
        ' default view, so the consulted query must return Descr_grlc and Descr_rlc.
        sbTxt.Append("Grupo de relacionamento: " & oProspAcompInfo.DefaultView.Fields("Descr_grlc").Value)
        sbTxt.AppendLine()
        sbTxt.Append("Relacionamento: " & oProspAcompInfo.DefaultView.Fields("Descr_rlc").Value)
        sbTxt.AppendLine()
        sbTxt.AppendLine()
        sbTxt.Append("Observação do acompanhamento:")
        sbTxt.AppendLine()
        sbTxt.AppendLine()
        ' On alteration, ObsAnterior is the caller-supplied previous text; it defaults to empty,
        ' so an alteration without it shows a blank old value.
        If acaoReg = Enumeradores.AcaoRegistro.Alterar Then
            sbTxt.Append("Valor antigo: " & ObsAnterior)
            sbTxt.AppendLine()
            sbTxt.AppendLine()
            sbTxt.Append("Novo valor: " & oProspAcompInfo.Obs_ppa)
            sbTxt.AppendLine()
        Else
            sbTxt.Append(oProspAcompInfo.Obs_ppa)
            sbTxt.AppendLine()
        End If

        Dim oUsr As New GerUsuarios
        ' The recipient is the user linked to the prospect's responsible person
        ' (CodPesRespons_ppt). If no user is linked, the message is discarded without error.
        oResp = oUsr.ConsultarUsuarioPorPesVinculada(oProspInfo.CodPesRespons_ppt)
        'Manda e-mail de encaminhamento
        If oResp.DefaultView.RecordCount <> 0 Then
            Dim oEmail As New GerMailInterno
            ' The mail goes to the responsible user's login and uses the follow-up's UsrCad_ppa as
            ' the sender argument.
            oEmail.GerarMailInterno(sbTxt.ToString, oResp.Login_usr, oProspAcompInfo.UsrCad_ppa, "")
        End If

    End Sub
#End Region

#Region "Migrar Prospect para Pessoa"
    ''' <summary>
    ''' Returns the new person code on success, or -1 when a validation fails, with the reason
    ''' placed in mensagemRetorno. With iniciarTransacao False, the work joins the thread's current
    ''' transaction and this call never commits or rolls back. This is how the dependent migration
    ''' calls it recursively.
    ''' </summary>
    Public Function MigrarProspectPessoa(ByVal intNumProsp As Integer,
                                         ByVal usuarioLogado As String,
                                         Optional iniciarTransacao As Boolean = True,
                                         Optional validarCamposCustomObrig As Boolean = False,
                                         Optional ByRef mensagemRetorno As String = "",
                                         Optional ByRef validouDependentes As Boolean = False) As Integer
        Dim oPes As New GerPessoas
        Dim intCodPessoa As Integer
        Dim strSQL As String
        Dim Trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim oPesInfo As New PessoasInfo
        Dim resultExec As ResultadoExecucao

        Dim oProspEnd As New ProspectEnderecoInfo
        Dim oProspEndCobranca As New ProspectEnderecoInfo
        Dim oProspEndEntrega As New ProspectEnderecoInfo
        Dim oProsp As New Prospect
        Dim oGerProsp As New GerProspect
        Dim validacaoResp As ResultadoExecucao

        ' Reset up front so that every early return reports that dependents were not validated.
        validouDependentes = False

        Try

            If iniciarTransacao Then
                Trans.BeginTransaction()
            End If

            ' Builds a brand-new person (codPessoa -1, UtilizarDadosPessoa False), so
            ' MontaObjetoProspectPessoa fills the creation fields rather than loading an existing
            ' record.
            oPesInfo = MontaObjetoProspectPessoa(intNumProsp, -1, usuarioLogado, False, "")
            ' The address fetched with selector 1 is the one checked by ValidarMigracaoProspect;
            ' its street, number, district, city and complement must pass
            ' GerPessoas.ValidarEndereco.
            oProspEndCobranca = ConsultarEnderecoProspectPorChave(intNumProsp, 1).GetInfoData

            If Not ValidarMigracaoProspect(oPesInfo, oProspEndCobranca, mensagemRetorno) Then
                If iniciarTransacao Then
                    Trans.RollbackTransaction()
                End If
                Return -1
            End If

            oProsp = oGerProsp.ConsultarProspectPorChave(intNumProsp)

            ' The duplicate-email check is given the prospect's e-mail and CPF plus the
            ' not-yet-inserted person's Cod_pes, and it runs before any insert.
            resultExec = oPes.ValidarEmailDuplicadoPessoa(oProsp.Email_ppt, oProsp.CPF_ppt, oPesInfo.Cod_pes)
            If Not resultExec.Sucesso Then
                If iniciarTransacao Then
                    Trans.RollbackTransaction()
                End If
                mensagemRetorno = resultExec.Mensagem
                Return -1
            End If

            ' Custom required-field checks run only when the caller asks. A failure there aborts
            ' with the field list appended below a fixed heading.
            If validarCamposCustomObrig Then
                resultExec = GerenciarValidacoesCustomizadas(intNumProsp, Nothing, Nothing)

                If Not resultExec.Sucesso Then
                    mensagemRetorno = "Para realizar a migração Do prospect para pessoas é necessário verificar os seguintes campos:" & vbNewLine & vbNewLine & resultExec.Mensagem
                    If iniciarTransacao Then
                        Trans.RollbackTransaction()
                    End If
                    Return -1
                End If

                ' Dependent validation does not block the migration: its message is only copied
                ' into mensagemRetorno, and migration continues.
                validacaoResp = ValidarMigracaoDependPesParaProsp(intNumProsp, True)
                If Not String.IsNullOrEmpty(validacaoResp.Mensagem) Then
                    mensagemRetorno = validacaoResp.Mensagem
                End If

                validouDependentes = True
            End If

            intCodPessoa = oPes.InserirPessoas(oPesInfo)

            ' The CPF/CNPJ ownership check runs after the insert, so a conflict must be undone by
            ' rollback. When this call does not own the transaction, the inserted person stays
            ' pending in the caller's transaction.
            If ValidarCPFCNPJProspect(intNumProsp, oPesInfo.Cpf_pes, intCodPessoa) = EnumCPFCNPJProspect.OutraPessoa Then
                If iniciarTransacao Then
                    Trans.RollbackTransaction()
                End If
                mensagemRetorno = String.Format("Erro ao migrar o prospect {0}. CPF/CNPJ já está cadastrado para outra pessoa. Realize o vínculo do cliente ao prospect.", intNumProsp)
                Return -1
            End If
            Dim pptinfo As New Prospect
            ' Links the prospect to the new person. Both values are integers, so the concatenated
            ' SQL contains only numbers.
            strSQL = "UPDATE " & pptinfo.QuerySource & " SET CodPes_ppt = " & intCodPessoa & " WHERE Num_ppt = " & intNumProsp
            pptinfo.ExecuteSql(strSQL)

            Dim ProsTel As New ProspectTel
            ProsTel = ConsultarTelefonePorProspect(intNumProsp)

            Dim oTel As PesTelInfo
            ' Copies each prospect phone to the person. A null extension stays null, while a null
            ' type or principal flag becomes 0.
            While Not ProsTel.DefaultView.EOF
                oTel = New PesTelInfo
                oTel.Pes_tel = intCodPessoa
                oTel.Fone_tel = CStr(ProsTel.DefaultView.Fields("Fone_ptl").Value)
                oTel.Ddd_tel = CStr(ProsTel.DefaultView.Fields("DDD_ptl").Value)

                If ProsTel.IsColumnNull("Ramal_ptl") Then
                    oTel.SetColumnNull("Ram_tel")
                Else
                    oTel.Ram_tel = CStr(ProsTel.DefaultView.Fields("Ramal_ptl").Value)
                End If

                If ProsTel.IsColumnNull("Tipo_ptl") Then
                    oTel.Tipo_tel = 0
                Else
                    oTel.Tipo_tel = CByte(ProsTel.DefaultView.Fields("Tipo_ptl").Value)
                End If

                If ProsTel.IsColumnNull("Principal_ptl") Then
                    oTel.Principal_tel = 0
                Else
                    oTel.Principal_tel = CByte(ProsTel.DefaultView.Fields("Principal_ptl").Value)
                End If

                oPes.InserirPesTel(oTel)

                ProsTel.DefaultView.MoveNext()
            End While

            ' Additional data, dependents and attachments are migrated only after CodPes_ppt is
            ' set. A dependent prospect that points back to this one is then reused rather than
            ' migrated again.
            MigrarDadosAdicionaisProspectPessoa(intNumProsp, intCodPessoa, usuarioLogado)
            MigrarDependentesProspectPessoa(intNumProsp, intCodPessoa, usuarioLogado)
            MigrarAnexosProspectPessoa(intNumProsp, intCodPessoa)

            oProspEnd = ConsultarEnderecoProspectPorChave(intNumProsp, 0).GetInfoData
            ' The selector-1 address is discarded when its Tipo_pend is principal, so the
            ' principal address is not duplicated.
            oProspEndCobranca = ConsultarEnderecoProspectPorChave(intNumProsp, 1).GetInfoData
            If oProspEndCobranca.Tipo_pend = pessoaEndTipo.principal Then
                oProspEndCobranca = Nothing
            End If

            ' Tipo_pes is tested as a Boolean: any nonzero type, or prospect number 0, skips the
            ' selector-2 address entirely.
            If oPesInfo.Tipo_pes OrElse intNumProsp = 0 Then
                oProspEndEntrega = Nothing
            Else
                oProspEndEntrega = ConsultarEnderecoProspectPorChave(intNumProsp, 2).GetInfoData
                If oProspEndEntrega.Tipo_pend = pessoaEndTipo.principal Then 'se o endereço de entrega for principal ele irá para o endereço de cobrança já criado
                    oProspEndEntrega = Nothing
                End If
            End If

            AtualizarEnderecosPessoa(intNumProsp, oProspEnd, oProspEndCobranca, oProspEndEntrega, usuarioLogado)

            ' Company links are created last, after all person data exists.
            oPes.VincularEmpresasPessoas(intCodPessoa)

            If iniciarTransacao Then
                Trans.CommitTransaction()
            End If
            Return intCodPessoa
        Catch ex As Exception
            If iniciarTransacao Then
                Trans.RollbackTransaction()
            End If
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when the CPF/CNPJ is filled and the address validator returns an empty
    ''' message. Any non-empty message is passed back through msgRetorno as the reason.
    ''' </summary>
    Private Function ValidarMigracaoProspect(ByVal oPesInfo As PessoasInfo,
                                                    ByVal oProspEndCobranca As ProspectEnderecoInfo,
                                                    ByRef msgRetorno As String) As Boolean
        Dim oPes As New GerPessoas

        Try
            If oPesInfo.IsColumnNull(oPesInfo.ColumnNames.Cpf_pes) Then
                ' A missing CPF/CNPJ short-circuits before address validation and returns the
                ' prospect name followed by CR+LF.
                msgRetorno = "CPF/CNPJ não informado. Este campo é obrigatório. Prospect: " & oPesInfo.Nome_pes & Chr(13) + Chr(10)
                Return False
            End If

            msgRetorno = oPes.ValidarEndereco(oProspEndCobranca.Endereco_pend,
                                                oProspEndCobranca.NumEnd_pend,
                                                oProspEndCobranca.Bairro_pend,
                                                oProspEndCobranca.Cidade_pend,
                                                oProspEndCobranca.ComplEndereco_pend)

            If String.Equals(msgRetorno, String.Empty) Then
                Return True
            End If

            Return False

        Catch ex As Exception
            Throw
        Finally
            ' Runs on every path, including the early returns above.
            oPes.Dispose()
        End Try
    End Function

    Private Sub MigrarAnexosProspectPessoa(ByVal codProspect As Integer, ByVal codPessoa As Integer)
        Try
            Using oGerAnexo As New GerAnexo
                ' Attachments are keyed by a label plus the numeric code: prospect 15 moving to
                ' person 320 maps "PROSPECT 15" to "PESSOAS 320".
                oGerAnexo.MigrarAnexos("PROSPECT " & codProspect, "PESSOAS " & codPessoa, 0, 0)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies prospect physical-person data, documents and income to the new person. Nothing
    ''' happens when MontaObjetoProspectFisPesFis returns Nothing.
    ''' </summary>
    Private Sub MigrarDadosAdicionaisProspectPessoa(ByVal codProspect As Integer,
                                                 ByVal codPessoa As Integer,
                                                 ByVal usuarioLogado As String)
        Dim oPesFis As PesFisInfo
        Dim oProspFis As ProspectFisInfo
        Dim strSQL As String = Nothing
        Dim ProspFisAux As New ProspectFis

        Try

            oPesFis = MontaObjetoProspectFisPesFis(codProspect, codPessoa, False)
            If oPesFis IsNot Nothing Then
                Using oPesFisGer As New PesFis
                    oPesFisGer.Insert(oPesFis)
                End Using

                ' Documents are migrated only inside this branch, so a prospect without
                ' physical-person data keeps its documents unmigrated here.
                MigraDadosProspectDocParaPessoasDoc(codProspect, codPessoa, usuarioLogado, False)

                ProspFisAux = ConsultarDadosAdicionaisProspect(codProspect)
                If ProspFisAux.RowCount > 0 Then

                    oProspFis = ProspFisAux.GetInfoData

                    ' An income row is written only when Renda_ppf is filled, and it is always
                    ' salary number 1 with no HR reference.
                    If Not oProspFis.IsColumnNull("Renda_ppf") Then
                        Dim oProsp As New Prospect
                        strSQL = " INSERT INTO SalarioFunc (CodPes_SalF, Num_SalF, "
                        strSQL = strSQL & " NumCapRH_SalF, Renda_SalF, Moeda_SalF, "
                        strSQL = strSQL & " UsrCad_SalF, DataCad_SalF, UsrAlt_SalF, DataAlt_SalF)"
                        strSQL = strSQL & " Values ( "
                        strSQL = strSQL & codPessoa & ", "
                        strSQL = strSQL & "1, NULL, "
                        ' Str always uses a period as the decimal separator and adds a leading
                        ' space for positives, so 1500.5 becomes " 1500.5" regardless of the
                        ' current culture.
                        strSQL = strSQL & Str(oProspFis.Renda_ppf) & ",'"
                        ' Single quotes in the currency and user values are doubled so they stay
                        ' inside the SQL string literals.
                        strSQL = strSQL & Replace(oProspFis.Moeda_ppf, "'", "''") & "',"
                        strSQL = strSQL & "'" & Replace(usuarioLogado, "'", "''") & "',"
                        strSQL = strSQL & "'" & Date.Today.ToString("MM/dd/yyyy") & "', NULL, NULL)"
                        oProsp.ExecuteSql(strSQL)
                    End If

                End If
            End If

        Catch ex As Exception
            Throw
        Finally
            oProspFis = Nothing
            ' ProspFisAux is created at declaration, so it is never Nothing when disposed here.
            ProspFisAux.Dispose()
            ProspFisAux = Nothing
            oPesFis = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Links each dependent prospect to the new person as a person-to-person dependent. A dependent
    ''' prospect without a person is migrated first.
    ''' </summary>
    Private Sub MigrarDependentesProspectPessoa(ByVal codProspect As Integer, ByVal codPessoa As Integer, ByVal usuarioLogado As String)
        Dim oDepInfoPessoa As DependenteInfo
        Dim oProspDep As New ProspectDependente
        Dim oDepInfo As New Dependente
        Dim codPessoaDep As Integer

        Try

            oProspDep = ConsultarDependentesProspect(codProspect)
            If oProspDep.RowCount > 0 Then
                While Not oProspDep.DefaultView.EOF
                    Dim p As New Prospect
                    p = ConsultarProspectPorChave(oProspDep.NumPptDep_Pdep)
                    If p.RowCount > 0 Then
                        ' A dependent prospect already migrated is reused through its CodPes_ppt
                        ' instead of being migrated again.
                        If p.CodPes_ppt > 0 Then
                            codPessoaDep = p.CodPes_ppt
                        Else
                            Try
                                ' An unmigrated dependent is migrated only if its custom
                                ' validations pass. It shares the current transaction because
                                ' iniciarTransacao is False.
                                Dim validacaoRes = GerenciarValidacoesCustomizadas(p.Num_ppt, Nothing, Nothing)
                                If validacaoRes.Sucesso Then
                                    codPessoaDep = MigrarProspectPessoa(p.Num_ppt, usuarioLogado, False)
                                Else
                                    codPessoaDep = -1
                                End If
                            Catch ex As Exception
                                ' Any failure in the nested migration is swallowed and marked -1,
                                ' so one bad dependent skips only its own link.
                                codPessoaDep = -1
                            End Try
                        End If
                    End If
                    ' -1 from a failed validation or a failed nested migration means no dependent
                    ' row is inserted for this entry.
                    If codPessoaDep <> -1 Then
                        oDepInfoPessoa = MontaObjetoDependenteProspPes(oProspDep.GetInfoData, codPessoa, codPessoaDep, usuarioLogado)
                        oDepInfo.Insert(oDepInfoPessoa)
                    End If
                    oProspDep.DefaultView.MoveNext()

                End While
            End If

        Catch ex As Exception
            Throw
        Finally
            oProspDep.Dispose()
            oDepInfo.Dispose()
            oDepInfoPessoa = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Replaces a prospect's documents and dependents with ones built from the person's data.
    ''' Deleting first ensures that rerunning it does not accumulate duplicates.
    ''' </summary>
    Public Sub MigrarDependenteEDocumentoPessoaProspect(ByVal codProspect As Integer, ByVal codPessoa As Integer, ByVal usuarioLogado As String)
        Dim oDocGer As New ProspectDoc
        Dim oDepGer As New ProspectDependente

        Try
            ExcluirDocumentosProspect(codProspect)
            ExcluirDependentesProspect(codProspect)

            oDocGer = MontaObjetoPesDocProspectDoc(codProspect, codPessoa, usuarioLogado)
            oDepGer = MontaObjetoDependenteProspectDependente(codProspect, codPessoa)

            ' A builder that returns no view leaves the prospect with no documents, since the old
            ' ones were already deleted.
            If (oDocGer.DefaultView IsNot Nothing) Then
                While Not oDocGer.DefaultView.EOF
                    GravarDocumentosProspect(oDocGer.GetInfoData, False, usuarioLogado)
                    oDocGer.MoveNext()
                End While
            End If

            If (oDepGer.DefaultView IsNot Nothing) Then
                While Not oDepGer.DefaultView.EOF
                    GravarDependenteProspect(oDepGer.GetInfoData, False, usuarioLogado)
                    oDepGer.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds a PessoasInfo from the prospect. With UtilizarDadosPessoa and a real codPessoa, it
    ''' starts from the existing person and logs the changes. Otherwise it starts from an empty
    ''' record and fills the creation fields.
    ''' </summary>
    Private Function MontaObjetoProspectPessoa(ByVal codProspect As Integer, ByVal codPessoa As Integer, ByVal usuarioLogado As String, ByVal UtilizarDadosPessoa As Boolean, Optional ByRef MensagemRetorno As String = "") As PessoasInfo
        Dim oPesInfo As New PessoasInfo
        Dim oPesProsInfo As ProspectInfo
        Dim oPesGer As New GerPessoas

        Try
            oPesProsInfo = ConsultarProspectPorChave(codProspect).GetInfoData()
            ' And evaluates both operands; the existing person is loaded only when both conditions
            ' hold.
            If UtilizarDadosPessoa And Not codPessoa = -1 Then
                oPesInfo = oPesGer.ConsultarPessoasPorChave(codPessoa).GetInfoData()
                GravaComentarioAlteracaoPessoas(oPesInfo, oPesProsInfo, usuarioLogado)
            End If

            oPesInfo.Nome_pes = oPesProsInfo.Nome_ppt
            If UtilizarDadosPessoa Then
                ' When the person type changes, the physical-person document is removed first.
                ' Type and CPF are then overwritten only if ValidaRepresentanteFuncionarioPessoa
                ' returns False.
                If oPesInfo.Tipo_pes <> oPesProsInfo.Tipo_ppt Then
                    oPesGer.ExcluirDocumentoPesFis(codPessoa, 0)

                    If Not ValidaRepresentanteFuncionarioPessoa(codPessoa, oPesProsInfo.Tipo_ppt, oPesInfo.Tipo_pes, MensagemRetorno) Then
                        oPesInfo.Tipo_pes = oPesProsInfo.Tipo_ppt
                        oPesInfo.Cpf_pes = oPesProsInfo.CPF_ppt
                    End If
                Else
                    oPesInfo.Tipo_pes = oPesProsInfo.Tipo_ppt
                    oPesInfo.Cpf_pes = oPesProsInfo.CPF_ppt
                End If
            Else
                oPesInfo.Tipo_pes = oPesProsInfo.Tipo_ppt
                oPesInfo.Cpf_pes = oPesProsInfo.CPF_ppt
            End If

            If UtilizarDadosPessoa Then
                oPesInfo.UsrAlt_pes = usuarioLogado
                oPesInfo.DataAlt_pes = Date.Now
            Else
                ' New persons get fixed starting values: IntExt_pes 2, Status_pes 1 and AtInat_pes
                ' 0.
                oPesInfo.Dtcad_pes = Date.Now
                oPesInfo.UsrCad_pes = usuarioLogado
                oPesInfo.IntExt_pes = 2
                oPesInfo.Status_pes = 1
                oPesInfo.AtInat_pes = 0
            End If

            If oPesProsInfo.IsColumnNull(oPesProsInfo.ColumnNames.DataNasc_ppt) Then
                oPesInfo.SetColumnNull(oPesInfo.ColumnNames.Dtnasc_pes)
            Else
                ' Only the date part is kept, so any time stored on the prospect's birth date is
                ' dropped.
                oPesInfo.Dtnasc_pes = oPesProsInfo.DataNasc_ppt.Date
            End If

            If oPesProsInfo.IsColumnNull(oPesProsInfo.ColumnNames.Email_ppt) Then
                oPesInfo.SetColumnNull(oPesInfo.ColumnNames.Email_pes)
            Else
                oPesInfo.Email_pes = oPesProsInfo.Email_ppt
            End If

            ' The municipal registration is always cleared, and the city-registration flag is
            ' always set to False.
            oPesInfo.SetColumnNull(oPesInfo.ColumnNames.InscrMunic_pes)

            oPesInfo.CadastradoPrefeituraGyn_pes = False

            Return oPesInfo
        Catch ex As Exception
            Throw
        Finally
            ' The Return expression was already evaluated, so clearing the local here does not
            ' affect the object the caller receives.
            oPesInfo = Nothing
            oPesProsInfo = Nothing
        End Try
    End Function

#End Region


End Class
