' Saves a prospect and its related data inside one thread transaction, and runs a filtered
' prospect search. GravarProspect first checks for duplicate e-mail and active LGPD encryption,
' then inserts or updates the prospect row. It goes on to write the physical data, addresses,
' migrated documents, phones and documents, and optionally mirrors the changes to the linked
' person. It then saves interest data, commits, and only afterwards sends notices to the
' responsible user. Every validation failure sets mensagemRetorno and rolls back, and any
' exception rolls back and is rethrown. AtualizarEnderecosPessoa is the address part of that
' mirroring, and ConsultarProspectComFiltro adds optional filters to a base query and returns its
' recordset view.
Option Strict Off

Imports System.Collections.Generic
Imports System.ServiceModel
Imports System.Web.UI
Imports C1.C1Zip

Imports Talledex.UAU.Interfaces
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.JoinParameter
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Dal.Interfaces.Servicos
Imports System.Security.Cryptography

Imports Talledex.UAU.Pagamentos

Imports System.Net.Configuration

Partial Public Class GerProspect

#Region "Métodos relacionados a Prospect"

    ''' <summary>
    ''' Has no return value: a failed validation is reported only through mensagemRetorno after a
    ''' rollback, with no exception. oProspInfo, oProspTel and oProspectFis are dereferenced without
    ''' checks, so they must be supplied. Num_ppt = 0 selects an insert, and any other value updates
    ''' that prospect.
    ''' </summary>
    Public Sub GravarProspect(ByVal oProspInfo As ProspectInfo, ByVal oProspTel As ProspectTel, ByVal oProspectFis As ProspectFisInfo, _
                                ByVal oProspInteresse As ProspectInteresseInfo, ByVal oProspInteresseProd As ProspectInteresseProduto, _
                                ByVal oProspInteresseBairro As ProspectInteresseBairro, _
                                ByVal oProspEnderecoPrincipal As Talledex.UAU.Repositorio.ProspectEnderecoInfo, _
                                ByVal oProspEnderecoCobranca As Talledex.UAU.Repositorio.ProspectEnderecoInfo, _
                                ByVal oProspEnderecoComercial As Talledex.UAU.Repositorio.ProspectEnderecoInfo, _
                                ByVal strResponsavel As String, ByVal strLogin As String, ByVal buscouDePessoas As Boolean, _
                                ByVal AtualizarDadosPessoas As Boolean, _
                                Optional ByRef mensagemRetorno As String = "", _
                                Optional ByVal listProspDocInfo As List(Of ProspectDocInfo) = Nothing)

        ' When updating, holds the stored prospect row read before AlterarProspect, so both the
        ' LGPD block flag and the responsible-history comparison see the previous state.
        Dim datasetProspFone As New Prospect

        Dim datasetTelProspect As New ProspectTel
        Dim oTelInfo As ProspectTelInfo
        ' Collects phone deletions and new rows during the sync. New rows are saved in one batch
        ' before commit, and after commit they drive the per-phone notices.
        Dim datasetTelSave As New ProspectTel

        Dim myTrans As TransactionMgr

        Dim intCodProsp As Integer
        Dim strRetorno As String

        Dim geradorPessoa As New GerPessoas

        Dim resultadoExec As New ResultadoExecucao

        ' Every exit path below either commits or rolls back this same manager.
        myTrans = TransactionMgr.ThreadTransactionMgr()

        Try

            myTrans.BeginTransaction()

            ' Runs before any write, so a rollback here has nothing to undo yet.
            resultadoExec = PermiteEmailDuplicadoProspect(oProspInfo.Num_ppt, oProspInfo.Email_ppt)

            If Not resultadoExec.Sucesso Then

                mensagemRetorno = resultadoExec.Mensagem

                myTrans.RollbackTransaction()

                Exit Sub

            End If

            ' The sense is inverted here: Sucesso = True means encryption is active, and that
            ' blocks the save.
            If oProspInfo.Num_ppt > 0 Then
                Using LogAudioria As New LogAuditoriaLgpd
                    resultadoExec = LogAudioria.ExisteCriptografiaAtiva(oProspInfo.Num_ppt, LogAuditoriaLgpd.EnumTipoLog.Prospect)

                    If resultadoExec.Sucesso Then
                        mensagemRetorno = resultadoExec.Mensagem

                        myTrans.RollbackTransaction()

                        Exit Sub
                    End If
                End Using
            End If

            ' For a new prospect, the responsible-history entry is generated only when
            ' CodPesRespons_ppt is not null.
            If oProspInfo.Num_ppt = 0 Then
                intCodProsp = InserirProspect(oProspInfo)

                ' Se foi informado o código do responsável pelo prospect, gera o histórico de passagem do prospect
                If Not oProspInfo.IsColumnNull(oProspInfo.ColumnNames.CodPesRespons_ppt) Then
                    DefinirResponsavel(oProspInfo.CodPesRespons_ppt, intCodProsp, strLogin, True, GerarHistPara.Todos)
                End If
            Else
                intCodProsp = oProspInfo.Num_ppt


                ' The stored BloqueioLgpd_ppt, or its null, overrides whatever the caller put in
                ' oProspInfo, so this flag cannot be changed through this method.
                datasetProspFone = ConsultarProspectPorChave(oProspInfo.Num_ppt)

                If datasetProspFone.IsColumnNull("BloqueioLgpd_ppt") Then
                    oProspInfo.SetColumnNull("BloqueioLgpd_ppt")
                Else
                    oProspInfo.BloqueioLgpd_ppt = datasetProspFone.GetInfoData().BloqueioLgpd_ppt
                End If

                AlterarProspect(oProspInfo)

                ' Compares the stored row read above with the new values, so it must run after
                ' AlterarProspect and use the pre-update dataset.
                GerenciarGravacaoProspectHistoricoRespons(oProspInfo, datasetProspFone, UCase(strLogin))

            End If

            ' Before mirroring to the person record, checks that person's encryption lock and
            ' e-mail/CPF uniqueness among persons.
            If AtualizarDadosPessoas Then
                ' Clears any message left over from the earlier checks before reusing
                ' resultadoExec.
                resultadoExec.LimparMensagem()

                Dim codPessoa As Integer = RetornaCodPessoaPorCodProspect(oProspInfo.Num_ppt)

                Using LogAudioria As New LogAuditoriaLgpd
                    resultadoExec = LogAudioria.ExisteCriptografiaAtiva(codPessoa, LogAuditoriaLgpd.EnumTipoLog.Pessoa)

                    If resultadoExec.Sucesso Then
                        mensagemRetorno = resultadoExec.Mensagem

                        myTrans.RollbackTransaction()

                        Exit Sub
                    End If
                End Using

                resultadoExec = geradorPessoa.ValidarEmailDuplicadoPessoa(oProspInfo.Email_ppt,
                                                                    oProspInfo.CPF_ppt,
                                                                    codPessoa)

                If Not resultadoExec.Sucesso Then
                    mensagemRetorno = resultadoExec.Mensagem
                    myTrans.RollbackTransaction()

                    Exit Sub

                End If

            End If

            TrataPreenchimentoProspFis(oProspectFis)

            ' The physical data row is linked through oProspInfo.Num_ppt.
            oProspectFis.NumPpt_ppf = oProspInfo.Num_ppt

            GravarDadosAdicionais(oProspectFis, AtualizarDadosPessoas, strLogin)

            If Not IsNothing(oProspEnderecoPrincipal) Then

                ' Fills resultadoExec with the result of the required-field check. The principal
                ' address passes 10 here and the billing address passes 11.
                ValidarCamposDefinidosComoObrigProspectEndereco(oProspEnderecoPrincipal, 10, resultadoExec)

                If Not resultadoExec.Sucesso Then
                    mensagemRetorno = resultadoExec.Mensagem

                    myTrans.RollbackTransaction()

                    Exit Sub
                End If

                oProspEnderecoPrincipal.NumPpt_pend = intCodProsp
                ' Returns an empty string on success; any other text is treated as the error
                ' message.
                strRetorno = GravarEnderecoProspect(oProspEnderecoPrincipal)

                If strRetorno <> "" Then
                    mensagemRetorno = strRetorno

                    myTrans.RollbackTransaction()
                    Exit Sub
                End If

            End If

            If Not IsNothing(oProspEnderecoCobranca) Then
                ' resultadoExec still holds the principal address result, so it is cleared first.
                resultadoExec.LimparMensagem()

                ValidarCamposDefinidosComoObrigProspectEndereco(oProspEnderecoCobranca, 11, resultadoExec)

                If Not resultadoExec.Sucesso Then
                    mensagemRetorno = resultadoExec.Mensagem

                    myTrans.RollbackTransaction()

                    Exit Sub
                End If

                oProspEnderecoCobranca.NumPpt_pend = intCodProsp
                strRetorno = GravarEnderecoProspect(oProspEnderecoCobranca)

                If strRetorno <> "" Then
                    mensagemRetorno = strRetorno

                    myTrans.RollbackTransaction()
                    Exit Sub
                End If

            End If

            If Not IsNothing(oProspEnderecoComercial) Then
                ' The commercial address is saved only when Tipo_ppt = 0 and, unlike the other two
                ' addresses, gets no required-field check. For any other type it is silently
                ' skipped.
                If oProspInfo.Tipo_ppt = 0 And Not IsNothing(oProspEnderecoComercial) Then
                    oProspEnderecoComercial.NumPpt_pend = intCodProsp
                    strRetorno = GravarEnderecoProspect(oProspEnderecoComercial)

                    If strRetorno <> "" Then
                        mensagemRetorno = strRetorno

                        myTrans.RollbackTransaction()
                        Exit Sub
                    End If
                End If
            End If

            'se veio de pessoas deve migrar os documentos e dependentes
            If buscouDePessoas Then
                ' Only when the data came from a person record: custom validations run first, then
                ' that person's dependents and documents are migrated to the prospect.
                resultadoExec = GerenciarValidacoesCustomizadas(-1, oProspInfo, oProspectFis)

                If Not resultadoExec.Sucesso Then
                    mensagemRetorno = resultadoExec.Mensagem
                    myTrans.RollbackTransaction()
                    Exit Sub
                End If

                MigrarDependenteEDocumentoPessoaProspect(oProspInfo.Num_ppt, oProspInfo.CodPes_ppt, UCase(strLogin))

            End If

            Dim EnviaAviso As Boolean

            Dim geradorConfig As New GerConfiguracoesUAU
            ' Read before the phone sync, but used only after commit.
            EnviaAviso = geradorConfig.EnviarEmailResponsavel()

            ' Two-pass sync matching on the DDD plus number pair. The first pass deletes stored
            ' phones missing from the incoming set, and the second adds or updates each incoming
            ' phone. E.g. stored (11, 5551234) and incoming (11, 5559999): the first pass finds 0
            ' incoming matches and deletes the stored phone, and the second finds 0 stored matches
            ' and adds the new one.
            datasetTelProspect = ConsultarTelefonePorProspect(intCodProsp)

            ' MoveFirst only when there are rows to position on.
            If oProspTel.RowCount > 0 Then
                oProspTel.DefaultView.MoveFirst()
            End If

            Do While datasetTelProspect.DefaultView.EOF = False

                ' Narrows the incoming view to the current stored pair, so RowCount = 0 means the
                ' caller dropped this phone.
                oProspTel.DefaultView.Filter = "( DDD_ptl = " & datasetTelProspect.DefaultView.Fields("DDD_ptl").Value & " AND " & ProspectTel.ColumnNames.Fone_ptl & " = " & datasetTelProspect.DefaultView.Fields("Fone_ptl").Value & " )"

                If oProspTel.RowCount = 0 Then
                    ' Deletes by DDD, number and prospect. With AtualizarDadosPessoas, the same
                    ' phone is also removed from the person record.
                    datasetTelSave.Delete(datasetTelProspect.DefaultView.Fields("DDD_ptl").Value, datasetTelProspect.DefaultView.Fields("Fone_ptl").Value, datasetTelProspect.DefaultView.Fields("NumProsp_ptl").Value)

                    If AtualizarDadosPessoas Then
                        AtualizarTelefonesExcluidosPessoas(datasetTelProspect.DefaultView.Fields("DDD_ptl").Value,
                                                           datasetTelProspect.DefaultView.Fields("Fone_ptl").Value,
                                                           datasetTelProspect.DefaultView.Fields("NumProsp_ptl").Value,
                                                           strLogin)
                    End If

                End If
                datasetTelProspect.DefaultView.MoveNext()

            Loop

            ' Clears the filter left by the first pass so all incoming rows are iterated.
            oProspTel.DefaultView.Filter = ""

            Do While oProspTel.DefaultView.EOF = False

                ' The stored view is refiltered on each iteration, so its RowCount tells whether
                ' this phone already exists.
                datasetTelProspect.DefaultView.Filter = "( DDD_ptl = " & oProspTel.DefaultView.Fields("DDD_ptl").Value & " AND " & ProspectTel.ColumnNames.Fone_ptl & " = " & oProspTel.DefaultView.Fields("Fone_ptl").Value & " )"

                oTelInfo = New ProspectTelInfo

                oTelInfo.NumProsp_ptl = intCodProsp


                oTelInfo.DDD_ptl = oProspTel.DefaultView.Fields("DDD_ptl").Value
                oTelInfo.Fone_ptl = oProspTel.DefaultView.Fields("Fone_ptl").Value

                ' Ramal_ptl and Principal_ptl may be DBNull and are mapped to column nulls.
                ' Tipo_ptl is copied as is.
                If oProspTel.DefaultView.Fields("Ramal_ptl").Value.Equals(DBNull.Value) Then
                    oTelInfo.SetColumnNull(oTelInfo.ColumnNames.Ramal_ptl)
                Else
                    oTelInfo.Ramal_ptl = oProspTel.DefaultView.Fields("Ramal_ptl").Value
                End If

                oTelInfo.Tipo_ptl = oProspTel.DefaultView.Fields("Tipo_ptl").Value

                If oProspTel.DefaultView.Fields("Principal_ptl").Value.Equals(DBNull.Value) Then
                    oTelInfo.SetColumnNull(oTelInfo.ColumnNames.Principal_ptl)
                Else
                    oTelInfo.Principal_ptl = oProspTel.DefaultView.Fields("Principal_ptl").Value
                End If

                ' No stored match means a new phone, which is queued in datasetTelSave. An
                ' existing one is updated directly. Clearing the filter keeps
                ' datasetTelSave.RowCount counting every queued row.
                If datasetTelProspect.RowCount = 0 Then
                    datasetTelSave.AddNew(oTelInfo)
                    datasetTelSave.DefaultView.Filter = ""
                Else
                    AlterarProspectTel(oTelInfo)
                End If

                oProspTel.DefaultView.MoveNext()
            Loop

            ' Insert dos Docs do Prospect
            If Not IsNothing(listProspDocInfo) AndAlso listProspDocInfo.Count > 0 Then
                ' Each document is keyed by prospect and document type. An existing pair is
                ' altered, otherwise the document is inserted.
                For Each oInfo As ProspectDocInfo In listProspDocInfo
                    oInfo.NumPpt_ppd = oProspInfo.Num_ppt

                    Dim oDados As New ProspectDoc

                    If ConsultarDocumentoProspectPorChave(oInfo.NumPpt_ppd, oInfo.Tipo_ppd).RowCount = 0 Then
                        GravarDocumentosProspect(oInfo, AtualizarDadosPessoas, strLogin)
                    Else
                        AlterarDocumentoProspect(oInfo, AtualizarDadosPessoas, strLogin)
                    End If
                Next
            End If


            ' Writes the queued phone changes in one call, skipped when nothing was queued.
            If datasetTelSave.RowCount > 0 Then
                datasetTelSave.Save(False)
                datasetTelSave.DefaultView.Filter = ""
            End If

            ' The person lock is checked again right before mirroring. If it is active, the
            ' rollback also undoes the prospect, address, phone and document writes above.
            If AtualizarDadosPessoas Then

                Dim resultado As New ResultadoExecucao

                Using LogAuditoria As New LogAuditoriaLgpd
                    resultado = LogAuditoria.ExisteCriptografiaAtiva(RetornaCodPessoaPorCodProspect(oProspInfo.Num_ppt), LogAuditoriaLgpd.EnumTipoLog.Pessoa)

                    If resultado.Sucesso Then
                        mensagemRetorno = resultado.Mensagem

                        myTrans.RollbackTransaction()

                        Exit Sub
                    End If

                End Using

                AtualizarPessoas(oProspInfo.Num_ppt, strLogin, mensagemRetorno)
                AtualizarTelefonesPessoas(oProspInfo.Num_ppt, strLogin)
                AtualizarEnderecosPessoa(oProspInfo.Num_ppt, oProspEnderecoPrincipal, oProspEnderecoCobranca, oProspEnderecoComercial, strLogin)

            End If

            ' Interest data is written only when ValidaPreenchimentoProspInteresse accepts it, and
            ' always under intCodProsp.
            If ValidaPreenchimentoProspInteresse(oProspInteresse) Then
                oProspInteresse.NumPpt_ppi = intCodProsp
                GravarDadosProspectInteresse(oProspInteresse, oProspInteresseProd, oProspInteresseBairro)
            End If

            ' Notices follow the commit, so the saved data is already committed when they are
            ' sent.
            myTrans.CommitTransaction()

            ' Numbers the notices in sending order, phones first and then e-mail. Two new phones
            ' plus an e-mail give indices 1, 2 and 3.
            Dim IndiceAviso As Int16 = 0

            If datasetTelSave.RowCount > 0 Then

                ' Only phones added in this call appear in datasetTelSave's view, so updated or
                ' unchanged phones produce no notice.
                Do While datasetTelSave.DefaultView.EOF = False

                    If EnviaAviso Then

                        IndiceAviso += 1

                        EnviarAvisoResponsavelTel(intCodProsp, oProspInfo.Nome_ppt, datasetTelSave.DefaultView.Fields("DDD_ptl").Value, datasetTelSave.DefaultView.Fields("Fone_ptl").Value, _
                                       strResponsavel, strLogin, IndiceAviso)

                    End If

                    datasetTelSave.DefaultView.MoveNext()

                Loop
            End If

            If EnviaAviso Then
                ' The e-mail notice goes out whenever the prospect has a non-empty e-mail and
                ' notices are enabled, whether or not the e-mail changed.
                If Not oProspInfo.Email_ppt = "" Then
                    IndiceAviso = IndiceAviso + 1

                    EnviarAvisoResponsavelEmail(intCodProsp, oProspInfo.Nome_ppt, oProspInfo.Email_ppt, _
                                   strResponsavel, strLogin, IndiceAviso)

                End If

            End If

        Catch ex As Exception
            ' Rolls back whatever the transaction still holds, then rethrows with the original
            ' stack.
            myTrans.RollbackTransaction()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Copies each supplied prospect address onto the linked person by replacing that person's
    ''' address of the same type. -1 from RetornaCodPessoaPorCodProspect means no linked person, and
    ''' then nothing is done. The loop walks the numeric range Principal..Comercial, so it relies on
    ''' those enum values being contiguous with Cobranca between them. The commercial address is
    ''' mirrored whatever the prospect type.
    ''' </summary>
    Private Sub AtualizarEnderecosPessoa(ByVal codProspect As Integer,
                                         ByVal oProspEnderecoPrincipal As ProspectEnderecoInfo,
                                         ByVal oProspEnderecoCobranca As ProspectEnderecoInfo,
                                         ByVal oProspEnderecoComercial As ProspectEnderecoInfo,
                                         ByVal strUsuarioLogado As String)

        Try

            Dim codCliente As Integer
            Dim oPessoaEnderecoDados As New PesEndereco
            Dim oPessoaEnderecoInfo As PesEnderecoInfo = Nothing


            codCliente = RetornaCodPessoaPorCodProspect(codProspect)

            If codCliente = -1 Then
                Exit Sub
            End If

            For contEndereco As EnumTipoEndereco = EnumTipoEndereco.Principal To EnumTipoEndereco.Comercial

                Select Case contEndereco
                    Case EnumTipoEndereco.Principal
                        If Not IsNothing(oProspEnderecoPrincipal) Then
                            oPessoaEnderecoInfo = MontaObjetoProspectEnderecoPessoa(codProspect,
                                                                                    codCliente,
                                                                                     oProspEnderecoPrincipal,
                                                                                     strUsuarioLogado)
                        End If
                    Case EnumTipoEndereco.Cobranca
                        If Not IsNothing(oProspEnderecoCobranca) Then
                            oPessoaEnderecoInfo = MontaObjetoProspectEnderecoPessoa(codProspect, codCliente,
                                                                                     oProspEnderecoCobranca,
                                                                                     strUsuarioLogado)
                        End If
                    Case EnumTipoEndereco.Comercial
                        If Not IsNothing(oProspEnderecoComercial) Then
                            oPessoaEnderecoInfo = MontaObjetoProspectEnderecoPessoa(codProspect, codCliente,
                                                                                     oProspEnderecoComercial,
                                                                                     strUsuarioLogado)
                        End If
                End Select

                ' A Nothing address is skipped, so the person's existing address of that type
                ' stays untouched.
                If oPessoaEnderecoInfo Is Nothing Then
                    Continue For
                End If

                If Not IsNothing(oPessoaEnderecoInfo) Then
                    ' Delete then Insert replaces the address rather than updating it. The enum
                    ' value, cast to Byte, is the address type key.
                    oPessoaEnderecoDados.Delete(oPessoaEnderecoInfo.CodPes_pend, CByte(contEndereco))
                    oPessoaEnderecoDados.Insert(oPessoaEnderecoInfo)
                End If

                ' Reset so one iteration's address cannot be reused by the next.
                oPessoaEnderecoInfo = Nothing

            Next
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

#Region "Métodos relacionados ao dataset de Prospect"


    ''' <summary>
    ''' MontarObjetoProspect builds the base query from the option, view and responsible flags. Each
    ''' non-empty optional argument then adds one more condition, all combined with AND, and an
    ''' empty argument adds no filter.
    ''' </summary>
    Public Function ConsultarProspectComFiltro(ByVal EnumOpcao As EnumOpcaoConsProsp, _
                                            ByVal EnumOpVisao As EnumVisaoProsp, _
                                            ByVal blnSemResponsavel As Boolean, _
                                            ByVal strCodResp As String, _
                                               Optional ByVal strNome As String = "", _
                                               Optional ByVal strTelefone As String = "", _
                                               Optional ByVal strCpfCnpj As String = "", _
                                               Optional ByVal blnTrataSemResponsavel As Boolean = False, _
                                               Optional ByVal blnTrataTodosProspect As Boolean = False, _
                                               Optional ByVal ufProsp As String = "") _
                                               As UAUADODB.Recordset

        Dim oConsProsp As New Prospect
        Dim oTelProsp As ProspectTel


        oConsProsp = MontarObjetoProspect(EnumOpcao, strCodResp, EnumOpVisao, _
                                          blnSemResponsavel, blnTrataSemResponsavel, blnTrataTodosProspect)

        ' Name, phone and CPF/CNPJ use Like with the caller's value as given.
        If Not strNome.ToString.Equals("") Then
            oConsProsp.Where.Nome_ppt.Operator = WhereParameter.Operand.Like
            oConsProsp.Where.Nome_ppt.Value = strNome
        End If

        If Not strTelefone.ToString.Equals("") Then
            oTelProsp = New ProspectTel

            ' Inner join, so when a phone filter is given, prospects without any phone row are
            ' excluded.
            oConsProsp.Joins.Add("ProspectTel", JoinParameter.enumJoinType.InnerJoin)
            oConsProsp.Joins("ProspectTel").Num_ppt.JoinColumn = "NumProsp_ptl"

            oTelProsp.Where.Fone_ptl.Operator = WhereParameter.Operand.Like
            oTelProsp.Where.Fone_ptl.Value = strTelefone
            oConsProsp.Query.AddWhereParemeter(oTelProsp.Where.Fone_ptl)

        End If

        If Not strCpfCnpj.ToString.Equals("") Then
            oConsProsp.Where.CPF_ppt.Operator = WhereParameter.Operand.Like
            oConsProsp.Where.CPF_ppt.Value = strCpfCnpj
        End If

        If Not String.IsNullOrEmpty(ufProsp) Then
            Dim objEndereco As New ProspectEndereco

            ' UseParameter = False embeds the value as a literal. It is wrapped in quotes with any
            ' single quote doubled, so SP becomes 'SP'.
            objEndereco.Where.UF_pend.Value = "'" & ufProsp.Replace("'", "''") & "'"
            objEndereco.Where.UF_pend.UseParameter = False

            oConsProsp.Query.AddWhereParemeter(objEndereco.Where.UF_pend)
        End If

        ' Combines every where parameter added above with AND and loads the rows.
        oConsProsp.Query.Load("AND")

        Return oConsProsp.DefaultView

    End Function

#End Region

End Class
