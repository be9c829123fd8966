' Approves and disapproves purchase-requisition items, material and service alike, keeping three
' things consistent with one another: the approval rows in AprovacaoPedMat or AprovacaoPedServ,
' each item's Confirmado flag, and the requisition's Confirmada status. AprovarRequisicaoCompra
' and DesaprovarRequisicaoCompra first run a requisition-level validation and then walk the items.
' Each item goes to a per-item method that resolves the required approval count, validates the
' user and writes inside a TransactionMgr transaction, after which the requisition status is
' recomputed. Item failures do not stop the walk; their distinct messages are joined into one
' result. The class also serves as the DTO for one item, built fresh by the item methods and
' passed up as DtoAprovacao.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Runtime.InteropServices
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Comp.Aprovacao
Imports Talledex.UAU.Comp.Aprovacao.Enumeradores

''' <summary>
''' AutoDual exposes the public members through a generated dual COM interface. An instance plays
''' two roles: a DTO for one requisition item on top of the inherited approval fields, and a host
''' for the approval operations. Those operations build their own fresh instances as DTOs rather
''' than using Me. The only method that reads this instance's own fields is
''' VerificaStatusConfirmacaoItemServicoRequisicao, which uses PercExtrapolado and ValorExtrapolado.
''' </summary>
<ClassInterface(ClassInterfaceType.AutoDual)>
Public Class DtoDadosAprovacaoRequisicaoCompra
    Inherits DtoAprovacao
    Implements IDisposable

    ''' <summary>
    ''' Item number within the order. Only material lookups use it; service items are keyed by
    ''' service code and order number without an item number.
    ''' </summary>
    Public Property ItemDoPedido As Short
    ''' <summary>
    ''' Holds the item code for both kinds of requisition: the material code for material items and
    ''' the service code for service items. PrepararDadosAprovacaoItemRequisiaco and
    ''' ValidarExcluirAprovacaoItemRequisicaoCompra store codigoItemReq here in both cases.
    ''' </summary>
    Public Property Insumo As String
    ''' <summary>
    ''' Order number of the item. The origin lookups in this class pass it to
    ''' ConsultarRequisicaoPorChave as the requisition key.
    ''' </summary>
    Public Property NumeroDoPedido As Integer
    ''' <summary>
    ''' Value being approved. PrepararDadosAprovacaoItemRequisiaco stores it already rounded to two
    ''' decimals and raised to 0.01 when zero, and ValidarAprovacaoItem shows it with two decimals
    ''' in its error text.
    ''' </summary>
    Public Property ValorPedidoMaterial As Double
    ''' <summary>
    ''' ListarEstruturaDeAprovacaoPorFaixaValor uses either this percentage or ValorExtrapolado,
    ''' instead of ValorPedidoMaterial, when the company's Tipo_ApEmp is 6.
    ''' </summary>
    Public Property PercExtrapolado As Double
    Public Property ValorExtrapolado As Double

    ''' <summary>
    ''' Set by Dispose(Boolean) and read only by that method's own guard.
    ''' </summary>
    Private disposedValue As Boolean

#Region "Properties complementares"
#End Region 'Properties complementares

#Region "Metodos existentes"

#Region "Metodos já migrados para o business"

#End Region 'Metodos já migrados para o business


