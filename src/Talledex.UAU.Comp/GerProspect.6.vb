' Pushes edits made on a prospect into the person record linked to it, and records each change as
' an internal comment on that person. Most methods first resolve the person code with
' RetornaCodPessoaPorCodProspect and quietly stop when it returns -1. They then write through a
' repository (Pessoas, PesFis, PesTel, Dependente or GerPessoas). Finally they call
' GerAnexo.InserirComentario and then AtualizarVinculos, both keyed by the uppercased "PESSOAS
' <code>". Writes to the person record and the physical-person record also add an LGPD audit
' entry. Every Catch rethrows unchanged, and this code does not undo writes that ran before a
' failure.
Imports Talledex.UAU.Infra.WcfHelpers
Imports Talledex.UAU.Injector.Common
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Seguranca
Imports UAU.Dal.Contracts

Partial Public Class GerProspect

    ''' <summary>
    ''' Compares name, person type, CPF/CNPJ, birth date and e-mail between the current person and
    ''' the prospect. It builds one "Campo | Anterior | Atual" line for each field that differs and
    ''' stores the text as a comment only if at least one line was added.
    ''' </summary>
    Private Sub GravaComentarioAlteracaoPessoas(ByVal pessoaInfo As PessoasInfo, _
                                                ByVal prospectInfo As ProspectInfo, _
                                                ByVal usuarioLogado As String)
        Dim textoComentario As String
        Dim objAnexos As GerAnexo
        Dim dtNascPessoa As String
        Dim dtNascProspect As String
        Dim encontraDiferenca As Integer

        Try

            objAnexos = New GerAnexo

            textoComentario = "Dados alterados pelo cadastro do prospect vinculado [" & prospectInfo.Num_ppt & " ] " & vbNewLine

            textoComentario &= "Dados Alterados : Campo | Anterior | Atual "
            ' The header's length is the baseline: any appended difference makes the text longer,
            ' and the final length check relies on that.
            encontraDiferenca = textoComentario.Length
            If pessoaInfo.Nome_pes <> prospectInfo.Nome_ppt Then
                textoComentario &= vbNewLine & " Nome | " & pessoaInfo.Nome_pes & " | " & prospectInfo.Nome_ppt
            End If

            If pessoaInfo.Tipo_pes <> prospectInfo.Tipo_ppt Then
                textoComentario &= vbNewLine & " Tipo pessoa | " & pessoaInfo.Tipo_pes & " | " & prospectInfo.Tipo_ppt
            End If

            ' A null column becomes an empty string on both sides, so a null CPF on the person and
            ' an empty CPF on the prospect count as equal and add no line.
            If IIf(pessoaInfo.IsColumnNull(pessoaInfo.ColumnNames.Cpf_pes), "", pessoaInfo.Cpf_pes) <> _
                IIf(prospectInfo.IsColumnNull(prospectInfo.ColumnNames.CPF_ppt), "", prospectInfo.CPF_ppt) Then
                ' The line shows the raw column values, not the null-normalised ones used in the
                ' comparison.
                textoComentario &= vbNewLine & " CPF/CNPJ | " & pessoaInfo.Cpf_pes & " | " & prospectInfo.CPF_ppt
            End If


            If pessoaInfo.IsColumnNull(pessoaInfo.ColumnNames.Dtnasc_pes) Then
                dtNascPessoa = ""
            Else
                ' Only the date part is kept and turned into a string, so the time of day is
                ' ignored. For example, 10/05/1990 08:00 and 10/05/1990 00:00 compare equal.
                dtNascPessoa = pessoaInfo.Dtnasc_pes.Date
            End If

            If prospectInfo.IsColumnNull(prospectInfo.ColumnNames.DataNasc_ppt) Then
                dtNascProspect = ""
            Else
                dtNascProspect = prospectInfo.DataNasc_ppt.Date
            End If

            ' A null birth date on only one side counts as a difference, for example "" against
            ' "10/05/1990".
            If dtNascPessoa <> dtNascProspect Then
                textoComentario &= vbNewLine & " Data Nasc. | " & dtNascPessoa & " | " & dtNascProspect
            End If

            If IIf(pessoaInfo.IsColumnNull(pessoaInfo.ColumnNames.Email_pes), "", pessoaInfo.Email_pes) <> _
                IIf(prospectInfo.IsColumnNull(prospectInfo.ColumnNames.Email_ppt), "", prospectInfo.Email_ppt) Then
                textoComentario &= vbNewLine & " E-mail | " & pessoaInfo.Email_pes & " | " & prospectInfo.Email_ppt
            End If
            ' If only the header is present, nothing differed, and no comment or link update is
            ' written.
            If textoComentario.Length > encontraDiferenca Then
                ' The comment key is "PESSOAS " plus the trimmed Cod_pes, uppercased. The same key
                ' is passed to AtualizarVinculos right after.
                objAnexos.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & Trim(pessoaInfo.Cod_pes)), textoComentario, _
                                            Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                objAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & Trim(pessoaInfo.Cod_pes)), 0, True)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Does the address version of the same diff: street, number, neighbourhood, city, UF and CEP.
    ''' Nulls are compared as empty strings, and a comment is written only when at least one field
    ''' differs.
    ''' </summary>
    Private Sub GravaComentarioAlteracaoPessoasEndereco(ByVal pesEnderecoInfo As PesEnderecoInfo, _
                                                        ByVal prospEnderecoInfo As ProspectEnderecoInfo, _
                                                        ByVal usuarioLogado As String)
        Dim textoComentario As String
        Dim objAnexos As GerAnexo
        Dim encontraDiferenca As Integer

        Try

            objAnexos = New GerAnexo

            ' The header shows the prospect number taken from the prospect address record itself.
            textoComentario = "Dados alterados pelo cadastro do prospect vinculado [" & prospEnderecoInfo.NumPpt_pend & " ] " & vbNewLine

            textoComentario &= "Dados Alterados : Campo | Anterior | Atual "
            encontraDiferenca = textoComentario.Length
            If IIf(pesEnderecoInfo.IsColumnNull(pesEnderecoInfo.ColumnNames.Endereco_pend), "", pesEnderecoInfo.Endereco_pend) <> _
                IIf(prospEnderecoInfo.IsColumnNull(prospEnderecoInfo.ColumnNames.Endereco_pend), "", prospEnderecoInfo.Endereco_pend) Then
                textoComentario &= vbNewLine & " Endereço | " & pesEnderecoInfo.Endereco_pend & " | " & prospEnderecoInfo.Endereco_pend
            End If

            If IIf(pesEnderecoInfo.IsColumnNull(pesEnderecoInfo.ColumnNames.NumEnd_pend), "", pesEnderecoInfo.NumEnd_pend) <> _
                IIf(prospEnderecoInfo.IsColumnNull(prospEnderecoInfo.ColumnNames.NumEnd_pend), "", prospEnderecoInfo.NumEnd_pend) Then
                textoComentario &= vbNewLine & " Número end. | " & pesEnderecoInfo.NumEnd_pend & " | " & prospEnderecoInfo.NumEnd_pend
            End If

            If IIf(pesEnderecoInfo.IsColumnNull(pesEnderecoInfo.ColumnNames.Bairro_pend), "", pesEnderecoInfo.Bairro_pend) <> _
                IIf(prospEnderecoInfo.IsColumnNull(prospEnderecoInfo.ColumnNames.Bairro_pend), "", prospEnderecoInfo.Bairro_pend) Then
                textoComentario &= vbNewLine & " Bairro | " & pesEnderecoInfo.Bairro_pend & " | " & prospEnderecoInfo.Bairro_pend
            End If

            If IIf(pesEnderecoInfo.IsColumnNull(pesEnderecoInfo.ColumnNames.Cidade_pend), "", pesEnderecoInfo.Cidade_pend) <> _
                IIf(prospEnderecoInfo.IsColumnNull(prospEnderecoInfo.ColumnNames.Cidade_pend), "", prospEnderecoInfo.Cidade_pend) Then
                textoComentario &= vbNewLine & " Cidade | " & pesEnderecoInfo.Cidade_pend & " | " & prospEnderecoInfo.Cidade_pend
            End If

            If IIf(pesEnderecoInfo.IsColumnNull(pesEnderecoInfo.ColumnNames.UF_pend), "", pesEnderecoInfo.UF_pend) <> _
                IIf(prospEnderecoInfo.IsColumnNull(prospEnderecoInfo.ColumnNames.UF_pend), "", prospEnderecoInfo.UF_pend) Then
                textoComentario &= vbNewLine & " UF | " & pesEnderecoInfo.UF_pend & " | " & prospEnderecoInfo.UF_pend
            End If

            If IIf(pesEnderecoInfo.IsColumnNull(pesEnderecoInfo.ColumnNames.CEP_pend), "", pesEnderecoInfo.CEP_pend) <> _
                IIf(prospEnderecoInfo.IsColumnNull(prospEnderecoInfo.ColumnNames.CEP_pend), "", prospEnderecoInfo.CEP_pend) Then
                textoComentario &= vbNewLine & " CEP | " & pesEnderecoInfo.CEP_pend & " | " & prospEnderecoInfo.CEP_pend
            End If
            If textoComentario.Length > encontraDiferenca Then
                ' The comment goes to the person named in the person address record, CodPes_pend.
                objAnexos.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & Trim(pesEnderecoInfo.CodPes_pend)), textoComentario, _
                                            Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
                objAnexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & Trim(pesEnderecoInfo.CodPes_pend)), 0, True)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Copies the prospect's physical-person data into PesFis. It updates the row if one exists and
    ''' inserts it otherwise, writes the matching LGPD audit action, moves the prospect's documents
    ''' across, and then leaves a comment.
    ''' </summary>
    Private Sub AtualizarDadosAdicionaisPessoa(ByVal codProspect As Integer, ByVal usuarioLogado As String)
        Dim codPessoa As String
        Dim objPessoasFis As PesFisInfo
        Dim pesFisRep As PesFis
        Dim strComentario As String
        Dim objComentarios As GerAnexo
        Dim dadosPessoas As GerPessoas

        Try
            pesFisRep = New PesFis
            objComentarios = New GerAnexo
            dadosPessoas = New GerPessoas

            ' -1 means no person is linked to the prospect. In that case the method ends without
            ' writing anything.
            codPessoa = RetornaCodPessoaPorCodProspect(codProspect)
            If codPessoa = -1 Then
                Exit Sub
            End If

            objPessoasFis = MontaObjetoProspectFisPesFis(codProspect, codPessoa, True)
            ' A Nothing result from MontaObjetoProspectFisPesFis means there is nothing to write,
            ' so the method ends before any repository call.
            If objPessoasFis Is Nothing Then
                Exit Sub
            End If

            ' Whether a PesFis row already exists decides between Alter and Insert. It also
            ' decides which audit action is logged, Alteracao or Inclusao.
            If dadosPessoas.ConsultarPesFisCodigo(codPessoa).RowCount > 0 Then
                pesFisRep.Alter(objPessoasFis)
                'Realiza o log de auditoria da alteração
                Using logAuditoria As New LogAuditoriaLgpd
                    logAuditoria.GravarLog(LogAuditoriaLgpd.TipoAcao.Alteracao, ContextoUsoLGPD.CadastroPessoa, codPessoa)
                End Using
            Else
                pesFisRep.Insert(objPessoasFis)
                'Realiza o log de auditoria da inclusão
                Using logAuditoria As New LogAuditoriaLgpd
                    logAuditoria.GravarLog(LogAuditoriaLgpd.TipoAcao.Inclusao, ContextoUsoLGPD.CadastroPessoa, codPessoa)
                End Using
            End If

            ' Documents are moved only after the PesFis row has been written or updated.
            MigraDadosProspectDocParaPessoasDoc(codProspect, codPessoa, usuarioLogado, True)


            strComentario = "Os dados pessoais da pessoa [ " & codPessoa & " ] foram alterados via cadastro do prospect [ " & codProspect & " ] vinculado."
            ' The comment key here uses Cod_pf from the built object rather than codPessoa.
            objComentarios.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & objPessoasFis.Cod_pf), strComentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComentarios.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & objPessoasFis.Cod_pf), 0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the person master record with values built from the prospect. It always calls
    ''' Alter and never Insert, so the person must already exist. MensagemRetorno is passed ByRef to
    ''' MontaObjetoProspectPessoa, so any message it sets reaches the caller.
    ''' </summary>
    Private Sub AtualizarPessoas(ByVal codProspect As Integer, _
                                 ByVal usuarioLogado As String, _
                                 Optional ByRef MensagemRetorno As String = "")
        Dim pessoaInfo As PessoasInfo
        Dim pessoaRep As Pessoas
        Dim codPes As String

        Try

            pessoaRep = New Pessoas

            codPes = RetornaCodPessoaPorCodProspect(codProspect)
            If codPes = -1 Then Exit Sub

            pessoaInfo = MontaObjetoProspectPessoa(codProspect, codPes, usuarioLogado, True, MensagemRetorno)

            pessoaRep.Alter(pessoaInfo)
            'Realiza o log de auditoria da alteração
            Using logAuditoria As New LogAuditoriaLgpd
                ' The audit entry uses Cod_pes from the built object, not the looked-up codPes.
                logAuditoria.GravarLog(LogAuditoriaLgpd.TipoAcao.Alteracao, ContextoUsoLGPD.CadastroPessoa, pessoaInfo.Cod_pes)
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Copies every phone of the prospect onto the linked person, then writes one summary comment.
    ''' Phones the person has that are not on the prospect are left alone.
    ''' </summary>
    Private Sub AtualizarTelefonesPessoas(ByVal codProspect As Integer, ByVal usuarioLogado As String)
        Dim ProspectTel As ProspectTel
        Dim pesTel As PesTel
        Dim PesTelInfo As PesTelInfo
        Dim codPes As Integer
        Dim strComentario As String
        Dim objComentarios As GerAnexo

        Try
            pesTel = New PesTel
            objComentarios = New GerAnexo

            codPes = RetornaCodPessoaPorCodProspect(codProspect)
            If codPes = -1 Then Exit Sub

            ProspectTel = ConsultarTelefonePorProspect(codProspect)

            ' A prospect with no phones ends here, so no comment is written.
            If ProspectTel.RowCount = 0 Then Exit Sub

            ' Walks the prospect phone rows with the repository cursor; MoveNext at the end of
            ' each pass moves it toward EOF.
            Do While Not ProspectTel.DefaultView.EOF

                PesTelInfo = New PesTelInfo
                PesTelInfo.Pes_tel = codPes
                PesTelInfo.Ddd_tel = ProspectTel.DDD_ptl
                PesTelInfo.Fone_tel = ProspectTel.Fone_ptl
                PesTelInfo.Ram_tel = ProspectTel.Ramal_ptl
                PesTelInfo.Tipo_tel = ProspectTel.Tipo_ptl
                PesTelInfo.Principal_tel = ProspectTel.Principal_ptl
                ' Any person phone with the same DDD and number is deleted before the insert.
                ' Running this again replaces the phone rather than duplicating it.
                pesTel.Delete(ProspectTel.DDD_ptl, ProspectTel.Fone_ptl, codPes)

                pesTel.Insert(PesTelInfo)

                ProspectTel.MoveNext()
            Loop

            ' The comment is written once after the loop, however many phones were copied.
            strComentario = "Os telefones da pessoa [ " & codPes & " ] foram alterados via cadastro do prospect [ " & codProspect & " ] vinculado."
            objComentarios.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & codPes), strComentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComentarios.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & codPes), 0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes one phone, given by DDD and number, from the person linked to the prospect, then
    ''' comments on it. The comment text includes the phone as "(ddd) number".
    ''' </summary>
    Public Sub AtualizarTelefonesExcluidosPessoas(ByVal ddd As String, ByVal telefone As String, ByVal codProspect As Integer, ByVal usuarioLogado As String)
        Dim pesTel As PesTel
        Dim codPes As Integer

        Dim strComentario As String
        Dim objComentarios As GerAnexo

        Try
            pesTel = New PesTel
            objComentarios = New GerAnexo

            codPes = RetornaCodPessoaPorCodProspect(codProspect)
            If codPes = -1 Then Exit Sub

            pesTel.Delete(ddd, telefone, codPes)

            strComentario = "O telefone (" & ddd & ") " & telefone & " da pessoa [ " & codPes & " ] foi excluído via cadastro do prospect [ " & codProspect & " ] vinculado."
            objComentarios.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & codPes), strComentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComentarios.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & codPes), 0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Writes one prospect document to the linked person through GerPessoas.GravarPessoasDoc, then
    ''' leaves a comment. The person is found from the prospect number stored on the document.
    ''' </summary>
    Private Sub AtualizarDocumentosPessoa(ByVal prospectDocInfo As ProspectDocInfo, ByVal usuarioLogado As String)
        Dim pessoaRep As GerPessoas
        Dim dadosPessoaDoc As PessoasDocInfo
        Dim codPes As Integer
        Dim strComentario As String
        Dim objComentarios As GerAnexo
        Dim codTipoDocPessoa As Integer

        Try
            pessoaRep = New GerPessoas
            objComentarios = New GerAnexo
            dadosPessoaDoc = New PessoasDocInfo

            codPes = RetornaCodPessoaPorCodProspect(prospectDocInfo.NumPpt_ppd)
            If codPes = -1 Then Exit Sub

            ' Only identity, unemployment insurance, CNH and OC are mapped. Any other type leaves
            ' codTipoDocPessoa at its default of 0, and the document is still prepared and saved.
            Select Case prospectDocInfo.Tipo_ppd
                Case PessoasDocInfo.TipoDocumento.Identidade
                    codTipoDocPessoa = PessoasDocInfo.TipoDocumento.Identidade
                Case PessoasDocInfo.TipoDocumento.Seguro_Desemprego
                    codTipoDocPessoa = PessoasDocInfo.TipoDocumento.Seguro_Desemprego
                Case PessoasDocInfo.TipoDocumento.CNH
                    codTipoDocPessoa = PessoasDocInfo.TipoDocumento.CNH
                Case PessoasDocInfo.TipoDocumento.OC
                    codTipoDocPessoa = PessoasDocInfo.TipoDocumento.OC
            End Select

            dadosPessoaDoc = PreparaInfoDocPessoas(prospectDocInfo, codPes, codTipoDocPessoa, True)

            pessoaRep.GravarPessoasDoc(dadosPessoaDoc, usuarioLogado, False)

            strComentario = "Os documentos da pessoa [ " & codPes & " ] foram alterados via cadastro do prospect [ " & prospectDocInfo.NumPpt_ppd & " ] vinculado."
            objComentarios.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & codPes), strComentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComentarios.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & codPes), 0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes one document type from the person's physical-person record, then comments on it. The
    ''' prospect code is looked up only to appear in the comment text.
    ''' </summary>
    Private Sub AtualizarDocumentosExcluidoPessoas(ByVal codPessoa As Integer, ByVal tipoDoc As Short, ByVal usuarioLogado As String)
        Dim pessoaRep As GerPessoas
        Dim codPpt As Integer
        Dim strComentario As String
        Dim objComentarios As GerAnexo
        Dim tipoDocExcluido As String = ""

        Try

            pessoaRep = New GerPessoas
            objComentarios = New GerAnexo

            codPpt = RetornaCodProspectPorCodPessoa(codPessoa)

            Select Case tipoDoc
                Case PessoasDocInfo.TipoDocumento.Identidade
                    ' If ExcluirDocumentoPesFis returns False, the method stops before any comment
                    ' is written. The same applies to each case below.
                    If Not pessoaRep.ExcluirDocumentoPesFis(codPessoa, PesFisInfo.TipoDocumento.Identidade) Then
                        Exit Sub
                    End If
                    tipoDocExcluido = "Identidade"

                Case PessoasDocInfo.TipoDocumento.CNH
                    If Not pessoaRep.ExcluirDocumentoPesFis(codPessoa, PesFisInfo.TipoDocumento.CNH) Then
                        Exit Sub
                    End If
                    tipoDocExcluido = "CNH"

                Case PessoasDocInfo.TipoDocumento.OC
                    If Not pessoaRep.ExcluirDocumentoPesFis(codPessoa, PesFisInfo.TipoDocumento.OC) Then
                        Exit Sub
                    End If
                    tipoDocExcluido = "Registro em Ordem de Classe (OC)"

                Case PessoasDocInfo.TipoDocumento.Seguro_Desemprego
                    If Not pessoaRep.ExcluirDocumentoPesFis(codPessoa, PesFisInfo.TipoDocumento.Seguro_Desemprego) Then
                        Exit Sub
                    End If
                    tipoDocExcluido = "Registro de  Identidade Civil (RIC)"
            End Select

            ' If tipoDoc matches none of the four cases, nothing is deleted, but this comment is
            ' still written with an empty type name.
            strComentario = "O documento [ " & tipoDocExcluido & " ] da pessoa [ " & codPessoa & " ] foi excluído via cadatro do prospect [ " & codPpt & " ] vinculado."
            objComentarios.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & codPessoa), strComentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComentarios.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & codPessoa), 0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies a prospect dependant relation to the two linked persons. NumPpt_Pdep gives codPesDep
    ''' and NumPptDep_Pdep gives codPes. The method updates or creates the Dependente rows and then
    ''' comments on codPesDep.
    ''' </summary>
    Private Sub AtualizaDependentes(ByVal prospectDependenteInfo As ProspectDependenteInfo,
                                    ByVal usuarioLogado As String)
        Dim depRep As Dependente
        Dim depInfo As DependenteInfo
        Dim codPesDep As Integer
        Dim codPes As Integer
        Dim strAcao As String
        Dim comentario As String
        Dim objComentarios As GerAnexo

        Try

            depRep = New Dependente
            objComentarios = New GerAnexo

            codPesDep = RetornaCodPessoaPorCodProspect(prospectDependenteInfo.NumPpt_Pdep)
            codPes = RetornaCodPessoaPorCodProspect(prospectDependenteInfo.NumPptDep_Pdep)

            ' If either prospect has no linked person, nothing is written.
            If codPesDep = -1 Or codPes = -1 Then Exit Sub

            depRep.LoadByPrimaryKey(codPes, codPesDep)

            ' An existing row is updated: the marriage date and registry office are copied from
            ' the prospect, and a null on the prospect clears the field.
            If depRep.RowCount > 0 Then
                depInfo = depRep.GetInfoData()

                If prospectDependenteInfo.IsColumnNull("DataCasam_Pdep") Then
                    depInfo.SetColumnNull(depInfo.ColumnNames.DataCasam_Dep)
                Else
                    depInfo.DataCasam_Dep = prospectDependenteInfo.DataCasam_Pdep
                End If
                If prospectDependenteInfo.IsColumnNull("Cartorio_Pdep") Then
                    depInfo.SetColumnNull(depInfo.ColumnNames.CartorioNasc_Dep)
                Else
                    depInfo.CartorioNasc_Dep = prospectDependenteInfo.Cartorio_Pdep
                End If

                ' A change of NumGPar to or from 1 adds or removes a second row. Stored 2 and
                ' incoming 1: alter, then insert a row with CodFunc_Dep=codPes and
                ' CodDepCad_Dep=codPesDep. Stored 1 and incoming 3: alter, then Delete(codPesDep,
                ' codPes). Stored 2 and incoming 3: alter only.
                If depInfo.NumGPar_Dep <> prospectDependenteInfo.NumGPar_Pdep Then
                    If prospectDependenteInfo.NumGPar_Pdep = 1 Then
                        depInfo.NumGPar_Dep = prospectDependenteInfo.NumGPar_Pdep
                        depRep.Alter(depInfo)

                        depInfo.CodFunc_Dep = codPes
                        depInfo.CodDepCad_Dep = codPesDep
                        depRep.Insert(depInfo)
                    Else
                        If depInfo.NumGPar_Dep = 1 Then
                            depInfo.NumGPar_Dep = prospectDependenteInfo.NumGPar_Pdep
                            depRep.Alter(depInfo)

                            depRep.Delete(codPesDep, codPes)
                        Else
                            depInfo.NumGPar_Dep = prospectDependenteInfo.NumGPar_Pdep
                            depRep.Alter(depInfo)
                        End If
                    End If
                Else
                    ' NumGPar is unchanged, so only the date and registry fields copied above are
                    ' saved.
                    depRep.Alter(depInfo)
                End If

                strAcao = "Alterada"

            Else
                ' No row exists yet. The new row takes its change user and date from the
                ' prospect's registration user and date.
                depInfo = New DependenteInfo
                If prospectDependenteInfo.IsColumnNull("DataCasam_Pdep") Then
                    depInfo.SetColumnNull(depInfo.ColumnNames.DataCasam_Dep)
                Else
                    depInfo.DataCasam_Dep = prospectDependenteInfo.DataCasam_Pdep
                End If
                If prospectDependenteInfo.IsColumnNull("Cartorio_Pdep") Then
                    depInfo.SetColumnNull(depInfo.ColumnNames.CartorioNasc_Dep)
                Else
                    depInfo.CartorioNasc_Dep = prospectDependenteInfo.Cartorio_Pdep
                End If
                depInfo.CodFunc_Dep = codPesDep
                depInfo.CodDepCad_Dep = codPes
                depInfo.NumGPar_Dep = prospectDependenteInfo.NumGPar_Pdep
                depInfo.UsrAlt_Dep = prospectDependenteInfo.UsrCad_Pdep
                depInfo.DataAlt_Dep = prospectDependenteInfo.DataCad_Pdep

                depRep.Insert(depInfo)


                ' When NumGPar is 1, the same info is inserted again with the two codes swapped,
                ' so the relation is stored in both directions.
                If depInfo.NumGPar_Dep = 1 Then
                    depInfo.CodFunc_Dep = codPes
                    depInfo.CodDepCad_Dep = codPesDep
                    depRep.Insert(depInfo)
                End If

                strAcao = "Inserida"
            End If

            ' The comment says whether the relation was changed or inserted, and it is attached to
            ' codPesDep.
            comentario = "A relação entre dependentes [ " & codPesDep & " ] e [ " & codPes & " ], foi " & strAcao & " via cadastro do prospect [ " & prospectDependenteInfo.NumPpt_Pdep & " ] vinculado."
            objComentarios.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PESSOAS " & codPesDep), comentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComentarios.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PESSOAS " & codPesDep), 0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

End Class
