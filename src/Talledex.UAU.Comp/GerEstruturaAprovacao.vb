' Reads and writes approval structures (EstruturaAprovacao), the ranges under each one
' (FaixaAprovacao), the department and cargo rows tied to each range (FaixaAprovDepartamento) and
' the company links that point at a structure (AprovEmpresa). Each query is built on a data object
' through its Where, Joins and Query members, run with Query.Load("AND"), and the loaded object is
' returned to the caller. GravarEstruturaAprovacao saves inside the thread's TransactionMgr: it
' validates, inserts or alters the header, and on alteration deletes every range and department
' row before inserting the arrays it was given. Callers therefore send the full set each time.
' Deletion and the pre-change check both look up AprovEmpresa to report structures that companies
' still use.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass makes Visual Basic expose the public members of this class to COM clients, so renaming
''' or re-typing a public member also changes that COM interface.
''' </summary>
<ComClass()>
Public Class GerEstruturaAprovacao


#Region "ENUM"

    ''' <summary>
    ''' Members take the Visual Basic defaults: valor is 0 and quantidade is 1.
    ''' GravarEstruturaAprovacao passes the stored byte ValidaPor_EstAp in as this type, so 0 is
    ''' written as "Valor" and anything else as "Quantidade" in the change comment.
    ''' </summary>
    Enum EnumTipoEstrutura
        valor
        quantidade
    End Enum

#End Region

#Region "Consultar Estrutura Aprovação Por Empresa"
    ''' <summary>
    ''' Retorna 
    ''' </summary>
    ''' <param name="NumeroEstrutura"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultaAprovacaoEmpresaPorNumeroDaEstrutura(ByVal NumeroEstrutura As Integer) As AprovEmpresa
        Try
            Dim infoAprovEmpresa As New AprovEmpresa
            With infoAprovEmpresa
                .Where.NumEstruturaAprovacao_ApEmp.Value = NumeroEstrutura
                ' Setting Operator to NotEqual turns the default equality into an exclusion: links
                ' of type 4 are left out. RetornarDescricaoTipoEstruturaAprov labels type 4 as
                ' "Planejamento". The structure number filter still uses equality.
                .Where.Tipo_ApEmp.Value = 4
                .Where.Tipo_ApEmp.Operator = WhereParameter.Operand.NotEqual
                ' An empty result still returns the object, so callers must check its rows rather
                ' than test for Nothing.
                .Query.Load("AND")
                Return infoAprovEmpresa
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta Aprovação Empresa Por Empresa Que Tenha Estrutura Por Faixa Valor
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultaAprovacaoEmpresaPorEmpresaQueTenhaEstruturaPorFaixaValor(ByVal Empresa As Integer) As AprovEmpresa
        Try
            Dim infoAprovEmpresa As New AprovEmpresa
            With infoAprovEmpresa
                .Query.AddResultColumn("Num_EstAp")
                .Query.AddResultColumn("Descricao_EstAp")
                .Query.AddResultColumn(Aprovempresa.ColumnNames.Tipo_ApEmp)


                ' The inner join drops AprovEmpresa rows whose structure number has no matching
                ' Num_EstAp, and it supplies the Num_EstAp and Descricao_EstAp result columns. The
                ' only filter applied is the company, so structures are not narrowed by their
                ' ValidaPor_EstAp value here.
                .Joins.Add("EstruturaAprovacao", JoinParameter.enumJoinType.InnerJoin)
                .Joins("EstruturaAprovacao").NumEstruturaAprovacao_ApEmp.JoinColumn = "Num_EstAp"

                .Where.Empresa_ApEmp.Value = Empresa
                .Query.Load("AND")
                Return infoAprovEmpresa
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Consultar Estrutura Aprovação"

    ''' <summary>
    ''' Consulta uma estrutura de aprovação
    ''' </summary>
    ''' <param name="codigoEstruturaAprovacao">Código da estrutura</param>
    ''' <returns>Estrutura de aprovação</returns>
    ''' <remarks></remarks>
    Public Function ConsultarEstruturaAprovacao(codigoEstruturaAprovacao As Short) As EstruturaAprovacao
        Dim infoEstruturaAprovacao As New EstruturaAprovacao
        Try
            With infoEstruturaAprovacao
                ' Any code of -1 or below adds no condition, so every structure is loaded. For
                ' example, 3 loads structure 3 only, while -1 loads all of them.
                ' VerificarAlteracaoTipoEstrutura relies on the single-row case.
                If codigoEstruturaAprovacao > -1 Then
                    .Where.Num_EstAp.Value = codigoEstruturaAprovacao
                    .Where.Num_EstAp.UseParameter = False
                End If
                .Query.Load("AND")
            End With
            Return infoEstruturaAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta uma estrutura de aprovação
    ''' </summary>
    ''' <param name="codigoEstruturaAprovacao">Código da estrutura</param>
    ''' <returns>Estrutura de aprovação</returns>
    ''' <remarks></remarks>
    Public Function ConsultarAprovacaoPorEstruturaAprovacao(codigoEstruturaAprovacao As Short) As AprovEmpresa
        Dim infoAprovEmpresa As New AprovEmpresa
        Try
            With infoAprovEmpresa
                ' This query has no Tipo_ApEmp filter, unlike
                ' ConsultaAprovacaoEmpresaPorNumeroDaEstrutura, so links of every type count.
                ' ValidarSePodeAlterarEstruturaAprovacao and the delete validation both treat any
                ' returned row as blocking.
                .Where.NumEstruturaAprovacao_ApEmp.Value = codigoEstruturaAprovacao
                ' Sorting by company and then type fixes the order in which
                ' ValidarSePodeAlterarEstruturaAprovacao lists the blocking links in its message.
                .Query.AddOrderBy(.ColumnNames.Empresa_ApEmp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.Tipo_ApEmp, WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return infoAprovEmpresa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta uma estrutura de aprovação
    ''' </summary>
    ''' <param name="codigoEstruturaAprovacao">Código da estrutura</param>
    ''' <returns>Estrutura de aprovação</returns>
    ''' <remarks></remarks>
    Public Function ConsultarFaixaAprovacaoPorEstruturaAprovacao(codigoEstruturaAprovacao As Short) As FaixaAprovacao
        Dim infoFaixaAprovacao As New FaixaAprovacao
        Try
            With infoFaixaAprovacao
                .Where.NumEstAp_faixaAp.Value = codigoEstruturaAprovacao
                .Where.NumEstAp_faixaAp.UseParameter = False
                ' The structure number is fixed by the filter, so within the result rows are
                ' effectively ordered by range number and then by start value.
                .Query.AddOrderBy(.ColumnNames.Num_FaixaAp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.NumEstAp_faixaAp, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.ValorInicial_faixaAp, WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With
            Return infoFaixaAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o departamento de uma estrutura (permit)
    ''' </summary>
    ''' <param name="codigoEstruturaAprovacao">Codigo da estrutura de aprovação</param>
    ''' <param name="codigoFaixaAprovacao">Codigo da faixa de aprovação</param>
    ''' <returns>lista de departamentos</returns>
    ''' <remarks></remarks>
    Public Function ConsultarFaixaAprovacaoDepartamento(codigoEstruturaAprovacao As Short, codigoFaixaAprovacao As Short) As FaixaAprovDepartamento
        Dim infoFaixaAprovDepartamento As New FaixaAprovDepartamento
        Try
            With infoFaixaAprovDepartamento
                ' Both keys are always applied here. ConsultarFaixaAprovacaoDepartamentoCargos, by
                ' contrast, treats a range code of 0 or less as "all ranges".
                .Where.NumFaixaAp_fApDep.Value = codigoFaixaAprovacao
                .Where.NumEstAp_fApDep.Value = codigoEstruturaAprovacao
                .Query.Load("AND")
            End With
            Return infoFaixaAprovDepartamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta departamento ativos
    ''' </summary>
    ''' <returns>Departamentos</returns>
    ''' <remarks></remarks>
    Public Function ConsultarDepartamentosAtivos() As Departamentos
        Dim infoDepartamentos As New Departamentos
        Try
            With infoDepartamentos
                ' Only code, description and the AtInat_Cad flag are loaded, and only rows whose
                ' AtInat_Cad equals 0 are kept. Other Departamentos columns are not filled on the
                ' returned object.
                .Query.AddResultColumn(Departamentos.ColumnNames.Cod_cad)
                .Query.AddResultColumn(Departamentos.ColumnNames.Descr_cad)
                .Query.AddResultColumn(Departamentos.ColumnNames.AtInat_Cad)
                .Where.AtInat_Cad.Value = 0
                .Where.AtInat_Cad.UseParameter = False
                .Query.Load("AND")
            End With
            Return infoDepartamentos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta uma estrutura de aprovação
    ''' </summary>
    ''' <param name="usuarioLogado">Usuário logado</param>
    ''' <param name="codigoEmpresa">Código da empresa</param>
    ''' <param name="codigoObra">Código da obra</param>
    ''' <param name="tipoAprovacao">Tipo da aprovação</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarAprovacaoEmpresaEstruturaAprovacao(usuarioLogado As String, codigoEmpresa As Short, codigoObra As String, tipoAprovacao As Integer) As AprovEmpresa
        Dim infoAprovEmpresa As New AprovEmpresa
        Try

            With infoAprovEmpresa
                ' Distinct is needed because the Obras join matches on company only. Example: if
                ' the company has obras A and B and the user is linked to both, one AprovEmpresa
                ' row joins twice, and the selected columns are identical, so Distinct collapses
                ' them to one row.
                .Query.Distinct = True
                .Query.AddResultColumn(.ColumnNames.Num_ApEmp)
                .Query.AddResultColumn(.ColumnNames.Empresa_ApEmp)
                .Query.AddResultColumn(.ColumnNames.Obra_ApEmp)
                .Query.AddResultColumn(.ColumnNames.Tipo_ApEmp)
                .Query.AddResultColumn(.ColumnNames.ControlarSeq_ApEmp)
                .Query.AddResultColumn(.ColumnNames.GerarProcUltAprovacao_ApEmp)
                ' These unqualified names come from the joined Empresas and EstruturaAprovacao
                ' tables, not from AprovEmpresa.
                .Query.AddResultColumn("Codigo_emp")
                .Query.AddResultColumn("Desc_emp")
                .Query.AddResultColumn("CGC_emp")
                .Query.AddResultColumn("Num_EstAp")
                .Query.AddResultColumn("Descricao_EstAp")

                .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Empresas").Empresa_ApEmp.JoinColumn = Empresas.ColumnNames.Codigo_emp

                .Joins.Add("Obras", JoinParameter.enumJoinType.InnerJoin)
                ' Obras is joined on Empresa_obr = Empresas.Codigo_emp and not on Obra_ApEmp. In
                ' effect the user needs access to at least one obra of the company for its links
                ' to appear.
                .Joins("Obras").AddJoinCondition(.Joins("Empresas"), _Empresas.Parameters.Codigo_emp, WhereParameter.Operand.Equal).JoinColumn = Obras.ColumnNames.Empresa_obr

                .Joins.Add("ObrUsr", JoinParameter.enumJoinType.InnerJoin)
                ' ObrUsr is matched on both company and obra of each Obras row, so only obras
                ' granted in ObrUsr survive the join. The user filter added below then restricts
                ' these rows to the logged-in user.
                .Joins("ObrUsr").AddJoinCondition(.Joins("Obras"), _Obras.Parameters.Empresa_obr, WhereParameter.Operand.Equal).JoinColumn = ObrUsr.ColumnNames.Emp_uo
                .Joins("ObrUsr").AddJoinCondition(.Joins("Obras"), _Obras.Parameters.Cod_obr, WhereParameter.Operand.Equal).JoinColumn = ObrUsr.ColumnNames.Obr_uo

                ' The left join keeps links that have no structure assigned; for those rows
                ' Num_EstAp and Descricao_EstAp come back null.
                .Joins.Add("EstruturaAprovacao", JoinParameter.enumJoinType.LeftJoin)
                .Joins("EstruturaAprovacao").NumEstruturaAprovacao_ApEmp.JoinColumn = "Num_EstAp"

                .Where.Empresa_ApEmp.Value = codigoEmpresa
                .Where.Tipo_ApEmp.Value = tipoAprovacao

                ' A Nothing or empty obra code selects the company-level links whose Obra_ApEmp IS
                ' NULL. Any other value selects that obra exactly, so the two kinds of row never
                ' mix in one result.
                If Not String.IsNullOrEmpty(codigoObra) Then
                    .Where.Obra_ApEmp.Value = codigoObra
                Else
                    .Where.Obra_ApEmp.Operator = WhereParameter.Operand.IsNull
                End If

                ' A separate ObrUsr object supplies the Usr_uo condition, and that condition is
                ' added to this query's where list. This is how the filter reaches the joined
                ' ObrUsr table.
                Using infoObraUsuario As New ObrUsr
                    infoObraUsuario.Where.Usr_uo.Value = usuarioLogado
                    .Query.AddWhereParemeter(infoObraUsuario.Where.Usr_uo)
                End Using
                .Query.Load("AND")
            End With
            Return infoAprovEmpresa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta o departamento e cargo de uma estrutura
    ''' </summary>
    ''' <param name="codigoEstruturaAprovacao">Codigo da estrutura de aprovação</param>
    ''' <param name="codigoFaixaAprovacao">Codigo da faixa de aprovação</param>
    ''' <returns>lista de departamentos e cargos</returns>
    ''' <remarks></remarks>
    Public Function ConsultarFaixaAprovacaoDepartamentoCargos(codigoEstruturaAprovacao As Short, codigoFaixaAprovacao As Short) As FaixaAprovDepartamento
        Try
            Dim infoFaixaAprovDepartamento As New FaixaAprovDepartamento
            With infoFaixaAprovDepartamento
                .Query.AddResultColumn(FaixaAprovDepartamento.ColumnNames.Sequencia_fApDep)
                .Query.AddResultColumn(FaixaAprovDepartamento.ColumnNames.NumFaixaAp_fApDep)
                ' Departamentos and Cargos both have Cod_cad and Descr_cad columns. The
                ' expressions are table-qualified, and the cargo pair is aliased CodigoCargo and
                ' NomeCargo, so the two pairs do not collide in the result.
                .Query.AddResultExpression("Departamentos.Cod_cad", "Cod_cad")
                .Query.AddResultExpression("Departamentos.Descr_cad", "Descr_cad")
                .Query.AddResultExpression("Cargos.Cod_cad", "CodigoCargo")
                .Query.AddResultExpression("Cargos.Descr_cad", "NomeCargo")

                ' Both joins are inner, so a department row whose department or cargo code has no
                ' match in its table is dropped from the result.
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Departamentos").CodCadDepartamentos_fApDep.JoinColumn = Departamentos.ColumnNames.Cod_cad
                .Joins.Add("Cargos", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Cargos").CodCadCargos_fApDep.JoinColumn = Cargos.ColumnNames.Cod_cad

                ' A range code of 0 or less loads every range of the structure. For example, (5,
                ' 0) returns all department rows of structure 5, and (5, 2) returns only those of
                ' range 2. The UseParameter switch further down is guarded by the same test, so it
                ' only touches a condition that was set.
                If (codigoFaixaAprovacao > 0) Then
                    .Where.NumFaixaAp_fApDep.Value = codigoFaixaAprovacao
                End If

                .Where.NumEstAp_fApDep.Value = codigoEstruturaAprovacao

                If (codigoFaixaAprovacao > 0) Then
                    .Where.NumFaixaAp_fApDep.UseParameter = False
                End If

                .Where.NumEstAp_fApDep.UseParameter = False

                ' Rows come out grouped by range and then by Sequencia_fApDep, which gives the
                ' order of the approval steps inside each range.
                .Query.AddOrderBy(.ColumnNames.NumEstAp_fApDep, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.NumFaixaAp_fApDep, WhereParameter.Dir.ASC)
                .Query.AddOrderBy(.ColumnNames.Sequencia_fApDep, WhereParameter.Dir.ASC)
                .Query.Load("AND")
            End With

            Return infoFaixaAprovDepartamento
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta a estrutura de aprovação por descrição do filtro
    ''' </summary>
    ''' <param name="descricaoEstrutura">Descricao para filtrar</param>
    ''' <returns>EstruturaAprovacao</returns>
    ''' <remarks></remarks>
    Public Function ConsultaEstruturaAprovacaoPorDescricaoEstrutura(descricaoEstrutura As String) As EstruturaAprovacao
        Dim infoEstruturaAprovacao As New EstruturaAprovacao
        Try
            With infoEstruturaAprovacao
                ' When the description is Nothing, empty or only spaces, the query is never run
                ' and the object is returned without being loaded.
                If Not IsNothing(descricaoEstrutura) AndAlso Not descricaoEstrutura.Trim = "" Then
                    descricaoEstrutura = descricaoEstrutura.ToUpper.Trim()
                    ' Both sides are trimmed and upper-cased, so the match ignores case and
                    ' surrounding spaces whatever the column collation. For example, input " obra
                    ' norte " matches a stored "Obra Norte".
                    .Query.AddWhereParemeter(WhereParameter.Conj.And, "LTRIM(RTRIM(upper(Descricao_EstAp)))", SqlDbType.VarChar, WhereParameter.Operand.Equal, descricaoEstrutura)
                    .Where.Descricao_EstAp.UseParameter = True
                    .Query.Load("AND")
                End If
            End With
            Return infoEstruturaAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "GravarEstruturaAprovacao"

    ''' <summary>
    ''' Valida se pode alterar a estrutura de aprovação
    ''' </summary>
    ''' <param name="codigoEstruturaAprovacao">Número da estrutura de aprovação</param>
    ''' <returns>Classe de resultado de execução</returns>
    ''' <remarks></remarks>
    Function ValidarSePodeAlterarEstruturaAprovacao(codigoEstruturaAprovacao As Short) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim infoAprovEmpresa As New AprovEmpresa
        Dim componenteEmpresa As New GerEmpresas
        Dim infoEmpresa As New Empresas
        Dim mensagem As String = String.Empty
        Try
            ' Any link row for the structure blocks the change. When none exists the result is
            ' successful and has no message.
            infoAprovEmpresa = ConsultarAprovacaoPorEstruturaAprovacao(codigoEstruturaAprovacao)
            If infoAprovEmpresa.DefaultView.EOF Then
                resultado.Sucesso = True
            Else
                mensagem = "Não foi possível concluir a operação, pois existe(m) empresa(s) vinculada(s) à esta estrutura de aprovação:" & vbCrLf &
                "Para alterar a faixa, remova o vínculo com a estrutura de aprovação na tela de controle de aprovações por departamento. " & vbCrLf & vbCrLf

                ' Each link adds two lines to the message: the company code with its description,
                ' looked up one company at a time through GerEmpresas, and the link type with its
                ' label.
                While Not infoAprovEmpresa.DefaultView.EOF
                    infoEmpresa = New Empresas
                    infoEmpresa = componenteEmpresa.ConsultarEmpresaChave(infoAprovEmpresa.Empresa_ApEmp)
                    mensagem = mensagem & "Empresa: " & infoAprovEmpresa.Empresa_ApEmp & " - " & infoEmpresa.Desc_emp & vbCrLf
                    ' For example, a link of company 3 with type 1 adds "Empresa: 3 -
                    ' <description>" and "Tipo de estrutura: 1 - Pedido de compra". A type not
                    ' handled by RetornarDescricaoTipoEstruturaAprov leaves the label empty.
                    mensagem = mensagem & "Tipo de estrutura: " & infoAprovEmpresa.Tipo_ApEmp & " - " & RetornarDescricaoTipoEstruturaAprov(infoAprovEmpresa.Tipo_ApEmp) & vbCrLf & vbCrLf
                    infoAprovEmpresa.DefaultView.MoveNext()
                End While

                resultado.AddMensagem(mensagem)
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function RetornarDescricaoTipoEstruturaAprov(tipoEstruturaAprov As Short) As String
        Dim descricaoTipoEstruturaAprov As String = ""

        ' The string cases are compared with the numeric code through implicit conversion, so code
        ' 1 matches "1". Codes 7, 8 and any code above 9 fall through and return the empty string.
        Select Case tipoEstruturaAprov
            Case "0"
                descricaoTipoEstruturaAprov = "Contrato de serviço ou material"
            Case "1"
                descricaoTipoEstruturaAprov = "Pedido de compra"
            Case "2"
                descricaoTipoEstruturaAprov = "Controle de medições"
            Case "3"
                descricaoTipoEstruturaAprov = "Simulação de compra"
            Case "4"
                descricaoTipoEstruturaAprov = "Planejamento"
            Case "5"
                descricaoTipoEstruturaAprov = "Confirmação de cotação"
            Case "6"
                descricaoTipoEstruturaAprov = "Pedido extrapolado"
            Case "9"
                descricaoTipoEstruturaAprov = "Emissão de pagamentos"
        End Select

        Return descricaoTipoEstruturaAprov
    End Function

    ''' <summary>
    ''' Insere estrutura de aprovação
    ''' </summary>
    ''' <param name="infoEstruturaAprovacao">Informações da estrutura de aprovação</param>
    ''' <param name="codigoEstruturaAprovacao">Código da estrutura de aprovação</param>
    ''' <remarks></remarks>
    Private Sub InserirEstruturaAprovacao(infoEstruturaAprovacao As EstruturaAprovacaoInfo, ByRef codigoEstruturaAprovacao As Short)
        Try
            Using compEstrutualAprovacao As New EstruturaAprovacao
                ' Insert returns the key it assigned, and the ByRef parameter hands it back. This
                ' is how GravarEstruturaAprovacao learns the number it stamps on the new ranges
                ' and department rows.
                codigoEstruturaAprovacao = compEstrutualAprovacao.Insert(infoEstruturaAprovacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera estrutura de aprovação
    ''' </summary>
    ''' <param name="infoEstruturaAprovacao">Informações da estrutura de aprovação</param>
    ''' <remarks></remarks>
    Private Sub AlterarEstruturaAprovacao(infoEstruturaAprovacao As EstruturaAprovacaoInfo)
        Try
            Using compEstrutualAprovacao As New EstruturaAprovacao
                compEstrutualAprovacao.Alter(infoEstruturaAprovacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Validar a estrutura de aprovação
    ''' </summary>
    ''' <param name="infoEstruturaAprovacao">Informações da estrutura de aprovação</param>
    ''' <param name="usuarioLogado">Usuário logado</param>
    ''' <param name="inclusao">Se é inclusão ou alteração</param>
    ''' <returns>Classe de resultado de execução</returns>
    ''' <remarks></remarks>
    Function ValidarEstruturaAprovacao(infoEstruturaAprovacao As EstruturaAprovacaoInfo, usuarioLogado As String, inclusao As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validacaoPermissao As New ValidadePermissao
        Dim componentePermissao As New GerPermissoes
        Try
            resultado.Sucesso = False
            ' The permission right depends on the flag: Inclusao for a new structure and Alteracao
            ' for an edit, both on "OBAPROVACAODEPTO". Permission is checked before the
            ' description, and the first failure returns with a single message.
            validacaoPermissao = componentePermissao.UsuarioPossuiPermissao(usuarioLogado, "OBAPROVACAODEPTO", IIf(inclusao, EnumPermissaoUAU.Inclusao, EnumPermissaoUAU.Alteracao))
            If Not validacaoPermissao.TemPermissao Then
                resultado.AddMensagem(validacaoPermissao.MensValidacao)
                resultado.Sucesso = False
                Return resultado
            End If
            ' In Visual Basic, a Nothing string compares equal to "", so a missing description is
            ' rejected too. A description made only of spaces passes this check.
            If infoEstruturaAprovacao.Descricao_EstAp = "" Then
                resultado.AddMensagem("É obrigatório informar a descrição da estrutura de aprovação!")
                resultado.Sucesso = False
                Return resultado
            End If
            resultado.Sucesso = True
        Catch ex As Exception
            Throw
        End Try
        Return resultado
    End Function

    ''' <summary>
    ''' Grava a estrutura de aprovação
    ''' </summary>
    ''' <param name="infoEstruturaAprovacao">Informações da estrutura de aprovação</param>
    ''' <param name="infoFaixaAprovacao">Vetor com informações da estrutura de aprovação</param>
    ''' <param name="infoFaixaAprovDepartamento">Vetor com informações do departamento e cargo da estrutura de aprovação</param>
    ''' <param name="usuarioLogado">Usuário logado</param>
    ''' <param name="inclusao">Se é inclusão ou alteração</param>
    ''' <param name="codigoEstruturaAprovacao">Código da estrutura de aprovação</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Function GravarEstruturaAprovacao(infoEstruturaAprovacao As EstruturaAprovacaoInfo, infoFaixaAprovacao As Object,
                                      infoFaixaAprovDepartamento As Object, usuarioLogado As String, inclusao As Boolean, ByRef codigoEstruturaAprovacao As Short) As ResultadoExecucao
        Dim info As New EstruturaAprovacao
        Dim infoEstruturaAprovacaoAntes As New EstruturaAprovacaoInfo
        Dim resultado As New ResultadoExecucao
        Dim ctx As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim valorTipoAlterado As Boolean
        Dim linha As Integer

        Try
            resultado.Sucesso = False
            ' The transaction opens before validation. If validation fails, nothing is written,
            ' the empty transaction is committed and the failure result is returned.
            ctx.BeginTransaction()
            resultado = ValidarEstruturaAprovacao(infoEstruturaAprovacao, usuarioLogado, inclusao)
            If resultado.Sucesso Then
                If inclusao Then
                    infoEstruturaAprovacao.QuemCad_EstAp = usuarioLogado
                    ' Date.Now.Date keeps only the day, with the time set to midnight. The same
                    ' rule applies to DataAlt_EstAp on alteration.
                    infoEstruturaAprovacao.DataCad_EstAp = Date.Now.Date
                    InserirEstruturaAprovacao(infoEstruturaAprovacao, codigoEstruturaAprovacao)
                Else
                    ' Alteração
                    codigoEstruturaAprovacao = infoEstruturaAprovacao.Num_EstAp
                    ' The stored row is loaded so that Anexos, creator and creation date carry
                    ' over from the database whatever the caller sent. Anexos is only copied when
                    ' the stored value is not null.
                    info.LoadByPrimaryKey(infoEstruturaAprovacao.Num_EstAp)
                    infoEstruturaAprovacaoAntes = info.GetInfoData
                    If Not infoEstruturaAprovacaoAntes.IsColumnNull(infoEstruturaAprovacaoAntes.ColumnNames().Anexos_EstAp) Then
                        infoEstruturaAprovacao.Anexos_EstAp = infoEstruturaAprovacaoAntes.Anexos_EstAp
                    End If
                    infoEstruturaAprovacao.QuemCad_EstAp = infoEstruturaAprovacaoAntes.QuemCad_EstAp
                    infoEstruturaAprovacao.DataCad_EstAp = infoEstruturaAprovacaoAntes.DataCad_EstAp
                    infoEstruturaAprovacao.UsrAlt_EstAp = usuarioLogado
                    infoEstruturaAprovacao.DataAlt_EstAp = Date.Now.Date
                    ' This must run before AlterarEstruturaAprovacao, because it compares the new
                    ' ValidaPor_EstAp with the stored one. After the alter, both values would be
                    ' equal and no change comment would be written.
                    valorTipoAlterado = VerificarAlteracaoTipoEstrutura(infoEstruturaAprovacao.Num_EstAp, infoEstruturaAprovacao.ValidaPor_EstAp)
                    AlterarEstruturaAprovacao(infoEstruturaAprovacao)
                    ' Department rows are removed before the ranges they carry in
                    ' NumFaixaAp_fApDep. This is the same order ExcluirEstruturaAprovacao uses.
                    ' The re-inserts below then rebuild both sets from the arrays.
                    ExcluirFaixaDepartamento(codigoEstruturaAprovacao)
                    ExcluirFaixaAprovacao(codigoEstruturaAprovacao)

                    If valorTipoAlterado = True Then
                        GravarAnexoAlteracaoTipoEstrutura(usuarioLogado, infoEstruturaAprovacao.Num_EstAp, infoEstruturaAprovacao.ValidaPor_EstAp)
                    End If

                End If

                ' The arrays arrive as Object and are accessed late-bound, so they must be real
                ' arrays. An empty array has GetUpperBound(0) = -1 and the loop does not run; on
                ' alteration that leaves the structure with no ranges. Each row is stamped with
                ' the structure number, and True makes it an insert.
                For linha = 0 To infoFaixaAprovacao.GetUpperBound(0)
                    infoFaixaAprovacao(linha).NumEstAp_faixaAp = codigoEstruturaAprovacao
                    GravarFaixaAprovacao(infoFaixaAprovacao(linha), True)

                Next linha

                For linha = 0 To infoFaixaAprovDepartamento.GetUpperBound(0)
                    infoFaixaAprovDepartamento(linha).NumEstAp_fApDep = codigoEstruturaAprovacao
                    GravarFaixaDepartamento(infoFaixaAprovDepartamento(linha), True)
                Next linha
            End If
            ctx.CommitTransaction()
            Return resultado

        Catch ex As Exception
            ' Any failure in validation, header, deletions, ranges or department rows rolls the
            ' transaction back before the exception is rethrown.
            ctx.RollbackTransaction()
            Throw ex
        End Try
    End Function

    Public Sub GravarAnexoAlteracaoTipoEstrutura(usuario As String, numeroEstruturaAprov As Short, tipoEst As EnumTipoEstrutura)
        Dim anexos As New GerAnexo
        Dim strComentario As New Text.StringBuilder
        Dim chaveGrupo As String
        Dim valorTipoEstruturaAprov As String
        Dim valorTipoEstruturaAprovAtual As String
        Try

            ' Only two types exist, so the previous type is taken as the opposite of the new one
            ' rather than read back. For example, tipoEst = valor writes "Tipo atual: Valor" and
            ' "Tipo anterior: Quantidade". The variable named ...Atual holds the text written as
            ' "Tipo anterior".
            valorTipoEstruturaAprov = IIf(tipoEst.Equals(EnumTipoEstrutura.valor), "Valor", "Quantidade")
            valorTipoEstruturaAprovAtual = IIf(valorTipoEstruturaAprov.Equals("Valor"), "Quantidade", "Valor")

            strComentario.AppendLine("Alteração do tipo de estrutura de aprovação")
            strComentario.AppendLine(String.Format("Número estrutura aprovação: {0}", numeroEstruturaAprov))
            strComentario.AppendLine(String.Format("Tipo atual: {0}", valorTipoEstruturaAprov))
            strComentario.AppendLine(String.Format("Tipo anterior: {0}", valorTipoEstruturaAprovAtual))

            ' The group key joins a fixed prefix and the number, then is upper-cased. Structure 12
            ' gives "ESTRUTURAAPROV 12", so every change comment for a structure shares one group.
            chaveGrupo = "ESTRUTURAAPROV " & numeroEstruturaAprov

            ' The comment is recorded as internal, timestamped with Date.Now and attributed to the
            ' given user, with group as its selection type. The same upper-cased key is then
            ' passed to AtualizarVinculos for comment attachments.
            anexos.InserirComentario(GerAnexo.TipoComentario.Interna, UCase(chaveGrupo),
                                   strComentario.ToString(), Date.Now, usuario, Nothing, Nothing,
                                   GerAnexo.TipoSelecaoComentario.Grupo, Nothing)

            anexos.AtualizarVinculos(GerAnexo.TipoAnexo.Comentario, UCase(chaveGrupo), 0, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Function VerificarAlteracaoTipoEstrutura(numeroEstrutura As Integer, tipoEst As Byte) As Boolean
        Dim tipoEstrutura As New EstruturaAprovacao
        Dim alterou As Boolean
        Try
            ' If no row exists for the number, alterou keeps its default of False. If a row
            ' exists, the result is True only when the stored ValidaPor_EstAp differs from
            ' tipoEst: stored 0 and new 1 give True.
            tipoEstrutura = ConsultarEstruturaAprovacao(numeroEstrutura)
            If tipoEstrutura.RowCount > 0 Then
                alterou = Not (tipoEstrutura.ValidaPor_EstAp = tipoEst)
            End If

            Return alterou
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Validar a estrutura de aprovação
    ''' </summary>
    ''' <param name="codigoEstruturaAprovacao">Código da estrutura de aprovação</param>
    ''' <param name="usuarioLogado">Usuário logado</param>
    ''' <returns>Classe de resultado de execução</returns>
    ''' <remarks></remarks>
    Private Function ValidarEstruturaAprovacao(codigoEstruturaAprovacao As Short, usuarioLogado As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim validacaoPermissao As New ValidadePermissao
        Dim componentePermissao As New GerPermissoes
        Dim infoAprovEmpresa As New AprovEmpresa
        Try
            resultado.Sucesso = True
            ' This overload gates deletion. It checks the Exclusao right first, and only when the
            ' right is granted does it look for company links; any link row fails the result with
            ' a fixed message.
            validacaoPermissao = componentePermissao.UsuarioPossuiPermissao(usuarioLogado, "OBAPROVACAODEPTO", EnumPermissaoUAU.Exclusao)
            If validacaoPermissao.TemPermissao Then
                infoAprovEmpresa = ConsultarAprovacaoPorEstruturaAprovacao(codigoEstruturaAprovacao)
                If infoAprovEmpresa.RowCount > 0 Then
                    resultado.AddMensagem("Não foi possível concluir a operação, pois existe empresa vinculada a esta estrutura de aprovação.")
                    resultado.Sucesso = False
                End If
            Else
                resultado.AddMensagem(validacaoPermissao.MensValidacao)
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ExcluirEstruturaAprovacao(codigoEstruturaAprovacao As Short, usuarioLogado As String) As ResultadoExecucao
        Dim infoEstruturaAprovacao As New EstruturaAprovacao
        Dim infoAprovEmpresa As New AprovEmpresa
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = False
            ' The value set just before is replaced by the validation result. The deletes run only
            ' when the user has the right and no company link exists.
            resultado = ValidarEstruturaAprovacao(codigoEstruturaAprovacao, usuarioLogado)
            If resultado.Sucesso Then
                ' Department rows, then ranges, then the structure row are deleted, so children
                ' always go before the row they belong to.
                ExcluirFaixaDepartamento(codigoEstruturaAprovacao)
                ExcluirFaixaAprovacao(codigoEstruturaAprovacao)
                infoEstruturaAprovacao.Delete(codigoEstruturaAprovacao)
            End If
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "FaixaAprovacao"

    ''' <summary>
    ''' Insere uma faixa de aprovação
    ''' </summary>
    ''' <param name="infoFaixaAprovacao">Informações da faixa de aprovação</param>
    ''' <remarks></remarks>
    Private Sub InserirFaixaAprovacao(infoFaixaAprovacao As FaixaAprovacaoInfo)
        Try
            Using infoFaixa As New FaixaAprovacao
                infoFaixa.Insert(infoFaixaAprovacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera a faixa de aprovação
    ''' </summary>
    ''' <param name="infoFaixaAprovacao">Informações da faixa de aprovação</param>
    ''' <remarks></remarks>
    Private Sub AlterarFaixaAprovacao(infoFaixaAprovacao As FaixaAprovacaoInfo)
        Try
            Using infoFaixa As New FaixaAprovacao
                infoFaixa.Alter(infoFaixaAprovacao)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava uma faixa de aprovação
    ''' </summary>
    ''' <param name="infoFaixaAprovacao">Informações de faixa de aprovação</param>
    ''' <param name="inclusao">Se é inclusação ou alterações</param>
    ''' <remarks></remarks>
    Private Sub GravarFaixaAprovacao(infoFaixaAprovacao As FaixaAprovacaoInfo, inclusao As Boolean)
        Dim infoFaixaAprovacaoGravada As New FaixaAprovacao
        Dim incInclusao As Boolean = False
        Try
            ' The lookup uses the composite key (structure, range) and decides the non-insert
            ' path. When inclusao is True the row is inserted whether or not one already exists.
            ' Otherwise an existing row is altered, and a missing one goes to
            ' ExcluirFaixaAprovacao with the same key.
            infoFaixaAprovacaoGravada.LoadByPrimaryKey(infoFaixaAprovacao.NumEstAp_faixaAp, infoFaixaAprovacao.Num_FaixaAp)
            If infoFaixaAprovacaoGravada.RowCount = 0 Then
                incInclusao = True
            End If
            If inclusao Then
                InserirFaixaAprovacao(infoFaixaAprovacao)
            Else
                If incInclusao Then
                    ExcluirFaixaAprovacao(infoFaixaAprovacao)
                Else
                    AlterarFaixaAprovacao(infoFaixaAprovacao)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exclui uma faixa de aprovação
    ''' </summary>
    ''' <param name="infoFaixaAprovacao">Informações da faixa de aprovação</param>
    ''' <remarks></remarks>
    Private Sub ExcluirFaixaAprovacao(infoFaixaAprovacao As FaixaAprovacaoInfo)
        Dim infoFaixaAprovacaoGravada As New FaixaAprovacao
        Try
            ' Deletes one range by its composite key of structure number and range number.
            infoFaixaAprovacaoGravada.Delete(infoFaixaAprovacao.NumEstAp_faixaAp, infoFaixaAprovacao.Num_FaixaAp)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exclui uma estrutura de aprovação
    ''' </summary>
    ''' <param name="codigoEstruturaAprovacao">Código da estrutura de aprovação</param>
    ''' <remarks></remarks>
    Private Sub ExcluirFaixaAprovacao(codigoEstruturaAprovacao As Short)
        Dim infoFaixaAprovacaoGravada As New FaixaAprovacao
        Try
            Dim sql As String
            ' A single statement removes every range of the structure, built from the object's
            ' QuerySource. For structure 7 the filter reads "WHERE NumEstAp_faixaAp = 7". The
            ' Short parameter keeps the appended value numeric.
            sql = "DELETE " & infoFaixaAprovacaoGravada.QuerySource
            sql &= " WHERE NumEstAp_faixaAp = " & codigoEstruturaAprovacao

            infoFaixaAprovacaoGravada.ExecuteSql(sql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "FaixaAprovDepartamento"

    ''' <summary>
    ''' Insere uma faixa de aprovação
    ''' </summary>
    ''' <param name="infoFaixaAprovDepartamento">Informações da faixa de aprovação</param>
    ''' <remarks></remarks>
    Private Sub InserirFaixaDepartamento(infoFaixaAprovDepartamento As FaixaAprovDepartamentoInfo)
        Try
            Using infoFaixa As New FaixaAprovDepartamento
                infoFaixa.Insert(infoFaixaAprovDepartamento)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Altera a faixa de aprovação
    ''' </summary>
    ''' <param name="infoFaixaAprovDepartamento">Informações da faixa de aprovação</param>
    ''' <remarks></remarks>
    Private Sub AlterarFaixaDepartamento(infoFaixaAprovDepartamento As FaixaAprovDepartamentoInfo)
        Try
            Using infoFaixa As New FaixaAprovDepartamento
                infoFaixa.Alter(infoFaixaAprovDepartamento)
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Grava uma faixa de aprovação
    ''' </summary>
    ''' <param name="infoFaixaAprovDepartamento">Informações de faixa de aprovação</param>
    ''' <param name="inclusao">Se é inclusação ou alterações</param>
    ''' <remarks></remarks>
    Private Sub GravarFaixaDepartamento(infoFaixaAprovDepartamento As FaixaAprovDepartamentoInfo, inclusao As Boolean)
        Dim infoFaixaAprovDepartamentoGravada As New FaixaAprovDepartamento
        Try
            ' Inserts whatever inclusao holds. On alteration, GravarEstruturaAprovacao deletes the
            ' structure's department rows beforehand, so each row is inserted fresh.
            InserirFaixaDepartamento(infoFaixaAprovDepartamento)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exclui uma faixa de aprovação
    ''' </summary>
    ''' <param name="infoFaixaAprovDepartamento">Informações da faixa de aprovação</param>
    ''' <remarks></remarks>
    Private Sub ExcluirFaixaDepartamento(infoFaixaAprovDepartamento As FaixaAprovDepartamentoInfo)
        Dim infoFaixaAprovDepartamentoGravada As New FaixaAprovDepartamento
        Try
            ' The key has four parts, in this order: cargo, department, structure, range. Only the
            ' one matching row is targeted.
            infoFaixaAprovDepartamentoGravada.Delete(infoFaixaAprovDepartamento.CodCadCargos_fApDep, infoFaixaAprovDepartamento.CodCadDepartamentos_fApDep, infoFaixaAprovDepartamento.NumEstAp_fApDep, infoFaixaAprovDepartamento.NumFaixaAp_fApDep)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Exclui uma estrutura de aprovação
    ''' </summary>
    ''' <param name="numeroEstrutura">Número da estrutura de aprovação</param>
    ''' <remarks></remarks>
    Private Sub ExcluirFaixaDepartamento(numeroEstrutura As Short)
        Dim infoFaixaAprovacaoGravada As New FaixaAprovDepartamento
        Try
            Dim sql As String
            ' Same pattern as the range version: all department rows of the structure are removed
            ' at once. Structure 7 gives "WHERE NumEstAp_fApDep = 7".
            sql = "DELETE " & infoFaixaAprovacaoGravada.QuerySource
            sql &= " WHERE NumEstAp_fApDep = " & numeroEstrutura

            infoFaixaAprovacaoGravada.ExecuteSql(sql)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
