' Direct billing (025 Classes.FaturamentoDireto): before any requisition is written, a requisition worth more than
' the user's direct-billing limit (limit type 26) for the works is refused, with the requisitions over it and the
' limit's details.
Imports Talledex.UAU.Dal.Dto.Models
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Helpers.Sistema

<Collection("Banco")>
Public Class FaturamentoDiretoTests
    ''' <summary>
    ''' Shared database fixture of the "Banco" collection, used here to seed the limit and the user
    ''' and to count the requisitions written afterwards.
    ''' </summary>
    Private ReadOnly _banco As BancoFixture

    Public Sub New(ByVal banco As BancoFixture)
        _banco = banco
    End Sub

    ''' <summary>
    ''' Minimal session user: only UsuarioUAU has a value, "JOAO", the same login as the seeded
    ''' limit row; the other members keep their defaults and Dispose does nothing.
    ''' </summary>
    Private NotInheritable Class Sessao
        Implements ISessionUser
        Public ReadOnly Property UsuarioUAU As String = "JOAO" Implements ISessionUser.UsuarioUAU
        Public ReadOnly Property ModuloUau As String Implements ISessionUser.ModuloUau
        Public Property EmpresaAtiva As Integer Implements ISessionUser.EmpresaAtiva
        Public ReadOnly Property CodigoCliente As String Implements ISessionUser.CodigoCliente
        Public ReadOnly Property NomeCliente As String Implements ISessionUser.NomeCliente
        Public ReadOnly Property VersaoTeste As Boolean Implements ISessionUser.VersaoTeste
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    <Fact>
    Public Sub RequisicaoAcimaDaAlcadaDoUsuarioNaObraERecusada()
        _banco.Executar("INSERT INTO Alcada (Empresa_alc, Login_alc, Tipo_alc, Valor_alc, Obra_alc) VALUES (733, 'JOAO', 26, 100, 'FD01');
                         INSERT INTO Usuarios (Login_usr, Nome_usr) VALUES ('JOAO', 'Joao Silva')")
        ' One material item of 10 × 20 = 200, above the limit of 100 seeded for works FD01 of
        ' company 733; both freight DTOs are given as empty objects.
        Dim dados As New DadosFaturamentoGravarDto With {.Empresa = 733, .Obra = "FD01",
            .ItensFaturamento = New List(Of IDadosItemFaturamentoGravarDto) From {New DadosItemFaturamentoGravarDto With {.Tipo = 0, .CodItem = "INS1", .Quantidade = 10, .Preco = 20}},
            .DadosFaturamentoFreteMaterial = New DadosFaturamentoGravarDto, .DadosFaturamentoFreteServico = New DadosFaturamentoGravarDto}

        ' Registered before the call so it runs as JOAO.
        UAUInfra.UAUSessionUserRegister(Of ISessionUser)(New Sessao)
        Try
            Dim resultado = New Talledex.UAU.Obras.Classes.FaturamentoDireto().GravarRequisicoesCompraFaturamento(dados)
            Assert.False(resultado.Sucesso)
            Assert.Contains("Requisição de material: ", resultado.Mensagem)
            ' A count of zero shows the refusal came before any requisition of company 733 was
            ' written.
            Assert.Equal(0, CInt(_banco.Consultar("SELECT COUNT(*) FROM RequisicaoCompra WHERE Empresa_ReqComp = 733")))
        Finally
            ' Cleared in Finally so this session user does not carry over into later tests when an
            ' assertion fails.
            UAUInfra.UAUSessionUserRegister(Of ISessionUser)(Nothing)
        End Try
    End Sub
End Class
