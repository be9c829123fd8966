' Computes index values and correction multipliers from per-date index entries, adjusted by
' currency correction factors. Index series are loaded from storage on first use, sorted by date,
' and cached per index name; currency factors and the active-currency series are loaded once per
' instance. The public methods are ValorIndice, ProRataIdxValor and ValIdxAcum. Each one filters
' the cached lists through the private Consultar helpers, wraps the outcome in a
' GerValIdxResultado and, when given a CalculoParcelasDetalhado, records each step there. The
' caches are locked while they load, so one instance can serve several threads.
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio

Public Class GerValIdx
  Implements IDisposable
  ''' <summary>
  ''' Starts with empty lists and both loaded flags False, so nothing is read from storage until the
  ''' first query.
  ''' </summary>
  Sub New()
    Try

      MoedaAtivaValue = String.Empty
      ListaMoeda = New List(Of MoedaCorrInfo)()
      ListaIndiceMoeda = New List(Of ValIdxInfo)()
      CarregouListaIndiceMoeda = False
      CarregouListaMoeda = False
      PesquisaDeIndices = New Concurrent.ConcurrentDictionary(Of String, String)()
    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Cache of loaded index series keyed by the exact idx_vi string, so names that differ only in
  ''' case load separately; each list is in ascending Data_vi order.
  ''' </summary>
  Private ColecaoDeListaIndices As New Dictionary(Of String, List(Of ValIdxInfo))


  'Inclusão para CARGA no Cache (Variavel)
  Private ListaMoeda As List(Of MoedaCorrInfo)
  ''' <summary>
  ''' ListaMoeda and this flag are filled together by BuscarMoedaCorr; once True, the list is never
  ''' reloaded for this instance.
  ''' </summary>
  Private CarregouListaMoeda As Boolean

  ''' <summary>
  ''' An index entry plus TemIdxMes, which the query helpers set True when the entry's year and
  ''' month match the reference date they were given (the final date or the lookup date).
  ''' </summary>
  Public Class CalculoValIdx
    Inherits ValIdxInfo
    Private _TemIdxMes As Boolean
    Property TemIdxMes() As Boolean
      Get
        Return _TemIdxMes
      End Get
      Set(value As Boolean)
        _TemIdxMes = value
      End Set
    End Property

  End Class

  ''' <summary>
  ''' Entries of the active currency series; filled once by ConsultarVetMoeda and also used as the
  ''' lock object around it.
  ''' </summary>
  Dim ListaIndiceMoeda As List(Of ValIdxInfo)
  Dim CarregouListaIndiceMoeda As Boolean

  ''' <summary>
  ''' Used as the lock object while BuscarIndice loads a series; names are added to it after
  ''' loading.
  ''' </summary>
  Dim PesquisaDeIndices As Concurrent.ConcurrentDictionary(Of String, String)
  Dim MoedaAtivaValue As String


  Sub SetMoedaAtiva(Moeda As String)
    MoedaAtivaValue = Moeda
  End Sub

  ''' <summary>
  ''' Falls back to the literal "R$" when SetMoedaAtiva was never called or was given an empty or
  ''' null value.
  ''' </summary>
  ReadOnly Property MoedaAtiva() As String
    Get
      If String.IsNullOrEmpty(MoedaAtivaValue) Then Return "R$"
      Return MoedaAtivaValue
    End Get
  End Property

  '
  'Inclusão para CARGA no Cache (Variavel)
  '
  Private Function BuscarIndice(idx_vi As String) As List(Of ValIdxInfo)
    ' The first check runs without the lock so cached series return quickly; on a miss, the series
    ' is loaded in full under the lock and stored.
    Try

      Dim retorno As List(Of ValIdxInfo) = Nothing
      ColecaoDeListaIndices.TryGetValue(idx_vi, retorno)

      If retorno Is Nothing Then

        SyncLock PesquisaDeIndices

          ' Checked again inside the lock so a thread that waited while another thread loaded the
          ' same name returns that list instead of loading it twice.
          ColecaoDeListaIndices.TryGetValue(idx_vi, retorno)

          If Not retorno Is Nothing Then
            Return retorno
          End If

          Dim ValIdx As New ValIdx()
          ValIdx.Where.Idx_vi.Value = idx_vi
          ' The ascending date order is relied on elsewhere: FindLast with a "Data_vi <= date"
          ' test then returns the latest entry in force on that date.
          ValIdx.Query.AddOrderBy(ValIdx.ColumnNames.Data_vi, DAL.WhereParameter.Dir.ASC)
          ValIdx.Query.Load()
          retorno = New List(Of ValIdxInfo)()

          While (Not ValIdx.DefaultView.EOF)

            retorno.Add(ValIdx.GetInfoData())
            ValIdx.MoveNext()
          End While

          ValIdx.FlushData()

          PesquisaDeIndices.TryAdd(idx_vi, idx_vi)

          ' Add throws on a duplicate key; the re-check above ensures the name is absent at this
          ' point while the lock is held.
          ColecaoDeListaIndices.Add(idx_vi, retorno)

        End SyncLock

      End If


      Return retorno

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Loads every currency correction row once, using a double check on CarregouListaMoeda around a
  ''' lock on ListaMoeda.
  ''' </summary>
  Private Sub BuscarMoedaCorr()
    Try

      If CarregouListaMoeda Then Exit Sub

      SyncLock ListaMoeda

        If CarregouListaMoeda Then Exit Sub


        Dim Moeda As New MoedaCorr()

        Moeda.LoadAll()
        While (Not Moeda.DefaultView.EOF)

          ListaMoeda.Add(Moeda.GetInfoData())
          Moeda.MoveNext()
        End While


        CarregouListaMoeda = True

      End SyncLock

    Catch ex As Exception
      Throw
    End Try
  End Sub




  ''' <summary>
  ''' Loads the series whose Idx_vi equals MoedaAtiva at the time of the first call; because of the
  ''' flag, a later SetMoedaAtiva with another currency does not refresh this list.
  ''' </summary>
  Private Sub ConsultarVetMoeda()
    Try
      SyncLock ListaIndiceMoeda

        If CarregouListaIndiceMoeda Then Exit Sub

        Dim ValIdx As New ValIdx()
        SyncLock ValIdx

          ValIdx.Where.Idx_vi.Value = MoedaAtiva
          ValIdx.Query.Load()
          While (Not ValIdx.DefaultView.EOF)

            ListaIndiceMoeda.Add(ValIdx.GetInfoData())
            ValIdx.MoveNext()
          End While

          CarregouListaIndiceMoeda = True
        End SyncLock


      End SyncLock

    Catch ex As Exception
      Throw
    End Try
  End Sub

  ''' <summary>
  ''' Returns the active-currency entry dated exactly on Data_vi, or Nothing; no earlier entry is
  ''' used as a fallback.
  ''' </summary>
  Private Function ConsultarIndiceMoedaAtiva(Data_vi As Date) As ValIdxInfo
    Try
      SyncLock ListaIndiceMoeda

        ConsultarVetMoeda()

        ' MoedaAtiva is trimmed here but not in the load filter, so stored Idx_vi values must
        ' equal the trimmed name to match.
        Return (From o In ListaIndiceMoeda.AsEnumerable() Where o.Idx_vi = MoedaAtiva.Trim() AndAlso o.Data_vi = Data_vi).FirstOrDefault

      End SyncLock
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns the entries from the one in force on Data_viInicio (the latest dated on or before it)
  ''' through Data_viFinal. Example: entries on Jan 1, Feb 1 and Mar 1 with a start of Jan 15 and an
  ''' end of Feb 20 give Jan 1 and Feb 1.
  ''' </summary>
  Private Function ConsultarProRataIdxValor(idx_vi As String, Data_viInicio As Date, Data_viFinal As Date) As List(Of CalculoValIdx)
    Try

      Dim Idx As List(Of ValIdxInfo) = BuscarIndice(idx_vi)

      ' If no entry is dated on or before Data_viInicio, Max runs over an empty sequence of Date
      ' and throws InvalidOperationException, which reaches the caller.
      Return (From o In Idx _
             Where o.Data_vi >= (From i In Idx _
                                 Where i.Data_vi <= Data_viInicio _
                                 Select i.Data_vi).Max() AndAlso Not o.Data_vi > Data_viFinal _
             Select New CalculoValIdx With {.Data_vi = o.Data_vi, .DataCad_vi = o.DataCad_vi, .DataFim_vi = o.DataFim_vi, .Idx_vi = o.Idx_vi,
                                            .TemIdxMes = IIf(o.Data_vi.ToString("yyyyMM") = Data_viFinal.ToString("yyyyMM"), True, False),
                                            .UsrCad_vi = o.UsrCad_vi, .Valor_vi = o.Valor_vi}).ToList()

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Latest entry dated on or before Data_vi, copied with TemIdxMes True only when it falls in the
  ''' same year and month as Data_vi; Nothing if every entry is later.
  ''' </summary>
  Private Function ConsultarValorIndiceNaData(idx_vi As String, Data_vi As Date) As CalculoValIdx
    Try


      Dim oValIdx As ValIdxInfo = BuscarIndice(idx_vi).FindLast(Function(x) x.Data_vi <= Data_vi)

      Dim result As CalculoValIdx = Nothing

      If Not oValIdx Is Nothing Then
        result = New CalculoValIdx With {.Data_vi = oValIdx.Data_vi, .DataCad_vi = oValIdx.DataCad_vi, .DataFim_vi = oValIdx.DataFim_vi, .Idx_vi = oValIdx.Idx_vi,
                  .TemIdxMes = IIf(oValIdx.Data_vi.ToString("yyyyMM") = Data_vi.ToString("yyyyMM"), True, False)}
        ' Assigns TemIdxMes again by comparing year and month directly, giving the same result as
        ' the yyyyMM text comparison above.
        result.TemIdxMes = (oValIdx.Data_vi.Year = Data_vi.Year And oValIdx.Data_vi.Month = Data_vi.Month)
        result.UsrCad_vi = oValIdx.UsrCad_vi
        result.Valor_vi = oValIdx.Valor_vi
      End If

      Return result
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Picks, among entries from the one in force at Data_viInicio through Data_viFinal, the one with
  ''' the highest value that falls on an adjustment month counted from dtmBaseResiduo.
  ''' </summary>
  Private Function ConsultarValorIndiceEntreDatas(idx_vi As String, Data_viInicio As Date, Data_viFinal As Date, dtmBaseResiduo As Date, intRetroagir As Integer, intPeriodoMesReajuste As Integer) As CalculoValIdx
    Try

      Dim ValIdx As List(Of ValIdxInfo) = BuscarIndice(idx_vi)

      Dim RemontarCorrecao As Object = ValIdx.FindLast(Function(x) x.Data_vi <= Data_viInicio)

      Dim dtmBaseReaj As Date

      ' When no entry precedes Data_viInicio, dtmBaseReaj keeps the default Date, so the lower
      ' bound admits every entry up to Data_viFinal.
      If RemontarCorrecao IsNot Nothing Then
        dtmBaseReaj = RemontarCorrecao.Data_vi
      End If


      Dim oValIdx As List(Of ValIdxInfo) = ValIdx.Where(Function(x)
                                                          ' An entry qualifies when its date, moved forward by
                                                          ' intRetroagir months, lies a whole number of
                                                          ' periods from dtmBaseResiduo. Example: base Jan
                                                          ' 2020 and period 12 accept Jan 2021 (12 months) and
                                                          ' reject Jul 2020 (6 months).
                                                          Dim blnMesReajuste As Boolean = (MetodosGerais.DateDiff(DateInterval.Month, dtmBaseResiduo, x.Data_vi.AddMonths(intRetroagir)) Mod intPeriodoMesReajuste) = 0
                                                          ' For periods longer than one month, the base month
                                                          ' itself (distance 0) and earlier months are also
                                                          ' excluded, so only later anniversaries count; with
                                                          ' period 1, every month qualifies.
                                                          If intPeriodoMesReajuste > 1 Then
                                                            Dim blnMesPosterior As Boolean = MetodosGerais.DateDiff(DateInterval.Month, dtmBaseResiduo, x.Data_vi.AddMonths(intRetroagir)) > 0
                                                            Return x.Data_vi >= dtmBaseReaj AndAlso Not x.Data_vi > Data_viFinal AndAlso blnMesReajuste AndAlso blnMesPosterior
                                                          Else
                                                            Return x.Data_vi >= dtmBaseReaj AndAlso Not x.Data_vi > Data_viFinal AndAlso blnMesReajuste
                                                          End If
                                                        End Function).ToList()

      'Verifica Mes Correto para Correcao no Mes
      Dim oValIdxCorr As ValIdxInfo = (From o In oValIdx _
                                       Order By o.Valor_vi Descending).FirstOrDefault()

      ' The result is the qualifying entry with the highest Valor_vi, not necessarily the latest
      ' one; TemIdxMes compares its month with Data_viFinal.
      Dim result As CalculoValIdx = Nothing

      If Not oValIdxCorr Is Nothing Then
        result = New CalculoValIdx With {.Data_vi = oValIdxCorr.Data_vi, .DataCad_vi = oValIdxCorr.DataCad_vi, .DataFim_vi = oValIdxCorr.DataFim_vi, .Idx_vi = oValIdxCorr.Idx_vi,
                  .TemIdxMes = IIf(oValIdxCorr.Data_vi.ToString("yyyyMM") = Data_viFinal.ToString("yyyyMM"), True, False),
                  .UsrCad_vi = oValIdxCorr.UsrCad_vi, .Valor_vi = oValIdxCorr.Valor_vi}
      End If

      Return result

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Latest entry dated within Data_viInicio..Data_viFinal inclusive, ignoring adjustment months;
  ''' ValorIndice uses it as a second candidate.
  ''' </summary>
  Private Function ConsultarValorIndiceEntreDatas(idx_vi As String, Data_viInicio As Date, Data_viFinal As Date) As CalculoValIdx
    Try
      Dim oValIdx As ValIdxInfo = BuscarIndice(idx_vi).FindLast(Function(x) x.Data_vi >= Data_viInicio AndAlso Not x.Data_vi > Data_viFinal)

      Dim result As CalculoValIdx = Nothing

      If Not oValIdx Is Nothing Then
        result = New CalculoValIdx With {.Data_vi = oValIdx.Data_vi, .DataCad_vi = oValIdx.DataCad_vi, .DataFim_vi = oValIdx.DataFim_vi, .Idx_vi = oValIdx.Idx_vi,
                  .TemIdxMes = (oValIdx.Data_vi.Year = Data_viFinal.Year And oValIdx.Data_vi.Month = Data_viFinal.Month),
                  .UsrCad_vi = oValIdx.UsrCad_vi, .Valor_vi = oValIdx.Valor_vi}
      End If

      Return result
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Entries dated within the inclusive range, with TemIdxMes marking those in Data_viFinal's
  ''' month; ValIdxAcum treats their values as percentages.
  ''' </summary>
  Private Function ConsultarValIdxAcum(idx_vi As String, Data_viInicio As Date, Data_viFinal As Date) As List(Of CalculoValIdx)
    Try

      ' The Idx_vi check is case-insensitive, while the cache lookup in BuscarIndice uses the
      ' exact string.
      Dim result As List(Of CalculoValIdx) = (From o In BuscarIndice(idx_vi) _
                                   Where o.Idx_vi.ToUpper() = idx_vi.ToUpper() AndAlso o.Data_vi >= Data_viInicio AndAlso Not o.Data_vi > Data_viFinal _
             Select New CalculoValIdx With {.Data_vi = o.Data_vi, .DataCad_vi = o.DataCad_vi, .DataFim_vi = o.DataFim_vi, .Idx_vi = o.Idx_vi,
                                            .TemIdxMes = IIf(o.Data_vi.ToString("yyyyMM") = Data_viFinal.ToString("yyyyMM"), True, False),
                                            .UsrCad_vi = o.UsrCad_vi, .Valor_vi = o.Valor_vi}).ToList()


      ' Re-sorted ascending by date because ValIdxAcum multiplies in order and compares each item
      ' with the list's last item.
      Return (From o In result Order By o.Data_vi Ascending).ToList()

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Currency correction rows dated from Data_mc up to the current clock time; rows dated in the
  ''' future are left out.
  ''' </summary>
  Private Function ConsultarMoedaCorr(Data_mc As DateTime) As List(Of MoedaCorrInfo)
    Try
      BuscarMoedaCorr()
      Return (From m In ListaMoeda Where m.Data_mc >= Data_mc AndAlso Not m.Data_mc > Date.Now).ToList()

    Catch ex As Exception
      Throw
    End Try
  End Function

  '''' <summary>
  '''' Retorna o Multiplicador considerado de um investimento que percorreu o
  '''' período como índice.
  '''' </summary>
  '''' <param name="idx_vi">Descrição do tipo do reajuste</param>
  '''' <param name="Data_viInicio">Data inicial do cálculo</param>
  '''' <param name="Data_viFinal">Data final do cálculo</param>
  '''' <param name="vetCalculoDetalhado">Vetor onde são guardados os principais cálculos.</param>
  '''' <param name="blnCorrecaoCrescente">Não permite índice negativo - Sempre considerando a última variação positiva</param>
  '''' <param name="bytTipoCorrecao">Usado para saber o que foi corrigido em detalhe. Caso não seja informado será considerado apenas para valor base</param>
  '''' <param name="dblValorBase">Sendo Valor da base, pode ser usado para identificar pagamentos ou outras opções.</param>
  Public Function ProRataIdxValor(idx_vi As String, Data_viInicio As Date, Data_viFinal As Date, _
                                  Optional vetCalculoDetalhado As CalculoParcelasDetalhado = Nothing, _
                                  Optional blnCorrecaoCrescente As Boolean = False, _
                                  Optional intPeriodoMesReajuste As Integer = 1, _
                                  Optional bytTipoCorrecao As Byte = 0, _
                                  Optional dblValorBase As Double = 0, _
                                  Optional dtmBaseReaj As Date = Nothing, _
                                  Optional intRetroagir As Integer = 0) As GerValIdxResultado


    ' Builds a compound multiplier from consecutive index values. For each entry, its change from
    ' the previous value is spread evenly over the days of its own span, and only the days that
    ' overlap the requested period are applied. With blnCorrecaoCrescente, the result is a running
    ' maximum taken only at adjustment months and at the last entry.
    Try


      ' The first entry returned is the one in force at the start, so the period's first days are
      ' covered by its span.
      Dim vet As List(Of CalculoValIdx) = ConsultarProRataIdxValor(idx_vi, Data_viInicio, Data_viFinal)


      Dim dblProduto As Double = 1.0 : Dim dblFator As Double : Dim lgnDias As Long

      ' Walking start date: each entry's overlap begins at the later of this date and the entry's
      ' own date.
      Dim data_vi_ini As Date = Data_viInicio
      Dim strDt_Mudanca_Ind As Date
      Dim dblValMulAnt As Double
      Dim dblValMul As Double
      Dim strValAnt As Double
      Dim bytTemIdxMes As Byte = 0
      Dim intMes As Integer
      Dim dblProdutoAnt As Double = 1


      Data_viInicio = MetodosGerais.ConverterDataNulaVb6ParaNet(Data_viInicio)
      Data_viFinal = MetodosGerais.ConverterDataNulaVb6ParaNet(Data_viFinal)
      dtmBaseReaj = MetodosGerais.ConverterDataNulaVb6ParaNet(dtmBaseReaj)

      ' Seeding with the first value makes the first entry's change zero, so it contributes a
      ' factor of 1.
      If vet.Count > 0 Then
        dblValMulAnt = vet.Item(0).Valor_vi
      End If

      For Each o As CalculoValIdx In vet

        ' Months from dtmBaseReaj to the entry date moved forward by intRetroagir months; it
        ' decides the checkpoints below.
        intMes = MetodosGerais.DateDiff(DateInterval.Month, dtmBaseReaj, (o.Data_vi.AddMonths(intRetroagir)))
        ' This is the variation against the previous entry. For the first entry dblValMulAnt
        ' equals its own value, so the variation is 0. Example: 100 then 102 gives 0.02.
        ' A Double divided by zero gives Infinity, not the DivideByZeroException the Catch below
        ' answers for a zeroed index.
        If dblValMulAnt = 0 Then Throw New DivideByZeroException()
        dblValMul = (o.Valor_vi / dblValMulAnt) - 1
        ' Inclusive length of the entry's span; an entry dated Feb 1 and ending Feb 29 gives 29
        ' days.
        lgnDias = MetodosGerais.DateDiff(DateInterval.Day, o.Data_vi, o.DataFim_vi) + 1

        ' A span that ends before it starts would make the daily root meaningless, so the call
        ' ends with a failed result carrying Valor 1 and two alert messages.
        If lgnDias <= 0 Then
          Dim resultadoErro As New GerValIdxResultado(False)
          resultadoErro.MensagemAlertaAdd("A data inicial do indice está maior que a data final.")
          resultadoErro.MensagemAlertaAdd("Indice : " & idx_vi & ", Data inicial: " & o.Data_vi.ToString("dd/MM/yyyy"))
          resultadoErro.Valor = 1
          Return resultadoErro
        End If

        ' Daily factor. Example: 100 followed by 102 over a 30-day span gives 1.02^(1/30).
        dblFator = (1 + dblValMul) ^ (1 / lgnDias)

        strDt_Mudanca_Ind = IIf(data_vi_ini >= o.Data_vi, data_vi_ini, o.Data_vi)
        Dim dtm_data_vi_corr As Date = IIf(Data_viFinal > o.DataFim_vi, o.DataFim_vi, Data_viFinal)
        ' Days of the requested period covered by this entry. If 15 of those 30 days fall inside
        ' it, the product is multiplied by 1.02^(15/30), about 1.00995.
        lgnDias = MetodosGerais.DateDiff(DateInterval.Day, strDt_Mudanca_Ind, dtm_data_vi_corr) + 1
        dblProduto = dblProduto * dblFator ^ lgnDias

        ' Advances the walking start date by the days just applied, so the next entry continues
        ' where this one stopped.
        data_vi_ini = data_vi_ini.AddDays(lgnDias)

        'Valor a ser considerado índice CRESCENTE
        If blnCorrecaoCrescente Then

          ' strValAnt keeps the highest value seen so far. Setting dblFator to 1 only affects what
          ' is recorded in the detail, because dblProduto has already been multiplied.
          If MetodosGerais.Dbl(o.Valor_vi) > strValAnt Then
            strValAnt = (o.Valor_vi)
          Else
            dblFator = 1
          End If
        Else
          strValAnt = MetodosGerais.Dbl(o.Valor_vi)
        End If

        ' Checkpoint: dblProdutoAnt takes dblProduto only when it is higher, on months after the
        ' base that fall on a multiple of intPeriodoMesReajuste or on the last entry. The
        ' increasing result therefore never drops and never goes below 1.
        If intMes > 0 OrElse o Is vet.Last Then
          If intMes Mod intPeriodoMesReajuste = 0 OrElse o Is vet.Last Then 'MUDANÇA DE MES

            If dblProduto > dblProdutoAnt Then
              dblProdutoAnt = dblProduto
            End If

          End If
        End If

        ' The next entry's change is measured against this raw value, even when the increasing
        ' mode kept an earlier, higher one in strValAnt.
        dblValMulAnt = o.Valor_vi

        If Not vetCalculoDetalhado Is Nothing Then
          vetCalculoDetalhado.AddProRataIdxValor(bytTipoCorrecao, idx_vi, strDt_Mudanca_Ind, dtm_data_vi_corr, _
                                                 strValAnt, dblFator, _
                                                 IIf(lgnDias <= 0, -1, lgnDias), _
                                                 IIf(blnCorrecaoCrescente, dblProdutoAnt, dblProduto), dblValorBase)
        End If

        ' Counts entries in Data_viFinal's month; blnTemIndiceData reports whether at least one
        ' exists.
        If o.TemIdxMes Then bytTemIdxMes += 1

      Next

      Dim resultado As New GerValIdxResultado(True)

      If Not vetCalculoDetalhado Is Nothing Then
        resultado.VetCalculoDetalhado = vetCalculoDetalhado
      End If


      resultado.blnTemIndiceData = bytTemIdxMes > 0

      Dim retorno As GerValIdxResultado

      'Valor a ser considerado índice CRESCENTE
      If blnCorrecaoCrescente Then
        ' With blnCorrecaoCrescente, the checkpointed maximum is returned instead of the running
        ' product.
        resultado.Valor = dblProdutoAnt
        retorno = resultado
      Else
        resultado.Valor = dblProduto
        retorno = resultado
      End If

      Return retorno

    Catch ex As DivideByZeroException

      ' Reached through the zero check in the loop: a stored value of 0 cannot serve as the
      ' divisor for the next change.
      Dim resultado As New GerValIdxResultado(False)
      resultado.MensagemAlertaAdd("Índice por valor não pode conter valores zerados!")
      resultado.MensagemAlertaAdd("Índice: " & idx_vi)
      Return resultado

    Catch ex As Exception When Err.Number = 5

      ' Failures that the VB Err object reports as number 5 become a failed result; other
      ' exceptions are rethrown.
      Dim resultado As New GerValIdxResultado(False)
      resultado.MensagemAlertaAdd("Existem valores inconsistentes para o índice: " & idx_vi)

      Return resultado

    Catch ex As Exception
      Throw
    End Try

  End Function

  ''' <summary>
  ''' Single-date lookup without a detail record and with every other option at its default.
  ''' </summary>
  Public Function ValorIndice(strIdx As String, strDt As Date) As GerValIdxResultado
    Return ValorIndice(strIdx, strDt, Nothing)
  End Function

  '
  ' Funçao que retorna o valor do indice vigente na data contida em strDt
  '
  'strDt = Data Base de Calculo
  'strDtFinal = Data Final da Correcao
  'vetCalculoDetalhado = vetor que armazena os valores
  Public Function ValorIndice(strIdx As String, strDt As Date, _
                              Optional ByRef vetCalculoDetalhado As CalculoParcelasDetalhado = Nothing, _
                              Optional strDtFinal As Date = Nothing, _
                              Optional intPeriodoMesReajuste As Integer = 1, _
                              Optional bytTipoCorrecao As Byte = 0, _
                              Optional dblValorBase As Double = 0, _
                              Optional dtmBaseResiduo As Date = Nothing, _
                              Optional intRetroagir As Integer = 0) As GerValIdxResultado

    ' Returns an index value divided by the product of currency factors from strDt onward. With no
    ' final date, it uses the entry in force on strDt; otherwise, it uses the larger of the
    ' highest adjustment-month entry and the latest entry in the period. It returns Valor 1 when
    ' nothing matches.
    Try

      strDt = MetodosGerais.ConverterDataNulaVb6ParaNet(strDt)
      strDtFinal = MetodosGerais.ConverterDataNulaVb6ParaNet(strDtFinal)

      ' Example: factors 1000 and 2750 dated after strDt give a divisor of 2,750,000; with no
      ' rows, the divisor stays 1.
      Dim vetMoeda As List(Of MoedaCorrInfo) = ConsultarMoedaCorr(strDt)

      ' Corrigindo valor em moeda ativa
      Dim dblFatorCorr As Double = 1
      For Each strMoeda As MoedaCorrInfo In vetMoeda
        dblFatorCorr *= strMoeda.Fator_mc
      Next


      'Exceção - caso seja a Moeda Ativa
      If strIdx.Trim().ToLower() = MoedaAtiva.ToLower() Then 'Verifica se é segunda moeda

        ' For the active currency itself, an entry dated exactly on strDt is divided by the
        ' correction product and returned with no detail record. Without such an entry, the
        ' general lookup below runs.
        Dim oVl_vi As ValIdxInfo = ConsultarIndiceMoedaAtiva(strDt)

        If oVl_vi IsNot Nothing Then

          Dim resultadoMoedaAtiva As New GerValIdxResultado(True)
          resultadoMoedaAtiva.Valor = (oVl_vi.Valor_vi / dblFatorCorr)
          resultadoMoedaAtiva.blnTemIndiceData = False

          If Not vetCalculoDetalhado Is Nothing Then
            resultadoMoedaAtiva.VetCalculoDetalhado = vetCalculoDetalhado
          End If

          Return resultadoMoedaAtiva

        End If

      End If


      '
      ' ir no vetor de indices e encontrar o indice vigente na data de strDt
      '

      If strDtFinal = Nothing Then

        ' strDtFinal equal to the default Date selects this single-date path.
        Dim vl_vi As CalculoValIdx = ConsultarValorIndiceNaData(strIdx, strDt)

        If vl_vi IsNot Nothing Then

          Dim resultadoIndice As New GerValIdxResultado(True)
          resultadoIndice.Valor = (vl_vi.Valor_vi / dblFatorCorr)
          resultadoIndice.blnTemIndiceData = vl_vi.TemIdxMes

          If Not vetCalculoDetalhado Is Nothing Then

            vetCalculoDetalhado.AddValorIndice(bytTipoCorrecao, strIdx, vl_vi.Data_vi, vl_vi.Valor_vi, _
                                               resultadoIndice.Valor, dblFatorCorr, dblValorBase)
            resultadoIndice.VetCalculoDetalhado = vetCalculoDetalhado

          End If

          Return resultadoIndice

        End If

      Else

        ' Range path: the result is the highest qualifying adjustment-month value between the
        ' entry in force at strDt and strDtFinal.
        Dim vl_vi As CalculoValIdx = ConsultarValorIndiceEntreDatas(strIdx, strDt, strDtFinal, dtmBaseResiduo, intRetroagir, intPeriodoMesReajuste)

        If vl_vi IsNot Nothing Then


          'Garantindo que o valor será maior que o índice vigente na data base
          '
          Dim resultadoIndice As New GerValIdxResultado(True)
          resultadoIndice.Valor = vl_vi.Valor_vi
          resultadoIndice.blnTemIndiceData = vl_vi.TemIdxMes

          ' The date and raw value recorded in the detail follow whichever candidate is kept; the
          ' kept value is divided by the correction product before it is returned.
          Dim dtmDataMenor As Date = vl_vi.Data_vi
          Dim dblValorMenor As Double = vl_vi.Valor_vi

          If vl_vi.TemIdxMes = False Then

            ' Testa se o último índice do período (último ano) não é maior que o gerado pela função do máximo
            '
            vl_vi = ConsultarValorIndiceEntreDatas(strIdx, strDt, strDtFinal)

            If vl_vi IsNot Nothing Then

              ' When the adjustment-month pick falls outside the final month, the latest entry in
              ' the period replaces it only if that entry's value is higher.
              If resultadoIndice.Valor < vl_vi.Valor_vi Then
                resultadoIndice.Valor = vl_vi.Valor_vi
                resultadoIndice.blnTemIndiceData = vl_vi.TemIdxMes

                dtmDataMenor = vl_vi.Data_vi
                dblValorMenor = vl_vi.Valor_vi
              End If

            End If

          End If

          'Correção MONETÁRIA

          '
          resultadoIndice.Valor = (resultadoIndice.Valor) / dblFatorCorr

          If Not vetCalculoDetalhado Is Nothing Then
            vetCalculoDetalhado.AddValorIndice(bytTipoCorrecao, strIdx, dtmDataMenor, dblValorMenor, _
                                               resultadoIndice.Valor, dblFatorCorr, dblValorBase)
            resultadoIndice.VetCalculoDetalhado = vetCalculoDetalhado
          End If

          Return resultadoIndice

        End If

      End If

      ' No matching entry: success with Valor 1, so multiplying by it leaves an amount unchanged.
      Dim resultado As New GerValIdxResultado(True)

      '
      'Garante que Valor seja no mínimo 1 caso algum dos índices escolhidos não começe no período 
      resultado.Valor = 1
      resultado.blnTemIndiceData = False

      Return resultado

    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function ValIdxAcum(strIdx As String, strDti As Date, strDtf As Date, _
                         Optional blnDiario As Boolean = False, Optional vetCalculoDetalhado As CalculoParcelasDetalhado = Nothing, Optional blnCorrecaoCrescente As Boolean = False,
                         Optional intPeriodoMesReajuste As Integer = 1,
                         Optional bytTipoCorrecao As Byte = 0,
                         Optional dblValorBase As Double = 0,
                         Optional dtmBaseResiduo As Date = Nothing, _
                         Optional intRetroagir As Integer = 0) As GerValIdxResultado


    ' Compounds percentage entries. In monthly mode, each entry is applied whole; in daily mode,
    ' each rate is spread over its span and applied to the overlapping days. With
    ' blnCorrecaoCrescente, the product is checkpointed at adjustment months and at the last
    ' entry.
    Try
      Dim dblValMul As Double, dblVerifMod As Double, dblValMulCresc As Double, lgnDias As Long
      Dim dblValorCorrecao As Double, strDt_Mudanca_Ind As Date, strDt_vi_ini_corr As Date, strDt_vi_fim_corr As Date
      Dim intMes As Integer
      Dim bytTemIdxMes As Byte = 0

      strDti = MetodosGerais.ConverterDataNulaVb6ParaNet(strDti)
      strDtf = MetodosGerais.ConverterDataNulaVb6ParaNet(strDtf)

      dtmBaseResiduo = MetodosGerais.ConverterDataNulaVb6ParaNet(dtmBaseResiduo)

      If blnDiario Then
        ' In daily mode, the query starts at the first of the start month, so the entry covering
        ' strDti is included even when it is dated earlier in that month.
        strDt_Mudanca_Ind = New Date(strDti.Year, strDti.Month, 1)
      Else
        strDt_Mudanca_Ind = strDti
      End If

      'Testa período para ver se bate com as parcelas 
      Dim vet As List(Of CalculoValIdx) = ConsultarValIdxAcum(strIdx, strDt_Mudanca_Ind, strDtf)

      dblValMul = 1

      dblValMulCresc = 1

      ' Reset to the real start date so the daily overlap begins at strDti, not at the first of
      ' the month.
      strDt_Mudanca_Ind = strDti

      'Tratamento diferenciado para dias não correntes (Ano de 360 dias a princípio)
      '----------------------------------------------------------------------------
      If Not blnDiario Then

        For Each oVal As CalculoValIdx In vet

          intMes = MetodosGerais.DateDiff(DateInterval.Month, dtmBaseResiduo, (oVal.Data_vi.AddMonths(intRetroagir)))
          ' Example: entries of 0.5 and 0.4 give 1.005 × 1.004 = 1.00902.
          dblValMul = dblValMul * (1 + (oVal.Valor_vi / 100))

          If dblValMul > dblValMulCresc Then
            ' Unlike ProRataIdxValor, the base month itself (intMes = 0) counts as a checkpoint
            ' here.
            If (intMes >= 0 AndAlso intMes Mod intPeriodoMesReajuste = 0) OrElse oVal Is vet.Last Then
              dblValMulCresc = dblValMul
            End If

          End If

          bytTemIdxMes += IIf(oVal.TemIdxMes, 1, 0)

          'Utiliza para registro no vetor de cálculos Detalhados
          '-------------------------------------------------
          If Not vetCalculoDetalhado Is Nothing Then

            dblValorCorrecao = 0

            ' In increasing mode, non-positive rates are recorded as 0 in the detail; the product
            ' above still includes them.
            If (blnCorrecaoCrescente AndAlso oVal.Valor_vi > 0) OrElse (Not blnCorrecaoCrescente) Then
              dblValorCorrecao = oVal.Valor_vi
            End If

            vetCalculoDetalhado.AddValIdxAcumNaoDiario(bytTipoCorrecao, strIdx, oVal.Data_vi, dblValorCorrecao, IIf(blnCorrecaoCrescente, dblValMulCresc, dblValMul), dblValorBase)

          End If

        Next

      Else 'Caso diário

        For Each oVal As CalculoValIdx In vet

          lgnDias = MetodosGerais.DateDiff(DateInterval.Day, oVal.Data_vi, oVal.DataFim_vi) + 1
          dblVerifMod = oVal.Valor_vi / 100
          ' Daily rate. Example: 1 percent over a 30-day span with 10 overlapping days contributes
          ' 1.01^(10/30), about 1.00332.
          dblVerifMod = (1 + dblVerifMod) ^ (1 / lgnDias)
          strDt_vi_ini_corr = IIf(strDt_Mudanca_Ind >= oVal.Data_vi, strDt_Mudanca_Ind, oVal.Data_vi)
          strDt_vi_fim_corr = IIf(strDtf > oVal.DataFim_vi, oVal.DataFim_vi, strDtf)
          lgnDias = MetodosGerais.DateDiff(DateInterval.Day, strDt_vi_ini_corr, strDt_vi_fim_corr) + 1

          ' Entries with no overlapping days are skipped unless they are the last one; the last is
          ' applied even with a non-positive day count.
          If lgnDias > 0 OrElse oVal Is vet.Last Then

            dblValMul = dblValMul * (dblVerifMod ^ lgnDias)
            strDt_Mudanca_Ind = strDt_Mudanca_Ind.AddDays(lgnDias)
            dblValorCorrecao = oVal.Valor_vi

            intMes = MetodosGerais.DateDiff(DateInterval.Month, dtmBaseResiduo, (oVal.Data_vi.AddMonths(intRetroagir)))

            If dblValMul > dblValMulCresc Then
              If (intMes >= 0 AndAlso intMes Mod intPeriodoMesReajuste = 0) OrElse oVal Is vet.Last Then
                dblValMulCresc = dblValMul
              End If

            End If

            ' Zeroing here affects only the detail record, because dblValMul was already
            ' multiplied above.
            If blnCorrecaoCrescente AndAlso oVal.Valor_vi < 0 Then
              dblValorCorrecao = 0
              dblVerifMod = 1
            End If

            'Utiliza para registro no vetor de cálculos Detalhados
            '-------------------------------------------------
            If Not vetCalculoDetalhado Is Nothing Then
              vetCalculoDetalhado.AddValIdxAcumDiario(bytTipoCorrecao, strIdx, strDt_vi_ini_corr, strDt_vi_fim_corr, dblValorCorrecao, dblVerifMod, CInt(lgnDias), IIf(blnCorrecaoCrescente, dblValMulCresc, dblValMul), dblValorBase)
            End If

            bytTemIdxMes += IIf(oVal.TemIdxMes, 1, 0)


          End If

        Next

      End If


      Dim resultado As New GerValIdxResultado(True)

      ' True when at least one applied entry falls in strDtf's month.
      resultado.blnTemIndiceData = bytTemIdxMes > 0

      If blnCorrecaoCrescente Then
        resultado.Valor = dblValMulCresc
      Else
        resultado.Valor = dblValMul
      End If


      If Not vetCalculoDetalhado Is Nothing Then
        resultado.VetCalculoDetalhado = vetCalculoDetalhado
      End If

      Return resultado

    Catch ex As DivideByZeroException

      ' Maps a DivideByZeroException to a failed result with the same messages as ProRataIdxValor;
      ' the shown code here has no step that raises one.
      Dim resultado As New GerValIdxResultado(False)
      resultado.MensagemAlertaAdd("Índice por valor não pode conter valores zerados!")
      resultado.MensagemAlertaAdd("Índice: " & strIdx)
      Return resultado

    Catch ex As Exception When Err.Number = 5

      Dim resultado As New GerValIdxResultado(False)
      resultado.MensagemAlertaAdd("Existem valores inconsistentes para o índice: " & strIdx)

      Return resultado

    Catch ex As Exception
      Throw
    End Try

  End Function


#Region "IDisposable Support"


  Private disposedValue As Boolean ' To detect redundant calls

  ' IDisposable
  Protected Overridable Sub Dispose(disposing As Boolean)
    ' Only sets disposedValue; the caches stay filled, and no method checks the flag, so calls
    ' made after Dispose still run.
    If Not Me.disposedValue Then
      If disposing Then
      End If


    End If
    Me.disposedValue = True
  End Sub

#Region " IDisposable Support "

  ' Do not change or add Overridable to these methods.
  ' Put cleanup code in Dispose(disposing As Boolean) above.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Runs the overridable overload with True, then suppresses finalization for this instance.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

#End Region


#End Region
End Class
