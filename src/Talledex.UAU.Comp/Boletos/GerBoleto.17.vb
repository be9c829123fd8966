' Once per calendar day, finds boletos for sales and proposals that are duplicated for the same
' installment or have expired, and marks their automatic-receipt records with the expired-boleto
' occurrence. It then calls the boleto exclusion for both types and stamps the run date.
' ComparaData and GravarNovaData share the 'DataExcluiuBoletosExpirados' row in ConfigGerais.
' ComparaData gates the run, and GravarNovaData records it only after every earlier step succeeds,
' so a failed run is retried on the next call. The status updates are built as SQL text and
' executed in batches through RecebAuto.
#If Not TocGerBoleto Then


Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp.Financeiro
Imports System.Text
Imports Talledex.UAU.Comp.Administradora

Namespace Boletos
  Partial Public Class GerBoleto
    Implements IDisposable

#Region "Propriedades Públicas"

#End Region

#Region "Funções Públicas"

    ''' <summary>
    ''' Checks the daily gate first, then makes two passes where i selects the sale or proposal
    ''' variant. Each pass has two queries, duplicates then expired, feeding one shared SQL buffer
    ''' and counter. Leftover statements run once both passes end, before the exclusions and the
    ''' date stamp.
    ''' </summary>
    Public Sub ExcluirBoletosExpirados(usuarioLogado As String, origem As EnumeradoresBoleto.EnumOrigemExclusaoBoleto) '#RH.163977
      Try
        Dim rst As Recordset
        Dim sql As New StringBuilder
        Dim i As Byte
        ' The counter rises by 2 per record, so the buffer is flushed every 250 records (250 × 2 =
        ' 500).
        Const limiteBuscaRegistros As Short = 500
        Dim quantidadeRegistro As Short = 0
        Dim RecebAuto As New RecebAuto
        Dim RecebAutoNegocio As New GerVenda

        ' Returns without doing anything if the stored run date is not earlier than today.
        If Not Me.ComparaData Then
          Exit Sub
        End If

        For i = 0 To 1

          ' The i = 0 rows carry Empresa and Obra for the sale update; the i = 1 path reads only
          ' the proposal and installment fields.
          rst = ConsultaBoletosDuplicadosParaMesmaParcela(i, usuarioLogado)

          If Not rst.EOF Then
            rst.MoveFirst()
            Do While Not rst.EOF
              If i = 0 Then
                ' Appends an update statement to the shared buffer, with zeros for the two numeric
                ' arguments and the expired-boleto occurrence; nothing runs until the batch limit
                ' or the final flush.
                sql.Append(RecebAutoNegocio.AtualizarStatusRecebAuto(rst.Fields("Empresa").Value, rst.Fields("Obra").Value,
                                             rst.Fields("NumeroPropostaOuVenda").Value,
                                             rst.Fields("NumeroParcela").Value,
                                             rst.Fields("NumeroParcelaGeral").Value,
                                             rst.Fields("TipoParcela").Value,
                                             rst.Fields("Banco").Value,
                                             rst.Fields("SeuNumero").Value, 0, 0, EnumeradoresBoleto.OcorrenciaExclusaoBoleto.BoletoExpirado, usuarioLogado, False))
                quantidadeRegistro = quantidadeRegistro + 2
              End If
              If i = 1 Then
                sql.Append(RecebAutoNegocio.AtualizarStatusPropostaRecebAuto(rst.Fields("NumeroPropostaOuVenda").Value,
                 rst.Fields("NumeroParcela").Value,
                 rst.Fields("NumeroParcelaGeral").Value,
                 rst.Fields("TipoParcela").Value,
                 rst.Fields("Banco").Value,
                 rst.Fields("SeuNumero").Value, 0, 0,
                 EnumeradoresBoleto.OcorrenciaExclusaoBoleto.BoletoExpirado, usuarioLogado, False))
                quantidadeRegistro = quantidadeRegistro + 2
              End If
              ' Flushing and resetting here keeps any single ExecuteSql call to at most 250
              ' records' worth of statements; the buffer and counter then carry over between
              ' queries and passes.
              If quantidadeRegistro >= limiteBuscaRegistros Then
                RecebAuto.ExecuteSql(sql.ToString())
                sql.Clear()
                quantidadeRegistro = 0
              End If
              rst.MoveNext()
            Loop
          End If

          ' Reuses the same buffer and counter, so statements from the duplicate query and the
          ' expired query can share one batch.
          rst = ConsultaBoletosExpirados(i)

          If Not rst.EOF Then
            rst.MoveFirst()
            Do While Not rst.EOF

              If i = 0 Then
                sql.Append(RecebAutoNegocio.AtualizarStatusRecebAuto(rst.Fields("Empresa").Value, rst.Fields("Obra").Value,
                                             rst.Fields("NumeroPropostaOuVenda").Value,
                                             rst.Fields("NumeroParcela").Value,
                                             rst.Fields("NumeroParcelaGeral").Value,
                                             rst.Fields("TipoParcela").Value,
                                             rst.Fields("Banco").Value,
                                             rst.Fields("SeuNumero").Value, 0, 0, EnumeradoresBoleto.OcorrenciaExclusaoBoleto.BoletoExpirado, usuarioLogado, False))
                quantidadeRegistro = quantidadeRegistro + 2
              End If
              If i = 1 Then
                sql.Append(RecebAutoNegocio.AtualizarStatusPropostaRecebAuto(rst.Fields("NumeroPropostaOuVenda").Value,
                 rst.Fields("NumeroParcela").Value,
                 rst.Fields("NumeroParcelaGeral").Value,
                 rst.Fields("TipoParcela").Value,
                 rst.Fields("Banco").Value,
                 rst.Fields("SeuNumero").Value, 0, 0,
                 EnumeradoresBoleto.OcorrenciaExclusaoBoleto.BoletoExpirado, usuarioLogado, False))
                quantidadeRegistro = quantidadeRegistro + 2
              End If
              If quantidadeRegistro >= limiteBuscaRegistros Then
                RecebAuto.ExecuteSql(sql.ToString())
                sql.Clear()
                quantidadeRegistro = 0
              End If
              rst.MoveNext()
            Loop
          End If
        Next

        ' Runs whatever stayed below the batch limit; when nothing was appended, no SQL is
        ' executed.
        If sql.Length > 0 Then
          RecebAuto.ExecuteSql(sql.ToString())
        End If

        '' 0 Venda 
        '' 1 Proposta

        Me.ExcluiBoleto(usuarioLogado, EnumeradoresBoleto.TipoBoleto.Venda)
        ' Exclusion runs only after every buffered status update has been executed.
        Me.ExcluiBoleto(usuarioLogado, EnumeradoresBoleto.TipoBoleto.Proposta)

        ' Stamped last so that an exception anywhere above leaves the old date and the next call
        ' repeats the work.
        Me.GravarNovaData()

      Catch ex As Exception
        Throw ex
      End Try
    End Sub

    Private Function ExcluirPIXExpirado(usuarioLogado As String) As Boolean

    End Function

    'Adicionado para resolver #S89850
    Private Function ConsultarPIXExpirado() As String

      Try
        ' Selects active PIX charges (status 1) whose installment due date is at least one day
        ' before today, merging sale and proposal installments through a UNION, newest due date
        ' first.
        Return "
