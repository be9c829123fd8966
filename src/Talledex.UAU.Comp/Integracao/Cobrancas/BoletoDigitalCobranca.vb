' Wraps a digital bank-slip (boleto) service so callers can queue slips, register them, settle
' them, change their due date or amount, notify payments and manage workspaces, then read the
' outcomes back one at a time by index. Every operation delegates to one
' CobrancaBoletoDigitalService instance created in the constructor. Operations that return several
' results store them in a shared field, replacing whatever the previous operation left there, and
' the Obter* methods copy selected properties out of that field. Payment listings go into a
' separate field and are turned into fixed-width text lines through MontaLinhaArquivo, which looks
' up the slip's own number in the database with ConsultarSeuNumero.
Imports Talledex.UAU.Cobranca.Services.Interfaces
Imports Talledex.UAU.Cobranca.Services.Modelos
Imports Talledex.UAU.Cobranca.Services.Servicos
Imports Talledex.UAU.Comp.DTOs.Cobrancas
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.Dal.Interfaces.Dto
Imports Talledex.UAU.Cobrancas.Services.Modelos
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Teldelin

Namespace Integracao.Cobrancas
    <ComClass()>
    Partial Public Class BoletoDigitalCobranca
        Implements ICobrancaBoletoDigitalService

        ''' <summary>
        ''' Every interface member below forwards to this service, so the class behaves as a
        ''' pass-through implementation of ICobrancaBoletoDigitalService.
        ''' </summary>
        Private _servicoBoletoDigital As ICobrancaBoletoDigitalService
        Private _listaBoletos As DTORetornoCobDigital
        Private _cobrancas As List(Of DTOBoletoDigital)
        ''' <summary>
        ''' Scratch holder for the item currently being read by an Obter* method, or for the last
        ''' workspace result.
        ''' </summary>
        Private _retorno As IResultadoBoletoDigital
        ''' <summary>
        ''' Shared by Registrar, RegistrarAssincrono, EnviarBaixa, ConsultarBaixaBoleto,
        ''' EnviarPagamento and both EnviarAlteracao methods; each call replaces it, so the Obter*
        ''' readers always see the outcome of the most recent of these.
        ''' </summary>
        Private _resultados As IEnumerable(Of IResultadoBoletoDigital)
        ''' <summary>
        ''' Filled only by ListarPagamentos and read only by ObterResultadoCobranca and
        ''' QuantidadeResultadoCobranca.
        ''' </summary>
        Private _resultadosCobranca As List(Of RespostaCobrancaBoletoDigital)

        ''' <summary>
        ''' A parameterless constructor is what COM clients of a ComClass need; it starts every
        ''' collection empty so the count methods return 0 before any operation runs.
        ''' </summary>
        Public Sub New()
            _listaBoletos = New DTORetornoCobDigital
            _servicoBoletoDigital = New CobrancaBoletoDigitalService
            _retorno = New RetornoCobBoletoDigital
            _resultados = New List(Of RetornoCobBoletoDigital)
            _cobrancas = New List(Of DTOBoletoDigital)
            _resultadosCobranca = New List(Of RespostaCobrancaBoletoDigital)
        End Sub

        ''' <summary>
        ''' Number of entries available to ObterResultado and its siblings; valid indexes run from 0
        ''' to this count minus 1. Returns 0 if the last operation left the field as Nothing.
        ''' </summary>
        Public Function QuantidadeResultado() As Integer
            Try
                If _resultados Is Nothing Then Return 0
                Return _resultados.Count
            Catch ex As Exception
                ' Throw with no argument rethrows the same exception with its original stack, so
                ' these handlers only pass failures on to the caller.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Count of the payment records from the last ListarPagamentos call, or 0 when the service
        ''' returned Nothing.
        ''' </summary>
        Public Function QuantidadeResultadoCobranca() As Integer
            Try
                If _resultadosCobranca Is Nothing Then Return 0
                Return _resultadosCobranca.Count
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the same shared field as QuantidadeResultado, so after EnviarBaixa it gives the
        ''' number of settlement results.
        ''' </summary>
        Public Function QuantidadeResultadoBaixa() As Integer
            Try
                If _resultados Is Nothing Then Return 0
                Return _resultados.Count
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Copies the payment record at indice from the last ListarPagamentos call into a new DTO
        ''' and attaches its file line. indice must be between 0 and QuantidadeResultadoCobranca
        ''' minus 1.
        ''' </summary>
        Public Function ObterResultadoCobranca(indice As Integer) As DTORetornoCobDigital
            Dim RespostaCobrancaBoletoDigital As New RespostaCobrancaBoletoDigital
            Dim retorno As New DTORetornoCobDigital
            Dim listaBoletos As New DTORetornoCobDigital
            Dim listaBoletosRetorno As New DTORetornoCobDigital

            Try
                retorno = New DTORetornoCobDigital
                With retorno
                    retorno.boletoId = _resultadosCobranca(indice).boleto_id
                    retorno.upload_id = _resultadosCobranca(indice).upload_id
                    retorno.bancoNumero = _resultadosCobranca(indice).banco
                    retorno.codigo_de_barras = _resultadosCobranca(indice).codigo_de_barras
                    retorno.tipo_de_captura = _resultadosCobranca(indice).tipo_de_captura
                    retorno.agencia_remetente = _resultadosCobranca(indice).agencia_remetente
                    retorno.data_de_movimentacao = _resultadosCobranca(indice).data_de_movimentacao
                    retorno.dataConciliacao = _resultadosCobranca(indice).data_conciliacao
                    retorno.centro_processador = _resultadosCobranca(indice).centro_processador
                    ' The amount written to the line as paid is the record's net value.
                    retorno.valor_pago = _resultadosCobranca(indice).valor_liquido
                    retorno.ispb_instituicao_recebedora = _resultadosCobranca(indice).ispb_instituicao_recebedora
                    retorno.ispb_instituicao_favorecida = _resultadosCobranca(indice).ispb_instituicao_favorecida
                    retorno.tipo_de_documento = _resultadosCobranca(indice).tipo_de_documento
                    retorno.criado_em = _resultadosCobranca(indice).criado_em
                    retorno.atualizado_em = _resultadosCobranca(indice).atualizado_em
                    retorno.conta_bancaria = _resultadosCobranca(indice).conta_bancaria
                    retorno.nosso_numero = _resultadosCobranca(indice).nosso_numero
                    retorno.slipId = _resultadosCobranca(indice).collectionId
                    retorno.uso_da_empresa = _resultadosCobranca(indice).uso_da_empresa
                    ' Forcing this to False means MontaLinhaArquivo never takes its intermediary
                    ' branch when called from here.
                    retorno.flagIntermediarioDigital = False
                    retorno.correlationId = _resultadosCobranca(indice).correlationId
                    retorno.externalId = _resultadosCobranca(indice).externalId
                    ' MontaLinhaArquivo also fills identificadorBoleto and replaces Nothing fields
                    ' with a space on retorno itself, so the returned DTO carries those changes as
                    ' well as the line.
                    retorno.convertDtoLinha = "1 " + MontaLinhaArquivo(retorno)
                End With

                ObterResultadoCobranca = retorno

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds one space-separated, fixed-width text line for a paid slip. It mutates the DTO it
        ''' is given: it resolves identificadorBoleto, sets codigoOcorrencia to "06" and replaces
        ''' Nothing string fields with a single space. PadLeft never truncates, so a value longer
        ''' than its width widens the line and shifts every later column.
        ''' </summary>
        Public Function MontaLinhaArquivo(boleto As DTORetornoCobDigital) As String
            Dim linhaArquivo As String

            If boleto.flagIntermediarioDigital Then
                boleto.identificadorBoleto = ConsultarSeuNumero(boleto.boletoId, boleto.bancoNumero, boleto.flagIntermediarioDigital, boleto.nosso_numero)
            Else
                ' The identifier is chosen by bank number: 33 uses nosso_numero directly, 756 uses
                ' boletoId, 208 searches the database through a chain of keys, and any other bank
                ' is looked up by boletoId.
                Select Case boleto.bancoNumero
                    Case 33
                        boleto.identificadorBoleto = boleto.nosso_numero
                    Case 208
                        ' For bank 208 the lookup is tried with slipId, then correlationId, then
                        ' externalId; each later key is used only if the previous attempt returned
                        ' an empty string and the key itself is not empty. If all three fail,
                        ' identificadorBoleto stays empty.
                        boleto.identificadorBoleto = ConsultarSeuNumero(boleto.boletoId, boleto.bancoNumero, boleto.flagIntermediarioDigital, boleto.slipId)
                        If String.IsNullOrEmpty(boleto.identificadorBoleto) Then
                            If Not String.IsNullOrEmpty(boleto.correlationId) Then
                                boleto.identificadorBoleto = ConsultarSeuNumero(boleto.boletoId, boleto.bancoNumero, boleto.flagIntermediarioDigital, boleto.correlationId)
                            End If
                        End If
                        If String.IsNullOrEmpty(boleto.identificadorBoleto) Then
                            If Not String.IsNullOrEmpty(boleto.externalId) Then
                                boleto.identificadorBoleto = ConsultarSeuNumero(boleto.boletoId, boleto.bancoNumero, boleto.flagIntermediarioDigital, boleto.externalId)
                            End If
                        End If
                    Case 756
                        boleto.identificadorBoleto = boleto.boletoId
                    Case Else
                        ' For banks other than 208, ConsultarSeuNumero matches on boletoId and
                        ' bank, so nosso_numero passed here does not affect the query.
                        boleto.identificadorBoleto = ConsultarSeuNumero(boleto.boletoId, boleto.bancoNumero, boleto.flagIntermediarioDigital, boleto.nosso_numero)
                End Select
            End If

            ' These defaults keep the ToString and PadLeft calls below from failing on Nothing; a
            ' single space then pads out to the full field width.
            If IsNothing(boleto.nomeClinete) Then boleto.nomeClinete = " "
            If IsNothing(boleto.codigoOcorrencia) Then boleto.codigoOcorrencia = " "
            If IsNothing(boleto.codigoErro) Then boleto.codigoErro = " "
            If IsNothing(boleto.agenciaDeposito) Then boleto.agenciaDeposito = " "
            If IsNothing(boleto.numConta) Then boleto.numConta = " "
            If IsNothing(boleto.dac) Then boleto.dac = " "
            If IsNothing(boleto.identificadorBoleto) Then boleto.identificadorBoleto = " "
            If IsNothing(boleto.nossoNumero) Then boleto.nossoNumero = " "
            If IsNothing(boleto.nosso_numero) Then boleto.nosso_numero = " "
            If IsNothing(boleto.clienteDDA) Then boleto.clienteDDA = " "
            If IsNothing(boleto.pixCopiaCola) Then boleto.pixCopiaCola = " "

            ' 000000000000000000000000000840128                                               18012025  0N0000000564.500000000   00000000000000000000000000000181650.0300000000026000000000000 00000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000000
            boleto.codigoOcorrencia = "06"
            ' codigoOcorrencia has just been set to "06", so every line carries that code. Widths:
            ' client code 26 zero-padded, name 60 right-aligned, movement date 8 (ddMMyyyy), paid
            ' value 11, occurrence 2, error 2, agency 5, account 15. When the current culture uses
            ' a comma decimal separator, 1234.5 formats as "000001234,50" and, after the comma is
            ' removed, becomes "00000123450", with two implied decimal places. Values of
            ' 1,000,000,000 or more, or negative values, produce extra characters.
            linhaArquivo = boleto.codigoCliente.ToString.PadLeft(26, "0"c) + " " + _
                           boleto.nomeClinete.ToString.PadLeft(60, " "c) + " " + _
                           Format(boleto.data_de_movimentacao, "ddMMyyyy").ToString + " " + _
                           String.Format("{0:000000000.00}", boleto.valor_pago).Replace(",", "") + " " + _
                           boleto.codigoOcorrencia.ToString.PadLeft(2, "0"c) + " " + _
                           boleto.codigoErro.ToString.PadLeft(2, "0"c) + " " + _
                           boleto.agenciaDeposito.ToString.PadLeft(5, " "c) + " " + _
                           boleto.numConta.ToString.PadLeft(15, " "c) + " "

            ' Both branches produce 24 characters plus a trailing space, so the later columns stay
            ' aligned. Intermediary: tariff with 13 digits, then a 10-character identifier.
            ' Otherwise: tariff with 15 digits, then an 8-character identifier; for example, "123"
            ' becomes "00000123".
            If boleto.flagIntermediarioDigital Then
                linhaArquivo += String.Format("{0:00000000000.00}", boleto.valorTarifaIntermediario).Replace(",", "") + " " + _
                                    boleto.identificadorBoleto.ToString.PadLeft(10, "0"c) + " "
            Else
                linhaArquivo += String.Format("{0:0000000000000.00}", boleto.valorTarifaIntermediario).Replace(",", "") + " " + _
                                        boleto.identificadorBoleto.ToString.PadLeft(8, "0"c) + " "
            End If

            ' Tail: face value 11 digits, nosso_numero 27 zero-padded, reconciliation date 8, DDA
            ' client 5, character count 5 zero-padded, and the PIX copy-and-paste text
            ' right-aligned in 390 characters.
            linhaArquivo += String.Format("{0:000000000.00}", boleto.valorTitulo).Replace(",", "") + " " + _
                           boleto.nosso_numero.ToString.PadLeft(27, "0"c) + " " + _
                           Format(boleto.dataConciliacao, "ddMMyyyy").ToString + " " + _
                           boleto.clienteDDA.ToString.PadLeft(5, " "c) + " " + _
                           boleto.qtdCaracterCodigo.ToString.PadLeft(5, "0"c) + " " + _
                           boleto.pixCopiaCola.ToString.PadLeft(390, " "c)

            Return linhaArquivo
        End Function

        ''' <summary>
        ''' Copies the registration fields of the entry at indice in the shared results into a new
        ''' object, so the caller does not get a reference to the stored entry. This is meant to be
        ''' read after Registrar or RegistrarAssincrono.
        ''' </summary>
        Public Function ObterResultado(indice As Integer) As RetornoCobBoletoDigital
            Dim retorno As New RetornoCobBoletoDigital
            Try
                _retorno = _resultados(indice)
                retorno.nossonumero = _retorno.nossonumero
                retorno.Sucesso = _retorno.Sucesso
                retorno.linhaDigitavel = _retorno.linhaDigitavel
                retorno.nossonumero = _retorno.nossonumero
                retorno.codigo_de_barras = _retorno.codigo_de_barras
                retorno.data_de_vencimento = _retorno.data_de_vencimento
                retorno.numero_da_carteira = _retorno.numero_da_carteira
                retorno.agencia = _retorno.agencia
                retorno.conta = _retorno.conta
                retorno.digito_da_conta = _retorno.digito_da_conta
                retorno.campo_livre = _retorno.campo_livre
                retorno.Mensagens = _retorno.Mensagens
                retorno.msg = _retorno.msg
                retorno.id_unico = _retorno.id_unico
                retorno.slipID_consulta = _retorno.slipID_consulta
                retorno.pixInfo = _retorno.pixInfo
                retorno.codigoNsu = _retorno.codigoNSU
                ObterResultado = retorno
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Returns only success, message and settlement id, which is what EnviarBaixa results need.
        ''' </summary>
        Public Function ObterResultadoBaixa(indice As Integer) As RetornoCobBoletoDigital
            Dim retorno As New RetornoCobBoletoDigital
            Try
                _retorno = _resultados(indice)
                retorno.Sucesso = _retorno.Sucesso
                retorno.msg = _retorno.msg
                retorno.id_baixa = _retorno.id_baixa
                ObterResultadoBaixa = retorno
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Same three fields as ObterResultadoBaixa; the id comes from the id_baixa property even
        ''' for a due-date change.
        ''' </summary>
        Public Function ObterResultadoAlteracaoDataVencimento(indice As Integer) As RetornoCobBoletoDigital
            Dim retorno As New RetornoCobBoletoDigital
            Try
                _retorno = _resultados(indice)
                retorno.Sucesso = _retorno.Sucesso
                retorno.msg = _retorno.msg
                retorno.id_baixa = _retorno.id_baixa
                ObterResultadoAlteracaoDataVencimento = retorno
            Catch ex As Exception
                Throw
            End Try
        End Function
        ''' <summary>
        ''' Same copy as for the due-date change, applied to the result of
        ''' EnviarAlteracaoValorBoleto.
        ''' </summary>
        Public Function ObterResultadoAlteracaoValorBoleto(indice As Integer) As RetornoCobBoletoDigital
            Dim retorno As New RetornoCobBoletoDigital
            Try
                _retorno = _resultados(indice)
                retorno.Sucesso = _retorno.Sucesso
                retorno.msg = _retorno.msg
                retorno.id_baixa = _retorno.id_baixa
                ObterResultadoAlteracaoValorBoleto = retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns only status and message, as needed after ConsultarBaixaBoleto.
        ''' </summary>
        Public Function ObterConsultaBaixa(indice As Integer) As RetornoCobBoletoDigital
            Dim retorno As New RetornoCobBoletoDigital
            Try
                _retorno = _resultados(indice)
                retorno.status = _retorno.status
                retorno.msg = _retorno.msg
                ObterConsultaBaixa = retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Queues a slip for the next Registrar or RegistrarAssincrono call.
        ''' </summary>
        Public Sub AdicionarCobranca(cobranca As DTOBoletoDigital)
            _cobrancas.Add(cobranca)
        End Sub


        ''' <summary>
        ''' Registration does not empty the queue, so this must be called before building a new
        ''' batch, or earlier slips are sent again.
        ''' </summary>
        Public Sub RemoverCobrancas()
            _cobrancas.Clear()
        End Sub


        ''' <summary>
        ''' Sends every queued slip in one call and replaces the shared results; read them with
        ''' QuantidadeResultado and ObterResultado.
        ''' </summary>
        Public Sub Registrar()
            Try
                _resultados = RegistrarCobranca(_cobrancas)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Same as Registrar, but goes through the service's asynchronous registration entry point.
        ''' </summary>
        Public Sub RegistrarAssincrono()
            Try
                _resultados = RegistrarCobrancaAssincrono(_cobrancas)
            Catch ex As Exception
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' Without a declared return type the function returns Object under late binding. The list
        ''' is also kept so that ObterResultadoCobranca can index into it and build file lines.
        ''' </summary>
        Public Function ListarPagamentos(codigoEmpresa As Integer, banco As Integer, page As Integer, conta As String, movimentacao As Date, codigoPadraoCobranca As Integer)
            Try

                _resultadosCobranca = ConsultarCobranca(codigoEmpresa, banco, page, conta, movimentacao, codigoPadraoCobranca)

                Return _resultadosCobranca

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reorders the arguments into the service's order. mensagemErro is ByRef, so a message set
        ''' by the service reaches the caller. The result is returned directly and not stored for
        ''' the Obter* readers.
        ''' </summary>
        Public Function ConsultarCobrancasPendentes(numeroLote As String, seuNumero As String, codigoEmpresa As Integer, banco As Integer, codigoPadraoCobranca As Integer, ByRef mensagemErro As String)
            Try

                Return ConsultarBoletoEmProcessamento(codigoEmpresa, banco, numeroLote, seuNumero, codigoPadraoCobranca, mensagemErro)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Passes through to the pending-batch query; the error message flows back through the
        ''' ByRef argument, and the shared results are left untouched.
        ''' </summary>
        Public Function ConsultarLotesPendentes(numeroLote As String, codigoEmpresa As Integer, banco As Integer, codigoPadraoCobranca As Integer, ByRef mensagemErro As String)
            Try

                Return ConsultarLotePendente(codigoEmpresa, banco, numeroLote, codigoPadraoCobranca, mensagemErro)

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns a fresh object holding only success, campo_livre and message from the workspace
        ''' creation.
        ''' </summary>
        Public Function CriarWorkspace(empresa As Integer, codigoPadraoCobranca As Integer, convenio As String, conta As String, agencia As String)
            Try
                Dim retorno As New RetornoCobBoletoDigital
                _retorno = GerarWorkspace(empresa, codigoPadraoCobranca, convenio, conta, agencia)

                retorno.Sucesso = _retorno.Sucesso
                retorno.campo_livre = _retorno.campo_livre
                retorno.msg = _retorno.msg
                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Returns a fresh object holding only success and message from the workspace removal.
        ''' </summary>
        Public Function DeletarWorkspace(empresa As Integer, codigoPadraoCobranca As Integer, convenio As String, conta As String, agencia As String)
            Try
                Dim retorno As New RetornoCobBoletoDigital
                _retorno = ExcluirWorkspace(empresa, codigoPadraoCobranca, convenio, conta, agencia)

                retorno.Sucesso = _retorno.Sucesso
                retorno.msg = _retorno.msg
                Return retorno
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Reads the slip's own number from the database. Returns String.Empty when no row matches,
        ''' which is the condition the bank 208 fallback chain tests for.
        ''' </summary>
        Public Function ConsultarSeuNumero(idUnico As Integer, intBanco As Integer, flagIntermediario As Boolean, nossoNumero As String) As String
            Dim seuNumero As String
            Dim rs As New UAU.DAL.UAUrecordset
            Dim sqlEntity As New UAU.DAL.SqlClientEntity
            Dim sqlEntityUGB As New UAU.DAL.SqlClientEntity
            Dim sql As String
            Dim param As System.Collections.Specialized.ListDictionary

            Try

                ' Intermediary slips are searched by intermediary id in both Boleto and
                ' BoletoConfirmado; the union merges identical values, and the first row returned
                ' is used.
                If flagIntermediario Then
                    sql = $"SELECT top 1 SeuNum_Bol {vbCrLf}" + _
                              $"FROM Boleto  {vbCrLf}" + _
                              $"WHERE IdUnicoIntermediario_bol = {idUnico}{vbCrLf} union {vbCrLf}" + _
                              $"SELECT top 1 SeuNum_Bol {vbCrLf}" + _
                              $"FROM BoletoConfirmado  {vbCrLf}" + _
                              $"WHERE IdUnicoIntermediario_bol = {idUnico}"
                Else
                    Select Case intBanco
                        ' For bank 208 the match is on SlipID_consulta using the nossoNumero
                        ' argument, with single quotes doubled so the value stays inside the SQL
                        ' string literal.
                        Case 208
                            sql = $"SELECT SeuNum_BolDig as SeuNum_Bol{vbCrLf}" + _
                                  $"FROM BoletoDigital  {vbCrLf}" + _
                                  $"WHERE SlipID_consulta = '{Replace(nossoNumero, "'", "''")}'{vbCrLf}" + _
                                  $"and Banco_BolDig = {intBanco}"
                        ' For every other bank the match is on ID_Unico and bank number.
                        Case Else
                            sql = $"SELECT SeuNum_BolDig as SeuNum_Bol{vbCrLf}" + _
                                  $"FROM BoletoDigital  {vbCrLf}" + _
                                  $"WHERE ID_Unico = {idUnico}{vbCrLf}" + _
                                  $"and Banco_BolDig = {intBanco}"
                    End Select
                End If

                ' The query is sent as plain command text, with the values already embedded in the
                ' SQL string.
                rs = sqlEntity.LoadSqlRecordset(sql.ToString, param, UAUADODB.CommandTypeEnum.adCmdText)

                ' Only the first row is read, even if several match.
                If Not rs.EOF Then
                    seuNumero = rs.Fields.Item("SeuNum_Bol").Value.ToString

                Else
                    seuNumero = String.Empty
                End If

            Catch ex As Exception
                Throw
            End Try

            Return seuNumero
        End Function

        ''' <summary>
        ''' Replaces the shared results with the settlement outcome and also returns them; hash_id
        ''' is forwarded unchanged, including when it is Nothing.
        ''' </summary>
        Public Function EnviarBaixa(boleto_id As Integer, codigoEmpresa As Integer, banco As Integer, codigoPadraoCobranca As Integer, Optional hash_id As String = Nothing)
            Try

                _resultados = BaixarBoleto(boleto_id, codigoEmpresa, banco, codigoPadraoCobranca, hash_id)

                Return _resultados

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Agency, account, wallet and nosso_numero are optional and forwarded as given; the status
        ''' query's results replace the shared results.
        ''' </summary>
        Public Function ConsultarBaixaBoleto(boleto_id As Integer, baixa_id As Integer, codigoEmpresa As Integer, banco As Integer, codigoPadraoCobranca As Integer, Optional agencia As String = Nothing, Optional conta_corrente As String = Nothing, Optional carteira As String = Nothing, Optional nosso_numero As String = Nothing)
            Try

                _resultados = ConsultarBaixa(boleto_id, baixa_id, codigoEmpresa, banco, codigoPadraoCobranca, agencia, conta_corrente, carteira, nosso_numero)

                Return _resultados

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' The service returns a single result, so it is wrapped in a one-item list;
        ''' QuantidadeResultado then returns 1 and ObterResultado(0) reads it.
        ''' </summary>
        Public Function EnviarPagamento(codigoEmpresa As Integer, codigoPadraoCobranca As Integer, hash_id As String, dataPagamento As Date, valor As Decimal, Optional valorJuros As Decimal = 0, Optional valorMulta As Decimal = 0, Optional valorAbatimento As Decimal = 0, Optional valorDesconto As Decimal = 0)
            Try
                Dim resultado As IResultadoBoletoDigital
                resultado = NotificarPagamento(codigoEmpresa, codigoPadraoCobranca, hash_id, dataPagamento, valor, valorJuros, valorMulta, valorAbatimento, valorDesconto)

                _resultados = New List(Of IResultadoBoletoDigital) From {resultado}

                Return _resultados

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' cod_padrao_cobranca is a String here but an Integer in the service, so it is converted
        ''' implicitly, and a non-numeric value raises an InvalidCastException. The Double interest,
        ''' fine and discount values are converted to Decimal on the way.
        ''' </summary>
        Public Function EnviarAlteracaoDataVencimentoBoleto(boleto_id As Integer, banco As Integer, conta_corrente As String, carteira As String,
            nosso_numero As String, nova_data As String, valor_corrigido As Double, empresa As Integer, cod_padrao_cobranca As String,
             Optional bankSlipID As String = Nothing, Optional valorJuros As Double = 0, Optional valorMulta As Double = 0, Optional valorDesconto As Double = 0)
            Try

                _resultados = AlterarDataVencimentoBoleto(boleto_id, banco, conta_corrente, carteira, nosso_numero, nova_data, valor_corrigido, empresa, cod_padrao_cobranca, bankSlipID, valorJuros, valorMulta, valorDesconto)

                Return _resultados

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Same implicit String-to-Integer conversion of cod_padrao_cobranca applies; the results
        ''' replace the shared results.
        ''' </summary>
        Public Function EnviarAlteracaoValorBoleto(boleto_id As Integer, banco As Integer, conta_corrente As String, carteira As String,
            nosso_numero As String, nova_data As String, valor_corrigido As Double, empresa As Integer, cod_padrao_cobranca As String)
            Try

                _resultados = AlterarValorBoleto(boleto_id, banco, conta_corrente, carteira, nosso_numero, nova_data, valor_corrigido, empresa, cod_padrao_cobranca)

                Return _resultados

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Private, yet it implements the interface member, so it can be reached through
        ''' ICobrancaBoletoDigitalService but not directly on the class.
        ''' </summary>
        Private Function RegistrarCobranca(dtoCobrancas As IEnumerable(Of IBoletoGenericoDto)) As IEnumerable(Of IResultadoBoletoDigital) Implements ICobrancaBoletoDigitalService.RegistrarCobranca
            Return _servicoBoletoDigital.RegistrarCobranca(dtoCobrancas)
        End Function

        Private Function RegistrarCobrancaAssincrono(dtoCobrancas As IEnumerable(Of IBoletoGenericoDto)) As IEnumerable(Of IResultadoBoletoDigital) Implements ICobrancaBoletoDigitalService.RegistrarCobrancaAssincrono
            Return _servicoBoletoDigital.RegistrarCobrancaAssincrono(dtoCobrancas)
        End Function

        ''' <summary>
        ''' Private interface implementation, exposed publicly only through ListarPagamentos.
        ''' </summary>
        Private Function ConsultarCobranca(codigoEmpresa As Integer, banco As Integer, page As Integer, conta As String, movimentacao As Date, codigoPadraoCobranca As Integer) As List(Of RespostaCobrancaBoletoDigital) Implements ICobrancaBoletoDigitalService.ConsultarCobranca
            Return _servicoBoletoDigital.ConsultarCobranca(codigoEmpresa, banco, page, conta, movimentacao, codigoPadraoCobranca)
        End Function

        ''' <summary>
        ''' Private interface implementation behind ConsultarCobrancasPendentes; mensagemErro stays
        ''' ByRef all the way to the service.
        ''' </summary>
        Private Function ConsultarBoletoEmProcessamento(codigoEmpresa As Integer, banco As Integer, numeroLote As String, seuNumero As String, codigoPadraoCobranca As Integer, ByRef mensagemErro As String) As IResultadoBoletoDigital Implements ICobrancaBoletoDigitalService.ConsultarBoletoEmProcessamento
            Return _servicoBoletoDigital.ConsultarBoletoEmProcessamento(codigoEmpresa, banco, numeroLote, seuNumero, codigoPadraoCobranca, mensagemErro)
        End Function

        Private Function ConsultarLotePendente(codigoEmpresa As Integer, banco As Integer, numeroLote As String, codigoPadraoCobranca As Integer, ByRef mensagemErro As String) As List(Of ResultadoBoletoDigital) Implements ICobrancaBoletoDigitalService.ConsultarLotePendente
            Return _servicoBoletoDigital.ConsultarLotePendente(codigoEmpresa, banco, numeroLote, codigoPadraoCobranca, mensagemErro)
        End Function

        Public Function BaixarBoleto(boleto_id As Integer, codigoEmpresa As Integer, banco As Integer, codigoPadraoCobranca As Integer, Optional hash_id As String = Nothing) As IEnumerable(Of IResultadoBoletoDigital) Implements ICobrancaBoletoDigitalService.BaixarBoleto
            Return _servicoBoletoDigital.BaixarBoleto(boleto_id, codigoEmpresa, banco, codigoPadraoCobranca, hash_id)
        End Function

        Public Function ConsultarBaixa(boleto_id As Integer, baixa_id As Integer, codigoEmpresa As Integer, banco As Integer, codigoPadraoCobranca As Integer, Optional agencia As String = Nothing, Optional conta_corrente As String = Nothing, Optional carteira As String = Nothing, Optional nosso_numero As String = Nothing) As IEnumerable(Of IResultadoBoletoDigital) Implements ICobrancaBoletoDigitalService.ConsultarBaixa
            Return _servicoBoletoDigital.ConsultarBaixa(boleto_id, baixa_id, codigoEmpresa, banco, codigoPadraoCobranca, agencia, conta_corrente, carteira, nosso_numero)
        End Function

        Public Function NotificarPagamento(codigoEmpresa As Integer, codigoPadraoCobranca As Integer, hash_id As String, dataPagamento As Date, valor As Decimal, Optional valorJuros As Decimal = 0, Optional valorMulta As Decimal = 0, Optional valorAbatimento As Decimal = 0, Optional valorDesconto As Decimal = 0) As IResultadoBoletoDigital Implements ICobrancaBoletoDigitalService.NotificarPagamento
            Return _servicoBoletoDigital.NotificarPagamento(codigoEmpresa, codigoPadraoCobranca, hash_id, dataPagamento, valor, valorJuros, valorMulta, valorAbatimento, valorDesconto)
        End Function

        Public Function AlterarDataVencimentoBoleto(boleto_id As Integer, banco As Integer, conta_corrente As String, carteira As String, nosso_numero As String,
            nova_data As String, valor_corrigido As Double, empresa As Integer, cod_padrao_cobranca As Integer,
            Optional bankSlipId As String = Nothing, Optional valorJuros As Decimal = 0, Optional valorMulta As Decimal = 0, Optional valorDesconto As Decimal = 0) As IEnumerable(Of IResultadoBoletoDigital) Implements ICobrancaBoletoDigitalService.AlterarDataVencimentoBoleto
            Return _servicoBoletoDigital.AlterarDataVencimentoBoleto(boleto_id, banco, conta_corrente, carteira, nosso_numero, nova_data, valor_corrigido, empresa, cod_padrao_cobranca, bankSlipId,
                                                                     valorJuros, valorMulta, valorDesconto)
        End Function

        Public Function AlterarValorBoleto(boleto_id As Integer, banco As Integer, conta_corrente As String, carteira As String, nosso_numero As String,
            nova_data As String, valor_corrigido As Double, empresa As Integer, cod_padrao_cobranca As Integer) As IEnumerable(Of IResultadoBoletoDigital) Implements ICobrancaBoletoDigitalService.AlterarValorBoleto
            Return _servicoBoletoDigital.AlterarValorBoleto(boleto_id, banco, conta_corrente, carteira, nosso_numero, nova_data, valor_corrigido, empresa, cod_padrao_cobranca)
        End Function

        ''' <summary>
        ''' Forwards to the service's authentication-list reset; nothing in this class holds that
        ''' list.
        ''' </summary>
        Public Sub LimparListaAutenticacao() Implements ICobrancaBoletoDigitalService.LimparListaAutenticacao
            _servicoBoletoDigital.LimparListaAutenticacao()
        End Sub

        ''' <summary>
        ''' Called by CriarWorkspace, which copies a subset of this result.
        ''' </summary>
        Public Function GerarWorkspace(empresa As Integer, codigoPadraoCobranca As Integer, convenio As String, conta As String, agencia As String) As IResultadoBoletoDigital _
        Implements ICobrancaBoletoDigitalService.GerarWorkspace
            Return _servicoBoletoDigital.GerarWorkspace(empresa, codigoPadraoCobranca, convenio, conta, agencia)
        End Function

        Public Function ExcluirWorkspace(empresa As Integer, codigoPadraoCobranca As Integer, convenio As String, conta As String, agencia As String) As IResultadoBoletoDigital _
        Implements ICobrancaBoletoDigitalService.ExcluirWorkspace
            Return _servicoBoletoDigital.ExcluirWorkspace(empresa, codigoPadraoCobranca, convenio, conta, agencia)
        End Function

    End Class
End Namespace
