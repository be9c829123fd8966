' Decides, for a company and month, whether an EFD-Reinf period closing is in effect. It compares
' the latest closing events (R2099, R4099) and R2098 events returned by GerMonitorEventosReinf,
' and uses the lot send status or the fechRet flag in the event XML to settle some cases. It also
' loads the latest sent R1000 and updates an event's situation. Each check fills one
' DadosBaseEvento and reuses it across queries, changing only CodigoEvento, so each query uses
' whatever code was assigned last. The numeric second argument to ConsultaUltimoEventoCadastrado
' varies between calls and selects which record comes back.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal.EFDREINF.Enumeradores
Imports Talledex.UAU.Fiscal.EFDREINF.Eventos.Base
Imports Talledex.UAU.Fiscal.EFDREINF.Gerenciadoras
Imports Talledex.UAU.Repositorio

Namespace EFDREINF.Servicos
    Partial Public Class ServicoEventos

#Region "Metodos Evento processamento ultimo fechamento"

        Public Function ExisteFechamentoAtivo(codigoEmpresa As Integer, dataInicioMes As Date) As Boolean
            Dim monitorEventos As New GerMonitorEventosReinf()
            Dim eventoR2099, eventoR2098 As EventoREINF
            Dim loteEvento As New LoteEventoREINF
            Dim dadosEvento As New DadosBaseEvento()
            dadosEvento.CodigoEmpresa = codigoEmpresa
            dadosEvento.CodigoEvento = "R2099"
            dadosEvento.DataInicioMes = dataInicioMes

            Try
                ' R2098 is queried before the R2099 emptiness check, so both queries run even when
                ' R2099 is absent.
                eventoR2099 = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 3, -1)
                dadosEvento.CodigoEvento = "R2098"
                eventoR2098 = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 1, -1)
                If eventoR2099.DefaultView.EOF Then
                    Return False
                End If
                ' The closing stands when no R2098 is newer. For example, an R2099 registered on
                ' the 10th and an R2098 on the 5th gives True, and equal timestamps also give
                ' True.
                If eventoR2098.DefaultView.EOF OrElse eventoR2099.GetInfoData.DataCadastro_evtr >= eventoR2098.GetInfoData.DataCadastro_evtr Then
                    Return True
                End If

                ' An R2098 newer than the R2099 still leaves the closing active when its lot has
                ' StatusEnvio_loevtr = 1. Any other status gives False.
                loteEvento.LoadByPrimaryKey(eventoR2098.GetInfoData.NumLote_evtr)
                If loteEvento.GetInfoData.StatusEnvio_loevtr = 1 Then
                    Return True
                End If
                Return False
            Catch ex As Exception
                ' Rethrow keeps the original stack trace. Nothing is cleaned up or translated
                ' here.
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Verifica se tem fechamento Ativo
        ''' </summary>
        Public Function ExisteFechamentoAtivoR4099(codigoEmpresa As Integer, dataInicioMes As Date, Optional validarLoteReabertura As Boolean = True, Optional somenteAprovado As Boolean = False) As Boolean
            Dim monitorEventos As New GerMonitorEventosReinf()
            Dim eventoR4099, eventoR2098, eventoRAux As EventoREINF
            Dim loteEvento As New LoteEventoREINF
            Dim dadosEvento As New DadosBaseEvento()
            dadosEvento.CodigoEmpresa = codigoEmpresa
            dadosEvento.CodigoEvento = EnEventoREINF.R4099.ToString
            dadosEvento.DataInicioMes = dataInicioMes

            Try

                ' With somenteAprovado True, both XML checks are skipped and only the mode-3
                ' lookup below decides the result.
                If Not somenteAprovado Then
                    If validarLoteReabertura Then
                        eventoR4099 = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 1, -1)

                        If Not eventoR4099.DefaultView.EOF Then
                            ' A latest event whose XML carries fechRet 1 counts as active only
                            ' when its lot status is 1. Otherwise the code falls through to the
                            ' next check.
                            If eventoR4099.GetInfoData.XMLEvento_evtr.Contains("<fechRet>1</fechRet>") Then
                                loteEvento.LoadByPrimaryKey(eventoR4099.GetInfoData.NumLote_evtr)
                                If loteEvento.GetInfoData.StatusEnvio_loevtr = 1 Then
                                    Return True
                                End If
                            End If
                        End If
                    End If

                    ' The same mode-1 query is repeated, and an XML with fechRet 0 returns True
                    ' whatever the lot status.
                    eventoR4099 = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 1, -1)

                    If Not eventoR4099.DefaultView.EOF Then
                        If eventoR4099.GetInfoData.XMLEvento_evtr.Contains("<fechRet>0</fechRet>") Then
                            Return True
                        End If
                    End If
                End If

                ' dadosEvento.CodigoEvento is still R4099 here, so this variable holds an R4099
                ' record fetched with mode 3.
                eventoR2098 = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 3, -1)
                If Not eventoR2098.DefaultView.EOF Then

                    ' A mode-3 record exists, so the result now depends on the latest mode-1
                    ' record. If there is none, the result is True.
                    eventoRAux = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 1, -1)
                    If eventoRAux.DefaultView.EOF Then
                        Return True
                    End If

                    ' If the mode-1 XML has fechRet 0, the result is False. If it has fechRet 1
                    ' and is newer than the mode-3 record, the result is also False. Otherwise,
                    ' for example fechRet 1 registered at the same time or earlier, the result is
                    ' True.
                    If eventoRAux.GetInfoData.XMLEvento_evtr.Contains("<fechRet>0</fechRet>") Then
                        Return False
                    End If

                    If (eventoRAux.GetInfoData.XMLEvento_evtr.Contains("<fechRet>1</fechRet>") AndAlso eventoRAux.GetInfoData.DataCadastro_evtr > eventoR2098.GetInfoData.DataCadastro_evtr) Then
                        Return False
                    End If

                    Return True
                End If

                ' No mode-3 record means no active closing.
                Return False

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Consulta o último evento R1000 que foi transmitido
        ''' </summary>
        ''' <param name="codigoEmpresa">Código da empresa</param>
        Public Function ConsultaUltimoEventoR1000Enviado(codigoEmpresa As Long) As EventoREINF

            Dim entity As New EventoREINF()
            Dim sql As New System.Text.StringBuilder()

            Try
                Dim _eventoR1000 As New EventoREINF
                With _eventoR1000
                    ' Load joins the three filters with AND. Ordering by DataInicio_evtr
                    ' descending with Top 1 keeps only the row with the newest start date.
                    .Where.Empresa_evtr.Value = codigoEmpresa
                    .Where.CodEvento_evtr.Value = EnEventoREINF.R1000.ToString()
                    .Where.Situacao_evtr.Operator = WhereParameter.Operand.Equal
                    .Where.Situacao_evtr.Value = EnSituacaoEvento.Enviado
                    .Query.AddOrderBy(.ColumnNamesCOM.DataInicio_evtr, WhereParameter.Dir.DESC)
                    .Query.Top = 1
                    .Query.Load("AND")
                End With

                ' When nothing matches, the returned entity is empty, and callers can test
                ' DefaultView.EOF as the other methods here do.
                Return _eventoR1000
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Este método será utilizado quando for consultado o recibo, e o ninguem o aceitou.
        ''' O por isso a situação ficara como transmitida para controla o reenvio.
        ''' </summary>
        Public Function AlterarSituacaoEvento(numeroEvento As Long, situacao As Integer, recibo As String) As Boolean
            Dim monitorEventos As New GerMonitorEventosReinf()

            Try
                ' The write runs before the alert, so if it fails the exception propagates and no
                ' notification is raised.
                monitorEventos.GravarSituacaoEventoReinf(numeroEvento, situacao, recibo)

                If situacao = 2 Then
                    NotificacaoEFDReinf.onExecutarAlerta("O status do Evento foi alterado para 2 - Pendente.")
                End If

                ' Every path that returns gives True, and failures surface as exceptions rather
                ' than False.
                Return True

            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Este metodo é o mesmo do "ExisteFechamentoAtivo", porem utiliza o "ConsultaUltimoEventoCadastrado" que 
        ''' já valida o ultimo evento.
        ''' </summary>
        Public Function ValidarSeExisteFechamento(codigoEmpresa As Integer, dataInicioMes As Date, Optional validarLoteReabertura As Boolean = False) As Boolean
            Dim monitorEventos As New GerMonitorEventosReinf()
            Dim eventoR2099, eventoR2098 As EventoREINF
            Dim loteEvento As New LoteEventoREINF
            Dim dadosEvento As New DadosBaseEvento()

            Try
                dadosEvento.CodigoEmpresa = codigoEmpresa
                dadosEvento.CodigoEvento = EnEventoREINF.R2099.ToString
                dadosEvento.DataInicioMes = dataInicioMes

                ' Unlike ExisteFechamentoAtivo, finding a mode-1 R2099 first returns True at once,
                ' without looking at any R2098.
                eventoR2099 = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 1, -1)
                If eventoR2099.DefaultView.EOF Then
                    ' Only when mode 1 finds nothing does this fall back to the mode-3 R2099 and
                    ' mode-1 R2098 comparison used by ExisteFechamentoAtivo.
                    eventoR2099 = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 3, -1)
                    dadosEvento.CodigoEvento = EnEventoREINF.R2098.ToString
                    eventoR2098 = monitorEventos.ConsultaUltimoEventoCadastrado(dadosEvento, 1, -1)

                    If eventoR2099.DefaultView.EOF Then
                        Return False
                    End If
                    If eventoR2098.DefaultView.EOF OrElse eventoR2099.GetInfoData.DataCadastro_evtr >= eventoR2098.GetInfoData.DataCadastro_evtr Then
                        Return True
                    End If

                    ' The lot check runs only when validarLoteReabertura is True. With the default
                    ' False, a newer R2098 always yields False.
                    If validarLoteReabertura Then
                        loteEvento.LoadByPrimaryKey(eventoR2098.GetInfoData.NumLote_evtr)
                        If loteEvento.GetInfoData.StatusEnvio_loevtr = 1 Then
                            Return True
                        End If
                        Return False
                    End If
                    Return False

                Else
                    Return True
                End If

            Catch ex As Exception
                Throw
            End Try

        End Function

#End Region

    End Class

End Namespace
