' Part of the GerProspect class covering prospect field validation, CPF/CNPJ checking and the
' prospect's child records: interests (pretensões) with their neighbourhood and product rows,
' documents, dependents and the spouse. Each query builds a repository object, sets its Where
' values, sometimes adds joins, calls Query.Load("AND") and returns the loaded object for the
' caller to read. Document and dependent writes can be copied to the person records through
' AtualizarDocumentosPessoa, AtualizaDependentes and the matching delete helpers, but only when
' the caller's flag is set. Deleting interests walks the loaded interest rows and removes
' attachments and child rows before each interest row. Every method rethrows any exception
' unchanged.
Imports Talledex.UAU.DAL
Imports r = Talledex.UAU.Repositorio
Imports System.Math
Imports Microsoft.VisualBasic.Strings
Imports Talledex.UAU.Repositorio
Imports System.Text

Partial Public Class GerProspect

#Region "Métodos Públicos"

    ''' <summary>
    ''' Validates a physical-person prospect against its custom mandatory-field rules. The result
    ''' starts as a success and keeps it unless ValidarDadosCustomizadoDaEntidade records errors in
    ''' it.
    ''' </summary>
    Public Function ValidarCamposDefinidosComoObrigProspectFis(ByVal infoProspectFis As r.ProspectFisInfo, ByVal codigoProcesso As Short) As ResultadoExecucao

        Dim resultadoExec As New ResultadoExecucao

        resultadoExec.Sucesso = True
        Try


            'ValidarCamposDefinidosComoObrigProspect
            Dim vErros As New Comp.ValidarEstruturaDados(Of ProspectFisInfo, ProspectFisValidacao)

            ' Rules run only when custom mandatory fields exist for "ProspectFis" in the Cadastro
            ' situation. Otherwise the method returns the untouched successful result.
            If vErros.VerificarExistenciaCamposObrigatoriosValidacaoCustomizada("ProspectFis", Talledex.UAU.Comp.ValidarEstruturaDados.EnumSituacao.Cadastro) Then
                vErros.ValidarDadosCustomizadoDaEntidade(infoProspectFis, New ProspectFisValidacao, codigoProcesso, resultadoExec)
            End If

        Catch ex As Exception
            Throw
        End Try

        Return resultadoExec

    End Function

    ''' <summary>
    ''' Unlike the physical-person check, this runs the address rules with no existence test. It
    ''' writes into the caller's resultado instead of creating a result, so the caller must pass an
    ''' instance.
    ''' </summary>
    Public Sub ValidarCamposDefinidosComoObrigProspectEndereco(ByVal infProspectEndereco As ProspectEnderecoInfo, ByVal codigoProcesso As Short, ByVal resultado As ResultadoExecucao)

        Try

            'ValidarCamposDefinidosComoObrigProspectEndereco
            Dim validarEnderecoProspect As New ValidarEstruturaDados(Of ProspectEnderecoInfo, ProspectEnderecoValidacao)
            validarEnderecoProspect.ValidarDadosCustomizadoDaEntidade(infProspectEndereco, New ProspectEnderecoValidacao, codigoProcesso, resultado)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns False at once for an empty value. In VB a Nothing string also equals "", so Nothing
    ''' gets False too. Any other value goes to GerPessoas.ValidarCpfCnpj with the type byte, and
    ''' the error message it fills is dropped.
    ''' </summary>
    Public Function ValidaCPF_CNPJ(ByVal strCPF_CNPJ As String, ByVal bytTipo As Byte) As Boolean
        Dim validaCPF As Boolean
        Dim MsgErro As String
        MsgErro = ""

        Try
            Dim build As New GerPessoas
            ' Exit Function returns the function's own value, so this assignment is what an empty
            ' input returns.
            ValidaCPF_CNPJ = False

            If strCPF_CNPJ = "" Then
                Exit Function
            End If

            validaCPF = build.ValidarCpfCnpj(strCPF_CNPJ, bytTipo, MsgErro)

        Catch ex As Exception
            Throw
        End Try
        Return validaCPF
    End Function

#Region "Pretensões"


    ''' <summary>
    ''' Removes every interest of a prospect with its attachments and child rows. Children are
    ''' deleted before the interest row they belong to.
    ''' </summary>
    Public Sub ExcluirPretensoesProspect(ByVal Num_ppt As Integer)
        Try
            Dim cmdSql As System.Text.StringBuilder
            Dim prospectImovelClass As New Talledex.UAU.Repositorio.ProspectInteresse
            Dim anexo As New GerAnexo

            Dim pendenciaClass As New Pendencia
            Dim prospectInteresse As New ProspectInteresse
            Dim prospectPretensao As New ProspectInteresseBairro
            Dim prospectPretensaoProduto As New ProspectInteresseProduto

            cmdSql = New System.Text.StringBuilder()

            ' Replaces the instance created above with the loaded interests. The loop reads this
            ' object's recordset through DefaultView.
            prospectImovelClass = Me.ConsultarPretensoesProspect(Num_ppt)

            'Iniciar a exclusao dos documentos anexados e das pretensões
            While Not CType(prospectImovelClass.DefaultView, UAUADODB.RecordsetClass).EOF
                'Excluir Documentos Anexados
                anexo.ExcluirAnexos("PROSPECTIMOVEL " & CType(prospectImovelClass.DefaultView, UAUADODB.RecordsetClass).Fields("Num_ppi").Value & "-" & CType(prospectImovelClass.DefaultView, UAUADODB.RecordsetClass).Fields("NumPpt_ppi").Value, 0, True, Nothing)
                'Excluir de ProspectInteresseBairro
                With prospectPretensao
                    ' The same repository objects are reused on every pass. Each pass overwrites
                    ' their Where values before deleting, so each delete targets only the current
                    ' interest.
                    .Where.NumPpi_pib.Value = CType(prospectImovelClass.DefaultView, UAUADODB.RecordsetClass).Fields("Num_ppi").Value
                    .Where.NumPpt_pib.Value = Num_ppt
                    .Query.DeleteFromQuery("AND")
                End With

                'Excluir de ProspectInteresseProduto
                With prospectPretensaoProduto
                    .Where.NumPpi_pip.Value = CType(prospectImovelClass.DefaultView, UAUADODB.RecordsetClass).Fields("Num_ppi").Value
                    .Where.NumPpt_pip.Value = Num_ppt
                    .Query.DeleteFromQuery("AND")
                End With

                'Finalmente excluir pretensao 
                With prospectInteresse
                    ' The interest row goes last, after its neighbourhood and product rows.
                    .Where.Num_ppi.Value = CType(prospectImovelClass.DefaultView, UAUADODB.RecordsetClass).Fields("Num_ppi").Value
                    .Where.NumPpt_ppi.Value = Num_ppt
                    .Query.DeleteFromQuery("AND")
                End With
                ' Advances the recordset. Without this the EOF test never changes and the loop
                ' never ends.
                prospectImovelClass.MoveNext()
            End While

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads every interest row whose NumPpt_ppi matches the prospect.
    ''' </summary>
    Public Function ConsultarPretensoesProspect(ByVal Num_ppt As Integer) As Talledex.UAU.Repositorio.ProspectInteresse

        Try
            Using bProspectInteresse As New Talledex.UAU.Repositorio.ProspectInteresse
                bProspectInteresse.Where.NumPpt_ppi.Value = Num_ppt
                bProspectInteresse.Query.Load("AND")

                Return bProspectInteresse
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Filters on both prospect and interest number, so at most the one matching interest is
    ''' loaded.
    ''' </summary>
    Public Function ConsultarPretensoesProspectPorChave(ByVal numeroProspect As Integer, ByVal numeroPretensao As Integer) As Talledex.UAU.Repositorio.ProspectInteresse

        Try

            Using bProspectInteresse As New Talledex.UAU.Repositorio.ProspectInteresse

                With bProspectInteresse

                    .Where.NumPpt_ppi.Value = numeroProspect
                    .Where.Num_ppi.Value = numeroPretensao

                    .Query.Load("AND")

                End With

                Return bProspectInteresse

            End Using

        Catch ex As Exception

            Throw

        End Try

    End Function


    ''' <summary>
    ''' Loads the neighbourhood rows of all of the prospect's interests, filtered only by prospect
    ''' number.
    ''' </summary>
    Public Function ConsultarPretensoesBairroProspect(ByVal Num_ppt As Integer) As Talledex.UAU.Repositorio.ProspectInteresseBairro

        Try
            Using bProspectInteresse As New Talledex.UAU.Repositorio.ProspectInteresseBairro

                With bProspectInteresse
                    .Where.NumPpt_pib.Value = Num_ppt
                    .Query.Load("AND")
                End With

                Return bProspectInteresse

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads the product rows of all of the prospect's interests, filtered only by prospect number.
    ''' </summary>
    Public Function ConsultarPretensoesProdutoProspect(ByVal Num_ppt As Integer) As Talledex.UAU.Repositorio.ProspectInteresseProduto

        Try
            Using bProspectInteresse As New Talledex.UAU.Repositorio.ProspectInteresseProduto

                With bProspectInteresse
                    .Where.NumPpt_pip.Value = Num_ppt
                    .Query.Load("AND")
                End With

                Return bProspectInteresse

            End Using

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region


#Region "Documentos"

    ''' <summary>
    ''' Loads all documents of a prospect. It adds the UF name by a left outer join on nation code
    ''' and UF description. Documents with no matching CadastroUF row are still returned, with
    ''' Nome_uf null.
    ''' </summary>
    Public Function ConsultarDocumentosProspect(ByVal codProspect As Integer) As Talledex.UAU.Repositorio.ProspectDoc

        Try

            Using bProspectDoc As New Talledex.UAU.Repositorio.ProspectDoc

                With bProspectDoc

                    .Where.NumPpt_ppd.Value = codProspect

                    .Joins.Add("CadastroUF", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftOuter)
                    .Joins("CadastroUF").CodNacao_ppd.JoinColumn = "CodNacao_uf"
                    .Joins("CadastroUF").UfDoc_ppd.JoinColumn = "Desc_uf"
                    .Joins("CadastroUF").AddResultColumn("Nome_uf")

                    .Query.Load("AND")

                End With

                Return bProspectDoc

            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Uses the same join as ConsultarDocumentosProspect but narrows to one document type.
    ''' </summary>
    Public Function ConsultarDocumentoProspectPorChave(ByVal codProspect As Integer, ByVal tipoDoc As Short) As Talledex.UAU.Repositorio.ProspectDoc

        Try

            Using bProspectDoc As New Talledex.UAU.Repositorio.ProspectDoc

                With bProspectDoc

                    .Where.NumPpt_ppd.Value = codProspect
                    .Where.Tipo_ppd.Value = tipoDoc

                    .Joins.Add("CadastroUF", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftOuter)
                    .Joins("CadastroUF").CodNacao_ppd.JoinColumn = "CodNacao_uf"
                    .Joins("CadastroUF").UfDoc_ppd.JoinColumn = "Desc_uf"
                    .Joins("CadastroUF").AddResultColumn("Nome_uf")


                    .Query.Load("AND")

                End With

                Return bProspectDoc

            End Using

        Catch ex As Exception

            Throw

        End Try

    End Function

    ''' <summary>
    ''' Inserts the prospect document. Only when AtualizarDocumentoPessoas is True is the same data
    ''' sent to AtualizarDocumentosPessoa with the user name.
    ''' </summary>
    Public Sub GravarDocumentosProspect(ByVal prospectDocInfo As r.ProspectDocInfo, ByVal AtualizarDocumentoPessoas As Boolean, ByVal usuarioLogado As String)

        Dim bProspectDoc As New Talledex.UAU.Repositorio.ProspectDoc

        Try
            'gravar prospectdoc
            bProspectDoc.Insert(prospectDocInfo)
            'caso repete pessoas, copiar para pessoasdoc

            If AtualizarDocumentoPessoas Then
                Me.AtualizarDocumentosPessoa(prospectDocInfo, usuarioLogado)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Alters the prospect document. Only when the flag is set does it send the same data to the
    ''' person-document update.
    ''' </summary>
    Public Sub AlterarDocumentoProspect(ByVal prospectDocInfo As r.ProspectDocInfo, ByVal AtualizarDocumentoPessoas As Boolean, ByVal usuarioLogado As String)

        Dim bProspectDoc As New Talledex.UAU.Repositorio.ProspectDoc

        Try
            'Atualizar prospectdoc
            bProspectDoc.Alter(prospectDocInfo)
            'caso repete pessoas, copiar para pessoasdoc
            If AtualizarDocumentoPessoas Then
                Me.AtualizarDocumentosPessoa(prospectDocInfo, usuarioLogado)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes one document by prospect and type. The prospect row is removed before the person
    ''' lookup, so an early exit does not keep it.
    ''' </summary>
    Public Sub ExcluirDocumentoProspectPorChave(ByVal codProspect As Integer, ByVal tipoDoc As Integer, ByVal AtualizarPessoas As Boolean, ByVal usuarioLogado As String)

        Dim bProspectDoc As New Talledex.UAU.Repositorio.ProspectDoc

        Try
            'Delete prospectdoc
            bProspectDoc.Delete(codProspect, tipoDoc)
            'caso repete pessoas, excluir da pessoasdoc
            If AtualizarPessoas Then
                ' Resolves the person linked to the prospect. A return of -1 means no person
                ' exists, and the method stops without touching person documents.
                Dim Num_ppt As Integer = Me.RetornaCodPessoaPorCodProspect(codProspect)

                If Num_ppt = -1 Then
                    Exit Sub
                End If

                Me.AtualizarDocumentosExcluidoPessoas(Num_ppt, tipoDoc, usuarioLogado)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes every document of the prospect in one query, with no copy to person records.
    ''' </summary>
    Public Sub ExcluirDocumentosProspect(ByVal codProspect As Integer)

        Dim bProspectDoc As New Talledex.UAU.Repositorio.ProspectDoc

        Try
            With bProspectDoc
                'Delete prospectdoc
                .Where.NumPpt_ppd.Value = codProspect
                .Query.DeleteFromQuery("AND")

            End With


        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "Dependentes"

    ''' <summary>
    ''' Lists prospects that can become dependents of codProspect, returning only number, name and
    ''' CPF. Candidates must have Tipo_ppt 0 and must differ from codProspect. They must also have
    ''' no ProspectDependente link with codProspect in either direction. For codProspect 7, prospect
    ''' 7 itself is excluded, as is any X with a link (X, 7) or (7, X).
    ''' </summary>
    Public Function ConsultarDependentesParaProspect(ByVal codProspect As Integer) As Talledex.UAU.Repositorio.Prospect
        Dim whereDependente As String
        Try

            Using dependente As New Talledex.UAU.Repositorio.Prospect

                dependente.Query.AddResultColumn("Num_ppt")
                dependente.Query.AddResultColumn("Nome_ppt")
                dependente.Query.AddResultColumn("CPF_ppt")

                dependente.Where.Tipo_ppt.Value = 0
                dependente.Where.Num_ppt.Operator = WhereParameter.Operand.Different
                dependente.Where.Num_ppt.Value = codProspect

                whereDependente = " AND NOT EXISTS (  Select NULL  FROM ProspectDependente Where NumPpt_Pdep = Num_ppt AND NumPptDep_Pdep = " & CStr(codProspect) & ")"

                ' The NOT EXISTS text is passed in pieces. The first string ends at
                ' "NumPptDep_Pdep" and the last argument "Num_ppt))" closes both the comparison
                ' and the subquery, so the parentheses must stay balanced across all the
                ' arguments.
                dependente.Query.AddWhereParemeter(WhereParameter.Conj.AND_, " NOT EXISTS (" & _
                                        " SELECT NULL" & _
                                        " FROM ProspectDependente" & _
                                        " WHERE (NumPpt_Pdep = Num_ppt AND NumPptDep_Pdep = " & CStr(codProspect) & ") OR" & _
                                        " (NumPpt_Pdep = " & CStr(codProspect) & " AND NumPptDep_Pdep", _
                                        SqlDbType.VarChar, WhereParameter.Operand.Equal, "", "Num_ppt))")
                dependente.Query.Load("AND")

                Return dependente

            End Using

        Catch ex As Exception

            Throw

        End Try
    End Function

