Imports System.Net
Imports System.Net.Http
Imports System.Text
Imports System.Web.Http
Imports Talledex.UAU.Comp
Imports Swashbuckle.Swagger.Annotations
Imports System.ServiceModel

Namespace RelatorioIRPF
    <RoutePrefix("api/v{version:apiVersion}/RelatorioIRPF")>
    Public Class RelatorioIRPFController
        Inherits ApiController

        ''' <summary>
        ''' Consulta os dados necessários para montagem do Demonstrativo de Pagamentos
        ''' </summary>
        ''' <param name="request">Request de Parâmetros para Consulta</param>
        ''' <returns>Erro em Caso de não sucesso com a Requisição, ou Os Dados da Consulta em Caso de Sucesso com a Requisição</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Não foi possivel realizar sua requisição.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("ConsultarDadosDemonstrativoValoresPagosIPRF")>
        Function ConsultarDadosDemonstrativoValoresPagosIPRF(request As Models.RelatorioIRPF.ConsultarDadosDemonstrativoValoresPagosIPRFRequest) As IHttpActionResult
            Try
                Return Utilitarios.RetornaDataSetJson(ConsultarDadosDemonstrativoValoresPagosIPRF(request.vendasobras_empresas, request.data_visao, request.tipos_parcelas, False))
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        Private Function ConsultarDadosTitular(CodigoEmpresa As Long, CodigoObra As String, NumeroVenda As Long, TipoVenda As Byte, Optional imprimirNomeFantasia As Boolean = False) As DataTable
            Try
                Dim query As New StringBuilder
                ' OLE DB binds "?" placeholders by position, not by name, so this array must list
                ' company, obra, company, obra in the order they appear in the query; the names
                ' are ignored.
                Dim parametros(3) As SqlClient.SqlParameter

                query.Append("SELECT Pessoas.cpf_pes,")
                If imprimirNomeFantasia Then
                    ' Aliased to Nome_pes so the column name is the same whichever name is
                    ' printed.
                    query.AppendLine("Pessoas.NomeFant_pes as Nome_pes,")
                Else
                    query.AppendLine("Pessoas.Nome_pes,")
                End If
                query.AppendLine("Pessoas.tipo_pes,")
                query.AppendLine("VendaClientes.PorcVenda")
                ' UNION merges the holders from both sale tables and drops rows that are identical
                ' in both, so a holder present in both is listed once.
                query.AppendLine("From (SELECT VendaRecCLientes.PorcTitular_Vrc AS PorcVenda,")
                query.AppendLine("             VendaRecCLientes.Cliente_Vrc AS CodCli")
                query.AppendLine("        FROM VendaRecCLientes")
                query.AppendLine("       WHERE VendaRecCLientes.Empresa_vrc = ?")
                query.AppendLine("         AND VendaRecCLientes.Obra_Vrc = ? ")
                query.AppendLine("         AND VendaRecCLientes.Num_Vrc = " & NumeroVenda)
                query.AppendLine("         AND VendaRecCLientes.Tipo_Vrc = 0 ")
                query.AppendLine("      UNION ")
                query.AppendLine("      SELECT VendaCLientes.PorcTitular_Cven AS PorcVenda,")
                query.AppendLine("             VendaCLientes.Cliente_CVen AS CodCli")
                query.AppendLine("        FROM VendaCLientes")
                query.AppendLine("       WHERE VendaClientes.Empresa_cven = ?")
                query.AppendLine("         AND VendaClientes.Obra_cven = ? ")
                query.AppendLine("         AND VendaClientes.Num_cven = " & NumeroVenda)
                query.AppendLine("         AND VendaClientes.Tipo_cven = 0) AS VendaClientes")
                query.AppendLine("      INNER JOIN Pessoas ON VendaClientes.CodCli = Pessoas.cod_pes")

                parametros(0) = New SqlClient.SqlParameter("@CodigoEmpresa", CodigoEmpresa)
                parametros(1) = New SqlClient.SqlParameter("@CodigoObra", CodigoObra)
                parametros(2) = New SqlClient.SqlParameter("@CodigoEmpresa", CodigoEmpresa)
                parametros(3) = New SqlClient.SqlParameter("@CodigoObra", CodigoObra)

                Return MetodosGerais.RetornaDataSet(query.ToString(), parametros, CommandType.Text).Tables(0)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns the unit's address. Every join is INNER, so a missing street, district or city
        ''' link yields no row and every field stays Nothing. If several rows match, the last one
        ''' wins.
        ''' </summary>
        Private Function PreencherEnderecoPersonalizadoUnidade(CodigoEmpresa As Long, CodigoProduto As Long, CodigoPerson As Long) As DadosEndereco
            Try
                Dim query As New StringBuilder
                Dim parametros(2) As SqlClient.SqlParameter
                Dim dataTableEnderecoUnidade As DataTable
                Dim dadosEnderecoUnidade As New DadosEndereco

                query.Append("SELECT Desc_cid,")
                query.AppendLine("DescUF_cid,")
                query.AppendLine("Desc_Logr,")
                query.AppendLine("Desc_brr,")
                query.AppendLine("CEP_Logr,")
                query.AppendLine("ComplEnd_udt")
                query.AppendLine(" FROM UnidadePer")
                query.AppendLine("      INNER JOIN UnidadeDetalhe ON UnidadeDetalhe.Empresa_udt = UnidadePer.Empresa_unid")
                query.AppendLine("                AND UnidadeDetalhe.Prod_udt = UnidadePer.Prod_unid")
                query.AppendLine("                AND UnidadeDetalhe.NumPer_udt = UnidadePer.NumPer_unid")
                query.AppendLine("      INNER JOIN LogBairro ON UnidadeDetalhe.NumBrrLogBrr_udt = LogBairro.NumBrr_logBrr")
                query.AppendLine("                AND UnidadeDetalhe.NumLogrLogBrr_udt = LogBairro.NumLogr_logBrr")
                query.AppendLine("      INNER JOIN Logradouro ON Logradouro.Num_logr = LogBairro.NumLogr_logBrr")
                query.AppendLine("      INNER JOIN Bairro ON Bairro.Num_brr = LogBairro.NumBrr_logBrr")
                query.AppendLine("      INNER JOIN Cidades ON Cidades.Num_cid = Bairro.NumCid_brr")
                ' Placeholder order is company, NumPer, product; the parameters below follow that
                ' order, not the argument order.
                query.AppendLine("WHERE Empresa_unid = ?")
                query.AppendLine("  AND NumPer_unid = ?")
                query.AppendLine("  AND Prod_unid = ?")

                parametros(0) = New SqlClient.SqlParameter("@CodigoEmpresa", CodigoEmpresa)
                parametros(1) = New SqlClient.SqlParameter("@CodigoPerson", CodigoPerson)
                parametros(2) = New SqlClient.SqlParameter("@CodigoProduto", CodigoProduto)

                dataTableEnderecoUnidade = MetodosGerais.RetornaDataSet(query.ToString(), parametros, CommandType.Text).Tables(0)

                For Each Row As DataRow In dataTableEnderecoUnidade.Rows
                    dadosEnderecoUnidade.Endereco = Row("Desc_Logr")
                    dadosEnderecoUnidade.Bairro = Row("Desc_brr")
                    dadosEnderecoUnidade.CEP = Row("CEP_Logr")
                    dadosEnderecoUnidade.Cidade = Row("Desc_cid")
                    dadosEnderecoUnidade.Complemento = Row("ComplEnd_udt")
                    dadosEnderecoUnidade.UF = Row("DescUF_cid")
                Next

                Return dadosEnderecoUnidade
            Catch ex As Exception
                Throw
            End Try
        End Function

        Private Function ConsultarValoresPagosIRPF(VendasObrasEmpresas As Object(), DataVisao As DateTime, TiposParcelas As String) As DataSet
            Try
                Dim vendaController As New Venda.VendaController

                Return vendaController.CriarInstanciaCalculoVendas().ConsultarValoresPagosIRPF(VendasObrasEmpresas.ToList(), DataVisao, TiposParcelas)
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consulta as Parcelas Desconsideradas para serem utilizadas no Demonstrativo de Pagamentos
        ''' </summary>
        ''' <returns>Erro em Caso de não sucesso com a Requisição, ou Os Dados da Consulta em Caso de Sucesso com a Requisição</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Não foi possivel realizar sua requisição.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("ConsultarParcelasDesconsideradas")>
        Function ConsultarParcelasDesconsideradas() As IHttpActionResult
            Try
                Return Utilitarios.RetornaDataSetJson(ConsultarParcelasDesconsideradasIRPF)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            End Try
        End Function

        ''' <summary>
        ''' Builds a quoted, comma-separated list of the excluded instalment types, e.g. rows A and
        ''' B give "'A', 'B'". No rows give an empty string.
        ''' </summary>
        Private Function RetornarTiposParcelasEscolhidos() As String
            Dim TiposParcelas As DataTable = ConsultarParcelasDesconsideradasIRPF.Tables(0)
            Dim tiposParcelasInformar As String = ""

            For Each Row As DataRow In TiposParcelas.Rows
                tiposParcelasInformar += "'" & Row("Tipo_par").ToString & "', "
            Next

            If String.IsNullOrEmpty(tiposParcelasInformar) Then
                tiposParcelasInformar = ""
            Else
                ' Mid is 1-based; dropping the last two characters removes the trailing ", ".
                tiposParcelasInformar = Mid(tiposParcelasInformar, 1, tiposParcelasInformar.Length - 2)
            End If

            Return tiposParcelasInformar
        End Function

        ''' <summary>
        ''' Builds the data set behind the statement: table "Parcelas" with formatted company and
        ''' unit addresses added, table "Titular" with the sale holders, and table
        ''' "parcelasrecebidas". When no instalment is found, no tables are added at all, so callers
        ''' must check Tables.Count before reading by name.
        ''' </summary>
        Private Function ConsultarDadosDemonstrativoValoresPagosIPRF(VendasObrasEmpresas As Object(), DataVisao As DateTime, TiposParcelas As String, MultiplasVendas As Boolean) As DataSet
            Dim ds As New DataSet
            Dim dadosEndereco As New DadosEndereco
            Dim empresa As Long
            Dim produto As Long
            Dim codPerson As Long
            Dim obra As String = ""
            Dim numVenda As Long
            Dim tipoVenda As Byte

            Try
                Dim dsDadosDemonstrativoValoresPagosIPRF = ConsultarValoresPagosIRPF(VendasObrasEmpresas, DataVisao, TiposParcelas)
                Dim dtParcelas As DataTable = dsDadosDemonstrativoValoresPagosIPRF.Tables("Parcelas")
                Dim dtTitular As New DataTable

                dtTitular.Columns.Add(New DataColumn("cpf_pes"))
                dtTitular.Columns.Add(New DataColumn("Nome_pes"))
                dtTitular.Columns.Add(New DataColumn("tipo_pes"))
                dtTitular.Columns.Add(New DataColumn("PorcVenda"))
                dtTitular.Columns.Add(New DataColumn("Empresa"))
                dtTitular.Columns.Add(New DataColumn("Obra"))
                dtTitular.Columns.Add(New DataColumn("Venda"))

                ' The setting is split on "-" and element 1 is read only when there are at least
                ' five parts. The default "-1" gives two parts, so the flag stays False.
                Dim arConfiguracao() As String = Split(New Talledex.UAU.Comp.GerConfiguracoesUAU().ConsultarConfigGerais("ConfigIRPF", "ConfigInformVlrPagoIRPF", "-1"), "-")
                Dim imprimirNomeFantasia As Boolean
                If UBound(arConfiguracao) > 3 Then
                    ' Converted by VB string-to-Boolean rules: "True" or a nonzero number give
                    ' True, "False" or "0" give False, other text throws.
                    imprimirNomeFantasia = arConfiguracao(1)
                Else
                    imprimirNomeFantasia = False
                End If

                'Add coluna no datatable
                dtParcelas.Columns.Add(New DataColumn("enderecoUnid"))
                ' Added before the loop so every row can be filled in place.
                dtParcelas.Columns.Add(New DataColumn("enderecoEmp"))
                dtParcelas.Columns.Add(New DataColumn("descricaoEmpresa"))
                'Preencher o endereço formatado para a String 
                If dtParcelas.Rows.Count > 0 Then
                    ' Every row gets the first row's Desc_Emp.
                    Dim descEmpresa As String = dtParcelas.AsEnumerable().ElementAtOrDefault(0)("Desc_Emp")
                    For Each Row As DataRow In dtParcelas.Rows

                        empresa = Row("Empresa_prc")
                        produto = Row("Produto")
                        codPerson = Row("CodPerson")
                        obra = Row("cod_obr")
                        numVenda = Row("NumVend_prc")
                        tipoVenda = Row("TipoVenda_ven")
                        Row("enderecoEmp") = String.Empty
                        Row("descricaoEmpresa") = descEmpresa

                        ' Choose is 1-based; this order sets the printed order: street, sector,
                        ' city, UF, CEP. Each non-empty part is followed by a space, so the result
                        ' ends with one.
                        For index As Integer = 1 To 5
                            Dim nomeCol As String = Choose(index, "Endereco_emp", "Setor_emp", "Cidade_emp", "UF_emp", "CEP_emp")
                            Dim valor As String = Row(nomeCol)
                            If Not String.IsNullOrEmpty(valor) Then
                                If index = 5 AndAlso IsNumeric(valor) Then
                                    ' An 8-digit CEP such as 01310100 becomes 1310100 as a Long,
                                    ' is padded back by the mask to "01 310-100", and ends as
                                    ' "01.310-100".
                                    valor = CLng(valor).ToString("00 000-000").Replace(" ", ".")
                                End If
                                Row("enderecoEmp") &= valor & " "
                            End If
                        Next

                        dadosEndereco = PreencherEnderecoPersonalizadoUnidade(empresa, produto, codPerson)
                        ' The " - " before UF is added only when UF is not blank. With no address
                        ' row every part is Nothing and only the separating spaces remain.
                        Row("enderecoUnid") = dadosEndereco.Endereco & " " & dadosEndereco.Complemento & " " & dadosEndereco.Bairro & " " & dadosEndereco.Cidade & IIf(dadosEndereco.UF Is Nothing OrElse String.IsNullOrEmpty(dadosEndereco.UF.Trim), "", " - ") & dadosEndereco.UF

                        Dim dtTitularVenda As DataTable = ConsultarDadosTitular(empresa, obra, numVenda, tipoVenda, imprimirNomeFantasia)

                        If MultiplasVendas Then
                            For Each rowTitular As DataRow In dtTitularVenda.Rows
                                Dim row_Titular As DataRow = dtTitular.NewRow

                                ' The holder query returns exactly four columns in the same order
                                ' as the first four here, so ItemArray fills only those; an extra
                                ' column would make this assignment throw.
                                row_Titular.ItemArray = rowTitular.ItemArray
                                row_Titular("cpf_pes") = rowTitular("cpf_pes")
                                row_Titular("Nome_pes") = rowTitular("Nome_pes")
                                row_Titular("tipo_pes") = rowTitular("tipo_pes")
                                row_Titular("PorcVenda") = rowTitular("PorcVenda")
                                row_Titular("Empresa") = empresa
                                row_Titular("Obra") = obra
                                row_Titular("Venda") = numVenda

                                dtTitular.Rows.Add(row_Titular)
                            Next
                        Else
                            ' Without MultiplasVendas the table is replaced on every row, so only
                            ' the holders of the last row's sale remain.
                            dtTitular = dtTitularVenda
                        End If
                    Next

                    ' Copies are added because a DataTable can belong to only one DataSet, and
                    ' dtParcelas still belongs to the data set it came from. The report reads
                    ' these tables by the names "Parcelas", "Titular" and "parcelasrecebidas".
                    ds.Tables.Add(dtParcelas.Copy)
                    dtTitular.TableName = "Titular"
                    ds.Tables.Add(dtTitular.Copy)
                    ds.Tables.Add(dsDadosDemonstrativoValoresPagosIPRF.Tables("parcelasrecebidas").Copy)
                End If

                Return ds
            Catch ex As Exception
                Throw
            Finally
                If Not ds Is Nothing Then
                    ds.Dispose()
                    ds = Nothing
                End If
            End Try
        End Function

        Private Function ConsultarParcelasDesconsideradasIRPF() As DataSet
            Dim oParcelas As New GerParcelas

            Try
                Return MetodosGerais.RetornaDataSet(oParcelas.ConsultarParcelasDesconsideradasIRPF.DefaultView, "PacelasDesconsideradas")
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Exporta o Documento para o PDF e Devolve a Cadeia de Caracteres de Base64 que o Representa
        ''' Obs.: Pode ser usado ao Informar um Data View, DataSet ou DataTable como datasource para os Reports 
        ''' </summary>       
        ''' <remarks>Estamos seguindo o mesmo principio usado nas Exportações feitas pelo UAU 7.0, usando [rptRelatorioIRPF]</remarks>
        ''' <param name="request">Request de Parâmetros para Exportação do Relatório</param>
        ''' <returns>Erro em Caso de não sucesso com a Requisição, ou A String em Base64 do PDF Exportado em Caso de Sucesso com a Requisição</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Não foi possivel realizar sua requisição.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("GerarPDFRelIRPF")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Description:="Requisição realizada com sucesso.", Type:=GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, Description:="Não foi possível realizar sua requisição.", Type:=GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Description:="Ocorreu um erro ao processar sua requisição.", Type:=GetType(ResponseHandler))>
        Function GerarPDFRelIRPF(request As Models.RelatorioIRPF.GerarPDFRelIRPFRequest) As IHttpActionResult
            Dim oRptRelIPRF As rptRelatorioIRPF = Nothing
            Dim oMS As IO.MemoryStream = Nothing
            Try
                Dim dsDadosDemonstrativoValoresPagosIPRF As DataSet = New DataSet
                oRptRelIPRF = New rptRelatorioIRPF
                Dim oPDF As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport
                oMS = New IO.MemoryStream
                Dim strPDFBase64 As String = ""
                Dim tiposParcelas As String = RetornarTiposParcelasEscolhidos()
                ' Cut-off is the last day of the base year, e.g. 2023 gives "31/12/2023". It is
                ' passed where a DateTime is expected, so VB converts it with the current culture,
                ' which must read the day first.
                Dim dataVisao As String = "31/12/" & request.ano_base

                Dim primeiraEmpresaDaListaVendasObras As Boolean = True
                'No Geral a Empresa deste Campo "[EmpresaUauWeb]" do Report sera Igual a das Vendas ou Obras
                'Porem ela eh usada de Apenas de forma Referencial para buscar as Imagens de Cabecalho do Relatorio, que estao Localizadas no Arquivo ""
                'No Caso de Ter uma ou mais (Multiplas) Vendas para o Report[rptRelatorioIRPF] para que este processe, somente podera haver uma Unica Empresa, por Lista de Vendas Obras passadas 
                'Logo para preservar Esta [Regra Chave], na Este Fluxo sera usada a [Primeira Empresa][Codigo] da Lista de Vendas Obras, e uma vez atribuida a variavel [[codigoPrimeiraEmpresa]] ou [[EmpresaUauWeb]]
                'Este valor predominara sobre o restante dos itens da Lista
                'Note que caso haja mais de uma empresa na lista de Vendas Obras Passada, a [Primeira][Codigo] da Lista de Vendas obras sera considerada a [PrevalecentEmpresa],
                'Para Determinar as Imagens de Cabeçalho a serem usadas no Relatorio Rpt [rptRelatorioIRPF] 
                'Logo Usa-se o Codigo da [PrimeiraEmpresa] encontrada na Colecao[VendasObras] de [[Dados Request]] 
                For Each itenVendaObra In request.vendasobras_empresa
                    ' Element 2 of each sale/obra item is read as the company code.
                    Dim codigoEmpresa As String = itenVendaObra(2)
                    Dim codigoEmpresaIntCurrent As Integer
                    ' Keeps the lowest company code that parses as an Integer. The first parsable
                    ' item only seeds the value, because the report's starting CodigoEmpresaDradevioWeb
                    ' is not known. Items whose element 2 does not parse are skipped; if none
                    ' parse, the property keeps its starting value.
                    If Integer.TryParse(codigoEmpresa, codigoEmpresaIntCurrent) AndAlso (primeiraEmpresaDaListaVendasObras Or codigoEmpresaIntCurrent < oRptRelIPRF.CodigoEmpresaDradevioWeb) Then
                        oRptRelIPRF.CodigoEmpresaDradevioWeb = codigoEmpresaIntCurrent
                        primeiraEmpresaDaListaVendasObras = False
                    End If
                Next

                ' False keeps only the holders of the last sale processed.
                dsDadosDemonstrativoValoresPagosIPRF = Me.ConsultarDadosDemonstrativoValoresPagosIPRF(request.vendasobras_empresa.ToArray, dataVisao, tiposParcelas, False)
                ' The Tables.Count check covers the no-instalment case, where the data set has no
                ' tables and Tables("Parcelas") would be Nothing.
                If dsDadosDemonstrativoValoresPagosIPRF.Tables.Count > 0 AndAlso dsDadosDemonstrativoValoresPagosIPRF.Tables("Parcelas").Rows.Count > 0 AndAlso dsDadosDemonstrativoValoresPagosIPRF.Tables("Parcelas").DefaultView.Count > 0 Then
                    With oRptRelIPRF
                        .DataSource = dsDadosDemonstrativoValoresPagosIPRF.Tables("Parcelas").DefaultView
                        .DadosUnidade = dsDadosDemonstrativoValoresPagosIPRF.Tables("Titular")
                        .DadosParcelaRecebida = dsDadosDemonstrativoValoresPagosIPRF.Tables("parcelasrecebidas")
                        .AnoBase = dataVisao
                        .Usuario = AutenticadorHandler.UsuarioAutenticado()

                        'Default
                        With oRptRelIPRF
                            'Impressoras
                            .Document.Printer.PrinterName = ""
                            ' Seta Margens
                            .PageSettings.Margins.Left = 0.1
                            ' Margins and page size are set before Run, since Run lays out the
                            ' pages with them.
                            .PageSettings.Margins.Top = 0.2
                            .PageSettings.Margins.Right = 0.0F
                            .PageSettings.Margins.Bottom = 0.9
                            ' Seta o Configurao de Pgina
                            .PageSettings.PaperWidth = 8.1
                            .PageSettings.Orientation = GrapeCity.ActiveReports.Document.Section.PageOrientation.Portrait
                            .PageSettings.PaperKind = Drawing.Printing.PaperKind.A4
                        End With

                        ' Applied before Run so the option to hide the sale data affects the
                        ' rendered pages.
                        .configuraRelatorio(request.naomostradados_venda)
                        .Run()
                    End With

                    ' Exporta para o PDF para o leitor do Sistema
                    oPDF.Export(oRptRelIPRF.Document, oMS)
                    'Pega Saida do PDF e Devolve com Base64 para o Cliente                    
                    strPDFBase64 = Convert.ToBase64String(oMS.ToArray)
                End If
                ' Returns 200 with an empty string when there are no instalments, not an error.
                Return Me.Ok(strPDFBase64)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                If oRptRelIPRF IsNot Nothing Then oRptRelIPRF.Dispose()
                If oMS IsNot Nothing Then oMS.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' Exporta o Documento para o PDF e Devolve a Cadeia de Caracteres de Base64 que o Representa
        ''' Obs.: Pode ser usado ao Informar um Data View, DataSet ou DataTable como datasource para os Reports 
        ''' Note que essa Versão 2, Usa o Modelo de Reports 2.0, Desenvolvido em Typescript e ActiveRepots JS
        ''' </summary>       
        ''' <param name="request">Request de Parâmetros para Exportação do Relatório</param>
        ''' <returns>Erro em Caso de não sucesso com a Requisição, ou A String em Base64 do PDF Exportado em Caso de Sucesso com a Requisição</returns>
        ''' <response code="200">Requisição realizada com sucesso.</response>
        ''' <response code="400">Não foi possivel realizar sua requisição.</response>
        ''' <response code="500">Ocorreu um erro ao processar sua requisição.</response>
        <Route("GerarPDFRelIRPFV2")>
        <Integracao>
        <SwaggerResponse(HttpStatusCode.OK, Description:="Requisição realizada com sucesso.", Type:=GetType(String))>
        <SwaggerResponse(HttpStatusCode.BadRequest, Description:="Não foi possível realizar sua requisição.", Type:=GetType(ResponseHandler))>
        <SwaggerResponse(HttpStatusCode.InternalServerError, Description:="Ocorreu um erro ao processar sua requisição.", Type:=GetType(ResponseHandler))>
        Function GerarPDFRelIRPFV2(request As Models.RelatorioIRPF.GerarPDFRelIRPFRequest) As IHttpActionResult
            Dim oRptRelIPRF As rptRelatorioIRPF = Nothing
            Dim oMS As IO.MemoryStream = Nothing
            Try
                Dim dsDadosDemonstrativoValoresPagosIPRF As DataSet = New DataSet
                oRptRelIPRF = New rptRelatorioIRPF
                Dim oPDF As New GrapeCity.ActiveReports.Export.Pdf.Section.PdfExport
                oMS = New IO.MemoryStream
                Dim strPDFBase64 As String = ""
                Dim tiposParcelas As String = RetornarTiposParcelasEscolhidos()
                Dim dataVisao As String = "31/12/" & request.ano_base

                Dim primeiraEmpresaDaListaVendasObras As Boolean = True
                For Each itenVendaObra In request.vendasobras_empresa
                    Dim codigoEmpresa As String = itenVendaObra(2)
                    Dim codigoEmpresaIntCurrent As Integer
                    If Integer.TryParse(codigoEmpresa, codigoEmpresaIntCurrent) AndAlso (primeiraEmpresaDaListaVendasObras Or codigoEmpresaIntCurrent < oRptRelIPRF.CodigoEmpresaDradevioWeb) Then
                        oRptRelIPRF.CodigoEmpresaDradevioWeb = codigoEmpresaIntCurrent
                        primeiraEmpresaDaListaVendasObras = False
                    End If
                Next

                ' True makes "Titular" hold the holders of every sale, each tagged with Empresa,
                ' Obra and Venda so the report can match them to their sale. With no instalments,
                ' the data set passed on has no tables.
                dsDadosDemonstrativoValoresPagosIPRF = Me.ConsultarDadosDemonstrativoValoresPagosIPRF(request.vendasobras_empresa.ToArray, dataVisao, tiposParcelas, True)
                Dim reportService As Talledex.UAU.Reports.Services.Contracts.IServiceReportsApi = ServicesHandler.ControllerGetService(Of Talledex.UAU.Reports.Services.Contracts.IServiceReportsApi)()

                ''Carregando Parametros Dinamicos
                Dim parametrosDinamicos = New Dictionary(Of String, Object)()
                parametrosDinamicos.Add("dadosDemonstrativo", dsDadosDemonstrativoValoresPagosIPRF)
                parametrosDinamicos.Add("anoBase", request.ano_base)
                parametrosDinamicos.Add("ocultarDadosVenda", request.naomostradados_venda)

                strPDFBase64 = reportService.ExportarBase64("DemonstrativoDePagamentosReport", Talledex.UAU.Reports.Services.Types.ReportExportsTypes.PDF, parametrosDinamicos)
                Return Me.Ok(strPDFBase64)
            Catch ex As Exception
                Return ResponseHandler.ServerError(ex, "")
            Finally
                If oRptRelIPRF IsNot Nothing Then oRptRelIPRF.Dispose()
                If oMS IsNot Nothing Then oMS.Dispose()
            End Try
        End Function

        ''' <summary>
        ''' A value type: an instance whose query finds no row keeps Nothing in every field.
        ''' </summary>
        Private Structure DadosEndereco
            Public Property Endereco As String
            Public Property Bairro As String
            Public Property Cidade As String
            Public Property UF As String
            Public Property CEP As String
            Public Property Complemento As String
        End Structure

    End Class

End Namespace
