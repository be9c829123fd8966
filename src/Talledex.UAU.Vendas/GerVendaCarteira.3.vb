' Builds the remittance (.rem) contents and file paths for one receivables-portfolio sale
' contract, returning them through the caller's lists instead of writing files. The single
' function first checks prerequisites in order: the FIDC setup, a work with a collection pattern,
' the assignor data, the buyer, the contract row and its approval status. It then reads the
' contract's event history to choose the record type, R or B, and the starting sequence number. On
' the R path it emits at most one file from the pending installments. On the B path it emits one
' file for received installments and one file per group for renegotiation, rights-assignment and
' cancellation maintenance, each filled by MontarArquivoRemessaCNAB444.
Imports Talledex.UAU.Core.Formularios
Imports Talledex.UAU.Repositorio
Imports Talledex.ArquivosLayout
Imports Talledex.UAU.Helpers
Imports System.Text
Imports System.IO
Imports System.Web
Imports Talledex.UAU.Recebimentos
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.VendasProxy
Imports Newtonsoft.Json
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports UAU.Dal.Interfaces
Imports Talledex.UAU.Reports.Services
Imports Talledex.UAU.Contratos
Imports Talledex.UAU.RegistroRecebiveis
Imports Talledex.UAU.ContratosVendas.Proxy
Imports System.Web.Script.Serialization
Imports UAUADODB


