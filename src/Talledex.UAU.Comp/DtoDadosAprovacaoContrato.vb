' Reads, writes and deletes contract approval rows, and builds the lists of departments and users
' that take part in approving contracts. The two structure builders walk repository rows one by
' one and call RecuperarUsuarioDaAprovacao to fill each department's approver. When the company
' does not control sequence, they blank any approver that an earlier department already shows. The
' user queries generate several SELECT texts, join them with UNION and wrap the whole text in an
' outer query sorted by Nome_usr. Current approvals in AprovacaoContrato can be copied into
' AprovacaoContratoHist under a history number, and the current rows are deleted only after every
' copy is written.
Imports UAUADODB
Imports System.Text
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' AutoDual generates a dual COM class interface from the public members, so adding, removing or
''' reordering public members changes what COM callers bind to.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DtoDadosAprovacaoContrato
    Inherits DtoAprovacao
    Implements IDisposable

#Region "Properties"
    ''' <summary>
    ''' Contract number of the approval, used as the CodCont_ApCont filter in every lookup that
    ''' takes this object.
    ''' </summary>
    Public Property NumeroItemDaAprovacao As Integer

    ''' <summary>
    ''' Contract value used to choose the value range in ListarEstruturaDeAprovacaoPorFaixaValor,
    ''' which also copies it into ValorSolicitado.
    ''' </summary>
    Public Property ValorContratoMaterialServico As Double
#End Region

    ''' <summary>
    ''' Returns one DtoDepartamento per department row of the company's approval setup, in the order
    ''' the rows come back. dadosAprovacao supplies the company and contract for the approver
    ''' lookup. It must be a DtoDadosAprovacaoContrato, because RecuperarUsuarioDaAprovacao casts to
    ''' that type.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacao(ByVal dadosAprovacao As DtoDadosAprovacaoContrato, ByVal EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Dim lista As List(Of DtoDepartamento) = New List(Of DtoDepartamento)
        Dim repDepAprov As AprovEmpDepartamento
        Dim retDepAprov As Integer
        Dim ctlAltera As Integer
        Dim DtoDeptoAprovacao As DtoDepartamento
        Dim classificado As Boolean

        ' The returned repository is read like a cursor: GetColumn reads the current row and
        ' MoveNext at the end of each pass advances it.
        repDepAprov = ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData)

        retDepAprov = repDepAprov.RowCount
        ' The loop runs RowCount times, so a company with no department rows gets an empty list.
        For ctlAltera = 1 To retDepAprov
            DtoDeptoAprovacao = New DtoDepartamento

            With DtoDeptoAprovacao
                .OrdemAprovacao = CType(repDepAprov.GetColumn("Sequencia_ApEmpDep"), Integer)
                .CodigoDepartamento = CType(repDepAprov.GetColumn("CodDep_ApEmpDep"), String)
                .CodigoEmpresa = EmpresaAprovacao.Empresa_ApEmp
                .Departamento = CType(repDepAprov.GetColumn("Descr_cad"), String)
                ' IsSequencia comes from the company record, not from the department row, so every
                ' entry in the list gets the same value.
                .IsSequencia = CType(EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp"), Boolean)
                ' Looks up who approved this contract for this department. It returns an empty
                ' string when no approval row exists yet.
                Dim usuarioAprovacao As String = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento)


                ' True when an earlier entry already has the same approver (compared
                ' case-insensitively) and sequence control is off. Example: departments A and B
                ' are both approved by "joao" and ControlarSeq_ApEmp is False, so A keeps "joao"
                ' and B gets an empty user. With ControlarSeq_ApEmp True, both keep "joao".
                classificado = (From u As DtoDepartamento In lista
                                Where UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)).ToList.Count > 0 And Not .IsSequencia
                .UsuarioAprovacao = If(classificado, String.Empty, usuarioAprovacao)

            End With

            ' The entry is added before MoveNext. Without MoveNext, every pass would read the same
            ' first row again.
            lista.Add(DtoDeptoAprovacao)
            repDepAprov.MoveNext()
        Next

        Return lista

    End Function

    ''' <summary>
    ''' Loads every approval row of one company and contract. Each row is mapped to a new DTO that
    ''' carries only the company, the contract number and the approving user (as UsuarioLogado). No
    ''' rows gives an empty list.
    ''' </summary>
    Public Function ListarUsuarioAprovacao(ByVal dadosAprovacao As DtoDadosAprovacaoContrato) As List(Of DtoDadosAprovacaoContrato)
        Dim lista As List(Of DtoDadosAprovacaoContrato) = New List(Of DtoDadosAprovacaoContrato)
        Dim repAprovacaoContrato As AprovacaoContrato
        Dim resultado As DataTable

        repAprovacaoContrato = New AprovacaoContrato
        repAprovacaoContrato.Where.Empresa_ApCont.Value = dadosAprovacao.CodigoDaEmpresa
        repAprovacaoContrato.Where.CodCont_ApCont.Value = dadosAprovacao.NumeroItemDaAprovacao
        repAprovacaoContrato.Query.Load()

        ' Rows are read from the first table of the loaded data set rather than through the
        ' repository's row cursor.
        resultado = repAprovacaoContrato.GetDataSet.Tables(0)

        For Each dr As DataRow In resultado.Rows
            ' Each CType converts a database value directly, so a DBNull in any of these three
            ' columns raises an InvalidCastException instead of producing a default.
            lista.Add(New DtoDadosAprovacaoContrato With {
                      .CodigoDaEmpresa = CType(dr("Empresa_ApCont"), Short),
                      .NumeroItemDaAprovacao = CType(dr("CodCont_ApCont"), Integer),
                      .UsuarioLogado = CType(dr("UsrAprov_ApCont"), String)
                      })
        Next

        Return lista

    End Function

    ''' <summary>
    ''' Returns the approving user of the first approval row that matches the company, the contract
    ''' and the optional department and cargo. It returns an empty string when nothing matches.
    ''' </summary>
    Public Function RecuperarUsuarioDaAprovacao(ByVal dadosAprovacao As DtoAprovacao, ByVal codigoDepto As String, Optional ByVal codigoDoCargo As String = "") As String
        Dim retorno As String = String.Empty
        Dim repAprovacaoContrato As AprovacaoContrato
        repAprovacaoContrato = New AprovacaoContrato

        With repAprovacaoContrato
            .Where.Empresa_ApCont.Value = dadosAprovacao.CodigoDaEmpresa
            ' The cast means any DtoAprovacao that is not a DtoDadosAprovacaoContrato throws
            ' InvalidCastException here.
            .Where.CodCont_ApCont.Value = CType(dadosAprovacao, DtoDadosAprovacaoContrato).NumeroItemDaAprovacao
            ' An empty department or cargo code adds no filter, so the lookup then matches rows of
            ' any department or cargo.
            If codigoDepto <> "" Then
                .Where.CodDep_ApCont.Value = codigoDepto
            End If
            If codigoDoCargo <> "" Then
                .Where.CodCargo_ApCont.Value = codigoDoCargo
            End If

            .Query.Load()


            ' With several matching rows, only the current (first loaded) row's user is returned.
            If .RowCount > 0 Then
                retorno = .s_UsrAprov_ApCont
            End If

        End With


        Return retorno

    End Function

    ''' <summary>
    ''' Deletes the approval rows of one company's contracts whose obra has neither a contract-type
    ''' AprovEmpresa setup nor an ObraAprovacoes row with NumAprovContrato_oa of zero or more. It
    ''' reports through the caller's resultado instead of returning one.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(ByVal codigoEmpresa As Integer, ByVal resultado As ResultadoExecucao)

        Try
            Dim dao As SqlClientEntity = New SqlClientEntity
            Dim sql As String = String.Empty

            sql &= String.Format(" Declare @CodigoEmpresa As SmallInt ")
            ' The company code is an Integer formatted into a batch variable declared SmallInt, so
            ' the value must fit that column type.
            sql &= String.Format(" Set @CodigoEmpresa = {0} ", codigoEmpresa)
            sql &= String.Format(" DELETE FROM AprovacaoContrato ")
            ' T-SQL DELETE ... FROM join form: only AprovacaoContrato rows that satisfy the whole
            ' join below are removed.
            sql &= String.Format(" FROM AprovacaoContrato ")
            sql &= String.Format(" INNER JOIN Contratos On Contratos.Empresa_Cont = AprovacaoContrato.Empresa_ApCont ")
            sql &= String.Format("                      And Contratos.Cod_cont = AprovacaoContrato.CodCont_ApCont ")
            ' Both NOT EXISTS tests sit in the ON clause of an inner join, which filters the same
            ' way as putting them in WHERE. The enum value is concatenated as its number.
            sql &= String.Format(" AND NOT EXISTS ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = Empresa_ApCont AND Obra_ApEmp = Obra_Cont AND Tipo_ApEmp = " & EnTipoAprovacaoDepto.ContratoServMat & ")")
            sql &= String.Format(" AND NOT EXISTS ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = Empresa_ApCont AND Obra_oa = Obra_Cont AND NumAprovContrato_oa >= 0 )")
            sql &= String.Format(" WHERE Empresa_Cont = @CodigoEmpresa  ")

            dao.ExecuteSql(sql)

            ' Set only after ExecuteSql returns. On failure the exception propagates, and the
            ' caller's resultado keeps whatever Sucesso it already had.
            resultado.Sucesso = True

        Catch ex As Exception
            Throw
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes every approval row of the contracts that belong to one company and obra, whatever
    ''' state those approvals are in.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(ByVal codigoEmpresa As Integer, ByVal codigoObra As String) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        Try
            resultado = New ResultadoExecucao

            ' Single quotes in the obra code are doubled so the literal stays closed, for example
            ' A'B becomes 'A''B'.
            Dim strSQL As String = String.Format("DELETE FROM AprovacaoContrato
                     FROM AprovacaoContrato 
                     INNER JOIN Contratos c 
                     ON c.Empresa_Cont = AprovacaoContrato.Empresa_ApCont
                     AND c.Cod_cont = AprovacaoContrato.CodCont_ApCont 
                     WHERE c.Empresa_Cont = {0}
                     AND c.Obra_cont = '{1}'", codigoEmpresa, Replace(codigoObra, "'", "''"))

            Dim dao As SqlClientEntity = New SqlClientEntity

            dao.ExecuteSql(strSQL)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        Finally

        End Try
    End Function

    ''' <summary>
    ''' Same walk as ListarEstruturaDeAprovacao, but over the value-range structure chosen by
    ''' ValorContratoMaterialServico. Each entry also carries the cargo, and the approver lookup
    ''' filters by cargo too.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(ByVal dadosAprovacao As DtoDadosAprovacaoContrato, ByVal EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Try
            Dim lista As List(Of DtoDepartamento) = New List(Of DtoDepartamento)
            Dim repFaixaAprov As FaixaAprovDepartamento
            Dim retFaixaAprov As Integer
            Dim ctlAltera As Integer
            Dim DtoDeptoAprovacao As DtoDepartamento
            Dim classificado As Boolean

            'Consultar aqui estrutura de aprovacao por faixa de valores
            repFaixaAprov = ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, dadosAprovacao.ValorContratoMaterialServico)
            ' Writes into the caller's object: after this call ValorSolicitado equals the contract
            ' value used to pick the range.
            dadosAprovacao.ValorSolicitado = dadosAprovacao.ValorContratoMaterialServico

            retFaixaAprov = repFaixaAprov.RowCount
            For ctlAltera = 1 To retFaixaAprov
                DtoDeptoAprovacao = New DtoDepartamento

                With DtoDeptoAprovacao
                    ' Here the company code comes from the range row itself, not from
                    ' EmpresaAprovacao.
                    .CodigoEmpresa = repFaixaAprov.GetColumn("Empresa_ApEmp")
                    .OrdemAprovacao = CType(repFaixaAprov.GetColumn("Sequencia_fApDep"), Integer)
                    .CodigoDepartamento = CType(repFaixaAprov.GetColumn("CodigoDepartamento"), String)
                    .Departamento = CType(repFaixaAprov.GetColumn("DescDepartamento"), String)
                    .CodigoCargo = CType(repFaixaAprov.GetColumn("CodigoCargo"), String)
                    .DescricaoCargo = CType(repFaixaAprov.GetColumn("DescCargo"), String)
                    .IsSequencia = CType(EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp"), Boolean)
                    ' The cargo is passed as well, so an approval recorded for the same department
                    ' under another cargo does not match. An empty cargo code drops the cargo
                    ' filter.
                    Dim usuarioAprovacao As String = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento, .CodigoCargo)

                    ' Same duplicate-approver rule as the department-only list: with sequence
                    ' control off, a user already shown on an earlier entry is blanked on later
                    ' ones.
                    classificado = (From u As DtoDepartamento In lista
                                    Where UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)).ToList.Count > 0 And Not .IsSequencia
                    .UsuarioAprovacao = If(classificado, String.Empty, usuarioAprovacao)
                End With

                lista.Add(DtoDeptoAprovacao)
                repFaixaAprov.MoveNext()
            Next

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the distinct users who appear as approvers on current or historical approvals of
    ''' contracts in the given company/obra list. The optional arguments narrow it by contract code,
    ''' person code, contract type and contract status. Both halves of the UNION apply identical
    ''' filters, so a change to one must be repeated in the other.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesContratoPorObra(ByVal empresaObra As String, Optional ByVal codContratos As String = "", Optional ByVal codPessoas As String = "", Optional ByVal tipoContrato As Integer = -1, Optional ByVal situacaoCont As Integer = -1) As Usuarios
        Dim whereParam As WhereParameter
        Dim repo As New Usuarios
        Dim repoContrato As New Contratos
        Dim sbQuery As New StringBuilder

        Try


            With repo
                ' DISTINCT removes repeats within each half, and the UNION below also removes rows
                ' repeated across the two halves.
                .Query.Distinct = True

                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                ' The approval table is joined on its approving user, so only users who have at
                ' least one approval row are listed.
                .Joins.Add("AprovacaoContrato", JoinParameter.enumJoinType.Inner)
                .Joins("AprovacaoContrato").Login_usr.JoinColumn = "UsrAprov_ApCont"

                .Joins.Add("Contratos", JoinParameter.enumJoinType.Inner)
                .Joins("Contratos").AddJoinCondition(.Joins("AprovacaoContrato"), AprovacaoContrato.Parameters.Empresa_ApCont).JoinColumn = Contratos.Parameters.Empresa_cont
                .Joins("Contratos").AddJoinCondition(.Joins("AprovacaoContrato"), AprovacaoContrato.Parameters.CodCont_ApCont).JoinColumn = Contratos.Parameters.Cod_cont

                ' Left join, so approvals without a department still list the user, with null
                ' Cod_cad and Descr_cad.
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.Left)
                .Joins("Departamentos").AddJoinCondition(.Joins("AprovacaoContrato"), AprovacaoContrato.Parameters.CodDep_ApCont).JoinColumn = "Cod_cad"

                ' The fn_ListEmpObr result is joined as the derived table EmpObras on company and
                ' obra. This keeps only contracts whose company/obra pair is in the list passed in
                ' empresaObra.
                .Joins.Add("Select * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("Contratos"), Contratos.Parameters.Empresa_cont).JoinColumn = "Empresa"
                .Joins("EmpObras").AddJoinCondition(.Joins("Contratos"), Contratos.Parameters.Obra_cont).JoinColumn = "Obra"


                ' The parameter comes from a Contratos repository so the condition targets the
                ' contract column, then it is attached to this query. The value is used with LIKE
                ' exactly as given, so any wildcards must come from the caller.
                If Trim(codContratos) <> "" Then
                    whereParam = repoContrato.Where.Cod_cont
                    With whereParam
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.Like_
                        .Value = codContratos
                        .Conjuction = WhereParameter.Conj.AND_
                    End With

                    .Query.AddWhereParemeter(whereParam)
                End If

                If Trim(codPessoas) <> "" Then
                    whereParam = repoContrato.Where.CodPes_cont
                    With whereParam
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.Like_
                        .Value = codPessoas
                        .Conjuction = WhereParameter.Conj.AND_
                    End With

                    .Query.AddWhereParemeter(whereParam)
                End If

                ' -1 (the default) means no filter. Any value of 0 or more filters by equality.
                If tipoContrato > -1 Then
                    whereParam = repoContrato.Where.TipoServMat_Cont
                    With whereParam
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.Equal
                        .Value = tipoContrato
                        .Conjuction = WhereParameter.Conj.AND_
                    End With

                    .Query.AddWhereParemeter(whereParam)
                End If

                If situacaoCont > -1 Then
                    whereParam = repoContrato.Where.Situacao_cont
                    With whereParam
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.Equal
                        .Value = situacaoCont
                        .Conjuction = WhereParameter.Conj.AND_
                    End With

                    .Query.AddWhereParemeter(whereParam)
                End If
            End With

            ' The first half's SQL text is captured here, ending in UNION, before repo is replaced
            ' by the second half's builder.
            sbQuery.AppendLine(repo.Query.GenerateSQL & vbCrLf & " UNION " & vbCrLf)

            ' A fresh Usuarios builder, so the second half starts with none of the first half's
            ' joins or filters.
            repo = New Usuarios
            With repo
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")


                ' The second half reads the historical approval table through the same joins, so
                ' users who only approved earlier versions are also listed.
                .Joins.Add("AprovacaoContratoHist", JoinParameter.enumJoinType.Inner)
                .Joins("AprovacaoContratoHist").Login_usr.JoinColumn = "UsrAprov_ApContHist"

                .Joins.Add("Contratos", JoinParameter.enumJoinType.Inner)
                .Joins("Contratos").AddJoinCondition(.Joins("AprovacaoContratoHist"), AprovacaoContratoHist.Parameters.Empresa_ApContHist).JoinColumn = Contratos.Parameters.Empresa_cont
                .Joins("Contratos").AddJoinCondition(.Joins("AprovacaoContratoHist"), AprovacaoContratoHist.Parameters.CodCont_ApContHist).JoinColumn = Contratos.Parameters.Cod_cont

                .Joins.Add("Departamentos", JoinParameter.enumJoinType.Left)
                .Joins("Departamentos").AddJoinCondition(.Joins("AprovacaoContratoHist"), AprovacaoContratoHist.Parameters.CodDep_ApContHist).JoinColumn = "Cod_cad"

                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("Contratos"), Contratos.Parameters.Empresa_cont).JoinColumn = "Empresa"
                .Joins("EmpObras").AddJoinCondition(.Joins("Contratos"), Contratos.Parameters.Obra_cont).JoinColumn = "Obra"


                If Trim(codContratos) <> "" Then
                    whereParam = repoContrato.Where.Cod_cont
                    With whereParam
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.Like_
                        .Value = codContratos
                        .Conjuction = WhereParameter.Conj.AND_
                    End With

                    .Query.AddWhereParemeter(whereParam)
                End If

                If Trim(codPessoas) <> "" Then
                    whereParam = repoContrato.Where.CodPes_cont
                    With whereParam
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.Like_
                        .Value = codPessoas
                        .Conjuction = WhereParameter.Conj.AND_
                    End With

                    .Query.AddWhereParemeter(whereParam)
                End If

                If tipoContrato > -1 Then
                    whereParam = repoContrato.Where.TipoServMat_Cont
                    With whereParam
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.Equal
                        .Value = tipoContrato
                        .Conjuction = WhereParameter.Conj.AND_
                    End With

                    .Query.AddWhereParemeter(whereParam)
                End If

                If situacaoCont > -1 Then
                    whereParam = repoContrato.Where.Situacao_cont
                    With whereParam
                        .UseParameter = False
                        .Operator = WhereParameter.Operand.Equal
                        .Value = situacaoCont
                        .Conjuction = WhereParameter.Conj.AND_
                    End With

                    .Query.AddWhereParemeter(whereParam)
                End If
            End With

            ' The second half is appended without a trailing UNION, which ends the combined
            ' statement.
            sbQuery.AppendLine(repo.Query.GenerateSQL)

            ' The combined UNION is wrapped as derived table TAB so the whole result can be sorted
            ' by Nome_usr. The returned object is the second-half builder with that combined
            ' result loaded.
            repo.loadDefaultView("SELECT * FROM(" & sbQuery.ToString & ") AS TAB ORDER BY Nome_usr")

            Return repo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists active users who can approve contracts in the given company/obra list, as the UNION of
    ''' three branches. The first covers users whose department is in a company's department
    ''' structure when no approval structure number is set. The second covers users whose department
    ''' and cargo match a value-range structure. The third covers every active user when at least
    ''' one listed pair has no company-type AprovEmpresa setup.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesPendentesContrato(ByVal empresaObra As String) As Usuarios
        Dim whereParam As WhereParameter
        Dim repo As New Usuarios
        Dim repoAprovacao As New AprovEmpresa
        Dim sbQuery As New StringBuilder

        Try


            With repo
                .Query.Distinct = True

                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                .Joins.Add("UsrLot", JoinParameter.enumJoinType.Inner)
                ' Users are matched through UsrLot on login, which supplies their department (and,
                ' in the second branch, cargo).
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("AprovEmpDepartamento", JoinParameter.enumJoinType.Inner)
                .Joins("AprovEmpDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul).JoinColumn = "CodDep_ApEmpDep"

                .Joins.Add("Departamentos", JoinParameter.enumJoinType.Inner)
                .Joins("Departamentos").AddJoinCondition(.Joins("AprovEmpDepartamento"), AprovEmpDepartamento.Parameters.CodDep_ApEmpDep).JoinColumn = "Cod_cad"

                .Joins.Add("AprovEmpresa", JoinParameter.enumJoinType.Inner)
                .Joins("AprovEmpresa").AddJoinCondition(.Joins("AprovEmpDepartamento"), AprovEmpDepartamento.Parameters.Num_ApEmpDep).JoinColumn = "Num_ApEmp"

                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("AprovEmpresa"), AprovEmpresa.Parameters.Empresa_ApEmp).JoinColumn = "Empresa"

                ' Only active users. UseParameter False places the value directly in the generated
                ' SQL text.
                .Where.Status_usr.Value = GerUsuarios.EnumStatusUsuario.Ativo
                .Where.Status_usr.UseParameter = False

                whereParam = repoAprovacao.Where.Tipo_ApEmp
                With whereParam
                    .UseParameter = False
                    .Operator = WhereParameter.Operand.Equal
                    .Value = Constantes.Organizacao.Empresa
                    .Conjuction = WhereParameter.Conj.AND_
                End With
                .Query.AddWhereParemeter(whereParam)

                ' COALESCE counts a null structure number as 0 before comparing it with
                ' NaoDefinida, so companies with no structure number set fall into this branch.
                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "COALESCE(NumEstruturaAprovacao_ApEmp,0)", SqlDbType.Int, WhereParameter.Operand.Equal, Constantes.EstruturaAprovacao.NaoDefinida)

            End With

            ' The appended text starts with AND, so it extends the WHERE clause generated just
            ' before it. An obra-specific AprovEmpresa row is used when one exists; the
            ' company-wide row (Obra_ApEmp null) is used only when no row of the same type exists
            ' for that company and obra.
            sbQuery.AppendLine(repo.Query.GenerateSQL & vbCrLf & " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra)
                              OR (AprovEmpresa.Obra_ApEmp Is NULL 
                             AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObras.empresa And ap2.Obra_ApEmp = EmpObras.obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))
                          UNION " & vbCrLf)

            repo = New Usuarios
            With repo
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                .Joins.Add("UsrLot", JoinParameter.enumJoinType.Inner)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("FaixaAprovDepartamento", JoinParameter.enumJoinType.Inner)
                .Joins("FaixaAprovDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul).JoinColumn = "CodCadDepartamentos_fApDep"
                ' Joined on both department and cargo, so a user qualifies only when both match a
                ' range entry.
                .Joins("FaixaAprovDepartamento").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Cargo_ul).JoinColumn = "CodCadCargos_fApDep"

                .Joins.Add("Departamentos", JoinParameter.enumJoinType.Inner)
                .Joins("Departamentos").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.CodCadDepartamentos_fApDep).JoinColumn = "Cod_cad"

                .Joins.Add("FaixaAprovacao", JoinParameter.enumJoinType.Inner)
                .Joins("FaixaAprovacao").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.NumEstAp_fApDep).JoinColumn = "NumEstAp_faixaAp"
                .Joins("FaixaAprovacao").AddJoinCondition(.Joins("FaixaAprovDepartamento"), FaixaAprovDepartamento.Parameters.NumFaixaAp_fApDep).JoinColumn = "Num_FaixaAp"

                .Joins.Add("AprovEmpresa", JoinParameter.enumJoinType.Inner)
                .Joins("AprovEmpresa").AddJoinCondition(.Joins("FaixaAprovacao"), FaixaAprovacao.Parameters.NumEstAp_faixaAp).JoinColumn = "NumEstruturaAprovacao_ApEmp"

                .Joins.Add("SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')", "EmpObras", JoinParameter.enumJoinType.Inner, True)
                .Joins("EmpObras").AddJoinCondition(.Joins("AprovEmpresa"), AprovEmpresa.Parameters.Empresa_ApEmp).JoinColumn = "Empresa"

                .Where.Status_usr.Value = GerUsuarios.EnumStatusUsuario.Ativo
                .Where.Status_usr.UseParameter = False

                whereParam = repoAprovacao.Where.Tipo_ApEmp
                With whereParam
                    .UseParameter = False
                    .Operator = WhereParameter.Operand.Equal
                    .Value = Constantes.Organizacao.Empresa
                    .Conjuction = WhereParameter.Conj.AND_
                End With
                .Query.AddWhereParemeter(whereParam)

                whereParam = repoAprovacao.Where.NumEstruturaAprovacao_ApEmp
                With whereParam
                    .UseParameter = False
                    ' Compared with NaoDefinida using ThanDiff, where the first branch used Equal
                    ' on the COALESCE value. This is how the two branches split companies by
                    ' whether a structure number is set.
                    .Operator = WhereParameter.Operand.ThanDiff
                    .Value = Constantes.EstruturaAprovacao.NaoDefinida
                    .Conjuction = WhereParameter.Conj.AND_
                End With
                .Query.AddWhereParemeter(whereParam)
            End With

            ' The same obra-first, then company-wide rule as the first branch, appended after this
            ' branch's generated WHERE.
            sbQuery.AppendLine(vbCrLf & repo.Query.GenerateSQL & vbCrLf & " AND ((AprovEmpresa.Obra_ApEmp = EmpObras.obra)
                              OR (AprovEmpresa.Obra_ApEmp Is NULL 
                             AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = EmpObras.empresa And ap2.Obra_ApEmp = EmpObras.obra And ap2.Tipo_ApEmp = AprovEmpresa.Tipo_ApEmp)))
                           UNION " & vbCrLf)

            ' Third branch: left joins keep active users who have no UsrLot or department row,
            ' with null Cod_cad and Descr_cad.
            repo = New Usuarios
            With repo
                .Query.Distinct = True
                .Query.AddResultColumn("Login_usr")
                .Query.AddResultColumn("Nome_usr")
                .Query.AddResultColumn("Cod_cad")
                .Query.AddResultColumn("Descr_cad")

                .Joins.Add("UsrLot", JoinParameter.enumJoinType.Left)
                .Joins("UsrLot").Login_usr.JoinColumn = "User_ul"

                .Joins.Add("Departamentos", JoinParameter.enumJoinType.Left)
                .Joins("Departamentos").AddJoinCondition(.Joins("UsrLot"), UsrLot.Parameters.Depto_ul).JoinColumn = "Cod_cad"

                .Where.Status_usr.Value = GerUsuarios.EnumStatusUsuario.Ativo
                .Where.Status_usr.UseParameter = False

            End With

            ' Counts the listed company/obra pairs that have no applicable company-type
            ' AprovEmpresa row. The count does not depend on the user, so either every active user
            ' is included or none is. Example: two listed pairs, one without any setup, gives a
            ' count of 1, so all active users enter this branch.
            sbQuery.AppendLine(repo.Query.GenerateSQL & vbCrLf & " AND (SELECT COUNT(1) 
                                      FROM (SELECT * FROM fn_ListEmpObr('" & Replace(empresaObra, "'", "''") & "',',')) AS EmpresaObra 
                                      WHERE NOT EXISTS(SELECT NULL 
                                                         FROM AprovEmpresa 
                                                        WHERE Empresa_ApEmp = EmpresaObra.empresa
                                                          AND ((AprovEmpresa.Obra_ApEmp = obra)
                                                           OR (AprovEmpresa.Obra_ApEmp IS NULL
                                                          AND NOT EXISTS(SELECT NULL
                                                         FROM AprovEmpresa AS ap2
							    	                WHERE ap2.Empresa_ApEmp = empresa
										                  AND ap2.Obra_ApEmp = obra
										              AND ap2.Tipo_ApEmp = " & Constantes.Organizacao.Empresa & "))) 
                                                          AND Tipo_ApEmp = " & Constantes.Organizacao.Empresa & ")) > 0 ")

            ' Sorts the three-branch UNION by Nome_usr and loads it into the default view of the
            ' last builder, which is returned.
            repo.loadDefaultView("SELECT * FROM(" & sbQuery.ToString & ") AS TAB ORDER BY Nome_usr")

            Return repo
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Aprovação Contrato"

#Region "Aprovação Contrato"

    ''' <summary>
    ''' Inserts one approval row. Sucesso starts False, but any failure is rethrown, so a returned
    ''' result always has Sucesso True.
    ''' </summary>
    Public Function GravarAprovacaoContrato(ByVal Info As AprovacaoContratoInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        Try
            resultado = New ResultadoExecucao
            resultado.Sucesso = False

            ' Using disposes the repository once the insert finishes or throws.
            Using Rep As New AprovacaoContrato
                Rep.Insert(Info)
            End Using

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every approval row of one company and contract together with cargo and department
    ''' descriptions, for callers that walk DefaultView. COALESCE turns a missing cargo or
    ''' department into an empty description instead of null.
    ''' </summary>
    Public Function ConsultarAprovacaoContratoPorEmpresaEContrato(ByVal empresa As Integer, ByVal contrato As Integer) As AprovacaoContrato
        Dim rep As AprovacaoContrato
        Dim strSql As StringBuilder

        Try
            rep = New AprovacaoContrato
            strSql = New StringBuilder

            strSql.AppendLine(String.Format("SELECT  ac.*,
                                     COALESCE(carg.Descr_cad,'') As DescCargo,
	                                  COALESCE(dp.Descr_cad,'') As DescDepartamento
	                          FROM AprovacaoContrato ac		
		                           LEFT JOIN Cargos carg ON ac.CodCargo_ApCont = carg.Cod_cad
		                           LEFT JOIN Departamentos dp ON ac.CodDep_ApCont = dp.Cod_cad
	                          WHERE ac.Empresa_ApCont = {0}
		                           AND ac.CodCont_ApCont = {1}", empresa, contrato))

            ' The rows are loaded into DefaultView, which
            ' GravarAprovacaoContratoHistConformeAprovacaoContrato steps through until EOF.
            rep.loadDefaultView(strSql.ToString)

            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the approval rows of one company and contract whose approving user equals the given
    ''' login.
    ''' </summary>
    Public Function ConsultarAprovacaoContratoPorUsuario(ByVal empresa As Integer, ByVal contrato As Integer, ByVal usuario As String) As AprovacaoContrato
        Dim rep As AprovacaoContrato

        Try
            rep = New AprovacaoContrato

            With rep
                .Where.Empresa_ApCont.Value = empresa
                .Where.CodCont_ApCont.Value = contrato
                .Where.UsrAprov_ApCont.Value = usuario
                .Query.Load()
            End With

            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Hist - Aprovação Contrato"

    ''' <summary>
    ''' Loads the historical approval rows of one company, contract and history number, with the
    ''' same cargo and department descriptions as the current-approval query.
    ''' </summary>
    Public Function ConsultarAprovacaoContratoHistorico(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numHist As Integer) As AprovacaoContratoHist
        Dim rep As AprovacaoContratoHist
        Dim strSql As StringBuilder

        Try
            rep = New AprovacaoContratoHist
            strSql = New StringBuilder

            strSql.AppendLine(String.Format("SELECT  ach.*,
                                     COALESCE(carg.Descr_cad,'') As DescCargo,
	                                  COALESCE(dp.Descr_cad,'') As DescDepartamento 
                             FROM AprovacaoContratoHist ach
                                    LEFT JOIN Cargos carg ON ach.CodCargo_ApContHist = carg.Cod_cad
		                              LEFT JOIN Departamentos dp ON ach.CodDep_ApContHist = dp.Cod_cad
	                          WHERE ach.Empresa_ApContHist = {0}
		                         AND ach.CodCont_ApContHist = {1}
								       AND ach.Num_ApContHist = {2}", empresa, contrato, numHist))

            rep.loadDefaultView(strSql.ToString)

            Return rep
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Manutenção Aprovação Contrato"

    ''' <summary>
    ''' Deletes the approval rows of one contract. A null, empty or blank user deletes the rows of
    ''' every user, while any other value deletes only that user's rows.
    ''' </summary>
    Public Function ExcluirAprovacaoContrato(ByVal codEmpresa As Integer,
                                             ByVal codContrato As Integer,
                                             ByVal usuario As String,
                                             Optional ByVal excluirJustificativa As Boolean = True) As ResultadoExecucao
        Dim resultado As ResultadoExecucao
        Dim repJust As New GerAprovacao

        Try
            resultado = New ResultadoExecucao
            resultado.Sucesso = False

            ' The delete runs inside Using, so the repository is disposed even when
            ' DeleteFromQuery throws.
            Using rep As New AprovacaoContrato
                With rep
                    .Where.Empresa_ApCont.Value = codEmpresa
                    .Where.CodCont_ApCont.Value = codContrato
                    If Not String.IsNullOrWhiteSpace(usuario) Then
                        .Where.UsrAprov_ApCont.Value = usuario
                    End If

                    .Query.DeleteFromQuery()
                End With
            End Using

            If excluirJustificativa Then
                ' The justification cleanup for contract approvals runs only after the delete has
                ' completed. Passing False for excluirJustificativa skips it.
                repJust.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.Contrato)
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes every approval row of one company and contract in a single statement, with no user
    ''' filter and no justification cleanup.
    ''' </summary>
    Public Function ExcluirAprovacaoContratoPorEmpresaEContrato(ByVal codEmpresa As Integer, ByVal codContrato As Integer) As ResultadoExecucao
        Dim rep As AprovacaoContrato
        Dim resultado As ResultadoExecucao
        Dim strSql As String

        Try
            rep = New AprovacaoContrato
            resultado = New ResultadoExecucao
            resultado.Sucesso = False

            strSql = "DELETE FROM " & rep.QuerySource & " WHERE Empresa_ApCont = " & codEmpresa & " And CodCont_ApCont = " & codContrato

            ' QuerySource supplies the table name. Both codes are Integers, so they are written
            ' straight into the statement.
            rep.ExecuteSql("DELETE FROM " & rep.QuerySource & " WHERE Empresa_ApCont = " & codEmpresa & " And CodCont_ApCont = " & codContrato)

            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Rep - Aprovação Contrato"

    ''' <summary>
    ''' Builds an insert record for a current approval. Empty department or cargo codes and a
    ''' justification number of zero or less leave those fields as the new record has them.
    ''' </summary>
    Public Function PreencherInfoAprovacaoContrato(ByVal empresa As Integer,
                                                   ByVal contrato As Integer,
                                                   ByVal usuario As String,
                                                   ByVal dataCad As Date,
                                                   ByVal codDepto As String,
                                                   ByVal codCargo As String,
                                                   ByVal numJustAprovacao As Integer) As AprovacaoContratoInfo
        Dim infoAprovacao As AprovacaoContratoInfo

        Try
            infoAprovacao = New AprovacaoContratoInfo

            With infoAprovacao
                .Empresa_ApCont = empresa
                .CodCont_ApCont = contrato
                .UsrAprov_ApCont = usuario
                .DataAprov_ApCont = dataCad
                If codDepto <> "" Then
                    .CodDep_ApCont = codDepto
                End If
                If codCargo <> "" Then
                    .CodCargo_ApCont = codCargo
                End If
                If numJustAprovacao > 0 Then
                    .NumJusAprov_ApCont = numJustAprovacao
                End If
            End With

            Return infoAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Manutenção Aprovação Contrato Hist"

    ''' <summary>
    ''' Inserts one historical approval row, with the same result and rethrow behaviour as
    ''' GravarAprovacaoContrato.
    ''' </summary>
    Public Function GravarAprovacaoContratoHist(ByVal Info As AprovacaoContratoHistInfo) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        Try
            resultado = New ResultadoExecucao
            resultado.Sucesso = False

            Using Rep As New AprovacaoContratoHist
                Rep.Insert(Info)
            End Using

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes one user's historical approval rows for one company, contract and history number.
    ''' Unlike ExcluirAprovacaoContrato, the user filter is always applied.
    ''' </summary>
    Public Function ExcluirAprovacaoContratoHist(ByVal codEmpresa As Integer,
                                                ByVal codContrato As Integer,
                                                ByVal numHist As Integer,
                                                ByVal usuario As String) As ResultadoExecucao
        Dim resultado As ResultadoExecucao

        Try
            resultado = New ResultadoExecucao
            resultado.Sucesso = False

            Using rep As New AprovacaoContratoHist
                With rep
                    .Where.Empresa_ApContHist.Value = codEmpresa
                    .Where.CodCont_ApContHist.Value = codContrato
                    .Where.Num_ApContHist.Value = numHist
                    .Where.UsrAprov_ApContHist.Value = usuario
                    .Query.DeleteFromQuery()
                End With
            End Using

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Rep - Aprovação Contrato Hist"

    ''' <summary>
    ''' Builds a historical approval record, with the same rules for empty codes and non-positive
    ''' justification numbers as PreencherInfoAprovacaoContrato.
    ''' </summary>
    Public Function PreencherInfoAprovacaoContratoHist(ByVal empresa As Integer,
                                                     ByVal contrato As Integer,
                                                     ByVal numHist As Integer,
                                                     ByVal usuario As String,
                                                     ByVal dataCad As Date,
                                                     ByVal codDepto As String,
                                                     ByVal codCargo As String,
                                                     ByVal numJustAprov As Integer) As AprovacaoContratoHistInfo
        Dim infoAprovacao As AprovacaoContratoHistInfo

        Try
            infoAprovacao = New AprovacaoContratoHistInfo

            With infoAprovacao
                .Empresa_ApContHist = empresa
                .CodCont_ApContHist = contrato
                .Num_ApContHist = numHist
                .UsrAprov_ApContHist = usuario
                .DataAprov_ApContHist = dataCad
                If codDepto <> "" Then
                    .CodDep_ApContHist = codDepto
                End If
                If codCargo <> "" Then
                    .CodCargo_ApContHist = codCargo
                End If
                If numJustAprov > 0 Then
                    .NumJusAprov_ApContHist = numJustAprov
                End If
            End With

            Return infoAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "GRAVAR HISTÓRICO DE APROVAÇÃO"

    ''' <summary>
    ''' Moves the current approvals of a contract into history under numHist: each current row is
    ''' copied first, and the current rows are deleted afterwards.
    ''' </summary>
    Public Function GravarAprovacaoContratoHistConformeAprovacaoContrato(ByVal empresa As Integer, ByVal contrato As Integer, ByVal numHist As Integer) As ResultadoExecucao
        Dim resultado As ResultadoExecucao
        Dim rep As AprovacaoContrato
        Dim repInfo As AprovacaoContratoHistInfo

        Try
            resultado = New ResultadoExecucao
            resultado.Sucesso = False
            rep = New AprovacaoContrato
            repInfo = New AprovacaoContratoHistInfo

            ' The query result replaces the repository created above, and its DefaultView is
            ' positioned on the first loaded row.
            rep = ConsultarAprovacaoContratoPorEmpresaEContrato(empresa, contrato)
            ' With no current rows the loop does nothing, but the delete below still runs.
            While Not rep.DefaultView.EOF
                With rep
                    ' Every history row gets the same numHist, while the user, date, department,
                    ' cargo and justification come from the current row.
                    repInfo = PreencherInfoAprovacaoContratoHist(.Empresa_ApCont, .CodCont_ApCont, numHist, .UsrAprov_ApCont, .DataAprov_ApCont, .CodDep_ApCont, .CodCargo_ApCont, .NumJusAprov_ApCont)
                    GravarAprovacaoContratoHist(repInfo)
                End With

                ' Advancing DefaultView is what ends the loop; without it the same row would be
                ' copied forever.
                rep.DefaultView.MoveNext()
            End While

            ' Runs only after every copy succeeded. An insert that throws is rethrown before this
            ' line, so the current rows are then kept.
            ExcluirAprovacaoContratoPorEmpresaEContrato(empresa, contrato)

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Becomes True on the first Dispose call, so later calls skip the body.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' The disposing branch is empty, so only the flag changes.
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Standard dispose pattern: runs Dispose(True), then tells the garbage collector not to
        ' finalize this instance.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