#Region "Metodos ainda não migrados para o business. Aqui iremos migrar."
    'Coincide com 100% no usuario que efetuou a confirmação da EstruturaAprovacao
    Public Function ListarEstruturaDeAprovacao(dadosAprovacao As DtoDadosAprovacaoRequisicaoCompra, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        ' Builds one DtoDepartamento per row of the company's department-based structure, in the
        ' order the rows are returned, and fills each with the user already recorded as approver
        ' for that department. When the structure does not control sequence, a user repeated
        ' across departments keeps the name only on the first one and later ones get an empty
        ' user, so one approval counts once. Example: A and B both approved by "ana" give "ana"
        ' and "" with IsSequencia False, and "ana" twice with IsSequencia True.
        Dim depto As DtoDepartamento
        Dim listaDeDeptoDeAprovacao As New List(Of DtoDepartamento)
        Dim DadosDeptoDeAprovacao As AprovEmpDepartamento = ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData())

        ' RowCount bounds the loop while MoveNext advances the cursor that GetColumn reads, so
        ' both must stay in step. A structure with no rows returns an empty list.
        For i As Integer = 1 To DadosDeptoDeAprovacao.RowCount
            ' IsSequencia is read from the company record, not from the row, so every entry in the
            ' list gets the same value.
            depto = New DtoDepartamento() With
            {
                .OrdemAprovacao = DadosDeptoDeAprovacao.GetColumn(AprovEmpDepartamento.ColumnNames.Sequencia_ApEmpDep),
                .CodigoDepartamento = DadosDeptoDeAprovacao.GetColumn(AprovEmpDepartamento.ColumnNames.CodDep_ApEmpDep),
                .CodigoEmpresa = EmpresaAprovacao.Empresa_ApEmp,
                .Departamento = DadosDeptoDeAprovacao.GetColumn(Departamentos.ColumnNames.Descr_cad),
                .IsSequencia = CBool(EmpresaAprovacao.GetColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp))
            }

            Dim usuarioAprovacao As String = RecuperarUsuarioDaAprovacao(dadosAprovacao, depto.CodigoDepartamento)
            ' Case-insensitive match against the entries already added. The current department is
            ' added only after this check, so it never matches itself.
            Dim existeAprovacao = listaDeDeptoDeAprovacao.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)).Select(Function(u) u).ToList()
            'se não aprovou ainda coloca o nome do usuário para pode aprovar.
            depto.UsuarioAprovacao = If(existeAprovacao.Count > 0 And Not depto.IsSequencia, String.Empty, usuarioAprovacao)
            listaDeDeptoDeAprovacao.Add(depto)
            DadosDeptoDeAprovacao.MoveNext()
        Next

        Return listaDeDeptoDeAprovacao
    End Function

    'Coincide com 100%, no usuario que efetuou a confirmação da EstruturaAprovacao
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(ByVal dadosAprovacao As DtoDadosAprovacaoRequisicaoCompra, ByVal EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Try
            ' Same shape as ListarEstruturaDeAprovacao, but the departments come from the
            ' value-range structure chosen by the value computed below, and each entry also
            ' carries a cargo. The approver is therefore looked up by department and cargo. The
            ' chosen value is also written to dadosAprovacao.ValorSolicitado before the query, so
            ' the caller sees which amount selected the range.
            Dim listaDeDeptoDeAprovacao As List(Of DtoDepartamento) = New List(Of DtoDepartamento)
            Dim depto As DtoDepartamento
            Dim valor As Double

            'se for por percentual
            If EmpresaAprovacao.Tipo_ApEmp = 6 Then
                ' For Tipo_ApEmp 6 the structure record picks the measure: ValidaPor_EstAp 0
                ' selects ValorExtrapolado and any other value selects PercExtrapolado. Every
                ' other type uses ValorPedidoMaterial. Only the ValorExtrapolado path raises zero
                ' to 0.01, so a zero percentage or a zero order value reaches the range query as
                ' 0.
                If DirectCast(ConsultarEstruturaDeValorAprovacaoPorChave(EmpresaAprovacao.NumEstruturaAprovacao_ApEmp), EstruturaAprovacao).ValidaPor_EstAp = 0 Then 'Validar por valor
                    valor = dadosAprovacao.ValorExtrapolado
                    ' Example: ValorExtrapolado 0 queries the ranges with 0.01, so some range
                    ' still matches a positive amount.
                    If valor = 0 Then
                        valor = 0.01
                    End If
                Else
                    'Ao inves da porcentagem iremos passar o valor porem apenas o percentagem excedido.
                    valor = dadosAprovacao.PercExtrapolado
                End If
            Else
                valor = dadosAprovacao.ValorPedidoMaterial
            End If

            dadosAprovacao.ValorSolicitado = valor

            Dim faixa = ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData(), valor)

            ' Columns are read by the aliases CodigoDepartamento, DescDepartamento, CodigoCargo
            ' and DescCargo, so the query behind ConsultarDepartamentoDeAprovacaoPorFaixaValor
            ' must keep returning those names.
            For i As Integer = 1 To faixa.RowCount
                depto = New DtoDepartamento() With
                {
                    .CodigoEmpresa = faixa.GetColumn(AprovEmpresa.ColumnNames.Empresa_ApEmp),
                    .OrdemAprovacao = faixa.GetColumn(FaixaAprovDepartamento.ColumnNames.Sequencia_fApDep),
                    .CodigoDepartamento = faixa.GetColumn("CodigoDepartamento"),
                    .Departamento = faixa.GetColumn("DescDepartamento"),
                    .CodigoCargo = faixa.GetColumn("CodigoCargo"),
                    .DescricaoCargo = faixa.GetColumn("DescCargo"),
                    .IsSequencia = CBool(EmpresaAprovacao.GetColumn(AprovEmpresa.ColumnNames.ControlarSeq_ApEmp))
                }

                Dim usuarioAprovacao As String = RecuperarUsuarioDaAprovacao(dadosAprovacao, depto.CodigoDepartamento, depto.CodigoCargo)
                Dim existeAprovacao = listaDeDeptoDeAprovacao.Where(Function(u) UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)).Select(Function(u) u).ToList()

                'se não aprovou ainda coloca o nome do usuário para pode aprovar.
                depto.UsuarioAprovacao = If(existeAprovacao.Count > 0 And Not depto.IsSequencia, String.Empty, usuarioAprovacao)
                listaDeDeptoDeAprovacao.Add(depto)
                faixa.MoveNext()
            Next

            Return listaDeDeptoDeAprovacao
        Catch ex As Exception
            ' The exception is rethrown unchanged. This Try adds no handling, and the same
            ' Catch/Throw pattern recurs in most methods below.
            Throw
        End Try
    End Function

    '******************************
    'Para migrar segue abaixo...

    Public Function RecuperarUsuarioDaAprovacao(dadosAprovacao As DtoAprovacao, codigoDepto As String, Optional codigoDoCargo As String = "") As String
        ' Returns the approver of one item for a department, and for a cargo when one is given,
        ' looking in material and service approvals at once through a UNION. Returns an empty
        ' string when nothing matches. dadosAprovacao is cast to DtoDadosAprovacaoRequisicaoCompra
        ' for obra, item code, order and item number, so any other DtoAprovacao subtype raises
        ' InvalidCastException. Text values are embedded with single quotes doubled; numbers are
        ' formatted directly.
        Dim aprovacaoPedido = New AprovacaoPedMat()
        Dim strSql As New StringBuilder()
        Dim usuarioAprovacao As String = String.Empty
        strSql.Append(String.Format("SELECT UsrAprov_ApPedM
                       FROM AprovacaoPedMat
                      WHERE Empresa_ApPedM = {0} 
                        AND Obra_ApPedM = '{1}'
                        AND Insumo_ApPedM = '{2}' 
                        AND NumPedido_ApPedM = {3} 
                        AND ItemPed_ApPedM = {4} 
                        AND CodDep_ApPedM = '{5}' ", dadosAprovacao.CodigoDaEmpresa, Replace(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).CodigoDaObra, "'", "''"), Replace(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).Insumo, "'", "''"), DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).NumeroDoPedido, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ItemDoPedido, Replace(codigoDepto, "'", "''")))

        ' This cargo filter is appended right after the material SELECT, so it binds to that half
        ' of the UNION. A blank or whitespace-only cargo adds no filter.
        If (Trim(codigoDoCargo) <> "") Then
            strSql.AppendLine(String.Format(" AND CodCargo_ApPedM = '{0}' ", Replace(codigoDoCargo, "'", "''")))
        End If

        ' The service half matches Serv_ApPedS against the same Insumo value and has no
        ' item-number column. A service approval is therefore found by company, obra, service,
        ' order and department only.
        strSql.AppendLine(String.Format(" UNION 
                       SELECT UsrAprov_ApPedS
                         FROM AprovacaoPedServ 
                        WHERE Empresa_ApPedS = {0} 
                          AND Obra_ApPedS = '{1}'
                          AND Serv_ApPedS = '{2}'
                          AND NumPedido_ApPedS = {3} 
                          AND CodDep_ApPedS = '{4}'", dadosAprovacao.CodigoDaEmpresa, Replace(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).CodigoDaObra, "'", "''"), Replace(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).Insumo, "'", "''"), DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).NumeroDoPedido, Replace(codigoDepto, "'", "''")))

        ' Second cargo filter; it binds to the service SELECT because it is appended after it.
        If (Trim(codigoDoCargo) <> "") Then
            strSql.AppendLine(String.Format(" AND CodCargo_ApPedS = '{0}' ", Replace(codigoDoCargo, "'", "''")))
        End If

        ' UNION drops duplicate names and takes its column name from the first SELECT. That is why
        ' the result is read through UsrAprov_ApPedM even when the row came from AprovacaoPedServ.
        aprovacaoPedido.loadDefaultView(strSql.ToString())

        ' When several rows come back, only the first is used. The query has no ORDER BY, so the
        ' database decides which row is first.
        If (aprovacaoPedido.RowCount > 0) Then
            usuarioAprovacao = aprovacaoPedido.GetColumn(AprovacaoPedMat.ColumnNames.UsrAprov_ApPedM)
        End If

        Return usuarioAprovacao
    End Function

    ''' <summary>
    ''' Clears pending approvals company-wide. It deletes the approval rows of items still
    ''' unconfirmed in the temporary quote tables, materials first and services second, then marks
    ''' the caller's resultado successful. Both statements leave untouched any obra that has a type
    ''' 7 AprovEmpresa row with a structure number above 0, or an ObraAprovacoes row with
    ''' NumAprovItemReqCompra_oa of 0 or more. Errors propagate, and Sucesso is left as it was.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(codigoEmpresa As Integer, resultado As ResultadoExecucao)
        Try
            Dim db = New SqlClientEntity()
            Dim strSql As String = String.Empty
            ' A material row qualifies only when all of the following hold: the order has Tipo_ped
            ' 8; its requisition has Origem_ReqComp of at most 2; and the ItensCot_temp line with
            ' the same company, obra, insumo, order and item has Confirmado_temp 0.
            strSql = String.Format("DELETE FROM AprovacaoPedMat
                     FROM AprovacaoPedMat
               INNER JOIN Pedidos AS p
                       ON AprovacaoPedMat.Empresa_ApPedM = p.Empresa_ped
                      AND AprovacaoPedMat.Obra_ApPedM = p.Obra_ped
                      AND AprovacaoPedMat.NumPedido_ApPedM = p.cod_ped
                      AND p.Tipo_ped = 8
               INNER JOIN RequisicaoCompra 
                       ON Empresa_ReqComp = Empresa_ped 
                      AND Obra_ReqComp = Obra_ped AND NumPed_ReqComp = cod_ped 
                      AND Origem_ReqComp <= 2
                     INNER JOIN ItensCot_temp ON  ItensCot_temp.Empresa_temp = AprovacaoPedMat.Empresa_ApPedM 
                     AND ItensCot_temp.Obra_temp = AprovacaoPedMat.Obra_ApPedM
                     AND ItensCot_temp.Insumo_temp = AprovacaoPedMat.Insumo_ApPedM
                     AND ItensCot_temp.NumPedido_temp = AprovacaoPedMat.NumPedido_ApPedM
                     AND ItensCot_temp.ItemPed_Temp = AprovacaoPedMat.ItemPed_ApPedM
                   WHERE ItensCot_temp.Empresa_temp = {0} 
                     AND ItensCot_temp.Confirmado_temp = 0 
                     AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = ItensCot_temp.Empresa_temp And ap2.Obra_ApEmp = ItensCot_temp.Obra_temp And ap2.Tipo_ApEmp = 7 AND NumEstruturaAprovacao_ApEmp > 0 )
                     AND NOT EXISTS(SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = ItensCot_temp.Empresa_temp And oa.Obra_oa = ItensCot_temp.Obra_temp And NumAprovItemReqCompra_oa >= 0) ", codigoEmpresa)
            db.ExecuteSql(strSql)

            ' Service rows are matched by company, obra, service and order. Here the origin filter
            ' sits in the WHERE and there is no order-type condition.
            strSql = String.Format("DELETE AprovacaoPedServ
                       FROM AprovacaoPedServ
                 INNER JOIN RequisicaoCompra AS r
                         ON AprovacaoPedServ.Empresa_ApPedS = r.Empresa_ReqComp
                        AND AprovacaoPedServ.Obra_ApPedS = r.Obra_ReqComp
                        AND AprovacaoPedServ.NumPedido_ApPedS = r.NumPed_ReqComp
                 INNER JOIN ItensCotServ_temp 
                         ON ItensCotServ_temp.Empresa_ServTemp = AprovacaoPedServ.Empresa_ApPedS 
                        AND ItensCotServ_temp.Obra_ServTemp = AprovacaoPedServ.Obra_ApPedS
                        AND ItensCotServ_temp.Serv_ServTemp = AprovacaoPedServ.Serv_ApPedS
                        AND ItensCotServ_temp.NumPedido_ServTemp = AprovacaoPedServ.NumPedido_ApPedS
                      WHERE ItensCotServ_temp.Empresa_ServTemp = {0} 
                        AND ItensCotServ_temp.Confirmado_ServTemp = 0 AND Origem_ReqComp <= 2
                        AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = ItensCotServ_temp.Empresa_ServTemp  And ap2.Obra_ApEmp = ItensCotServ_temp.Obra_ServTemp And ap2.Tipo_ApEmp = 7 AND NumEstruturaAprovacao_ApEmp > 0 )
                        AND NOT EXISTS(SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = ItensCotServ_temp.Empresa_ServTemp And oa.Obra_oa = ItensCotServ_temp.Obra_ServTemp And NumAprovItemReqCompra_oa >= 0)", codigoEmpresa)
            db.ExecuteSql(strSql)
            ' Reached only after both deletes have completed.
            resultado.Sucesso = True
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Obra-scoped variant of ExcluirAprovacaoNaoConcluida. It runs the same two deletes limited to
    ''' one obra but without the AprovEmpresa and ObraAprovacoes exclusions, so approvals are
    ''' removed even where the obra has its own structure. Returns a new ResultadoExecucao marked
    ''' successful.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa As Integer, codigoObra As String) As ResultadoExecucao
        Try
            Dim resultado = New ResultadoExecucao()
            Dim db = New SqlClientEntity()
            Dim strSql As String = String.Empty
            ' The obra code is embedded in both statements with single quotes doubled.
            strSql = String.Format("DELETE FROM AprovacaoPedMat 
                    FROM AprovacaoPedMat
              INNER JOIN Pedidos AS p
                      ON AprovacaoPedMat.Empresa_ApPedM = p.Empresa_ped
                     AND AprovacaoPedMat.Obra_ApPedM = p.Obra_ped
                     AND AprovacaoPedMat.NumPedido_ApPedM = p.cod_ped
                     AND p.Tipo_ped = 8
              INNER JOIN RequisicaoCompra ON Empresa_ReqComp = Empresa_ped AND Obra_ReqComp = Obra_ped AND NumPed_ReqComp = cod_ped AND Origem_ReqComp <= 2
                    INNER JOIN ItensCot_temp 
                    ON  ItensCot_temp.Empresa_temp = AprovacaoPedMat.Empresa_ApPedM 
                    AND ItensCot_temp.Obra_temp = AprovacaoPedMat.Obra_ApPedM  
                    AND ItensCot_temp.Insumo_temp = AprovacaoPedMat.Insumo_ApPedM 
                    AND ItensCot_temp.NumPedido_temp = AprovacaoPedMat.NumPedido_ApPedM 
                    AND ItensCot_temp.ItemPed_Temp = AprovacaoPedMat.ItemPed_ApPedM 
                    WHERE  ItensCot_temp.Empresa_temp = {0} 
                    AND ItensCot_temp.Obra_temp = '{1}'
                    AND ItensCot_temp.Confirmado_temp = 0 ", codigoEmpresa, Replace(codigoObra, "'", "''"))
            db.ExecuteSql(strSql)
            strSql = String.Format("DELETE AprovacaoPedServ
                       FROM AprovacaoPedServ
                 INNER JOIN RequisicaoCompra AS r
                         ON AprovacaoPedServ.Empresa_ApPedS = r.Empresa_ReqComp
                        AND AprovacaoPedServ.Obra_ApPedS = r.Obra_ReqComp
                        AND AprovacaoPedServ.NumPedido_ApPedS = r.NumPed_ReqComp
                 INNER JOIN ItensCotServ_temp 
                         ON ItensCotServ_temp.Empresa_ServTemp = AprovacaoPedServ.Empresa_ApPedS 
                        AND ItensCotServ_temp.Obra_ServTemp = AprovacaoPedServ.Obra_ApPedS
                        AND ItensCotServ_temp.Serv_ServTemp = AprovacaoPedServ.Serv_ApPedS
                        AND ItensCotServ_temp.NumPedido_ServTemp = AprovacaoPedServ.NumPedido_ApPedS
                      WHERE ItensCotServ_temp.Empresa_ServTemp = {0} 
                        AND ItensCotServ_temp.Obra_ServTemp = '{1}'
                        AND ItensCotServ_temp.Confirmado_ServTemp = 0 AND Origem_ReqComp <= 2 ", codigoEmpresa, Replace(codigoObra, "'", "''"))
            db.ExecuteSql(strSql)
            resultado.Sucesso = True
            Return resultado
        Catch
            Throw
        End Try
    End Function

    'Esse metodo podera ser migrado para o business sem problemas.
    Public Function ExcluirConfirmacaoItemServicoRequisicao(empresa As Integer, obra As String, numAprovacao As String, usuario As String, Optional origemGeracaoRequisicaoCompra As Integer = 0) As ResultadoExecucao
        ' Resets pending service items of a company, optionally limited to one obra. For each
        ' unconfirmed, non-excluded item whose requisition's stage is not 3, it deletes every
        ' approval and the justifications those approvals left without links. Then, when the
        ' resolved approval count numAprovacao is zero, it confirms the item at once with a single
        ' approval by usuario and refreshes the requisition's Confirmada flag. Otherwise the item
        ' is left to the approval chain.
        Try
            Dim resultado = New ResultadoExecucao()
            Dim sqlItensGerar As String = String.Empty
            Dim depto As GerUsuarios = New GerUsuarios()
            Dim lotacaoUsuario As UsrLot
            Dim codDepto As String = ""
            Dim codCargo As String = ""
            Dim rsItens As Recordset
            Dim contador As Integer
            Dim db = New SqlClientEntity()

            Dim aprovacaoExcluir As AprovacaoPedServ
            Dim geraAprova As GerAprovacao
            Dim cotacao As GerCotacao
            Dim geraPedidos As GerItensPedidos
            Dim localRequisicao As GerRequisicaoCompra
            Dim reqCompra As Repositorio.RequisicaoCompra
            Dim reqInfo As RequisicaoCompraInfo
            Dim status As Integer = 0
            geraPedidos = New GerItensPedidos()
            geraAprova = New GerAprovacao()
            cotacao = New GerCotacao()
            localRequisicao = New GerRequisicaoCompra()
            Dim strNumAprov As String = ""

            Dim gerConfig As GerConfiguracoesUAU
            gerConfig = New GerConfiguracoesUAU()

            Dim aprovacoesObra As ObraAprovacoes
            Dim configsEmpresa As ConfigEmpresas
            configsEmpresa = New ConfigEmpresas()

            ' Val of an empty or non-numeric string is 0, so a missing count also loads the user's
            ' last department and cargo. The auto-confirm insert below records those with the
            ' approval.
            If (Val(numAprovacao) = 0) Then
                lotacaoUsuario = depto.ConsultarUltimaLotacaoCadastroUsuario(usuario)

                If (lotacaoUsuario.RowCount > 0) Then
                    codDepto = lotacaoUsuario.Depto_ul
                    codCargo = lotacaoUsuario.Cargo_ul
                End If
            End If

            ' The company setting "WAprovacaoRequisicaoCompra" becomes status through Dbl and
            ' CInt. Without a config row status stays 0, which means immediate confirmation when
            ' it is later copied into numAprovacao.
            configsEmpresa = gerConfig.ConsultarConfigEmpresas(CShort(empresa), "'WAprovacaoRequisicaoCompra'")

            If (configsEmpresa.RowCount <> 0) Then
                status = CInt(Dbl(configsEmpresa.Valor_cfg))
            End If

            ' Candidate items are those not excluded, not confirmed and joined to their
            ' requisition. Pedidos is left-joined but not used in the filters.
            sqlItensGerar = "SELECT Empresa_ServTemp, Obra_ServTemp,NumPedido_ServTemp , Serv_ServTemp 
                       FROM ItensCotServ_temp 
                     INNER JOIN RequisicaoCompra AS r
                         ON Empresa_Servtemp = r.Empresa_ReqComp
                        AND Obra_Servtemp = r.Obra_ReqComp
                        AND NumPedido_Servtemp = r.NumPed_ReqComp
                           Left Join Pedidos 
                                ON  ItensCotServ_temp.Empresa_Servtemp = Pedidos.Empresa_ped 
                                And ItensCotServ_temp.Obra_Servtemp = Pedidos.Obra_ped 
                                And ItensCotServ_temp.NumPedido_Servtemp = Pedidos.Cod_ped 
                        WHERE Excluido_ServTemp = 0 
                          AND Confirmado_ServTemp = 0 
                          AND ItensCotServ_temp.Empresa_Servtemp = " & CStr(empresa)

            ' With an obra, the query is limited to it. Without one, obras with their own type 7
            ' structure or an ObraAprovacoes row are skipped, the same exclusion that
            ' ExcluirAprovacaoNaoConcluida applies.
            If (Not String.IsNullOrEmpty(obra)) Then
                sqlItensGerar = sqlItensGerar & "       AND ItensCotServ_temp.Obra_Servtemp = '" & Replace(obra, "'", "''") & "'"
            Else
                sqlItensGerar = sqlItensGerar & "   AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = ItensCotServ_temp.Empresa_Servtemp  And ap2.Obra_ApEmp = ItensCotServ_temp.Obra_Servtemp And ap2.Tipo_ApEmp = 7 AND NumEstruturaAprovacao_ApEmp > 0 )   AND NOT EXISTS(SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = ItensCotServ_temp.Empresa_Servtemp And oa.Obra_oa = ItensCotServ_temp.Obra_Servtemp And NumAprovItemReqCompra_oa >= 0)"
            End If

            ' A value of 1 selects requisitions with origin up to 2. Any other value, including
            ' the default 0, selects origin above 2.
            If (origemGeracaoRequisicaoCompra = 1) Then
                sqlItensGerar = sqlItensGerar & "       AND Origem_ReqComp <= 2 "
            Else
                sqlItensGerar = sqlItensGerar & "       AND Origem_ReqComp > 2 "
            End If

            sqlItensGerar = sqlItensGerar & "       AND Estagio_ReqComp <> 3 "

            rsItens = db.LoadSqlRecordset(sqlItensGerar, Nothing, CommandTypeEnum.adCmdStoredProc)

            If (rsItens.EOF = False) Then
                ' The loop runs RecordCount times and advances with the MoveNext at its end, so
                ' every path through the body reaches that call.
                For contador = 0 To rsItens.RecordCount - 1
                    aprovacaoExcluir = New AprovacaoPedServ()
                    ' Existing approvals are read before ExcluirAprovacaoPedServ removes them, so
                    ' their justification numbers are still available to the cleanup loop. The
                    ' empty user argument is the form used elsewhere in this class to remove every
                    ' user's approvals.
                    aprovacaoExcluir = ConsultarAprovacaoitemServicoRequisicao(CInt(rsItens.Fields("Empresa_ServTemp").Value), CStr(rsItens.Fields("Obra_ServTemp").Value), CStr(rsItens.Fields("Serv_ServTemp").Value), CInt(rsItens.Fields("NumPedido_ServTemp").Value))
                    geraPedidos.ExcluirAprovacaoPedServ(CShort(rsItens.Fields("Empresa_ServTemp").Value), CStr(rsItens.Fields("Obra_ServTemp").Value), CStr(rsItens.Fields("Serv_ServTemp").Value), CInt(rsItens.Fields("NumPedido_ServTemp").Value), "")

                    ' This loop walks the approvals' own cursor, independent of rsItens.
                    While Not aprovacaoExcluir.DefaultView.EOF
                        ' Only approvals that carry a justification number trigger the cleanup of
                        ' service-order justifications left without links.
                        If (Dbl(aprovacaoExcluir.GetColumn("NumJustAprov")) <> 0) Then
                            geraAprova.ExcluirJustificativaSemVinculoComAprovacoes(EnTipoAprovacao.PedidoDeCompraServico, CInt(aprovacaoExcluir.GetColumn("NumJustAprov")))
                        End If

                        aprovacaoExcluir.DefaultView.MoveNext()
                    End While

                    ' numAprovacao persists across rows. With an obra, the first row fills it from
                    ' status when it was empty, and later rows keep that value.
                    If (Not String.IsNullOrEmpty(obra) And String.IsNullOrEmpty(numAprovacao)) Then
                        numAprovacao = CStr(status)
                    ElseIf (String.IsNullOrEmpty(obra)) Then
                        aprovacoesObra = New ObraAprovacoes()
                        aprovacoesObra.ConsultarObraAprovacoesPorChave(CShort(rsItens.Fields("Empresa_ServTemp").Value), CStr(rsItens.Fields("Obra_ServTemp").Value))

                        If (aprovacoesObra.RowCount <> 0) Then
                            strNumAprov = CStr(aprovacoesObra.GetColumn("NumAprovItemReqCompra_oa") & "")
                        End If

                        ' A stored "0" is accepted by the explicit string test because it is not
                        ' greater than 0. Values passing neither test leave numAprovacao as it
                        ' was.
                        If (strNumAprov = "0" Or Dbl(strNumAprov) > 0) Then
                            numAprovacao = strNumAprov
                        End If
                    End If

                    ' A count of zero confirms the item directly and writes one approval row for
                    ' usuario with the current time and the department and cargo found above.
                    ' Example: with no obra and ObraAprovacoes holding 0, numAprovacao becomes "0"
                    ' and this branch runs. Holding 2 instead, the approvals stay deleted and the
                    ' item waits for approval.
                    If (Val(numAprovacao) = 0) Then
                        geraPedidos.AlterarStatusConfItemPedServ(CShort(rsItens.Fields("Empresa_ServTemp").Value), CStr(rsItens.Fields("Obra_ServTemp").Value), CStr(rsItens.Fields("Serv_ServTemp").Value), CInt(rsItens.Fields("NumPedido_ServTemp").Value), 1)
                        cotacao.InserirAprovacaoPedServicos(CShort(rsItens.Fields("Empresa_ServTemp").Value), CStr(rsItens.Fields("Obra_ServTemp").Value), CStr(rsItens.Fields("Serv_ServTemp").Value), CInt(rsItens.Fields("NumPedido_ServTemp").Value), usuario, DateTime.Now, codDepto, codCargo, 0)
                        reqCompra = localRequisicao.ConsultarRequisicaoPorChave(empresa, CInt(rsItens.Fields("NumPedido_ServTemp").Value), CStr(rsItens.Fields("Obra_ServTemp").Value))

                        If (reqCompra.RowCount > 0) Then
                            reqInfo = New RequisicaoCompraInfo()
                            reqInfo = reqCompra.GetInfoData()
                            ' reqInfo is the requisition's current data; only Confirmada_ReqComp
                            ' is replaced, recomputed from the items, before it is written back.
                            reqInfo.Confirmada_ReqComp = localRequisicao.ConsultarStatusReqConfirmada(CShort(empresa), CStr(rsItens.Fields("Obra_ServTemp").Value), reqCompra.Num_ReqComp)
                            localRequisicao.AlterarRequisicaoCompra(reqInfo)
                        End If
                    End If

                    rsItens.MoveNext()
                Next
            End If

            resultado.Sucesso = True
            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every approval of one material item, or only one user's approvals. Department and
    ''' cargo descriptions come through left joins, so approvals without a matching department or
    ''' cargo still return. Callers rely on the aliases: NumJustAprov for justification cleanup,
    ''' Num_Aprov for ordering, Usuario for the latest approver, and RowCount or EOF to test for any
    ''' approval. Status_Conf is the constant 1 on every row.
    ''' </summary>
    Public Function ConsultarAprovacaoitemRequisicao(empresa As Integer, obra As String, itemPedido As Integer, codigoInsumo As String, numeroPedido As Integer, Optional usuario As String = "") As AprovacaoPedMat
        Dim aprovacaoConfirmadas = New AprovacaoPedMat()

        Try
            With aprovacaoConfirmadas
                .Query.AddResultColumn(AprovacaoPedMat.ColumnNames.DataAprov_ApPedM, "Data")
                .Query.AddResultColumn(AprovacaoPedMat.ColumnNames.UsrAprov_ApPedM, "Usuario")
                .Query.AddResultColumn(AprovacaoPedMat.ColumnNames.CodDep_ApPedM, "CodDepartamento")
                .Query.AddResultColumn(AprovacaoPedMat.ColumnNames.NumJusAprov_ApPedM, "NumJustAprov")
                .Query.AddResultColumn(Departamentos.ColumnNames.Descr_cad, "DescDepartamento", "Departamentos")
                .Query.AddResultColumn(AprovacaoPedMat.ColumnNames.CodCargo_ApPedM, "CodCargo")
                .Query.AddResultColumn(Cargos.ColumnNames.Descr_cad, "DescCargo", "Cargos")
                .Query.AddResultColumn(AprovacaoPedMat.ColumnNames.Num_ApPedM, "Num_Aprov")
                .Query.AddResultColumn("1", "Status_Conf")
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.Left)
                .Joins("Departamentos").CodDep_ApPedM.JoinColumn = Departamentos.ColumnNames.Cod_cad
                .Joins.Add("Cargos", JoinParameter.enumJoinType.Left)
                .Joins("Cargos").CodCargo_ApPedM.JoinColumn = Cargos.ColumnNames.Cod_cad
                .Where.Empresa_ApPedM.Value = empresa
                .Where.Obra_ApPedM.Value = obra
                .Where.ItemPed_ApPedM.Value = itemPedido
                .Where.Insumo_ApPedM.Value = codigoInsumo
                .Where.NumPedido_ApPedM.Value = numeroPedido

                ' A blank user leaves the approver unfiltered. Load("AND") combines all the Where
                ' values that were set with AND.
                If (Trim(usuario) <> "") Then
                    .Where.UsrAprov_ApPedM.Value = usuario
                End If

                .Query.Load("AND")
            End With
        Catch
            Throw
        End Try
        Return aprovacaoConfirmadas
    End Function

    ''' <summary>
    ''' Service counterpart of ConsultarAprovacaoitemRequisicao with the same aliases. Service
    ''' approvals are keyed by service code and order, without an item number.
    ''' </summary>
    Public Function ConsultarAprovacaoitemServicoRequisicao(empresa As Integer, obra As String, servico As String, numeroPedido As Integer, Optional usuario As String = "") As AprovacaoPedServ
        Dim aprovacaoConfirmadas = New AprovacaoPedServ()

        Try
            With aprovacaoConfirmadas
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.DataAprov_ApPedS, "Data")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.UsrAprov_ApPedS, "Usuario")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.CodDep_ApPedS, "CodDepartamento")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.NumJusAprov_ApPedS, "NumJustAprov")
                .Query.AddResultColumn(Departamentos.ColumnNames.Descr_cad, "DescDepartamento", "Departamentos")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.CodCargo_ApPedS, "CodCargo")
                .Query.AddResultColumn(Cargos.ColumnNames.Descr_cad, "DescCargo", "Cargos")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.Num_ApPedS, "Num_Aprov")
                .Query.AddResultColumn("1", "Status_Conf")
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.Left)
                .Joins("Departamentos").CodDep_ApPedS.JoinColumn = Departamentos.ColumnNames.Cod_cad
                .Joins.Add("Cargos", JoinParameter.enumJoinType.Left)
                .Joins("Cargos").CodCargo_ApPedS.JoinColumn = Cargos.ColumnNames.Cod_cad
                .Where.Empresa_ApPedS.Value = empresa
                .Where.Obra_ApPedS.Value = obra
                .Where.Serv_ApPedS.Value = servico
                .Where.NumPedido_ApPedS.Value = numeroPedido

                If (Trim(usuario) <> "") Then
                    .Where.UsrAprov_ApPedS.Value = usuario
                End If

                .Query.Load("AND")
            End With
        Catch
            Throw
        End Try
        Return aprovacaoConfirmadas
    End Function

    Public Function ConsultarTotalAprovacoesItemRequisicao(empresa As Integer, obra As String, itemPedido As Integer, codigoInsumo As String, numeroPedido As Integer) As Integer
        ' Counts the material approvals of one item through COUNT(*) aliased TotAprov, returning 0
        ' when no row loads. The approval and disapproval paths compare this count with the
        ' required count to decide Confirmado_temp.
        Dim aprovacaoConfirmadas = New AprovacaoPedMat()
        Dim qtdeAprovacoes As Integer = 0

        Try
            With aprovacaoConfirmadas
                .Query.AddResultColumn("COUNT(*)", "TotAprov")
                .Where.Empresa_ApPedM.Value = empresa
                .Where.Obra_ApPedM.Value = obra
                .Where.ItemPed_ApPedM.Value = itemPedido
                .Where.Insumo_ApPedM.Value = codigoInsumo
                .Where.NumPedido_ApPedM.Value = numeroPedido
                .Query.Load("AND")
                If (aprovacaoConfirmadas.RowCount > 0) Then
                    qtdeAprovacoes = CInt(aprovacaoConfirmadas.GetColumn("TotAprov"))
                End If
                Return qtdeAprovacoes
            End With
        Catch
            Throw
        End Try
    End Function

    Public Function ConsultarTotalAprovacoesItemServicoRequisicao(empresa As Integer, obra As String, servico As String, numeroPedido As Integer) As Integer
        ' Service version of the count, keyed by service and order without an item number.
        Dim aprovacaoConfirmadas = New AprovacaoPedServ()
        Dim qtdeAprovacoes As Integer = 0

        Try
            With aprovacaoConfirmadas
                .Query.AddResultColumn("COUNT(*)", "TotAprov")
                .Where.Empresa_ApPedS.Value = empresa
                .Where.Obra_ApPedS.Value = obra
                .Where.Serv_ApPedS.Value = servico
                .Where.NumPedido_ApPedS.Value = numeroPedido
                .Query.Load("AND")
                If (aprovacaoConfirmadas.RowCount > 0) Then
                    qtdeAprovacoes = CInt(aprovacaoConfirmadas.GetColumn("TotAprov"))
                End If
                Return qtdeAprovacoes
            End With
        Catch
            Throw
        End Try
    End Function

    'Novos e refeitos
    Public Function ValidarAprovacaoItemRequisicao(empresa As Integer, obra As String, codigoInsumo As String, numPedido As Integer, itemPedido As Integer, usuario As String, qtdeAprov As Integer, ByRef flagPedidoConfirmado As Byte) As ResultadoExecucao
        ' Pre-checks before a user approves a material item, stopping at the first failure. The
        ' item must exist and must not be confirmed; this user must not already have an approval
        ' on it; and it must not already have exactly qtdeAprov approvals. Every failure except
        ' "not found" sets flagPedidoConfirmado to 1. Example: qtdeAprov 2 with 2 approvals
        ' recorded fails with flag 1.
        Try
            Dim aprovacaoPedido = New AprovacaoPedMat()
            Dim resultado = New ResultadoExecucao()
            Dim ger As GerItensPedidos = New GerItensPedidos()
            Dim item = New ItensCot_temp()

            resultado.Sucesso = False

            item = ger.ConsultarItemPedidoPorChave(empresa, codigoInsumo, itemPedido, numPedido, obra)

            If (item.RowCount = 0) Then
                resultado.Mensagem = "Insumo não encontrado na base dados."
                resultado.Sucesso = False
                Return resultado
            End If

            If (item.Confirmado_temp = 1) Then
                resultado.Mensagem = "O item selecionado já foi aprovado."
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If

            'valida permissão do usuário
            If Not (ConsultarAprovacaoitemRequisicao(item.Empresa_temp, item.Obra_temp, item.ItemPed_Temp, item.Insumo_temp, item.NumPedido_temp, usuario).DefaultView.EOF) Then
                resultado.Mensagem = "O(a) usuário(a) " & usuario & " já realizou a aprovação!"
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If

            'verifica se o item já tem a quantidade de aprovações necessáira.
            If (ConsultarTotalAprovacoesItemRequisicao(item.Empresa_temp, item.Obra_temp, item.ItemPed_Temp, item.Insumo_temp, item.NumPedido_temp) = qtdeAprov) Then
                resultado.Mensagem = "O item já possui o número de aprovações necessárias!"
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same pre-checks and flag rules for a service item, using the service lookups.
    ''' </summary>
    Public Function ValidarAprovacaoItemServicoRequisicao(empresa As Integer, obra As String, servico As String, numPedido As Integer, usuario As String, qtdeAprov As Integer, ByRef flagPedidoConfirmado As Byte) As ResultadoExecucao
        Try
            Dim aprovacaoPedido = New AprovacaoPedServ()
            Dim resultado = New ResultadoExecucao()
            Dim ger As GerItensPedidos = New GerItensPedidos()
            Dim item = New ItensCotServ_temp()

            resultado.Sucesso = False

            item = ger.ConsultarItemPedidoDeServicoPorChave(empresa, numPedido, obra, servico)

            If (item.RowCount = 0) Then
                resultado.Mensagem = "Serviço não encontrado na base dados."
                resultado.Sucesso = False
                Return resultado
            End If

            If (item.Confirmado_ServTemp = 1) Then
                resultado.Mensagem = "O item selecionado já foi aprovado."
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If

            'valida permissão do usuário
            If Not (ConsultarAprovacaoitemServicoRequisicao(item.Empresa_ServTemp, item.Obra_ServTemp, item.Serv_ServTemp, item.NumPedido_ServTemp, usuario).DefaultView.EOF) Then
                resultado.Mensagem = "O(a) usuário(a) " & usuario & " já realizou a aprovação!"
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If

            'verifica se o item já tem a quantidade de aprovações necessáira.
            If (ConsultarTotalAprovacoesItemServicoRequisicao(item.Empresa_ServTemp, item.Obra_ServTemp, item.Serv_ServTemp, item.NumPedido_ServTemp) = qtdeAprov) Then
                resultado.Mensagem = "O item já possui o número de aprovações necessárias!"
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch
            Throw
        End Try
    End Function

#End Region

#Region "Métodos de desaprovação"

    '*********************************************
    '*********** Métodos de desaprovação *********
    '*********************************************
    Public Function DesaprovarRequisicaoCompra(empresa As Short, obra As String, numeroRequisicao As Integer, usuario As String, numJustificativaDesaprovarReq As Integer, obsJustificativaDesaprovarReq As String) As ResultadoExecucao
        ' Disapproves a whole requisition for a user. After the requisition-level validation, it
        ' sends every non-excluded item that has any approval or is confirmed to
        ' ExcluirAprovacaoItemRequisicaoCompra, each in its own transaction. Item failures do not
        ' stop the walk. Disapprovals already done stay in place, the requisition status is
        ' recomputed, and the distinct messages are returned together with Sucesso False.
        Try
            Dim resultado = New ResultadoExecucao()
            Dim geraAprova As GerAprovacao = New GerAprovacao()
            Dim requisicao As Repositorio.RequisicaoCompra = New Repositorio.RequisicaoCompra()
            Dim localRequisicao As GerRequisicaoCompra = New GerRequisicaoCompra()
            Dim acordoCorp As AcordoCorporativo = New AcordoCorporativo()
            Dim justificativaPadrao As JustificativasPadrao = New JustificativasPadrao()
            Dim mensErro = String.Empty
            Dim itensDaRequisicao As Recordset
            Dim aprovacoesPedMat = New AprovacaoPedMat()
            Dim tpProc As Byte
            'parametros de configuração do UAU
            Dim aprovarValorTotalRequisicao As Boolean = False
            Dim valorTotalRequisicao As Double
            resultado.Sucesso = True

            ' Existence, permission, stage and justification rules are checked once before any
            ' item is touched; a failure returns with nothing changed.
            resultado = ValidarExcluirAprovacaoRequisicaoCompra(empresa, obra, numeroRequisicao, usuario, numJustificativaDesaprovarReq)

            If (resultado.Sucesso = False) Then
                Return resultado
            End If

            Using config = New GerConfiguracoesUAU()
                ' When ConfGeral "WAprovarRequisicaoPorValTotal" is "SIM" in any letter case,
                ' every item is checked against the requisition total instead of its own VlTotal.
                Dim configGeral = config.ConsultarConfigGeraisPorChave("ConfGeral", "WAprovarRequisicaoPorValTotal")
                If (configGeral.RowCount <> 0) Then
                    If (UCase(DirectCast(configGeral, ConfigGerais).Valor_cfg) = "SIM") Then
                        aprovarValorTotalRequisicao = True
                    End If
                End If
            End Using

            ' Tipo_ReqComp 1 takes the material path; any other value is handled as a service
            ' requisition.
            tpProc = DirectCast(localRequisicao.ConsultarDadosRequisicaoCompra(empresa, obra, numeroRequisicao), Repositorio.RequisicaoCompra).Tipo_ReqComp

            If (aprovarValorTotalRequisicao = True) Then
                valorTotalRequisicao = localRequisicao.ConsultarTotalRequisicao(empresa, obra, CStr(numeroRequisicao), "")
            End If

            'Se a requisição for de material
            If (tpProc = 1) Then
                ' Items are fetched with an "empresa|obra" key; for example, empresa 1 and obra
                ' "OB01" give "1|OB01".
                itensDaRequisicao = localRequisicao.ConsultarItensRequisicoesGeral(empresa & "|" & obra, numeroRequisicao, "", "", False, False, "", "", "").DefaultView

                While (itensDaRequisicao.EOF = False)

                    If (itensDaRequisicao.Fields("Excluido_temp").Value = 0) Then
                        If (aprovarValorTotalRequisicao = False) Then
                            valorTotalRequisicao = CDbl(itensDaRequisicao.Fields("VlTotal").Value)
                        End If

                        ' An item is processed when it has any approval row or is already
                        ' confirmed; items with neither are skipped.
                        If (ConsultarAprovacaoitemRequisicao(empresa, obra, CInt(itensDaRequisicao.Fields("ItemPed_Temp").Value), CStr(itensDaRequisicao.Fields("Insumo_temp").Value), CInt(itensDaRequisicao.Fields("NumPedido_temp").Value)).RowCount <> 0 Or itensDaRequisicao.Fields("Confirmado_temp").Value = 1) Then
                            resultado = ExcluirAprovacaoItemRequisicaoCompra(CType(itensDaRequisicao.Fields("Empresa_temp").Value, Short), CStr(itensDaRequisicao.Fields("Obra_temp").Value), CStr(itensDaRequisicao.Fields("Insumo_temp").Value), CInt(itensDaRequisicao.Fields("ItemPed_Temp").Value), CInt(itensDaRequisicao.Fields("NumPedido_temp").Value), numeroRequisicao, valorTotalRequisicao, Dbl(itensDaRequisicao.Fields("PercExtrapolado_temp").Value), Dbl(itensDaRequisicao.Fields("ValorExtrapolado_temp").Value), usuario, numJustificativaDesaprovarReq, obsJustificativaDesaprovarReq, Aprovacao.Enumeradores.TipoRequisicaoCompra.Material)
                        End If

                        'Verifica se a mensagem veio preenchida, se sim, acumula as mensagens de erro
                        If (resultado.Sucesso = False And resultado.Mensagem <> "") Then
                            ' InStr returns 0 when the text is absent, so a message repeated by
                            ' several items is kept only once. resultado is not reset between
                            ' items, so this dedupe also absorbs an earlier message seen again on
                            ' a skipped item. Messages are separated by three CrLf pairs.
                            If (InStr(mensErro, resultado.Mensagem) = 0) Then
                                mensErro = mensErro & Trim(resultado.Mensagem) & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf
                            End If
                        End If
                    End If

                    itensDaRequisicao.MoveNext()
                End While
            Else 'se for de serviços
                itensDaRequisicao = localRequisicao.ConsultarItensServicoRequisicoesGeral(empresa & "|" & obra, numeroRequisicao, "", "", False, True, "", "", "").DefaultView

                While (itensDaRequisicao.EOF = False)

                    If (itensDaRequisicao.Fields("Excluido_Servtemp").Value = 0) Then
                        If (aprovarValorTotalRequisicao = False) Then
                            valorTotalRequisicao = CDbl(itensDaRequisicao.Fields("VlTotal").Value)
                        End If

                        If (ConsultarAprovacaoitemServicoRequisicao(empresa, obra, CStr(itensDaRequisicao.Fields("Serv_ServTemp").Value), CInt(itensDaRequisicao.Fields("NumPedido_ServTemp").Value)).RowCount <> 0 Or itensDaRequisicao.Fields("Confirmado_ServTemp").Value = 1) Then
                            ' Service items pass zero for both extrapolated values and their own
                            ' ItemPed_ServTemp as the item number.
                            resultado = ExcluirAprovacaoItemRequisicaoCompra(CType(itensDaRequisicao.Fields("Empresa_ServTemp").Value, Short), CStr(itensDaRequisicao.Fields("Obra_ServTemp").Value), CStr(itensDaRequisicao.Fields("Serv_ServTemp").Value), CInt(itensDaRequisicao.Fields("ItemPed_ServTemp").Value), CInt(itensDaRequisicao.Fields("NumPedido_ServTemp").Value), numeroRequisicao, valorTotalRequisicao, 0.0R, 0.0R, usuario, numJustificativaDesaprovarReq, obsJustificativaDesaprovarReq, Aprovacao.Enumeradores.TipoRequisicaoCompra.Servicos)
                        End If

                        If (resultado.Sucesso = False And resultado.Mensagem <> "") Then
                            If (InStr(mensErro, resultado.Mensagem) = 0) Then
                                mensErro = mensErro & Trim(resultado.Mensagem) & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf
                            End If
                        End If
                    End If

                    itensDaRequisicao.MoveNext()
                End While
            End If

            'confirmação da requisição
            AtualizaStatusConfirmacaoRequisicaoCompra(empresa, obra, numeroRequisicao)

            ' The requisition status is recomputed before errors are reported, so items
            ' disapproved before a failing one are reflected in Confirmada_ReqComp.
            If Not (String.IsNullOrEmpty(mensErro)) Then
                resultado.LimparMensagem()
                resultado.Mensagem = mensErro
                resultado.Sucesso = False
                Return resultado
            End If

            ' Without accumulated errors, the last resultado set in the walk is returned; if no
            ' item was processed, that is the validation result.
            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes approvals of one item and resets its confirmation. It resolves the required count,
    ''' decides whether all approvals or only the user's own may go, and validates the disapproval
    ''' when only the user's own may go. Then, inside one transaction, it records the justification,
    ''' deletes the approvals, cleans up justifications left without links, and unconfirms the item
    ''' when the remaining count differs from the required one.
    ''' </summary>
    Private Function ExcluirAprovacaoItemRequisicaoCompra(empresa As Short, obra As String, codigoItemReq As String, itemPed As Integer, numPedido As Integer, numRequisicao As Integer, valor As Double, percentualExtrapolado As Double, valorExtrapolado As Double, usuario As String, numJustificativaDesaprovarReq As Integer, obsJustificativaDesaprovarReq As String, tipoRequisicao As Aprovacao.Enumeradores.TipoRequisicaoCompra) As ResultadoExecucao
        Dim resultado = New ResultadoExecucao()
        Dim geraPedidos = New GerItensPedidos()
        Dim item = New Repositorio.ItensCot_temp()
        Dim dadosAprovacao As New DtoAprovacao()
        Dim cotacao As New GerCotacao()
        Dim contaAprovacoes As Integer, contAprovItemAtualizar As Integer, contaAprovExcluir As Integer
        Dim podeExcluirAprovacao As Boolean
        Dim contaAprovConfirmadas As Integer
        Dim cotGerais As GerCotacao = New GerCotacao()
        Dim geraAprova As GerAprovacao = New GerAprovacao()
        Dim loc As GerRequisicaoCompra = New GerRequisicaoCompra()

        Dim tr = TransactionMgr.ThreadTransactionMgr()

        Try

            resultado.Sucesso = True
            ' Rounds to two decimals by formatting and converting back. For example, 0.004 becomes
            ' 0 and is then raised to 0.01 below, and 150.457 becomes 150.46.
            valor = Format(valor, "###,###,###,###,##0.00") 'nunca aprovar por R$ 0,00 (colocando um centavo para aprovar)

            If (valor = 0) Then
                valor = 0.01
            End If

            ' The range count wins when non-zero. Otherwise the company/obra count applies, asked
            ' with the percentage flag True when the item has an extrapolated percentage, and
            ' never below 1. Example: range 0 with company 0 gives 1; range 0 with company 3 gives
            ' 3; range 2 gives 2.
            contaAprovExcluir = geraAprova.ConsultarNumeroDeAprovacaoPorFaixaRequisicao(empresa, obra, valor, percentualExtrapolado, valorExtrapolado, numPedido)

            If (contaAprovExcluir = 0) Then

                contaAprovacoes = CInt(geraAprova.ConsultarNumeroDeAprovacaoReqCompraCadEmpresaObra(empresa, obra, (percentualExtrapolado > 0), numPedido))
                contAprovItemAtualizar = If(contaAprovacoes <= 0, 1, contaAprovacoes)

            Else
                contAprovItemAtualizar = contaAprovExcluir
            End If

            If (contAprovItemAtualizar <= 0) Then
                contAprovItemAtualizar = 1
            End If

            'verifica se o usuário do processo está irregular - Inativo e Afastado

            If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then

                ' With origin 0 the check returns only whether usuario holds the
                ' ALUSUARIOINATREQCOMPRA exclusion permission. Holding it allows every approval of
                ' the item to be removed.
                podeExcluirAprovacao = VerificaNecessidadeExclusaoAprovacoesItemRequisicao(empresa, obra, numPedido, itemPed, codigoItemReq, usuario, usuario, 0).Sucesso
                contaAprovConfirmadas = ConsultarAprovacaoitemRequisicao(empresa, obra, itemPed, codigoItemReq, numPedido).RowCount

            Else
                podeExcluirAprovacao = VerificaNecessidadeExclusaoAprovacoesItemServRequisicao(empresa, obra, numPedido, codigoItemReq, usuario, usuario, 0).Sucesso
                contaAprovConfirmadas = ConsultarAprovacaoitemServicoRequisicao(empresa, obra, codigoItemReq, numPedido).RowCount
            End If

            ' More approvals recorded than required also allows removing all of them; for example,
            ' 3 recorded against 2 required.
            If (contaAprovConfirmadas > contAprovItemAtualizar) Then
                podeExcluirAprovacao = True
            End If


            'valida exclusão
            If (podeExcluirAprovacao = False) Then

                ' Without that allowance, the user must own an approval on the item and the
                ' structure must accept the disapproval. A failure here returns before the
                ' transaction starts.
                resultado = ValidarExcluirAprovacaoItemRequisicaoCompra(empresa, obra, codigoItemReq, itemPed, numPedido, numRequisicao, valor, percentualExtrapolado, valorExtrapolado, usuario, contAprovItemAtualizar, tipoRequisicao)

                If (resultado.Sucesso = False) Then
                    Return resultado
                End If

            End If

            ' From here on, work runs in the thread's transaction. Each failure rolls back and
            ' returns, and the Catch rolls back before rethrowing.
            tr.BeginTransaction()

            'Inserir a possível justificativa para desaprovação
            resultado = InserirJustificativaDesaprovarItemRequisicaoCompra(empresa, obra, codigoItemReq, itemPed, numPedido, usuario, numJustificativaDesaprovarReq, obsJustificativaDesaprovarReq)

            If (resultado.Sucesso = False) Then
                tr.RollbackTransaction()
                Return resultado
            End If

            'exclui as aprovações
            If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then
                ' An empty user deletes every approval of the item; otherwise only usuario's
                ' approval is removed.
                cotGerais.ExcluirAprovacaoPedMat(empresa, obra, codigoItemReq, numPedido, CShort(itemPed), If(podeExcluirAprovacao, "", usuario))
            Else
                geraPedidos.ExcluirAprovacaoPedServ(empresa, obra, codigoItemReq, numPedido, If(podeExcluirAprovacao, "", usuario))
            End If

            ' Runs after the delete, so justifications referenced only by the removed approvals
            ' are no longer linked. Origin below 3 selects the PedidoDeCompraMaterial type and any other
            ' origin PedidoDeCompraServico, for material and service items alike.
            resultado = geraAprova.ExcluirJustificativaSemVinculoComAprovacoes(If(loc.ConsultarRequisicaoPorChave(empresa, numPedido, obra).Origem_ReqComp < 3, EnTipoAprovacao.PedidoDeCompraMaterial, EnTipoAprovacao.PedidoDeCompraServico), -1)

            If (resultado.Sucesso = False) Then
                tr.RollbackTransaction()
                Return resultado
            End If

            Dim contaAprovTotalApos As Integer

            If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then
                ' Recounted after the delete. Example: with 2 required, removing the user's own
                ' approval leaves 1, which differs from 2, so the item is unconfirmed; removing
                ' all leaves 0 with the same effect. Only a count still equal to the required one
                ' keeps the item as it is.
                contaAprovTotalApos = ConsultarTotalAprovacoesItemRequisicao(empresa, obra, itemPed, codigoItemReq, numPedido)
            Else
                contaAprovTotalApos = ConsultarTotalAprovacoesItemServicoRequisicao(empresa, obra, codigoItemReq, numPedido)
            End If

            'se o total de aprovações for maior ou menor do que o item precisa, exclui a confirmação.
            If (contaAprovTotalApos <> contAprovItemAtualizar) Then
                resultado = GravarConfirmacaoItemRequisicaoCompra(empresa, obra, codigoItemReq, itemPed, numPedido, 0, usuario, tipoRequisicao)

                If (resultado.Sucesso = False) Then
                    tr.RollbackTransaction()

                    Return resultado
                End If
            End If

            tr.CommitTransaction()
            Return resultado

        Catch
            tr.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Records a disapproval justification only when ConfGeral "WvalidarCancelExclusaoPedidoCompra"
    ''' is "SIM"; otherwise it succeeds without writing. With the setting on, a zero justification
    ''' number fails. Any other number inserts a row with the item key, Tipo_jus 0, TipoItem_jus
    ''' False, the observation passed through TrocarCaracteresEspeciais, the current time and the
    ''' trimmed user.
    ''' </summary>
    Private Function InserirJustificativaDesaprovarItemRequisicaoCompra(empresa As Short, obra As String, codigoInsumo As String, itemPed As Integer, numPedido As Integer, usuario As String, numJustificativaDesaprovarReq As Integer, obsJustificativaDesaprovarReq As String) As ResultadoExecucao
        Dim resultado = New ResultadoExecucao()
        Dim geraAprova As GerAprovacao = New GerAprovacao()
        Dim exigirJustificativaDesaprov As String = ""
        Dim justificativa = New JustificativaItensCotInfo()
        Dim geraPedidos As GerPedidos = New GerPedidos()

        Try

            resultado.Sucesso = True

            Using config = New GerConfiguracoesUAU()
                Dim configGeral = config.ConsultarConfigGeraisPorChave("ConfGeral", "WvalidarCancelExclusaoPedidoCompra")
                If (configGeral.RowCount <> 0) Then
                    ' The value is upper-cased, so "sim" also enables the setting; a blank value
                    ' leaves it off.
                    If (Trim(configGeral.Valor_cfg) <> "") Then
                        exigirJustificativaDesaprov = UCase(configGeral.Valor_cfg)
                    End If
                End If
            End Using

            If (exigirJustificativaDesaprov = "SIM") Then

                If (numJustificativaDesaprovarReq = 0) Then
                    resultado.Mensagem = "Favor informe uma justificativa para que o item seja desaprovado."
                    resultado.Sucesso = False
                    Return resultado
                End If

                justificativa.NumJustificativaPadrao_jus = numJustificativaDesaprovarReq
                justificativa.Empresa_jus = empresa
                justificativa.Obra_jus = obra
                justificativa.Insumo_jus = codigoInsumo
                justificativa.NumPedido_jus = numPedido
                justificativa.ItemPed_jus = itemPed
                justificativa.TipoItem_jus = False
                justificativa.Tipo_jus = 0
                justificativa.Justificativa_jus = TrocarCaracteresEspeciais(obsJustificativaDesaprovarReq)
                justificativa.DataCad_jus = Now()
                justificativa.UsrCad_jus = Trim(usuario)
                geraPedidos.InserirJustificativaItemPedido(justificativa)
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checks that usuario may remove their own approval of an item. Without an approval by this
    ''' user, it returns Sucesso False with no message, which DesaprovarRequisicaoCompra's
    ''' accumulator ignores because it collects only non-empty messages. Otherwise it builds a
    ''' disapproval DTO and lets ValidarEstruturaDeAprovacao judge it against pending approvals,
    ''' appending company, obra, requisition and item lines to any failure.
    ''' </summary>
    Private Function ValidarExcluirAprovacaoItemRequisicaoCompra(empresa As Short, obra As String, codigoItemReq As String, itemPed As Integer, numPedido As Integer, numRequisicao As Integer, valor As Double, percentualExtrapolado As Double, valorExtrapolado As Double, usuario As String, numAprovEmpresa As Integer, tipoRequisicao As Aprovacao.Enumeradores.TipoRequisicaoCompra) As ResultadoExecucao

        Dim resultado = New ResultadoExecucao()
        Dim dadosAprovacao As New DtoAprovacao()
        Dim dadosAprovarReq As New DtoDadosAprovacaoRequisicaoCompra()
        Dim geraAprova As GerAprovacao = New GerAprovacao()
        Dim msgAvisoSaida As String
        Dim gerEmp As GerEmpresas = New GerEmpresas()
        Dim gerObras As GerObras = New GerObras()
        Dim reqLocal As GerRequisicaoCompra = New GerRequisicaoCompra()

        Try
            resultado.Sucesso = True
            If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then

                If (ConsultarAprovacaoitemRequisicao(empresa, obra, itemPed, codigoItemReq, numPedido, usuario).RowCount = 0) Then
                    resultado.Sucesso = False
                    Return resultado
                End If

            Else

                If (ConsultarAprovacaoitemServicoRequisicao(empresa, obra, codigoItemReq, numPedido, usuario).RowCount = 0) Then
                    resultado.Sucesso = False
                    Return resultado

                End If

            End If

            'Criando somente os parametros necessários para a verificação
            With dadosAprovarReq
                .Acao = EnAcao.Desaprovacao
                .CodigoDaEmpresa = empresa
                .CodigoDaObra = obra
                .Insumo = codigoItemReq
                .ItemDoPedido = itemPed
                .NumeroDoPedido = numPedido

                ' Origin below 3 maps to process type 8 with structure 7, and any other origin to
                ' process type 11 with structure 10. PrepararDadosAprovacaoItemRequisiaco and both
                ' VerificaNecessidade methods use the same mapping.
                If (reqLocal.ConsultarRequisicaoPorChave(empresa, numPedido, obra).Origem_ReqComp < 3) Then
                    .TipoDoProcesso = 8
                    .EstruturaAprovacao = 7
                Else
                    .TipoDoProcesso = 11
                    .EstruturaAprovacao = 10

                End If

                ' numAprovEmpresa is the required count already resolved by
                ' ExcluirAprovacaoItemRequisicaoCompra.
                .QuantidadeAprovacao = numAprovEmpresa
                .UsuarioLogado = usuario
                .ValorPedidoMaterial = valor
                .PercExtrapolado = percentualExtrapolado
                .ValorExtrapolado = valorExtrapolado
            End With

            dadosAprovacao = dadosAprovarReq
            resultado = geraAprova.ValidarEstruturaDeAprovacao(dadosAprovacao, EnTipoConsultaAprovacao.Pendentes)

            If (resultado.Sucesso = False) Then
                msgAvisoSaida = resultado.Mensagem & ControlChars.CrLf & "Empresa: " & empresa & " - " &
                            gerEmp.ConsultarDescricaoEmpresa(empresa) & ControlChars.CrLf & "Obra: " &
                            obra & " - " &
                            gerObras.ConsultarDescricaoObra(empresa, obra) & ControlChars.CrLf & "Requisição: " &
                            numRequisicao & ControlChars.CrLf & If((tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material), "Insumo: ", "Serviço: ") & codigoItemReq

                resultado.LimparMensagem()
                resultado.Mensagem = msgAvisoSaida
                Return resultado
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Requisition-level gate for disapproval, returning at the first failure. The requisition must
    ''' exist, the user must hold approval authorization, and the requisition must not be cancelled
    ''' (stage 2) or closed (stage 1). When the justification setting is on and
    ''' validarJustificativaDesaprovar is True, the given justification must also exist, be of type
    ''' 0 and be active.
    ''' </summary>
    Public Function ValidarExcluirAprovacaoRequisicaoCompra(empresa As Short, obra As String, numeroRequisicao As Integer, usuario As String, numJustificativaDesaprovarReq As Integer, Optional validarJustificativaDesaprovar As Boolean = True) As ResultadoExecucao
        Try

            Dim resultado = New ResultadoExecucao()
            Dim geraAprova As GerAprovacao = New GerAprovacao()
            Dim gerEmp As GerEmpresas = New GerEmpresas()
            Dim gerObras As GerObras = New GerObras()
            Dim requisicao As Repositorio.RequisicaoCompra = New Repositorio.RequisicaoCompra()
            Dim localRequisicao As GerRequisicaoCompra = New GerRequisicaoCompra()
            Dim acordoCorp As AcordoCorporativo = New AcordoCorporativo()
            Dim justificativaPadrao As JustificativasPadrao = New JustificativasPadrao()
            Dim msgSaida As String
            Dim validadePermissao As Comp.Seguranca.ValidadePermissao = New Comp.Seguranca.ValidadePermissao()
            Dim gerPerm As GerPermissoes = New GerPermissoes()
            Dim exigirJustificativaDesaprov As String = ""
            Dim justificativa = New JustificativasPadrao()

            resultado.Sucesso = True

            requisicao = localRequisicao.ConsultarDadosRequisicaoCompra(empresa, obra, numeroRequisicao)

            If (requisicao.RowCount = 0) Then
                resultado.Sucesso = False
                resultado.Mensagem = String.Format("Requisição de compra <{0}> não encontrada!", numeroRequisicao)
                Return resultado
            End If

            ' For origins 3 and 4, the second permission check replaces the first, so only the
            ' OBFATURAMENTODIRETO authorization decides.
            validadePermissao = gerPerm.UsuarioPossuiPermissao(usuario, empresa, obra, "ALREQUISICAOCOMPRA", EnumPermissaoUAU.Autorizacao_Aprovacao)

            If ({3, 4}.Contains(CType(requisicao, Repositorio.RequisicaoCompra).Origem_ReqComp)) Then
                validadePermissao = gerPerm.UsuarioPossuiPermissao(usuario, empresa, obra, "OBFATURAMENTODIRETO", EnumPermissaoUAU.Autorizacao_Aprovacao)
            End If

            If (validadePermissao.TemPermissao = False) Then
                resultado.AddMensagem(validadePermissao.MensValidacao)
                resultado.Sucesso = False
                Return resultado
            End If

            msgSaida = "Empresa: " & empresa & " - " & gerEmp.ConsultarDescricaoEmpresa(empresa) & ControlChars.CrLf & "Obra: " & obra & " - " & gerObras.ConsultarDescricaoObra(empresa, obra) & ControlChars.CrLf & "Requisição: " & numeroRequisicao

            If (DirectCast(requisicao, Repositorio.RequisicaoCompra).Estagio_ReqComp = 2) Then
                resultado.Sucesso = False
                resultado.Mensagem = "A requisição de compra está cancelada!" & ControlChars.CrLf & msgSaida
                Return resultado
            End If

            If (DirectCast(requisicao, Repositorio.RequisicaoCompra).Estagio_ReqComp = 1) Then
                resultado.Sucesso = False
                ' A closed requisition lists its payment processes; when there are any, the
                ' message names them and asks for them to be deleted first.
                Dim procs As String = RetornarProcessosRequisicaoCompra(empresa, obra, numeroRequisicao)

                If (procs <> "") Then
                    resultado.Mensagem = "A requisição de compra está fechada." & ControlChars.CrLf & " Será permitido desaprovar após excluir o(s) processo(s) de pagamento da requisição." & ControlChars.CrLf & msgSaida & ControlChars.CrLf & "Processo(s): " & procs
                Else
                    resultado.Mensagem = "A requisição de compra está fechada!" & ControlChars.CrLf & msgSaida
                End If

                Return resultado
            End If

            Using config = New GerConfiguracoesUAU()
                Dim configGeral = config.ConsultarConfigGeraisPorChave("ConfGeral", "WvalidarCancelExclusaoPedidoCompra")
                If (configGeral.RowCount <> 0) Then
                    If (Trim(configGeral.Valor_cfg) <> "") Then
                        exigirJustificativaDesaprov = UCase(configGeral.Valor_cfg)
                    End If
                End If
            End Using

            If (exigirJustificativaDesaprov = "SIM" And validarJustificativaDesaprovar = True) Then

                ' Passing validarJustificativaDesaprovar False skips every justification check,
                ' including this zero-number test.
                If (numJustificativaDesaprovarReq = 0) Then
                    resultado.Mensagem = "Favor informar uma justificativa para que a requisição de compra seja desaprovada. " & ControlChars.CrLf & msgSaida
                    resultado.Sucesso = False
                    Return resultado
                End If

                justificativa.LoadByPrimaryKey(numJustificativaDesaprovarReq)

                If (justificativa.RowCount = 0) Then
                    resultado.Mensagem = String.Format("A justificativa para desaprovação <{0}> não está cadastrada . ", numJustificativaDesaprovarReq) & ControlChars.CrLf & msgSaida
                    resultado.Sucesso = False
                    Return resultado
                End If

                If (justificativa.Tipo_jp <> 0) Then
                    ' Choose maps Tipo_jp values 1 to 4 to their labels; for any other value it
                    ' returns Nothing, and the label is left empty.
                    resultado.Mensagem = "A justificativa para desaprovar a requisição deve ser do tipo '0 - Exclusão/Reprovação'. " & ControlChars.CrLf & msgSaida & ControlChars.CrLf & "Justificativa informada: " & numJustificativaDesaprovarReq & ControlChars.CrLf & "Tipo: " & Choose(justificativa.Tipo_jp, "1 - Reativação de itens do pedido", "2 - Aprovação fora da sequência", "3 - Aprovação de controle físico/financeiro", "4 - Aplicação de material")
                    resultado.Sucesso = False
                    Return resultado
                End If

                ' AtivoInativo_jp True marks the justification as inactive.
                If (justificativa.AtivoInativo_jp) Then
                    resultado.Mensagem = "A justificativa está inativa. " & ControlChars.CrLf & msgSaida & ControlChars.CrLf & "Justificativa: " & numJustificativaDesaprovarReq
                    resultado.Sucesso = False
                    Return resultado
                End If
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Collects the payment process numbers linked to the requisition's purchase order, from both
    ''' dados_proc and ContasPagas, as a comma-separated string, or an empty string when there are
    ''' none. UNION removes duplicates and names its column after the first SELECT, so Num_Proc also
    ''' carries ContasPagas values. Example: 12 from dados_proc, plus 12 and 15 from ContasPagas,
    ''' give "12, 15" in database order.
    ''' </summary>
    Public Function RetornarProcessosRequisicaoCompra(ByVal empresa As Short, ByVal obra As String, ByVal numRequisicao As Integer) As String
        Dim procesosCompilados As String = String.Empty

        Dim sbSql = New StringBuilder()
        Dim dadosProc = New Dados_Proc()

        Try

            sbSql.Append(String.Format(" SELECT DISTINCT Num_Proc
                            FROM dados_proc
                    INNER JOIN RequisicaoCompra rc
                              ON rc.Empresa_ReqComp = Empresa_proc
                             AND rc.Obra_ReqComp = Obra_Proc
                             AND rc.NumOC_ReqComp = OrdemCompra_Proc
                           WHERE Empresa_proc = {0}
                             AND Obra_Proc = '{1}'
                             AND rc.Num_ReqComp = {2}
                         UNION 
                          SELECT DISTINCT NumProc_Pag 
                            FROM ContasPagas
                           INNER JOIN RequisicaoCompra rc
                              ON rc.Empresa_ReqComp = Empresa_pag
                             AND rc.Obra_ReqComp = ObraProc_Pag
                             AND rc.NumOC_ReqComp = OrdemCompra_Pag
                           WHERE Empresa_pag = {3}
                             AND ObraProc_Pag = '{4}'
	                         AND rc.Num_ReqComp = {5}", empresa, Replace(obra, "'", "''"), numRequisicao, empresa, Replace(obra, "'", "''"), numRequisicao))

            dadosProc.loadDefaultView(sbSql.ToString())

            While (Not dadosProc.DefaultView.EOF)
                ' A separator is added only once the string already holds a number, so there is no
                ' leading comma.
                procesosCompilados += If(procesosCompilados <> "", ", ", "") & dadosProc.Num_Proc
                dadosProc.MoveNext()
            End While

            Return procesosCompilados
        Catch
            Throw
        End Try
    End Function

#End Region

#Region "Métodos de aprovação"

    '*********************************************
    '*********** Métodos de aprovação *********
    '*********************************************
    Public Function ValidarAprovacaoRequisicaoCompra(empresa As Short, obra As String, numeroRequisicao As Integer, usuario As String, Optional codJustificativaAprovForaSeq As Integer = 0) As ResultadoExecucao
        ' Requisition-level gate for approval, returning at the first failure. It checks
        ' existence, approval authorization, that the stage is neither 2 (cancelled) nor 3
        ' (reprovada), that the requisition is not already confirmed, that any linked corporate
        ' agreement is active and within its term, and the direct-billing rule for origins 3 and
        ' 4. For companies with department- or range-based structures it also validates an
        ' out-of-sequence justification when a code above 0 is given.
        Try
            Dim resultado = New ResultadoExecucao()
            Dim geraAprova As GerAprovacao = New GerAprovacao()
            Dim gerEmp As GerEmpresas = New GerEmpresas()
            Dim gerObras As GerObras = New GerObras()
            Dim requisicao As Repositorio.RequisicaoCompra = New Repositorio.RequisicaoCompra()
            Dim localRequisicao As GerRequisicaoCompra = New GerRequisicaoCompra()
            Dim acordoCorp As AcordoCorporativo = New AcordoCorporativo()
            Dim justificativa As New JustificativasPadrao()
            Dim msgSaida As String
            Dim validadePermissao As Comp.Seguranca.ValidadePermissao = New Comp.Seguranca.ValidadePermissao()
            Dim gerPerm As GerPermissoes = New GerPermissoes()

            resultado.Sucesso = True

            'Somente para validar se tem essa requisição
            requisicao = localRequisicao.ConsultarDadosRequisicaoCompra(empresa, obra, numeroRequisicao)

            If (requisicao.RowCount = 0) Then
                resultado.Sucesso = False
                resultado.Mensagem = String.Format("Requisição <{0}> não encontrada!", numeroRequisicao)
                Return resultado
            End If

            'valida permissão do usuário para autorizar
            validadePermissao = gerPerm.UsuarioPossuiPermissao(usuario, empresa, obra, "ALREQUISICAOCOMPRA", EnumPermissaoUAU.Autorizacao_Aprovacao)

            If ({3, 4}.Contains(CType(requisicao, Repositorio.RequisicaoCompra).Origem_ReqComp)) Then
                validadePermissao = gerPerm.UsuarioPossuiPermissao(usuario, empresa, obra, "OBFATURAMENTODIRETO", EnumPermissaoUAU.Autorizacao_Aprovacao)
            End If

            If (validadePermissao.TemPermissao = False) Then
                resultado.AddMensagem("     " & validadePermissao.MensValidacao)
                resultado.Sucesso = False
                Return resultado
            End If

            msgSaida = "Empresa: " & empresa & " - " & gerEmp.ConsultarDescricaoEmpresa(empresa) & ControlChars.CrLf & "Obra: " & obra & " - " & gerObras.ConsultarDescricaoObra(empresa, obra) & ControlChars.CrLf & "Requisição: " & numeroRequisicao

            If (DirectCast(requisicao, Repositorio.RequisicaoCompra).Estagio_ReqComp = 2) Then
                resultado.Sucesso = False
                resultado.Mensagem = "A requisição de compra está cancelada. " & ControlChars.CrLf & "Para aprová-la, é necessário alterar o estágio para 0 - Criada, utilizando o botão 'Reativar'." & ControlChars.CrLf & msgSaida
                Return resultado
            End If

            If (DirectCast(requisicao, Repositorio.RequisicaoCompra).Estagio_ReqComp = 3) Then
                resultado.Sucesso = False
                resultado.Mensagem = "A requisição de compra está reprovada. " & ControlChars.CrLf & "Para confirmar, altere o estágio para 0 - Criada utilizando o botão 'Reativar'." & ControlChars.CrLf & msgSaida
                Return resultado
            End If

            ' Approval rejects an already confirmed requisition; the disapproval gate has no such
            ' check.
            If (DirectCast(requisicao, Repositorio.RequisicaoCompra).Confirmada_ReqComp = 1) Then
                resultado.Sucesso = False
                resultado.Mensagem = "A requisição de compra está confirmada." & ControlChars.CrLf & msgSaida
                Return resultado
            End If

            ' NumAc_ReqComp above 0 marks a requisition that came from an agreement. AtInat_ac 1,
            ' or a DataTermino_ac earlier than the current date and time, blocks confirmation.
            If (Dbl(requisicao.GetColumn("NumAc_ReqComp")) > 0) Then
                acordoCorp.ConsultarPorChave(DirectCast(requisicao, Repositorio.RequisicaoCompra).NumAc_ReqComp)
                If (DirectCast(acordoCorp, AcordoCorporativo).AtInat_ac = 1) Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Confirmação não permitida, a requisição foi gerada a partir de um acordo corporativo e o acordo encontra-se inativo." & ControlChars.CrLf & msgSaida & ControlChars.CrLf & "Num. acordo: " & DirectCast(requisicao, Repositorio.RequisicaoCompra).NumAc_ReqComp
                    Return resultado
                ElseIf (DirectCast(acordoCorp, AcordoCorporativo).DataTermino_ac < Date.Now()) Then
                    resultado.Sucesso = False
                    resultado.Mensagem = "Confirmação não permitida, a requisição foi gerada a partir de um acordo corporativo e o acordo não está mais com o período vigente." & ControlChars.CrLf & msgSaida & ControlChars.CrLf & "Num. acordo: " & DirectCast(requisicao, Repositorio.RequisicaoCompra).NumAc_ReqComp
                    Return resultado
                End If
            End If


            'se for requisição de faturamento direto, realizar a validação da necessidade de aprovar primeiro a entrada da NF
            If ({3, 4}.Contains(CType(requisicao, Repositorio.RequisicaoCompra).Origem_ReqComp)) Then
                ' For origins 3 and 4, ValidarAlcadaConfRequisicaoFatDireto decides, and its
                ' result replaces resultado.
                resultado = localRequisicao.ValidarAlcadaConfRequisicaoFatDireto(empresa, obra, numeroRequisicao)

                If (resultado.Sucesso = False) Then
                    Return resultado
                End If
            End If

            'se tiver validação por depto entao valida também a necessidade de justificativa para aprovação por fora da sequencia... 
            If (ValidacaoPorDepartamento(empresa) = True AndAlso codJustificativaAprovForaSeq > 0) Then

                ' ValidacaoPorDepartamento is evaluated first, so its query runs even when no code
                ' was given. The justification must then exist, be of type 2 and be active.
                justificativa.LoadByPrimaryKey(codJustificativaAprovForaSeq)

                If (justificativa.RowCount = 0) Then
                    resultado.Mensagem = String.Format("Justificativa de aprovação não está cadastrada no sistema. Verifique o código de justificativa informado '{0}'.", codJustificativaAprovForaSeq)
                    resultado.AddMensagem(msgSaida)
                    resultado.Sucesso = False
                    Return resultado
                End If

                If (justificativa.Tipo_jp <> 2) Then
                    resultado.Mensagem = String.Format("A justificativa informada não é do tipo '2 - Aprovação fora da sequência'. Verifique o código de justificativa informado '{0}'.", codJustificativaAprovForaSeq)
                    resultado.AddMensagem(msgSaida)
                    resultado.Sucesso = False
                    Return resultado
                End If

                If (justificativa.AtivoInativo_jp) Then
                    resultado.Mensagem = String.Format("A justificativa para aprovação fora da sequência está inativa no sistema. Verifique o código de justificativa informado '{0}'.", codJustificativaAprovForaSeq)
                    resultado.AddMensagem(msgSaida)
                    resultado.Sucesso = False
                    Return resultado
                End If

            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    Private Function ValidacaoPorDepartamento(Empresa As Integer) As Boolean
        Dim strBuf As New StringBuilder()
        Dim rs As New RecordsetClass
        Dim aprovacaoEmpresa As New AprovEmpresa
        Dim controlaPorDepto As Boolean

        Try
            ' Returns a row for department-based structures (AprovEmpDepartamento) and value-range
            ' structures (FaixaAprovacao) of type 7 for the company. The two results are combined with UNION.
            strBuf.Append("Select 1 As QtdeRegistros")
            strBuf.Append(" FROM AprovEmpresa AE1")
            strBuf.Append(" INNER JOIN AprovEmpDepartamento AED1")
            strBuf.Append(" ON  AED1.Num_ApEmpDep = AE1.Num_ApEmp ")
            strBuf.Append(String.Format(" WHERE AE1.Empresa_ApEmp =  {0} And AE1.Tipo_ApEmp = 7 ", Empresa))
            strBuf.Append(" UNION ")
            strBuf.Append(" Select 1 As QtdeRegistros")
            strBuf.Append(" FROM AprovEmpresa ")
            strBuf.Append(" INNER JOIN FaixaAprovacao On FaixaAprovacao.NumEstAp_faixaAp = AprovEmpresa.NumEstruturaAprovacao_ApEmp ")
            strBuf.Append(String.Format(" WHERE AprovEmpresa.Empresa_ApEmp = {0} And AprovEmpresa.Tipo_ApEmp = 7", Empresa))

            ' Only RecordCount is tested. Any row from either half marks the company as
            ' department-controlled; no rows leaves the default False.
            If aprovacaoEmpresa.LoadSqlRecordset(strBuf.ToString(), Nothing, CommandTypeEnum.adCmdText).RecordCount > 0 Then
                controlaPorDepto = True
            End If

            Return controlaPorDepto
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Combines the item pre-checks with the structure validation. When a pre-check sets the flag,
    ''' its result is returned as is; otherwise the pending-approvals result of
    ''' ValidarEstruturaDeAprovacao replaces it. A structure failure is forgiven for an
    ''' out-of-sequence approval carrying a justification key, or when the message contains "já
    ''' realizou a aprovação!". Any other failure gets company, obra, requisition and value lines
    ''' appended.
    ''' </summary>
    Private Function ValidarAprovacaoItem(dadosAprovacao As DtoAprovacao, numeroRequisicao As Integer, ByRef flagRequisicaoConfirmada As Byte, tipoRequisicao As Aprovacao.Enumeradores.TipoRequisicaoCompra) As ResultadoExecucao

        Try

            Dim resultado = New ResultadoExecucao()
            Dim geraAprova As GerAprovacao = New GerAprovacao()
            Dim gerEmp As GerEmpresas = New GerEmpresas()
            Dim gerObras As GerObras = New GerObras()
            Dim msgSaida As String
            resultado.Sucesso = True

            'executa as validações inerentes à classe
            If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then
                ' Both branches read the item code from Insumo; the service branch passes it as
                ' the service code.
                resultado = ValidarAprovacaoItemRequisicao(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).CodigoDaObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).Insumo, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).NumeroDoPedido, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ItemDoPedido, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).UsuarioLogado, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao, flagRequisicaoConfirmada)
            Else
                resultado = ValidarAprovacaoItemServicoRequisicao(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).CodigoDaObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).Insumo, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).NumeroDoPedido, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).UsuarioLogado, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao, flagRequisicaoConfirmada)
            End If

            If (flagRequisicaoConfirmada <> 1) Then

                resultado = geraAprova.ValidarEstruturaDeAprovacao(dadosAprovacao, EnTipoConsultaAprovacao.Pendentes)

                If (resultado.Sucesso = False) Then

                    If (dadosAprovacao.IsAprovForaSequencia) Then

                        ' PrepararDadosAprovacaoItemRequisiaco fills this key only when a
                        ' justification code above 0 was given.
                        If (dadosAprovacao.ChaveJustificativaAprovacao <> "") Then
                            resultado.Sucesso = True
                        End If

                    Else
                        'Caso de uma sequência não aprovada, porém o usuário tentou aprovar novamente, assim não dá erro.
                        If (InStr(resultado.Mensagem, "já realizou a aprovação!") <> 0) Then
                            ' This outcome depends on the exact wording of the message returned by
                            ' the structure validation; changing that text changes whether the
                            ' failure is forgiven.
                            resultado.Sucesso = True
                        Else
                            msgSaida = resultado.Mensagem & ControlChars.CrLf & "Empresa: " & CStr(dadosAprovacao.CodigoDaEmpresa) & " - " & gerEmp.ConsultarDescricaoEmpresa(dadosAprovacao.CodigoDaEmpresa) & ControlChars.CrLf & "Obra: " & DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).CodigoDaObra & " - " & gerObras.ConsultarDescricaoObra(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).CodigoDaObra) & ControlChars.CrLf & "Requisição: " & numeroRequisicao & ControlChars.CrLf & "Valor a ser aprovado: " & FormatNumber(DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ValorPedidoMaterial, 2)

                            resultado.LimparMensagem()
                            resultado.Mensagem = msgSaida
                        End If
                    End If
                End If
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consistency check after approving or disapproving: a confirmed item must have exactly the
    ''' required number of approvals, and an unconfirmed one must not. Here the range count is used
    ''' when positive; otherwise the
    ''' company/obra count applies, with a minimum of 1. Example: range 3 and company 2 give 3;
    ''' range 3 and company 0 give 3; both 0 give 1.
    ''' </summary>
    Public Function VerificaStatusConfirmacaoItemRequisicao(empresa As Integer, obra As String, codigoInsumo As String, pedido As Integer, valorItem As Double, itemPed As Integer, percExtrapolado As Double, valorExtrapolado As Double) As ResultadoExecucao
        Try
            Dim contaAprovacoes As Integer, contAprovItemAtualizar As Integer, contaAprovConfirmadas As Integer
            Dim geraPedidos = New GerItensPedidos()
            Dim item = New Repositorio.ItensCot_temp()
            Dim resultado = New ResultadoExecucao()
            Dim geraAprova As GerAprovacao = New GerAprovacao()

            ' Zero is raised to 0.01 so the range lookup receives a positive amount, the same rule
            ' the approval paths apply.
            If (valorItem = 0) Then
                valorItem = 0.01
            End If

            contaAprovConfirmadas = geraAprova.ConsultarNumeroDeAprovacaoPorFaixaRequisicao(empresa, obra, valorItem, percExtrapolado, valorExtrapolado, pedido)
            contaAprovacoes = CType(geraAprova.ConsultarNumeroDeAprovacaoReqCompraCadEmpresaObra(empresa, obra, (percExtrapolado > 0), pedido), Integer)

            If (contaAprovConfirmadas > 0) Then
                contaAprovacoes = contaAprovConfirmadas
            End If

            If (contaAprovacoes <= 0) Then
                contaAprovacoes = 1
            End If

            ' Holds the recorded total for the item, which is compared with the required count in
            ' contaAprovacoes. Example: with 2 required, 2 recorded and Confirmado_temp 0, the
            ' check fails; 1 recorded with Confirmado_temp 1 also fails; 2 recorded with
            ' Confirmado_temp 1 passes. A missing item passes.
            contAprovItemAtualizar = ConsultarTotalAprovacoesItemRequisicao(empresa, obra, itemPed, codigoInsumo, pedido)

            item = geraPedidos.ConsultarItemPedidoPorChave(empresa, codigoInsumo, itemPed, pedido, obra)

            'Verificar se o item já foi confirmado ou não 
            resultado.Sucesso = True

            If (item.RowCount > 0) Then
                If (item.Confirmado_temp = 1 And contAprovItemAtualizar <> contaAprovacoes) Then
                    resultado.Sucesso = False
                End If

                If (item.Confirmado_temp = 0 And contAprovItemAtualizar = contaAprovacoes) Then
                    resultado.Sucesso = False
                End If
            End If

            If Not (resultado.Sucesso) Then
                resultado.Mensagem = "Houve um erro no processo de aprovação/desaprovação. Por favor tente novamente." & ControlChars.CrLf & "Se o erro persistir entre em contato com o suporte."
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service version of the consistency check. It takes no extrapolated parameters, so it passes
    ''' this instance's PercExtrapolado and ValorExtrapolado to the range lookup, and it asks for
    ''' the company count with the percentage flag False.
    ''' </summary>
    Public Function VerificaStatusConfirmacaoItemServicoRequisicao(empresa As Integer, obra As String, servico As String, pedido As Integer, valorItem As Double) As ResultadoExecucao
        Try
            Dim contaAprovacoes As Integer, contAprovItemAtualizar As Integer, contaAprovConfirmadas As Integer
            Dim geraPedidos As GerItensPedidos
            geraPedidos = New GerItensPedidos()
            Dim item As Repositorio.ItensCotServ_temp
            item = New Repositorio.ItensCotServ_temp()
            Dim resultado = New ResultadoExecucao()
            Dim geraAprova As GerAprovacao = New GerAprovacao()

            If (valorItem = 0) Then
                valorItem = 0.01
            End If

            contaAprovConfirmadas = geraAprova.ConsultarNumeroDeAprovacaoPorFaixaRequisicao(empresa, obra, valorItem, PercExtrapolado, ValorExtrapolado, pedido)
            contaAprovacoes = CType(geraAprova.ConsultarNumeroDeAprovacaoReqCompraCadEmpresaObra(empresa, obra, False, pedido), Integer)

            If (contaAprovConfirmadas > 0) Then
                contaAprovacoes = contaAprovConfirmadas
            End If

            If (contaAprovacoes <= 0) Then
                contaAprovacoes = 1
            End If

            contAprovItemAtualizar = ConsultarTotalAprovacoesItemServicoRequisicao(empresa, obra, servico, pedido)

            item = geraPedidos.ConsultarItemPedidoDeServicoPorChave(empresa, pedido, obra, servico)

            'Verificar se o item já foi confirmado ou não 
            resultado.Sucesso = True

            If (item.RowCount > 0) Then
                If (item.Confirmado_ServTemp = 1 And contAprovItemAtualizar <> contaAprovacoes) Then
                    resultado.Sucesso = False
                End If

                If (item.Confirmado_ServTemp = 0 And contAprovItemAtualizar = contaAprovacoes) Then
                    resultado.Sucesso = False
                End If
            End If


            If Not (resultado.Sucesso) Then
                resultado.Mensagem = "Houve um erro no processo de aprovação/desaprovação. Por favor tente novamente." & ControlChars.CrLf & "Se o erro persistir entre em contato com o suporte."
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Decides whether all approvals of a material item may be removed; the flag holds a permission
    ''' result. With origemDesaprovacao 0 it returns only whether usuarioLogado holds the
    ''' ALUSUARIOINATREQCOMPRA exclusion permission. Otherwise, for a sequence-controlled structure
    ''' and a confirmed item with more than one approval, the latest approval decides. If its user
    ''' and usuarioGravado both equal usuarioLogado (ignoring case), resultado returns as
    ''' constructed; if not, Sucesso becomes that permission. All other cases also return resultado
    ''' as constructed.
    ''' </summary>
    Public Function VerificaNecessidadeExclusaoAprovacoesItemRequisicao(empresa As Integer, obra As String, pedido As Integer, itemPedido As Integer, codigoInsumo As String, usuarioLogado As String, usuarioGravado As String, origemDesaprovacao As Byte) As ResultadoExecucao
        Dim aprovacoesItem = New AprovacaoPedMat()
        Dim geraAprova As GerAprovacao = New GerAprovacao()
        Dim item = New Repositorio.ItensCot_temp()
        Dim geraPedidos As GerItensPedidos = New GerItensPedidos()
        Dim gerRequisicao As GerRequisicaoCompra = New GerRequisicaoCompra()
        Dim resultado = New ResultadoExecucao()
        Dim usuarioInativo As Boolean

        Try
            usuarioInativo = New GerPermissoes().UsuarioPossuiPermissao(usuarioLogado, empresa, obra, "ALUSUARIOINATREQCOMPRA", EnumPermissaoUAU.Exclusao).TemPermissao

            If (origemDesaprovacao = 0) Then
                resultado.Sucesso = usuarioInativo
                Return resultado
            End If

            item = geraPedidos.ConsultarItemPedidoPorChave(empresa, codigoInsumo, itemPedido, pedido, obra)

            ' Structure 7 is checked for origins below 3 and structure 10 otherwise, matching the
            ' DTO mapping.
            If (geraAprova.VerificarEmpresaControlaSequenciaEstruturaAprovacao(CType(empresa, Short), If(CType(gerRequisicao.ConsultarRequisicaoPorChave(empresa, pedido, obra), Repositorio.RequisicaoCompra).Origem_ReqComp < 3, 7, 10), obra).Sucesso) Then

                If (item.RowCount > 0 AndAlso item.Confirmado_temp = 1) Then

                    aprovacoesItem = ConsultarAprovacaoitemRequisicao(empresa, obra, itemPedido, codigoInsumo, pedido)

                    If (aprovacoesItem.RowCount > 1) Then
                        ' Sorting by Num_Aprov descending puts the most recent approval first, so
                        ' GetColumn reads its user.
                        aprovacoesItem.Sort = "Num_Aprov Desc"

                        'se o usuário logado é o usuário que confirmou o ultimo item, OK.
                        If ((aprovacoesItem.GetColumn("usuario").ToString().ToUpper() = usuarioLogado.ToUpper()) And (usuarioLogado.ToUpper() = usuarioGravado.ToUpper())) Then
                            Return resultado
                        End If

                        'se o usuário logado for inativo então dá problema.
                        resultado.Sucesso = usuarioInativo
                    End If
                End If
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Service counterpart with the same rules, using the service item and approval lookups.
    ''' </summary>
    Public Function VerificaNecessidadeExclusaoAprovacoesItemServRequisicao(empresa As Integer, obra As String, pedido As Integer, servico As String, usuarioLogado As String, usuarioGravado As String, origemDesaprovacao As Byte) As ResultadoExecucao
        Dim aprovacoesItem = New AprovacaoPedServ()
        Dim geraAprova As GerAprovacao = New GerAprovacao()
        Dim item = New Repositorio.ItensCotServ_temp()
        Dim geraPedidos As GerItensPedidos = New GerItensPedidos()
        Dim resultado = New ResultadoExecucao()
        Dim usuarioInativo As Boolean
        Dim gerRequisicao As GerRequisicaoCompra = New GerRequisicaoCompra()

        Try
            usuarioInativo = New GerPermissoes().UsuarioPossuiPermissao(usuarioLogado, empresa, obra, "ALUSUARIOINATREQCOMPRA", EnumPermissaoUAU.Exclusao).TemPermissao

            If (origemDesaprovacao = 0) Then
                resultado.Sucesso = usuarioInativo
                Return resultado
            End If

            item = geraPedidos.ConsultarItemPedidoDeServicoPorChave(empresa, pedido, obra, servico)

            If (geraAprova.VerificarEmpresaControlaSequenciaEstruturaAprovacao(CType(empresa, Short), If(CType(gerRequisicao.ConsultarRequisicaoPorChave(empresa, pedido, obra), Repositorio.RequisicaoCompra).Origem_ReqComp < 3, 7, 10), obra).Sucesso) Then

                If (item.RowCount > 0 AndAlso item.Confirmado_ServTemp = 1) Then

                    aprovacoesItem = ConsultarAprovacaoitemServicoRequisicao(empresa, obra, servico, pedido)

                    If (aprovacoesItem.RowCount > 1) Then
                        aprovacoesItem.Sort = "Num_Aprov Desc"

                        'se o usuário logado é o usuário que confirmou o ultimo item, OK.
                        If ((aprovacoesItem.GetColumn("usuario").ToString().ToUpper() = usuarioLogado.ToUpper()) And (usuarioLogado.ToUpper() = usuarioGravado.ToUpper())) Then
                            Return resultado
                        End If

                        'se o usuário logado for inativo então dá problema.
                        resultado.Sucesso = usuarioInativo
                    End If
                End If
            End If

            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Approves every pending item of a requisition for one user. Once
    ''' ValidarAprovacaoRequisicaoCompra passes, it resolves the user's department and cargo when
    ''' none were given. It then calls AprovarItemRequisicaoCompra for each unconfirmed,
    ''' non-excluded item the user has not yet approved. Like DesaprovarRequisicaoCompra, it
    ''' continues after item failures, recomputes the requisition's Confirmada flag and returns the
    ''' distinct messages joined together.
    ''' </summary>
    Public Function AprovarRequisicaoCompra(empresa As Short, obra As String, numeroRequisicao As Integer, usuario As String, codDepto As String, codCargo As String, codJustificativa As Integer, obsJustificativa As String) As ResultadoExecucao
        Dim resultado = New ResultadoExecucao()
        Dim lotacaoUsuario As UsrLot = New UsrLot()
        Dim depto As GerUsuarios = New GerUsuarios()
        Dim localRequisicao As GerRequisicaoCompra = New GerRequisicaoCompra()
        Dim itensDaRequisicao As Recordset
        Dim requisicao As Repositorio.RequisicaoCompra
        requisicao = New Repositorio.RequisicaoCompra()
        Dim aprovacoesPedMat = New AprovacaoPedMat()
        Dim mensErro As String = String.Empty

        Try

            ' codJustificativa is checked here as the out-of-sequence justification code.
            resultado = ValidarAprovacaoRequisicaoCompra(empresa, obra, numeroRequisicao, usuario, codJustificativa)

            If (resultado.Sucesso = False) Then
                Return resultado
            End If

            ' If(codDepto, "") treats Nothing like an empty string. The lookup also replaces
            ' codCargo, and appending "" turns database nulls into empty strings.
            If (If(codDepto, "") = String.Empty) Then
                lotacaoUsuario = depto.ConsultarDepartamentosECargosPorUsuario(usuario)

                If (lotacaoUsuario.RowCount > 0) Then
                    codDepto = CStr(DirectCast(lotacaoUsuario.DefaultView, RecordsetClass).Fields("codDepto").Value & "")
                    codCargo = CStr(DirectCast(lotacaoUsuario.DefaultView, RecordsetClass).Fields("codCargo").Value & "")
                End If
            End If

            Dim tpProc As Byte
            tpProc = CType(localRequisicao.ConsultarDadosRequisicaoCompra(empresa, obra, numeroRequisicao), Repositorio.RequisicaoCompra).Tipo_ReqComp
            'parametros de configuração do UAU
            Dim aprovarValorTotalRequisicao As Boolean = False
            Dim valorTotalRequisicao As Double

            Using config = New GerConfiguracoesUAU()
                Dim configGeral = config.ConsultarConfigGeraisPorChave("ConfGeral", "WAprovarRequisicaoPorValTotal")
                If (configGeral.RowCount <> 0) Then
                    If (UCase(DirectCast(configGeral, ConfigGerais).Valor_cfg) = "SIM") Then
                        aprovarValorTotalRequisicao = True
                    End If
                End If
            End Using

            If (aprovarValorTotalRequisicao = True) Then
                valorTotalRequisicao = localRequisicao.ConsultarTotalRequisicao(empresa, obra, CStr(numeroRequisicao), "")
            End If

            'Se a requisição for de material
            If (tpProc = 1) Then
                'Aprova os itens da requisição/pedido
                itensDaRequisicao = localRequisicao.ConsultarItensRequisicoesGeral(empresa & "|" & obra, numeroRequisicao, "", "", False, False, "", "", "").DefaultView

                While (itensDaRequisicao.EOF = False)

                    ' Confirmado_temp is compared with the string "0" and Excluido_temp with the
                    ' number 0; both rely on late-bound conversion of the field values.
                    If (itensDaRequisicao.Fields("Confirmado_temp").Value = "0" And itensDaRequisicao.Fields("Excluido_temp").Value = 0) Then
                        If (aprovarValorTotalRequisicao = False) Then
                            valorTotalRequisicao = CDbl(itensDaRequisicao.Fields("VlTotal").Value)
                        End If

                        ' Items the user already approved are skipped, so a repeated call adds no
                        ' duplicate approvals.
                        If (ConsultarAprovacaoitemRequisicao(empresa, obra, CInt(itensDaRequisicao.Fields("ItemPed_Temp").Value), CStr(itensDaRequisicao.Fields("Insumo_temp").Value), CInt(itensDaRequisicao.Fields("NumPedido_temp").Value), Trim(usuario)).RowCount = 0) Then
                            ' tpProc is converted to TipoRequisicaoCompra, so the item method
                            ' branches on the requisition's own type code.
                            resultado = AprovarItemRequisicaoCompra(CType(itensDaRequisicao.Fields("Empresa_temp").Value, Integer), CStr(itensDaRequisicao.Fields("Obra_temp").Value), CStr(itensDaRequisicao.Fields("Insumo_temp").Value), CInt(itensDaRequisicao.Fields("ItemPed_Temp").Value), CInt(itensDaRequisicao.Fields("NumPedido_temp").Value), numeroRequisicao, valorTotalRequisicao, Dbl(itensDaRequisicao.Fields("PercExtrapolado_temp").Value), Dbl(itensDaRequisicao.Fields("ValorExtrapolado_temp").Value), usuario, codDepto, codCargo, codJustificativa, obsJustificativa, CType(tpProc, Aprovacao.Enumeradores.TipoRequisicaoCompra))
                        End If

                        'Verifica se a mensagem veio preenchida, se sim, acumula as mensagens de erro
                        If (resultado.Sucesso = False And resultado.Mensagem <> "") Then
                            If (InStr(mensErro, resultado.Mensagem) = 0) Then
                                mensErro = mensErro & Trim(resultado.Mensagem) & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf
                            End If
                        End If
                    End If

                    itensDaRequisicao.MoveNext()
                End While

            Else 'se for de serviços
                'Aprova os itens da requisição/pedido
                itensDaRequisicao = localRequisicao.ConsultarItensServicoRequisicoesGeral(empresa & "|" & obra, numeroRequisicao, "", "", False, True, "", "", "").DefaultView

                While (itensDaRequisicao.EOF = False)

                    If (itensDaRequisicao.Fields("Confirmado_ServTemp").Value = "0" And itensDaRequisicao.Fields("Excluido_Servtemp").Value = 0) Then
                        If (aprovarValorTotalRequisicao = False) Then
                            valorTotalRequisicao = CDbl(itensDaRequisicao.Fields("VlTotal").Value)
                        End If

                        If (ConsultarAprovacaoitemServicoRequisicao(empresa, obra, CStr(itensDaRequisicao.Fields("Serv_ServTemp").Value), CInt(itensDaRequisicao.Fields("NumPedido_ServTemp").Value), Trim(usuario)).RowCount = 0) Then
                            resultado = AprovarItemRequisicaoCompra(CType(itensDaRequisicao.Fields("Empresa_ServTemp").Value, Integer), CStr(itensDaRequisicao.Fields("Obra_ServTemp").Value), CStr(itensDaRequisicao.Fields("Serv_ServTemp").Value), CInt(itensDaRequisicao.Fields("ItemPed_ServTemp").Value), CInt(itensDaRequisicao.Fields("NumPedido_ServTemp").Value), numeroRequisicao, valorTotalRequisicao, 0.0R, 0.0R, usuario, codDepto, codCargo, codJustificativa, obsJustificativa, CType(tpProc, Aprovacao.Enumeradores.TipoRequisicaoCompra))
                        End If

                        'Verifica se a mensagem veio preenchida, se sim, acumula as mensagens de erro
                        If (resultado.Sucesso = False And resultado.Mensagem <> "") Then
                            If (InStr(mensErro, resultado.Mensagem) = 0) Then
                                mensErro = mensErro & Trim(resultado.Mensagem) & ControlChars.CrLf & ControlChars.CrLf & ControlChars.CrLf
                            End If
                        End If
                    End If

                    itensDaRequisicao.MoveNext()
                End While
            End If

            AtualizaStatusConfirmacaoRequisicaoCompra(empresa, obra, numeroRequisicao)

            ' The status was refreshed even when some items failed, so Confirmada_ReqComp reflects
            ' the items that were approved.
            If Not (String.IsNullOrEmpty(mensErro)) Then
                resultado.LimparMensagem()
                resultado.Mensagem = mensErro
                resultado.Sucesso = False
                Return resultado
            End If

            ' Sucesso is set True whenever no message was accumulated, including when an item
            ' returned False with an empty message.
            resultado.Sucesso = True
            Return resultado
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Writes into Confirmada_ReqComp the status that ConsultarStatusReqConfirmada computes from
    ''' the items. Both loops call it after all item changes. The obra is embedded with single
    ''' quotes doubled.
    ''' </summary>
    Private Sub AtualizaStatusConfirmacaoRequisicaoCompra(empresa As Short, obra As String, numRequisicao As Integer)
        Dim requisicao = New Repositorio.RequisicaoCompra()
        Dim loc As GerRequisicaoCompra = New GerRequisicaoCompra()
        Dim sts As Byte
        Dim strSql As New StringBuilder()

        Try
            sts = loc.ConsultarStatusReqConfirmada(empresa, obra, numRequisicao)

            strSql.Append(String.Format("UPDATE RequisicaoCompra
                            SET Confirmada_ReqComp = {0} 
                          WHERE Empresa_ReqComp = {1} 
                            AND Obra_ReqComp = '{2}' 
                            AND Num_ReqComp = {3} ", sts, empresa, Replace(obra, "'", "''"), numRequisicao))

            requisicao.ExecuteSql(strSql.ToString())
        Catch
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Records one user's approval of one item and confirms the item once the required count is
    ''' reached. It loads the item, builds the DTO and runs ValidarAprovacaoItem. Then, inside the
    ''' thread's transaction, it inserts the rows from PrepararListaDeAprovacoesDoUsuario and
    ''' reconciles Confirmado with the new count. Validation failures return before the transaction
    ''' starts.
    ''' </summary>
    Public Function AprovarItemRequisicaoCompra(empresa As Integer, obra As String, codigoItemReq As String, itemPed As Integer, numPedido As Integer, numRequisicao As Integer, valor As Double, percentualExtrapolado As Double, valorExtrapolado As Double, usuario As String, departamento As String, cargo As String, codJustificativa As Integer, obsJustificativa As String, tipoRequisicao As Aprovacao.Enumeradores.TipoRequisicaoCompra) As ResultadoExecucao

        Dim resultado = New ResultadoExecucao()
        Dim geraPedidos = New GerItensPedidos()
        Dim item = New Repositorio.ItensCot_temp()
        Dim itemServico = New Repositorio.ItensCotServ_temp()
        Dim dadosAprovacao As New DtoAprovacao()
        Dim cotacao As New GerCotacao()
        Dim tr As TransactionMgr
        Dim podeConfirmarRequisicao As Byte = 0
        Dim contaAprovTotal As Integer = 0

        Dim listaSeqPendAprovAbaixoSeqUsuarioLog As New List(Of AprovacaoPedMatInfo)
        tr = TransactionMgr.ThreadTransactionMgr()

        'Verifica se passou da alçada para confirmar a requisição
        Try
            resultado.Sucesso = True

            If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then
                item = geraPedidos.ConsultarItemPedidoPorChave(empresa, codigoItemReq, itemPed, numPedido, obra)
            Else
                itemServico = geraPedidos.ConsultarItemPedidoDeServicoPorChave(empresa, numPedido, obra, codigoItemReq)
            End If

            ' Only the entity matching tipoRequisicao is loaded; the check fails when neither
            ' entity has rows.
            If (item.RowCount = 0 And itemServico.RowCount = 0) Then
                resultado.Mensagem = "Item <" & codigoItemReq & "> não encontrado na base de dados."
                resultado.Sucesso = False
                Return resultado
            End If

            dadosAprovacao = PrepararDadosAprovacaoItemRequisiaco(empresa, obra, codigoItemReq, itemPed, numPedido, usuario, valor, percentualExtrapolado, valorExtrapolado, departamento, cargo, codJustificativa, obsJustificativa)
            resultado = ValidarAprovacaoItem(dadosAprovacao, numRequisicao, podeConfirmarRequisicao, tipoRequisicao)

            If (resultado.Sucesso = False) Then
                Return resultado
            End If

            tr.BeginTransaction()

            ' When validation set the flag (item already confirmed, already approved by this user,
            ' or count already met), no rows are inserted, but the confirmation is still
            ' reconciled below.
            If (resultado.Sucesso And podeConfirmarRequisicao <> 1) Then
                'Envia aqui plural | singular
                listaSeqPendAprovAbaixoSeqUsuarioLog = PrepararListaDeAprovacoesDoUsuario(dadosAprovacao, tipoRequisicao)

                For Each aprovacaoInfo As AprovacaoPedMatInfo In listaSeqPendAprovAbaixoSeqUsuarioLog

                    If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then
                        ' Every row is recorded under usuario with the current time; only
                        ' department, cargo and justification number vary. Pending departments
                        ' approved out of sequence are therefore attributed to the logged user.
                        cotacao.InserirAprovacaoPedMat(CType(empresa, Short), obra, codigoItemReq, numPedido, CType(itemPed, Short), usuario, DateTime.Now, aprovacaoInfo.CodDep_ApPedM, aprovacaoInfo.CodCargo_ApPedM, aprovacaoInfo.NumJusAprov_ApPedM)
                    Else
                        cotacao.InserirAprovacaoPedServicos(CType(empresa, Short), obra, codigoItemReq, numPedido, usuario, DateTime.Now, aprovacaoInfo.CodDep_ApPedM, aprovacaoInfo.CodCargo_ApPedM, aprovacaoInfo.NumJusAprov_ApPedM)
                    End If
                Next

                ' Setting the flag after the inserts means the reconciliation below runs on every
                ' path that reaches the transaction.
                podeConfirmarRequisicao = 1
            End If

            If (podeConfirmarRequisicao = 1) Then

                If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then
                    contaAprovTotal = ConsultarTotalAprovacoesItemRequisicao(empresa, obra, itemPed, codigoItemReq, numPedido)

                    ' item.Confirmado_temp is the value read before the inserts. A write happens
                    ' only on a mismatch: 1 when the count equals QuantidadeAprovacao, otherwise
                    ' 0. Example: with 2 required, one earlier approval plus this one gives 2 with
                    ' Confirmado 0, so 1 is written; 1 of 2 with Confirmado 0 writes nothing.
                    If (item.Confirmado_temp = 0 And contaAprovTotal = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao) Or (item.Confirmado_temp = 1 And contaAprovTotal <> DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao) Then
                        resultado = GravarConfirmacaoItemRequisicaoCompra(item.Empresa_temp, item.Obra_temp, item.Insumo_temp, item.ItemPed_Temp, item.NumPedido_temp, If(contaAprovTotal = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao, 1, 0), usuario, tipoRequisicao)

                        If Not (resultado.Sucesso) Then
                            tr.RollbackTransaction()
                            Return resultado
                        End If
                    End If

                Else
                    contaAprovTotal = ConsultarTotalAprovacoesItemServicoRequisicao(empresa, obra, codigoItemReq, numPedido)

                    ' Same reconciliation for service items, using the service snapshot read
                    ' before the inserts.
                    If (itemServico.Confirmado_ServTemp = 0 And contaAprovTotal = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao) Or (itemServico.Confirmado_ServTemp = 1 And contaAprovTotal <> DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao) Then
                        resultado = GravarConfirmacaoItemRequisicaoCompra(itemServico.Empresa_ServTemp, itemServico.Obra_ServTemp, itemServico.Serv_ServTemp, itemServico.ItemPed_ServTemp, itemServico.NumPedido_ServTemp, If(contaAprovTotal = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao, 1, 0), usuario, tipoRequisicao)

                        If Not (resultado.Sucesso) Then
                            tr.RollbackTransaction()

                            Return resultado
                        End If
                    End If
                End If
            End If

            tr.CommitTransaction()

            Return resultado
        Catch
            tr.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the approval DTO for one item. It rounds the value to two decimals with a floor of
    ''' 0.01 and resolves the required count: the range count when non-zero, otherwise the
    ''' company/obra count with a floor of 1. It maps the requisition origin to process type and
    ''' structure, and fills user, department, cargo and extrapolated fields. IsAprovForaSequencia
    ''' and listaSeqPendAprovAbaixoSeqUsuarioLog, which later methods read, are not set here.
    ''' </summary>
    Private Function PrepararDadosAprovacaoItemRequisiaco(empresa As Integer, obra As String, codigoItemReq As String, itemPed As Integer, numPedido As Integer, usuario As String, valor As Double, percentualExtrapolado As Double, valorExtrapolado As Double, departamento As String, cargo As String, codJustificativa As Integer, obsJustificativa As String) As DtoAprovacao
        Try
            Dim dadosAprovacao As New DtoAprovacao()
            Dim dadosAprovarReq As New DtoDadosAprovacaoRequisicaoCompra()
            Dim config As New GerConfiguracoesUAU()
            Dim contaAprovTotal As Integer, contaAprovacoes As Integer
            Dim geraAprova As GerAprovacao = New GerAprovacao()
            Dim geraPedidos As GerItensPedidos = New GerItensPedidos()
            Dim contAprovItemAtualizar As Integer
            Dim requisicaoLoc As GerRequisicaoCompra = New GerRequisicaoCompra()

            valor = Format(valor, "###,###,###,###,##0.00") 'nunca aprovar por R$ 0,00 (colocando um centavo para aprovar)

            If (valor = 0) Then
                valor = 0.01
            End If

            ' The percentage flag passed to the company count is True when percentualExtrapolado
            ' is above 0, so items with an extrapolated percentage can get a different company
            ' count.
            contaAprovacoes = geraAprova.ConsultarNumeroDeAprovacaoPorFaixaRequisicao(empresa, obra, valor, percentualExtrapolado, valorExtrapolado, numPedido)

            If (contaAprovacoes = 0) Then
                contaAprovTotal = CInt(geraAprova.ConsultarNumeroDeAprovacaoReqCompraCadEmpresaObra(empresa, obra, (percentualExtrapolado > 0), numPedido))
                contAprovItemAtualizar = If(contaAprovTotal <= 0, 1, contaAprovTotal)
            Else
                contAprovItemAtualizar = contaAprovacoes
            End If

            With dadosAprovarReq
                .Acao = EnAcao.Aprovacao
                .CodigoDaEmpresa = CType(empresa, Short)
                .CodigoDaObra = obra
                .Insumo = codigoItemReq
                .ItemDoPedido = CType(itemPed, Short)
                .NumeroDoPedido = CInt(numPedido)

                If (CType(requisicaoLoc.ConsultarRequisicaoPorChave(empresa, numPedido, obra), Repositorio.RequisicaoCompra).Origem_ReqComp < 3) Then
                    .TipoDoProcesso = 8
                    .EstruturaAprovacao = 7
                Else
                    .TipoDoProcesso = 11
                    .EstruturaAprovacao = 10
                End If

                .QuantidadeAprovacao = contAprovItemAtualizar 'apenas a quantidade de aprovação suficiente
                .UsuarioLogado = usuario
                .ValorPedidoMaterial = valor
                .CodigoDepartamento = departamento
                .CodigoCargo = cargo
                .PercExtrapolado = percentualExtrapolado
                .ValorExtrapolado = valorExtrapolado
                ' The key has the form "observation|code"; code 5 gives the cleaned observation
                ' followed by "|5". A code of 0 leaves the key at the DTO's default.
                If (codJustificativa > 0) Then
                    .ChaveJustificativaAprovacao = TrocarCaracteresEspeciais(obsJustificativa) & "|" & CStr(codJustificativa)
                End If
            End With

            dadosAprovacao = dadosAprovarReq
            Return dadosAprovacao
        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the approval rows to insert for this approval, starting from the approvals already
    ''' recorded. An out-of-sequence approval with a justification key first adds one row per
    ''' pending department, all sharing one newly inserted justification, until the total reaches
    ''' QuantidadeAprovacao. The user's own row, with justification 0, is then added only if the
    ''' total still differs from the required count.
    ''' </summary>
    Private Function PrepararListaDeAprovacoesDoUsuario(dadosAprovacao As DtoAprovacao, tipoRequisicao As Aprovacao.Enumeradores.TipoRequisicaoCompra) As List(Of AprovacaoPedMatInfo)
        Try
            Dim listaSeqPendAprovAbaixoSeqUsuarioLog As New List(Of AprovacaoPedMatInfo)
            Dim listaInserir As DtoDepartamento()
            Dim linhaInserir = New AprovacaoPedMatInfo()
            Dim geraAprova As New GerAprovacao
            Dim contAprovTotal As Integer
            Dim numJusAprov As Integer

            If (tipoRequisicao = Aprovacao.Enumeradores.TipoRequisicaoCompra.Material) Then
                contAprovTotal = ConsultarTotalAprovacoesItemRequisicao(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).CodigoDaObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).ItemDoPedido, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).Insumo, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).NumeroDoPedido)
            Else
                contAprovTotal = ConsultarTotalAprovacoesItemServicoRequisicao(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).CodigoDaObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).Insumo, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).NumeroDoPedido)
            End If

            'primeiro prepara as aprovações dos "usuarios pendentes" que estão fora da sequência portanto serão considerados os aprovadores dos demais departamentos que não respeitam a sequencia
            If (dadosAprovacao.IsAprovForaSequencia And dadosAprovacao.ChaveJustificativaAprovacao.Trim() <> "") Then
                listaInserir = dadosAprovacao.listaSeqPendAprovAbaixoSeqUsuarioLog

                ' UBound of an empty array is -1, so the justification is inserted once and only
                ' when at least one pending department exists.
                If (UBound(listaInserir, 1) > -1) Then
                    numJusAprov = geraAprova.InserirJustificativaAprovacao(dadosAprovacao.ChaveJustificativaAprovacao, dadosAprovacao.TipoDoProcesso, DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).UsuarioLogado)
                End If

                For i As Integer = 0 To UBound(listaInserir, 1)
                    linhaInserir = New AprovacaoPedMatInfo()


                    linhaInserir.CodDep_ApPedM = listaInserir(i).CodigoDepartamento
                    linhaInserir.CodCargo_ApPedM = listaInserir(i).CodigoCargo
                    linhaInserir.NumJusAprov_ApPedM = numJusAprov
                    listaSeqPendAprovAbaixoSeqUsuarioLog.Add(linhaInserir)

                    contAprovTotal += 1

                    ' Stops as soon as the required total is reached. Example: with 3 required,
                    ' none recorded and pending A and B, the result is A, B and the user's row.
                    ' With pending A, B and C, the loop stops after C and the user's row is not
                    ' added.
                    If (contAprovTotal = DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao) Then
                        Exit For
                    End If
                Next
            End If

            'para a aprovação atual do usuario logado
            If (contAprovTotal <> DirectCast(dadosAprovacao, DtoDadosAprovacaoRequisicaoCompra).QuantidadeAprovacao) Then
                ' Compared with <>, so a total already above the required count also gets the
                ' user's row.
                linhaInserir = New AprovacaoPedMatInfo
                linhaInserir.CodDep_ApPedM = dadosAprovacao.CodigoDepartamento
                linhaInserir.CodCargo_ApPedM = dadosAprovacao.CodigoCargo
                linhaInserir.NumJusAprov_ApPedM = 0
                listaSeqPendAprovAbaixoSeqUsuarioLog.Add(linhaInserir)
            End If

            Return listaSeqPendAprovAbaixoSeqUsuarioLog

        Catch
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets an item's confirmation flag to 0 or 1: material items when tipoRequisicao is Material,
    ''' service items otherwise. Any other value fails before anything is read. The row is written
    ''' only when the flag differs from the target, and Sucesso is True whenever the item exists,
    ''' changed or not. A missing item fails with a message.
    ''' </summary>
    Public Function GravarConfirmacaoItemRequisicaoCompra(empresa As Integer, obra As String, codigoItemReq As String, itemPedido As Integer, numPedido As Integer, valorConfirmacao As Integer, usuarioConfirmacao As String, tipoRequisicao As Aprovacao.Enumeradores.TipoRequisicaoCompra) As ResultadoExecucao
        Dim item = New Repositorio.ItensCot_tempInfo()
        Dim itemLocal = New Repositorio.ItensCot_temp()
        Dim itemServLocal = New Repositorio.ItensCotServ_temp()
        Dim itemServico = New Repositorio.ItensCotServ_tempInfo()
        Dim resultado = New ResultadoExecucao()
        Dim geraPedidos = New GerItensPedidos()

        Try

            If (valorConfirmacao <> 0 And valorConfirmacao <> 1) Then
                resultado.Mensagem = "Valor para confirmação é inválido."
                resultado.Sucesso = False
                Return resultado
            End If

            Select Case tipoRequisicao
                Case Aprovacao.Enumeradores.TipoRequisicaoCompra.Material
                    itemLocal = geraPedidos.ConsultarItemPedidoPorChave(empresa, codigoItemReq, itemPedido, numPedido, obra)

                    If (itemLocal.RowCount > 0) Then
                        ' Comparing first avoids an update when the flag already holds the target
                        ' value.
                        If (itemLocal.Confirmado_temp <> valorConfirmacao) Then
                            item = itemLocal.GetInfoData()
                            item.Confirmado_temp = CByte(valorConfirmacao)
                            itemLocal.Alter(item)
                        End If

                        resultado.Sucesso = True
                    Else
                        resultado.Mensagem = "Item da requisição não encontrado na base de dados."
                        resultado.Sucesso = False
                    End If
                Case Else
                    itemServLocal = geraPedidos.ConsultarItemPedidoDeServicoPorChave(empresa, numPedido, obra, codigoItemReq)

                    If (itemServLocal.RowCount > 0) Then
                        If (itemServLocal.Confirmado_ServTemp <> valorConfirmacao) Then
                            itemServico = itemServLocal.GetInfoData()
                            itemServico.Confirmado_ServTemp = CByte(valorConfirmacao)
                            itemServLocal.Alter(itemServico)
                        End If

                        resultado.Sucesso = True
                    Else
                        resultado.Mensagem = "Item da requisição não encontrado na base de dados."
                        resultado.Sucesso = False
                    End If
            End Select

            Return resultado
        Catch
            Throw
        End Try
    End Function

#End Region

#End Region

#Region "IDisposable Members"

    ''' <summary>
    ''' Only records that disposal happened; nothing is released, and repeated calls leave the state
    ''' unchanged.
    ''' </summary>
    Protected Overridable Overloads Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements System.IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Dispose(True) runs first; SuppressFinalize then removes this instance from finalization.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
