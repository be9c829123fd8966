' Wraps the Reserva routes of the remote API as synchronous calls. Each public method points this
' request at one route by setting Resource, copies its arguments into a matching request model,
' attaches that model as the JSON body and runs the instance through req.Execute. Query methods
' turn a 200 reply into a DataSet with JsonConvertCustom.DeserializeDataSet and raise
' WebApiException.CriarException for any other status. GravarReserva and ExcluirReserva pass every
' reply to CriarResultadoExecucao, and ConsultarStatusUnidade parses its reply as one Integer.
' Resource lives on the instance and every call overwrites it before executing.
Imports Newtonsoft.Json
Imports RestSharp
Imports UAUApi.Models
Imports UAUApi.Models.Reserva

Namespace wsReserva
''' <summary>
''' Every method executes this same instance as its request. Calls on one instance should therefore
''' not overlap, because a second call would change the Resource the first one runs with.
''' </summary>
Public Class wsReserva
    Inherits UAUApiServRequest

    Sub New(URIApiServer As String, token As String)
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Filters by company, product, person and status, sent as empresa, cod_produto, cod_person and
    ''' status. For example, CodEmpresa 1 and CodProd 10 give a body with empresa 1 and cod_produto
    ''' 10.
    ''' </summary>
    Public Function ConsultarDadosControleReserva(CodEmpresa As Integer, CodProd As Integer, CodPerson As Integer, Status As String) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            ' The route must be set before Execute, since the instance itself is what Execute
            ' sends.
            Me.Resource = "Reserva\ConsultarDadosControleReserva"

            Dim requisicao As New ConsultarDadosControleReservaRequest
            requisicao.empresa = CodEmpresa
            requisicao.cod_produto = CodProd
            requisicao.cod_person = CodPerson
            requisicao.status = Status

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            ' Only status 200 counts as success. Any other code, even another 2xx such as 204,
            ' raises the exception built from the whole response.
            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            ' Throw on its own rethrows the same exception with its stack trace. Nothing is
            ' converted or wrapped here, and the same holds for the other methods.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the same four arguments and body fields as ConsultarDadosControleReserva, but uses its
    ''' own request model and route.
    ''' </summary>
    Public Function ConsultarReservas(CodEmpresa As Integer, CodProd As Integer, CodPerson As Integer, Status As String) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarReservas"

            Dim requisicao As New ConsultarReservasRequest
            requisicao.empresa = CodEmpresa
            requisicao.cod_produto = CodProd
            requisicao.cod_person = CodPerson
            requisicao.status = Status

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends cod_reserva, a single reservation code, where ConsultarReservas sends a status filter.
    ''' </summary>
    Public Function ConsultarReservaPorCodigo(CodEmpresa As Integer, CodProd As Integer, CodPerson As Integer, CodReserva As Integer) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarReservaPorCodigo"

            Dim requisicao As New ConsultarReservaPorCodigoRequest
            requisicao.empresa = CodEmpresa
            requisicao.cod_produto = CodProd
            requisicao.cod_person = CodPerson
            requisicao.cod_reserva = CodReserva

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Only the product code is sent. No company or person code goes with it.
    ''' </summary>
    Public Function ConsultarDadosProduto(CodProduto As Integer) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarDadosProduto"

            Dim requisicao As New ConsultarDadosProdutoRequest
            requisicao.cod_produto = CodProduto

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Usuario and Empresas are passed through as text exactly as given. This method neither splits
    ''' nor checks them.
    ''' </summary>
    Public Function ConsultarBancos(Usuario As String, Empresas As String) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarBancos"

            Dim requisicao As New ConsultarBancosRequest
            requisicao.usuario = Usuario
            requisicao.empresas = Empresas

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The three text filters and the EnumStatusAtivoInativoFiltro value are copied unchanged into
    ''' usuario, empresas, bancos, tipos_conta and enum_ativo.
    ''' </summary>
    Public Function ConsultarCCorrente(Usuario As String, Empresas As String, Bancos As String,
                                       TiposConta As String, enumAtivo As EnumStatusAtivoInativoFiltro) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarCCorrente"

            Dim requisicao As New ConsultarCCorrenteRequest
            requisicao.usuario = Usuario
            requisicao.empresas = Empresas
            requisicao.bancos = Bancos
            requisicao.tipos_conta = TiposConta
            requisicao.enum_ativo = enumAtivo

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' The TipoCAP value is the body's only content and goes out in the field named enumtipoca_p.
    ''' </summary>
    Public Function ConsultarCAPs(EnumtipoCAP As TipoCAP) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarCAPs"

            Dim requisicao As New ConsultarCAPsRequest
            requisicao.enumtipoca_p = EnumtipoCAP

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Takes no arguments and adds no JSON body, so only the route is sent. ConsultarCategMovFinan
    ''' below works the same way.
    ''' </summary>
    Public Function ConsultarCategContFinan() As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarCategContFinan"

            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarCategMovFinan() As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarCategMovFinan"

            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' TiposHistorico is a single string that goes into tipos_historico as is.
    ''' </summary>
    Public Function ConsultarHistoricoPadrao(TiposHistorico As String) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarHistoricoPadrao"

            Dim requisicao As New ConsultarHistoricoPadraoRequest
            requisicao.tipos_historico = TiposHistorico

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Here Obra is a string and Empresa an Integer. Both are sent with the EnumParamObra value in
    ''' enumparam_obra.
    ''' </summary>
    Public Function ConsultaParametroCobrancaObra(Empresa As Integer, Obra As String, EnumParamObra As EnumParamObra) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultaParametroCobrancaObra"

            Dim requisicao As New ConsultaParametroCobrancaObraRequest
            requisicao.empresa = Empresa
            requisicao.obra = Obra
            requisicao.enumparam_obra = EnumParamObra

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Looks up reservations by company, obra and proposal number instead of by product and person
    ''' codes.
    ''' </summary>
    Public Function ConsultaReservaPorProposta(Empresa As Integer, Obra As String, NumProposta As Integer) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultaReservaPorProposta"

            Dim requisicao As New ConsultaReservaPorPropostaRequest
            requisicao.empresa = Empresa
            requisicao.obra = Obra
            requisicao.num_proposta = NumProposta

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Empresa is a Short here, so a company code above 32767 cannot be passed, unlike the Integer
    ''' codes of the other methods. NumProd and NumPer go out as num_prod and num_per.
    ''' </summary>
    Public Function ConsultarReservaVendedor(Empresa As Short, NumProd As Integer, NumPer As Integer, Vendedor As Integer) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarReservaVendedor"

            Dim requisicao As New ConsultarReservaVendedorRequest
            requisicao.empresa = Empresa
            requisicao.num_prod = NumProd
            requisicao.num_per = NumPer
            requisicao.vendedor = Vendedor

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' qtdConsecutiva is sent as qtd_consecutiva next to the company, product and person codes.
    ''' Note that the person code goes out as num_person, not cod_person.
    ''' </summary>
    Public Function ConsultarUltimasReservas(CodEmpresa As Integer, CodProduto As Integer, NumPerson As Integer, qtdConsecutiva As Integer) As DataSet
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarUltimasReservas"

            Dim requisicao As New ConsultarUltimasReservasRequest
            requisicao.empresa = CodEmpresa
            requisicao.cod_produto = CodProduto
            requisicao.num_person = NumPerson
            requisicao.qtd_consecutiva = qtdConsecutiva

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The DataSet enters the request through dados_reserva_add rather than a plain assignment.
    ''' There is no status check here: every reply, 200 or not, goes to CriarResultadoExecucao with
    ''' its status, and the method returns what that builds.
    ''' </summary>
    Public Function GravarReserva(DadosReserva As DataSet) As ResultadoExecucao
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\GravarReserva"

            Dim requisicao As New GravarReservaRequest
            requisicao.dados_reserva_add(DadosReserva)
            Me.AddJsonBody(requisicao)

            resp = req.Execute(Me)

            Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sends six keys: company, obra, proposal, product, person and reservation code. Like
    ''' GravarReserva, it returns what CriarResultadoExecucao builds from the status and response
    ''' instead of checking for 200.
    ''' </summary>
    Public Function ExcluirReserva(CodEmpresa As Integer, Obra As String, NumProposta As Integer,
                                   CodProd As Integer, CodPerson As Integer, CodReserva As Integer) As ResultadoExecucao
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ExcluirReserva"

            Dim requisicao As New ExcluirReservaRequest
            requisicao.empresa = CodEmpresa
            requisicao.obra = Obra
            requisicao.num_proposta = NumProposta
            requisicao.cod_produto = CodProd
            requisicao.cod_person = CodPerson
            requisicao.cod_reserva = CodReserva

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            Return WebApiException.CriarResultadoExecucao(resp.StatusCode, resp)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' This sends no body. An error is raised when the status is not 200, even with an empty
    ''' body.
    ''' </summary>
    Public Sub ExpirarReservas()
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ExpirarReservas"

            resp = req.Execute(Me)

            'Métodos VOID que não chamam outro método private serão executados de forma assíncrona
            'Retorno vem vazio
            If resp.StatusCode <> Net.HttpStatusCode.OK Then
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the DataSet queries, the 200 reply is parsed with Json.NET straight into one Integer,
    ''' so a body of 2 returns 2. A body that is not a JSON number makes DeserializeObject throw,
    ''' and the catch rethrows that exception.
    ''' </summary>
    Public Function ConsultarStatusUnidade(CodEmpresa As Integer, CodProd As Integer, CodPerson As Integer) As Integer
        Dim resp As RestResponse = Nothing

        Try
            Me.Resource = "Reserva\ConsultarStatusUnidade"

            Dim requisicao As New ConsultarStatusUnidadeRequest
            requisicao.empresa = CodEmpresa
            requisicao.cod_produto = CodProd
            requisicao.cod_person = CodPerson

            Me.AddJsonBody(requisicao)
            resp = req.Execute(Me)

            If resp.StatusCode = Net.HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Integer)(resp.Content)
            Else
                Throw WebApiException.CriarException(resp)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
