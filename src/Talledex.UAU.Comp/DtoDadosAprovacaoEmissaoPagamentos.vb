' Builds payment-issue approval structures, records approvals, computes how many approvals an
' installment needs, lists approving users and deletes approvals of installments not yet
' confirmed. The installment is identified by the inherited CodigoDaEmpresa plus codigoObra,
' NumeroProcesso and NumeroParcela. Methods that take a DtoAprovacao cast it to this class, so
' callers must pass an instance of it. Both structure listings walk a record set row by row and
' call RecuperarUsuarioDaAprovacao for each row. AprovarEmissaoPagamentoPorUsuario and
' ObterQuantidadeAprovacoesNecessariasEmissaoPagamento share the same rule for the required count:
' the value band count comes first, then the company/obra count, with a minimum of 1.
#Region "Imports"

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports System.Text

#End Region

''' <summary>
''' AutoDual makes COM generate a dual class interface from the public members, so adding, removing
''' or reordering public members changes what COM clients see.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)>
Public Class DtoDadosAprovacaoEmissaoPagamentos

    Inherits DtoAprovacao
    Implements IDisposable

#Region " Public Properties "

    ''' <summary>
    ''' Used with NumeroProcesso, NumeroParcela and the inherited CodigoDaEmpresa as the filter on
    ''' AprovEmissao rows (Obra_apv, NumProc_apv, NumParc_apv).
    ''' </summary>
    Public Property codigoObra As String
    Public Property NumeroProcesso As Integer
    Public Property NumeroParcela As Integer
    ''' <summary>
    ''' Selects the value band in ListarEstruturaDeAprovacaoPorFaixaValor and in the band count used
    ''' by AprovarEmissaoPagamentoPorUsuario.
    ''' </summary>
    Public Property ValorParcela As Double

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' Returns one DtoDepartamento per department row of the company's approval structure, in the
    ''' order the rows come back. The approver on each entry is whoever already recorded an approval
    ''' for this installment and department, or empty if nobody has.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacao(dadosAprovacao As DtoDadosAprovacaoEmissaoPagamentos,
                                                EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)

        Dim listaDepartamentosPorEstrutura As New List(Of DtoDepartamento)

        ' The loop reads the current row before its first MoveNext, so it relies on the returned
        ' set being positioned at its first row.
        Dim aprovEmpDepartamento As AprovEmpDepartamento =
                ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData)

        ' The index itself is unused; RowCount only sets the number of passes, and a set with zero
        ' rows gives an empty list.
        For index = 1 To aprovEmpDepartamento.RowCount

            Dim departamento As New DtoDepartamento

            With departamento
                .OrdemAprovacao = CInt(aprovEmpDepartamento.GetColumn(AprovEmpDepartamento.ColumnNames.Sequencia_ApEmpDep))
                .CodigoDepartamento = CStr(aprovEmpDepartamento.GetColumn(AprovEmpDepartamento.ColumnNames.CodDep_ApEmpDep))
                .CodigoEmpresa = CShort(aprovEmpDepartamento.GetColumn(AprovEmpDepartamento.ColumnNames.Empresa_ApEmpDep))
                .Departamento = CStr(aprovEmpDepartamento.GetColumn(AprovEmpDepartamento.ColumnNames.Descr_cad))
                ' ControlarSeq is read from the same EmpresaAprovacao row on every pass, so all
                ' entries in the list share one IsSequencia value.
                .IsSequencia = CBool(EmpresaAprovacao.GetColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp))

                ' Filters by department only, with no cargo code, so a recorded approval under any
                ' cargo in that department matches.
                Dim usuarioAprovacao = RecuperarUsuarioDaAprovacao(dadosAprovacao,
                                                                       departamento.CodigoDepartamento)

                ' Counts earlier entries whose approver equals this one, ignoring case through
                ' UCase; the Select is an identity projection and does not change the count.
                Dim VerificaExisteNaColecao = listaDepartamentosPorEstrutura.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)).
                    Select(Function(u As DtoDepartamento)
                               Return u
                           End Function).ToList.Count()

                ' Without sequence control, a user already shown on an earlier department is
                ' blanked on later ones. Example: departments A and B both approved by "joao" with
                ' IsSequencia False gives A = "joao", B = "". With IsSequencia True both keep
                ' "joao". An empty approver stays empty either way.
                .UsuarioAprovacao = If(VerificaExisteNaColecao > 0 And Not .IsSequencia, String.Empty, usuarioAprovacao)

            End With

            ' The entry is added only after its duplicate check, so each check sees just the
            ' earlier rows.
            listaDepartamentosPorEstrutura.Add(departamento)

            aprovEmpDepartamento.MoveNext()
        Next

        Return listaDepartamentosPorEstrutura

    End Function

    ''' <summary>
    ''' Loads AprovEmissao rows matching company, obra, process, installment and department, plus
    ''' cargo when one is given. It returns Quem_apv from the loaded entity, or an empty string when
    ''' nothing matched. Any dadosAprovacao that is not a DtoDadosAprovacaoEmissaoPagamentos makes
    ''' the CType casts throw InvalidCastException.
    ''' </summary>
    Public Function RecuperarUsuarioDaAprovacao(dadosAprovacao As DtoAprovacao,
                                                codigoDepto As String, Optional codigoDoCargo As String = "") As String

        Dim usuarioAprovacao As String = String.Empty

        Dim aprovacaoEmissao As New AprovEmissao

        With aprovacaoEmissao
            .Where.Empresa_apv.Value = dadosAprovacao.CodigoDaEmpresa
            .Where.Obra_apv.Value = CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).codigoObra
            .Where.NumProc_apv.Value = CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).NumeroProcesso
            .Where.NumParc_apv.Value = CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).NumeroParcela
            .Where.CodDep_apv.Value = codigoDepto

            ' An empty cargo code adds no cargo condition, so approvals under every cargo of the
            ' department qualify.
            If codigoDoCargo <> "" Then
                .Where.CodCargo_apv.Value = codigoDoCargo
            End If

            ' The "AND" argument joins all the Where conditions set above with AND.
            .Query.Load("AND")

            If .RowCount > 0 Then
                usuarioAprovacao = .Quem_apv
            End If
        End With

        Return usuarioAprovacao

    End Function

    ''' <summary>
    ''' Works like ListarEstruturaDeAprovacao, but the rows come from the band structure chosen by
    ''' ValorParcela. Each row carries a cargo, and the approver lookup matches on both department
    ''' and cargo.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(dadosAprovacao As DtoDadosAprovacaoEmissaoPagamentos,
                                                            EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)

        Try
            Dim listaDepartamentosPorEstrutura As New List(Of DtoDepartamento)

            Dim FaixaAprovDepartamento As FaixaAprovDepartamento =
                ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, dadosAprovacao.ValorParcela)

            For index = 1 To FaixaAprovDepartamento.RowCount

                Dim departamento As New DtoDepartamento

                With departamento
                    ' The company code is read with AprovEmpresa's column name from the band
                    ' result set, so that set must expose a column with that name.
                    .CodigoEmpresa = CShort(FaixaAprovDepartamento.GetColumn(AprovEmpresa.ColumnNames.Empresa_ApEmp))
                    .OrdemAprovacao = CInt(FaixaAprovDepartamento.GetColumn(FaixaAprovDepartamento.ColumnNames.Sequencia_fApDep))
                    ' These literal names must match columns in the set returned by
                    ' ConsultarDepartamentoDeAprovacaoPorFaixaValor, since a name mismatch is not
                    ' caught at compile time.
                    .CodigoDepartamento = CStr(FaixaAprovDepartamento.GetColumn("CodigoDepartamento"))
                    .Departamento = CStr(FaixaAprovDepartamento.GetColumn("DescDepartamento"))
                    .CodigoCargo = CStr(FaixaAprovDepartamento.GetColumn("CodigoCargo"))
                    .DescricaoCargo = CStr(FaixaAprovDepartamento.GetColumn("DescCargo"))
                    .IsSequencia = CBool(EmpresaAprovacao.GetColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp))

                    ' Passing the cargo lets two entries for the same department but different
                    ' cargos resolve to different approvers.
                    Dim usuarioAprovacao = RecuperarUsuarioDaAprovacao(dadosAprovacao,
                                                                       .CodigoDepartamento,
                                                                       .CodigoCargo)

                    Dim VerificaExisteNaColecao = listaDepartamentosPorEstrutura.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)).
                    Select(Function(u As DtoDepartamento)
                               Return u
                           End Function).ToList.Count()

                    ' Same duplicate rule as the non-band listing: a repeated user is blanked only
                    ' when sequence control is off.
                    .UsuarioAprovacao = If(VerificaExisteNaColecao > 0 And Not .IsSequencia, String.Empty, usuarioAprovacao)

                End With

                listaDepartamentosPorEstrutura.Add(departamento)

                FaixaAprovDepartamento.MoveNext()

            Next

            Return listaDepartamentosPorEstrutura

        Catch ex As Exception
            ' Rethrows with Throw, which keeps the original stack trace; the Try adds no handling
            ' of its own.
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Inserts the logged user's approvals for one installment, one row per entry of
    ''' InfoAprovacoes, until the required count is met. It returns Sucesso False with a message
    ''' when the user already has a row. Otherwise it returns Sucesso True, and the ByRef
    ''' flagSimAprovada tells whether the required count was reached.
    ''' </summary>
    Public Function AprovarEmissaoPagamentoPorUsuario(dadosAprovacao As DtoAprovacao,
                                                      InfoAprovacoes As Object,
                                                      ByRef flagSimAprovada As Boolean) As ResultadoExecucao

        Try
            Dim gerAprovacao As New GerAprovacao
            Dim GerProcessoPagamento As New GerProcessoPagamento
            Dim AprovEmissao As New AprovEmissao
            Dim AprovacaoSimulacaoConfInfo As New AprovacaoSimulacaoConfInfo
            Dim AprovEmissaoInfo As New AprovEmissaoInfo

            Dim ResultadoExecucao As New ResultadoExecucao

            Dim numeroAprovacoesNecessarias As Integer = 0
            Dim numeroDeAprovacoesRealizadas As Integer = 0
            Dim numeroDeAprovacoesPorFaixa As Integer = 0

            Dim index As Integer = 0

            ' Both outcomes default to negative, so the early return for a repeat approver reports
            ' failure and not approved.
            ResultadoExecucao.Sucesso = False
            flagSimAprovada = False

            ' The band count is checked first, and any nonzero result takes precedence over the
            ' company/obra setting.
            numeroDeAprovacoesPorFaixa =
                gerAprovacao.ConsultarNumeroDeAprovacaoPorFaixa(dadosAprovacao.CodigoDaEmpresa,
                                                                    CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).codigoObra,
                                                                    CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).ValorParcela,
                                                                    EnTipoAprovacaoDepto.EmissaoPagamentos)
            If numeroDeAprovacoesPorFaixa = 0 Then
                'Regra para estruturas que nao usam aprovacao por faixa ' Regra original 
                numeroAprovacoesNecessarias =
                    gerAprovacao.BuscarNumeroAprovacaoCadEmpresaObra(dadosAprovacao.CodigoDaEmpresa,
                                                                 CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).codigoObra,
                                                                 TipoAprovEmpPagamento,
                                                                 EnTipoAprovacaoDepto.EmissaoPagamentos)
                ' Clamps to a minimum of one approval. Example: a configured 0 or -1 becomes 1.
                If numeroAprovacoesNecessarias <= 0 Then
                    numeroAprovacoesNecessarias = 1
                End If
            Else
                'Regra para estruturas que usam aprovacao por faixa
                numeroAprovacoesNecessarias = numeroDeAprovacoesPorFaixa
            End If

            ' With Nothing as the user argument, the rows returned are counted below as approvals
            ' already given for the installment.
            AprovEmissao =
                GerProcessoPagamento.ConsultaAprovacaoProcessoPagamento(dadosAprovacao.CodigoDaEmpresa,
                                                   CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).codigoObra,
                                                   CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).NumeroProcesso,
                                                   CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).NumeroParcela,
                                                   Nothing)

            numeroDeAprovacoesRealizadas = 0

            ' Counts rows by walking DefaultView to EOF; an empty view leaves the count at 0.
            While Not AprovEmissao.DefaultView.EOF
                numeroDeAprovacoesRealizadas += 1
                AprovEmissao.DefaultView.MoveNext()
            End While

            ' The second query passes the logged user; a non-empty result means this user already
            ' approved.
            AprovEmissao =
                GerProcessoPagamento.ConsultaAprovacaoProcessoPagamento(dadosAprovacao.CodigoDaEmpresa,
                                       CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).codigoObra,
                                       CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).NumeroProcesso,
                                       CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).NumeroParcela,
                                       dadosAprovacao.UsuarioLogado)

            'Verifica se o usuario ja realizou aprovacao 
            If AprovEmissao.DefaultView.EOF = False Then
                ' Returns before any insert, leaving Sucesso and flagSimAprovada False, so a user
                ' contributes only in a call made before they have any row for the installment.
                ResultadoExecucao.AddMensagem("O(a) usuário(a) " + dadosAprovacao.UsuarioLogado + " já realizou a aprovação!")
                Return ResultadoExecucao
            End If

            ' InfoAprovacoes is late-bound. It must be a one-dimensional array whose elements
            ' expose CodCargo_apv, CodDep_apv and NumJusAprov_apv. An empty array has upper bound
            ' -1, so the loop is skipped.
            For index = 0 To InfoAprovacoes.GetUpperBound(0)

                ' The loop stops once the running count reaches the required count. With 3
                ' required, 1 already given and 4 entries in InfoAprovacoes, only 2 rows are
                ' inserted. The extra entries are never written.
                If numeroDeAprovacoesRealizadas >= numeroAprovacoesNecessarias Then
                    Exit For
                End If

                ' A new info object per entry keeps fields left unset for a blank code from
                ' inheriting the previous entry's value.
                AprovEmissaoInfo = New AprovEmissaoInfo()
                With AprovEmissaoInfo

                    .Empresa_apv = dadosAprovacao.CodigoDaEmpresa
                    .Obra_apv = CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).codigoObra
                    .NumProc_apv = CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).NumeroProcesso
                    .NumParc_apv = CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).NumeroParcela
                    .Quem_apv = CType(dadosAprovacao, DtoDadosAprovacaoEmissaoPagamentos).UsuarioLogado
                    .DataAprov_apv = DateTime.Now

                    ' Blank codes and a zero justification number are simply not assigned, so the
                    ' info object keeps its own defaults for them.
                    If InfoAprovacoes(index).CodCargo_apv <> "" Then
                        .CodCargo_apv = InfoAprovacoes(index).CodCargo_apv
                    End If

                    If InfoAprovacoes(index).CodDep_apv <> "" Then
                        .CodDep_apv = InfoAprovacoes(index).CodDep_apv
                    End If

                    If InfoAprovacoes(index).NumJusAprov_apv <> 0 Then
                        .NumJusAprov_apv = InfoAprovacoes(index).NumJusAprov_apv
                    End If

                End With

                'Aprovacao 
                GerProcessoPagamento.InserirAprovacao(AprovEmissaoInfo)

                ' Every inserted row counts toward the total. Example: 2 required, 0 given and 2
                ' entries insert both rows, reaching 2.
                numeroDeAprovacoesRealizadas += 1

            Next

            ' When entries run out first the flag stays False, yet Sucesso is still True. Example:
            ' 3 required, 0 given and 1 entry insert one row and leave the flag False.
            If numeroDeAprovacoesRealizadas >= numeroAprovacoesNecessarias Then
                flagSimAprovada = True
            End If

            ResultadoExecucao.Sucesso = True

            Return ResultadoExecucao

        Catch ex As Exception

            Throw ex

        End Try

    End Function

    ''' <summary>
    ''' Applies the same required-count rule as AprovarEmissaoPagamentoPorUsuario, but passes the
    ''' caller's tipo to both lookups instead of a fixed EmissaoPagamentos. Changing the rule in one
    ''' method without the other makes them disagree.
    ''' </summary>
    Public Function ObterQuantidadeAprovacoesNecessariasEmissaoPagamento(empresa As Integer,
                                                                         obra As String,
                                                                         valorParcela As Double,
                                                                         tipo As EnTipoAprovacaoDepto) As Integer

        Dim gerAprovacao As New GerAprovacao
        Dim numeroAprovacoesNecessarias As Integer = 0
        Dim numeroDeAprovacoesPorFaixa As Integer = 0

        numeroDeAprovacoesPorFaixa =
        gerAprovacao.ConsultarNumeroDeAprovacaoPorFaixa(empresa,
                                                        obra,
                                                        valorParcela,
                                                        tipo)
        If numeroDeAprovacoesPorFaixa = 0 Then
            'Regra para estruturas que nao usam aprovacao por faixa ' Regra original 
            numeroAprovacoesNecessarias =
                gerAprovacao.BuscarNumeroAprovacaoCadEmpresaObra(empresa,
                                                                 obra,
                                                                 TipoAprovEmpPagamento,
                                                                 tipo)
            ' At least one approval is always required when no band applies.
            If numeroAprovacoesNecessarias <= 0 Then
                numeroAprovacoesNecessarias = 1
            End If
        Else
            'Regra para estruturas que usam aprovacao por faixa
            numeroAprovacoesNecessarias = numeroDeAprovacoesPorFaixa
        End If

        Return numeroAprovacoesNecessarias

    End Function

    ''' <summary>
    ''' Builds three SELECTs of active users (Status_usr 0) joined by UNION and loads them sorted by
    ''' name. Part one covers department structures without a band structure number. Part two covers
    ''' band structures, matched on the user's department and cargo. Part three returns every active
    ''' user when any company/obra in the list lacks an applicable type 9 AprovEmpresa row.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesPendentesEmissaoPagamentos(empresaObra As String) As Usuarios

        Dim usuarios As New Usuarios
        Dim aprovEmpresa As New AprovEmpresa
        Dim param As WhereParameter
        Dim sqlUnion As New StringBuilder
        ' Doubling single quotes lets the list be embedded inside a SQL string literal; all three
        ' parts use this escaped copy.
        Dim empresaObraSql As String = Replace(empresaObra, "'", "''")

        Try
            With usuarios

                ' Distinct removes duplicates within a part, and UNION also removes duplicates
                ' across parts.
                .Query.Distinct = True

                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Cod_cad)
                .Query.AddResultColumn(Usuarios.ColumnNames.Descr_cad)

                ' The join chain runs Usuarios to UsrLot by login, to AprovEmpDepartamento by
                ' department, to Departamentos, to AprovEmpresa by structure number, and to the
                ' EmpObras list by company.
                .Joins.Add(UsrLot.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(UsrLot.DefaultTableNameSql).Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul

                .Joins.Add(AprovEmpDepartamento.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(AprovEmpDepartamento.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(UsrLot.DefaultTableNameSql),
                    UsrLot.Parameters.Depto_ul) _
                    .JoinColumn = AprovEmpDepartamento.ColumnNames.CodDep_ApEmpDep

                .Joins.Add(Departamentos.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(Departamentos.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(AprovEmpDepartamento.DefaultTableNameSql),
                    AprovEmpDepartamento.Parameters.CodDep_ApEmpDep) _
                    .JoinColumn = Departamentos.ColumnNames.Cod_cad

                .Joins.Add(AprovEmpresa.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(AprovEmpresa.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(AprovEmpDepartamento.DefaultTableNameSql),
                    AprovEmpDepartamento.Parameters.Num_ApEmpDep) _
                    .JoinColumn = AprovEmpresa.ColumnNames.Num_ApEmp


                ' The function call is added as a derived table aliased EmpObras, and the next
                ' statement joins its Empresa column to AprovEmpresa's company.
                .Joins.Add("SELECT * FROM fn_ListEmpObr('" + empresaObraSql + "',',')", "EmpObras",
                           JoinParameter.enumJoinType.Inner, True)

                .Joins("EmpObras") _
                    .AddJoinCondition(.Joins(AprovEmpresa.DefaultTableNameSql),
                    AprovEmpresa.Parameters.Empresa_ApEmp) _
                    .JoinColumn = "Empresa"

                ' UseParameter False writes the value into the generated text, which matters
                ' because the SQL is later run as plain text through loadDefaultView.
                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                'Parametros aprovacao
                param = aprovEmpresa.Where.TearOff.Tipo_ApEmp
                param.UseParameter = False
                param.Operator = WhereParameter.Operand.Equal
                param.Value = EnTipoAprovacaoDepto.EmissaoPagamentos
                .Query.AddWhereParemeter(param)

                ' A NULL or 0 structure number picks non-band structures; part two requires a
                ' value greater than 0, so no AprovEmpresa row qualifies for both parts.
                .Query.AddWhereParemeter(WhereParameter.Conj.And_, "COALESCE(NumEstruturaAprovacao_ApEmp,0)", SqlDbType.Int,
                                         WhereParameter.Operand.Equal, 0)

                ' Each of the first two parts ends with "UNION", and part three has none, which
                ' closes the union.
                sqlUnion.AppendLine(.Query.GenerateSQL(WhereParameter.Conj.And_) + vbCrLf +
                                            ReplicarWhereClause.WhereClauseIsInEstruturaDeAprovacao("AprovEmpresa", "EmpObras", True) +
                                            vbCrLf +
                                            "UNION " + vbCrLf)

            End With

            ' A fresh entity keeps the first part's joins and filters out of the second.
            usuarios = New Usuarios

            With usuarios

                .Query.Distinct = True

                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Cod_cad)
                .Query.AddResultColumn(Usuarios.ColumnNames.Descr_cad)

                .Joins.Add(UsrLot.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(UsrLot.DefaultTableNameSql).Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul

                ' Two join conditions on the same table require both the department and the cargo
                ' of UsrLot to match the band row.
                .Joins.Add(FaixaAprovDepartamento.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(FaixaAprovDepartamento.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(UsrLot.DefaultTableNameSql),
                    UsrLot.Parameters.Depto_ul) _
                    .JoinColumn = FaixaAprovDepartamento.ColumnNames.CodCadDepartamentos_fApDep

                .Joins(FaixaAprovDepartamento.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(UsrLot.DefaultTableNameSql),
                    UsrLot.Parameters.Cargo_ul) _
                    .JoinColumn = FaixaAprovDepartamento.ColumnNames.CodCadCargos_fApDep

                .Joins.Add(Departamentos.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(Departamentos.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(FaixaAprovDepartamento.DefaultTableNameSql),
                    FaixaAprovDepartamento.Parameters.CodCadDepartamentos_fApDep) _
                    .JoinColumn = Departamentos.ColumnNames.Cod_cad

                ' The band is matched on both structure number and band number.
                .Joins.Add(FaixaAprovacao.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(FaixaAprovacao.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(FaixaAprovDepartamento.DefaultTableNameSql),
                    FaixaAprovDepartamento.Parameters.NumEstAp_fApDep) _
                    .JoinColumn = FaixaAprovacao.ColumnNames.NumEstAp_faixaAp

                .Joins(FaixaAprovacao.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(FaixaAprovDepartamento.DefaultTableNameSql),
                    FaixaAprovDepartamento.Parameters.NumFaixaAp_fApDep) _
                    .JoinColumn = FaixaAprovacao.ColumnNames.Num_FaixaAp

                .Joins.Add(AprovEmpresa.DefaultTableNameSql, JoinParameter.enumJoinType.Inner)
                .Joins(AprovEmpresa.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(FaixaAprovacao.DefaultTableNameSql),
                    FaixaAprovacao.Parameters.NumEstAp_faixaAp) _
                    .JoinColumn = AprovEmpresa.ColumnNames.NumEstruturaAprovacao_ApEmp

                .Joins.Add("SELECT * FROM fn_ListEmpObr('" + empresaObraSql + "',',')", "EmpObras",
                           JoinParameter.enumJoinType.Inner, True)

                .Joins("EmpObras") _
                    .AddJoinCondition(.Joins(AprovEmpresa.DefaultTableNameSql),
                    AprovEmpresa.Parameters.Empresa_ApEmp) _
                    .JoinColumn = "Empresa"

                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False


                'Parametros aprovacao
                param = aprovEmpresa.Where.TearOff.Tipo_ApEmp
                param.UseParameter = False
                param.Operator = WhereParameter.Operand.Equal
                param.Value = EnTipoAprovacaoDepto.EmissaoPagamentos
                .Query.AddWhereParemeter(param)

                ' The complement of part one: only structures with a band number greater than 0.
                param = aprovEmpresa.Where.TearOff.NumEstruturaAprovacao_ApEmp
                param.UseParameter = False
                param.Operator = WhereParameter.Operand.Greater
                param.Value = 0
                .Query.AddWhereParemeter(param)

                sqlUnion.AppendLine(vbCrLf + .Query.GenerateSQL(WhereParameter.Conj.And_) + vbCrLf +
                                            ReplicarWhereClause.WhereClauseIsInEstruturaDeAprovacao("AprovEmpresa", "EmpObras", True) +
                                            vbCrLf +
                                            "UNION " + vbCrLf)

            End With

            usuarios = New Usuarios

            With usuarios

                .Query.Distinct = True

                .Query.AddResultColumn(Usuarios.ColumnNames.Login_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Nome_usr)
                .Query.AddResultColumn(Usuarios.ColumnNames.Cod_cad)
                .Query.AddResultColumn(Usuarios.ColumnNames.Descr_cad)

                ' Left joins keep users with no UsrLot or department row, with Cod_cad and
                ' Descr_cad coming back null.
                .Joins.Add(UsrLot.DefaultTableNameSql, JoinParameter.enumJoinType.Left)
                .Joins(UsrLot.DefaultTableNameSql).Login_usr.JoinColumn = UsrLot.ColumnNames.User_ul

                .Joins.Add(Departamentos.DefaultTableNameSql, JoinParameter.enumJoinType.Left)
                .Joins(Departamentos.DefaultTableNameSql) _
                    .AddJoinCondition(.Joins(UsrLot.DefaultTableNameSql),
                    UsrLot.Parameters.Depto_ul) _
                    .JoinColumn = Departamentos.ColumnNames.Cod_cad

                .Where.Status_usr.Value = 0
                .Where.Status_usr.UseParameter = False

                ' The subquery counts list entries with no type 9 AprovEmpresa row, either for
                ' that obra or company-wide with a null obra when no obra-specific one exists.
                ' Example: pairs (1,'A') and (2,'B'), where only company 1 has a type 9 row for A,
                ' give a count of 1, so all active users are returned.
                sqlUnion.AppendLine(.Query.GenerateSQL(WhereParameter.Conj.And_) + vbCrLf +
                                    " AND (SELECT COUNT(1) " + vbCrLf +
                                    "                                      FROM (SELECT * FROM fn_ListEmpObr('" + empresaObraSql + "',',')) AS EmpresaObra " + vbCrLf +
                                    "                                      WHERE NOT EXISTS(SELECT NULL " + vbCrLf +
                                    "                                                         FROM AprovEmpresa " + vbCrLf +
                                    "                                                        WHERE Empresa_ApEmp = EmpresaObra.empresa" + vbCrLf +
                                    "                                                          AND ((AprovEmpresa.Obra_ApEmp = obra)" + vbCrLf +
                                    "                                                           OR (AprovEmpresa.Obra_ApEmp IS NULL" + vbCrLf +
                                    "                                                          AND NOT EXISTS(SELECT NULL" + vbCrLf +
                                    "                                                         FROM AprovEmpresa AS ap2" + vbCrLf +
                                    "								    	                WHERE ap2.Empresa_ApEmp = empresa" + vbCrLf +
                                    "										                  AND ap2.Obra_ApEmp = obra" + vbCrLf +
                                    "											              AND ap2.Tipo_ApEmp = 9))) " + vbCrLf +
                                    "                                                          AND Tipo_ApEmp = 9)) > 0 ")
            End With

            ' Wrapping the union in the derived table TAB lets ORDER BY Nome_usr sort the combined
            ' result, not just the last part.
            usuarios.loadDefaultView("SELECT * FROM(" + sqlUnion.ToString + ") AS TAB " +
                                     " ORDER BY Nome_usr")

            Return usuarios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists users who recorded an approval (Quem_apv) on any installment of the listed
    ''' company/obra pairs. Departamentos is left-joined through the department stored on the
    ''' approval, so Cod_cad can be null. A user who approved for several departments appears once
    ''' per distinct department.
    ''' </summary>
    Public Function ConsultarUsuariosAprovacoesEmissaoPagamentos(empresaObra As String) As Usuarios

        Dim usuarios As New Usuarios
        Dim sql As New StringBuilder

        Try

            sql.Append(" SELECT DISTINCT
                            [Login_usr]
                           ,[Nome_usr]
                           ,[Cod_cad]
                           ,[Descr_cad]
                          FROM Usuarios
                          INNER JOIN AprovEmissão AS [AprovacaoEmissao]
                            ON [Usuarios].[Login_usr] = [AprovacaoEmissao].[Quem_apv]
                          INNER JOIN [Parc_Proc] AS [Parc_Proc]
                            ON [AprovacaoEmissao].[Empresa_apv] = [Parc_Proc].[Empresa_proc]
                            AND [AprovacaoEmissao].[Obra_apv] = [Parc_Proc].[Obra_Proc] 
	                        AND [AprovacaoEmissao].[NumProc_apv] = [Parc_Proc].[Num_Proc] 
	                        AND [AprovacaoEmissao].[NumParc_apv] = [Parc_Proc].[NumParc_Proc]
                          LEFT JOIN [Departamentos] AS [Departamentos]
                            ON [AprovacaoEmissao].[CodDep_apv] = [Departamentos].[Cod_cad]
                          INNER JOIN (SELECT
                              *
                            FROM fn_ListEmpObr('" + Replace(empresaObra, "'", "''") + "', ',')) AS [EmpObras]
                            ON [Parc_Proc].[Empresa_proc] = [EmpObras].[Empresa]
                            AND [Parc_Proc].[Obra_Proc] = [EmpObras].[Obra]")

            ' The query text is run as built, with the only escaping being the doubled quotes in
            ' the list.
            usuarios.loadDefaultView(sql.ToString)

            Return usuarios

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes approvals of the company's installments with StatusParc_proc 1 and ConfEmissao_Proc
    ''' 0, skipping obras that have a type 9 AprovEmpresa row. The ByRef resultado must already
    ''' exist, and Sucesso is set only when the delete raises no exception.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(codigoEmpresa As Integer,
                                            ByRef resultado As ResultadoExecucao)

        Try
            Dim update As New SqlClientEntity
            Dim strSql As String = String.Empty

            strSql = String.Format(" DELETE FROM AprovEmissao
                      FROM AprovEmissao
	                        INNER JOIN Parc_Proc 
		                        ON Empresa_proc = Empresa_apv AND Obra_Proc = Obra_apv
		                        AND Num_Proc = NumProc_apv AND NumParc_Proc = NumParc_apv
                      WHERE Empresa_proc = {0}
	                      AND StatusParc_proc = 1
	                      AND ConfEmissao_Proc = 0
	                      AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = Empresa_proc  And ap2.Obra_ApEmp = Obra_Proc And ap2.Tipo_ApEmp = 9)",
                                                             codigoEmpresa)
            update.ExecuteSql(strSql)

            resultado.Sucesso = True

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the same kind of approval rows as ExcluirAprovacaoNaoConcluida for a single obra,
    ''' without the type 9 exclusion, and returns a new result instead of filling one.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa As Integer,
                                            codigoObra As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim update As New SqlClientEntity
            Dim strSql As String = String.Empty

            ' The obra goes between quotes with its own quotes doubled, while the company code,
            ' being an Integer, is formatted in unquoted.
            strSql = String.Format(" DELETE FROM AprovEmissao
                      FROM AprovEmissao
	                        INNER JOIN Parc_Proc 
		                        ON Empresa_proc = Empresa_apv AND Obra_Proc = Obra_apv
		                        AND Num_Proc = NumProc_apv AND NumParc_Proc = NumParc_apv
                      WHERE Empresa_proc = {0}
	                      AND Obra_Proc = '{1}'
	                      AND StatusParc_proc = 1
	                      AND ConfEmissao_Proc = 0 ",
                                                             codigoEmpresa, Replace(codigoObra, "'", "''"))
            update.ExecuteSql(strSql)

            resultado.Sucesso = True

            Return resultado

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

#Region "IDisposable Support"

    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para implementar corretamente o modelo descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere esse código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