#Region "Consultas"

    ''' <summary>
    ''' Lists the dependents of a prospect with the dependent's name, its responsible-person code
    ''' and the kinship description. The inner joins drop links whose dependent prospect or kinship
    ''' row is missing.
    ''' </summary>
    Public Function ConsultarDependentesProspect(ByVal codProspect As Integer) As Talledex.UAU.Repositorio.ProspectDependente
        Try

            Using dependente As New Talledex.UAU.Repositorio.ProspectDependente

                With dependente

                    .Where.NumPpt_Pdep.Value = codProspect

                    'INNER JOIN para exibir como Empresa
                    .Joins.Add("Prospect", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                    .Joins("Prospect").NumPptDep_Pdep.JoinColumn = "Num_ppt"
                    .Joins("Prospect").AddResultColumn("Nome_ppt")
                    .Joins("Prospect").AddResultColumn("CodPesRespons_ppt")

                    .Joins.Add("GrauParentesco", Talledex.UAU.DAL.JoinParameter.enumJoinType.Inner)
                    .Joins("GrauParentesco").NumGPar_Pdep.JoinColumn = "Num_Gpar"
                    .Joins("GrauParentesco").AddResultColumn("Descricao_Gpar")
                    ' Builds a display label from the kinship number and description. For example,
                    ' number 2 with description "Filho" gives "2 - Filho".
                    .Query.AddResultExpression("CONVERT(varchar, Num_Gpar) + ' - ' + Descricao_Gpar", "DescrGrau")

                    .Joins.Add("Pessoas", Talledex.UAU.DAL.JoinParameter.enumJoinType.LeftOuter)
                    ' Left outer join from the dependent prospect's CodPesRespons_ppt to
                    ' Pessoas.Cod_pes. Dependents without a responsible person still appear, with
                    ' Nome_pes null.
                    .Joins("Pessoas").AddJoinCondition(.Joins("Prospect"), r.Prospect.Parameters.CodPesRespons_ppt, WhereParameter.Operand.Equal).JoinColumn = "Cod_pes"
                    .Joins("Pessoas").AddResultColumn("Nome_pes")

                    .Query.Load("AND")

                End With

                Return dependente

            End Using
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks the link in one direction only, with codProspect as holder and codDependente as
    ''' dependent. A link stored only in reverse returns False.
    ''' </summary>
    Public Function ExisteVinculoDependente(ByVal codProspect As Integer, ByVal codDependente As Integer) As Boolean
        Dim DepProspect As New Talledex.UAU.Repositorio.ProspectDependente

        Try

            With DepProspect

                .Where.NumPpt_Pdep.Value = codProspect
                .Where.NumPptDep_Pdep.Value = codDependente

                .Query.Load("AND")

                If .RowCount > 0 Then
                    Return True
                End If

                Return False

            End With

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "Gravação/Alteração/Exclusão"

    ''' <summary>
    ''' Inserts the dependent link. For kinship degree 1 it also inserts the mirrored row, so the
    ''' link exists in both directions.
    ''' </summary>
    Public Sub GravarDependenteProspect(ByVal prospectDependenteInfo As Talledex.UAU.Repositorio.ProspectDependenteInfo, ByVal atualizarDependentePessoas As Boolean, ByVal usuarioLogado As String)
        Dim DepProspect As New Talledex.UAU.Repositorio.ProspectDependente
        Dim mAux As Integer

        Try

            '---- MOVEAR CAMPOS INVERTIDOS E ALTERAR GRAU DE PARENTESCO PARA PROSPECTS ------------------

            DepProspect.Insert(prospectDependenteInfo)

            ' The info object is changed in place. With (NumPpt 10, NumPptDep 20, degree 1), rows
            ' (10, 20) and (20, 10) are inserted. The caller's object is left as NumPpt 20,
            ' NumPptDep 10, and that swapped version is what AtualizaDependentes receives.
            If prospectDependenteInfo.NumGPar_Pdep = 1 Then
                mAux = prospectDependenteInfo.NumPpt_Pdep
                prospectDependenteInfo.NumPpt_Pdep = prospectDependenteInfo.NumPptDep_Pdep
                prospectDependenteInfo.NumPptDep_Pdep = mAux

                DepProspect.Insert(prospectDependenteInfo)
            End If
            'Caso repete pessoas, copiar para pessossoadep

            If atualizarDependentePessoas Then
                Me.AtualizaDependentes(prospectDependenteInfo, usuarioLogado)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Alters only the row that matches prospectDependenteInfo, then copies it to person dependents
    ''' when the flag is set.
    ''' </summary>
    Public Sub AlterarDependenteProspect(ByVal prospectDependenteInfo As Talledex.UAU.Repositorio.ProspectDependenteInfo, ByVal atualizarDependentePessoas As Boolean, ByVal usuarioLogado As String)
        Dim DepProspect As New Talledex.UAU.Repositorio.ProspectDependente
        Try
            'MOVE INVERTER E ALTERAR GRAU DE PARENTESCO PARA PROSPECT e ALterar
            DepProspect.Alter(prospectDependenteInfo)

            'Caso repete pessoas, copiar para pessossoadep
            If atualizarDependentePessoas Then
                Me.AtualizaDependentes(prospectDependenteInfo, usuarioLogado)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The two Delete calls pass the keys in opposite orders. For degree 1 both directions of the
    ''' pair are removed, matching the two rows GravarDependenteProspect inserts.
    ''' </summary>
    Public Sub ExcluirDependenteProspectPorChave(ByVal codProspect As Integer, ByVal codDependente As Integer, ByVal grauParentesco As Integer, ByVal AtualizarPessoas As Boolean, ByVal usuarioLogado As String)
        Dim DepProspect As New Talledex.UAU.Repositorio.ProspectDependente

        Try

            DepProspect.Delete(codDependente, codProspect)

            If grauParentesco = 1 Then
                DepProspect.Delete(codProspect, codDependente)
            End If

            'MOVE INVERTER E ALTERAR GRAU DE PARENTESCO PARA PROSPECT 
            'caso repete pessoas, excluir da pessoasdep
            If AtualizarPessoas Then
                ' The person side is updated with the original keys and degree, after the prospect
                ' rows are gone.
                Me.AtualizarDependenteExcluidoPessoas(codProspect, codDependente, grauParentesco, usuarioLogado)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Removes every link where the prospect is either holder or dependent. The OR parameter widens
    ''' the NumPpt_Pdep filter to rows with NumPptDep_Pdep equal to codProspect.
    ''' </summary>
    Public Sub ExcluirDependentesProspect(ByVal codProspect As Integer)

        Try
            Using DepProspect As New Talledex.UAU.Repositorio.ProspectDependente
                With DepProspect
                    'Delete Dependete em ProspectDependente
                    .Where.NumPpt_Pdep.Value = codProspect
                    .Query.AddWhereParemeter(WhereParameter.Conj.OR_, "NumPptDep_Pdep", SqlDbType.Int, WhereParameter.Operand.Equal, codProspect)

                    .Query.DeleteFromQuery("AND")
                End With
            End Using

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#End Region

#Region "Cônjuge"

    ''' <summary>
    ''' Finds the spouse through the dependent link whose kinship is Conjuge and loads that prospect
    ''' by key. When no link exists it returns a new, empty Prospect rather than Nothing, so callers
    ''' must test RowCount.
    ''' </summary>
    Public Function ConsultarConjugeProspect(ByVal codProspect As Integer) As Talledex.UAU.Repositorio.Prospect

        Try

            Using dependente As New ProspectDependente
                With dependente

                    .Where.NumPpt_Pdep.Value = codProspect
                    .Where.NumGPar_Pdep.Value = GerCapacitacao.EnTipoDependente.Conjuge

                    .Query.Load("AND")

                    If .RowCount > 0 Then
                        Return Me.ConsultarProspectPorChave(.NumPptDep_Pdep)
                    Else
                        Return New Talledex.UAU.Repositorio.Prospect

                    End If


                End With

            End Using
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Returns True when the spouse has a follow-up recent enough under its current responsible
    ''' person and an active relationship group. Returns False when there is no spouse.
    ''' </summary>
    Public Function ConjugePossuiAcompanhamentoTempoValido(ByVal codProspect As Integer, ByVal DiasMaxSemAcomp As Integer) As Boolean
        Dim prospectConjuge As New Talledex.UAU.Repositorio.Prospect
        Dim SQL As String

        Try

            prospectConjuge = ConsultarConjugeProspect(codProspect)

            ' Covers both a Nothing result and the empty Prospect that ConsultarConjugeProspect
            ' returns when no spouse is linked.
            If Not prospectConjuge Is Nothing AndAlso prospectConjuge.RowCount > 0 Then

                ' Uses only the open responsibility record (DataFim_phr null) that matches the
                ' prospect's current responsible. Counts only follow-ups dated on or after that
                ' record's start, in groups not yet ended. HAVING keeps groups whose latest
                ' follow-up is at most DiasMaxSemAcomp days old. With 30 days and a last follow-up
                ' 12 days ago, DateDiff gives 12, which is at most 30, so the row is kept.
                SQL = " SELECT ProspectAcomp.NumProsp_ppa, ProspectGrupoRelacionamento.NumGrlc_pgr ,MAX(DataAcomp_ppa) " & vbNewLine &
                      "  FROM Prospect " & vbNewLine &
                      "  INNER JOIN ProspectHistoricoRespons  " & vbNewLine &
                      "     ON Prospect.Num_ppt = ProspectHistoricoRespons.NumProsp_phr  " & vbNewLine &
                      "     AND Prospect.CodPesRespons_ppt = ProspectHistoricoRespons.CodPesRespons_phr " & vbNewLine &
                      "  INNER JOIN ProspectGrupoRelacionamento " & vbNewLine &
                      "     ON ProspectGrupoRelacionamento.NumProsp_pgr = Prospect.Num_ppt " & vbNewLine &
                      "  INNER JOIN ProspectAcomp " & vbNewLine &
                      "     ON ProspectGrupoRelacionamento.NumProsp_pgr = ProspectAcomp.NumProsp_ppa  " & vbNewLine &
                      "     AND ProspectGrupoRelacionamento.NumGrlc_pgr = prospectacomp.NumGrlc_ppa " & vbNewLine &
                      "     AND ProspectGrupoRelacionamento.Num_pgr = prospectacomp.NumPgr_ppa " & vbNewLine &
                      "     AND ProspectHistoricoRespons.DataCad_phr <= ProspectAcomp.DataAcomp_ppa " & vbNewLine &
                    " WHERE(ProspectHistoricoRespons.DataFim_phr Is NULL) " & vbNewLine &
                    "           AND (Prospect.CodPesRespons_ppt IS not NULL)  " & vbNewLine &
                    "           AND ProspectGrupoRelacionamento.DataFim_pgr IS NULL " & vbNewLine &
                    "           AND prospect.Num_ppt = " & prospectConjuge.Num_ppt & "        GROUP BY ProspectAcomp.NumProsp_ppa,ProspectGrupoRelacionamento.NumGrlc_pgr " & vbNewLine &
                    " HAVING(DateDiff(Day, MAX(ProspectAcomp.DataAcomp_ppa), getdate()) <=" & CStr(DiasMaxSemAcomp) & ") "

                Dim rsData As New UAUADODB.RecordsetClass

                ' Any returned row means at least one group meets the limit. EOF means none does,
                ' so the result is False.
                Return Not prospectConjuge.LoadSqlRecordset(SQL, Nothing, UAUADODB.CommandTypeEnum.adCmdText).EOF

            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#End Region

End Class
