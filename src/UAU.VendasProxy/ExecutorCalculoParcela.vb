' Provides the common plumbing for installment calculators: collecting finished rows, writing them
' to the database in batches, normalising field values, and reporting rows the bulk insert
' rejected. Derived classes implement CalcularParcela and pass values already formatted by
' FormataCampo to InsereParcelaCalculada. Rows build up in the DataTable given to the constructor,
' under a lock on that table. Once the configured batch size is reached, a copy of the table is
' written through UAUBulkApi outside the lock. ControladorThreads is Shared, so every instance and
' every shared method uses the calculator passed to the most recently constructed instance. Option
' Compare Text makes the string comparisons here case-insensitive, Select Case labels included.
Option Compare Text

Imports System.Threading
Imports System.Data.SqlClient
Imports Talledex.UAU.Comp
Imports System.Text
Imports Talledex.UAU.CalculoParcelas

Public MustInherit Class ExecutorCalculoParcela
    Implements IExecutorCalculoParcela


    ''' <summary>
    ''' Built for each instance from the global installment settings held by the calculator's
    ''' configuration.
    ''' </summary>
    Protected GerenciadoraParcelas As CalculoParcela.AmbienteCalculoParcelas

    ''' <summary>
    ''' Shared by all instances. Each constructor overwrites it, and DisparaThreadGravacaoBulk and
    ''' RegistrarLogsProUAUPendentes read it directly.
    ''' </summary>
    Protected Shared ControladorThreads As CalculoParcela.CalculadorParcela

    Public MustOverride Sub CalcularParcela(UsarDataVencimento As Boolean, UsarDataProrrogacao As Boolean, DataReajuste As Date, PArcela As DataRow) Implements IExecutorCalculoParcela.CalcularParcela

    ''' <summary>
    ''' Buffer for pending rows. Instances given the same table synchronise on it in
    ''' InsereParcelaCalculada.
    ''' </summary>
    Protected WithEvents DtParcelasCAlculadas As DataTable

    Public Sub New(_ControladorThreads As CalculoParcela.CalculadorParcela, _dtParcelasCalculadas As DataTable)
        GerenciadoraParcelas = New CalculoParcela.AmbienteCalculoParcelas(_ControladorThreads.configuracaoParcelas.GerenciadoraCalculoParcelas.GetGlobaisParcelas)
        ControladorThreads = _ControladorThreads
        DtParcelasCAlculadas = _dtParcelasCalculadas
    End Sub

    ''' <summary>
    ''' Armazena a parcela na coleção, ou seja, enfileira a parcela para ser gavada por uma thrad
    ''' </summary>
    Protected Sub InsereParcelaCalculada(ParamArray CAmposDoDataTAble() As Object)
        Dim dtTemporaria As DataTable
        ' When the configuration asks for the list to be filled in memory, nothing is buffered or
        ' written here.
        If ControladorThreads.configuracaoParcelas.PreencherListaComParcelasEmMemoria = False Then

            Try
                ' If there is no buffer table, the row is dropped silently.
                If DtParcelasCAlculadas Is Nothing Then Exit Sub

                SyncLock DtParcelasCAlculadas
                    DtParcelasCAlculadas.Rows.Add(CAmposDoDataTAble)
                    ' Example: with QuantidadeParcelasGravar at 500, the 500th add copies all 500
                    ' rows, empties the table and hands the copy on for writing. Rows below the
                    ' threshold stay in the table after the call. A threshold of 0 or 1 flushes on
                    ' every add.
                    If DtParcelasCAlculadas.Rows.Count >= ControladorThreads.configuracaoParcelas.QuantidadeParcelasGravar Then
                        'Criar cópia da DT
                        'Zerar DT 
                        'Disparar Thread com DT Criada
                        dtTemporaria = DtParcelasCAlculadas.Copy
                        DtParcelasCAlculadas.Clear()
                        DtParcelasCAlculadas.Dispose()
                    End If

                End SyncLock

                ' The write happens outside the lock, so other threads can keep adding rows while
                ' the copy is inserted. dtTemporaria stays Nothing unless this call reached the
                ' threshold.
                If dtTemporaria IsNot Nothing Then
                    DisparaThreadGravacaoBulk(dtTemporaria)
                    dtTemporaria.Clear()
                    dtTemporaria.Dispose()
                    dtTemporaria = Nothing
                End If

            Catch ex As Exception
                ' Errors are reported to the calculator instead of propagating to the calculating
                ' code.
                ControladorThreads.RegistrarExceptionThread(ex, True)
            End Try

        End If

    End Sub


    ''' <summary>
    ''' Runs the bulk insert synchronously on the calling thread, into the configured database and
    ''' destination table. Per-row errors are routed to RegistrarLogsProUAUPendentes. A Nothing or
    ''' empty table is a no-op.
    ''' </summary>
    Public Shared Sub DisparaThreadGravacaoBulk(ByRef DT As DataTable)

        Try
            If DT Is Nothing Then Exit Sub
            If DT.Rows.Count = 0 Then Exit Sub

            Dim uApi = New UAUBulkApi(ControladorThreads.configuracaoParcelas.NomeBancoDeDados)
            ' Error detail is what fills ErrosOcorridos with each rejected row and its column
            ' values.
            uApi.DetalhamentoErros = True
            uApi.BulkInsert(DT, ControladorThreads.configuracaoParcelas.NomeTabelaDestino)
            If uApi.ErrosOcorridos IsNot Nothing AndAlso uApi.ErrosOcorridos.Count > 0 Then
                RegistrarLogsProUAUPendentes(uApi.ErrosOcorridos)
            End If

        Catch ex As Exception
            ControladorThreads.RegistrarExceptionThread(ex, True)
        End Try

    End Sub

    ''' <summary>
    ''' Normalises a value by Tipo. Null or DBNull becomes 0 for double and DBNull for other types.
    ''' A non-numeric double becomes 0, and a non-numeric integer or decimal becomes DBNull. A valid
    ''' date becomes MM/dd/yyyy text. A supplied Retorno replaces each of these fallbacks.
    ''' </summary>
    Protected Shared Function FormataCampo(Valor As Object, Tipo As String, Optional Retorno As Object = Nothing) As Object

        Try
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
            End If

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
                    ' Comparing with Nothing compares against the default date, so 01/01/0001 is
                    ' treated as missing.
                    If Not IsDate(Valor) OrElse CDate(Valor) = Nothing Then
                        If Retorno IsNot Nothing Then
                            Return Retorno
                        Else
                            Return DBNull.Value
                        End If
                    Else
                        Dim dtEmu As DateTime = CDate(Valor)
                        Return dtEmu.ToString("MM/dd/yyyy")
                    End If

                ' Option Compare Text lets this label match the lower-cased Tipo. True/False text
                ' and "1"/"0" are accepted and anything else throws: "1" returns True, while "2"
                ' raises an exception.
                Case "Boolean"
                    Dim retVal As Boolean
                    Dim podeConverter = Boolean.TryParse(Valor, retVal)
                    If Not podeConverter AndAlso (Valor.ToString.Trim <> "1" AndAlso Valor.ToString.Trim <> "0") Then
                        Throw New Exception("Valor esperado era um boleano, valor informado é " & Valor.ToString)
                    End If
                    If podeConverter Then
                        Return retVal
                    Else
                        If Valor.ToString.Trim = "1" Then
                            Return True
                        Else
                            Return False
                        End If
                    End If

                Case Else
                    ' For string and other types, the text true or false becomes a Boolean, and
                    ' any other value is returned trimmed.
                    If Valor.ToString.ToLower = "false" Then
                        Return False
                    ElseIf Valor.ToString.ToLower = "true" Then
                        Return True
                    Else
                        Return Valor.ToString.Trim
                    End If

            End Select

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns Valor, unless it is Nothing or DBNull, in which case it returns Retorno, an empty
    ''' string by default.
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

    Protected Shared Sub RegistrarLogsProUAUPendentes(ErrosOcorridos As List(Of UAUBulkApiException))

        ' The event is raised with True, True and empty texts both before and after the per-row
        ' messages, bracketing them.
        ControladorThreads.CalculoEventos.onOcorreuErroCalculoParcela(True, True, "", "")
        Dim Sep As String = ""
        For Each ChItem In ErrosOcorridos
            Dim strMsg As New StringBuilder
            Sep = ""
            strMsg.Append("Ocorreu um erro ao tentar gravar a seguinte parcela: DADOS = ")
            ' Each column is written as [name:value:type]. The " - " separator is added from the
            ' second column on.
            For Each ColumnItem In ChItem.ColumnsRow
                strMsg.AppendFormat("{3}[{0}:{1}:{2}]", ColumnItem.ColumnName, ColumnItem.ColumnValue, ColumnItem.ColumnType.Name, Sep)
                Sep = " - "
            Next

            ' With more than one exception, only the first and the last are included. For three
            ' exceptions, messages 1 and 3 appear.
            If ChItem.Exceptions.Count > 1 Then
                strMsg.AppendFormat("  - Mensagem de erros = 1: {0}", ChItem.Exceptions(0).Mensage)
                strMsg.AppendFormat("  - 2: {0}", ChItem.Exceptions(ChItem.Exceptions.Count - 1).Mensage)
            ElseIf ChItem.Exceptions.Count = 1 Then
                strMsg.AppendFormat("  - Mensagem de erro = {0}", ChItem.Exceptions(0).Mensage)
            Else
                strMsg.AppendLine("  - Mensagem de erro = O sistema não disparou nenhum tipo de erro. Só que não foi possível inserir essa parcela.")
            End If

            ControladorThreads.CalculoEventos.onOcorreuErroCalculoParcela(False, False, strMsg.ToString, "Existem parcelas que não podem ser calculadas, verifique o arquivo de log posteriormente.")
        Next
        ControladorThreads.CalculoEventos.onOcorreuErroCalculoParcela(True, True, "", "")

    End Sub


End Class
