' Wraps the remote boleto endpoints as synchronous calls that share one sequence: set Resource,
' fill a request model, attach it with AddJsonBody, run it through the inherited req client with
' Me as the request, and convert the response body. The return type depends on the endpoint: one
' query builds its DataTable locally from typed objects, the other queries read the server's
' DataSet through JsonConvertCustom, and the scalar calls deserialize a single JSON value. Any
' status other than OK becomes the exception built by WebApiException.CriarException. Resource and
' body live on the object itself, so an instance carries one call at a time.
Imports RestSharp
Imports Dradevio.Utils
Imports UAUApi.Models
Imports UAUApi.Models.BoletoServices
Imports Newtonsoft.Json
Imports System.Net

Namespace wsBoleto
Public Class BoletoServices
    Inherits UAUApiServRequest
    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        MyBase.New(URIApiServer, token)
    End Sub
    ''' <summary>
    ''' Unlike the other queries, this one deserializes the body into BoletoCliente objects and lays
    ''' out the 22 columns by hand. Callers that read cells by name depend on these exact column
    ''' names and types, so renaming or retyping a column breaks them even when the server response
    ''' is unchanged.
    ''' </summary>
    Public Function ConsultarBoletosDoCliente(codPessoa As Integer, naoMostraBoletoVencido As Boolean, usuario As String, tipoUsuario As Integer) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\ConsultarBoletosDoCliente"
            Dim request = New ConsultarBoletosDoClienteRequest()
            request.codPessoa = codPessoa
            request.naoMostraBoletoVencido = naoMostraBoletoVencido
            request.usuario = usuario
            request.tipo_usuario = tipoUsuario
            Me.AddJsonBody(request)
            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                ' The empty list is replaced by the deserialized one on the next line. An empty
                ' JSON array yields a table that has all the columns but no rows.
                Dim boletos = New List(Of BoletoCliente)
                boletos = JsonConvert.DeserializeObject(Of List(Of BoletoCliente))(response.Content)
                Dim dt As New DataTable("Boletos")
                With dt
                    .Columns.Add(New DataColumn("DataEmis_Bol", GetType(DateTime)))
                    .Columns.Add(New DataColumn("ValDoc_Bol", GetType(Double)))
                    .Columns.Add(New DataColumn("Banco_Bol", GetType(Integer)))
                    .Columns.Add(New DataColumn("SeuNum_Bol", GetType(Long)))
                    .Columns.Add(New DataColumn("DataVenc_bol", GetType(DateTime)))
                    .Columns.Add(New DataColumn("LocalPgto_Bol", GetType(String)))
                    .Columns.Add(New DataColumn("LinhaDigitavel_Bol", GetType(String)))
                    .Columns.Add(New DataColumn("DataGera_Bol", GetType(DateTime)))
                    .Columns.Add(New DataColumn("AgCodCed_Bol", GetType(String)))
                    .Columns.Add(New DataColumn("NossoNum_Bol", GetType(String)))
                    .Columns.Add(New DataColumn("Instrucao_Bol", GetType(String)))
                    .Columns.Add(New DataColumn("Carteira_Bol", GetType(String)))
                    .Columns.Add(New DataColumn("CampoLivre_Bol", GetType(String)))
                    .Columns.Add(New DataColumn("Nome_banco", GetType(String)))
                    .Columns.Add(New DataColumn("Desc_emp", GetType(String)))
                    .Columns.Add(New DataColumn("Descr_obr", GetType(String)))
                    .Columns.Add(New DataColumn("Empresa_rea", GetType(Short)))
                    .Columns.Add(New DataColumn("ObraPrc_Rea", GetType(String)))
                    .Columns.Add(New DataColumn("NumVendPrc_Rea", GetType(Int32)))
                    .Columns.Add(New DataColumn("DataEnvioPorEmail_bol", GetType(DateTime)))
                    .Columns.Add(New DataColumn("DataReenvioPorEmail_bol", GetType(DateTime)))
                    .Columns.Add(New DataColumn("BoletoEnviado", GetType(String)))
                End With

                ' Each BoletoCliente becomes one row, kept in the order the server sent them.
                For Each boleto In boletos
                    Dim dr = dt.NewRow()
                    With boleto
                        dr("DataEmis_Bol") = .dataEmissao
                        dr("ValDoc_Bol") = .valorDocumento
                        dr("Banco_Bol") = .codBanco
                        dr("SeuNum_Bol") = .seuNumero
                        dr("DataVenc_bol") = .dataVencimento
                        dr("LocalPgto_Bol") = .localPgto
                        dr("LinhaDigitavel_Bol") = .linhaDigitavel
                        dr("DataGera_Bol") = .dataGeracao
                        dr("AgCodCed_Bol") = .agCodCedente
                        dr("NossoNum_Bol") = .nossoNumero
                        dr("Instrucao_Bol") = .instrucao
                        dr("Carteira_Bol") = .carteira
                        dr("CampoLivre_Bol") = .campoLivre
                        dr("Nome_banco") = .nomeBanco
                        dr("Desc_emp") = .descricaoEmpresa
                        dr("Descr_obr") = .descricaoObra
                        dr("Empresa_rea") = .codEmpresa
                        dr("ObraPrc_Rea") = .obraParcela
                        dr("NumVendPrc_Rea") = .numeroVenda
                        ' The two email dates are written only when present. Otherwise the cell
                        ' keeps the new row's DBNull, so callers must test for DBNull before
                        ' reading these columns as dates.
                        If Not IsNothing(.dataEnvioPorEmail) Then
                            dr("DataEnvioPorEmail_bol") = .dataEnvioPorEmail
                        End If
                        If Not IsNothing(.dataReenvioPorEmail) Then
                            dr("DataReenvioPorEmail_bol") = .dataReenvioPorEmail
                        End If
                        ' The row is added only after every cell is set. A value that cannot
                        ' convert to its column's type throws during the assignment, so no
                        ' half-filled row is added.
                        dr("BoletoEnviado") = .boletoEnviado
                        dt.Rows.Add(dr)
                    End With
                Next
                ' The DataSet receives a copy of dt, so the returned set owns its table and dt is
                ' left unattached.
                Dim ds = New DataSet()
                ds.Tables.Add(dt.Copy)
                Return ds
            Else
                ' A non-OK status never returns a value; the exception comes from the response,
                ' whatever its body holds.
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            ' A bare Throw rethrows with the original stack, so the caller sees the same exception
            ' this Try/Catch would see without it.
            Throw
        End Try
    End Function
    ''' <summary>
    ''' This variant forwards limit and whereClausule to the server unchanged. It does not build
    ''' columns locally, so the tables and columns it returns are whatever the server's JSON
    ''' describes, not the fixed layout of ConsultarBoletosDoCliente.
    ''' </summary>
    Public Function ConsultarBoletosDoClienteMob(codPessoa As Integer, naoMostraBoletoVencido As Boolean, usuario As String, tipoUsuario As Integer, limit As Integer, whereClausule As String) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\ConsultarBoletosDoClienteMob"
            Dim request = New ConsultarBoletosDoClienteMobRequest()
            request.cod_pessoa = codPessoa
            request.naomostraboleto_vencido = naoMostraBoletoVencido
            request.usuario = usuario
            request.tipo_usuario = tipoUsuario
            request.limit = limit
            request.where_clausule = whereClausule
            Me.AddJsonBody(request)
            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Dim ds = JsonConvertCustom.DeserializeDataSet(response.Content)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Bank and seuNumero travel as strings here, while AtualizarDataEnvioBoleto and GerarPDFBoleto
    ''' take numeric types, so callers convert as each method requires.
    ''' </summary>
    Public Function ConsultarDadosDoBoleto(banco As String, seuNumero As String) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\ConsultarDadosDoBoleto"
            Dim request = New ConsultarDadosDoBoletoRequest()
            request.cod_banco = banco
            request.seu_numero = seuNumero

            Me.AddJsonBody(request)

            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Dim ds = JsonConvertCustom.DeserializeDataSet(response.Content)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The endpoint computes the bar code from bank, due date, nominal value and campoLivre. The
    ''' body must be a JSON string literal: DeserializeObject(Of String) strips its quotes and
    ''' escapes, and unquoted text fails to parse.
    ''' </summary>
    Public Function ObterCodigoDeBarras(banco As String, dataVenc As DateTime, valorNominal As Double, campoLivre As String) As String
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\ObterCodigoDeBarras"
            Dim request = New ObterCodigoDeBarrasRequest()
            request.cod_banco = banco
            request.data_venc = dataVenc
            request.valor_nominal = valorNominal
            request.campo_livre = campoLivre

            Me.AddJsonBody(request)

            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Dim ds = JsonConvert.DeserializeObject(Of String)(response.Content)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' It takes a bar code string, so the value returned by ObterCodigoDeBarras can be passed
    ''' straight in to obtain the matching digitable line.
    ''' </summary>
    Public Function ObterLinhaDigitavel(codigoDeBarras As String) As String
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\ObterLinhaDigitavel"
            Dim request = New ObterLinhaDigitavelRequest()
            request.codigode_barras = codigoDeBarras
            Me.AddJsonBody(request)

            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Dim ds = JsonConvert.DeserializeObject(Of String)(response.Content)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Identifiers arrive as Long and Short here. The reply is a single JSON string returned as-is.
    ''' </summary>
    Public Function ObterMensagemDoBoleto(seuNumero As Long, banco As Short, codEmpresa As Short, instrucao As String, carteira As String) As String
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\ObterMensagemDoBoleto"
            Dim request = New ObterMensagemDoBoletoRequest()
            request.seu_numero = seuNumero
            request.cod_banco = banco
            request.cod_empresa = codEmpresa
            request.instrucao = instrucao
            request.carteira = carteira

            Me.AddJsonBody(request)
            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Dim ds = JsonConvert.DeserializeObject(Of String)(response.Content)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The slips are selected by company, obra and sale number rather than by person. The server's
    ''' DataSet is returned without reshaping.
    ''' </summary>
    Public Function ConsultarBoletosReimpressao(intEmpresa As Integer, strObra As String, intNumVenda As Integer, blnNaoMostraBoletoVencido As Boolean) As DataSet
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\ConsultarBoletosReimpressao"
            Dim request = New ConsultarBoletosReimpressaoRequest()
            request.empresa = intEmpresa
            request.obra = strObra
            request.num_venda = intNumVenda
            request.naomostraboleto_vencido = blnNaoMostraBoletoVencido
            Me.AddJsonBody(request)
            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Dim ds = JsonConvertCustom.DeserializeDataSet(response.Content)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The six bank and slip fields are only copied into the request. Any table layout in the
    ''' returned DataSet comes from the server.
    ''' </summary>
    Public Function GerarBoletoDoBancoCorrespondente(identBanco As String, digBanco As String, logoBanco As String, cedenteBanco As String, campoLivre As String, carteira As String) As DataSet
        Dim response As RestResponse = Nothing

        Try
            Me.Resource = "BoletoServices\GerarBoletoDoBancoCorrespondente"
            Dim request = New GerarBoletoDoBancoCorrespondenteRequest()
            request.ident_banco = identBanco
            request.dig_banco = digBanco
            request.logo_banco = logoBanco
            request.cedente_banco = cedenteBanco
            request.campo_livre = campoLivre
            request.carteira = carteira

            Me.AddJsonBody(request)
            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Dim ds = JsonConvertCustom.DeserializeDataSet(response.Content)
                Return ds

            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the count the server reports for the bank and seuNumero. That count can be passed as
    ''' qtdTitular to ObterNomeSacado.
    ''' </summary>
    Public Function ObterQtdTitular(banco As String, seuNumero As String) As Integer
        Dim response As RestResponse = Nothing

        Try
            Me.Resource = "BoletoServices\ObterQtdTitular"
            Dim request = New ObterQtdTitularRequest()
            request.cod_banco = banco
            request.seu_numero = seuNumero

            Me.AddJsonBody(request)

            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                ' The body must be a JSON number that fits in Integer, or deserialization throws
                ' and the exception propagates like any other.
                Dim ds = JsonConvert.DeserializeObject(Of Integer)(response.Content)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' The server forms the returned name from nomeSacado and qtdTitular; nothing in this client
    ''' alters it.
    ''' </summary>
    Public Function ObterNomeSacado(nomeSacado As String, qtdTitular As Integer) As String
        Dim response As RestResponse = Nothing

        Try
            Me.Resource = "BoletoServices\ObterNomeSacado"
            Dim request = New ObterNomeSacadoRequest()
            request.nome_sacado = nomeSacado
            request.qtd_titular = qtdTitular

            Me.AddJsonBody(request)

            response = Me.req.Execute(Me)
            If response.StatusCode = HttpStatusCode.OK Then
                Dim ds = JsonConvert.DeserializeObject(Of String)(response.Content)
                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Unlike the other calls, this one identifies the slip by bank and NossoNumero.
    ''' </summary>
    Public Sub AtualizarDataEnvioBoleto(Banco As Integer, NossoNumero As Long)
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\AtualizarDataEnvioBoleto"

            Dim request As New AtualizarDataEnvioBoletoRequest
            request.cod_banco = Banco
            request.nosso_numero = NossoNumero

            Me.AddJsonBody(request)

            response = Me.req.Execute(Me)
            ' This call raises an error whenever the status is not 200, with or without a body,
            ' and success returns nothing to check.
            If response.StatusCode <> HttpStatusCode.OK Then
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub
    ''' <summary>
    ''' ocultarDadosPessoais defaults to False, so the flag is sent as False unless the caller asks
    ''' otherwise. The PDF arrives as a JSON string and is returned without decoding.
    ''' </summary>
    Public Function GerarPDFBoleto(banco As Integer, seuNumero As Long, Optional ocultarDadosPessoais As Boolean = False) As String
        Dim response As RestResponse = Nothing
        Try
            Me.Resource = "BoletoServices\GerarPDFBoleto"

            Dim request = New GerarPDFBoletoRequest
            request.cod_banco = banco
            request.seu_numero = seuNumero
            request.ocultar_dados_pessoais = ocultarDadosPessoais

            Me.AddJsonBody(request)

            response = Me.req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Dim boletoPDF = JsonConvert.DeserializeObject(Of String)(response.Content)
                Return boletoPDF
            Else
                Throw WebApiException.CriarException(response)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
End Namespace
