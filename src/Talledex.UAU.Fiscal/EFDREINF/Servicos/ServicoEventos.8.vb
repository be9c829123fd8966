' Builds the audit list of R2020 records for one company and reference month. It first works out a
' due date: the day set in ConfigGerais (read by BuscaUltimoDiaEnvioReinf) in the month after the
' reference month, moved by GerTipoVencimento.RetornaDataUtil. It then asks GerConsultasEventos
' for the company's companies and branches and passes them to GerEventosEFDReinf to build a group
' string. That string filters the R2020 query. Each returned row becomes an
' EventoAuditoriaR2010R2020 whose deadline flags are judged against the due date.
#Region "Imports"
Imports System.Xml.Serialization
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Notificacao
Imports System.Text
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base.EFDREINF
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports UAU.Api.Types
Imports Talledex.UAU.Fiscal.EFDREINF.Serializadoras
Imports UAUADODB
Imports System.Security.Cryptography.X509Certificates
Imports Talledex.UAU.Fiscal.EFDREINF.Excecoes
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports System.Web.Configuration
Imports Servicos = Talledex.UAU.Fiscal.EFDREINF.Servicos
Imports System.Web.HttpApplicationState
#End Region

Namespace EFDREINF.Servicos

    Partial Public Class ServicoEventos
#Region "Variáveis"
#End Region

#Region "Consultas Auditoria"

#Region "R2010 R2020"

