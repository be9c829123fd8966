' A client for the ModeloVenda endpoints of a remote REST API, built on the request machinery it
' inherits from UAUApiServRequest. Every public method follows the same sequence: set Resource to
' the endpoint path, fill a request model, attach it with AddJsonBody, run req.Execute(Me), then
' either deserialize the content of an HTTP 200 response or throw the exception that
' WebApiException.CriarException builds from the response. Resource and the attached body live on
' the instance, so each call sets them again before executing. Most methods return the server's
' DataSet, Double or Boolean directly, but GerarParcelasProposta maps DataSet rows into a
' parameter list and rebuilds the reply into a fixed-schema DataTable. Option Compare Text makes
' the file's string comparisons case-insensitive, which affects the table-name test in
' GerarParcelasProposta.
Option Compare Text

Imports System.Data
Imports RestSharp
Imports System.Net
Imports UAUApi.Models.ModeloVenda
Imports UAUApi.Models
Imports Newtonsoft.Json

Namespace wsModeloVenda
''' <summary>
''' Adds no fields of its own. All per-request state (Resource, the JSON body and the req executor)
''' comes from UAUApiServRequest, so one instance carries only the endpoint and body set by its
''' latest call.
''' </summary>
Public Class wsModeloVenda
    Inherits UAUApiServRequest

    ''' <summary>
    ''' Construtor da Classe
    ''' </summary>
    ''' <param name="URIApiServer">Servidor da Api</param>
    ''' <param name="token">Token do Acesso da Api</param>
    Public Sub New(ByVal URIApiServer As String, ByVal token As String)
        ' The server URI and access token go straight to the base constructor, and this class
        ' keeps no copy of either.
        MyBase.New(URIApiServer, token)
    End Sub

    ''' <summary>
    ''' Sends every filter in a single JSON body: work, company, model number, active/inactive
    ''' filter, the requested return columns and the type code. The caller decides which columns
    ''' come back through strCamposRetornados, and the result is whatever DataSet the server
    ''' serializes.
    ''' </summary>
    Public Function ConsultarModeloDeVenda(ByVal NumObra As String,
                                           ByVal NumEmpresa As Short,
                                           ByVal numModeloVenda As Integer,
                                           ByVal eAtInat As EnumStatusAtivoInativoFiltro,
                                           ByVal strCamposRetornados As String,
                                           ByVal Tipo As Short) As DataSet

        Dim response As RestResponse = Nothing

        Try
            ' Resource has to be assigned before Execute, because req.Execute(Me) reads the
            ' endpoint from this instance. Without this line the call would reuse the path left by
            ' the previous method.
            Resource = "ModeloVenda\ConsultarModeloDeVenda"

            Dim consultaComParametros As New ConsultarModeloDeVendaRequest
            consultaComParametros.obra = NumObra
            consultaComParametros.empresa = NumEmpresa
            consultaComParametros.nummodelo_venda = numModeloVenda
            consultaComParametros.eat_inat = eAtInat
            consultaComParametros.campos_retornados = strCamposRetornados
            consultaComParametros.tipo = Tipo
            ' The request model is serialized as the JSON body of this call. Its property names
            ' (obra, empresa, nummodelo_venda and so on) are the field names the server receives.
            AddJsonBody(consultaComParametros)

            ' Passing Me hands over this instance, with the Resource and body just set, as the
            ' request to run.
            response = req.Execute(Me)

            ' Only status 200 is treated as success. Any other code, including other 2xx codes,
            ' ends in the Else branch and raises an exception.
            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)

            Else
                ' The exception is built from the full response, so the caller receives whatever
                ' status and content the server returned.
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            ' The bare Throw rethrows the original exception with its stack trace intact, so this
            ' Catch changes nothing for callers. Network, serialization and API errors all reach
            ' them unchanged.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Looks up a single sales model by its number alone. The JSON body carries only
    ''' nummodelo_venda, and the reply is deserialized into a DataSet.
    ''' </summary>
    Public Function ConsultarModeloDeVendaPorChave(ByVal intNumModeloVenda As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\ConsultarModeloDeVendaPorChave"

            Dim consultaComParametros As New ConsultarModeloDeVendaPorChaveRequest
            consultaComParametros.nummodelo_venda = intNumModeloVenda
            AddJsonBody(consultaComParametros)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)

            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same flow as the lookup by key, but against the Seguro endpoint. The body again carries only
    ''' the model number.
    ''' </summary>
    Public Function ConsultarModeloDeVendaSeguroPorChave(ByVal intNumModeloVenda As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\ConsultarModeloDeVendaSeguroPorChave"

            Dim consultaComParametros As New ConsultarModeloDeVendaSeguroPorChaveRequest
            consultaComParametros.nummodelo_venda = intNumModeloVenda
            AddJsonBody(consultaComParametros)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)

            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fetches the installments of a sales model. The body holds just the model number, and the
    ''' server's DataSet is returned as is.
    ''' </summary>
    Public Function ConsultarParcelasModeloVenda(ByVal intNumModeloVenda As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\ConsultarParcelasModeloVenda"

            Dim consultaComParametros As New ConsultarParcelasModeloVendaRequest
            consultaComParametros.nummodelo_venda = intNumModeloVenda
            AddJsonBody(consultaComParametros)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)

            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Narrows the installment query with a TipoParcelamentoModeloVenda value, which is serialized
    ''' into tipo_parcelamento next to the model number.
    ''' </summary>
    Public Function ConsultarParcelasModeloVendaTipoParc(ByVal intNumModeloVenda As Integer, ByVal TipoParcelamento As TipoParcelamentoModeloVenda) As DataSet

        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\ConsultarParcelasModeloVendaTipoParc"

            Dim consultaComParametros As New ConsultarParcelasModeloVendaTipoParcRequest
            consultaComParametros.nummodelo_venda = intNumModeloVenda
            consultaComParametros.tipo_parcelamento = TipoParcelamento
            AddJsonBody(consultaComParametros)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)

            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Fetches the indexer plan for a sales model, identified only by its number.
    ''' </summary>
    Public Function BuscarPlanoIndexador(ByVal numModeloVenda As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\BuscarPlanoIndexador"

            Dim consultaComParametros As New BuscarPlanoIndexadorRequest
            consultaComParametros.nummodelo_venda = numModeloVenda
            AddJsonBody(consultaComParametros)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)

            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Busca parcelas utilizando a descrição de planos de indexador
    ''' </summary>
    ''' <param name="numModeloVenda">modelo de venda a ser buscado</param>
    ''' <param name="tipoParcelamento">tipo da parcela</param>
    Public Function BuscarModeloVendaParcelas(ByVal numModeloVenda As Integer, ByVal tipoParcelamento As Integer) As DataSet
        ' Unlike the TipoParc variant, tipoParcelamento arrives here as a plain Integer, so the
        ' caller must supply a code the server accepts.
        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\BuscarModeloVendaParcelas"

            Dim consultaComParametros As New BuscarModeloVendaParcelasRequest
            consultaComParametros.nummodelo_venda = numModeloVenda
            consultaComParametros.tipo_parcelamento = tipoParcelamento
            AddJsonBody(consultaComParametros)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)

            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' The only method that converts data on both sides. Rows of dsParametros.Tables(0) become
    ''' PropostaParamModeloVenda objects, company, work and flags are added, and the returned list
    ''' of PropostaParcelasGeradas is rebuilt into a DataTable. UtilizarCap controls both which
    ''' input columns are read and which output columns exist. dsParcelasGeradas is not read
    ''' anywhere in the body.
    ''' </summary>
    Public Function GerarParcelasProposta(ByVal dsParametros As DataSet,
                                          ByVal dsParcelasGeradas As DataSet,
                                          ByVal iCodEmp As Short,
                                          ByVal sCodObr As String,
                                          ByVal redistribuirValorRestante As Boolean,
                                          ByVal UtilizarCap As Boolean,
                                          ByVal tipoVenda As Byte,
                                          ByVal numModVen As Integer) As DataSet
        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\GerarParcelasProposta"

            Dim consultaComParametros As New GerarParcelasPropostaRequest()

            ' The list is created even when there are no rows, so the body always holds a list,
            ' empty if the first table has no rows.
            consultaComParametros.parametromodelovenda = New List(Of PropostaParamModeloVenda)
            ' Tables(0) must exist, or the indexer throws before any request is sent. With zero
            ' rows the loop is skipped and an empty parameter list is still sent.
            If dsParametros.Tables(0).Rows.Count > 0 Then
                For Each dr As DataRow In dsParametros.Tables(0).Rows
                    Dim param As New PropostaParamModeloVenda()
                    ' Every column named in this block must exist in the first table, or the
                    ' DataRow indexer throws. Values are assigned straight from the row with
                    ' implicit conversion.
                    param.numParametro = dr("NumParam_pp")
                    param.numParcela = dr("NumParc_pp")
                    param.valorParcela = dr("ValorParc_pp")
                    param.valorTotalParcela = dr("ValorTotal_pp")
                    param.percentualParcela = dr("PorcParc_pp")
                    param.tipoValor = dr("TipoValor_pp")
                    param.dataParcela = dr("DtParc_pp")
                    param.dataReajuste = dr("DtReaj_pp")
                    param.dataJuros = dr("DtJuros_pp")
                    ' Only the second-interest date and percentage are checked for DBNull. When
                    ' they are null the property is simply left unassigned.
                    If Not IsDBNull(dr("DataSegJuros_pp")) Then
                        param.dataSegundoJuros = dr("DataSegJuros_pp")
                    End If
                    param.juros = dr("Juros_pp")
                    If Not IsDBNull(dr("PorcSegJuros_pp")) Then
                        param.percentualSegundoJuros = dr("PorcSegJuros_pp")
                    End If
                    param.tipoParcela = dr("Tipo_pp")
                    param.frequencia = dr("Como_pp")
                    param.beginEnd = dr("BeginEnd_pp")
                    param.amortizacao = dr("Amort_pp")
                    param.reajuste = dr("IdxReaj_pp")
                    param.JurosComJuros = dr("DtJurosComJuros_pp")
                    param.planoIndexParcela = dr("GrupoIdx_pp")
                    param.carenciaAtraso = dr("CarenciaAtraso_pp")
                    param.carenciaAtrasoCorrecao = dr("CarenciaAtrasoCorrecao_pp")
                    param.cobrarJurosProRata = dr("CobrarJurosProRata_pp")
                    param.cobrarJurosProRataPrimeiroMes = dr("CobrarJurosProRataPrimeiroMes_pp")
                    param.competencia = dr("Competencia_pp")
                    ' The caller's numModVen is the default model number. When UtilizarCap is set,
                    ' the value from the row's NumMVen_pp column replaces it.
                    param.numModeloVenda = numModVen

                    ' The Cap-related columns are read only when UtilizarCap is True, so a
                    ' parameter table without those columns works when it is False.
                    If UtilizarCap Then
                        param.numModeloVenda = dr("NumMVen_pp")
                        param.tipoContrato = dr("TipoParcContrato_pp")
                        ' NumCtp_pp and TipoSeguro_pp may be DBNull in the Cap case. The property
                        ' is then left unset and no conversion of DBNull is attempted.
                        If (Not IsDBNull(dr("NumCtp_pp"))) Then
                            param.NumCtp = dr("NumCtp_pp")
                        End If
                        param.OrigemCusta = dr("OrigemCusta_pp")
                        param.cobrarMulta = dr("CobrarMulta_pp")
                        param.cobrarJurosAtraso = dr("CobrarJurosAtr_pp")
                        param.cobrarImposto = dr("CobrarImposto_pp")
                        param.cobrarCorrecao = dr("CobrarCorrecao_pp")
                        param.cobrarCPMF = dr("CobrarCPMF_pp")
                        param.repassarLocador = dr("RepassarLocador_pp")
                        If Not IsDBNull(dr("TipoSeguro_pp")) Then
                            param.tipoSeguro = dr("TipoSeguro_pp")
                        End If
                        param.CobrarTaxaAdm = dr("CobrarTxAdm_pp")
                    End If

                    consultaComParametros.parametromodelovenda.Add(param)
                Next
            End If

            ' The header fields are set after the list is built. The order does not matter, since
            ' everything is serialized together by AddJsonBody.
            consultaComParametros.codigoEmpresa = iCodEmp
            consultaComParametros.codigoObra = sCodObr
            consultaComParametros.redistribuirValor = redistribuirValorRestante
            consultaComParametros.utilizarCap = UtilizarCap
            consultaComParametros.tipoVenda = tipoVenda

            AddJsonBody(consultaComParametros)
            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Dim listaParcelasGeradas As New List(Of PropostaParcelasGeradas)

                ' The body is expected to be a JSON array of PropostaParcelasGeradas. Its element
                ' order becomes the row order of the table built below.
                listaParcelasGeradas = JsonConvert.DeserializeObject(Of List(Of PropostaParcelasGeradas))(response.Content)

                Dim tbParcelasGeradas As New DataTable("ParcelasGeradas")
                ' Every table in dsParametros is checked and each pass overwrites the name, so the
                ' last table decides. For example, tables "TabelaParamModeloVenda" then "Extra"
                ' end as "ParcelasGeradas", while "Extra" then "tabelaparammodelovenda" end as
                ' "ParcelasModeloGeradas" because Option Compare Text ignores case.
                For Each table As DataTable In dsParametros.Tables
                    If table.TableName = "TabelaParamModeloVenda" Then
                        tbParcelasGeradas.TableName = "ParcelasModeloGeradas"
                    Else
                        tbParcelasGeradas.TableName = "ParcelasGeradas"
                    End If
                Next

                Dim dr As DataRow

                With tbParcelasGeradas
                    ' This fixed schema is what callers receive. The column types make each
                    ' assignment below convert the incoming value, for example Valor_pg to Double
                    ' and BeginEndParc_pg to Byte.
                    .Columns.Add(New DataColumn("NumParcGer_pg", GetType(Integer)))
                    .Columns.Add(New DataColumn("NumParc_pg", GetType(Integer)))
                    .Columns.Add(New DataColumn("Data_pg", GetType(Date)))
                    .Columns.Add(New DataColumn("Valor_pg", GetType(Double)))
                    .Columns.Add(New DataColumn("Tipo_pg", GetType(String)))
                    .Columns.Add(New DataColumn("IdxReaj_pg", GetType(String)))
                    .Columns.Add(New DataColumn("JurosParc_pg", GetType(Double)))
                    .Columns.Add(New DataColumn("DtJurParc_pg", GetType(Date)))
                    .Columns.Add(New DataColumn("DtIdxParc_pg", GetType(Date)))
                    .Columns.Add(New DataColumn("ValReaj_pg", GetType(Double)))
                    .Columns.Add(New DataColumn("ComoParc_pg", GetType(String)))
                    .Columns.Add(New DataColumn("AmortParc_pg", GetType(Integer)))
                    .Columns.Add(New DataColumn("BeginEndParc_pg", GetType(Byte)))
                    .Columns.Add(New DataColumn("TotParc_pg", GetType(Integer)))
                    .Columns.Add(New DataColumn("DtParc_pg", GetType(Date)))
                    .Columns.Add(New DataColumn("GrupoIdx_pg", GetType(Integer)))
                    .Columns.Add(New DataColumn("GrupoParc_pg", GetType(Integer)))
                    .Columns.Add(New DataColumn("TotParcGrupo_pg", GetType(Double)))
                    .Columns.Add(New DataColumn("DtJurosComJuros_pg", GetType(Byte)))
                    .Columns.Add(New DataColumn("DataSegJuros_pg", GetType(Date)))
                    .Columns.Add(New DataColumn("PorcSegJuros_pg", GetType(Double)))
                    .Columns.Add(New DataColumn("CarenciaAtraso_pg", GetType(Integer)))
                    .Columns.Add(New DataColumn("CarenciaAtrasoCorrecao_pg", GetType(Integer)))
                    .Columns.Add(New DataColumn("CobrarJurosProRata_pg", GetType(Byte)))
                    .Columns.Add(New DataColumn("CobrarJurosProRataPrimeiroMes_pg", GetType(Byte)))
                    .Columns.Add(New DataColumn("DataIniPeriodoAluguel_pg", GetType(Date)))
                    .Columns.Add(New DataColumn("CobrarTxAdm_pg", GetType(Byte)))
                    ' These columns are added under the same UtilizarCap test that fills them
                    ' below. The two tests must stay in step, or the row assignments throw for a
                    ' missing column.
                    If UtilizarCap Then
                        .Columns.Add(New DataColumn("Cap_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapCorrecaoAtr_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapJuros_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapCorrecao_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapMulta_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapJurosAtr_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapAcrescimo_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapDesconto_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapDescontoAntec_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapTaxaBol_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapDescontoCusta_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapRepasse_pg", GetType(String)))
                        .Columns.Add(New DataColumn("CapDescontoCondicional_pg", GetType(String)))
                        .Columns.Add(New DataColumn("NumCtp_pg", GetType(Integer)))
                        ' NumCtp_pg explicitly accepts DBNull, because the Cap input only set
                        ' NumCtp when NumCtp_pp was not null.
                        .Columns("NumCtp_pg").AllowDBNull = True
                        .Columns.Add(New DataColumn("OrigemCusta_pg", GetType(Byte)))
                        .Columns.Add(New DataColumn("CobrarMulta_pg", GetType(Byte)))
                        .Columns.Add(New DataColumn("CobrarJurosAtr_pg", GetType(Byte)))
                        .Columns.Add(New DataColumn("CobrarImposto_pg", GetType(Byte)))
                        .Columns.Add(New DataColumn("CobrarCorrecao_pg", GetType(Byte)))
                        .Columns.Add(New DataColumn("CobrarCPMF_pg", GetType(Byte)))
                        .Columns.Add(New DataColumn("RepassarLocador_pg", GetType(Byte)))
                        .Columns.Add(New DataColumn("TipoParcelamento_pg", GetType(Int16)))
                        .Columns.Add(New DataColumn("TipoSeguro_pg", GetType(Int16)))
                    End If
                End With

                ' Each generated installment becomes exactly one row, in the order the server
                ' returned them.
                For Each parc As PropostaParcelasGeradas In listaParcelasGeradas
                    dr = tbParcelasGeradas.NewRow

                    With parc
                        dr("NumParcGer_pg") = .chaveParcelaGerada
                        dr("NumParc_pg") = .numeroParcela
                        dr("Data_pg") = .dataVencimento
                        dr("Valor_pg") = .valorParcela
                        dr("Tipo_pg") = .tipoParcela
                        dr("IdxReaj_pg") = .planoIndexReajuste
                        dr("JurosParc_pg") = .jurosParcela
                        dr("DtJurParc_pg") = .dataJurosParcela
                        dr("DtIdxParc_pg") = .dataPlanoIndexParcela
                        dr("ValReaj_pg") = .valorReajustadoParcela
                        dr("ComoParc_pg") = .tipoVencimentoParcela
                        dr("AmortParc_pg") = .amortizacaoParcela
                        dr("BeginEndParc_pg") = .beginEndParcela
                        dr("TotParc_pg") = .qtdTotalParcela
                        dr("DtParc_pg") = .dataIncioParcela
                        dr("GrupoIdx_pg") = .planoIndexParcela
                        dr("GrupoParc_pg") = .grupoParcela
                        dr("TotParcGrupo_pg") = .qtdTotalGrupo
                        dr("DtJurosComJuros_pg") = .jurosComJuros
                        ' The date is written only when present. Otherwise the column keeps its
                        ' DBNull default in the new row.
                        If Not IsNothing(.dataSegundoJuros) Then ' se a data do segundo juros for nula/vazio , então ele ja vem como vazio, null, DbNull...
                            dr("DataSegJuros_pg") = .dataSegundoJuros
                        End If
                        dr("PorcSegJuros_pg") = .percentualSegundoJuros
                        dr("CarenciaAtraso_pg") = .carenciaAtraso
                        dr("CarenciaAtrasoCorrecao_pg") = .carenciaAtrasoCorrecao
                        dr("CobrarJurosProRata_pg") = .cobrarJurosProRata
                        dr("CobrarJurosProRataPrimeiroMes_pg") = .cobrarJurosProRataPrimeiroMes
                        ' Same rule for the rental period start date: a missing value leaves
                        ' DataIniPeriodoAluguel_pg as DBNull.
                        If Not IsNothing(.dataInicioAluguel) Then ' se a data de inicio do periodo do aluguel for nula/vazio , então ele ja vem como vazio, null, DbNull...
                            dr("DataIniPeriodoAluguel_pg") = .dataInicioAluguel
                        End If
                        dr("CobrarTxAdm_pg") = .cobrarTaxaAdministrativa

                        ' The Cap values are copied only into rows of a table that has the Cap
                        ' columns, which happens exactly when UtilizarCap is True.
                        If UtilizarCap Then
                            dr("Cap_pg") = .cap
                            dr("CapCorrecaoAtr_pg") = .capCorrecaoAtraso
                            dr("CapJuros_pg") = .capJuros
                            dr("CapCorrecao_pg") = .capCorrecao
                            dr("CapMulta_pg") = .capMulta
                            dr("CapJurosAtr_pg") = .capJurosAtraso
                            dr("CapAcrescimo_pg") = .capAcrescimo
                            dr("CapDesconto_pg") = .capDesconto
                            dr("CapDescontoAntec_pg") = .capDescontoAntecipado
                            dr("CapTaxaBol_pg") = .capTaxaBoleto
                            dr("CapDescontoCusta_pg") = .capDescontoCusta
                            dr("CapRepasse_pg") = .capRepasse
                            dr("CapDescontoCondicional_pg") = .capDescontoCondicional
                            dr("NumCtp_pg") = .NumCtp
                            dr("OrigemCusta_pg") = .OrigemCusta
                            dr("CobrarMulta_pg") = .cobrarMulta
                            dr("CobrarJurosAtr_pg") = .cobrarJurosAtraso
                            dr("CobrarImposto_pg") = .cobrarImposto
                            dr("CobrarCorrecao_pg") = .cobrarCorrecao
                            dr("CobrarCPMF_pg") = .cobrarCPMF
                            dr("RepassarLocador_pg") = .repassarLocador
                            dr("TipoSeguro_pg") = .tipoSeguro
                            dr("TipoParcelamento_pg") = .tipoParcelamento
                        End If

                        ' NewRow only creates a detached row with the table schema. The row joins
                        ' the table here, once all fields are set.
                        tbParcelasGeradas.Rows.Add(dr)
                    End With
                Next

                Dim ds As New DataSet()
                ' The returned DataSet holds a single table, a copy of tbParcelasGeradas that
                ' keeps the name chosen above.
                ds.Tables.Add(tbParcelasGeradas.Copy)

                Return ds
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns a single Double, the server's total for the fixed installments of the model. The
    ''' company, work and sale date are sent so the server can compute it for that context.
    ''' </summary>
    Public Function CalculaValorTotalParcelasFixasModeloDeVendas(ByVal shNumModeloVenda As Short,
                                                                       ByVal shEmp As Short,
                                                                       ByVal strObra As String,
                                                                       ByVal dtmDtVenda As Date) As Double

        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\CalculaValorTotalParcelasFixasModeloDeVendas"

            Dim request As New CalculaValorTotalParcelasFixasModeloDeVendasRequest
            request.nummodelo_venda = shNumModeloVenda
            request.empresa = shEmp
            request.obra = strObra
            ' The sale date goes as a Date in mdt_venda, and its JSON format is decided by the
            ' serializer behind AddJsonBody.
            request.mdt_venda = dtmDtVenda
            AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                ' The response body must be a bare JSON number for this deserialization to give a
                ' Double.
                Return JsonConvert.DeserializeObject(Of Double)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Asks the server for a yes/no check on the model's dates. The body carries only
    ''' codmodelo_venda.
    ''' </summary>
    Public Function VerificarDatasModeloVenda(ByVal codModeloVenda As Integer) As Boolean
        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\VerificarDatasModeloVenda"

            Dim request As New VerificarDatasModeloVendaRequest
            request.codmodelo_venda = codModeloVenda
            AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                ' The content must be a JSON true or false, which is returned as the method
                ' result.
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same Boolean pattern as the date check, asking whether the model has a second interest rate.
    ''' </summary>
    Public Function VerificarSegundaTaxaJuros(ByVal codModeloVenda As Integer) As Boolean
        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\VerificarSegundaTaxaJuros"

            Dim request As New VerificarSegundaTaxaJurosRequest
            request.codmodelo_venda = codModeloVenda
            AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvert.DeserializeObject(Of Boolean)(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the model's Cap data as a DataSet, with only the model code sent in the body.
    ''' </summary>
    Public Function ConsultarCapsDoModeloDeVenda(ByVal codModeloVenda As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\ConsultarCapsDoModeloDeVenda"

            Dim request As New ConsultarCapsDoModeloDeVendaRequest
            request.codmodelo_venda = codModeloVenda
            AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Sends codmodelo_venda rather than the nummodelo_venda used by the similar
    ''' ConsultarParcelasModeloVenda, together with an Integer installment type.
    ''' </summary>
    Public Function ConsultarParcelasModVenda(ByVal codModeloVenda As Integer, ByVal tipoParcelamento As Integer) As DataSet

        Dim response As RestResponse = Nothing

        Try
            Resource = "ModeloVenda\ConsultarParcelasModVenda"

            Dim request As New ConsultarParcelasModVendaRequest
            request.codmodelo_venda = codModeloVenda
            request.tipo_parcelamento = tipoParcelamento
            AddJsonBody(request)

            response = req.Execute(Me)

            If response.StatusCode = HttpStatusCode.OK Then
                Return JsonConvertCustom.DeserializeDataSet(response.Content)
            Else
                Throw WebApiException.CriarException(response)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
