' Manages bank slip data for sales. It provides queries and SQL builders for the catalog of
' occurrence reasons and for linking reasons to the latest confirmed-slip history entry, plus the
' routes that turn slip rows into a printed report or a Base64 PDF. Slip rows are loaded as
' DataTables through the component GerBoleto and passed by reference to ObterDadosBoleto, which
' holds back hybrid slips still lacking a PIX code, checks booklets, and fills the barcode and
' instruction columns in place before the report service renders them. Booklets go through
' GerarCarne, which yields a PDF, a validation message or the intermediary service's result, while
' AtualizarBoletoBase64 stores one PDF per slip key back in the Boleto table. The SQL builders
' only return text, and the history inserts take the highest Num_bcho, so they belong after the
' history row they refer to.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Reports.Dtos
Imports Newtonsoft.Json
Imports Talledex.UAU.Comp.Boletos
Imports Talledex.UAU.Helpers.Sistema.UAUInfra
Imports Talledex.UAU.Cobranca.Services.Servicos
Imports Talledex.UAU.Vendas.Servicos.Cobranca.Dtos
Imports Talledex.UAU.Reports.Services.Types
Imports Talledex.UAU.Reports.Services.Contracts
Imports Talledex.UAU.Fiscal.Dtos
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Helpers
Imports System.Text
Imports System.Globalization
Imports Talledex.UAU.Cobranca.Services.Fabricas
Imports Talledex.UAU.Injector.Clientes
Imports System.Windows.Forms

Namespace Gerenciadores
Partial Public Class GerBoleto


