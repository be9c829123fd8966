' Builds an audit list of R4010 or R4020 REINF events for one company and reference month. It
' first works out a payment deadline from the configured last sending day in the month after the
' reference month, falling back to that month's last day, and adjusts it with the due-date helper.
' It then loads the company and its branches, runs the event query chosen by the event code, and
' copies each recordset row into an EventoAuditoriaR4010R4020. Each entry is flagged as late or on
' time by comparing its send date (or the current time when unsent) with the deadline.
Imports System.Data.Odbc
Imports System.Web.Script.Serialization
Imports UAU.NotasFiscais.Retencoes
Imports Talledex.UAU.Fiscal.EFDREINF.Tabelas
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports UAU.Api.Client.Core
Imports Newtonsoft.Json
Imports System.Math
Imports System.Data.OleDb
Imports Talledex.UAU.Fiscal.EFDREINF.Generico

Namespace EFDREINF.Servicos

    Partial Public Class ServicoEventos

        ''' <summary>
        ''' Passing "R4010" runs the R4010 query, and any other value runs the R4020 query. An empty
        ''' recordset gives an empty list, not Nothing.
        ''' </summary>
        Public Function BuscarEventosAuditoriaR4010R4020(dadosBase As Eventos.Base.DadosBaseEvento, evento As String) As List(Of EventoAuditoriaR4010R4020)
            'variáveis de objeto.
            Dim eventosREINF As New List(Of EventoAuditoriaR4010R4020)
            Dim gerEvento As New Gerenciadoras.GerEventosEFDReinf
            Dim gerConsultaEventosREINF As New Gerenciadoras.GerConsultasEventos
            'varáveis de tabelas.
            Dim tblEventos As New UAUADODB.Recordset
            Dim tblEmpresaFiliais As New UAUADODB.Recordset
            'variáveis padrão
            Dim fechamento = ExisteFechamentoAtivo(dadosBase.CodigoEmpresa, dadosBase.DataReferencia)
            Dim retorno As Boolean = True
            Dim mensagemErro As String = String.Empty
            ' A value of zero or less means no sending day is set, so dtDataLimitePagamento keeps
            ' its Now value until the adjustment below.
            Dim dtEnvioCorte As Short = BuscaUltimoDiaEnvioReinf()
            Dim dtDataAtual As Date = Date.Now
            Dim dtDataLimitePagamento As Date = Now
            Dim gerTipoVenc As New UAU.Comp.GerTipoVencimento
            Try
                If dtEnvioCorte > 0 Then
                    ' This builds a "day/MM/yyyy" string and converts it implicitly to Date using
                    ' the current culture. With a cutoff of 20, the deadline is day 20 of the
                    ' month after the reference month. AddMonths(1) carries a December reference
                    ' into January of the next year. A day that the month lacks, such as 31 in a
                    ' 30-day month, throws and falls into the Catch.
                    dtDataLimitePagamento = dtEnvioCorte & "/" & dadosBase.DataReferencia.AddMonths(1).ToString("MM/yyyy")

                End If
            Catch ex As Exception
                ' The fallback deadline is the last day of the month after the reference month.
                dtDataLimitePagamento = UAU.Comp.MetodosGerais.RetornaInicioFimMes(UAU.Comp.Enumeradores.TipoDataRetorno.FinalMes, dadosBase.DataReferencia.AddMonths(1))
            End Try

            ' Every path goes through this adjustment: the configured day, the fallback and the
            ' Now default.
            dtDataLimitePagamento = gerTipoVenc.RetornaDataUtil(dtDataLimitePagamento, 0, 0, "", 1)

            Try
                ' The progress message is cleared with an empty string once the rows are read. On
                ' an exception it is not cleared, because the Catch only rethrows.
                NotificacaoEFDReinf.onExecutarAcao("Buscando o Evento R4010... ")

                'busca eventos sem a filial.
                tblEmpresaFiliais = gerConsultaEventosREINF.ConsultarEmpresaseFiliais(dadosBase.CodigoEmpresa, dadosBase.CodigoConfiguracaoSPED)
                ' This runs before the event query and receives the same dadosBase object that the
                ' query is given next.
                gerEvento.retornaEmpresaFiliaisGrupo(dadosBase, tblEmpresaFiliais)

                If evento = "R4010" Then
                    ' The two names are passed as text to the manager, which uses them as
                    ' temporary tables in its query.
                    tblEventos = gerEvento.ConsultarEventoREINFR4010(dadosBase, "#NFpagamento", "#ProcessosImpostos")
                Else
                    tblEventos = gerEvento.ConsultarEventoREINFR4020(dadosBase, "#NFpagamento", "#ProcessosImpostos")
                End If


                ' With no rows, the loop is skipped and the empty list is returned.
                If tblEventos.EOF = False Then
                    While tblEventos.EOF = False
                        Dim evReinfAuditoria As New EventoAuditoriaR4010R4020
                        With evReinfAuditoria
                            .EmpresaMatriz = dadosBase.CodigoEmpresa
                            ' Null columns become Nothing for codes, String.Empty for text and 0
                            ' for amounts, so callers see no DBNull. IIf evaluates both branches,
                            ' which is harmless here because reading a DBNull Value does not
                            ' throw.
                            .Empresa = IIf(IsDBNull(tblEventos.Fields("Empresa_nfe").Value), Nothing, tblEventos.Fields("Empresa_nfe").Value)
                            .Obra = IIf(IsDBNull(tblEventos.Fields("Obra_nfe").Value), String.Empty, tblEventos.Fields("Obra_nfe").Value)
                            .Estabelecimento = IIf(IsDBNull(tblEventos.Fields("nrInscEstab").Value), String.Empty, tblEventos.Fields("nrInscEstab").Value)
                            .CNPJSCP = IIf(IsDBNull(tblEventos.Fields("nrInscSCP").Value), String.Empty, tblEventos.Fields("nrInscSCP").Value.ToString)
                            .Fornecedor = IIf(IsDBNull(tblEventos.Fields("fornecedor").Value), Nothing, tblEventos.Fields("fornecedor").Value)
                            .NomeFornecedor = IIf(IsDBNull(tblEventos.Fields("nomeFornecedor").Value), String.Empty, tblEventos.Fields("nomeFornecedor").Value)
                            .CNPJFornecedor = IIf(IsDBNull(tblEventos.Fields("cnpjFornecedor").Value), String.Empty, tblEventos.Fields("cnpjFornecedor").Value)
                            .Processo = IIf(IsDBNull(tblEventos.Fields("Processo").Value), Nothing, tblEventos.Fields("Processo").Value)
                            .StatusProcessoPrincipal = IIf(IsDBNull(tblEventos.Fields("StatusProc").Value), String.Empty, tblEventos.Fields("StatusProc").Value)
                            'ImpostosRetidos
                            .ValorPagamentoIR = tblEventos.Fields("ValorPagamentoIR").Value
                            .ValorPagamentoPCC = tblEventos.Fields("ValorPagamentoPCC").Value
                            If IsDBNull(tblEventos.Fields("DataPagamento").Value) = False Then
                                ' The payment date is kept as text holding only month and year. It
                                ' is parsed from its string form, so the result depends on the
                                ' current culture.
                                .DtPagamento = Date.Parse(CStr(tblEventos.Fields("DataPagamento").Value)).ToString("MM/yyyy")
                            End If
                            .NumEvento = IIf(IsDBNull(tblEventos.Fields("NumEvento_evtrnf").Value), Nothing, tblEventos.Fields("NumEvento_evtrnf").Value)
                            .Recibo = IIf(IsDBNull(tblEventos.Fields("ReciboEntrega_evtr").Value), String.Empty, tblEventos.Fields("ReciboEntrega_evtr").Value)
                            .Situacao = IIf(IsDBNull(tblEventos.Fields("Situacao").Value), String.Empty, tblEventos.Fields("Situacao").Value)
                            If IsDBNull(tblEventos.Fields("DataEnvio").Value) = False Then
                                ' The send date keeps the time down to seconds, unlike the
                                ' day-only emission and entry dates below.
                                .DtEnvio = Date.Parse(CStr(tblEventos.Fields("DataEnvio").Value)).ToString("dd/MM/yyyy HH:mm:ss")
                            End If
                            .ValorDocumento = IIf(IsDBNull(tblEventos.Fields("vlrDocumento").Value), 0, tblEventos.Fields("vlrDocumento").Value)
                            .NumDocumento = IIf(IsDBNull(tblEventos.Fields("numDocto").Value), String.Empty, tblEventos.Fields("numDocto").Value)
                            .Especie = IIf(IsDBNull(tblEventos.Fields("especieNF").Value), String.Empty, tblEventos.Fields("especieNF").Value)
                            .Serie = tblEventos.Fields("serie").Value
                            .StatusNF = IIf(IsDBNull(tblEventos.Fields("StatusNF").Value), String.Empty, tblEventos.Fields("StatusNF").Value)
                            .NaturezaRendimento = tblEventos.Fields("NatRend").Value
                            .DescrNaturezaRendimento = tblEventos.Fields("Descr_tnrr").Value
                            If IsDBNull(tblEventos.Fields("dtEmissaoNF").Value) = False Then
                                .DtEmissao = Date.Parse(CStr(tblEventos.Fields("dtEmissaoNF").Value)).ToString("dd/MM/yyyy")
                            End If

                            If IsDBNull(tblEventos.Fields("dtEntradaNF").Value) = False Then
                                .DtEntrada = Date.Parse(CStr(tblEventos.Fields("dtEntradaNF").Value)).ToString("dd/MM/yyyy")
                            End If
                            'Processos do Impostos..
                            'IRRF
                            .StatusProcessoIR = IIf(IsDBNull(tblEventos.Fields("StatusIRRF").Value), String.Empty, tblEventos.Fields("StatusIRRF").Value)
                            ' The document value, process value and difference for each tax are
                            ' read as computed by the query. This method does not recompute the
                            ' difference.
                            .ValorBaseIR = IIf(IsDBNull(tblEventos.Fields("ValBaseIRRF").Value), 0, tblEventos.Fields("ValBaseIRRF").Value)
                            .ValorIRDoc = IIf(IsDBNull(tblEventos.Fields("ValIRRFDoc").Value), 0, tblEventos.Fields("ValIRRFDoc").Value)
                            .ValorIRProcesso = IIf(IsDBNull(tblEventos.Fields("ValIRRFProc").Value), 0, tblEventos.Fields("ValIRRFProc").Value)
                            .DifDocxProcessoIR = IIf(IsDBNull(tblEventos.Fields("ValDifIRRF").Value), 0, tblEventos.Fields("ValDifIRRF").Value)
                            'PIS
                            .StatusProcessoPIS = IIf(IsDBNull(tblEventos.Fields("StatusPIS").Value), String.Empty, tblEventos.Fields("StatusPIS").Value)
                            .ValorBasePIS = IIf(IsDBNull(tblEventos.Fields("ValBasePIS").Value), 0, tblEventos.Fields("ValBasePIS").Value)
                            .ValorPISDoc = IIf(IsDBNull(tblEventos.Fields("ValPISDoc").Value), 0, tblEventos.Fields("ValPISDoc").Value)
                            .ValorPISProcesso = IIf(IsDBNull(tblEventos.Fields("ValPISProc").Value), 0, tblEventos.Fields("ValPISProc").Value)
                            .DifDocxProcessoPIS = IIf(IsDBNull(tblEventos.Fields("ValDifPIS").Value), 0, tblEventos.Fields("ValDifPIS").Value)
                            'COFINS
                            .StatusProcessoCOFINS = IIf(IsDBNull(tblEventos.Fields("StatusCOFINS").Value), String.Empty, tblEventos.Fields("StatusCOFINS").Value)
                            .ValorBaseCOFINS = IIf(IsDBNull(tblEventos.Fields("ValBaseCOFINS").Value), 0, tblEventos.Fields("ValBaseCOFINS").Value)
                            .ValorCOFINSDoc = IIf(IsDBNull(tblEventos.Fields("ValCOFINSDoc").Value), 0, tblEventos.Fields("ValCOFINSDoc").Value)
                            .ValorCOFINSProcesso = IIf(IsDBNull(tblEventos.Fields("ValCOFINSProc").Value), 0, tblEventos.Fields("ValCOFINSProc").Value)
                            .DifDocxProcessoCOFINS = IIf(IsDBNull(tblEventos.Fields("ValDifCOFINS").Value), 0, tblEventos.Fields("ValDifCOFINS").Value)
                            'CSLL
                            .StatusProcessoCSLL = IIf(IsDBNull(tblEventos.Fields("StatusCSLL").Value), String.Empty, tblEventos.Fields("StatusCSLL").Value)
                            .ValorBaseCSLL = IIf(IsDBNull(tblEventos.Fields("ValBaseCSLL").Value), 0, tblEventos.Fields("ValBaseCSLL").Value)
                            .ValorCSLLDoc = IIf(IsDBNull(tblEventos.Fields("ValCSLLDoc").Value), 0, tblEventos.Fields("ValCSLLDoc").Value)
                            .ValorCSLLProcesso = IIf(IsDBNull(tblEventos.Fields("ValCSLLProc").Value), 0, tblEventos.Fields("ValCSLLProc").Value)
                            .DifDocxProcessoCSLL = IIf(IsDBNull(tblEventos.Fields("ValDifCSLL").Value), 0, tblEventos.Fields("ValDifCSLL").Value)
                            'Agregado
                            .ValorBaseAgregado = IIf(IsDBNull(tblEventos.Fields("BaseAgregado").Value), 0, tblEventos.Fields("BaseAgregado").Value)
                            .ValorAgregadoDoc = IIf(IsDBNull(tblEventos.Fields("ValAgregadoDoc").Value), 0, tblEventos.Fields("ValAgregadoDoc").Value)
                            .ValorAgregadoProcesso = IIf(IsDBNull(tblEventos.Fields("ValAgregadoProc").Value), 0, tblEventos.Fields("ValAgregadoProc").Value)
                            .DifDocxProcessoAgregado = IIf(IsDBNull(tblEventos.Fields("ValDifAgregado").Value), 0, tblEventos.Fields("ValDifAgregado").Value)

                            'atrela a flag de NF extemporanea...
                            If (IsDBNull(tblEventos.Fields("DataEnvio").Value)) = True Then
                                ' These fixed-width "yyyy/MM/dd" strings compare lexically in
                                ' calendar order, because year is compared first, then month, then
                                ' day. A row not yet sent is late only if today is strictly after
                                ' the deadline day. The deadline day itself counts as on time.
                                If Now.ToString("yyyy/MM/dd") > dtDataLimitePagamento.ToString("yyyy/MM/dd") Then
                                    .NFExtemporanea = "1 - Sim"
                                Else
                                    .NFExtemporanea = "0 - Não"
                                End If
                            Else
                                ' A sent row is judged by its own send date instead of today. For
                                ' example, a send on day 21 against a deadline on day 20 of the
                                ' same month gives "1 - Sim", while a send on day 20 gives "0 -
                                ' Não".
                                Dim dataEnvio = System.Convert.ToDateTime(tblEventos.Fields("DataEnvio").Value.ToString)
                                If dataEnvio.ToString("yyyy/MM/dd") > dtDataLimitePagamento.ToString("yyyy/MM/dd") Then
                                    .NFExtemporanea = "1 - Sim"
                                Else
                                    .NFExtemporanea = "0 - Não"
                                End If
                            End If

                        End With
                        ' Each row adds exactly one entry, in the order the recordset returns
                        ' them, and the row is appended before the cursor advances.
                        eventosREINF.Add(evReinfAuditoria)
                        tblEventos.MoveNext()
                    End While
                End If

                'apresenta msg final.
                NotificacaoEFDReinf.onExecutarAcao("")

                ' The list is returned only after the whole recordset has been read.
                Return eventosREINF
            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its stack trace intact. No partial
                ' list is returned on failure.
                Throw
            End Try


        End Function

    End Class


End Namespace