#Region "Buscar NFs - Eventos"

        ''' <summary>
        ''' Returns an empty list when the query has no rows. Otherwise it returns one item per row,
        ''' in query order. Any failure during the query or the mapping is rethrown to the caller.
        ''' </summary>
        Public Function BuscarEventosAuditoriaR2020(dadosBase As DadosBaseEvento) As List(Of EventoAuditoriaR2010R2020)

            Dim oLstEvento As New List(Of EventoAuditoriaR2010R2020)
            Dim gerEventos As New GerEventosEFDReinf
            Dim GerConsultas As New GerConsultasEventos
            Dim empFilialGrupo As String
            Dim oRs As New Recordset
            Dim oRsObras As New Recordset

            ' Kept as Object and later combined with Booleans in the UltimoDiaEnvio test, so its
            ' value is converted at run time there.
            Dim estaNoPrazo As Object = Me.ExisteFechamentoAtivo(dadosBase.CodigoEmpresa, dadosBase.DataReferencia)
            ' A result of 0 means the setting is absent or zero, and the due date then starts from
            ' Now.
            Dim diaLimiteEnviReinf As Int16 = Me.BuscaUltimoDiaEnvioReinf()
            Dim dataAtual As Date = Date.Now

            Dim vencimentoTratamento As Date = Now
            Dim oTipoVenc As New Comp.GerTipoVencimento

            Try

                ' With a configured day of 20, this builds "20/" followed by the following month
                ' as MM/yyyy. The string is then converted implicitly to Date.
                If diaLimiteEnviReinf > 0 Then
                    vencimentoTratamento = diaLimiteEnviReinf & "/" & dadosBase.DataReferencia.AddMonths(1).ToString("MM/yyyy")
                End If

            Catch ex As Exception
                ' Reached when that string is not a valid date, for example day 31 in a 30-day
                ' month. The first day of the following month is used instead.
                vencimentoTratamento = Comp.MetodosGerais.RetornaInicioFimMes(Comp.Enumeradores.TipoDataRetorno.InicioMes, dadosBase.DataReferencia.AddMonths(1))
            End Try

            ' Every path, including the Now default, passes through this business-day adjustment
            ' before any comparison.
            vencimentoTratamento = oTipoVenc.RetornaDataUtil(vencimentoTratamento, 0, 0, "", 1)

            Try
                Me.NotificacaoEFDReinf.onExecutarAcao("Buscando o Evento R2020... ")

                ' The companies and branches returned here are only used to build the group filter
                ' for the event query.
                oRsObras = GerConsultas.ConsultarEmpresaseFiliais(dadosBase.CodigoEmpresa, dadosBase.CodigoConfiguracaoSPED)

                empFilialGrupo = gerEventos.retornaEmpresaFiliaisGrupo(dadosBase, oRsObras)

                oRs = gerEventos.ConsultarEventoREINFR2020(dadosBase, empFilialGrupo)

                If oRs.EOF = False Then

                    diaLimiteEnviReinf = Me.BuscaUltimoDiaEnvioReinf()

                    Do While oRs.EOF = False

                        Dim EventoLista As New EventoAuditoriaR2010R2020

                        With EventoLista
                            .empresaEscr = dadosBase.CodigoEmpresa
                            .Obra = IIf(IsDBNull(oRs.Fields("Obra_nf").Value), "", oRs.Fields("Obra_nf").Value.ToString())
                            .Estabelecimento = IIf(IsDBNull(oRs.Fields("nrInscEstab").Value), "", oRs.Fields("nrInscEstab").Value)
                            .CNO = IIf(IsDBNull(oRs.Fields("CEI_obr").Value), "", oRs.Fields("CEI_obr").Value)
                            ' Processo, like the other fields set under Not IsDBNull, keeps its
                            ' default value when the column is null.
                            If Not IsDBNull(oRs.Fields("Venda").Value) Then
                                .Processo = oRs.Fields("Venda").Value
                            End If

                            '2020
                            .ValINSSProc = IIf(IsDBNull(oRs.Fields("vlrINSSVenda").Value), "", oRs.Fields("vlrINSSVenda").Value)
                            .DifDocProc = IIf(IsDBNull(oRs.Fields("vlrDifINSS").Value), "", oRs.Fields("vlrDifINSS").Value)
                            .ValINSSDoc = IIf(IsDBNull(oRs.Fields("vlrINSSDoc").Value), "", oRs.Fields("vlrINSSDoc").Value)
                            .ValINSSREINF = IIf(IsDBNull(oRs.Fields("vlrINSSReinf").Value), "", oRs.Fields("vlrINSSReinf").Value)
                            .AliqINSS = IIf(IsDBNull(oRs.Fields("aliquotaINSS").Value), "", oRs.Fields("aliquotaINSS").Value)
                            .DesFolha = IIf(IsDBNull(oRs.Fields("DesoneracaoFolha").Value), "", oRs.Fields("DesoneracaoFolha").Value)
                            .ValDoc = IIf(IsDBNull(oRs.Fields("vlrDocumento").Value), "", oRs.Fields("vlrDocumento").Value)
                            '\2020

                            .NumDoc = IIf(IsDBNull(oRs.Fields("numDocto").Value), "", oRs.Fields("numDocto").Value.ToString())
                            .Especie = IIf(IsDBNull(oRs.Fields("especieNF").Value), "", oRs.Fields("especieNF").Value)

                            ' The flag is 1 only for records not yet sent, and only when either
                            ' the current moment, time included, is past the due date or the
                            ' closing check passed. Sent records always get 0.
                            If (IsDBNull(oRs.Fields("DataEnvio").Value) And Now > vencimentoTratamento) Or (IsDBNull(oRs.Fields("DataEnvio").Value) And estaNoPrazo) Then
                                .UltimoDiaEnvio = 1
                            Else
                                .UltimoDiaEnvio = 0
                            End If

                            ' Date.Parse follows the current culture, so the stored value must be
                            ' readable in that culture. The result is reformatted as text.
                            If Not IsDBNull(oRs.Fields("DataEnvio").Value) Then .DataEnvio = Date.Parse(oRs.Fields("DataEnvio").Value).ToString("dd/MM/yyyy HH:mm:ss")
                            If Not IsDBNull(oRs.Fields("dtEmissaoNF").Value) Then .DtEmissao = Date.Parse(oRs.Fields("dtEmissaoNF").Value).ToString("dd/MM/yyyy")
                            If Not IsDBNull(oRs.Fields("dtSaidaNF").Value) Then .DtEntrada = Date.Parse(oRs.Fields("dtSaidaNF").Value).ToString("dd/MM/yyyy")
                            If Not IsDBNull(oRs.Fields("cliente").Value) Then .Fornecedor = oRs.Fields("cliente").Value
                            .NomeFornecedor = IIf(IsDBNull(oRs.Fields("nomeCliente").Value), "", oRs.Fields("nomeCliente").Value)
                            .CNPJFornecedor = IIf(IsDBNull(oRs.Fields("cnpjCliente").Value), "", oRs.Fields("cnpjCliente").Value)
                            .CodServicoREINF = IIf(IsDBNull(oRs.Fields("tpServico").Value), "", oRs.Fields("tpServico").Value)
                            .ServicoREINF = IIf(IsDBNull(oRs.Fields("servicoREINF").Value), "", oRs.Fields("servicoREINF").Value)

                            If Not IsDBNull(oRs.Fields("NumEvento_evtrnf").Value) Then
                                .NumEvento = oRs.Fields("NumEvento_evtrnf").Value
                            End If

                            .Recibo = IIf(IsDBNull(oRs.Fields("ReciboEntrega_evtr").Value), "", oRs.Fields("ReciboEntrega_evtr").Value)

                            ' Unsent records compare today with the due date, and sent records
                            ' compare their send date. Both sides are formatted as year/month/day,
                            ' so the text comparison follows date order and ignores the time. For
                            ' example, with day 20 as the due day, a record sent on the 21st is "1
                            ' - Sim" and one sent on the 20th is "0 - Não".
                            If IsDBNull(oRs.Fields("DataEnvio").Value) Then
                                If Now.ToString("yyyy/MM/dd") > vencimentoTratamento.ToString("yyyy/MM/dd") Then
                                    .NFExtemporanea = "1 - Sim"
                                Else
                                    .NFExtemporanea = "0 - Não"
                                End If
                            Else
                                Dim dataComparar As Date = Convert.ToDateTime(oRs.Fields("DataEnvio").Value.ToString())

                                If dataComparar.ToString("yyyy/MM/dd") > vencimentoTratamento.ToString("yyyy/MM/dd") Then
                                    .NFExtemporanea = "1 - Sim"
                                Else
                                    .NFExtemporanea = "0 - Não"
                                End If

                            End If

                            .Situacao = IIf(IsDBNull(oRs.Fields("Situacao").Value), "", oRs.Fields("Situacao").Value)

                            If Not IsDBNull(oRs.Fields("Empresa_nf").Value) Then .Empresa = oRs.Fields("Empresa_nf").Value

                        End With
                        ' A new item is created per row, so the list never shares instances
                        ' between rows.
                        oLstEvento.Add(EventoLista)

                        oRs.MoveNext()
                    Loop

                End If

                ' The progress message is cleared only on success. When an exception is rethrown
                ' below, the earlier "Buscando" message stays.
                Me.NotificacaoEFDReinf.onExecutarAcao("")
                Return oLstEvento

            Catch ex As Exception
                Throw

            End Try

        End Function


