Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.RequisicaoEstoque.DTOs

''' <summary>
''' The mobile integration of stock requisitions (RequisicaoEstoqueIntegration), which no built route of the API reaches:
''' its controller waits on 007's stock application classes.
''' </summary>
<Collection("Banco")>
Public Class RequisicaoEstoqueTests
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    Private Sub Requisicao(empresa As Integer, status As Integer)
        _banco.Executar($"SET IDENTITY_INSERT RequisicaoEstoqueMob ON; INSERT INTO RequisicaoEstoqueMob (NumReqEst_rest, EmpresaReqEst_rest, ObraReqEst_rest, MesReqEst_rest, StatusReqEst_rest, AprovadaReqEst_rest, UsrCadReqEst_rest, DataCadReqEst_rest) VALUES (1, {empresa}, 'R2291', '2024-06-01', {status}, 0, 'ANA', '2024-06-03'); SET IDENTITY_INSERT RequisicaoEstoqueMob OFF")
    End Sub

    ''' <summary>An approval by a user with the right to approve in ALWIZREQ writes its history row and marks the requisition approved.</summary>
    <Fact>
    Public Sub AprovacaoComDireitoNoAlwizreqGravada()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U22910', 'Ana', 0); INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U22910', 'ALWIZREQ', 126)")
        Requisicao(22910, 0)
        Try
            Dim resultado = New RequisicaoEstoqueIntegration().RegistrarAprovacaoReqEstoque(22910, "R2291", 1, "U22910", "Conferida", True, New List(Of GerAnexo.EstruturaAnexoBase64))

            Assert.True(resultado.Sucesso, resultado.Mensagem)
            Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM AprovacaoRequisicaoEstoqueMob WHERE EmpresaReqEst_apRest = 22910 AND AprovadaReqEst_apRest = 1 AND QuemAprovouReqEst_apRest = 'U22910'")))
            Assert.True(CBool(_banco.Consultar("SELECT AprovadaReqEst_rest FROM RequisicaoEstoqueMob WHERE EmpresaReqEst_rest = 22910")))
        Finally
            Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgrReset()
        End Try
    End Sub

    ''' <summary>
    ''' A user whose rights in ALWIZREQ for the requisition's company and work hold only consulting (the work's own level
    ''' over the program's) is refused the approval, and nothing is written.
    ''' </summary>
    <Fact>
    Public Sub AprovacaoSemDireitoNaObraRecusada()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U22911', 'Rui', 0); INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U22911', 'ALWIZREQ', 126);
                         INSERT INTO ObrUsrPerm (Emp_po, Obra_po, Usr_po, Prg_po, Nivel_po) VALUES (22911, 'R2291', 'U22911', 'ALWIZREQ', 2)")
        Requisicao(22911, 0)

        Dim resultado = New RequisicaoEstoqueIntegration().RegistrarAprovacaoReqEstoque(22911, "R2291", 1, "U22911", "", True, New List(Of GerAnexo.EstruturaAnexoBase64))

        Assert.False(resultado.Sucesso)
        Assert.Contains("Você não tem permissão para: Autorização/Aprovação", resultado.Mensagem)
        Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM AprovacaoRequisicaoEstoqueMob WHERE EmpresaReqEst_apRest = 22911")))
        Assert.False(CBool(_banco.Consultar("SELECT AprovadaReqEst_rest FROM RequisicaoEstoqueMob WHERE EmpresaReqEst_rest = 22911")))
    End Sub

    ''' <summary>
    ''' On a work that requires service links on its stock applications, a requisition with an item that has none is
    ''' refused with the item listed, and its header, written first, is rolled back.
    ''' </summary>
    <Fact>
    Public Sub RequisicaoComItemSemVinculoRecusadaNaObraQueExigeApontamento()
        _banco.Executar("INSERT INTO Usuarios (Login_usr, Nome_usr, Status_usr) VALUES ('U22912', 'Bia', 0); INSERT INTO UsrProg (User_up, Prog_up, Atrib_up) VALUES ('U22912', 'GEREQUISICAOESTOQUE', 126);
                         INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr, Status_obr, ApontSiAplic_obr) VALUES (22912, 'R2291', 'Obra 22912', 0, 1)")
        Dim requisicao As New RequisicaoEstoqueDTO With {.CodigoEmpresa = 22912, .CodigoObra = "R2291", .MesAplicacao = New Date(2024, 6, 1), .CodigoResponsavel = 1,
            .ItensRequisicao = New List(Of ItemRequisicaoEstoqueDTO) From {
                New ItemRequisicaoEstoqueDTO With {.CodigoEmpresa = 22912, .CodigoObra = "R2291", .Insumo = "I22912", .DescricaoInsumo = "Cimento", .Unidade = "SC", .Quantidade = 3}}}
        Try
            Dim resultado = New RequisicaoEstoqueIntegration().GravarRequisicaoEstoque(requisicao, New List(Of GerAnexo.EstruturaAnexoBase64), "U22912")

            Assert.False(resultado.Sucesso)
            Assert.Contains("Alguns insumos não foram apontados", resultado.Mensagem)
            Assert.Contains("Código Insumo: I22912", resultado.Mensagem)
            Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM RequisicaoEstoqueMob WHERE EmpresaReqEst_rest = 22912")))
        Finally
            Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgrReset()
        End Try
    End Sub

    ''' <summary>A stock issue whose items all have quantity zero is refused.</summary>
    <Fact>
    Public Sub SaidaComTodosOsItensZeradosRecusada()
        Dim item As New ItemRequisicaoEstoqueDTO With {.NumeroRequisicao = 1, .CodigoEmpresa = 22913, .CodigoObra = "R2291", .Insumo = "I22913", .Quantidade = 5}
        item.SetSaidaInfo(0, "")

        Dim resultado = New RequisicaoEstoqueIntegration().GravarSaidaEstoque(New RequisicaoEstoqueDTO With {.NumeroRequisicao = 1, .CodigoEmpresa = 22913, .CodigoObra = "R2291",
            .ItensRequisicao = New List(Of ItemRequisicaoEstoqueDTO) From {item}}, New List(Of GerAnexo.EstruturaAnexoBase64), "U22913")

        Assert.False(resultado.Sucesso)
        Assert.Contains("Todos os itens estão zerados", resultado.Mensagem)
    End Sub

    ''' <summary>Confirming the delivery of a requisition already delivered (status 2) is refused.</summary>
    <Fact>
    Public Sub EntregaJaConfirmadaRecusada()
        Requisicao(22914, 2)

        Dim resultado = New RequisicaoEstoqueIntegration().ConfirmarRequisicaoEstoqueEntregue(New RequisicaoEstoqueDTO With {.NumeroRequisicao = 1, .CodigoEmpresa = 22914, .CodigoObra = "R2291",
            .ItensRequisicao = New List(Of ItemRequisicaoEstoqueDTO)}, New List(Of SaidaItemEstoqueDTO), New List(Of GerAnexo.EstruturaAnexoBase64), "U22914")

        Assert.False(resultado.Sucesso)
        Assert.Equal("A entrega dos itens desta requisição já foi confirmada anteriormente.", resultado.Mensagem)
    End Sub

    ''' <summary>A stock row made for order zero (GerEstoque.GravarFEstoque) is written with a null purchase order.</summary>
    <Fact>
    Public Sub EstoqueSemOrdemDeCompraGravadoComOrdemNula()
        Dim estoque As New GerEstoque()
        Try
            Dim info = estoque.RetornarInfoFEstoque(22931, 1, 7, "R2293", 5, "I2293", 3, 2.5, 0, 1, 0)

            Assert.True(estoque.GravarFEstoque(info).Sucesso)
            Assert.Equal(1, CInt(_banco.Consultar("SELECT COUNT(*) FROM FEstoque WHERE Empresa_est = 22931 AND NumEst_Est = 1 AND NumOC_Est IS NULL")))
        Finally
            Talledex.UAU.DAL.TransactionMgr.ThreadTransactionMgrReset()
        End Try
    End Sub

    ''' <summary>
    ''' The listing with no status filter and no other (what the app's call without a status sends) gives the requisitions
    ''' of the companies and works asked for.
    ''' </summary>
    <Fact>
    Public Sub ListagemSemFiltroDeStatusTrazAsRequisicoesDaObra()
        _banco.Executar("INSERT INTO Empresas (Codigo_emp, Desc_emp) VALUES (22915, 'Empresa 22915'); INSERT INTO Obras (Empresa_obr, Cod_obr, Descr_obr) VALUES (22915, 'R2291', 'Obra 22915')")
        Requisicao(22915, 0)

        Dim lista = New RequisicaoEstoqueIntegration().ListarRequisicoesEstoques("22915|R2291", "", Nothing, Nothing, "", "", Nothing, False)

        Assert.Equal({"22915 R2291 1"}, lista.Select(Function(r) $"{r.CodigoEmpresa} {r.CodigoObra} {r.NumeroRequisicao}"))
    End Sub
End Class
