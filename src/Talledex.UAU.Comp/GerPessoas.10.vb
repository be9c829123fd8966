' Propagates a person's data to the linked prospect, deletes dependents and school declarations,
' maintains professions and validates registration entities, and queries and saves a person's
' documents. Each method builds its own repository or manager objects, so no state is kept between
' calls. The three prospect updates share one sequence: find the prospect linked to the person,
' rebuild its data from the person, write it, then log an internal comment under the key "PROSPECT
' n". Document saving runs in a fixed order: validation, then an existence lookup that chooses
' between insert and alter, with a permission check for whichever is chosen.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Text
Imports System.Data.SqlClient
Imports System.Data
Imports System.ComponentModel
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Comp.Global
Imports Talledex.UAU.Comp.PessoasEFP
Imports Talledex.UAU.Comp.Geral
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.Dal.Contracts
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.Global.Carga
Imports Talledex.UAU.Dal.Interfaces.Orm.SqlClient
Imports System.Linq

Partial Public Class GerPessoas

    ''' <summary>
    ''' Replaces the linked prospect's additional data with data rebuilt from the person. A lookup
    ''' result of -1 means no prospect is linked, and the method returns without error or comment.
    ''' </summary>
    Public Sub AtualizarProspectFis(ByVal codPessoa As Integer, usuarioLogado As String)
        Try
            Dim objProspect As New GerProspect
            Dim codProspect As Integer
            Dim objProspectFisInfo As Repositorio.ProspectFisInfo
            Dim objComent As GerAnexo = New GerAnexo
            Dim Texto As String
            codProspect = objProspect.RetornaCodProspectPorCodPessoa(codPessoa)

            If codProspect = -1 Then
                Exit Sub
            End If


            objProspectFisInfo = objProspect.MontaObjetoPessoaFisProspectFis(codPessoa, codProspect, True)

            If objProspectFisInfo Is Nothing Then
                Exit Sub
            End If

            ' Forces the prospect key onto the rebuilt record, so the delete and write below act
            ' on the prospect that was found.
            objProspectFisInfo.NumPpt_ppf = codProspect

            If Not objProspectFisInfo Is Nothing Then
                ' The old additional data is deleted before the new data is written, so the result
                ' is a full replacement rather than a merge.
                objProspect.ExcluirDadosAdicionais(objProspectFisInfo.NumPpt_ppf)
                objProspect.GravarDadosAdicionais(objProspectFisInfo, False, usuarioLogado)
            End If
            ' The comment text names both codes. For prospect 57 and person 12 it reads "...
            ' prospect [ 57 ] ... pessoa [ 12 ] ...".
            Texto = "Os dados adicionais do prospect [ " & codProspect & " ] foram alterados via cadastro da pessoa [ " & codPessoa & " ] vinculada."

            ' Saves an internal, group-selected comment stamped with the current time and user. It
            ' is filed under the uppercased key, e.g. "PROSPECT 57".
            objComent.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " & codProspect),
                                Texto, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            ' Uses the same uppercased key as the insert above, so the link update and the new
            ' comment refer to the same prospect.
            objComent.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " & codProspect),
                                       0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds four kinds of prospect document (identity card, driver's licence, voter title,
    ''' professional body registration) from the person's documents. Any other document types
    ''' already on the prospect are left untouched.
    ''' </summary>
    Public Sub AtualizarProspectDoc(ByVal codPessoa As Integer, usuarioLogado As String)
        Try
            Dim objProspect As New GerProspect
            Dim objProspectDocInfo As Repositorio.ProspectDocInfo
            Dim ProspectDoc As New Repositorio.ProspectDoc
            Dim objProspectDoc As New Repositorio.ProspectDoc
            Dim codProspect As Integer
            Dim Texto As String
            Dim objComent As GerAnexo = New GerAnexo
            codProspect = objProspect.RetornaCodProspectPorCodPessoa(codPessoa)

            If codProspect = -1 Then
                Exit Sub
            End If


            ' Collects the person's documents, shaped as prospect document rows for this prospect,
            ' into one repository.
            ProspectDoc = objProspect.MontaObjetoPesDocProspectDoc(codProspect, codPessoa, usuarioLogado)
            With objProspectDoc
                ' All four types are deleted before the rebuilt rows are inserted, so a type the
                ' person no longer has also disappears from the prospect.
                .Delete(codProspect, EnumProspectDoc.CartidadeIdentidade)
                .Delete(codProspect, EnumProspectDoc.CartidadeMotorista)
                .Delete(codProspect, EnumProspectDoc.TituloEleitoral)
                .Delete(codProspect, EnumProspectDoc.RegistroOrgaoClasse)
                ' An empty collection skips the loop. Otherwise each row is read at the cursor and
                ' inserted through the same repository that holds the rows.
                If ProspectDoc.RowCount > 0 Then
                    While ProspectDoc.DefaultView.EOF = False
                        objProspectDocInfo = ProspectDoc.GetInfoData
                        ProspectDoc.Insert(objProspectDocInfo)
                        ' Moves the cursor forward, which lets the EOF test end the loop after the
                        ' last row.
                        ProspectDoc.MoveNext()
                    End While
                End If
            End With

            Texto = "Os documentos do prospect [ " & codProspect & " ] foram alterados via cadastro da pessoa [ " & codPessoa & " ] vinculada."
            objComent.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " & codProspect),
                                Texto, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComent.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " & codProspect),
                                       0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Overwrites the main prospect record with data rebuilt from the person. Returns at once when
    ''' no prospect is linked (-1).
    ''' </summary>
    Public Sub AtualizarProspect(ByVal CodPessoa As Integer, usuarioLogado As String)
        Try
            Dim objProspect As New GerProspect
            Dim objProspectInfo As Repositorio.ProspectInfo
            Dim codProspect As Integer
            Dim objProspectDoc As New Repositorio.Prospect
            Dim Texto As String
            Dim objComent As GerAnexo = New GerAnexo
            codProspect = objProspect.RetornaCodProspectPorCodPessoa(CodPessoa)
            If codProspect = -1 Then
                Exit Sub
            End If
            objProspectInfo = objProspect.MontaObjetoPessoaProspect(CodPessoa, codProspect, String.Empty, True)
            ' Sets the key so that Alter updates the linked prospect and not whatever key the
            ' rebuilt record carries.
            objProspectInfo.Num_ppt = codProspect

            objProspectDoc.Alter(objProspectInfo)

            ' The comment is logged only after Alter returns. An exception there is rethrown, so
            ' no comment is written.
            Texto = "Os dados do prospect [ " & codProspect & " ] foram alterados via cadastro da pessoa [ " & CodPessoa & " ] vinculada."
            objComent.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " & codProspect),
                                            Texto, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)
            objComent.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " & codProspect),
                                       0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Removes a dependent link together with the school declarations that belong to that person
    ''' and dependent pair.
    ''' </summary>
    Public Sub ExcluirDependentePorChave(ByVal codPessoa As Integer, codPessoaDep As Integer, codGrauParentesco As Integer)
        Try

            Dim objDependente As New Dependente
            'EXCLUIR DECLARAÇAO ESCOLAR

            ExcluirDeclaracaoEscolar(codPessoa, codPessoaDep)

            ' The arguments go dependent first, then the person.
            objDependente.Delete(codPessoaDep, codPessoa)
            ' For a spouse, the record with the two codes in reverse order is deleted as well, as
            ' the spouse pair is written both ways. Other degrees delete only one record.
            If codGrauParentesco = GerCapacitacao.EnTipoDependente.Conjuge Then
                objDependente.Delete(codPessoa, codPessoaDep)
            End If


        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Both codes are used as filters, so only the declarations of this employee and dependent pair
    ''' are removed. Declarations for the same dependent under another person stay.
    ''' </summary>
    Public Sub ExcluirDeclaracaoEscolar(ByVal codPessoa As Integer, codPessoaDep As Integer)
        Try
            Dim objDeclarcaoEscolar As New DeclaracaoEscolar

            With objDeclarcaoEscolar
                .Where.CodFunc_DecEscolar.Value = codPessoa
                .Where.CodDepCad_DecEscolar.Value = codPessoaDep
                .Query.DeleteFromQuery()
            End With

        Catch ex As Exception
            Throw
        End Try

    End Sub
#Region "Profissao"

    ''' <summary>
    ''' Loads only the code and description columns. The status filter is applied only for Ativo or
    ''' Inativo; any other filter value loads professions of every status.
    ''' </summary>
    Public Function ConsultarProfissoes(enumAtInat As EnumStatusAtivoInativoFiltro) As Profissao
        Using objProf As New Profissao
            With objProf
                .Query.AddResultColumn("Num_pro")
                .Query.AddResultColumn("Descr_pro")
                Select Case enumAtInat
                    Case EnumStatusAtivoInativoFiltro.Ativo, EnumStatusAtivoInativoFiltro.Inativo
                        .Where.AtInat_pro.Value = enumAtInat
                        ' For this condition the value is placed with parameter use switched off,
                        ' unlike the default filters.
                        .Where.AtInat_pro.UseParameter = False
                End Select
                .Query.Load()
            End With
            Return objProf
        End Using
    End Function


    ''' <summary>
    ''' Inserts a profession record, passing the caller's info straight to the repository.
    ''' </summary>
    Public Sub GravarProfissao(ByVal profissaoInfo As Repositorio.ProfissaoInfo)
        Dim objProfissionInfo As New Profissao
        Try
            objProfissionInfo.Insert(profissaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Updates a profession record from the given info.
    ''' </summary>
    Public Sub AlterarProfissao(ByVal profissaoInfo As Repositorio.ProfissaoInfo)
        Dim objProfissionInfo As New Profissao
        Try
            objProfissionInfo.Alter(profissaoInfo)
        Catch ex As Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Deletes the profession with the given code.
    ''' </summary>
    Public Sub ExcluirProfissao(ByVal codProfissao As Integer)
        Dim objProfissionInfo As New Profissao
        Try
            objProfissionInfo.Delete(codProfissao)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads a single profession by its primary key and returns the repository holding it.
    ''' </summary>
    Public Function ConsultarProfissaoChave(ByVal codProfissao As Integer) As Profissao
        Dim objProfissao As New Profissao
        Try
            objProfissao.LoadByPrimaryKey(codProfissao)
            Return objProfissao

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Campos Obrigatório"

    ''' <summary>
    ''' Builds a message listing the descriptions of the table's custom fields that are flagged as
    ''' required.
    ''' </summary>
    Public Function RetornaCamposObrigatoriosValidacaoCustomizada(nomeTabela As String, codigoProcesso As Short) As String
        Try
            Dim estruturaEntidade As New EstruturaEntidade
            Dim listaCampo As New List(Of PropriedadeEntidade)
            Dim mensagemCampo As New StringBuilder
            listaCampo = estruturaEntidade.BuscarListaDeCamposCustomizado(nomeTabela, EnumValidacao.ValidaObrigatory)
            ' The first description is appended as is. Each later one is appended as " ,
            ' description" plus a line break, unless the text built so far already contains it.
            ' For "Nome", "CPF", "Nome" the result is "Nome , CPF" followed by a line break.
            For Each itemEste As PropriedadeEntidade In listaCampo
                If String.IsNullOrEmpty(mensagemCampo.ToString) Then
                    mensagemCampo.Append(itemEste.Descricao)
                Else
                    If Not mensagemCampo.ToString.Contains(itemEste.Descricao) Then
                        mensagemCampo.AppendLine(" , " & itemEste.Descricao)
                    End If
                End If
            Next

            ' With no required fields the result is an empty string.
            Return IIf(String.IsNullOrEmpty(mensagemCampo.ToString), "", mensagemCampo.ToString)

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "ValidarEstruturaDados"

    ''' <summary>
    ''' Each validator pairs an entity's info type with its validation type and runs the customised
    ''' checks for the given process code. Findings go into the caller's resultado, which the caller
    ''' owns and reads afterwards.
    ''' </summary>
    Public Sub ValidarCamposObrigatorioPessoa(infoPessoa As PessoasInfo, codigoProcesso As Short, resultado As ResultadoExecucao)
        Try
            Dim validarEstruturaDados As New ValidarEstruturaDados(Of PessoasInfo, PessoasValidacao)
            Dim infoValidacao As New PessoasValidacao
            validarEstruturaDados.ValidarDadosCustomizadoDaEntidade(infoPessoa, infoValidacao, codigoProcesso, resultado)
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Same customised validation, for individual person data.
    ''' </summary>
    Public Sub ValidarCamposObrigatorioPessoaFisica(infoPessoaFisica As PesFisInfo, codigoProcesso As Short, resultado As ResultadoExecucao)
        Try
            Dim validarEstruturaDados As New ValidarEstruturaDados(Of PesFisInfo, PesFisValidacao)
            Dim infoValidacao As New PesFisValidacao
            validarEstruturaDados.ValidarDadosCustomizadoDaEntidade(infoPessoaFisica, infoValidacao, codigoProcesso, resultado)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same customised validation, for company data.
    ''' </summary>
    Public Sub ValidarCamposObrigatorioPessoaJuridica(infoPessoaJuridica As PesJurInfo, codigoProcesso As Short, resultado As ResultadoExecucao)
        Try
            Dim validarEstruturaDados As New ValidarEstruturaDados(Of PesJurInfo, PesJurValidacao)
            Dim infoValidacao As New PesJurValidacao
            validarEstruturaDados.ValidarDadosCustomizadoDaEntidade(infoPessoaJuridica, infoValidacao, codigoProcesso, resultado)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Same customised validation, for address data.
    ''' </summary>
    Public Sub ValidarCamposObrigatorioPessoaEndereco(infoPesEndereco As PesEnderecoInfo, codigoProcesso As Short, resultado As ResultadoExecucao)
        Try
            Dim validarEstruturaDados As New ValidarEstruturaDados(Of PesEnderecoInfo, PesEnderecoValidacao)
            Dim infoValidacao As New PesEnderecoValidacao
            validarEstruturaDados.ValidarDadosCustomizadoDaEntidade(infoPesEndereco, infoValidacao, codigoProcesso, resultado)
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region


#Region "Documentação pessoal"

    ''' <summary>
    ''' -999 means no person filter and a type of zero or less means no type filter, so the defaults
    ''' load every document. With carregarVazio both filters are ignored.
    ''' </summary>
    Public Function BuscarPessoasDoc(Optional codPessoa As Integer = -999, Optional tipoDoc As Integer = 0, Optional carregarVazio As Boolean = False) As PessoasDoc
        Try
            Dim pessoasDoc As New PessoasDoc()
            With pessoasDoc
                If carregarVazio Then
                    ' Adds a condition comparing "0" with "1", which never matches. The load then
                    ' returns the structure with no rows.
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "0", SqlDbType.VarChar, WhereParameter.Operand.Equal_, "1")
                Else
                    If codPessoa <> -999 Then
                        .Where.CodPes_Doc.Value = codPessoa
                    End If

                    If tipoDoc > 0 Then
                        .Where.Tipo_Doc.Value = tipoDoc
                    End If
                End If

                .Query.Load()
            End With

            Return pessoasDoc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Without carregaVazio this loads every document of every person.
    ''' </summary>
    Public Function ConsultarPessoasDoc(Optional carregaVazio As Boolean = False) As PessoasDoc
        Try
            Return BuscarPessoasDoc(carregarVazio:=carregaVazio)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the documents of one type across all persons.
    ''' </summary>
    Public Function ConsultarPessoasDocPorTipo(tipo As Integer) As PessoasDoc
        Try
            Return BuscarPessoasDoc(tipoDoc:=tipo)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every document type of one person.
    ''' </summary>
    Public Function ConsultarDocumentosPorPesFis(codPes As Integer) As PessoasDoc
        Try
            Return BuscarPessoasDoc(codPes)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads one person's documents of one type. The save and delete methods below use this lookup
    ''' to learn whether the document exists.
    ''' </summary>
    Public Function ConsultaPessoaDocPorTipoDocumento(codPessoa As Integer, tipoDoc As Integer) As PessoasDoc
        Try
            Return BuscarPessoasDoc(codPessoa, tipoDoc)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists persons with tipo_pes = 0 alongside their documents. Document type and class-body
    ''' codes are turned into labels such as "4 - Carteira Nacional de Habilitação (CNH)".
    ''' </summary>
    Public Function ConsultarPessoasComPessoasDoc(atInat As EnumAtInatPes, Optional tipoDoc As Integer = 0, Optional blnTemPessoasDoc As Boolean = False) As Pessoas
        Dim strSql As New StringBuilder

        Try
            With strSql
                .AppendLine("    SELECT Pessoas.Cod_pes, Pessoas.Nome_pes, Pessoas.Cpf_pes, Registro_Doc,OrgaoEmissor_Doc,UF_Doc,")
                .AppendLine("       CASE Tipo_doc")
                .AppendLine("            WHEN 1 THEN '1 - Registro Geral (RG)'")
                .AppendLine("            WHEN 2 THEN '2 - Registro Único de Identificação (RIC)'")
                .AppendLine("            WHEN 3 THEN '3 - Registro em Órgão de Clásse (OC)'")
                .AppendLine("            WHEN 4 THEN '4 - Carteira Nacional de Habilitação (CNH)'")
                .AppendLine("            WHEN 5 THEN '5 - Título de Eleitor'")
                .AppendLine("            WHEN 6 THEN '6 - Certidão Militar'")
                .AppendLine("            WHEN 7 THEN '7 - Número Identificação Fiscal (NIF)'")
                .AppendLine("            WHEN 8 THEN '8 - Registro do auditor independente na CVM'")
                ' A code outside the listed ones, or no joined document at all, gives an empty
                ' label.
                .AppendLine("       ELSE ''")
                .AppendLine("      END as Tipo_Doc,")
                .AppendLine("       CASE TipoEntClasse_Doc")
                .AppendLine("            WHEN 0 THEN '0 - Administração'")
                .AppendLine("            WHEN 1 THEN '1 - Advocacia'")
                .AppendLine("            WHEN 2 THEN '2 - Biblioteconomia'")
                .AppendLine("            WHEN 3 THEN '3 - Biologia'")
                .AppendLine("            WHEN 4 THEN '4 - Biomedicina'")
                .AppendLine("            WHEN 5 THEN '5 - Contabilidade'")
                .AppendLine("            WHEN 6 THEN '6 - Economia'")
                .AppendLine("            WHEN 7 THEN '7 - Educação física'")
                .AppendLine("            WHEN 8 THEN '8 - Enfermagem'")
                .AppendLine("            WHEN 9 THEN '9 - Engenharia'")
                .AppendLine("            WHEN 10 THEN '10 - Farmácia'")
                .AppendLine("            WHEN 11 THEN '11 - Fisioterapia'")
                .AppendLine("            WHEN 12 THEN '12 - Fonoaudiologia'")
                .AppendLine("            WHEN 13 THEN '13 - Medicina'")
                .AppendLine("            WHEN 14 THEN '14 - Medicina veterinária'")
                .AppendLine("            WHEN 15 THEN '15 - Nutrição'")
                .AppendLine("            WHEN 16 THEN '16 - Odontologia'")
                .AppendLine("            WHEN 17 THEN '17 - Psicologia'")
                .AppendLine("            WHEN 18 THEN '18 - Química'")
                .AppendLine("            WHEN 19 THEN '19 - Serviço Social'")
                .AppendLine("       ELSE ''")
                .AppendLine("      END as TipoEntClasse_Doc")
                .AppendLine("      FROM Pessoas")

                ' INNER JOIN keeps only persons who have a matching document. LEFT JOIN keeps
                ' every person, with the document columns empty for those who have none.
                If blnTemPessoasDoc Then
                    .AppendLine("INNER JOIN PessoasDoc")
                Else
                    .AppendLine("LEFT JOIN PessoasDoc")
                End If
                .AppendLine("        ON PessoasDoc.CodPes_Doc = Pessoas.Cod_pes")
                ' The type filter sits in the ON clause rather than WHERE. With tipoDoc = 4 and
                ' LEFT JOIN, a person who has only an RG is still listed, with blank document
                ' columns.
                If tipoDoc > 0 Then
                    .AppendLine("        AND PessoasDoc.Tipo_Doc = " & tipoDoc)
                End If
                .AppendLine("    WHERE tipo_pes = 0")

                ' The status filter is applied only for Ativo or Inativo; any other value lists
                ' persons of every status.
                Select Case atInat
                    Case EnumAtInatPes.Ativo, EnumAtInatPes.Inativo
                        .AppendLine("    AND AtInat_pes = " & atInat)
                End Select
            End With

            Using PesWithPesDocInfo As New Pessoas()
                PesWithPesDocInfo.LoadFromSqlRepository(strSql.ToString)
                Return PesWithPesDocInfo
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Saves one document, inserting or updating it. Rule failures come back as Sucesso = False
    ''' with a message instead of an exception.
    ''' </summary>
    Public Function GravarPessoasDoc(pessoaDocInfo As PessoasDocInfo, usuarioLogado As String, Optional validaInfo As Boolean = True) As ResultadoExecucao
        Try
            Dim pessoasDoc As New PessoasDoc()
            Dim resultado As New ResultadoExecucao()
            Dim gerPermissoes As New GerPermissoes
            Dim objValidade As New ValidadePermissao

            ' The user and time are stamped before validation, so they are set on the caller's
            ' info even when the save is refused.
            pessoaDocInfo.UsrAlt_Doc = usuarioLogado
            pessoaDocInfo.DataAlt_Doc = Date.Now
            resultado.Sucesso = True

            ' When validaInfo is False, this required-field check and both permission checks below
            ' are skipped. ValidarPessoasDoc and the OC date rule still run.
            If validaInfo Then
                resultado = ValidarCamposObrigatorioPessoasDoc(pessoaDocInfo)
                If Not resultado.Sucesso Then
                    Return resultado
                End If
            End If

            resultado = ValidarPessoasDoc(pessoaDocInfo)
            If Not resultado.Sucesso Then
                Return resultado
            End If

            ' Type 3 (OC, professional body registration) must have a validity date; a null date
            ' is refused.
            If pessoaDocInfo.Tipo_Doc = 3 And pessoaDocInfo.IsColumnNull(pessoaDocInfo.ColumnNames.DataValidade_Doc) Then
                resultado.Sucesso = False
                resultado.Mensagem = "Para documentos do tipo OC é obrigatório informar uma data de validade válida."
                Return resultado
            End If

            If resultado.Sucesso Then
                pessoasDoc = ConsultaPessoaDocPorTipoDocumento(pessoaDocInfo.CodPes_Doc, pessoaDocInfo.Tipo_Doc)
                ' Person and document type together identify the document. No row leads to an
                ' insert; one or more rows lead to an update.
                If pessoasDoc.RowCount = 0 Then
                    If validaInfo Then
                        ' An insert needs the inclusion permission on GECLI; if it is missing, the
                        ' permission's message is returned.
                        objValidade = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, ProgramasPermUAU.GECLI, EnumPermissaoUAU.Inclusao)
                        If objValidade.TemPermissao Then
                            InserirPessoasDoc(pessoaDocInfo)
                        Else
                            resultado.Sucesso = False
                            resultado.Mensagem = objValidade.MensValidacao
                        End If
                    Else
                        InserirPessoasDoc(pessoaDocInfo)
                    End If
                ElseIf pessoasDoc.RowCount > 0 Then
                    If validaInfo Then
                        ' An update needs the alteration permission on GECLI.
                        objValidade = gerPermissoes.UsuarioPossuiPermissao(usuarioLogado, ProgramasPermUAU.GECLI, EnumPermissaoUAU.Alteracao)
                        If objValidade.TemPermissao Then
                            AlterarPessoasDoc(pessoaDocInfo)
                        Else
                            resultado.Sucesso = False
                            resultado.Mensagem = objValidade.MensValidacao
                        End If
                    Else
                        AlterarPessoasDoc(pessoaDocInfo)
                    End If
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts through a short-lived repository that is disposed once the write finishes.
    ''' </summary>
    Private Sub InserirPessoasDoc(pessoaDocInfo As PessoasDocInfo)
        Try
            Using pessoasDoc As New PessoasDoc()
                pessoasDoc.Insert(pessoaDocInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' Updates through a short-lived repository that is disposed once the write finishes.
    ''' </summary>
    Private Sub AlterarPessoasDoc(pessoaDocInfo As PessoasDocInfo)
        Try
            Using pessoasDoc As New PessoasDoc()
                pessoasDoc.Alter(pessoaDocInfo)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the person's document of the given type, using the row at the cursor after the
    ''' lookup. It returns True even when no such document exists.
    ''' </summary>
    Public Function ExcluirDocumentoPesFis(codPessoa As Integer, tipoDocumento As Integer) As Boolean
        Try
            Dim pessoasDoc As New PessoasDoc
            pessoasDoc = ConsultaPessoaDocPorTipoDocumento(codPessoa, tipoDocumento)
            If pessoasDoc.RowCount > 0 Then
                ExcluirPessoasDoc(pessoasDoc.GetInfoData)
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the document, then writes an LGPD audit entry with the person's code. The log is
    ''' written only if the delete returns without an exception.
    ''' </summary>
    Private Sub ExcluirPessoasDoc(pessoaDocInfo As PessoasDocInfo)
        Try
            Using pessoasDoc As New PessoasDoc()
                pessoasDoc.Delete(pessoaDocInfo)
                Using objLogLgpd As New LogAuditoriaLgpd
                    objLogLgpd.GravarLog(EnumContextoUsoLGPD.Excluir, ContextoUsoLGPD.PessoasDocumento, pessoaDocInfo.CodPes_Doc)
                End Using
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Starts as a success and turns to failure only through the checks below.
    ''' </summary>
    Public Function ValidarCamposObrigatorioPessoasDoc(ByRef pesDoc As PessoasDocInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim listaDeCampos As Campos
        Try
            resultado.Sucesso = True

            ' Foreign RNE and passport documents skip the type-specific required-field check.
            ' Every other type is checked against its own rules.
            Select Case pesDoc.Tipo_Doc
                Case EnumManipulacaoDocumento.EstrangeiroRNE, EnumManipulacaoDocumento.EstrangeiroPassaporte
                Case Else
                    ValidaCamposObrigatorioPessoaDoc(pesDoc, pesDoc.Tipo_Doc, resultado)
            End Select

            ' The field-list check runs only if the type check passed, so at most one set of
            ' failures is reported.
            If resultado.Sucesso Then
                listaDeCampos = ListaDeCamposPessoaDoc(pesDoc)
                ValidaCampos(resultado, listaDeCampos.ListaCampo)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