#End Region

#End Region

#End Region

#Region "Métodos privados"

        ''' <summary>
        ''' Reads the WDiaLimiteEFDReinf setting from ConfigGerais. COALESCE turns a null value into
        ''' 0, and a missing row also yields 0. The recordset is kept in the shared result field, so
        ''' each call overwrites what earlier callers left there. Convert.ToInt16 throws if the
        ''' stored value is not numeric or is outside the Int16 range. Any such error is rethrown
        ''' unchanged.
        ''' </summary>
        Private Function BuscaUltimoDiaEnvioReinf() As Int16

            Dim oRs As New Recordset
            Dim sql As New Text.StringBuilder

            Try

                sql.AppendLine("select COALESCE(Valor_cfg, 0) AS Valor_cfg ")
                sql.AppendLine("from ConfigGerais ")
                sql.AppendLine("Where Configuracao_cfg = 'WDiaLimiteEFDReinf'")

                Me.result = oEventoReinf.LoadSqlRecordset(sql.ToString(), Nothing, CommandTypeEnum.adCmdText)

                If result.EOF = False Then
                    Return Convert.ToInt16(result.Fields("Valor_cfg").Value)
                Else
                    Return 0
                End If

            Catch ex As Exception
                Throw

            End Try

        End Function

#End Region


    End Class

End Namespace
