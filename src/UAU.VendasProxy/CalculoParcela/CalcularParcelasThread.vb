' Base class for workers that calculate parcels. It keeps the controller it was given, its own
' AmbienteCalculoParcelas and the time it was created. Subclasses implement ExecutarCalculoParcela
' and DisparaThreadGravacaoBulk. The base class supplies helpers that turn raw values into typed
' values (FormataCampo) or SQL literal text (FormataCampoBD), and builds the destination table
' schema (CriarDT). It also reports progress and bulk-write errors through the controller's
' CalculoEventos. Option Compare Text makes every string "=" and Select Case comparison in this
' class case-insensitive.
Option Compare Text

Imports System.Data.SqlClient
Imports UAU.CalculoParcelas

Namespace CalculoParcela

    Public MustInherit Class CalcularParcelasThread
        Implements IDisposable

        ''' <summary>
        ''' Controller passed to the constructor. The progress counters, configuracaoParcelas and
        ''' CalculoEventos used below are all reached through it.
        ''' </summary>
        Private _ControladorThreads As CalculadorParcela
        ''' <summary>
        ''' Count of failures caught by the two progress methods, which share it. It caps how many
        ''' event-log entries this instance writes and stops growing at 15.
        ''' </summary>
        Private ErrosWindows As Integer
        Protected dtParcelasCalculadas As DataTable
        ''' <summary>
        ''' Set at construction. Rates and finish-time estimates measure elapsed time from when this
        ''' object was created.
        ''' </summary>
        Protected DataHora As DateTime

        Protected ReadOnly Property ControladorThreads As CalculadorParcela
            Get
                Return _ControladorThreads
            End Get
        End Property
        ''' <summary>
        ''' Stores the controller reference as given. Each worker gets a fresh
        ''' AmbienteCalculoParcelas, and its progress clock starts here.
        ''' </summary>
        Public Sub New(ByRef Controlador As CalculadorParcela)
            _ControladorThreads = Controlador
            _GerenciadoraParcelas = New AmbienteCalculoParcelas
            DataHora = DateTime.Now
            ErrosWindows = 0
        End Sub

        Private _GerenciadoraParcelas As AmbienteCalculoParcelas
        Protected ReadOnly Property GerenciadoraParcelas As AmbienteCalculoParcelas
            Get
                Return _GerenciadoraParcelas
            End Get
        End Property

        ''' <summary>
        ''' Converts a raw value to the kind named by Tipo. A non-Nothing Retorno replaces any
        ''' missing or invalid value. Examples: (DBNull, "double") gives 0; (DBNull, "date") gives
        ''' DBNull; ("abc", "integer") gives DBNull; ("  x ", "text") gives "x".
        ''' </summary>
        Protected Function FormataCampo(Valor As Object, Tipo As String, Optional Retorno As Object = Nothing) As Object

            Try
                ' A missing value differs by type: "double" falls back to 0, while every other
                ' type falls back to DBNull.Value.
                If Valor Is Nothing OrElse IsDBNull(Valor) Then
                    If Tipo.ToLower = "double" Then
                        If Retorno IsNot Nothing Then
                            Return Retorno
                        Else
                            Return 0
                        End If
                    Else
                        If Retorno IsNot Nothing Then
                            Return Retorno
                        Else
                            Return DBNull.Value
                        End If
                    End If
                Else

                    Select Case Tipo.ToLower

                        Case "double"
                            If Not IsNumeric(Valor) Then
                                If Retorno IsNot Nothing Then
                                    Return Retorno
                                Else
                                    Return 0
                                End If
                            Else
                                Return Valor
                            End If
                        Case "integer", "decimal"
                            If Not IsNumeric(Valor) Then
                                If Retorno IsNot Nothing Then
                                    Return Retorno
                                Else
                                    Return DBNull.Value
                                End If
                            Else
                                Return Valor
                            End If
                        Case "date"
                            ' CDate(Valor) = Nothing compares with DateTime.MinValue, so a default
                            ' date counts as missing.
                            If Not IsDate(Valor) OrElse CDate(Valor) = Nothing Then
                                If Retorno IsNot Nothing Then
                                    Return Retorno
                                Else
                                    Return DBNull.Value
                                End If
                            Else
                                ' A valid date comes back as text in month/day/year order, not as
                                ' a Date.
                                Return CDate(Valor).ToString("MM/dd/yyyy")
                            End If
                        ' Tipo has been lowered, yet it still matches "Boolean", because Option
                        ' Compare Text makes Select Case ignore case.
                        Case "Boolean"
                            Dim Bolvalue As Boolean

                            ' "1" fails TryParse, leaving Bolvalue False, so the trimmed text
                            ' decides: "1" gives True and "0" gives False. "true" parses directly.
                            ' Any other text, such as "sim", throws.
                            If Boolean.TryParse(Valor, Bolvalue) OrElse Valor.ToString.Trim = "1" OrElse Valor.ToString.Trim = "0" Then
                                If Bolvalue Then
                                    Return Bolvalue
                                Else
                                    If Valor.ToString.Trim = "1" Then
                                        Return True
                                    Else
                                        Return False
                                    End If
                                End If
                            Else
                                Throw New Exception("Valor esperado era um boleano, valor informado é " & Valor.ToString())
                            End If
                        ' Any other Tipo returns Boolean for the texts "true"/"false" and trimmed
                        ' text for everything else.
                        Case Else
                            If Valor.ToString().ToLower() = "false" Then
                                Return False
                            ElseIf Valor.ToString().ToLower() = "true" Then
                                Return True
                            Else
                                Return Valor.ToString.Trim
                            End If
                    End Select
                End If
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Builds text meant to be placed directly in a SQL statement. The result is NULL, an
        ''' unquoted number or bit, or a quoted literal.
        ''' </summary>
        Protected Function FormataCampoBD(Valor As Object, Tipo As String) As String

            Try
                ' The object is converted to text for IsNullOrEmpty, so an empty string also
                ' becomes NULL.
                If Valor Is Nothing OrElse IsDBNull(Valor) OrElse String.IsNullOrEmpty(Valor) Then
                    Return "NULL"
                Else
                    Select Case Tipo.ToLower
                        ' "decimal" is not listed here, unlike in FormataCampo. Decimal values
                        ' therefore reach Case Else and come back quoted.
                        Case "integer", "double"
                            If Not IsNumeric(Valor) Then
                                Return "NULL"
                            Else
                                ' Str turns the value into a number and always writes a period as
                                ' the decimal separator, with a leading space for non-negative
                                ' numbers. For example, 12.5 becomes " 12.5".
                                Return Str(Valor.ToString())
                            End If

                        Case "date"
                            If Not IsDate(Valor) OrElse CDate(Valor) = Nothing Then
                                Return "NULL"
                            Else
                                ' Dates are quoted in month/day/year order, e.g. '03/15/2024'.
                                Return "'" & CDate(Valor).ToString("MM/dd/yyyy") & "'"
                            End If
                        Case "Boolean"
                            Dim Bolvalue As Boolean
                            Try
                                ' Only text that fails TryParse but is "1" or "0" returns here,
                                ' unchanged. Other values fall through to the Bolvalue test below.
                                If Boolean.TryParse(Valor, Bolvalue) = False AndAlso (Valor.ToString().Trim() = "1" OrElse Valor.ToString().Trim() = "0") Then
                                    Return Valor.ToString().Trim()
                                End If
                            Catch
                                Try
                                    If (Valor.ToString().Trim() = "1" OrElse Valor.ToString().Trim() = "0") Then
                                        Return Valor.ToString().Trim()
                                    End If
                                Catch
                                    Return "NULL"
                                End Try
                            End Try
                            ' Bolvalue is True only after a successful parse of "true". An
                            ' unparsable value such as "abc" falls to "0" here, whereas
                            ' FormataCampo throws for it.
                            If Bolvalue Then
                                Return "1"
                            Else
                                Return "0"
                            End If

                        Case Else
                            If Valor.ToString().ToLower() = "false" Then
                                Return "'0'"
                            ElseIf Valor.ToString().ToLower() = "true" Then
                                Return "'1'"
                            Else
                                ' Embedded single quotes are doubled, so a'b becomes 'a''b'.
                                Return "'" & Valor.ToString().Trim().Replace("'", "''") & "'"
                            End If

                    End Select
                End If

            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Replaces Nothing or DBNull with Retorno, which defaults to an empty string. Any other
        ''' value, including an empty string, is returned unchanged.
        ''' </summary>
        Protected Function CheckValue(Valor As Object, Optional Retorno As Object = "") As Object

            Try
                If Valor Is Nothing OrElse IsDBNull(Valor) Then
                    Return Retorno
                Else
                    Return Valor
                End If
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' The table is passed ByRef, so an implementation may replace the caller's reference.
        ''' </summary>
        Protected MustOverride Sub DisparaThreadGravacaoBulk(ByRef DT As DataTable)

        Protected Overridable Function CriarDT() As DataTable
            ' A blank database name (after Trim) takes the schema by table name only. Otherwise
            ' the database name is passed as well.
            If ControladorThreads.configuracaoParcelas.NomeBancoDeDados.Trim = "" Then
                Return Talledex.UAU.Comp.UAUBulkApi.GetDataTableSchema(ControladorThreads.configuracaoParcelas.NomeTabelaDestino)
            Else
                Return Talledex.UAU.Comp.UAUBulkApi.GetDataTableSchema(ControladorThreads.configuracaoParcelas.NomeTabelaDestino, ControladorThreads.configuracaoParcelas.NomeBancoDeDados)
            End If
        End Function

        ''' <summary>
        ''' Reports progress through CalculoEventos.onExecutarAcao. EmCalculo and Calculados are
        ''' deltas applied to the controller's running in-calculation count.
        ''' </summary>
        Protected Overridable Sub DispararMensagemProgresso(EmCalculo As Integer, Calculados As Integer)

            Try
                ' In stacked receivable mode the partial report is used instead. It receives only
                ' EmCalculo, so Calculados is not applied and the controller counters stay
                ' unchanged.
                If ControladorThreads.configuracaoParcelas.TipoCalculoReceberRecebida = "ReceberRecebidaComPilha" Then
                    DispararMensagemProgressoCalculoParcial(EmCalculo)
                Else
                    ' Adds the newly started parcels and removes the finished ones, e.g. 50
                    ' started and 20 finished raise the count by 30.
                    ControladorThreads.QuantidadeParcelasEmCalculo += EmCalculo
                    ControladorThreads.QuantidadeParcelasEmCalculo -= Calculados
                    ControladorThreads.QuantidadeParcelasCalculadas = ControladorThreads.configuracaoParcelas.QuantidadeTotalParcelasCalculadas()

                    Dim QuantidadeParcelasNaoCalculada As Integer = ControladorThreads.configuracaoParcelas.QuantidadeParcelasNaoCalculadas()
                    Dim TempoRodando As TimeSpan = (DateTime.Now.Subtract(DataHora))
                    ' IIf evaluates both arguments, so the division runs even at zero elapsed
                    ' minutes. The condition only picks 0 as the result.
                    Dim MediaPorMinuto As Double = IIf(TempoRodando.TotalMinutes <= 0, 0, ControladorThreads.QuantidadeParcelasCalculadas / TempoRodando.TotalMinutes)
                    Dim Tempo As String = ""
                    Dim Progresso As Double

                    ' With a zero total, either this division or the Int32 conversion of the
                    ' result fails, and the message goes to the Catch instead of being sent.
                    Progresso = (ControladorThreads.QuantidadeParcelasCalculadas * 100) / ControladorThreads.QuantidadeTotalParcelas

                    ' The finish time is shown only past 10%. Example: total 1000, 200 done, 4
                    ' minutes elapsed gives 50 per minute and 20%. The remaining 800 / 50 = 16
                    ' minutes, plus 0.8, gives now + 16.8 minutes.
                    If MediaPorMinuto > 0 AndAlso Progresso > 10 Then
                        Dim TempoRestante As Double = (ControladorThreads.QuantidadeTotalParcelas - ControladorThreads.QuantidadeParcelasCalculadas) / MediaPorMinuto
                        Tempo &= " Previsão para " & (DateTime.Now.AddMinutes(TempoRestante + 0.8)).ToString("HH:mm") & "."
                    End If
                    ControladorThreads.CalculoEventos.onExecutarAcao((ControladorThreads.QuantidadeParcelasCalculadas) & " parcelas calculadas de um total de " & ControladorThreads.QuantidadeTotalParcelas & " parcelas.  " &
                                                    ControladorThreads.QuantidadeParcelasEmCalculo & " parcelas em cálculo e " & QuantidadeParcelasNaoCalculada & " parcelas aguardando." & Tempo, Convert.ToInt32(Progresso).ToString(), ControladorThreads.QuantidadeTotalParcelas)
                End If

            Catch ex As Exception

                ' Failures never leave this method. The first 10 are written to the Windows event
                ' log and the 11th writes a warning that the limit was reached. After that nothing
                ' more is logged for this instance.
                If ErrosWindows < 10 Then
                    Talledex.UAU.Comp.RegistrarLogEventos.GravarLogWindows(ex, "SISTEMA UAU (THREAD)")
                    ErrosWindows += 1
                ElseIf ErrosWindows = 10 Then
                    Talledex.UAU.Comp.RegistrarLogEventos.GravarAtencaoWindows("FOI ATINGIDO O NUMERO MÁXIMO DO MESMO ERRO PARA SER REGISTRADO NO LOG DE EVENTOS DO WINDOWS", "SISTEMA UAU (THREAD)")
                    ErrosWindows += 1
                ElseIf ErrosWindows > 10 AndAlso ErrosWindows < 15 Then
                    ErrosWindows += 1
                End If
            End Try
        End Sub

        ''' <summary>
        ''' Progress for stacked receivable mode. It is measured against the parcels queried, not
        ''' the controller's total, and sends no percentage.
        ''' </summary>
        Protected Overridable Sub DispararMensagemProgressoCalculoParcial(quantidadeParcelasEmCalculo As Integer)

            Try
                Dim TempoRodando As TimeSpan = (DateTime.Now.Subtract(DataHora))


                ' The calculated count is derived as queried minus still pending, e.g. 500 − 300 =
                ' 200.
                Dim QtdParcelasCalculadas As Object = ControladorThreads.configuracaoParcelas.QuantidadeTotalParcelasConsultadas() - ControladorThreads.configuracaoParcelas.QuantidadeParcelasNaoCalculadas()


                Dim MediaPorMinuto As Double = IIf(TempoRodando.TotalMinutes <= 0, 0, QtdParcelasCalculadas / TempoRodando.TotalMinutes)
                Dim Tempo As String = ""
                Dim Progresso As Double

                ' Continuing the example with 5 minutes elapsed: 200 / 5 = 40 per minute and 40%.
                ' The 300 pending / 40 = 7.5 minutes, plus 0.8, gives the estimate.
                Progresso = (QtdParcelasCalculadas * 100) / ControladorThreads.configuracaoParcelas.QuantidadeTotalParcelasConsultadas()

                If MediaPorMinuto > 0 AndAlso Progresso > 10 Then
                    Dim TempoRestante As Double = (ControladorThreads.configuracaoParcelas.QuantidadeParcelasNaoCalculadas()) / MediaPorMinuto
                    Tempo &= " Previsão de cálculo para " & (DateTime.Now.AddMinutes(TempoRestante + 0.8)).ToString("HH:mm") & "."
                End If


                ' Only the text is passed here; the full report also sends the percentage and the
                ' total.
                ControladorThreads.CalculoEventos.onExecutarAcao($"{QtdParcelasCalculadas} parcelas calculadas " &
                                $" {quantidadeParcelasEmCalculo} parcelas em cálculo e {ControladorThreads.configuracaoParcelas.QuantidadeParcelasNaoCalculadas()}" &
                                $" parcelas aguardando. {Tempo}")

            Catch ex As Exception
                ' Uses the same ErrosWindows counter as DispararMensagemProgresso, so failures in
                ' both methods share one limit.
                If ErrosWindows < 10 Then
                    Talledex.UAU.Comp.RegistrarLogEventos.GravarLogWindows(ex, "SISTEMA UAU (THREAD)")
                    ErrosWindows += 1
                ElseIf ErrosWindows = 10 Then
                    Talledex.UAU.Comp.RegistrarLogEventos.GravarAtencaoWindows("FOI ATINGIDO O NUMERO MÁXIMO DO MESMO ERRO PARA SER REGISTRADO NO LOG DE EVENTOS DO WINDOWS", "SISTEMA UAU (THREAD)")
                    ErrosWindows += 1
                ElseIf ErrosWindows > 10 AndAlso ErrosWindows < 15 Then
                    ErrosWindows += 1
                End If

            End Try

        End Sub

        ''' <summary>
        ''' Turns each failed bulk row into a readable message and raises one error event per row.
        ''' </summary>
        Protected Sub LogErroParcelas(ErrosOcorridos As List(Of Talledex.UAU.Comp.UAUBulkApiException))

            ' The same (True, True, "", "") event is raised before and after the per-row events,
            ' so each batch of row messages is bracketed by it.
            ControladorThreads.CalculoEventos.onOcorreuErroCalculoParcela(True, True, "", "")
            Dim StrMsg As Text.StringBuilder
            Dim strValues As String = ""
            For Each ex In ErrosOcorridos
                StrMsg = New Text.StringBuilder
                strValues = ""
                StrMsg.Append("Ocorreu um erro ao tentar gravar a seguinte parcela: DADOS = ")

                For Each col In ex.ColumnsRow
                    ' strValues is empty for the first column and " - " afterwards, giving text
                    ' such as [Id:5:Int32] - [Valor:10:Decimal].
                    StrMsg.AppendFormat("{3}[{0}:{1}:{2}]", col.ColumnName, col.ColumnValue, col.ColumnType.Name, strValues)
                    strValues = " - "
                Next

                ' With more than one error, only the first and the last messages are included.
                If ex.Exceptions.Count > 1 Then
                    StrMsg.AppendFormat("  - Mensagem de erros = 1: {0}", ex.Exceptions.Item(0).Mensage)
                    StrMsg.AppendFormat("  - 2: {0}", ex.Exceptions.Item(ex.Exceptions.Count - 1).Mensage)
                ElseIf ex.Exceptions.Count = 1 Then
                    StrMsg.AppendFormat("  - Mensagem de erro = {0}", ex.Exceptions.Item(0).Mensage)
                Else
                    ' Unlike the other branches, this one appends a line break.
                    StrMsg.AppendLine("  - Mensagem de erro = O sistema não disparou nenhum tipo de erro. Só que não foi possível inserir essa parcela.")
                End If

                ' Each row's detail goes in the third argument, with a fixed summary text in the
                ' fourth.
                ControladorThreads.CalculoEventos.onOcorreuErroCalculoParcela(False, False, StrMsg.ToString(), "Existem parcelas que não podem ser calculadas, verifique o arquivo de log posteriormente.")
            Next

            ControladorThreads.CalculoEventos.onOcorreuErroCalculoParcela(True, True, "", "")

        End Sub

#Region "IDisposable Support"
        Private disposedValue As Boolean ' Para detectar chamadas redundantes

        ''' <summary>
        ''' The base class releases nothing; disposedValue only records that Dispose ran. Subclasses
        ''' override this method to free their own resources.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                End If
            End If
            Me.disposedValue = True
        End Sub

        ' Este código foi adicionado por Visual Basic para implementar adequadamente o padrão descartável.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Entry point each subclass implements. It returns a Task the caller can await.
        ''' </summary>
        Public MustOverride Function ExecutarCalculoParcela() As Task

#End Region

    End Class
End Namespace