Partial Public Class GerVendaCarteira
    Implements IRenegVendaCarteiraProxy

    ''' <summary>
    ''' Returns True when at least one remittance was built; every failed check returns False with
    ''' the reason in mensagemRetorno. resultado and listaNomeArquivo are appended to in step, so
    ''' index i of one matches index i of the other. tipoRegistro receives the chosen type even when
    ''' nothing is generated.
    ''' </summary>
    Public Function GerarArquivoRemessaCNAB444(codigoContrato As Integer, localPath As String, ByRef listaNomeArquivo As List(Of String), ByRef tipoRegistro As String, ByRef resultado As List(Of StringBuilder), ByRef mensagemRetorno As String) As Boolean
        Try

            Dim VendaCarteiraFIDC As New VendaCarteiraFIDC
            Dim resultadoExecucao As New ResultadoExecucao

            Dim VendaCarteiraObra As New VendaCarteiraObra
            Dim rsCedente As New Recordset
            Dim rsComprador As New Recordset

            Dim stringSQL As New StringBuilder
            Dim contratoVendaCarteira As New VendaCarteira
            Dim eventoVendaCarteira As New VendaCarteiraEvento
            Dim vendaCarteiraEventoInfos As New List(Of VendaCarteiraEventoInfo)
            Dim vendaCarteiraEventoInfosRemessa As New List(Of VendaCarteiraEventoInfo)
            Dim vendaCarteiraEventoInfosEnvioBaixa As New List(Of VendaCarteiraEventoInfo)
            ' Next sequence number for the file being built; it is advanced after each file so
            ' files from one call get consecutive numbers.
            Dim numeroSequencial As Integer = 0
            Dim tipoProcessamento As String = ""
            ' True selects the single-file path over pending installments; False selects the
            ' multi-batch path over received installments and maintenance cases.
            Dim gerarNovoRemessa As Boolean
            Dim parcelasVendaCarteira As New VendaCarteiraReceberRecebida
            Dim vendaCarteiraReceberRecebidaInfos As New List(Of VendaCarteiraReceberRecebidaInfo)
            'Usado para Manutencao Parcial (feita atraves de Acerto no UAU)
            Dim listaParcelasCriadasParaManutencaoParcial As New List(Of ParcelasCriadasNaRenegociacaoInfo)
            Dim nomeBase As String = ""

            ' Cleared up front so a successful run hands back an empty message rather than
            ' whatever the caller passed in.
            mensagemRetorno = ""

            '0. VERIFICAÇÃO DE EXISTENCIA DE PARAMETRIZAÇÃO FIDC
            resultadoExecucao.Sucesso = True
            ' Loads the FIDC rows filtered by the contract id; later steps read Idvc_vcf from this
            ' object rather than codigoContrato.
            With VendaCarteiraFIDC
                .Where.Idvc_vcf.Value = codigoContrato
                .Query.Load()

                ' Each guard copies the accumulated message into mensagemRetorno before returning,
                ' because resultadoExecucao itself is not handed back to the caller.
                If VendaCarteiraFIDC.RowCount = 0 Then
                    resultadoExecucao.AddMensagem("O Contrato de venda de carteira, não possui nenhuma parametrização FIDC.")
                    resultadoExecucao.Sucesso = False
                    mensagemRetorno = resultadoExecucao.Mensagem
                    Return resultadoExecucao.Sucesso
                End If
            End With

            '1. CARREGAR DADOS DO CEDENTE DO FIDC (COMPARTILHAR COM O ARQUIVO E INCREMENTAR COM AS SEGUINTES INFORMAÇÕES)

            VendaCarteiraObra = ConsultarVendaCarteiraObraComPadraoCobranca(VendaCarteiraFIDC.Idvc_vcf)

            ' Assignor data is looked up with the company and collection pattern of the row
            ' returned for the work, so the work must have a collection pattern before the
            ' assignor can be found.
            If VendaCarteiraObra.RowCount > 0 Then
                rsCedente = ConsultarDadosCedenteRemessa(VendaCarteiraObra.Empresa_vco, VendaCarteiraObra.PadraoCobranca_vco)

                If rsCedente.RecordCount = 0 Then
                    resultadoExecucao.AddMensagem(String.Format("O padrão de cobrança {0}, não foi encontrato para a empresa {1}.", VendaCarteiraObra.PadraoCobranca_vco, VendaCarteiraObra.Empresa_vco))
                    resultadoExecucao.Sucesso = False
                    mensagemRetorno = resultadoExecucao.Mensagem
                    Return resultadoExecucao.Sucesso
                End If
            Else
                resultadoExecucao.AddMensagem("O Contrato de venda de carteira, não possui nenhum padrão de cobrança em nenhuma obra.")
                resultadoExecucao.Sucesso = False
                mensagemRetorno = resultadoExecucao.Mensagem
                Return resultadoExecucao.Sucesso
            End If


            '2.CARRREGAR DADOS DE COMPRADOR DA CARTEIRA

            rsComprador = ConsultarDadosCompradorCarteira(VendaCarteiraFIDC.Idvc_vcf)

            ' Buyer name and CPF are required later for every file and for the base file name, so
            ' an empty buyer result stops here.
            If rsComprador.RecordCount = 0 Then
                resultadoExecucao.AddMensagem(String.Format("Não foi encontrato nenhum comprador para a carteira {0}.", VendaCarteiraFIDC.Idvc_vcf))
                resultadoExecucao.Sucesso = False
                mensagemRetorno = resultadoExecucao.Mensagem
                Return resultadoExecucao.Sucesso
            End If

            '3.CARREGAR NUMERO DO ULTIMO E REMESSA ENVIADA OU SEQUENCIAL INICIAL

            contratoVendaCarteira.LoadByPrimaryKey(VendaCarteiraFIDC.Idvc_vcf)

            If contratoVendaCarteira.RowCount = 0 Then
                resultadoExecucao.AddMensagem("Não foi encontrato nenhum contrato de venda de carteira.")
                resultadoExecucao.Sucesso = False
                mensagemRetorno = resultadoExecucao.Mensagem
                Return resultadoExecucao.Sucesso
            End If

            ' Only a contract whose StatusContrato_vc equals 1 may produce remittances; any other
            ' value is rejected as not approved.
            If contratoVendaCarteira.StatusContrato_vc <> 1 Then
                resultadoExecucao.AddMensagem("O contrato de venda de carteira não está aprovado.")
                resultadoExecucao.Sucesso = False
                mensagemRetorno = resultadoExecucao.Mensagem
                Return resultadoExecucao.Sucesso
            End If


            ' Events are loaded newest first by generation date; the decision below only counts
            ' and filters them, so the ordering does not change the outcome.
            With eventoVendaCarteira
                .Where.Idvc_vce.Value = VendaCarteiraFIDC.Idvc_vcf
                .Query.AddOrderBy(VendaCarteiraEvento.ColumnNames.DataGeracao_vce, WhereParameter.Dir.DESC)
                .Query.Load()

                ' With no history the contract starts fresh as R, sequence 1, new remittance, and
                ' the history analysis is skipped through the label.
                If .RowCount = 0 Then
                    numeroSequencial = 1
                    tipoProcessamento = "R"
                    gerarNovoRemessa = True
                    GoTo Proximo
                End If

                'Montagem da remessa considerando que já tinha sido:
                'modificado o tipo de registro (baixa)
                'retorno de remessa da baixa (reprocessamento)
                'retorno de remessa da baixa foi baixada (remessa)
                '
                'Baixa -> Retorno Rem de Baixa -> retorno baixado  -> remessa --> ok (remessa e sequecial= 1)
                'Baixa -> Retorno Rem de Baixa                     -> remessa --> erro
                'Baixa -> Retorno Rem de Baixa -> retorno baixado  -> Baixa _> Retorno Rem de Baixa -> remessa --> ok (remessa e sequecial= 1)

                vendaCarteiraEventoInfos.AddRange(.GetToList(Of VendaCarteiraEventoInfo))

                If vendaCarteiraEventoInfos.Count > 0 Then

                    ' The history is split by TipoRegistro_vce; events of any other type fall into
                    ' neither list and only matter when both lists are empty.
                    vendaCarteiraEventoInfosRemessa.AddRange((From list As VendaCarteiraEventoInfo In vendaCarteiraEventoInfos
                                                              Where list.TipoRegistro_vce = "R" Select list))
                    vendaCarteiraEventoInfosEnvioBaixa.AddRange((From list As VendaCarteiraEventoInfo In vendaCarteiraEventoInfos
                                                                 Where list.TipoRegistro_vce = "B" Select list))

                    ' Any B event takes priority over R events. For example, if two B events were
                    ' generated today and one yesterday, the sequence becomes 2 + 1 = 3.
                    If vendaCarteiraEventoInfosEnvioBaixa.Count > 0 Then

                        ' Dates are compared as yyyyMMdd text, so only the calendar day counts and
                        ' the time of generation is ignored; the daily sequence therefore restarts
                        ' at 1 each day.
                        numeroSequencial = (From list As VendaCarteiraEventoInfo In vendaCarteiraEventoInfosEnvioBaixa
                                            Where list.DataGeracao_vce.ToString("yyyyMMdd") = DateTime.Today.ToString("yyyyMMdd") Select list).Count + 1

                        tipoProcessamento = "B"
                        gerarNovoRemessa = False

                    ElseIf vendaCarteiraEventoInfosRemessa.Count > 0 Then

                        ' An R history with no successfully processed return keeps resending R,
                        ' numbered after today's R events; once any R return is marked with this
                        ' exact status text, the flow switches to B with sequence 1.
                        If (From list As VendaCarteiraEventoInfo In vendaCarteiraEventoInfosRemessa
                            Where list.StatusProcessamento_vce = "Retorno processado com sucesso" Select list).Count = 0 Then
                            numeroSequencial = (From list As VendaCarteiraEventoInfo In vendaCarteiraEventoInfosRemessa
                                                Where list.DataGeracao_vce.ToString("yyyyMMdd") = DateTime.Today.ToString("yyyyMMdd") Select list).Count + 1

                            tipoProcessamento = "R"
                            gerarNovoRemessa = True
                        Else
                            numeroSequencial = 1
                            tipoProcessamento = "B"
                            gerarNovoRemessa = False
                        End If
                    Else
                        ' The history has events but none of type R or B, so it is treated like a
                        ' first remittance.
                        numeroSequencial = 1
                        tipoProcessamento = "R"
                        gerarNovoRemessa = True
                    End If
                End If
            End With

