' Serves sale queries on the controller. Two endpoints find a person, either from the
' authenticated login or from a CPF/CNPJ, and return that client's purchased units as a JSON
' DataSet. A third returns a sale's readjusted installments up to a calculation date. That
' endpoint first deletes the user's expired boletos. It can then refuse a sale that is blocked,
' has maintenance pending or has a boleto-generation restriction. It gets readjusted rows from the
' sales manager and reshapes them through ConverteDataSetParcelasReajustadas into a fixed "_reaj"
' column schema. Each endpoint wraps its work in a Try, so unexpected exceptions become a
' server-error response instead of escaping.
Imports System.Web.Http
Imports Talledex
Imports Talledex.UAU
Imports Talledex.UAU.Comp
Imports Swashbuckle.Swagger.Annotations
Imports System.Net.Http
Imports System.Net
Imports Newtonsoft.Json
Imports Newtonsoft.Json.Linq
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.NotasFiscais.AppServices
Imports Talledex.UAU.Helpers.Extensoes
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Geral.AppService

Namespace Venda
Partial Public Class VendaController
    Inherits ApiController

    ''' <summary>
    ''' Listas as unidade(vendas) compradas para o usuário logado na aplicação.
    ''' Retorna apenas se for um usuário do tipo pessoa: CPF
    ''' </summary>
    <Route("ConsultarUnidadesCompradasUsrLogado")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "- Implementado apenas para usuários do tipo pessoa! - Não existe pessoa cadastrada para acesso ao UAU Web com o login: xxx - Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarUnidadesCompradasUsrLogado() As System.Web.Http.IHttpActionResult
        ' The recordset starts empty and is replaced only when a person is found; the other
        ' outcome returns before it is used.
        Dim venda As New GerVenda
        Dim pessoas As New GerPessoas
        Dim _unidadesCompradas As New Talledex.UAU.DAL.UAUrecordset

        Dim userLogin As String

        Try

            userLogin = AutenticadorHandler.UsuarioAutenticado()

            ' Logins of eight characters or fewer are rejected as not being a person user, so a
            ' nine-character login passes. A Nothing login fails on Length and ends in the
            ' ServerError branch.
            If userLogin.Length <= 8 Then
                Return ResponseHandler.BadRequest("Implementado apenas para usuários do tipo pessoa!", "")
            End If

            Dim pes As Talledex.UAU.Repositorio.Pessoas

            ' RowCount on the returned Pessoas object decides between querying units and rejecting
            ' the login.
            pes = pessoas.ConsultarPessoasPorLoginPortal(userLogin)

            If pes.RowCount > 0 Then
                _unidadesCompradas = venda.ConsultarUnidadesCompradasPorCliente(pes.Cod_pes)

            Else
                ' The login is echoed in the message so the caller can see which account had no
                ' linked person.
                Return ResponseHandler.BadRequest("Não existe pessoa cadastrada para acesso ao UAU Web com o login: " & userLogin & ".", "")
            End If

            ' The recordset is wrapped in a DataSet whose table is named UnidadesCompradas, and
            ' that DataSet is serialized to JSON.
            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(_unidadesCompradas, "UnidadesCompradas"))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Retorna Vendas e Unidades compradas para o Cpf informado
    ''' </summary>
    <Route("ConsultarUnidadesCompradasPorCPF")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarUnidadesCompradasPorCPF(dados As Models.Venda.ConsultarUnidadesCompradasPorCPFRequest) As System.Web.Http.IHttpActionResult
        Dim venda As New GerVenda
        Dim pessoas As New GerPessoas
        Dim _unidadesCompradas As New Talledex.UAU.DAL.UAUrecordset

        Try
            Dim _pessoa As Talledex.UAU.Repositorio.Pessoas

            _pessoa = pessoas.ConsultarPessoasPorCpfCnpj(dados.CpfCnpj, EnumStatus.Todos)

            If _pessoa.RowCount > 0 Then
                _unidadesCompradas = venda.ConsultarUnidadesCompradasPorCliente(_pessoa.Cod_pes)

            Else
                ' The CPF/CNPJ received is echoed back so the caller can tell which document had
                ' no registered person.
                Return ResponseHandler.BadRequest("Não existe pessoa cadastrada com o Cpf/Cnpj: " & dados.CpfCnpj & ".", "")
            End If

            Return Utilitarios.RetornaDataSetJson(MetodosGerais.RetornaDataSet(_unidadesCompradas, "UnidadesCompradas"))

        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function
    ''' <summary>
    ''' Retorna as parcelas reajustadas de uma venda com as correções até a data informada. 
    ''' </summary>    
    <Route("ConsultarParcelasDaVenda")>
    <Integracao>
    <SwaggerResponse(HttpStatusCode.OK, "Requisição realizada com sucesso.", GetType(DataSet))>
    <SwaggerResponse(HttpStatusCode.BadRequest, "Não foi possível realizar sua requisição.", GetType(ResponseHandler))>
    <SwaggerResponse(HttpStatusCode.InternalServerError, "Ocorreu um erro ao processar sua requisição.", GetType(ResponseHandler))>
    Public Function ConsultarParcelasDaVenda(ByVal request As Models.Venda.ConsultarParcelasDaVendaRequest) As System.Web.Http.IHttpActionResult
        Try
            Dim gerVendas As New Talledex.UAU.Vendas.Gerenciadores.GerVenda
            Dim gerVendaComp As New Talledex.UAU.Comp.GerVenda
            Dim gerBoleto As New Talledex.UAU.Comp.Boletos.GerBoleto
            Dim configs As New Talledex.UAU.Comp.GerConfiguracoesUAU

            Dim WnaoCobParcEmBanco As Boolean
            Dim strObjOcorrenciaVinc As String
            Dim gerAnexo As New Comp.GerAnexo
            Dim mensagemErro As String

            ' Opens the shared Cnuau connection from the UAUBANCOS connection string only when
            ' none is set; an existing connection is kept as is.
            If UAUADODBUtil.IsCnUauNothing() Then
                UAUADODBUtil.Cnuau = UAUADODBUtil.OPENSqlConnection(UAUADODBUtil.CarregarStringConexao(UAUADODBUtil.connStringUtilizar.UAUBANCOS))
            End If

            ' Expired boletos of the authenticated user, upper-cased through CustomToUpper, are
            ' deleted before installments are read, tagged with the ConsultaParcelasDaVenda
            ' origin.
            gerBoleto.ExcluirBoletosExpirados(AutenticadorHandler.UsuarioAutenticado.CustomToUpper(), Comp.EnumeradoresBoleto.EnumOrigemExclusaoBoleto.ConsultaParcelasDaVenda)

            ' The three blocking checks run only when the caller asks for installments eligible
            ' for boleto generation. Otherwise no check is made and the company setting is not
            ' read.
            If request.somenteParcelasAptasBoleto Then
                Dim _vendaBloqueada As Boolean = gerVendaComp.VendaBloqueadaEmManutencao(request.empresa, request.obra, request.num_venda)

                Dim parmsVendaHistPend As New Comp.DTOParmsVendaHistPendente
                parmsVendaHistPend.Empresa = request.empresa
                parmsVendaHistPend.Obra = request.obra
                parmsVendaHistPend.NumeroVenda = request.num_venda
                parmsVendaHistPend.TipoValidacao = Comp.EnTipoValidacao.Manutencao

                Dim _vendaPendenteHistPend As GerVenda.VendaPendente = gerVendaComp.VendaHistPendente(parmsVendaHistPend)

                ' Object key for the occurrence lookup, e.g. sale 15 on obra OB01 gives "VENDAS
                ' 15-OB01".
                strObjOcorrenciaVinc = "VENDAS " & request.num_venda & "-" & request.obra
                ' The result is negated, so True here means the validator did not clear boleto
                ' generation for this sale. mensagemErro is passed in but not read afterwards.
                Dim vendaPendenteOcorrenciaRestBoletoVinculo As Boolean = Not (gerAnexo.ValidarRestOcorrenciaVinculo(Comp.GerAnexo.EnumOcorrenciaRestricao.GeraçãoBoleto, strObjOcorrenciaVinc, request.empresa, mensagemErro))

                ' Or (not OrElse) is used, but all three flags are already computed; any single
                ' one of them rejects the request.
                If _vendaBloqueada Or _vendaPendenteHistPend.Pendente Or vendaPendenteOcorrenciaRestBoletoVinculo Then
                    Return BadRequest(" Não é possível retornar os dados das parcelas, pois o request está configurado para retornar apenas parcelas aptas para geração Do boleto e identificamos que a venda pode estar com: " & " Em bloqueio por manutenção (Assistente de manutenção) ou com manutenção pendente (Manutenção de vendas) ou com registração de blouqeio de geração de boleto (Ocorrência).  ")
                Else
                    ' The flag becomes True only when the company setting WnaoCobParcEmBanco
                    ' equals "SIM" after CustomToUpper. Any other value, including the empty
                    ' default, leaves it False.
                    WnaoCobParcEmBanco = CBool(IIf(configs.ConsultaConfigEmpresa(request.empresa, "WnaoCobParcEmBanco", "").CustomToUpper() = "SIM", True, False))
                End If
            Else
                ' Without the eligibility filter the flag stays False, so the negated argument
                ' passed below is True.
                WnaoCobParcEmBanco = False
            End If

            ' The flag goes in negated as the seventh argument. The calculation date is sent twice
            ' as a short date string in the current culture's format. The last argument orders the
            ' rows by ComoParc_Prc, DtJurParc_Prc and then Data_Prc.
            Dim parcelasReajustadas As DataTable = gerVendas.RetornarParcelasReajustadasVenda(request.empresa, request.obra, request.num_venda, False, False, False, Not WnaoCobParcEmBanco, request.data_calculo.ToShortDateString, request.data_calculo.ToShortDateString, request.boleto_antecipado, String.Empty, False, DateTime.MinValue, False, String.Empty, False, "ContasReceber.ComoParc_Prc, ContasReceber.DtJurParc_Prc, ContasReceber.Data_Prc")

            ' The reshaped table, not the raw manager table, is what the client receives.
            Return Utilitarios.RetornaDataTableJson(ConverteDataSetParcelasReajustadas(parcelasReajustadas, request.data_calculo, request.boleto_antecipado))
        Catch ex As Exception
            Return ResponseHandler.ServerError(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Copies each readjusted row into a new table with the "_reaj" schema and keeps row order. It
    ''' renames source fields, stamps the calculation date on each row and turns antecipado into 1
    ''' or 0. It also adds DesconsiderarNoDescQuitacao from the installment type record. Empty input
    ''' gives an empty table that still has every column. A missing source column or an
    ''' unconvertible value raises, and the bare Throw hands that exception to
    ''' ConsultarParcelasDaVenda, which answers with a server error.
    ''' </summary>
    Private Function ConverteDataSetParcelasReajustadas(dtParcelasReajustadas As DataTable, dataCalculo As DateTime, antecipado As Boolean) As DataTable
        Try

            Dim count As Int32
            Dim dtTemp As New DataTable()
            Dim dr As DataRow

            Dim par As New Parcelas()
            Dim tipo As String = String.Empty
            Dim DescCusta As Boolean

            ' These names and types are the JSON contract of ConsultarParcelasDaVenda. Each
            ' assigned source value must convert to the column type, or the assignment throws.
            dtTemp.Columns.Add(New DataColumn("Empresa_reaj", GetType(System.Int16)))
            dtTemp.Columns.Add(New DataColumn("Obra_reaj", GetType(System.String)))
            dtTemp.Columns.Add(New DataColumn("NumVenda_reaj", GetType(Integer)))
            dtTemp.Columns.Add(New DataColumn("Valor_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("JurosParc_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("Correcao_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("Juros_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("Multa_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("Residuo_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("DescAntec_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("CorrecaoAtr_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("CorrecaoEmb_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("TaxaBol_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("DataVenc_reaj", GetType(Date)))
            dtTemp.Columns.Add(New DataColumn("DataCalculo_reaj", GetType(Date)))
            dtTemp.Columns.Add(New DataColumn("blnReaj_reaj", GetType(Integer)))
            dtTemp.Columns.Add(New DataColumn("NumParc_reaj", GetType(Integer)))
            dtTemp.Columns.Add(New DataColumn("Tipo_reaj", GetType(String)))
            dtTemp.Columns.Add(New DataColumn("DesconsiderarNoDescQuitacao_reaj", GetType(Boolean)))
            dtTemp.Columns.Add(New DataColumn("NumParcGer_reaj", GetType(Integer)))
            dtTemp.Columns.Add(New DataColumn("Principal_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("JurosReal_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("DescCusta_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("DescImposto_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("TemIdxData_reaj", GetType(Integer)))
            dtTemp.Columns.Add(New DataColumn("DataIniJuros_reaj", GetType(Date)))
            dtTemp.Columns.Add(New DataColumn("ValorDescAnt_reaj", GetType(Decimal)))
            dtTemp.Columns.Add(New DataColumn("DebitoAutomatico_reaj", GetType(Integer)))

            For Each rw As DataRow In dtParcelasReajustadas.Rows
                count += 1
                dr = dtTemp.NewRow()
                dr("Empresa_reaj") = rw("Empresa_prc")
                dr("Obra_reaj") = rw("Obra_Prc")
                dr("NumVenda_reaj") = rw("NumVend_prc")
                dr("Valor_reaj") = rw("ValorReaj")
                dr("JurosParc_reaj") = rw("vlrJurosParcela")
                dr("Correcao_reaj") = rw("vlrCorrecao")
                dr("Juros_reaj") = rw("vlrJurosAtraso")
                dr("Multa_reaj") = rw("ValorMulta")
                dr("Residuo_reaj") = rw("vlrResiduo")
                dr("DescAntec_reaj") = rw("vlrDescAdiantamento")
                dr("CorrecaoAtr_reaj") = rw("vlrCorrecaoAtra")
                dr("CorrecaoEmb_reaj") = rw("vlrCorrecaoEmb")
                dr("TaxaBol_reaj") = rw("vlrTxBoleto")
                dr("DataVenc_reaj") = rw("Data_Prc")
                dr("DataCalculo_reaj") = dataCalculo
                ' blnReaj_reaj repeats the request's boleto_antecipado for every row: 1 when True
                ' and 0 when False.
                dr("blnReaj_reaj") = IIf(antecipado, 1, 0)
                dr("NumParc_reaj") = rw("NumParc_Prc")
                dr("Tipo_reaj") = rw("Tipo_Prc")

                ' When Tipo_Prc equals tipo, which stays an empty string, the load is skipped and
                ' DescCusta keeps the previous row's value, False at the start.
                If tipo <> rw("Tipo_Prc").ToString() Then
                    par.LoadByPrimaryKey(rw("Tipo_Prc").ToString())
                    ' A field value of 1 maps to True; every other value maps to False.
                    DescCusta = IIf(par.DefaultView.Fields("DesconsiderarNoDescQuitacao_par").Value = 1, True, False)
                End If

                dr("DesconsiderarNoDescQuitacao_reaj") = DescCusta
                dr("NumParcGer_reaj") = rw("NumParcGer_Prc")
                dr("Principal_reaj") = rw("Valor_Prc")
                dr("JurosReal_reaj") = rw("vlrJurosReal")
                dr("DescCusta_reaj") = rw("ValDescontoCusta_prc")
                dr("DescImposto_reaj") = rw("ValDescontoImposto_prc")
                dr("TemIdxData_reaj") = rw("TemIdxData_reaj")
                dr("DataIniJuros_reaj") = rw("DtJurParc_Prc")
                ' ValorDescAnt_reaj is always 0 here and is not taken from the source row.
                dr("ValorDescAnt_reaj") = 0
                dr("DebitoAutomatico_reaj") = rw("DebitoAutomatico_reaj")

                dtTemp.Rows.Add(dr)
            Next

            Return dtTemp
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace for the caller's Catch.
            Throw
        End Try
    End Function

End Class
End Namespace