#Region "Motivos Ocorrencia"

    ''' <summary>
    ''' Consulta motivos de ocorrencia do banco de dados Cobrança Padrão
    ''' </summary>
    ''' <param name="codigoBanco">Código do Banco</param>
    ''' <param name="tipoCobranca">Tipo de cobrança que vai ser consultado, onde se eu passar zero ele trará a lista de todos os motivos que eu tenho no código do banco. Se eu passar um tipo de cobrança, ela se o banco tem esse tipo de cobrança, então na tabela de &gt; motivoocorrencia só pode ter dados daquele código para eu poder exibir os motivos &gt;que ocorreram naquele tipo de cobrança</param>
    ''' <param name="codigoOcorrencia">Código da ocorrência do banco</param>
    ''' <param name="tipoOcorrencia">tipo da ocorrencia, que vai referir o código que eu tenho de ocorrencia, se a ocorrencia tem pagamento, protesto, vencimento, ou seja, cada tipo de ocorrencia contem um motivo da ocorrencia</param>
    Public Function ConsultarMotivosOcorrenciaPorOcorrencia(ByVal codigoBanco As Integer, ByVal tipoCobranca As Integer, ByVal codigoOcorrencia As String, ByVal tipoOcorrencia As Integer) As Repositorio.CobrancaPadraoOcorrenciasMotivo

        Try

            Dim infoMotivosOcorrenciasPadrao As New Repositorio.CobrancaPadraoOcorrenciasMotivo

            With infoMotivosOcorrenciasPadrao

                ' Each filter sets UseParameter to False, so its value is written into the
                ' generated WHERE text instead of being bound. The four filters are joined by the
                ' AND given to Load, so only rows matching bank, collection type, occurrence code
                ' and occurrence type are loaded.
                .Where.Banco_cpom.Value = codigoBanco
                .Where.Banco_cpom.UseParameter = False

                .Where.TipoCobranca_cpom.Value = tipoCobranca
                .Where.TipoCobranca_cpom.UseParameter = False

                ' Because the value goes straight into the SQL text, the occurrence code is
                ' wrapped in single quotes with any inner quote doubled, so O'1 becomes 'O''1'.
                ' The numeric filters need no quoting.
                .Where.CodigoOcorrencia_cpom.Value = "'" & Replace(codigoOcorrencia, "'", "''") & "'"
                .Where.CodigoOcorrencia_cpom.UseParameter = False

                .Where.Tipo_cpom.Value = tipoOcorrencia
                .Where.Tipo_cpom.UseParameter = False

                .Query.Load("AND")

            End With

            ' The repository object itself is returned, holding whatever rows Load found.
            Return infoMotivosOcorrenciasPadrao

        Catch ex As System.Exception

            ' Throw with no argument rethrows the same exception and keeps its original stack
            ' trace, as in the other handlers of this class.
            Throw

        End Try

    End Function

    ''' <summary>
    ''' Cosulta motivo por chave primaria
    ''' </summary>
    ''' <param name="codigoBanco">ID do banco</param>
    ''' <param name="tipoCobranca">Tipo de cobrança</param>
    ''' <param name="codigoOcorrencia">Código da ocorrencia</param>
    ''' <param name="tipoOcorrencia">Tipo de ocorrência</param>
    ''' <param name="codigoMotivoOcorrencia">Código do motivo</param>
    Public Function ConsultarMotivosOcorrenciaPorMotivoOcorrencia(
        ByVal codigoBanco As Integer,
        ByVal tipoCobranca As Integer,
        ByVal codigoOcorrencia As String,
        ByVal tipoOcorrencia As Integer,
        ByVal codigoMotivoOcorrencia As String
        ) As Repositorio.CobrancaPadraoOcorrenciasMotivo

        Try

            Dim infoMotivosOcorrenciasPadrao As New Repositorio.CobrancaPadraoOcorrenciasMotivo
            ' LoadByPrimaryKey takes the key as bank, reason code, occurrence code, collection
            ' type, occurrence type. That order differs from this method's parameters, so a change
            ' to either signature must keep this mapping.
            infoMotivosOcorrenciasPadrao.LoadByPrimaryKey(codigoBanco,
                                                          codigoMotivoOcorrencia,
                                                          codigoOcorrencia,
                                                          tipoCobranca,
                                                          tipoOcorrencia)

            Return infoMotivosOcorrenciasPadrao

        Catch ex As System.Exception
            Throw
        End Try

    End Function

    Public Sub InserirMotivoOcorrencia(ByVal infoMotivoOcorrencia As Repositorio.CobrancaPadraoOcorrenciasMotivoInfo)

        Try

            Dim motivoOcorrencia As New Repositorio.CobrancaPadraoOcorrenciasMotivo
            ' Each call builds a fresh repository instance and hands it the whole Info record;
            ' Alterar and Excluir below follow the same pattern with Alter and Delete.
            motivoOcorrencia.Insert(infoMotivoOcorrencia)

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Public Sub AlterarMotivoOcorrencia(ByVal infoMotivoOcorrencia As Repositorio.CobrancaPadraoOcorrenciasMotivoInfo)

        Try

            Dim motivoOcorrencia As New Repositorio.CobrancaPadraoOcorrenciasMotivo
            motivoOcorrencia.Alter(infoMotivoOcorrencia)

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Public Sub ExcluirMotivoOcorrencia(ByVal infoMotivoOcorrencia As Repositorio.CobrancaPadraoOcorrenciasMotivoInfo)

        Try

            Dim motivoOcorrencia As New Repositorio.CobrancaPadraoOcorrenciasMotivo
            motivoOcorrencia.Delete(infoMotivoOcorrencia)

        Catch ex As System.Exception

            Throw

        End Try

    End Sub

    Public Sub ExcluirTodosMotivosDaOcorencia(ByVal codigoBanco As Integer, _
                                              ByVal tipoCobranca As Integer, _
                                              ByVal codigoOcorrencia As String, _
                                              ByVal tipoOcorrencia As Integer)

        Try

            Dim infoMotivosOcorrenciasPadrao As New Repositorio.CobrancaPadraoOcorrenciasMotivo

            With infoMotivosOcorrenciasPadrao
                ' Removes every reason row matching all four columns at once through
                ' DeleteFromQuery with AND. Unlike the lookup above, UseParameter is left
                ' untouched and the occurrence code is assigned without added quotes, so the
                ' repository's own handling of filter values applies.
                .Where.Banco_cpom.Value = codigoBanco
                .Where.TipoCobranca_cpom.Value = tipoCobranca
                .Where.CodigoOcorrencia_cpom.Value = codigoOcorrencia
                .Where.Tipo_cpom.Value = tipoOcorrencia
                .Query.DeleteFromQuery("AND")
            End With

        Catch ex As System.Exception
            Throw
        End Try

    End Sub


    ''' <summary>
    ''' Ao receber uma cadeia de caracteres contendo o nome do motivo gera code de insert para o mesmo ser inserido na tabela 
    ''' BoletoConfirmadoHistOcorrMotivo
    ''' </summary>
    ''' <param name="motivos">cadeia de caracteres separada por pipe, com os nomes dos motivos</param>
    ''' <param name="codigoCliente">Codigo do cliente</param>
    ''' <param name="banco">codigo do banco</param>
    ''' <param name="seuNumero">Seu numero do banco que esta gravado na tabela de boleto</param>
    ''' <returns>cadeia de caracteres contendo os codigos e numboleto de cada motivo vinculado ao ultimo DB ocorrencia</returns>
    Public Function MontaInsertMotivosHistoricoOcorrencia(ByVal motivos As String, _
                                        ByVal codigoCliente As Integer, _
                                        ByVal banco As Int16, _
                                        ByVal seuNumero As String) As String

            ' Grows by one SELECT per reason. It stays empty when no reason passes the blank
            ' check, and the method then returns an empty string instead of an INSERT.
            Dim completaSqlMotivosHistorico As String = String.Empty
            Dim arMotivos As String()

        Try

        ' Split keeps empty pieces, so 01||02| yields four entries, two of them blank and skipped
        ' below.
        arMotivos = Split(motivos, "|")

            For posicao As Byte = 0 To UBound(arMotivos)

            If arMotivos(posicao).Trim <> "" Then
                ' UNION goes only between SELECTs, never before the first. Every SELECT carries
                ' the same MAX(Num_bcho) and UNION drops duplicate rows, so a reason repeated in
                ' the input is inserted once.
                If Not String.IsNullOrEmpty(completaSqlMotivosHistorico) Then
                    completaSqlMotivosHistorico = completaSqlMotivosHistorico & " UNION "
                End If

                ' Each SELECT pairs the highest Num_bcho in BoletoConfirmadoHistOcorr with the
                ' trimmed reason text, which ties the reason to the newest history row. The EXISTS
                ' clause yields no row unless a confirmed slip matches bank, seuNumero and client,
                ' and in that case nothing is inserted. Example: motivos 01|02 gives two such
                ' SELECTs joined by UNION.
                completaSqlMotivosHistorico = completaSqlMotivosHistorico & "SELECT (SELECT MAX(Num_bcho) FROM BoletoConfirmadoHistOcorr)," &
                                                                                   " '" & Replace(arMotivos(posicao).Trim, "'", "''") & "'" & vbCr &
                                                                           "   WHERE EXISTS(SELECT NULL " & vbCr &
                                                                           "                  FROM BoletoConfirmado " & vbCr &
                                                                           "                 WHERE Banco_Bol       =  " & banco & vbCr &
                                                                           "                   AND SeuNum_Bol      = '" & Replace(seuNumero, "'", "''") & "' " & vbCr &
                                                                           "                   AND ClienteVen_Bol  = " & codigoCliente & ") "
            End If
        Next

        If Not String.IsNullOrEmpty(completaSqlMotivosHistorico) Then
                ' The INSERT header is added once, after the loop, so any list with at least one
                ' reason becomes a single statement inserting one row per distinct reason.
                completaSqlMotivosHistorico = "INSERT INTO BoletoConfirmadoHistOcorrMotivo (NumBcho_bchm , CodigoMotivo_bchm) " & vbCr & completaSqlMotivosHistorico
            End If

            Return completaSqlMotivosHistorico
        Catch ex As Exception

            Throw
        End Try

    End Function

    ''' <summary>
    ''' Metodo responsavel por montar instrução de insert a partir da recuperação do motivo pela descrição e nao codigo
    ''' </summary>
    Public Function MontaInsertMotivoHistoricoOcorrenciaPorDescricao(ByVal descMotivo As String,
                                                                     ByVal banco As Int16,
                                                                     ByVal ocorrencia As String,
                                                                     ByVal tipoMovimento As Comp.EnumeradoresBoleto.AcaoBoleto,
                                                                     ByVal codigoCliente As Integer,
                                                                     ByVal seuNumero As String)


        Dim sqlBoletoHistorico As String = String.Empty

        ' The function is declared without As, so it returns the SQL string typed as Object.
        Try

            ' Looks the reason code up by its description, joining each occurrence to its reasons
            ' on bank, collection type, movement type and occurrence code. TOP 1 keeps a single
            ' row when the same description exists under several collection types. tipoMovimento
            ' is concatenated as its numeric enum value. If the description is not in the catalog,
            ' or the EXISTS check finds no confirmed slip, the SELECT is empty and nothing is
            ' inserted.
            Return "INSERT INTO BoletoConfirmadoHistOcorrMotivo (NumBcho_bchm,  CodigoMotivo_bchm)  " & vbCrLf &
                   " SELECT TOP 1 (SELECT MAX(Num_bcho) FROM BoletoConfirmadoHistOcorr), " & vbCrLf &
                   "        CodigoMotivo_cpom " & vbCrLf &
                   "   FROM CobrancaPadraoOcorrencias " & vbCrLf &
                   " INNER JOIN CobrancaPadraoOcorrenciasMotivo  " & vbCrLf &
                   "     ON CobrancaPadraoOcorrencias.Banco_cpo = CobrancaPadraoOcorrenciasMotivo.Banco_cpom  " & vbCrLf &
                   "    AND CobrancaPadraoOcorrencias.TipoCobranca_cpo = CobrancaPadraoOcorrenciasMotivo.TipoCobranca_cpom " & vbCrLf &
                   "    AND CobrancaPadraoOcorrencias.Tipo_cpo = CobrancaPadraoOcorrenciasMotivo.Tipo_cpom " & vbCrLf &
                   "    AND CobrancaPadraoOcorrencias.CodigoOcorrencia_cpo = CobrancaPadraoOcorrenciasMotivo.CodigoOcorrencia_cpom " & vbCrLf &
                   "  WHERE CobrancaPadraoOcorrencias.Banco_cpo = " & banco & vbCrLf &
                   "    AND CobrancaPadraoOcorrencias.CodigoOcorrencia_cpo = '" & Replace(ocorrencia, "'", "''") & "' " & vbCrLf &
                   "    AND CobrancaPadraoOcorrencias.Tipo_cpo  = " & tipoMovimento & vbCrLf &
                   "    AND CobrancaPadraoOcorrenciasMotivo.Descricao_cpom = '" & Replace(descMotivo, "'", "''") & "' " & vbCr &
                   "    AND EXISTS(SELECT NULL " & vbCr &
                   "                 FROM BoletoConfirmado " & vbCr &
                   "                WHERE Banco_Bol       =  " & banco & vbCr &
                   "                  AND SeuNum_Bol      = '" & Replace(seuNumero, "'", "''") & "' " & vbCr &
                   "                  AND ClienteVen_Bol  = " & codigoCliente & ") "

        Catch ex As System.Exception
            Throw
        End Try

    End Function

    Public Function MontaInsertCadastroMotivoPorDescricao(ByVal descMotivo As String,
                                                                     ByVal banco As Int16,
                                                                     ByVal ocorrencia As String,
                                                                     ByVal tipoMovimento As Comp.EnumeradoresBoleto.AcaoBoleto)


        Dim sqlBoletoHistorico As String = String.Empty

        Try

            ' Registers the description for each occurrence row matching bank, occurrence code and
            ' movement type that has no reason with that description yet. The LEFT JOIN on the
            ' description plus Banco_cpom IS NULL keeps only occurrences lacking it, so repeating
            ' the call inserts nothing new. The new code is one more than the largest numeric code
            ' among that occurrence's reasons, and isnumeric skips the others. Codes 1, 2 and A
            ' give 3, and no numeric code gives 0 + 1 = 1. Running this before the
            ' description-based history insert lets that lookup find a description seen for the
            ' first time.
            Return "INSERT INTO CobrancaPadraoOcorrenciasMotivo(Banco_cpom,TipoCobranca_cpom,CodigoOcorrencia_cpom,Tipo_cpom,CodigoMotivo_cpom,Descricao_cpom) " & vbCrLf &
                   " SELECT CobrancaPadraoOcorrencias.Banco_cpo,CobrancaPadraoOcorrencias.TipoCobranca_cpo,CobrancaPadraoOcorrencias.CodigoOcorrencia_cpo,CobrancaPadraoOcorrencias.Tipo_cpo,  " & vbCrLf &
                   "      (SELECT ISNULL(MAX(CAST(mt.CodigoMotivo_cpom AS INT)),0) + 1 " & vbCrLf &
                   "	        FROM CobrancaPadraoOcorrenciasMotivo mt " & vbCrLf &
                   "	       WHERE CobrancaPadraoOcorrencias.Banco_cpo = mt.Banco_cpom  " & vbCrLf &
                   "	         AND CobrancaPadraoOcorrencias.TipoCobranca_cpo = mt.TipoCobranca_cpom " & vbCrLf &
                   "	         AND CobrancaPadraoOcorrencias.Tipo_cpo = mt.Tipo_cpom " & vbCrLf &
                   "	         AND CobrancaPadraoOcorrencias.CodigoOcorrencia_cpo = mt.CodigoOcorrencia_cpom " & vbCrLf &
                   "	         AND isnumeric(mt.CodigoMotivo_cpom) > 0), '" & Replace(descMotivo, "'", "''") & "' " & vbCrLf &
                   " FROM CobrancaPadraoOcorrencias " & vbCrLf &
                   " LEFT JOIN CobrancaPadraoOcorrenciasMotivo  " & vbCrLf &
                   "   ON CobrancaPadraoOcorrencias.Banco_cpo = CobrancaPadraoOcorrenciasMotivo.Banco_cpom  " & vbCrLf &
                   "  AND CobrancaPadraoOcorrencias.TipoCobranca_cpo = CobrancaPadraoOcorrenciasMotivo.TipoCobranca_cpom " & vbCrLf &
                   "  AND CobrancaPadraoOcorrencias.Tipo_cpo = CobrancaPadraoOcorrenciasMotivo.Tipo_cpom " & vbCrLf &
                   "  AND CobrancaPadraoOcorrencias.CodigoOcorrencia_cpo = CobrancaPadraoOcorrenciasMotivo.CodigoOcorrencia_cpom " & vbCrLf &
                   "  AND CobrancaPadraoOcorrenciasMotivo.Descricao_cpom = '" & Replace(descMotivo, "'", "''") & "' " & vbCrLf &
                   " WHERE CobrancaPadraoOcorrenciasMotivo.Banco_cpom IS NULL " & vbCrLf &
                   "   AND CobrancaPadraoOcorrencias.Banco_cpo = " & banco & vbCrLf &
                   "   AND CobrancaPadraoOcorrencias.CodigoOcorrencia_cpo = '" & Replace(ocorrencia, "'", "''") & "' " & vbCrLf &
                   "   AND CobrancaPadraoOcorrencias.Tipo_cpo  = " & tipoMovimento

        Catch ex As System.Exception
            Throw
        End Try

    End Function

#End Region

    ''' <summary>
    ''' Shows the slips chosen by the two keys in the desktop report viewer and warns when some of
    ''' them cannot be printed yet.
    ''' </summary>
    Public Sub ImprimirNovoBoletoDesktop(ByVal chaveBancoNossoNumero As String, _
                                         ByVal chaveBancoNossoNumeroOrdenado As String)
        Try
            '### HELPER - Sinaliza início do processo de Prompt de progresso ###
            UAUPrompt.SetMessage("Carregando relatório", 0)
            Dim dadosBoleto = Me.ConsultarDadosBoleto(chaveBancoNossoNumero, chaveBancoNossoNumeroOrdenado)
            Dim tabelaSemBoletos As New DataTable
            Dim cComp As New Comp.Boletos.GerBoleto
            Dim sucesso As Boolean
            ' With tipoBoleto 1, ObterDadosBoleto removes from dadosBoleto the hybrid slips still
            ' lacking a PIX code and fills the barcode and printed-instruction columns. It puts
            ' the removed rows into tabelaSemBoletos.
            ObterDadosBoleto(dadosBoleto, tabelaSemBoletos, 1, sucesso)
            Dim servicoRelatorio = FabricaServicos.CriarInstanciaObjeto(Of IServiceReportsDesktop)()
            Dim parametros As New Dictionary(Of String, Object)

            parametros.Add("DadosBoleto", dadosBoleto)
            ' The viewer opens only when at least one printable slip remains, so a selection made
            ' only of hybrid slips without PIX shows no report.
            If dadosBoleto.Rows.Count > 0 Then
                servicoRelatorio.VisualizarRelatorio("BoletoReport", parametros)
            End If

            ' The notice comes after the report is shown, and the early exit skips the final
            ' Concluído progress step.
            If (tabelaSemBoletos.Rows.Count > 0) Then
                MessageBox.Show("Cobrança gerada, mas o código QR ainda não está disponível para este boleto. Por gentileza, atualize o QR Code(ícone Atualizar QR Code) e reimprima este boleto na tela de Consulta Boletos.", "Talledex Informa!", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            UAUPrompt.SetMessageProgress("Concluído", 0, 5)
        Catch ex As Exception

            Throw
        End Try

    End Sub

    Public Function GerarBoletoBase64(ByVal chaveBancoNossoNumero As String,
                                      ByVal chaveBancoNossoNumeroOrdenado As String) As String
        Try
            Dim cobrancaBoletoIntermediarioService As New CobrancaBoletoIntermediarioService
            Dim sucesso As Boolean
            Dim dadosBoleto = Me.ConsultarDadosBoleto(chaveBancoNossoNumero, chaveBancoNossoNumeroOrdenado)
            Dim tabelaSemQrCode = New DataTable
            Dim servicoRelatorio = FabricaServicos.CriarInstanciaObjeto(Of IServiceReportsDesktop)()
            Dim ObterDadosBoletoResult As String
            ' The filtering is the same as in the desktop print, but rows held back for lacking a
            ' QR code are simply left out of the PDF. A non-empty message from ObterDadosBoleto is
            ' returned in place of the Base64 text, so callers receive either form as a String.
            ObterDadosBoletoResult = ObterDadosBoleto(dadosBoleto, tabelaSemQrCode, 1, sucesso)

            If Not String.IsNullOrEmpty(ObterDadosBoletoResult) Then
                Return ObterDadosBoletoResult
            End If

            Dim parametros As New Dictionary(Of String, Object)

            parametros.Add("DadosBoleto", dadosBoleto)
            ' Unlike ImprimirNovoBoletoDesktop, there is no row-count check before exporting.
            Return servicoRelatorio.ExportarBase64("BoletoReport", ReportExportsTypes.PDF, parametros)

        Catch ex As System.Exception

            Throw
        End Try
    End Function

    ''' <summary>
    ''' GerarCarne fills retorno with the Base64 PDF, the intermediary service's result or an error
    ''' message, and the Boolean tells success from failure.
    ''' </summary>
    Public Function ObterCarneBase64ChaveBoleto(ByVal chaveBancoNossoNumero As String, ByVal layoutCarne As Integer, ByRef retorno As String) As Boolean
        Try
            Dim dadosCarne As DataTable = Me.ConsultarDadosCarne(chaveBancoNossoNumero)
            Return GerarCarne(dadosCarne, layoutCarne, retorno)
        Catch ex As System.Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Works like the slip-key route, but the rows come from the remittance selected by empresa,
    ''' numeroRemessa, obra and venda.
    ''' </summary>
    Public Function ObterCarneBase64ChaveRemessa(ByVal empresa As String,
                                             ByVal numeroRemessa As String,
                                             ByVal obra As String,
                                             ByVal venda As String, ByVal layoutCarne As Integer, ByRef retorno As String) As Boolean
        Try

            Dim dadoCarnes As DataTable = Me.ConsultarDadosCarneRemessa(empresa, numeroRemessa, obra, venda)
            Return GerarCarne(dadoCarnes, layoutCarne, retorno)
        Catch ex As System.Exception

            Throw
        End Try
    End Function

    Public Function GerarCarne(ByVal dados As DataTable, ByVal layoutCarne As Integer, ByRef retorno As String) As Boolean
        Dim boletosHibridosSemQrCode As New DataTable
        Dim parametros As New Dictionary(Of String, Object)
        Dim sucesso As Boolean
        ' An empty selection returns a message with False before any report service is created.
        If dados.Rows.Count < 1 Then
            retorno = "Nenhum boleto encontrado com os dados informados."
            Return False

        Else
            Dim servicoRelatorio = FabricaServicos.CriarInstanciaObjeto(Of IServiceReportsDesktop)()
            ' tipoBoleto 2 turns on the booklet checks in ObterDadosBoleto. A non-empty result
            ' with sucesso True is the intermediary service's output and is handed back as
            ' success. A non-empty result with sucesso False is a validation message. Only an
            ' empty result goes on to render the booklet from the rows ObterDadosBoleto has
            ' filtered and completed.
            retorno = ObterDadosBoleto(dados, boletosHibridosSemQrCode, 2, sucesso)
            If Not String.IsNullOrEmpty(retorno) AndAlso sucesso Then
                Return True
            ElseIf Not String.IsNullOrEmpty(retorno) AndAlso Not sucesso Then
                Return False
            Else
                parametros.Add("DadosBoleto", dados)
                parametros.Add("LayoutCarne", layoutCarne)
                ' Layouts 0 and 1 share the vertical report, and both receive LayoutCarne among
                ' the parameters. The value 2 and any other value, negatives included, use the
                ' horizontal report.
                If layoutCarne = 0 Or layoutCarne = 1 Then
                    retorno = servicoRelatorio.ExportarBase64("CarneVerticalReport", ReportExportsTypes.PDF, parametros)
                Else
                    retorno = servicoRelatorio.ExportarBase64("CarneHorizontalReport", ReportExportsTypes.PDF, parametros)
                End If
                Return True
            End If
        End If
    End Function


    ''' <summary>
    ''' Tem intuito de obter os dados necessários para a montagem do boleto servindo do mesmo para boletos padrão e híbridos.
    ''' Tratando datasets tradicionais sem boleto, como também boleto com qr code e campos reduzidos para qr dinâmico
    ''' </summary>
    ''' <returns>Realiza retorno de mensagens de erro</returns>
    Public Function ObterDadosBoleto(ByRef dados As DataTable, ByRef boletosHibridosSemQrCode As DataTable, ByVal tipoBoleto As Integer, ByRef sucesso As Boolean) As String
        Dim componenteBoleto = New Comp.Boletos.GerBoleto
        ' The copy is taken before any row is removed, so it starts with every row. When the
        ' method returns early below, the caller still gets this full copy.
        boletosHibridosSemQrCode = dados.Copy()
        Dim qtdeBoletoIntermediarioDigital As Integer = 0
        Dim i As Integer = 0
        sucesso = False
        ' Removendo tabelas com PIX nulo 
        While i < dados.Rows.Count
            ' A row whose SeuNum_bhc is present but whose PixCopiaCola_bhc is null is dropped from
            ' dados. The index only advances when a row is kept, because a removal shifts the next
            ' row into position i. Example: rows A (SeuNum_bhc set, no PIX), B (no SeuNum_bhc) and
            ' C (both set) leave B and C.
            If (IsDBNull(dados.Rows(i)("PixCopiaCola_bhc")) And Not IsDBNull(dados.Rows(i)("SeuNum_bhc"))) Then
                dados.Rows.Remove(dados.Rows(i))
            Else
                i += 1
            End If
        End While

        ' Realizando contagem de boletos sem PIX para averiguar existencia de Intermediario digital.
        For Each row As DataRow In dados.Rows
            ' Counts the rows still in dados that have an Ididc_bol value; this method treats
            ' those as digital intermediary slips.
            If Not IsDBNull(row("Ididc_bol")) Then
                qtdeBoletoIntermediarioDigital += 1
            End If
        Next

        ' Em caso de ser carne ou padrão verificações de crítica do Boleto
        If tipoBoleto = 2 Then

            'Realiza validação de intermediário digital e retorno de caminho de arquivo para abertura em caso de conseguir
            If Not qtdeBoletoIntermediarioDigital = 0 AndAlso Not dados.Rows.Count = qtdeBoletoIntermediarioDigital Then
                ' A selection mixing both kinds is refused. A count of 0 means all rows are
                ' ordinary, and a count equal to the row count means all are intermediary. Any
                ' count in between returns this message with sucesso False.
                Return "Os boletos não foram gerados. Pois alguns boletos informados são intermediário digital e outros não. A rota irá retornar apenas boletos de intermediário digital, ou apenas boletos padrão."
            ElseIf Not qtdeBoletoIntermediarioDigital = 0 Then
                ' Obrigatorio receber os ids no datatable para realização do registro do carne intermediário
                'Vamos pegar os ids unicos de cada linha do dataset para iterar como carne
                Dim ididc_bols As New List(Of Integer)
                ' The collection standard and company are read from the first row only, and other
                ' rows are not checked. An empty table cannot reach this branch, because a nonzero
                ' count needs at least one row.
                Dim numPcb As Integer = Integer.Parse(dados.Rows(0)("NumPcb_bol"))
                Dim codEmpresa As Integer = Integer.Parse(dados.Rows(0)("Codigo_emp"))

                For Each row As DataRow In dados.Rows
                    ' Every row's IdUnicoCancelamento_bol is collected, duplicates included. On
                    ' this path the barcode and message steps below are skipped.
                    ididc_bols.Add(Integer.Parse(row("IdUnicoCancelamento_bol")))
                Next
                Dim pathRequerido = Me.ObterRegistroCarneIntermediario(ididc_bols, numPcb, codEmpresa)
                sucesso = True
                Return pathRequerido
            Else
                ' Ordinary booklets need campo livre and nosso número on every row. The first
                ' missing value ends the method with sucesso False.
                Dim respostaCriticaCampoCarne = Me.ValidarDadosCarne(dados)
                If Not respostaCriticaCampoCarne = "" Then
                    Return respostaCriticaCampoCarne
                End If
            End If
        End If

        ' Removendo tabelas sem PIX não nulo
        i = 0
        While i < boletosHibridosSemQrCode.Rows.Count
            ' Keeps in the copy exactly the rows removed from dados in the first loop, the hybrid
            ' slips whose PIX code is still missing. In the earlier example only A remains.
            If Not IsDBNull(boletosHibridosSemQrCode.Rows(i)("PixCopiaCola_bhc")) Or IsDBNull(boletosHibridosSemQrCode.Rows(i)("SeuNum_bhc")) Then
                boletosHibridosSemQrCode.Rows.Remove(boletosHibridosSemQrCode.Rows(i))
            Else
                i += 1
            End If

        End While

        i = 0
        While i < dados.Rows.Count
            ' Rebuilds CodigoDeBarras_Bol for every remaining row from bank, due date, document
            ' value and campo livre, overwriting whatever the query returned.
            dados.Rows(i)("CodigoDeBarras_Bol") = componenteBoleto.MontarCodigoDeBarras(dados.Rows(i)("Banco_Bol"),
                                                                                        9, 'OPÇÃO NÃO PREENCHIDO EM PRODUÇÃO
                                                                                        dados.Rows(i)("DataVenc_Bol"),
                                                                                        dados.Rows(i)("ValDoc_Bol"),
                                                                                        dados.Rows(i)("CampoLivre_Bol"))

            ' ToString turns DBNull into an empty string, so a DBNull or blank instruction is
            ' stored as an empty string and skips message building.
            If String.IsNullOrEmpty(dados.Rows(i)("InstrucaoImp_Bol").ToString) Then
                dados.Rows(i)("InstrucaoImp_Bol") = ""

            Else
                Dim mensagens As New Comp.Boletos.GerBoleto.MensagensBoleto
                Dim statusImpressao As String = String.Empty

                ' The text comparison accepts a Boolean column, whose ToString gives True, and a
                ' string TRUE in any letter case. A partial slip gets the (PARCIAL) prefix before
                ' the print status.
                If dados.Rows(i)("BoletoParcial_Bol").ToString.ToUpper = "TRUE" Then statusImpressao = "(PARCIAL)"

                statusImpressao = statusImpressao + componenteBoleto.ObterStatusImpressaoBoleto(dados.Rows(i)("Codigo_emp"),
            dados.Rows(i)("Banco_Bol"),
            dados.Rows(i)("Carteira_Bol"),
            dados.Rows(i)("SeuNum_Bol"))

                ' The message is built in two steps on the same component. MontarMensagens gathers
                ' the slip's messages, then MontarMensagemDoBoleto merges them with the
                ' instruction text, the status and the slip's origin into the printed text that
                ' replaces InstrucaoImp_Bol.
                mensagens = componenteBoleto.MontarMensagens(dados.Rows(i)("Codigo_emp"),
            dados.Rows(i)("Banco_Bol"),
            dados.Rows(i)("SeuNum_Bol"),
            False, mensagens)

                mensagens = componenteBoleto.MontarMensagemDoBoleto(dados.Rows(i)("InstrucaoImp_Bol"),
            65, 5, True, True, True, True, mensagens.MensagemMontada,
            statusImpressao,
            dados.Rows(i)("Codigo_emp"),
            componenteBoleto.RetornarOrigemBoleto(dados.Rows(i)("Banco_Bol"), dados.Rows(i)("SeuNum_Bol")))

                dados.Rows(i)("InstrucaoImp_Bol") = mensagens.TextoMensagemImpresso
            End If
            i += 1
        End While
        ' Reaching here means every row was completed. sucesso True with an empty return is what
        ' lets GerarCarne render the booklet.
        sucesso = True
        Return ""
    End Function

    Public Function ObterRegistroCarneIntermediario(ByVal idUnicoCancelamentos As List(Of Integer), ByVal padraoCobranca As Integer, ByVal codEmpresa As Integer) As String
        ' A new service instance is created per call, and its returned string is passed back
        ' unchanged. GerarCarne treats any non-empty value as success.
        Return New ServicoPJBank().ImpressaoCarneIntermediarioDigital(idUnicoCancelamentos, padraoCobranca, codEmpresa)
    End Function

    ''' <summary>
    ''' Metodo que realiza a validação dos campos obrigatórios de geração do carne, baseado no Nosso numero banco e Campo livre
    ''' </summary>
    Public Function ValidarDadosCarne(ByRef dados As DataTable) As String
        Try
            For Each row As DataRow In dados.Rows
                ' Checks the rows in order and returns the message at the first row whose
                ' CampoLivre_Bol or NossoNum_Bol is empty, DBNull included through ToString. An
                ' empty table passes with an empty string, and the table, though passed ByRef, is
                ' not modified.
                If String.IsNullOrEmpty(row("CampoLivre_Bol").ToString) Or String.IsNullOrEmpty(row("NossoNum_Bol").ToString) Then
                    Return "O PDF com os boletos informados não será gerado! Eles não possuem os campos Nosso Nº Banco ou Campo livre, necessários para geração do código de barras!"

                End If
            Next
            Return ""
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Realiza a consulta de dados que serão convertidos em pdf e gravados como base64 no banco de dados.
    ''' </summary>
    Public Sub AtualizarBoletoBase64(ByVal chaveBancoNossoNumero As String)

        Try
            ' An empty key string stores nothing. Otherwise the string is a comma-separated list
            ' of bank|seuNumero pairs, each updated by its own statement.
            If chaveBancoNossoNumero = "" Then
                Exit Sub
            End If

            Dim chavesBoletos() = chaveBancoNossoNumero.Split(",")

            For Each chave In chavesBoletos

                Dim objSQL As New StringBuilder
                Dim chaveSplit = chave.Split("|")

                ' An empty bank part ends the whole loop rather than skipping the key, so a
                ' trailing comma, as in 1|10, stops after the last real key. A key without | fails
                ' on chaveSplit(1) with an index error.
                If chaveSplit(0) = "" Then
                    Exit For
                End If

                ' Both parts are parsed with the invariant culture and written back out, which
                ' drops surrounding spaces and leading zeros (00123 becomes 123) so they go into
                ' the SQL as numeric literals. Decimal accepts seuNumero values beyond the Integer
                ' range. A non-numeric part raises FormatException after earlier keys have already
                ' been updated.
                Dim seuNumero As String = Decimal.Parse(chaveSplit(1).Trim, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)
                Dim codigoBanco As String = Integer.Parse(chaveSplit(0).Trim, NumberStyles.Integer, CultureInfo.InvariantCulture).ToString(CultureInfo.InvariantCulture)

                ' The PDF for this single key comes from GerarBoletoBase64 with no ordering key,
                ' and its quotes are doubled for the string literal.
                objSQL.Append(String.Format("UPDATE Boleto
                                         SET BoletoBase64_bol = '{0}'
                                         WHERE SeuNum_Bol = {1} AND Banco_Bol = {2};",
                                Replace(GerarBoletoBase64(chave, ""), "'", "''"),
                                seuNumero,
                                codigoBanco))
                    ' Each statement runs on its own Boleto instance, which Using disposes after
                    ' the update.
                    Using objBoletoConfirmado As New Boleto
                        objBoletoConfirmado.ExecuteSql(objSQL.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText)
                    End Using
            Next


        Catch ex As Exception
            Throw
        End Try

    End Sub

    <Runtime.InteropServices.ComVisible(False)>
    Public Function ConsultarDadosBoleto(ByVal chaveBancoNossoNumero As String, ByVal chaveBancoNossoNumeroOrdenado As String) As DataTable
        Dim componente As New Comp.Boletos.GerBoleto
        ' Runs the component's slip query and turns its result into a DataTable through
        ' RetornaDataTable; ComVisible False hides the method from COM clients.
        Return Comp.MetodosGerais.RetornaDataTable(componente.ConsultarDadosBoleto(chaveBancoNossoNumero, chaveBancoNossoNumeroOrdenado))
    End Function

    Public Function ConsultarDadosCarne(ByVal chaveBancoNossoNumero As String) As DataTable
        Dim componente As New Comp.Boletos.GerBoleto
        ' Converts the slip-keyed booklet query the same way.
        Return Comp.MetodosGerais.RetornaDataTable(componente.ConsultarDadosCarneChaveBoleto(chaveBancoNossoNumero))
    End Function

    <Runtime.InteropServices.ComVisible(False)>
    Public Function ConsultarDadosCarneRemessa(ByVal empresa As String,
                                             ByVal numeroRemessa As String,
                                             ByVal obra As String,
                                             ByVal venda As String) As DataTable

        Dim componente As New Comp.Boletos.GerBoleto
        Dim dados As New UAUADODB.Recordset
        ' Passes the four remittance filters unchanged to the component's query and converts the
        ' result to a DataTable.
        Return Comp.MetodosGerais.RetornaDataTable(componente.ConsultarDadosCarneChaveRemessa(empresa,
                                                                                             numeroRemessa,
                                                                                             obra,
                                                                                             venda))
    End Function

    ''' <summary>
    ''' Layout of the booklet, the layoutCarne GerarCarne hands the reports: 0 and 1 the vertical
    ''' report (0 on a page of one slip), any other the horizontal one.
    ''' </summary>
    Public Enum TipoCarne
        UmBoletoPorPagina = 0
        TresBoletosPorPaginaNaVertical = 1
        DoisBoletosPorPagina = 2
    End Enum

End Class
End Namespace
