' Decides approval requirements for purchase orders and requisitions. One check stops the logged
' user from approving when they share a department with a user who already approved. The count
' functions look up an approval row for the obra first, then the obra's approval settings, then
' the company row, then a company configuration flag, and they run the over-budget (extrapolado)
' path before the normal path. The selected structure number and value go to
' ConsultarNumeroDeAprovacaoFaixaValorPorEstrutura, which returns the count of the matching value
' range. The last two functions reuse the same lookup order: one decides whether last-approval
' procedures are generated, and the other returns the AprovEmpresa that applies.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

Partial Public Class GerAprovacao
    Inherits DtoAprovacao

    ''' <summary>
    ''' Usario não pode compartilhar do mesmo departamento, que outro usário 
    ''' (Esta regra somente se aplica quando este usário aprovar um item)
    ''' </summary>
    ''' <param name="usuarioLogado"></param>
    ''' <param name="listaDepto"></param>
    ''' <param name="resultado"></param>
    ''' <remarks></remarks>
    Public Sub UsarioCompartilhaOsMesmosDepartamento(usuarioLogado As String, listaDepto As List(Of DtoDepartamento),
                                                     resultado As ResultadoExecucao)
        Try
            Dim db As New SqlClientEntity

            Dim usuarios As New Talledex.UAU.Repositorio.Usuarios

            Dim sql As String = String.Empty

            ' Sucesso starts True and only the row loop sets it to False. So an empty approver
            ' list or a query with no rows leaves it True. Messages are appended to whatever
            ' resultado already holds.
            resultado.Sucesso = True

            ' Only departments with a non-empty UsuarioAprovacao count. Duplicate approvers are
            ' kept, which only repeats a name inside the SQL IN list.
            Dim usuariosAprovantes = (From dpto In listaDepto
                                      Where dpto.UsuarioAprovacao <> String.Empty
                                      Select dpto.UsuarioAprovacao).ToList()

            ' With no approvers, no query runs and the result stays successful.
            If usuariosAprovantes.Count > 0 Then
                sql += String.Format("DECLARE @usuarioLogado AS VARCHAR(10) ")
                ' The login is inlined into the SQL text with single quotes doubled, the T-SQL
                ' escape, and is assigned to a VARCHAR(10) variable, so SQL Server keeps only its
                ' first 10 characters.
                sql += String.Format("SET @usuarioLogado = '{0}' ", Replace(usuarioLogado, "'", "''"))


                ' The derived table TABDepto lists every department of every approver. The outer
                ' query keeps the logged user's departments that match one, and GROUP BY makes
                ' each department/approver pair appear once. Example: the user is in departments 1
                ' and 2 and approver A is in 2 and 3, so the result is one row (2, A).
                sql += String.Format("SELECT Login_usr,TABDepto.User_ul,Cod_cad,Descr_cad ")
                sql += String.Format("FROM   Usuarios ")
                sql += String.Format("       INNER JOIN UsrLot ON  UsrLot.User_ul = Usuarios.Login_usr ")
                sql += String.Format("       INNER JOIN Departamentos ON  Departamentos.Cod_cad = UsrLot.Depto_ul ")
                sql += String.Format("       INNER JOIN ( ")
                sql += String.Format("                SELECT UsrLot.Depto_ul,UsrLot.User_ul ")
                sql += String.Format("                FROM   Usuarios ")
                sql += String.Format("                       INNER JOIN UsrLot ON  UsrLot.User_ul = Usuarios.Login_usr ")
                ' Joining with "','" inside the surrounding quotes yields a list like 'a','b',
                ' with each name's quotes doubled first.
                sql += String.Format("                WHERE  Usuarios.Login_usr IN ('{0}') ",
                                     String.Join("','", usuariosAprovantes.Select(Function(usuario) Replace(usuario, "'", "''"))))
                sql += String.Format("                ) AS TABDepto ON  UsrLot.Depto_ul = TABDepto.Depto_ul ")
                sql += String.Format("WHERE  Usuarios.Login_usr = @usuarioLogado ")
                sql += String.Format("GROUP BY Login_usr ,TABDepto.User_ul ,Cod_cad ,Descr_cad  ")

                Dim objRs As UAUADODB.Recordset = New UAUADODB.Recordset

                objRs = usuarios.LoadSqlRecordset(sql, Nothing, UAUADODB.CommandTypeEnum.adCmdText)

                ' The header message is added once, before the per-department lines.
                If objRs.RecordCount > 0 Then

                    resultado.AddMensagem(String.Format("O usuário {0} não pode compartilhar dos mesmos departamento que já realizaram aprovações:", usuarioLogado))

                End If

                Do While Not objRs.EOF

                    ' Each row adds one indented line with the department code, description and
                    ' approver, all upper-cased, and marks the result as failed.
                    resultado.AddMensagem(String.Format("   {0} - {1} - Usuário: {2}",
                                                        UCase(objRs.Fields("Cod_cad").Value),
                                                        UCase(objRs.Fields("Descr_cad").Value),
                                                        UCase(objRs.Fields("User_ul").Value)))

                    objRs.MoveNext()
                    resultado.Sucesso = False
                Loop

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Consulta número de aprovação de uma faixa informada, dentro de uma estrutura da empresa
    ''' </summary>
    ''' <param name="Empresa"></param>
    ''' <param name="ValorFaixa"></param>
    ''' <param name="TipoAprov"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarNumeroDeAprovacaoPorFaixaDeValor(Empresa As Integer, ValorFaixa As Double,
                                                              TipoAprov As Integer) As Integer
        Try
            Dim Aprov As New Talledex.UAU.Repositorio.AprovEmpresa
            Dim Fx As New Talledex.UAU.Repositorio.FaixaAprovacao

            ' A single query on AprovEmpresa, joined to FaixaAprovacao on
            ' NumEstruturaAprovacao_ApEmp = NumEstAp_faixaAp and filtered by company and approval
            ' type.
            With Aprov
                .Query.AddResultColumn("QtdeAprovacao_faixaAp")

                .Joins.Add("FaixaAprovacao", DAL.JoinParameter.enumJoinType.InnerJoin)
                .Joins("FaixaAprovacao").NumEstruturaAprovacao_ApEmp.JoinColumn = "NumEstAp_faixaAp"

                .Where.Empresa_ApEmp.Value = Empresa
                .Where.Tipo_ApEmp.Value = TipoAprov

                '>=
                Fx.Where.ValorInicial_faixaAp.Operator = WhereParameter.Operand.Maior_Igual
                ' Fx is never loaded. It only builds the two range parameters that are added to
                ' Aprov's query.
                Fx.Where.ValorInicial_faixaAp.Value = ValorFaixa
                .Query.AddWhereParemeter(Fx.Where.ValorInicial_faixaAp)
                '<=
                Fx.Where.ValorFinal_faixaAp.Operator = WhereParameter.Operand.Menor_Igual
                Fx.Where.ValorFinal_faixaAp.Value = ValorFaixa
                .Query.AddWhereParemeter(Fx.Where.ValorFinal_faixaAp)

                ' "AND" combines the company, type and both range conditions.
                .Query.Load("AND")

                ' Only the loaded row's QtdeAprovacao_faixaAp is read. With no matching
                ' configuration or range, the result is 0.
                If .RowCount > 0 Then
                    Return CInt(.GetColumn("QtdeAprovacao_faixaAp"))
                Else
                    Return 0
                End If

            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta número de aprovação de uma faixa informada, dentro de uma estrutura 
    ''' </summary>
    ''' <param name="numEstrutura"></param>
    ''' <param name="ValorFaixa"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarNumeroDeAprovacaoFaixaValorPorEstrutura(numEstrutura As Integer,
                                                                     ValorFaixa As Double) As Integer
        Try

            Dim Fx As New Talledex.UAU.Repositorio.FaixaAprovacao

            With Fx
                ' The same range test as the company-level lookup, but run directly on
                ' FaixaAprovacao for one structure number, with no company or type filter.
                .Where.NumEstAp_faixaAp.Value = numEstrutura
                '>=
                .Where.ValorInicial_faixaAp.Operator = WhereParameter.Operand.Maior_Igual
                .Where.ValorInicial_faixaAp.Value = ValorFaixa
                '<=
                .Where.ValorFinal_faixaAp.Operator = WhereParameter.Operand.Menor_Igual
                .Where.ValorFinal_faixaAp.Value = ValorFaixa
                .Query.Load("AND")
                ' 0 on no match is the same value the callers return when no approval applies.
                If .RowCount > 0 Then
                    Return Fx.QtdeAprovacao_faixaAp
                Else
                    Return 0
                End If
            End With

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta número de aprovação de uma faixa informada
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="precoItem"></param>
    ''' <param name="percExtrapolado"></param>
    ''' <param name="valorExtrapolado"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarNumeroDeAprovacaoPorFaixaPedido(empresa As Integer, obra As String, precoItem As Double,
                                                             percExtrapolado As Double, valorExtrapolado As Double) _
        As Integer
        ' numeroAprovacao defaults to 0, which is returned when neither path finds an approval
        ' row.
        Dim numeroAprovacao As Integer
        Dim aprovEmpresa As New AprovEmpresa
        Dim cfgUau As New GerConfiguracoesUAU()
        Dim cfgEmpresa As New ConfigEmpresas
        Dim objAprovObra As New ObraAprovacoes
        Try

            ' The over-budget path runs only for a positive percentage. Zero or negative goes
            ' straight to the normal order path.
            If percExtrapolado > 0 Then
                ' The obra's own PedidoExtrapolado row wins. The obra settings and then the
                ' company row are consulted only when it is missing.
                aprovEmpresa = ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.PedidoExtrapolado)

                If aprovEmpresa.RowCount = 0 Then
                    objAprovObra = objAprovObra.ConsultarObraAprovacoesPorChave(empresa, obra)

                    If objAprovObra.RowCount > 0 Then
                        ' A positive NumAprovItemExtrapolado_oa in the obra settings returns 0 at
                        ' once, skipping the company row and the normal order count.
                        If MetodosGerais.Dbl(objAprovObra.NumAprovItemExtrapolado_oa) > 0 Then
                            Return 0
                        End If
                    End If

                    aprovEmpresa = ConsultarAprovacaoEmpresa(empresa, EnTipoAprovacaoDepto.PedidoExtrapolado, "")
                End If

                If aprovEmpresa.RowCount > 0 Then
                    If aprovEmpresa.NumEstruturaAprovacao_ApEmp > 0 Then
                        Dim pecExtrapolado As Double

                        ' A structure with ValidaPor_EstAp = 0 is matched against
                        ' valorExtrapolado. Any other value uses percExtrapolado.
                        If DirectCast(ConsultarEstruturaDeValorAprovacaoPorChave(aprovEmpresa.NumEstruturaAprovacao_ApEmp),
                                      EstruturaAprovacao).ValidaPor_EstAp = 0 Then
                            pecExtrapolado = valorExtrapolado

                            ' A zero amount is looked up as 0.01. For example, a range 0.01–1000
                            ' then supplies the count instead of no range matching 0.
                            If pecExtrapolado = 0 Then
                                pecExtrapolado = 0.01
                            End If
                        Else
                            pecExtrapolado = percExtrapolado
                        End If

                        numeroAprovacao =
                            ConsultarNumeroDeAprovacaoFaixaValorPorEstrutura(aprovEmpresa.NumEstruturaAprovacao_ApEmp,
                                                                             pecExtrapolado)
                    Else
                        numeroAprovacao = 0
                    End If
                    ' Once an over-budget row exists, its count is final, even when it is 0
                    ' because the structure number is 0. The normal order count is never reached.
                    Return numeroAprovacao
                Else

                    ' With no over-budget row anywhere, a positive company flag
                    ' WAprovacaoPedidoExtrapolado returns 0. A missing or zero flag falls through
                    ' to the normal order approval.
                    cfgEmpresa = cfgUau.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoPedidoExtrapolado", 0)

                    If cfgEmpresa.RowCount > 0 Then
                        If CDbl(cfgEmpresa.Valor_cfg) > 0 Then
                            Return 0
                        End If
                    End If
                End If
            End If

            ' The normal order path uses the same obra, obra-settings and company order, with the
            ' PedidoCompra type.
            aprovEmpresa = ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.PedidoCompra)

            If aprovEmpresa.RowCount = 0 Then
                objAprovObra = objAprovObra.ConsultarObraAprovacoesPorChave(empresa, obra)

                If objAprovObra.RowCount > 0 Then
                    ' A positive NumAprovItemPedido_oa on the obra returns 0 without consulting
                    ' the company row.
                    If MetodosGerais.Dbl(objAprovObra.NumAprovItemPedido_oa) > 0 Then
                        Return 0
                    End If
                End If

                aprovEmpresa = ConsultarAprovacaoEmpresa(empresa, EnTipoAprovacaoDepto.PedidoCompra, "")
            End If

            If aprovEmpresa.RowCount > 0 Then
                If aprovEmpresa.NumEstruturaAprovacao_ApEmp > 0 Then
                    ' precoItem is ByVal, so replacing 0 with 0.01 only changes the lookup value,
                    ' not the caller's variable.
                    If precoItem = 0 Then
                        precoItem = 0.01
                    End If

                    numeroAprovacao =
                        ConsultarNumeroDeAprovacaoFaixaValorPorEstrutura(aprovEmpresa.NumEstruturaAprovacao_ApEmp,
                                                                         precoItem)
                Else
                    numeroAprovacao = 0
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
        ' Reached only from the normal path. The value is 0 when no row was found or the structure
        ' number is 0.
        Return numeroAprovacao
    End Function


    ''' <summary>
    ''' Consulta número de aprovação de uma faixa informada
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="precoItem"></param>
    ''' <param name="percExtrapolado"></param>
    ''' <param name="valorExtrapolado"></param>
    ''' <param name="pedido"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConsultarNumeroDeAprovacaoPorFaixaRequisicao(ByVal empresa As Integer, ByVal obra As String,
                                                                 ByVal precoItem As Double, ByVal percExtrapolado As Double,
                                                                 ByVal valorExtrapolado As Double, ByVal pedido As Integer) As Integer

        Dim numeroAprovacao As Integer
        Dim aprovEmpresa As New AprovEmpresa
        Dim cfgUau As New GerConfiguracoesUAU
        Dim cfgEmpresa As New ConfigEmpresas
        Dim objAprovObra As New ObraAprovacoes
        Try

            ' The over-budget block matches the order function. It still uses the
            ' PedidoExtrapolado types and the WAprovacaoPedidoExtrapolado flag, even for
            ' requisitions.
            If percExtrapolado > 0 Then
                aprovEmpresa = Me.ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.PedidoExtrapolado)

                If aprovEmpresa.RowCount = 0 Then

                    objAprovObra = objAprovObra.ConsultarObraAprovacoesPorChave(empresa, obra)

                    If objAprovObra.RowCount > 0 Then
                        If MetodosGerais.Dbl(objAprovObra.NumAprovItemExtrapolado_oa) > 0 Then
                            Return 0
                        End If
                    End If

                    aprovEmpresa = Me.ConsultarAprovacaoEmpresa(empresa, EnTipoAprovacaoDepto.PedidoExtrapolado, "")

                End If

                If aprovEmpresa.RowCount > 0 Then

                    If aprovEmpresa.NumEstruturaAprovacao_ApEmp > 0 Then

                        Dim pecExtrapolado As Double

                        If CType(Me.ConsultarEstruturaDeValorAprovacaoPorChave(aprovEmpresa.NumEstruturaAprovacao_ApEmp), EstruturaAprovacao).ValidaPor_EstAp = 0 Then

                            pecExtrapolado = valorExtrapolado

                            If pecExtrapolado = 0 Then
                                pecExtrapolado = 0.01
                            End If

                        Else
                            pecExtrapolado = percExtrapolado

                        End If

                        numeroAprovacao = Me.ConsultarNumeroDeAprovacaoFaixaValorPorEstrutura(aprovEmpresa.NumEstruturaAprovacao_ApEmp, pecExtrapolado)
                    Else
                        numeroAprovacao = 0
                    End If
                    Return numeroAprovacao

                Else

                    cfgEmpresa = cfgUau.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoPedidoExtrapolado", 0)

                    If cfgEmpresa.RowCount > 0 Then
                        If CType(cfgEmpresa.Valor_cfg, Double) > 0 Then
                            Return 0
                        End If
                    End If
                End If
            End If

            Dim objRq As GerRequisicaoCompra
            Dim origemRqc As Integer
            objRq = New GerRequisicaoCompra
            ' The requisition is loaded by empresa, pedido and obra. An Origem_ReqComp below 3
            ' selects the RequisicaoCompra type, anything else FaturamentoDireto. For example,
            ' origin 2 gives RequisicaoCompra and origin 3 gives FaturamentoDireto.
            origemRqc = CType(objRq.ConsultarRequisicaoPorChave(empresa, pedido, obra), RequisicaoCompra).Origem_ReqComp

            aprovEmpresa = Me.ConsultarAprovacaoObra(empresa, obra, If(origemRqc < 3, EnTipoAprovacaoDepto.RequisicaoCompra, EnTipoAprovacaoDepto.FaturamentoDireto))

            If aprovEmpresa.RowCount = 0 Then

                objAprovObra = objAprovObra.ConsultarObraAprovacoesPorChave(empresa, obra)

                If objAprovObra.RowCount > 0 Then
                    ' Appending "" turns a null column into an empty string. Any non-empty value,
                    ' including "0", then returns 0, whereas the order function requires a
                    ' positive count. IIf evaluates both GetColumn calls.
                    If IIf(origemRqc < 3, objAprovObra.GetColumn("NumAprovItemReqCompra_oa") & "",
                            objAprovObra.GetColumn("NumAprovFaturamentoDireto_oa") & "") <> "" Then
                        Return 0
                    End If
                End If

                ' The company fallback uses the same origin-based type as the obra lookup above.
                aprovEmpresa = Me.ConsultarAprovacaoEmpresa(empresa,
                                                            If(origemRqc < 3, EnTipoAprovacaoDepto.RequisicaoCompra, EnTipoAprovacaoDepto.FaturamentoDireto), "")
            End If

            If aprovEmpresa.RowCount > 0 Then

                If aprovEmpresa.NumEstruturaAprovacao_ApEmp > 0 Then

                    ' As in the order function, a zero price is looked up as 0.01.
                    If precoItem = 0 Then
                        precoItem = 0.01
                    End If

                    numeroAprovacao = Me.ConsultarNumeroDeAprovacaoFaixaValorPorEstrutura(aprovEmpresa.NumEstruturaAprovacao_ApEmp, precoItem)
                Else
                    numeroAprovacao = 0
                End If
            End If
        Catch ex As Exception
            Throw
        End Try
        Return numeroAprovacao
    End Function

    ''' <summary>
    ''' Conficura o gerador das procedures de atualização dos status de aprovação da requisição
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="numeroRequisicao"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ConfigGerarProcUltAprovRequisicao(empresa As Integer, obra As String,
                                                      numeroRequisicao As Double) As Boolean
        Dim aprovEmpresa As New AprovEmpresa
        Dim cfgUau As New GerConfiguracoesUAU
        Dim cfgEmpresa As New ConfigEmpresas
        Dim objAprovObra As New ObraAprovacoes
        Dim rq As New GerRequisicaoCompra
        Try
            'FAMILIA = RQC OU AFAT
            If CType(rq.ConsultarDadosRequisicaoCompra(empresa, obra, CInt(numeroRequisicao)), RequisicaoCompra).Origem_ReqComp < 3 Then
                'VERIFICA CONFIGURAÇÕES DA OBRA
                objAprovObra = objAprovObra.ConsultarObraAprovacoesPorChave(empresa, obra)

                ' Requisition family (origin below 3): an obra setting of exactly "0" disables
                ' generation, before any company flag is read.
                If objAprovObra.RowCount > 0 AndAlso objAprovObra.GetColumn("NumAprovItemReqCompra_oa") & "" = "0" Then
                    Return False
                End If

                'VERIFICA PARAMETRO DA EMPRESA
                If objAprovObra.RowCount = 0 OrElse objAprovObra.GetColumn("NumAprovItemReqCompra_oa") & "" = "" Then
                    ' The company flag WAprovacaoRequisicaoCompra is consulted only when the obra
                    ' has no settings or an empty column. A flag of 0 disables generation, while a
                    ' missing config row does not.
                    cfgEmpresa = cfgUau.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoRequisicaoCompra", 0)
                    If cfgEmpresa.RowCount > 0 AndAlso CType(cfgEmpresa.Valor_cfg, Double) = 0 Then
                        Return False
                    End If
                End If

                ' If not disabled, the approval row is taken from the obra, or else from the
                ' company.
                aprovEmpresa = Me.ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.RequisicaoCompra)

                If aprovEmpresa.RowCount = 0 Then
                    aprovEmpresa = Me.ConsultarAprovacaoEmpresa(empresa, EnTipoAprovacaoDepto.RequisicaoCompra, "")
                End If
            Else
                'VERIFICA CONFIGURAÇÕES DA OBRA
                objAprovObra = objAprovObra.ConsultarObraAprovacoesPorChave(empresa, obra)

                ' Faturamento direto family: the same sequence as above, with the
                ' NumAprovFaturamentoDireto_oa column and the WAprovacaoFaturamentoDireto flag.
                If objAprovObra.RowCount > 0 AndAlso objAprovObra.GetColumn("NumAprovFaturamentoDireto_oa") & "" = "0" Then
                    Return False
                End If

                'VERIFICA PARAMETRO DA EMPRESA
                If objAprovObra.RowCount = 0 OrElse objAprovObra.GetColumn("NumAprovFaturamentoDireto_oa") & "" = "" Then
                    cfgEmpresa = cfgUau.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoFaturamentoDireto", 0)
                    If cfgEmpresa.RowCount > 0 AndAlso CType(cfgEmpresa.Valor_cfg, Double) = 0 Then
                        Return False
                    End If
                End If

                aprovEmpresa = Me.ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.FaturamentoDireto)

                If aprovEmpresa.RowCount = 0 Then
                    aprovEmpresa = Me.ConsultarAprovacaoEmpresa(empresa, EnTipoAprovacaoDepto.FaturamentoDireto, "")
                End If
            End If

            If aprovEmpresa.RowCount > 0 Then
                ' Generation follows GerarProcUltAprovacao_ApEmp being non-zero. With no approval
                ' row at all, the function returns False below.
                Return aprovEmpresa.GerarProcUltAprovacao_ApEmp <> 0
            End If
        Catch ex As Exception
            Throw
        End Try
        Return False
    End Function

    ''' <summary>
    ''' Retornar o objeto de aprovação por Pedido a partir da empresa/obra e sua configuração (ConfigUAU)
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="obra"></param>
    ''' <param name="verificaConfExtrapolado"></param>
    ''' <returns>AprovEmpresa</returns>
    ''' <remarks></remarks>
    Public Function ConsultarAprovacaoEmpresaObraPedido(empresa As Integer, obra As String,
                                                        verificaConfExtrapolado As Boolean) As AprovEmpresa
        ' Returns either a loaded AprovEmpresa or a new, unloaded one. The unloaded one is
        ' returned in the cases where the count functions return 0.
        Dim aprovEmpresa As New AprovEmpresa
        Dim cfgUAU As New GerConfiguracoesUAU

        Dim cfgEmpresa As New ConfigEmpresas
        Dim objAprovObra As New ObraAprovacoes

        Try

            If verificaConfExtrapolado Then

                aprovEmpresa = Me.ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.PedidoExtrapolado)

                ' As in the count functions, the site's fixed count is checked before the
                ' company-level over-budget row.
                If aprovEmpresa.RowCount = 0 Then

                    objAprovObra = objAprovObra.ConsultarObraAprovacoesPorChave(empresa, obra)

                    If objAprovObra.RowCount > 0 AndAlso MetodosGerais.Dbl(objAprovObra.NumAprovItemExtrapolado_oa) > 0 Then
                        Return New AprovEmpresa
                    End If

                    ' The company fallback here uses ConsultarEmpresaAprovacao with two arguments,
                    ' not the three-argument ConsultarAprovacaoEmpresa used by the count
                    ' functions.
                    aprovEmpresa = Me.ConsultarEmpresaAprovacao(empresa, EnTipoAprovacaoDepto.PedidoExtrapolado)

                End If

                ' Any over-budget row, from the obra or the company, is returned as is, and the
                ' normal order lookup is skipped.
                If aprovEmpresa.RowCount > 0 Then
                    Return aprovEmpresa
                End If

                ' With no over-budget row, a positive company flag returns the empty object. A
                ' missing or zero flag continues to the normal order lookup.
                cfgEmpresa = cfgUAU.ConsultarConfigEmpresaPorChave(empresa, 0, "WAprovacaoPedidoExtrapolado", 0)

                If cfgEmpresa.RowCount > 0 Then
                    If CDbl(cfgEmpresa.Valor_cfg) > 0 Then
                        'Caso o pedido seja extrapolado e a configuração da empresa seja “SIM” existe uma nova aprovação, mas esta não foi na obra, pois a mesma já foi consultada antes
                        Return New AprovEmpresa
                    End If
                End If

            End If

            ' Normal order lookup: the obra row first, then the obra settings, then the company.
            aprovEmpresa = Me.ConsultarAprovacaoObra(empresa, obra, EnTipoAprovacaoDepto.PedidoCompra)

            If aprovEmpresa.RowCount = 0 Then

                objAprovObra = objAprovObra.ConsultarObraAprovacoesPorChave(empresa, obra)

                If objAprovObra.RowCount > 0 Then
                    ' Any non-empty NumAprovItemPedido_oa, including "0", yields the empty object,
                    ' while the count function returns 0 only for a positive value.
                    If objAprovObra.GetColumn("NumAprovItemPedido_oa") & "" <> "" Then
                        Return New AprovEmpresa
                    End If
                End If

                aprovEmpresa = Me.ConsultarEmpresaAprovacao(empresa, EnTipoAprovacaoDepto.PedidoCompra)

            End If

            ' This may be a company row or an object with no rows when nothing is configured.
            Return aprovEmpresa
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