SELECT PixTransacaoParcela.Id_Ptc
     , PixTransacaoParcela.DataVencimento_Ptcp
     , PixTransacaoCob.*
FROM   PixTransacaoCob
INNER JOIN (
             SELECT PixTransacaoCobParcelas.Id_Ptc
                  , PixTransacaoCobParcelas.DataVencimento_Ptcp
             FROM   PixTransacaoCobParcelas             
             UNION
             SELECT PixTransacaoCobParcelasProposta.IdPtc_Ptcpp
                  , PixTransacaoCobParcelasProposta.DataVencimento_Ptcpp
             FROM   PixTransacaoCobParcelasProposta
           ) AS PixTransacaoParcela
   ON  PixTransacaoParcela.Id_Ptc = PixTransacaoCob.Id_Ptc
WHERE  DATEDIFF(DAY, PixTransacaoParcela.DataVencimento_Ptcp, GETDATE()) > 0
   AND PixTransacaoCob.StatusPixCob_Ptc = 1
ORDER BY PixTransacaoParcela.DataVencimento_Ptcp DESC;"
      Catch ex As Exception
        Throw
      End Try
    End Function

    ''' <summary>
    ''' Returns True when the stored run date falls on an earlier day than today, and False
    ''' otherwise.
    ''' </summary>
    Public Function ComparaData() As Boolean
      Dim data As Date
      Dim sql As New StringBuilder
      Dim rst As Recordset
      Dim bd As New RecebAuto

      ' Defaults to yesterday, so a missing config row makes the check return True and lets the
      ' first run proceed.
      data = DateAndTime.Now.AddDays(-1)

      Try
        sql.Clear()
        sql.AppendLine(" SELECT valor_cfg                               ")
        sql.AppendLine(" FROM ConfigGerais                              ")
        sql.AppendLine(" WHERE configuracao_cfg = 'DataExcluiuBoletosExpirados'                ")

        rst = bd.LoadSqlRecordset(sql.ToString, Nothing)

        If Not rst.EOF Then
          rst.MoveFirst()
          data = rst.Fields("valor_cfg").Value
        End If

        ' Both sides use the same fixed-width, zero-padded year-month-day format, so the string
        ' comparison orders by calendar day and ignores the time. A value saved earlier today
        ' gives equal strings, and the method returns False.
        If data.ToString("yyyy/MM/dd") < DateAndTime.Now.ToString("yyyy/MM/dd") Then
          Return True
        End If

        Return False

      Catch ex As Exception
        Throw ex
      End Try
    End Function

    ''' <summary>
    ''' Upserts the run marker: it updates the existing row or inserts one under item
    ''' 'ConfigBoleto', in both cases with the database server's GETDATE().
    ''' </summary>
    Public Sub GravarNovaData()
      Dim sql As New StringBuilder
      Dim rst As Recordset
      Dim bd As New RecebAuto

      Try
        sql.AppendLine(" SELECT valor_cfg                               ")
        sql.AppendLine(" FROM ConfigGerais                              ")
        sql.AppendLine(" WHERE configuracao_cfg = 'DataExcluiuBoletosExpirados'                  ")

        ' The SELECT only decides between UPDATE and INSERT; its field values are not read.
        rst = bd.LoadSqlRecordset(sql.ToString, Nothing)

        If Not rst.EOF Then
          sql = New StringBuilder
          sql.AppendLine(" UPDATE ConfigGerais SET                         ")
          sql.AppendLine(" valor_cfg = GETDATE()                          ")
          sql.AppendLine(" WHERE configuracao_cfg = 'DataExcluiuBoletosExpirados'                 ")
        Else
          sql = New StringBuilder
          sql.AppendLine(" INSERT INTO ConfigGerais                       ")
          sql.AppendLine(" (item_cfg, configuracao_cfg, valor_cfg )                    ")
          sql.AppendLine(" VALUES                                                     ")
          sql.AppendLine(" ('ConfigBoleto', 'DataExcluiuBoletosExpirados',GETDATE())  ")
        End If

        bd.ExecuteSql(sql.ToString)

      Catch ex As Exception
        Throw ex
      End Try

    End Sub

#End Region

#Region "Funções Privadas"


#End Region

  End Class
End Namespace

#End If