Proximo:
            ' If GetToList returned no rows, none of the branches above ran, and the defaults stay
            ' as empty type, sequence 0 and gerarNovoRemessa False.
            tipoRegistro = tipoProcessamento

            nomeBase = String.Empty
            ' Base name is the buyer CPF left-padded with zeros to 14 characters, then today as
            ' yyyyMMdd, then the type. For CPF "123" and type R this gives
            ' 00000000000123_yyyyMMdd_R.
            nomeBase = rsComprador.Fields("cpf_pes").Value.ToString().PadLeft(14, "0"c) & "_" &
                DateTime.Today.ToString("yyyyMMdd") & "_" & tipoProcessamento

            '4. CARREGAR PARCELAS A SER GERADO A REMESSA OU PARCELAS CRIADAS NO PROCESSO DE RENEGOCIACAO
            'ENVIAR ULTIMA REMESSA ENVIADO DO CEDENTE
            If resultadoExecucao.Sucesso Then

                If gerarNovoRemessa Then
                    ' The R path builds at most one file, from the query for installments awaiting
                    ' a new status.
                    parcelasVendaCarteira.loadDefaultView(MontarConsultaParcelasVendaCarteiraNovoStatus(VendaCarteiraFIDC.Idvc_vcf))

                    If parcelasVendaCarteira.RowCount > 0 Then
                        ' The last argument is Nothing because the partial-maintenance list is
                        ' only passed on the received-installments batch of the B path.
                        stringSQL = MontarArquivoRemessaCNAB444(VendaCarteiraFIDC,
                                                            rsCedente,
                                                            contratoVendaCarteira,
                                                            CType(rsComprador.Fields("Nome_pes").Value, String),
                                                            CStr(rsComprador.Fields("cpf_pes").Value),
                                                            numeroSequencial,
                                                            gerarNovoRemessa,
                                                            parcelasVendaCarteira,
                                                            Nothing)

                        resultado.Add(stringSQL)
                        ' Full name appends the sequence padded to three digits. Sequence 1 gives
                        ' …_R_001.rem under localPath; a fourth digit appears only past 999.
                        listaNomeArquivo.Add(Path.Combine(localPath, nomeBase & "_" & numeroSequencial.ToString.PadLeft(3, "0"c) & ".rem"))
                        numeroSequencial += 1
                    End If
                    ' The entity is released after each batch; the B path creates a new instance
                    ' before every further query.
                    parcelasVendaCarteira = Nothing
                    vendaCarteiraReceberRecebidaInfos.Clear()
                Else

                    ' The first B batch covers received installments and, like the R path, yields
                    ' at most one file.
                    parcelasVendaCarteira.loadDefaultView(MontarConsultaParcelasRecebidas(VendaCarteiraFIDC.Idvc_vcf))

                    If parcelasVendaCarteira.RowCount > 0 Then

                        ' Installments created by partial maintenance are loaded only when
                        ' received installments exist, and are passed alongside them to the
                        ' builder.
                        listaParcelasCriadasParaManutencaoParcial.AddRange(ConsultarListaParcelasManutencaoParcial(VendaCarteiraFIDC.Idvc_vcf))

                        stringSQL = MontarArquivoRemessaCNAB444(VendaCarteiraFIDC,
                                                           rsCedente,
                                                           contratoVendaCarteira,
                                                           CType(rsComprador.Fields("Nome_pes").Value, String),
                                                           CStr(rsComprador.Fields("cpf_pes").Value),
                                                           numeroSequencial,
                                                           gerarNovoRemessa,
                                                           parcelasVendaCarteira,
                                                           listaParcelasCriadasParaManutencaoParcial)

                        resultado.Add(stringSQL)
                        listaNomeArquivo.Add(Path.Combine(localPath, nomeBase & "_" & numeroSequencial.ToString.PadLeft(3, "0"c) & ".rem"))
                        numeroSequencial += 1
                    End If

                    parcelasVendaCarteira = Nothing
                    vendaCarteiraReceberRecebidaInfos.Clear()

                    ' Renegotiation maintenance is loaded into a fresh entity and split into one
                    ' file per sale, identified by company, work and sale number.
                    parcelasVendaCarteira = New VendaCarteiraReceberRecebida
                    parcelasVendaCarteira.loadDefaultView(MontarConsultaManutencaoRenegociacao(VendaCarteiraFIDC.Idvc_vcf))
                    If parcelasVendaCarteira.RowCount > 0 Then

                        ' The group key uses Key fields, so anonymous instances with equal values
                        ' compare equal and each sale appears once in the distinct list. Only the
                        ' three key fields are filled in each resulting info object.
                        vendaCarteiraReceberRecebidaInfos.AddRange(parcelasVendaCarteira.GetToList(Of VendaCarteiraReceberRecebidaInfo)().
                                           GroupBy(Function(x) New With {Key .Empresa_vcr = x.Empresa_vcr, Key .Obra_vcr = x.Obra_vcr, Key .NumVend_vcr = x.NumVend_vcr}).
                                           Select(Function(c) New VendaCarteiraReceberRecebidaInfo With {
                                                .Empresa_vcr = c.Key.Empresa_vcr,
                                                .Obra_vcr = c.Key.Obra_vcr,
                                                .NumVend_vcr = c.Key.NumVend_vcr
                                           }).ToList)

                        For Each item As VendaCarteiraReceberRecebidaInfo In vendaCarteiraReceberRecebidaInfos
                            ' The builder receives the whole entity, so restricting its default
                            ' view with this filter is what limits each file to one group's rows.
                            ' The work value is quoted as text while company and sale number are
                            ' inserted bare.
                            parcelasVendaCarteira.Filter = $" Empresa_vcr = {item.Empresa_vcr} AND Obra_vcr = '{item.Obra_vcr}' AND NumVend_vcr = {item.NumVend_vcr}"

                            stringSQL = MontarArquivoRemessaCNAB444(VendaCarteiraFIDC,
                                                            rsCedente,
                                                            contratoVendaCarteira,
                                                            CType(rsComprador.Fields("Nome_pes").Value, String),
                                                            CStr(rsComprador.Fields("cpf_pes").Value),
                                                            numeroSequencial,
                                                            gerarNovoRemessa,
                                                            parcelasVendaCarteira,
                                                            Nothing)

                            resultado.Add(stringSQL)
                            listaNomeArquivo.Add(Path.Combine(localPath, nomeBase & "_" & numeroSequencial.ToString.PadLeft(3, "0"c) & ".rem"))
                            numeroSequencial += 1

                            ' The filter is reset after each file so the next group's filter
                            ' starts from the full result set.
                            parcelasVendaCarteira.Filter = ""
                        Next
                    End If

                    parcelasVendaCarteira = Nothing
                    vendaCarteiraReceberRecebidaInfos.Clear()

                    parcelasVendaCarteira = New VendaCarteiraReceberRecebida
                    ' Rights-assignment maintenance is grouped by company, work and UsrCad_vcr
                    ' instead of by sale number, so one file is produced per distinct UsrCad_vcr
                    ' within each company and work.
                    parcelasVendaCarteira.loadDefaultView(MontarConsultaManutencaoCessaoDireito(VendaCarteiraFIDC.Idvc_vcf))
                    If parcelasVendaCarteira.RowCount > 0 Then

                        ' Only Empresa_vcr, Obra_vcr and UsrCad_vcr are carried into the distinct
                        ' list, since those are the only fields the filter below reads.
                        vendaCarteiraReceberRecebidaInfos.AddRange(parcelasVendaCarteira.GetToList(Of VendaCarteiraReceberRecebidaInfo)().
                                           GroupBy(Function(x) New With {Key .Empresa_vcr = x.Empresa_vcr, Key .Obra_vcr = x.Obra_vcr, Key .UsrCad_vcr = x.UsrCad_vcr}).
                                           Select(Function(c) New VendaCarteiraReceberRecebidaInfo With {
                                                .Empresa_vcr = c.Key.Empresa_vcr,
                                                .Obra_vcr = c.Key.Obra_vcr,
                                                .UsrCad_vcr = c.Key.UsrCad_vcr
                                           }).ToList)

                        For Each item As VendaCarteiraReceberRecebidaInfo In vendaCarteiraReceberRecebidaInfos
                            ' UsrCad_vcr is quoted as a text value in the filter expression, the
                            ' same way as the work.
                            parcelasVendaCarteira.Filter = $" Empresa_vcr = {item.Empresa_vcr} AND Obra_vcr = '{item.Obra_vcr}' AND UsrCad_vcr = '{item.UsrCad_vcr}'"

                            stringSQL = MontarArquivoRemessaCNAB444(VendaCarteiraFIDC,
                                                            rsCedente,
                                                            contratoVendaCarteira,
                                                            CType(rsComprador.Fields("Nome_pes").Value, String),
                                                            CStr(rsComprador.Fields("cpf_pes").Value),
                                                            numeroSequencial,
                                                            gerarNovoRemessa,
                                                            parcelasVendaCarteira,
                                                            Nothing)

                            resultado.Add(stringSQL)
                            listaNomeArquivo.Add(Path.Combine(localPath, nomeBase & "_" & numeroSequencial.ToString.PadLeft(3, "0"c) & ".rem"))
                            numeroSequencial += 1

                            parcelasVendaCarteira.Filter = ""
                        Next
                    End If

                    parcelasVendaCarteira = Nothing
                    vendaCarteiraReceberRecebidaInfos.Clear()

                    parcelasVendaCarteira = New VendaCarteiraReceberRecebida
                    ' Cancellation maintenance uses the same per-sale grouping and filtering as
                    ' the renegotiation batch.
                    parcelasVendaCarteira.loadDefaultView(MontarConsultaManutencaoDistrato(VendaCarteiraFIDC.Idvc_vcf))
                    If parcelasVendaCarteira.RowCount > 0 Then
                        ' Each sale in the cancellation result yields its own file, numbered after
                        ' all files built earlier in this call.
                        vendaCarteiraReceberRecebidaInfos.AddRange(parcelasVendaCarteira.GetToList(Of VendaCarteiraReceberRecebidaInfo)().
                                           GroupBy(Function(x) New With {Key .Empresa_vcr = x.Empresa_vcr, Key .Obra_vcr = x.Obra_vcr, Key .NumVend_vcr = x.NumVend_vcr}).
                                           Select(Function(c) New VendaCarteiraReceberRecebidaInfo With {
                                                .Empresa_vcr = c.Key.Empresa_vcr,
                                                .Obra_vcr = c.Key.Obra_vcr,
                                                .NumVend_vcr = c.Key.NumVend_vcr
                                           }).ToList)

                        For Each item As VendaCarteiraReceberRecebidaInfo In vendaCarteiraReceberRecebidaInfos
                            parcelasVendaCarteira.Filter = $" Empresa_vcr = {item.Empresa_vcr} AND Obra_vcr = '{item.Obra_vcr}' AND NumVend_vcr = {item.NumVend_vcr}"

                            stringSQL = MontarArquivoRemessaCNAB444(VendaCarteiraFIDC,
                                                   rsCedente,
                                                   contratoVendaCarteira,
                                               CType(rsComprador.Fields("Nome_pes").Value, String),
                                               CStr(rsComprador.Fields("cpf_pes").Value),
                                                   numeroSequencial,
                                                   gerarNovoRemessa,
                                                   parcelasVendaCarteira,
                                                   Nothing)

                            resultado.Add(stringSQL)
                            listaNomeArquivo.Add(Path.Combine(localPath, nomeBase & "_" & numeroSequencial.ToString.PadLeft(3, "0"c) & ".rem"))
                            numeroSequencial += 1

                            parcelasVendaCarteira.Filter = ""
                        Next
                    End If

                    parcelasVendaCarteira = Nothing
                    vendaCarteiraReceberRecebidaInfos.Clear()

                End If

                ' The count includes any entries the caller already had in resultado, so an empty
                ' run reports failure only when the list as a whole is empty.
                If resultado.Count = 0 Then
                    mensagemRetorno = "Não existem parcelas pendentes para envio de remessa no contrato."
                    resultadoExecucao.Sucesso = False
                    Return resultadoExecucao.Sucesso
                End If
            End If

            ' Every earlier exit returns False, so reaching this point means at least one
            ' remittance is in resultado.
            Return resultadoExecucao.Sucesso

        Catch ex As Exception
            ' The bare Throw passes the original exception and its stack trace to the caller
            ' unchanged; no message is set on this path.
            Throw
        End Try
    End Function

End Class
