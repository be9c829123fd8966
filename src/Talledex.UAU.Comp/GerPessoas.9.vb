' Holds GerPessoas members for person records, grouped by table. One query lists people who are
' dependents for a relationship code, were registered or changed in a date range, and are tied to
' a client or another person. Other members save PesFis data, with optional RNE and deficiency
' records, inside an optional transaction. Some check or load PesSGQ and PesJur rows, or return
' SQL text for active persons. The prospect methods copy phone and dependent changes onto the
' prospect linked to a person, then log an internal comment and refresh its links under the key
' "PROSPECT n".
Imports UAU.Infra.Utils.Retorno
Imports Talledex.UAU.Repositorio

Partial Public Class GerPessoas

#Region "PesFis"

    ''' <summary>
    ''' Builds one query on Pessoas, runs it and returns the loaded entity. Columns come from
    ''' Pessoas, PesFis, Profissao, GrauInstrucao, Nacao and Dependente, plus two derived sale
    ''' tables. The filter is NumGPar_Dep = codRelacionamento AND (Dtcad_pes in range OR DataAlt_pes
    ''' in range). A final condition then depends on blnConjuge: rows are limited to dependents of
    ''' codCliente, or to people with a qualifying sale.
    ''' </summary>
    Public Function ConsultarConjugesInseridosAlterados(ByVal dataInicio As Date, dataFim As Date, codRelacionamento As Integer, Optional ByVal codCliente As Integer = 0, Optional ByVal blnConjuge As Boolean = False) As Pessoas

        Try

            Dim oPessoas As New Pessoas
            Dim oRelacionamento As New Dependente
            Dim oVendaClientes As New VendaClientes

            'Alimentar os campos de retorno

            oPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Nome_pes)
            oPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Cpf_pes)
            oPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Cod_pes)
            oPessoas.Query.AddResultColumn(PesFis.ColumnNames.NumPro_pf)
            oPessoas.Query.AddResultColumn(Profissao.ColumnNames.Descr_pro)
            oPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Dtnasc_pes)
            oPessoas.Query.AddResultColumn(PesFis.ColumnNames.Sexo_pf)
            oPessoas.Query.AddResultColumn(PesFis.ColumnNames.Estciv_pf)
            oPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Login_pes)
            oPessoas.Query.AddResultColumn(PesFis.ColumnNames.CodGrau_pf)
            oPessoas.Query.AddResultColumn(GrauInstrucao.ColumnNames.Descricao_grau)
            oPessoas.Query.AddResultColumn(Pessoas.ColumnNames.Email_pes)
            oPessoas.Query.AddResultColumn(Nacao.ColumnNames.Descr_Nacao)
            ' If the Nacao left join finds no row, Descr_Nacao is NULL and NOT LIKE yields
            ' unknown, so such a person gets 0, the same as a name starting with 'BRASIL'.
            oPessoas.Query.AddResultExpression("CASE WHEN Descr_Nacao NOT LIKE 'BRASIL%' THEN 1 ELSE 0 END", "clienteEstrangeiro")
            If blnConjuge Then
                'Distincao por cod para possibilitar selecionar apenas cliente 
                oPessoas.Query.AddResultExpression("CASE WHEN Cliente_CVen IS NOT NULL THEN 1 WHEN Cliente_Vrc IS NOT NULL THEN 2 WHEN CodDepCad_Dep IS NOT NULL THEN 3 ELSE 4 END ", "idTipo")
                oPessoas.Query.AddResultExpression("CASE WHEN Cliente_CVen IS NOT NULL THEN 'CLIENTE' WHEN Cliente_Vrc IS NOT NULL THEN 'EX-CLIENTE' WHEN CodDepCad_Dep IS NOT NULL THEN 'CONJUGE' ELSE 'PROSPECT' END", "tipo")
            Else
                ' With no ELSE, a row matching neither WHEN would get NULL. Here Cliente_CVen is
                ' not tested, so a current client who was never in VendaRecClientes is typed 3 and
                ' 'CONJUGE'.
                oPessoas.Query.AddResultExpression("CASE WHEN Cliente_Vrc IS NOT NULL THEN 2 WHEN CodDepCad_Dep IS NOT NULL THEN 3  END ", "idTipo")
                oPessoas.Query.AddResultExpression("CASE WHEN Cliente_Vrc IS NOT NULL THEN 'EX-CLIENTE' WHEN CodDepCad_Dep IS NOT NULL THEN 'CONJUGE' END", "tipo")
            End If

            oPessoas.Query.AddResultColumn(Pessoas.ColumnNames.AtInat_pes)
            oPessoas.Query.AddResultColumn(Dependente.ColumnNames.CodFunc_Dep)
            oPessoas.Query.AddResultColumn(Dependente.ColumnNames.CodDepCad_Dep)
            oPessoas.Query.AddResultColumn(Dependente.ColumnNames.Situacao_Dep)

            ' A derived table of distinct client codes. It joins the union of VendaClientes and
            ' VendaRecClientes to the union of Vendas and VendasRecebidas on company, obra, number
            ' and client, keeping sales whose status is not 1. The vbTab separators stop fragments
            ' from fusing into tokens like "[Vendas]ON".
            Dim innerJoin0 As String = "SELECT DISTINCT Cliente_CVen FROM  (SELECT * FROM VendaClientes UNION SELECT * FROM VendaRecClientes)[VendaClientes] INNER JOIN " &
                                        "(   SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Cliente_Ven, Vendas.Status_Ven FROM Vendas   UNION    SELECT Empresa_vrec, Obra_VRec, Num_VRec, Cliente_VRec, Status_VRec FROM VendasRecebidas  )[Vendas]" &
                                        vbTab & "ON  [VendaClientes].Empresa_cven = [Vendas].Empresa_ven" &
                                        vbTab & "AND [VendaClientes].Obra_CVen = [Vendas].Obra_Ven" &
                                        vbTab & "AND [VendaClientes].Num_CVen = [Vendas].Num_Ven" &
                                        vbTab & "AND [VendaClientes].Cliente_CVen = [Vendas].Cliente_Ven" &
                                        vbTab & "AND [Vendas].Status_Ven <> 1"

            ' The left join on Cod_pes = Cliente_CVen keeps every person and leaves Cliente_CVen
            ' NULL when there is no qualifying sale. The CASE columns and the final filter test
            ' that NULL.
            oPessoas.Joins.Add(innerJoin0, "VendaClientes", DAL.JoinParameter.enumJoinType.LeftJoin, True)
            oPessoas.Joins("VendaClientes").Cod_pes.JoinColumn = VendaClientes.ColumnNames.Cliente_CVen

            ' DISTINCT keeps this left join from multiplying a person's rows when they appear on
            ' several received-sale lines.
            Dim innerJoin01 As String = "SELECT DISTINCT Cliente_Vrc FROM   VendaRecClientes "

            oPessoas.Joins.Add(innerJoin01, "VendaRecClientes", DAL.JoinParameter.enumJoinType.LeftJoin, True)
            oPessoas.Joins("VendaRecClientes").Cod_pes.JoinColumn = VendaRecClientes.ColumnNames.Cliente_Vrc


            ' The inner join keeps only people present as CodDepCad_Dep in Dependente. A person
            ' with several Dependente rows appears once per row.
            oPessoas.Joins.Add(Repositorio.Dependente.Schema.TableName, DAL.JoinParameter.enumJoinType.InnerJoin)
            oPessoas.Joins(Repositorio.Dependente.Schema.TableName).Cod_pes.JoinColumn = Repositorio.Dependente.ColumnNames.CodDepCad_Dep

            oPessoas.Joins.Add(Repositorio.PesFis.Schema.TableName, DAL.JoinParameter.enumJoinType.LeftJoin)
            oPessoas.Joins(Repositorio.PesFis.Schema.TableName).Cod_pes.JoinColumn = Repositorio.PesFis.ColumnNames.Cod_pf

            oPessoas.Joins.Add(Repositorio.Profissao.Schema.TableName, DAL.JoinParameter.enumJoinType.LeftJoin)
            ' Profissao is joined through the PesFis join, not through Pessoas, so the PesFis join
            ' must already be added. The same holds for GrauInstrucao and Nacao below.
            oPessoas.Joins(Repositorio.Profissao.Schema.TableName).AddJoinCondition(oPessoas.Joins(Repositorio.PesFis.Schema.TableName), PesFis.Parameters.NumPro_pf, DAL.WhereParameter.Operand.Equal).JoinColumn = Profissao.ColumnNames.Num_pro


            oPessoas.Joins.Add(Repositorio.GrauInstrucao.Schema.TableName, DAL.JoinParameter.enumJoinType.LeftJoin)
            oPessoas.Joins(Repositorio.GrauInstrucao.Schema.TableName).AddJoinCondition(oPessoas.Joins(Repositorio.PesFis.Schema.TableName), PesFis.Parameters.CodGrau_pf, DAL.WhereParameter.Operand.Equal).JoinColumn = GrauInstrucao.ColumnNames.Codigo_grau

            'Joins nação
            oPessoas.Joins.Add(Repositorio.Nacao.Schema.TableName, DAL.JoinParameter.enumJoinType.LeftJoin)
            oPessoas.Joins(Repositorio.Nacao.Schema.TableName).AddJoinCondition(oPessoas.Joins(Repositorio.PesFis.Schema.TableName), PesFis.Parameters.CodNacao_pf, DAL.WhereParameter.Operand.Equal).JoinColumn = Nacao.ColumnNames.Codigo_Nacao

            ' The Dependente entity serves only as a source of where parameters for the Pessoas
            ' query; it is never loaded.
            oRelacionamento.Where.NumGPar_Dep.Value = codRelacionamento

            oPessoas.Query.AddWhereParemeter(oRelacionamento.Where.NumGPar_Dep)

            ' The outer parentheses make the two date ranges one OR group, joined by AND to the
            ' relationship code. Without them, the OR would let any row altered in range pass
            ' regardless of codRelacionamento.
            oPessoas.Query.AddConjunction(DAL.WhereParameter.Conj.AND_)
            oPessoas.Query.OpenParenthesis()
            oPessoas.Query.OpenParenthesis()

            ' Between includes both ends. If dataFim carries a midnight time, later rows from that
            ' day are left out.
            oPessoas.Where.Dtcad_pes.BetweenBeginValue = dataInicio
            oPessoas.Where.Dtcad_pes.BetweenEndValue = dataFim
            oPessoas.Where.Dtcad_pes.Operator = DAL.WhereParameter.Operand.Between

            oPessoas.Query.CloseParenthesis()

            oPessoas.Query.AddConjunction(DAL.WhereParameter.Conj.Or)

            oPessoas.Query.OpenParenthesis()

            oPessoas.Where.DataAlt_pes.BetweenBeginValue = dataInicio
            oPessoas.Where.DataAlt_pes.BetweenEndValue = dataFim
            oPessoas.Where.DataAlt_pes.Operator = DAL.WhereParameter.Operand.Between

            oPessoas.Query.CloseParenthesis()

            oPessoas.Query.CloseParenthesis()

            ' With blnConjuge, rows are limited to dependents whose CodFunc_Dep equals codCliente.
            ' With the default of 0, that means dependents of code 0.
            If blnConjuge Then
                oRelacionamento.Where.CodFunc_Dep.Value = codCliente
                oPessoas.Query.AddWhereParemeter(oRelacionamento.Where.CodFunc_Dep)
            Else
                ' Otherwise, only people matched by the qualifying-sale derived table are kept.
                oVendaClientes.Where.Cliente_CVen.Operator = DAL.WhereParameter.Operand.DifferentNull
                oVendaClientes.Where.Cliente_CVen.Value = DAL.WhereParameter.Operand.DifferentNull
                oPessoas.Query.AddWhereParemeter(oVendaClientes.Where.Cliente_CVen)

            End If

            ' The query runs only here. Every join, column and condition above must be added
            ' before Load.
            oPessoas.Query.Load()

            Return oPessoas

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Validates the PesFis data and, if valid, inserts or updates it by Cod_pf. It then optionally
    ''' saves the RNE data and the deficiency data. The transaction is begun and ended here only
    ''' when temTransacao is True; otherwise writes run under whatever the caller set up. The
    ''' returned ResultadoExecucao carries validation or RNE failures, and unexpected exceptions are
    ''' rethrown after a rollback.
    ''' </summary>
    Public Function GravarDadosPesFis(oPesFisInfo As PesFisInfo, usuarioLogado As String, repDeficiencias As PesFisDeficiencia, Optional oPessoaRNE As PessoasRNEInfo = Nothing, Optional temTransacao As Boolean = False) As ResultadoExecucao
        ' The thread's manager is captured before Try so the Catch block can roll back on the same
        ' instance.
        Dim _TransManagerAntigo As DAL.TransactionMgr = DAL.TransactionMgr.ThreadTransactionMgr
        Try
            Dim oPesFis As New PesFis
            Dim resultadoExecucao As New ResultadoExecucao
            Dim repPermissao As New GerPermissoes()
            Dim oValidador As New Seguranca.ValidadePermissao

            Dim repDef As New PesFisDeficiencia
            Dim oDeficiencia As New PesFisDeficienciaInfo

            ' Errors are written into resultadoExecucao. Its Sucesso flag gates every write below.
            ValidarCamposObrigatorioPessoaFisica(oPesFisInfo, 1, resultadoExecucao)

            If resultadoExecucao.Sucesso Then

                If temTransacao Then _TransManagerAntigo.BeginTransaction()

                ' Whether a PesFis row already exists for Cod_pf decides the write: no rows means
                ' insert, otherwise update.
                oPesFis = ConsultarPesFisCodigo(oPesFisInfo.Cod_pf)

                If oPesFis.RowCount = 0 Then
                    'insere
                    Me.InserirPesFis(oPesFisInfo)
                ElseIf oPesFis.RowCount > 0 Then
                    'faz update
                    Me.AlterarPesFis(oPesFisInfo)
                End If

                If Not oPessoaRNE Is Nothing Then
                    ' The RNE result replaces the validation result. An RNE failure therefore
                    ' skips the deficiency write and leads to a rollback below.
                    resultadoExecucao = Me.GravarPessoasRNE(oPessoaRNE, usuarioLogado)
                End If

                If resultadoExecucao.Sucesso Then
                    'gravar deficiencia
                    oDeficiencia = repDeficiencias.GetInfoData()

                    Me.GravarPesFisDeficiencia(oDeficiencia)
                End If


            End If

            ' Commit or rollback follows the final Sucesso, so a failure reported without an
            ' exception still undoes the PesFis write.
            If temTransacao Then
                If resultadoExecucao.Sucesso Then
                    _TransManagerAntigo.CommitTransaction()
                Else
                    _TransManagerAntigo.RollbackTransaction()
                End If
            End If

            Return resultadoExecucao
        Catch ex As Exception
            If temTransacao Then _TransManagerAntigo.RollbackTransaction()
            ' A bare Throw after the rollback keeps the original stack trace.
            Throw
        End Try
    End Function
#End Region

#Region "Pes Sgq"

    ''' <summary>
    ''' Returns True when at least one PesSGQ row has CodPessoas_pes = CodPessoa and Fornecedor_pes
    ''' = 1. The initial True is always overwritten after Load.
    ''' </summary>
    Public Function ExisteVinculoFornecedorcomEmpresa(ByVal CodPessoa As Long) As Boolean
        Try

            Dim oPessoaEmpresa As New PesSGQ

            Dim retorno As Boolean = True

            oPessoaEmpresa.Where.CodPessoas_pes.Value = CodPessoa
            oPessoaEmpresa.Where.Fornecedor_pes.Value = 1
            oPessoaEmpresa.Query.Load()
            If oPessoaEmpresa.RowCount > 0 Then
                retorno = True
            Else
                retorno = False
            End If

            Return retorno

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "PesJur"
    ''' <summary>
    ''' Writes one PesJur row from Info through a fresh PesJur entity, so no rows are loaded
    ''' beforehand.
    ''' </summary>
    Public Sub InserirPesJur(Info As PesJurInfo)
        Try

            Dim oPesJur As New PesJur

            oPesJur.Insert(Info)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Updates the PesJur row described by Info. Exceptions pass to the caller unchanged.
    ''' </summary>
    Public Sub AlterarPesJur(Info As PesJurInfo)
        Dim oPesJur As New PesJur
        Try
            oPesJur.Alter(Info)
        Catch ex As Exception
            Throw
        Finally
            If Not Info Is Nothing Then
                Info = Nothing
            End If
        End Try
    End Sub
#End Region

#Region "Métodos Módulo PesJur"
    ''' <summary>
    ''' Loads the PesJur rows whose Cod_pj equals the code. When none match, the returned entity has
    ''' RowCount 0 instead of Nothing.
    ''' </summary>
    Public Function ConsultarPesJurCodigo(ByVal CodigoPesJur As Integer) As PesJur
        Dim oPesJur As New PesJur
        Try
            oPesJur.Where.Cod_pj.Value = CodigoPesJur
            oPesJur.Query.Load()
            Return oPesJur
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#Region "Métodos Customizados do Modulo Pessoas"

    ''' <summary>
    ''' Only builds and returns the SQL text; nothing runs against the database here. The caller
    ''' executes it and gets cod_pes and nome_pes for rows with Tipo_pes = 1 and AtInat_pes = 0,
    ''' ordered by cod_pes.
    ''' </summary>
    Public Function ConsultarPessoaJuridicaAtiva() As String

        Dim sql As New System.Text.StringBuilder

        Try

            sql.AppendLine(" SELECT DISTINCT Pessoas.cod_pes, Pessoas.nome_pes ")
            sql.AppendLine(" FROM Pessoas")
            sql.AppendLine(" WHERE Tipo_pes = 1  ")
            sql.AppendLine("    AND AtInat_pes = 0 ")
            sql.AppendLine(" GROUP BY Pessoas.cod_pes, Pessoas.nome_pes")
            sql.AppendLine(" ORDER BY Pessoas.cod_pes ")

            Return sql.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region


#Region "Métodos customizados do cadastro de pessoas com prospect vinculado."

    ''' <summary>
    ''' Utilizado para atualizar os telefones vinculados ao prospect quando estes são alterados na tela de cadastro de pessoas.
    ''' </summary>
    ''' <param name="codPessoa">Código da pessoa.</param>
    ''' <param name="usuarioLogado">Usuário logado na tela de cadastro de pessoas com Prospect vinculado.</param>
    ''' <remarks></remarks>
    Public Sub AtualizarProspectTel(ByVal codPessoa As Integer, ByVal usuarioLogado As String)
        Try
            Dim repGerProspect As New GerProspect
            Dim oProspectTel As New ProspectTel
            Dim oProspectTelG As ProspectTelInfo
            Dim pesTel As PesTel
            Dim repGerAnexo As New GerAnexo
            Dim prosp As Integer = repGerProspect.RetornaCodProspectPorCodPessoa(codPessoa)
            Dim comentario As String

            ' -1 from RetornaCodProspectPorCodPessoa means the person has no linked prospect. The
            ' method then writes nothing and logs no comment.
            If prosp = -1 Then Exit Sub

            ' Each phone row of the person is copied in turn. Phones already removed from the
            ' person are not touched here; AtualizarTelefonesExcluidosProspect handles them.
            pesTel = ConsultarTelefonePesPorChave(codPessoa)

            While Not pesTel.DefaultView.EOF

                oProspectTelG = New ProspectTelInfo
                oProspectTelG.NumProsp_ptl = prosp
                oProspectTelG.DDD_ptl = pesTel.Ddd_tel
                oProspectTelG.Fone_ptl = pesTel.Fone_tel
                oProspectTelG.Ramal_ptl = pesTel.Ram_tel
                oProspectTelG.Tipo_ptl = pesTel.Tipo_tel
                oProspectTelG.Principal_ptl = pesTel.Principal_tel

                ' Deleting by DDD, number and prospect before inserting replaces an existing copy
                ' instead of duplicating it. A phone new to the prospect is simply inserted.
                oProspectTel.Delete(pesTel.Ddd_tel, pesTel.Fone_tel, prosp)
                oProspectTel.Insert(oProspectTelG)

                pesTel.MoveNext()
            End While

            ' One comment is logged for the whole batch. It is logged even when the person has no
            ' phones and the loop runs zero times.
            comentario = "Os telefones do prospect [ " & prosp & " ] foram alterados via cadastro da pessoa [ " & codPessoa & " ] vinculado."

            ' The key "PROSPECT n" is upper-cased here and again in AtualizarVinculos. Both calls
            ' must build the same string so the comment is linked to the right prospect.
            repGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " & prosp), comentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            repGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " & prosp), 0, True)    'Esse método salva na sessão.

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Utilizado para excluir telefones vinculados ao prospect quando estes são alterados na tela de cadastro de pessoas.
    ''' </summary>
    ''' <param name="ddd">DDD do telefone.</param>
    ''' <param name="telefone">Número do telefone.</param>
    ''' <param name="codPessoa">Código da pessoa a qual o prospect está vinculado.</param>
    ''' <param name="usuarioLogado">Usuário que está acessando a tela de cadastro de pessoas.</param>
    ''' <remarks></remarks>
    Public Sub AtualizarTelefonesExcluidosProspect(ByVal ddd As String, ByVal telefone As String, ByVal codPessoa As Integer, ByVal usuarioLogado As String)
        Try
            Dim oProspectTel As New ProspectTel
            Dim repGerProspect As New GerProspect
            Dim comentario As String
            Dim repGerAnexo As New GerAnexo
            Dim prosp As Integer = repGerProspect.RetornaCodProspectPorCodPessoa(codPessoa)

            If prosp = -1 Then Exit Sub

            ' Only the one phone with this DDD and number is removed from the prospect. The
            ' person's other phones stay as they were.
            oProspectTel.Delete(ddd, telefone, prosp)

            comentario = "O telefone (" & ddd & ") " & telefone & " do prospect [ " & prosp & " ] foi excluído via cadastro da pessoa [ " & codPessoa & " ] vinculado."

            repGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " & prosp), comentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            repGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " & prosp), 0, True)    'Esse método salva na sessão.

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Utilizado para atualizar a tabela ProspectDependente quando o dependente é alterado e já existe uma relação na tabela Dependente.
    ''' </summary>
    ''' <param name="codPessoa">Código da pessoa na qual a tela de cadastro de pessoas está aberta.</param>
    ''' <param name="codPessoaDep">Código da pessoa do dependente.</param>
    ''' <param name="usuarioLogado">Usuário logado.</param>
    ''' <remarks></remarks>
    Public Sub AtualizarProspectDependentes(ByVal codPessoa As Integer, ByVal codPessoaDep As Integer, ByVal usuarioLogado As String)
        Try
            Dim repGerProspect As New GerProspect
            Dim oDependente As New Dependente
            Dim oProspectDependente As New ProspectDependente
            Dim prospectDependenteG As ProspectDependenteInfo
            Dim comentario As String
            Dim repGerAnexo As New GerAnexo
            ' Both people must have a linked prospect. If either code is -1, nothing is written
            ' and no comment is logged.
            Dim codProspectPessoa As Integer = repGerProspect.RetornaCodProspectPorCodPessoa(codPessoa)
            Dim codProspectPessoaDep As Integer = repGerProspect.RetornaCodProspectPorCodPessoa(codPessoaDep)
            Dim operacao As String

            If codProspectPessoa = -1 Or codProspectPessoaDep = -1 Then Exit Sub

            ' The Dependente row is loaded by (codPessoaDep, codPessoa) and the ProspectDependente
            ' row by (dependent's prospect, person's prospect). The existing relation is therefore
            ' looked up with the dependent's prospect first.
            oDependente.LoadByPrimaryKey(codPessoaDep, codPessoa)
            oProspectDependente.LoadByPrimaryKey(codProspectPessoaDep, codProspectPessoa)

            If oProspectDependente.RowCount > 0 Then
                prospectDependenteG = oProspectDependente.GetInfoData

                ' A NULL marriage date or registry in Dependente is copied as NULL, so stale
                ' prospect values are cleared rather than kept.
                If oDependente.IsColumnNull(Dependente.ColumnNames.DataCasam_Dep) Then
                    prospectDependenteG.SetColumnNull(ProspectDependente.ColumnNames.DataCasam_Pdep)
                Else
                    prospectDependenteG.DataCasam_Pdep = oDependente.DataCasam_Dep
                End If

                If oDependente.IsColumnNull(Dependente.ColumnNames.CartorioNasc_Dep) Then
                    prospectDependenteG.SetColumnNull(ProspectDependente.ColumnNames.Cartorio_Pdep)
                Else
                    prospectDependenteG.Cartorio_Pdep = oDependente.CartorioNasc_Dep
                End If

                ' A grade change moving to 1 updates the loaded row, then issues a second Alter
                ' with the two prospect codes swapped. Moving away from 1 updates the row and
                ' deletes the swapped pair. Example: person prospect 10, dependent prospect 20,
                ' loaded key (20, 10), grade 1 becoming 3: the row becomes 3, then Delete(10, 20)
                ' runs.
                If Not prospectDependenteG.NumGPar_Pdep = oDependente.NumGPar_Dep Then
                    If oDependente.NumGPar_Dep = 1 Then
                        prospectDependenteG.NumGPar_Pdep = oDependente.NumGPar_Dep
                        oProspectDependente.Alter(prospectDependenteG)
                        prospectDependenteG.NumPpt_Pdep = codProspectPessoaDep
                        prospectDependenteG.NumPptDep_Pdep = codProspectPessoa
                        oProspectDependente.Alter(prospectDependenteG)
                    Else
                        If prospectDependenteG.NumGPar_Pdep = 1 Then
                            prospectDependenteG.NumGPar_Pdep = oDependente.NumGPar_Dep
                            oProspectDependente.Alter(prospectDependenteG)
                            oProspectDependente.Delete(codProspectPessoa, codProspectPessoaDep)
                        Else
                            prospectDependenteG.NumGPar_Pdep = oDependente.NumGPar_Dep
                            oProspectDependente.Alter(prospectDependenteG)
                        End If

                    End If
                Else
                    ' With the same grade, only the copied date and registry fields change.
                    oProspectDependente.Alter(prospectDependenteG)
                End If

                operacao = "alterada"

            Else
                ' No ProspectDependente row exists yet, so one is built from the Dependente data.
                ' The person's prospect goes in NumPpt_Pdep, and the dependent's alteration user
                ' and date become the creation user and date.
                prospectDependenteG = New ProspectDependenteInfo

                If oDependente.IsColumnNull(Dependente.ColumnNames.DataCasam_Dep) Then
                    prospectDependenteG.SetColumnNull(ProspectDependente.ColumnNames.DataCasam_Pdep)
                Else
                    prospectDependenteG.DataCasam_Pdep = oDependente.DataCasam_Dep
                End If

                If oDependente.IsColumnNull(Dependente.ColumnNames.CartorioNasc_Dep) Then
                    prospectDependenteG.SetColumnNull(ProspectDependente.ColumnNames.Cartorio_Pdep)
                Else
                    prospectDependenteG.Cartorio_Pdep = oDependente.CartorioNasc_Dep
                End If

                prospectDependenteG.NumPpt_Pdep = codProspectPessoa
                prospectDependenteG.NumPptDep_Pdep = codProspectPessoaDep
                prospectDependenteG.NumGPar_Pdep = oDependente.NumGPar_Dep
                prospectDependenteG.UsrCad_Pdep = oDependente.UsrAlt_Dep
                prospectDependenteG.DataCad_Pdep = oDependente.DataAlt_Dep

                oProspectDependente.Insert(prospectDependenteG)

                ' Grade 1 also inserts the swapped pair (dependent's prospect, person's prospect)
                ' with the same fields, so it is stored in both directions.
                If prospectDependenteG.NumGPar_Pdep = 1 Then
                    prospectDependenteG.NumPpt_Pdep = codProspectPessoaDep
                    prospectDependenteG.NumPptDep_Pdep = codProspectPessoa
                    oProspectDependente.Insert(prospectDependenteG)
                End If

                operacao = "inserida"

            End If

            ' operacao is set in both branches ("alterada" or "inserida"). The comment goes on the
            ' person's prospect, not the dependent's.
            comentario = "A relação entre dependentes [ " & codProspectPessoa & " ] e [ " & codProspectPessoaDep & " ], foi " & operacao & " via cadastro da pessoa [ " & codPessoa & " ] vinculado."

            repGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " & codProspectPessoa), comentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            repGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " & codProspectPessoa), 0, True)    'Esse método salva na sessão.

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Utilizado para inserir ou excluir o registro quando o dependente é excluído da tabela Dependente no cadastro de pessoas
    ''' </summary>
    ''' <param name="codPessoa">Código da pessoa que está sendo modificado</param>
    ''' <param name="codPessoaDep">Código da pessoa do dependente.</param>
    ''' <param name="usuarioLogado">Usuário logado na tela de cadastro de pessoas.</param>
    ''' <remarks></remarks>
    Public Sub AtualizarDependentesExcluidosProspect(ByVal codPessoa As Integer, ByVal codPessoaDep As Integer, ByVal codGrauParentesco As Integer, ByVal usuarioLogado As String)
        Try
            Dim codProspectPessoa As Integer
            Dim codProspectPessoaDep As Integer
            Dim repGerProspect As New GerProspect
            Dim comentario As String
            Dim repGerAnexo As New GerAnexo

            codProspectPessoa = repGerProspect.RetornaCodProspectPorCodPessoa(codPessoa)
            codProspectPessoaDep = repGerProspect.RetornaCodProspectPorCodPessoa(codPessoaDep)

            ' As in the other prospect methods, both people must have a linked prospect, or the
            ' method returns without deleting or logging.
            If codProspectPessoa = -1 Or codProspectPessoaDep = -1 Then Exit Sub

            ' Deleting the prospect relation, including how codGrauParentesco is used, is left to
            ' GerProspect. The comment below is logged only if that call does not throw.
            repGerProspect.ExcluirDependenteProspectPorChave(codProspectPessoa, codProspectPessoaDep, codGrauParentesco, False, usuarioLogado)

            comentario = "A relação entre dependentes [ " & codProspectPessoa & " ] e [ " & codProspectPessoaDep & " ] foi excluída via cadastro da pessoa [ " & codPessoa & " ] vinculada."

            repGerAnexo.InserirComentario(GerAnexo.TipoComentario.Interna, UCase("PROSPECT " & codProspectPessoa), comentario, Date.Now, usuarioLogado, 0, Nothing, GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            repGerAnexo.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase("PROSPECT " & codProspectPessoa), 0, True)    'Esse método salva na sessão.
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
