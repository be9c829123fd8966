' Manages the approval records of service purchase order items. It builds the approval structure
' per department or per value range, reads, counts and deletes stored approvals, and records a new
' approval from the mobile flow. AprovarPedidoCompraServicoMob drives the main path: it checks
' that the item exists, builds the DTO in PrepararDadosAprovacaoPedidoServico and validates it
' through ValidarAprovacaoPedidoServicoMob and ValidarAprovacaoPedidoServico. It then inserts the
' rows from PrepararListaDeAprovacoesDoUsuario and sets Confirmado_ServTemp once the stored count
' matches the required quantity. Company, work, service and order number on the DTO key every
' query, and methods taking a DtoAprovacao DirectCast it to this class. In the mobile approval,
' the writes run inside the thread's transaction, which is committed or rolled back before the
' method exits.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' AutoDual exposes the public members, inherited ones included, to COM clients through a generated
''' dual interface, so changing member order or signatures changes that interface.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DtoDadosAprovacaoServico
    Inherits DtoAprovacao
    Implements IDisposable

    ''' <summary>
    ''' Holds the order number: every query in this class matches it against NumPedido_ApPedS, not
    ''' against an item column.
    ''' </summary>
    Private _ItemDoPedido As Integer
    Private _Insumo As String
    Private _NumeroDoServico As String
    ''' <summary>
    ''' Value used to pick the approval value range; PrepararDadosAprovacaoPedidoServico fills it
    ''' with quoted quantity times budget price.
    ''' </summary>
    Private _ValorPedidoServico As Double

    Public Property ItemDoPedido() As Integer
        Get
            Return _ItemDoPedido
        End Get
        Set(value As Integer)
            _ItemDoPedido = value
        End Set
    End Property

    Public Property Insumo() As String
        Get
            Return _Insumo
        End Get
        Set(value As String)
            _Insumo = value
        End Set
    End Property

    Public Property NumeroDoServico As String
        Get
            Return _NumeroDoServico
        End Get
        Set(value As String)
            _NumeroDoServico = value
        End Set
    End Property

    Public Property ValorPedidoServico As Double
        Get
            Return _ValorPedidoServico
        End Get
        Set(value As Double)
            _ValorPedidoServico = value
        End Set
    End Property

    ''' <summary>
    ''' Builds one DtoDepartamento per department row of the company's approval structure, in
    ''' recordset order, and attaches the user who already approved for each department. An empty
    ''' recordset gives an empty list.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacao(dadosAprovacao As DtoDadosAprovacaoServico, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Dim listaAprovacao As New List(Of DtoDepartamento)

        Dim aprovDepartamento = Me.ConsultarDepartamentoDeAprovacao(EmpresaAprovacao.GetInfoData)

        Dim qtdeRegistros As Integer = aprovDepartamento.RowCount
        For i As Integer = 1 To qtdeRegistros
            Dim info As New DtoDepartamento
            With info
                .OrdemAprovacao = aprovDepartamento.GetColumn("Sequencia_ApEmpDep")
                .CodigoDepartamento = aprovDepartamento.GetColumn("CodDep_ApEmpDep")
                .CodigoEmpresa = EmpresaAprovacao.Empresa_ApEmp
                .Departamento = aprovDepartamento.GetColumn("Descr_cad")
                ' Read from the company row, so every entry in the list carries the same value.
                .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")

                'Trazer usuário aprovador da estrutura atual
                Dim usuarioAprovacao = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento)
                ' Case-insensitive search among the entries already added for the same approver.
                ' Example: departments A and B both approved by "joao" and "JOAO". Without
                ' sequence control, B's user is cleared so one approval is not shown twice; with
                ' sequence control, B keeps the name.
                Dim usuarios = (From u In listaAprovacao
                                Where UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)
                                Select u).ToList
                'Se já foi aprovado, zerar o usuário se : (tem usuario aprovador e não é aprovação por sequencia)
                .UsuarioAprovacao = If(usuarios.Count > 0 And Not .IsSequencia, String.Empty, usuarioAprovacao)
            End With
            listaAprovacao.Add(info)

            ' Advances the recordset cursor; without it every iteration would read the first row
            ' again.
            aprovDepartamento.MoveNext()
        Next

        Return listaAprovacao
    End Function

    ''' <summary>
    ''' Works like ListarEstruturaDeAprovacao, but the structure comes from the value range that
    ''' matches the order value. Each entry also carries a post (cargo), which narrows the approver
    ''' lookup.
    ''' </summary>
    Public Function ListarEstruturaDeAprovacaoPorFaixaValor(dadosAprovacao As DtoDadosAprovacaoServico, EmpresaAprovacao As AprovEmpresa) As List(Of DtoDepartamento)
        Try
            Dim listaAprovacao As New List(Of DtoDepartamento)
            Dim serv As Double = dadosAprovacao.ValorPedidoServico
            ' A zero value becomes 0.01 so it still falls inside the lowest range.
            If serv = 0 Then
                serv = 0.01   ' <= Utilizado quando cotação não está preenchida
            End If
            ' Writes the value back onto the caller's DTO, so ValorSolicitado is set on it after
            ' this call.
            dadosAprovacao.ValorSolicitado = serv

            Dim aprovDepartamento = Me.ConsultarDepartamentoDeAprovacaoPorFaixaValor(EmpresaAprovacao.GetInfoData, serv)

            Dim qtdeRegistros As Integer = aprovDepartamento.RowCount
            For i As Integer = 1 To qtdeRegistros
                Dim info As New DtoDepartamento
                With info
                    ' Here the company code is read from each range row, while
                    ' ListarEstruturaDeAprovacao takes it from the company record.
                    .CodigoEmpresa = aprovDepartamento.GetColumn("Empresa_ApEmp")
                    .OrdemAprovacao = aprovDepartamento.GetColumn("Sequencia_fApDep")
                    .CodigoDepartamento = aprovDepartamento.GetColumn("CodigoDepartamento")
                    .Departamento = aprovDepartamento.GetColumn("DescDepartamento")
                    .CodigoCargo = aprovDepartamento.GetColumn("CodigoCargo")
                    .DescricaoCargo = aprovDepartamento.GetColumn("DescCargo")
                    .IsSequencia = EmpresaAprovacao.GetColumn("ControlarSeq_ApEmp")

                    'Trazer usuário aprovador da estrutura atual
                    Dim usuarioAprovacao = RecuperarUsuarioDaAprovacao(dadosAprovacao, .CodigoDepartamento, .CodigoCargo)
                    Dim usuarios = (From u In listaAprovacao
                                       Where UCase(u.UsuarioAprovacao) = UCase(usuarioAprovacao)
                                       Select u).ToList
                    'Se já foi aprovado, zerar o usuário se : (tem usuario aprovador e não é aprovação por sequencia)
                    .UsuarioAprovacao = If(usuarios.Count > 0 And Not .IsSequencia, String.Empty, usuarioAprovacao)
                End With
                listaAprovacao.Add(info)

                aprovDepartamento.MoveNext()
            Next
            Return listaAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Cria uma lista com base nas aprovações já realizadas.
    ''' </summary>
    Public Function ListarUsuarioAprovacao(dadosAprovacao As DtoDadosAprovacaoServico) As List(Of DtoDadosAprovacaoServico)
        ' Only the four key fields are copied from each stored row. The approver, department and
        ' date are not carried over, so repeated rows give repeated, identical keys.
        Dim aprovacao As New List(Of DtoDadosAprovacaoServico)

        Dim repPedidoServico As New AprovacaoPedServ
        With repPedidoServico
            .Where.Empresa_ApPedS.Value = dadosAprovacao.CodigoDaEmpresa
            .Where.Obra_ApPedS.Value = dadosAprovacao.CodigoDaObra
            .Where.Serv_ApPedS.Value = dadosAprovacao.NumeroDoServico
            .Where.NumPedido_ApPedS.Value = dadosAprovacao.ItemDoPedido
            .Query.Load()

            Dim dt As DataTable = .GetDataSet.Tables(0)
            For Each row As DataRow In dt.Rows
                aprovacao.Add(New DtoDadosAprovacaoServico With {
                              .CodigoDaEmpresa = row("Empresa_ApPedS"),
                              .CodigoDaObra = row("Obra_ApPedS"),
                              .NumeroDoServico = row("Serv_ApPedS"),
                              .ItemDoPedido = row("NumPedido_ApPedS")
                              })
            Next
        End With


        Return aprovacao
    End Function

    ''' <summary>
    ''' Returns the approver stored for the order item and department, or an empty string when there
    ''' is none. The argument is DirectCast to DtoDadosAprovacaoServico, so any other DtoAprovacao
    ''' subtype throws InvalidCastException.
    ''' </summary>
    Public Function RecuperarUsuarioDaAprovacao(dadosAprovacao As DtoAprovacao, codigoDepto As String, Optional codigoDoCargo As String = "") As String
        Dim repAprovacao As New AprovacaoPedServ
        Dim usuarioAprovacao As String = String.Empty

        With repAprovacao
            .Where.Empresa_ApPedS.Value = dadosAprovacao.CodigoDaEmpresa
            .Where.Obra_ApPedS.Value = DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).CodigoDaObra
            .Where.Serv_ApPedS.Value = DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).NumeroDoServico
            .Where.NumPedido_ApPedS.Value = DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).ItemDoPedido
            .Where.CodDep_ApPedS.Value = codigoDepto
            ' A blank or whitespace post skips the post filter, so any approval for the department
            ' matches; with several matches, the user of the current loaded row is returned.
            If Trim(codigoDoCargo) <> "" Then
                .Where.CodCargo_ApPedS.Value = codigoDoCargo
            End If
            .Query.Load()
            If .RowCount > 0 Then
                usuarioAprovacao = .UsrAprov_ApPedS
            End If
        End With

        Return usuarioAprovacao
    End Function


    ''' <summary>
    ''' Deletes the company's stored approvals for service items still unconfirmed
    ''' (Confirmado_ServTemp = 0). It is limited to works that have no service approval structure in
    ''' AprovEmpresa and no ObraAprovacoes row with NumAprovItemPedido_oa of zero or more. Sucesso
    ''' is set only after the statement runs, and errors propagate unchanged.
    ''' </summary>
    Public Overloads Sub ExcluirAprovacaoNaoConcluida(codigoEmpresa As Integer, resultado As ResultadoExecucao)
        Try
            Dim cltOperacao As New SqlClientEntity
            Dim sql As String = String.Empty
            sql += String.Format("DECLARE @codigoEmpresa AS SMALLINT ")
            sql += String.Format("SET @codigoEmpresa = {0}", codigoEmpresa)

            sql += String.Format(" DELETE FROM AprovacaoPedServ ")
            sql += String.Format(" FROM AprovacaoPedServ ")
            sql += String.Format(" INNER JOIN ItensCotServ_temp ON  ItensCotServ_temp.Empresa_ServTemp = AprovacaoPedServ.Empresa_ApPedS ")
            sql += String.Format("                              AND ItensCotServ_temp.Obra_ServTemp = AprovacaoPedServ.Obra_ApPedS ")
            sql += String.Format("                              AND ItensCotServ_temp.NumPedido_ServTemp = AprovacaoPedServ.NumPedido_ApPedS ")
            sql += String.Format("                              AND ItensCotServ_temp.Serv_ServTemp = AprovacaoPedServ.Serv_ApPedS ")
            ' The NOT EXISTS tests sit in the join condition rather than in WHERE; for an inner
            ' join this filters the same rows. CInt turns the enum into the numeric type code
            ' embedded in the text.
            sql += String.Format(" AND NOT EXISTS ( SELECT NULL FROM AprovEmpresa WHERE Empresa_ApEmp = Empresa_ApPedS And Obra_ApEmp = Obra_ApPedS And Tipo_ApEmp = " & CInt(EnumAprovadorDeObras.Servico) & ")")
            sql += String.Format(" AND NOT EXISTS ( SELECT NULL FROM ObraAprovacoes WHERE Empresa_oa = Empresa_ApPedS And Obra_oa = Obra_ApPedS  And NumAprovItemPedido_oa >= 0 )")

            ' No leading space is needed here, because the previous fragment ends with a closing
            ' parenthesis.
            sql += String.Format("WHERE AprovacaoPedServ.Empresa_ApPedS = @codigoEmpresa  ")
            sql += String.Format("      And ItensCotServ_temp.Confirmado_ServTemp = 0 ")

            cltOperacao.ExecuteSql(sql)
            resultado.Sucesso = True

        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Performs the same deletion for one work, without the approval-structure checks, so
    ''' unconfirmed items of a work that has a structure are cleared too.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa As Integer, codigoObra As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim cltOperacao As New SqlClientEntity
            Dim sql As String = String.Empty

            ' The work code goes in as a quoted literal with single quotes doubled, e.g. A'1
            ' becomes A''1; the company code is an Integer and is written as digits.
            sql = String.Format("DELETE FROM AprovacaoPedServ 
                    FROM AprovacaoPedServ 
                    INNER JOIN ItensCotServ_temp ON  ItensCotServ_temp.Empresa_ServTemp = AprovacaoPedServ.Empresa_ApPedS 
                    AND ItensCotServ_temp.Obra_ServTemp = AprovacaoPedServ.Obra_ApPedS 
                    AND ItensCotServ_temp.NumPedido_ServTemp = AprovacaoPedServ.NumPedido_ApPedS 
                    AND ItensCotServ_temp.Serv_ServTemp = AprovacaoPedServ.Serv_ApPedS 
                    WHERE AprovacaoPedServ.Empresa_ApPedS = {0}
                    AND AprovacaoPedServ.Obra_ApPedS = '{1}'  
                    AND ItensCotServ_temp.Confirmado_ServTemp = 0", codigoEmpresa, Replace(codigoObra, "'", "''"))
            cltOperacao.ExecuteSql(sql)
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes the approvals of one order item. With an empty or Nothing user the user filter is
    ''' left off and every approval of the item is removed; otherwise only that user's rows go.
    ''' </summary>
    Public Sub ExcluirAprovacaoPedServ(Empresa_ApPedS As Integer, Obra_ApPedS As String,
                                      NumPedido_ApPedS As Integer, Serv_ApPedS As String,
                                      UsrAprov_ApPedS As String)

        Try
            Dim itemAprov = New AprovacaoPedServ
            With itemAprov
                .Where.Empresa_ApPedS.Value = Empresa_ApPedS
                .Where.Obra_ApPedS.Value = Obra_ApPedS
                .Where.NumPedido_ApPedS.Value = NumPedido_ApPedS
                .Where.Serv_ApPedS.Value = Serv_ApPedS
                If Not String.IsNullOrEmpty(UsrAprov_ApPedS) Then
                    .Where.UsrAprov_ApPedS.Value = UsrAprov_ApPedS
                End If
                .Query.DeleteFromQuery()
            End With

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads the approvals of one order item with aliased columns for the approval grid and returns
    ''' the loaded repository itself, so callers read columns by alias, e.g. "Usuario" or
    ''' "Num_Aprov".
    ''' </summary>
    Public Function ConsultarAprovacaoPedidoServico(empresa As Integer, obra As String, servico As String, numeroPedido As Integer, Optional usuario As String = "") As AprovacaoPedServ
        Dim rep As New AprovacaoPedServ
        Try
            With rep
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.DataAprov_ApPedS, "Data")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.UsrAprov_ApPedS, "Usuario")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.CodDep_ApPedS, "CodDepartamento")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.NumJusAprov_ApPedS, "NumJustAprov")
                .Query.AddResultColumn(Departamentos.ColumnNames.Descr_cad, "DescDepartamento", "Departamentos")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.CodCargo_ApPedS, "CodCargo")
                .Query.AddResultColumn(Cargos.ColumnNames.Descr_cad, "DescCargo", "Cargos")
                .Query.AddResultColumn(AprovacaoPedServ.ColumnNames.Num_ApPedS, "Num_Aprov") ' <= Sequencia de aprovação
                .Query.AddResultColumn("1", "Status_Conf")  ' <= Usado no grid de aprovação para mudar o ícone da linha

                'Join com Departamento
                .Joins.Add("Departamentos", JoinParameter.enumJoinType.Left)
                .Joins("Departamentos").CodDep_ApPedS.JoinColumn = Departamentos.ColumnNames.Cod_cad

                'Join com Cargos
                .Joins.Add("Cargos", JoinParameter.enumJoinType.Left)
                .Joins("Cargos").CodCargo_ApPedS.JoinColumn = Cargos.ColumnNames.Cod_cad

                'filtrando os itens pedidos
                .Where.Empresa_ApPedS.Value = empresa
                .Where.Obra_ApPedS.Value = obra
                .Where.Serv_ApPedS.Value = servico
                .Where.NumPedido_ApPedS.Value = numeroPedido
                ' A blank user returns every approver of the item; ValidarAprovacaoPedidoServico
                ' passes a user to test for an earlier approval by that user.
                If Trim(usuario) <> "" Then
                    .Where.UsrAprov_ApPedS.Value = usuario
                End If

                .Query.Load()
            End With

            Return rep

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Counts the stored approvals of one order item and returns 0 when the query yields no row.
    ''' </summary>
    Public Function ConsultarTotalAprovacoesPedidoServico(empresa As Integer, obra As String, servico As String, numeroPedido As Integer) As Integer
        Dim rep As New AprovacaoPedServ
        Dim retorno As Integer = 0

        Try
            With rep
                .Query.AddResultColumn("COUNT(*)", "TotAprov")
                .Where.Empresa_ApPedS.Value = empresa
                .Where.Obra_ApPedS.Value = obra
                .Where.Serv_ApPedS.Value = servico
                .Where.NumPedido_ApPedS.Value = numeroPedido
                .Query.Load()

                If rep.RowCount > 0 Then
                    ' The aliased COUNT value is converted to Integer on assignment.
                    retorno = .GetColumn("TotAprov")
                End If
            End With

            Return retorno

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Runs the pre-insert checks in order and stops at the first failure: item missing, item
    ''' already confirmed, user already approved, required count already reached. The last three set
    ''' flagPedidoConfirmado to 1, so AprovarPedidoCompraServicoMob skips inserting and goes to its
    ''' confirmation step; a missing item leaves the flag unchanged.
    ''' </summary>
    Public Function ValidarAprovacaoPedidoServico(empresa As Integer,
                                                  obra As String,
                                                  numPedido As Integer,
                                                  servico As String,
                                                  usuario As String,
                                                  qtdeAprov As Integer,
                                                  ByRef flagPedidoConfirmado As Byte) As ResultadoExecucao
        Try
            Dim repAprovacaoPed As New AprovacaoPedServ
            Dim resultado As New ResultadoExecucao
            Dim serv As New GerItensPedidos
            Dim itemAprov As New ItensCotServ_temp

            resultado.Sucesso = False

            'Verificar se o Item do Pedido existe na base de dados
            itemAprov = serv.ConsultarItemPedidoDeServicoPorChave(empresa, numPedido, obra, servico)
            If itemAprov.RowCount = 0 Then
                resultado.Mensagem = "Serviço não encontrado na base dados."
                resultado.Sucesso = False
                Return resultado
            End If

            'Verifica se o item já foi aprovado
            If itemAprov.Confirmado_ServTemp = 1 Then
                resultado.Mensagem = "O Serviço selecionado já foi aprovado"
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If


            'Verifica se o usuário já realizou a aprovação anteriormente
            Dim aprovPed = Me.ConsultarAprovacaoPedidoServico(itemAprov.Empresa_ServTemp,
                                                               itemAprov.Obra_ServTemp,
                                                               itemAprov.Serv_ServTemp,
                                                               itemAprov.NumPedido_ServTemp,
                                                               usuario)
            ' EOF is False when at least one approval by this user was loaded.
            If aprovPed.DefaultView.EOF = False Then
                resultado.Mensagem = String.Concat("O(a) usuário(a) ", usuario, " já realizou a aprovação!")
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If

            'Verifica se já possui a quantidade de aprovações necessárias no item
            If ConsultarTotalAprovacoesPedidoServico(itemAprov.Empresa_ServTemp,
                                                      itemAprov.Obra_ServTemp,
                                                      itemAprov.Serv_ServTemp,
                                                      itemAprov.NumPedido_ServTemp) = qtdeAprov Then
                resultado.Mensagem = String.Concat("O item já possui o número de aprovações necessárias!")
                flagPedidoConfirmado = 1
                resultado.Sucesso = False
                Return resultado
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Records the logged user's approval of one service order item from the mobile flow. It
    ''' returns the validation failure, the failure of the final confirmation check, or that check's
    ''' success.
    ''' </summary>
    Public Function AprovarPedidoCompraServicoMob(empresa As Integer,
                                              obra As String,
                                              servico As String,
                                              numPedido As Integer,
                                              usuario As String,
                                              departamento As String,
                                              cargo As String,
                                              codJustificativa As Integer,
                                              obsJustificativa As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim serv As New GerItensPedidos
        Dim itemAprov As New ItensCotServ_temp
        Dim itemAprovInfo As New ItensCotServ_tempInfo
        Dim aprovacao As New AprovacaoPedServInfo
        Dim dadosAprovacao As New DtoAprovacao
        Dim ger As New GerPedidos
        Dim txn As TransactionMgr
        Dim flagPedidoConfirmado As Byte = 0
        Dim qtdeAprov As Integer = 0
        Dim listaAprovacao As New List(Of AprovacaoPedServInfo)
        Dim g As New GerMedicao
        ' Taken from TransactionMgr.ThreadTransactionMgr before the Try, so the Catch can roll it
        ' back.
        txn = TransactionMgr.ThreadTransactionMgr()

        Try
            resultado.Sucesso = True

            ' If treats Nothing as an empty string. With no department given,
            ' GerMedicao.RetornarDeptoCargoUsuario is called with the user and both variables, and
            ' later steps use whatever they hold afterward.
            If If(departamento, "") = "" Then
                g.RetornarDeptoCargoUsuario(usuario, departamento, cargo)
            End If

            'verificar se o Item do Pedido existe na base de dados
            itemAprov = serv.ConsultarItemPedidoDeServicoPorChave(empresa, numPedido, obra, servico)
            If itemAprov.RowCount = 0 Then
                resultado.Mensagem = "Item <" & servico & "> não encontrado na base de dados."
                resultado.Sucesso = False
                Return resultado
            End If

            'Preparar dados para aprovação
            dadosAprovacao = Me.PrepararDadosAprovacaoPedidoServico(empresa, obra, servico, numPedido, usuario, departamento, cargo, codJustificativa, obsJustificativa)

            'Validar aprovação
            resultado = ValidarAprovacaoPedidoServicoMob(dadosAprovacao, flagPedidoConfirmado)

            ' The transaction starts only after validation. The reads above run outside it, while
            ' the inserts, the confirmation update and the final check below run inside it.
            txn.BeginTransaction()

            'Preparar aprovação
            If resultado.Sucesso And flagPedidoConfirmado <> 1 Then
                listaAprovacao = PrepararListaDeAprovacoesDoUsuario(dadosAprovacao)
                ' Every row is stored under the logged user and the current time. Department, post
                ' and justification are copied only when filled, so empty values keep the record's
                ' defaults.
                For Each info As AprovacaoPedServInfo In listaAprovacao
                    aprovacao = New AprovacaoPedServInfo
                    aprovacao.Empresa_ApPedS = empresa
                    aprovacao.Obra_ApPedS = obra
                    aprovacao.Serv_ApPedS = servico
                    aprovacao.NumPedido_ApPedS = numPedido
                    aprovacao.UsrAprov_ApPedS = usuario
                    aprovacao.DataAprov_ApPedS = Date.Now
                    If info.CodDep_ApPedS <> "" Then
                        aprovacao.CodDep_ApPedS = info.CodDep_ApPedS
                    End If
                    If info.CodCargo_ApPedS <> "" Then
                        aprovacao.CodCargo_ApPedS = info.CodCargo_ApPedS
                    End If
                    If info.NumJusAprov_ApPedS > 0 Then
                        aprovacao.NumJusAprov_ApPedS = info.NumJusAprov_ApPedS
                    End If
                    ger.InserirAprovacaoPedServico(aprovacao)
                Next

                flagPedidoConfirmado = 1
            End If

            'Atualizar valor do campo Confirmado_ServTemp = 1 quando pedido estiver totalmente aprovado sempre no momento da aprovação
            If flagPedidoConfirmado = 1 Then
                'Verifica qtde e total de aprovações
                qtdeAprov = ConsultarTotalAprovacoesPedidoServico(empresa, obra, servico, numPedido)
                ' And binds tighter than Or. The update runs when an unconfirmed item has reached
                ' the required count, or when a confirmed item no longer matches it. Example with
                ' 2 required: an unconfirmed item with 2 approvals becomes 1, and a confirmed item
                ' with 1 approval becomes 0.
                If (itemAprov.Confirmado_ServTemp = 0 And qtdeAprov = DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).QuantidadeAprovacao Or
                    itemAprov.Confirmado_ServTemp = 1 And qtdeAprov <> DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).QuantidadeAprovacao) Then
                    'Atualiza a transferencia como aprovado parcialmente ou completamente
                    itemAprovInfo = itemAprov.GetInfoData
                    itemAprovInfo.Confirmado_ServTemp = If(qtdeAprov = DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).QuantidadeAprovacao, 1, 0)
                    itemAprov.Alter(itemAprovInfo)
                End If
            End If

            ' Saves the validation outcome before resultado is reused for the final check.
            Dim resultadoValidacao As ResultadoExecucao = resultado
            ' A failure from this GerItensPedidos check rolls back everything written since
            ' BeginTransaction, inserted approvals and confirmation change included.
            resultado = serv.ValidarItemPedidoConfirmadoSemAprov(empresa, obra, numPedido, servico, GerItensPedidos.EnumTipoItemPedido.Servico)
            If Not resultado.Sucesso Then
                txn.RollbackTransaction()
                Return resultado
            End If

            txn.CommitTransaction()
            ' A failure with the flag set (already confirmed or approved) went through the
            ' confirmation check above, so only the other failures are returned.
            If Not resultadoValidacao.Sucesso And flagPedidoConfirmado <> 1 Then
                Return resultadoValidacao
            End If
            Return resultado
        Catch ex As Exception
            txn.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the DTO for one approval. The order value picks the value range, and that range's
    ''' approval count becomes QuantidadeAprovacao. It returns a DtoDadosAprovacaoServico typed as
    ''' DtoAprovacao, which the later DirectCasts rely on.
    ''' </summary>
    Private Function PrepararDadosAprovacaoPedidoServico(empresa As Integer, obra As String, servico As String, numPedido As Integer, usuario As String, departamento As String, cargo As String, codJustificativa As Integer, obsJustificativa As String) As DtoAprovacao
        Try
            Dim novaAprovacao As New DtoAprovacao
            Dim dtoAprovacaoServico As New DtoDadosAprovacaoServico
            Dim configuracoes As New GerConfiguracoesUAU
            Dim cntAprovOrc As Double
            Dim qtdeRegistrosPorFaixa As Integer
            Dim qtdeRegistros As Integer
            Dim aprovacao As New GerAprovacao
            Dim itemAprov As New ItensCotServ_temp
            Dim serv As New GerItensPedidos

            itemAprov = serv.ConsultarItemPedidoDeServicoPorChave(empresa, numPedido, obra, servico)
            ' Quoted quantity times budget price, formatted to two decimals and converted back to
            ' Double; e.g. 4 × 2.5 gives 10.
            cntAprovOrc = Format(itemAprov.QtdeCot_ServTemp * itemAprov.PrecoOrc_ServTemp, "###,###,###,###,##0.00")

            'Criar contador Valor = 0.01 para Itens com preço 0,00, desta forma achamos a faixa.
            If cntAprovOrc = 0.0 Then cntAprovOrc = 0.01

            qtdeRegistrosPorFaixa = aprovacao.ConsultarNumeroDeAprovacaoPorFaixaPedido(empresa, obra, cntAprovOrc, Nothing, Nothing)
            If qtdeRegistrosPorFaixa = 0 Then
                ' Fallback when no range matches: the count configured for the company and work is
                ' used, and zero or less becomes 1, so at least one approval is required.
                qtdeRegistros = aprovacao.ConsultarNumeroDeAprovacaoPedidoCadEmpresaObra(empresa, obra, False)
                If qtdeRegistros <= 0 Then qtdeRegistros = 1
            Else
                qtdeRegistros = qtdeRegistrosPorFaixa
            End If


            With dtoAprovacaoServico
                .Acao = EnAcao.Aprovacao
                .CodigoDaEmpresa = empresa
                .CodigoDaObra = obra
                .ItemDoPedido = numPedido
                .NumeroDoServico = servico
                .TipoDoProcesso = EnTipoAprovacao.PedidoDeCompraServico
                .EstruturaAprovacao = 1
                .QuantidadeAprovacao = qtdeRegistros
                .UsuarioLogado = usuario
                .ValorPedidoServico = cntAprovOrc
                .CodigoDepartamento = departamento
                .CodigoCargo = cargo
                ' The key is the observation with special characters replaced, a pipe, then the
                ' code; code 5 gives "<text>|5". With code 0 the key is not set.
                If codJustificativa > 0 Then _
                    .ChaveJustificativaAprovacao = MetodosGerais.TrocarCaracteresEspeciais(obsJustificativa) & "|" & codJustificativa
            End With

            Return dtoAprovacaoServico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists the approval rows to store for the logged user. With an out-of-sequence approval and a
    ''' justification, the user also takes over each pending step below their sequence, in array
    ''' order, all sharing one inserted justification, until the count reaches QuantidadeAprovacao.
    ''' Example with 3 required and 1 stored: two pending steps give 2 rows and reach 3, so no own
    ''' row is added.
    ''' </summary>
    Private Function PrepararListaDeAprovacoesDoUsuario(dadosAprovacao As DtoAprovacao) As List(Of AprovacaoPedServInfo)
        Try
            Dim listaAprovacao As New List(Of AprovacaoPedServInfo)
            Dim aprov As New AprovacaoPedServInfo
            Dim aprovacao As New GerAprovacao
            Dim nJustAprov As Integer
            Dim aprovs() As DtoDepartamento
            Dim qtdeAprov As Integer = ConsultarTotalAprovacoesPedidoServico(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).CodigoDaObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).NumeroDoServico, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).ItemDoPedido)

            'Verifica se possui aprovação fora de Sequência gravada anteriormente antes da aprovação do usuário logado
            If dadosAprovacao.IsAprovForaSequencia And dadosAprovacao.ChaveJustificativaAprovacao.Trim <> "" Then
                aprovs = dadosAprovacao.listaSeqPendAprovAbaixoSeqUsuarioLog
                ' The justification is inserted only when at least one pending step exists; with
                ' none, nJustAprov stays 0 and the loop body does not run.
                If UBound(aprovs) > -1 Then
                    nJustAprov = aprovacao.InserirJustificativaAprovacao(dadosAprovacao.ChaveJustificativaAprovacao, EnTipoAprovacao.PedidoDeCompraServico, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).UsuarioLogado)
                End If

                'Inicia o processo de atribuição das aprovações pendentes para o usuário logado
                For i As Integer = 0 To UBound(aprovs)
                    'Verifica se já possui o número de aprovações mínimo antes do usuário logado aprovar o item
                    aprov = New AprovacaoPedServInfo
                    aprov.CodDep_ApPedS = aprovs(i).CodigoDepartamento
                    aprov.CodCargo_ApPedS = aprovs(i).CodigoCargo
                    aprov.NumJusAprov_ApPedS = nJustAprov
                    listaAprovacao.Add(aprov)

                    qtdeAprov += 1
                    If qtdeAprov = DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).QuantidadeAprovacao Then
                        Exit For
                    End If
                Next
            End If

            'Caso Aprovacao pendente anterior não cubra todas as aprovações do usuário logado
            If qtdeAprov <> DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).QuantidadeAprovacao Then
                ' The own row uses the DTO's department and post with no justification. It is
                ' added whenever the count is still short, e.g. 1 stored plus 1 pending step gives
                ' 2 of 3.
                aprov = New AprovacaoPedServInfo
                aprov.CodDep_ApPedS = dadosAprovacao.CodigoDepartamento
                aprov.CodCargo_ApPedS = dadosAprovacao.CodigoCargo
                aprov.NumJusAprov_ApPedS = 0
                listaAprovacao.Add(aprov)
            End If

            Return listaAprovacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the item checks of ValidarAprovacaoPedidoServico. Only while the flag is not 1, it
    ''' replaces their outcome with GerAprovacao's structure check for pending approvals, so a
    ''' missing item's message is overwritten by that check.
    ''' </summary>
    Public Function ValidarAprovacaoPedidoServicoMob(dadosAprovacao As DtoAprovacao, ByRef flagPedidoConfirmado As Byte) As ResultadoExecucao
        Try
            Dim repAprovacaoPed As New AprovacaoPedMat
            Dim resultado As New ResultadoExecucao
            Dim aprovacao As New GerAprovacao

            'Validações para inserir a aprovação
            resultado = Me.ValidarAprovacaoPedidoServico(dadosAprovacao.CodigoDaEmpresa, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).CodigoDaObra, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).ItemDoPedido, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).NumeroDoServico, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).UsuarioLogado, DirectCast(dadosAprovacao, DtoDadosAprovacaoServico).QuantidadeAprovacao, flagPedidoConfirmado)

            'Se o pedido ainda não foi confirmado
            If flagPedidoConfirmado <> 1 Then
                '1. Iniciar a validação horizontal
                resultado = aprovacao.ValidarEstruturaDeAprovacao(dadosAprovacao, Global.Talledex.UAU.Comp.Aprovacao.Enumeradores.EnTipoConsultaAprovacao.Pendentes)
                ' An out-of-sequence approval with a justification is accepted even when the
                ' structure check fails; without a justification the failure stands.
                If resultado.Sucesso = False And dadosAprovacao.IsAprovForaSequencia And dadosAprovacao.ChaveJustificativaAprovacao <> "" Then
                    resultado.Sucesso = True
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns in Sucesso whether approvals may be removed. With origem 0, the user's
    ''' ALEXCLUIRAPROVPED exclusion permission decides alone. Otherwise the permission applies only
    ''' when the company controls the approval sequence for service orders and the item exists, is
    ''' confirmed and has more than one approval. In every other case the result is returned without
    ''' setting Sucesso.
    ''' </summary>
    Public Function VerificaNecessidadeExclusaoAprovacoesPedido(empresa As Integer, obra As String, pedido As Integer, servico As String, usuarioLogado As String, usuarioGravado As String, origemDesaprovacao As Byte) As ResultadoExecucao
        Dim repAprovacao As New AprovacaoPedServ
        Dim repAutorizacao As New GerAprovacao
        Dim itemAprov As New ItensCotServ_temp
        Dim ger As New GerItensPedidos
        Dim result As New ResultadoExecucao
        Dim ValidaAprovacao As Boolean

        Try
            ValidaAprovacao = New GerPermissoes().UsuarioPossuiPermissao(usuarioLogado, empresa, obra, "ALEXCLUIRAPROVPED", EnumPermissaoUAU.Exclusao).TemPermissao

            If origemDesaprovacao = 0 Then
                result.Sucesso = ValidaAprovacao
                Return result
            End If

            If (repAutorizacao.VerificarEmpresaControlaSequenciaEstruturaAprovacao(empresa, EnTipoAprovacao.PedidoDeCompraServico, obra).Sucesso) Then
                itemAprov = ger.ConsultarItemPedidoDeServicoPorChave(empresa, pedido, obra, servico)
                If itemAprov.RowCount > 0 Then
                    If itemAprov.Confirmado_ServTemp = 1 Then
                        repAprovacao = ConsultarAprovacaoPedidoServico(empresa, obra, servico, pedido)
                        If repAprovacao.RowCount > 1 Then
                            ' Sorted by Num_Aprov descending, the first row holds the highest
                            ' sequence number. If that row's user, the logged user and the stored
                            ' user all match case-insensitively, the method returns without
                            ' setting Sucesso and skips the permission.
                            repAprovacao.Sort = "Num_Aprov Desc"
                            If repAprovacao.GetColumn("usuario").ToString.ToUpper = usuarioLogado.ToUpper And usuarioLogado.ToUpper = usuarioGravado.ToUpper Then
                                Return result
                            End If
                            result.Sucesso = ValidaAprovacao
                        End If
                    End If
                End If
            End If

            Return result

        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "IDisposable Support"
    ''' <summary>
    ''' Dispose releases nothing: it only sets this flag and suppresses finalization.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
