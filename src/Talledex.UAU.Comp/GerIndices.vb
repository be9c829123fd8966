''' <summary>
''' Manages index records and their values in the database, and fetches index series values from the
''' Banco Central web service. Index rows are inserted, updated, queried by status or key, and
''' checked against a fixed list of referencing columns before deletion. For period lookups,
''' SerieIndicesAdd and CodigoIndicesAdd first fill two position-matched lists;
''' BuscarValoresPorPeriodo then walks them, writes each returned item into the #SeriesBC temporary
''' table, and joins that table with Indices and ValIdx. AtualizarValorSeries takes the latest value
''' of each listed index and asks ValidaFechamentoPelaDataCarencia whether a closed fiscal period
''' blocks it. If not, it inserts the value, or writes a history row before updating a changed one.
''' </summary>
<ComClass()>
Public Class GerIndices
  Implements IDisposable

#Region "Atributos"
  ''' <summary>
  ''' Series numbers to query, created on the first SerieIndicesAdd call and never cleared, so
  ''' repeated adds accumulate; entry i belongs to entry i of ListaCodigoIndicesValue.
  ''' </summary>
  Private ListaSeriesIndicesValue As List(Of Long)
  ''' <summary>
  ''' Index codes that match the series numbers by position; BuscarValoresPorPeriodo reads entry i
  ''' for series i, so it needs at least as many entries.
  ''' </summary>
  Private ListaCodigoIndicesValue As List(Of String)

#End Region
#Region "Metodos"

  ''' <summary>
  ''' Delegates the insert to the repository inside a Using block, so the repository is disposed
  ''' even when Insert throws.
  ''' </summary>
  Public Sub InsertIndice(indicesInfo As Repositorio.IndicesInfo)

    Try
      Using IndicesDB As New Repositorio.Indices
        IndicesDB.Insert(indicesInfo)
      End Using

    Catch ex As Exception
      Throw ex
    End Try

  End Sub
  ''' <summary>
  ''' Builds the UPDATE by hand: text values go in single quotes with embedded quotes doubled (ab'c
  ''' becomes 'ab''c'), and numeric values go in bare; only the row whose Cod_idx matches is
  ''' changed.
  ''' </summary>
  Public Sub UpdateIndice(indicesInfo As Repositorio.IndicesInfo)
    Dim Sql As New Text.StringBuilder

    Try
      With Sql
        .Append("UPDATE INDICES SET ")
        .AppendFormat("{0} = '{1}', ", indicesInfo.ColumnNames.Descr_idx, Replace(indicesInfo.Descr_idx, "'", "''"))
        .AppendFormat("{0} = '{1}', ", indicesInfo.ColumnNames.IntSing_idx, Replace(indicesInfo.IntSing_idx, "'", "''"))
        .AppendFormat("{0} = '{1}', ", indicesInfo.ColumnNames.IntPl_idx, Replace(indicesInfo.IntPl_idx, "'", "''"))
        .AppendFormat("{0} = '{1}', ", indicesInfo.ColumnNames.FracSing_idx, Replace(indicesInfo.FracSing_idx, "'", "''"))
        .AppendFormat("{0} = '{1}', ", indicesInfo.ColumnNames.FracPl_idx, Replace(indicesInfo.FracPl_idx, "'", "''"))
        .AppendFormat("{0} =  {1} , ", indicesInfo.ColumnNames.Tipo_idx, indicesInfo.Tipo_idx)
        .AppendFormat("{0} =  {1} , ", indicesInfo.ColumnNames.AtInat_idx, indicesInfo.AtInat_idx)
        ' A Nothing mapping is written as the SQL literal NULL rather than as an empty quoted
        ' string.
        .AppendFormat("{0} =  {1}, ", indicesInfo.ColumnNames.DeParaWebService_idx, IIf(indicesInfo.DeParaWebService_idx Is Nothing, "NULL", "'" & Replace(indicesInfo.DeParaWebService_idx, "'", "''") & "'"))
        .AppendFormat("{0} =  {1} , ", indicesInfo.ColumnNames.DiasCarenciaFechamento_idx, indicesInfo.DiasCarenciaFechamento_idx)
        ' The Boolean becomes 1 or 0 so that it fits a numeric column.
        .AppendFormat("{0} =  {1} ,  ", indicesInfo.ColumnNames.AtualizaAutomatico_idx, Convert.ToByte(indicesInfo.AtualizaAutomatico_idx))
        ' A TipoIndice_idx of zero is stored as NULL, so zero stands for "no type".
        .AppendFormat("{0} =  {1} ", indicesInfo.ColumnNames.TipoIndice_idx, If(indicesInfo.TipoIndice_idx = 0, "NULL", indicesInfo.TipoIndice_idx))
        .Append("WHERE ")
        ' Cod_idx appears only in the WHERE clause, so this method cannot change an index's code.
        .AppendFormat("{0} = '{1}' ", indicesInfo.ColumnNames.Cod_idx, Replace(indicesInfo.Cod_idx, "'", "''"))
      End With

      Using IndicesDB As New Repositorio.Indices
        IndicesDB.ExecuteSql(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
      End Using

    Catch ex As Exception
      Throw
    End Try
  End Sub
  ''' <summary>
  ''' Returns the loaded repository collection itself; the caller owns it and should dispose it.
  ''' </summary>
  Public Function ConsultarIndices() As Repositorio.Indices

    Dim colIndices As New Repositorio.Indices
    colIndices.LoadAll()
    Return colIndices

  End Function
  ''' <summary>
  ''' Ambos disables the filter; any other enum value is compared directly with AtInat_idx, so the
  ''' enum's numeric values must equal the stored codes.
  ''' </summary>
  Public Function ConsultarIndicesPorStatus(Status As EnumStatusAtivoInativoFiltro) As Repositorio.Indices

    Dim colIndices As New Repositorio.Indices

    If Not Status = EnumStatusAtivoInativoFiltro.Ambos Then
      colIndices.Where.AtInat_idx.Value = Status
    End If

    ' With no Where value set, the load returns every row.
    colIndices.Query.Load("AND")

    Return colIndices

  End Function
  ''' <summary>
  ''' The collection is returned whether or not a row matched, so the caller must check its
  ''' contents.
  ''' </summary>
  Public Function ConsultarIndicesPelaChave(Cod_idx As String) As Repositorio.Indices

    Dim colIndices As New Repositorio.Indices
    colIndices.LoadByPrimaryKey(Cod_idx)
    Return colIndices

  End Function
  ''' <summary>
  ''' Runs one count query per referencing column and stops at the first column that holds cod_idx.
  ''' It then fills MensagemREtorno and returns True; False means no listed column uses the code,
  ''' and the message is left untouched.
  ''' </summary>
  Public Function VerificarUsodoIndice(cod_idx As String, ByRef MensagemREtorno As String) As Boolean

    Dim i As Short
    Dim Tabela As String
    Dim Campo As String
    Dim Utilizacao As String

    For i = 1 To 22
      ' A new collection is made on each pass so that the previous pass's join and aggregate do
      ' not carry over.
      Dim colIndices As New Repositorio.Indices

      ' The count is aliased TotReg so that GetColumn can read it after the load.
      colIndices.Aggregate.Cod_idx.Function = DAL.AggregateParameter.Func.Count
      colIndices.Aggregate.Cod_idx.Alias = "TotReg"
      colIndices.Where.Cod_idx.Value = cod_idx

      ' Each case gives "Table.Column". Adding a table means adding a case here, adding a matching
      ' case in the message Select below, and raising the loop bound.
      Select Case i
        Case 1
          Campo = "CompIns.moeda_cins"
        Case 2
          Campo = "InsumosGeral.moeda_ins"
        Case 3
          Campo = "MoedaCorr.moeda_mc"
        Case 4
          Campo = "PesBem.moeda_pb"
        Case 5
          Campo = "PesConj.moeda_pc"
        Case 6
          Campo = "PesFis.moeda_pf"
        Case 7
          Campo = "ContasPagas.IndiceProc_Pag"
        Case 8
          Campo = "ContasReceber.IdxReaj_Prc"
        Case 9
          Campo = "Dados_Proc.Indice_Proc"
        Case 10
          Campo = "Recebidas.IdxReaj_Rec"
        Case 11
          Campo = "ResumoFiscal.IndiceProc_Ref"
        Case 12
          Campo = "VendasLogParc.IdxReaj_Vlp"
        Case 13
          Campo = "VendRecLogParc.IdxReaj_Vrl"
        Case 14
          Campo = "ItensReajContrato.Indice_item"
        Case 15
          Campo = "ModVenParcela.Reajuste_MvPar"
        Case 16
          Campo = "ModVenPlanoIdx.CodIdx_MvIdx"
        Case 17
          Campo = "ItensReajContratoVenda.indice_ircv"
        Case 18
          Campo = "ItensReajContratoVendaHist.indice_ircv"
        Case 19
          Campo = "PlanoIndexador.IdxReaj_pidx"
        Case 20
          Campo = "CInsOrca.moeda_cio"
        Case 21
          Campo = "CompIns.moeda_cins"
        Case 22
          Campo = "CompInsGe.moeda_cins"
      End Select

      ' Splits the pair at the dot: "PesFis.moeda_pf" gives Tabela "PesFis" and Campo "moeda_pf";
      ' InStr is 1-based, so subtracting 1 gives the length before the dot.
      Tabela = Left(Campo, InStr(Campo, ".") - 1)
      colIndices.Joins.Add(Tabela)
      Campo = Campo.Substring(Campo.IndexOf(".") + 1)
      ' Joins that table's column to Indices.Cod_idx, so the count only covers rows that reference
      ' the index.
      colIndices.Joins(Tabela).Cod_idx.JoinColumn = Campo

      colIndices.Query.Load("AND")
      If colIndices.GetColumn("TotReg") > 0 Then
        ' The suffix is chosen with the same i as the column, so both Select blocks must stay
        ' aligned.
        Select Case i
          Case 1
            Utilizacao = " na Composição de Insumo"
          Case 2
            Utilizacao = " na Composição de Insumo"
          Case 3
            Utilizacao = " em Moeda Corrente"
          Case 4
            Utilizacao = " em Bens Pessoais"
          Case 5
            Utilizacao = " em Conjuge de Pessoas"
          Case 6
            Utilizacao = " em Pessoa Física"
          Case 7
            Utilizacao = " em Contas Pagas"
          Case 8
            Utilizacao = " em Contas a Receber"
          Case 9
            Utilizacao = " em Contas a Pagar/Emissão"
          Case 10
            Utilizacao = " em Contas Recebidas"
          Case 11
            Utilizacao = " em Resumo Fiscal"
          Case 12
            Utilizacao = " em Vendas"
          Case 13
            Utilizacao = " em Vendas Recebidas"
          Case 14
            Utilizacao = " em Reajustes de Contratos"
          Case 15
            Utilizacao = " em Parcelas do Modelo de Venda"
          Case 16
            Utilizacao = " em Plano Indexador do Modelo de Venda"
          Case 17
            Utilizacao = " em Contrato de Venda"
          Case 18
            Utilizacao = " em Histórico do Contrato de Venda"
          Case 19
            Utilizacao = " em Plano Indexador"
          Case 20
            Utilizacao = " na Composição de Insumo do Orçamento"
          Case 21
            Utilizacao = " na Composição de Insumo"
          Case 22
            Utilizacao = " na Composição de Insumo Geral"
        End Select
        MensagemREtorno = "Não foi possivel excluir o Indice " & cod_idx & "," & vbCrLf & "pois está sendo utilizado" & Utilizacao & "."
        Return True
      End If
    Next i
    Return False
  End Function
  ''' <summary>
  ''' Returns the companies whose closed fiscal periods fall on or after the index period's end plus
  ''' the index's grace days, which means the period falls inside a closed period. Each row carries
  ''' the latest closing date plus grace days as DataCarencia.
  ''' </summary>
  Public Function BuscaEmpresaMesCaixaFechadoIndice(strIndice As String, dataFinalValIndice As Date) As UAUADODB.Recordset
    Dim Sql As New Text.StringBuilder

    Dim recIndices As New DAL.UAUrecordset
    Dim recordsetRet As UAUADODB.Recordset

    Try
      With Sql
        .AppendLine("SELECT Empresas.Codigo_emp, Empresas.Desc_emp, MAX(DATEADD(DAY, DiasCarenciaFechamento_idx, Data_fef))")
        .AppendLine(" AS DataCarencia  FROM ( ")
        ' The inner query pairs every closed FechaFiscal row with every Indices row through the
        ' FULL JOIN ON 1 = 1; the outer WHERE then keeps only the requested index.
        .AppendLine("	SELECT Empresa_fef, Cod_idx, DiasCarenciaFechamento_idx, Tipo_fef, ")
        .AppendLine("          /*Para fechamentos diferentes de diários, seta para o primeiro dia do mês*/ ")
        .AppendLine("	       CASE WHEN Tipo_fef = 0 THEN Data_fef ")
        .AppendLine("          ELSE CONVERT (DATETIME, ")
        ' Style 103 reads day/month/year, so '01/' + month + '/' + year turns a non-daily closing
        ' date into the 1st of its month.
        .AppendLine("               '01/' + CAST(MONTH(Data_fef) AS VARCHAR) + '/' + CAST(YEAR(Data_fef) AS VARCHAR), ")
        .AppendLine("               103 ) END AS Data_fef ")
        .AppendLine("   FROM FechaFiscal ")
        .AppendLine("   FULL JOIN ( ")
        .AppendLine("           /*Buscando os índices com de para e que atualizam automático*/ ")
        .AppendLine("			SELECT Cod_idx, DiasCarenciaFechamento_idx FROM Indices ")
        .AppendLine("   ) Indices ON 1 = 1 ")
        .AppendLine("   WHERE Status_fef = 1 /*Fechado*/ ")
        .AppendLine(") DataFechamento ")
        .AppendLine("INNER JOIN Empresas ")
        .AppendLine("   ON Empresas.Codigo_emp = DataFechamento.Empresa_fef ")
        ' The index code has its quotes doubled, the same way the other hand-built statements
        ' handle text.
        .AppendFormat("WHERE Cod_idx = '{0}' ", Replace(strIndice, "'", "''"))
        .AppendLine("   AND (DATEADD(DAY, DiasCarenciaFechamento_idx, ")
        ' The end date is normalized like the closing date. For example, a monthly closing on the
        ' 15th of month M becomes the 1st of M, while an end date in month M-1 plus 5 grace days
        ' gives the 6th of M-1, which is no later, so the company is listed.
        .AppendFormat("         (CASE WHEN Tipo_fef = 0 THEN '{0}' ", dataFinalValIndice.ToString("MM/dd/yyyy"))
        .AppendLine("           ELSE CONVERT (DATETIME, ")
        ' MONTH and YEAR are applied to the MM/dd/yyyy literal, so the server must read that
        ' literal month-first.
        .AppendFormat("             '01/' + CAST(MONTH('{0}') AS VARCHAR) + '/' + CAST(YEAR('{1}') AS VARCHAR), ", dataFinalValIndice.ToString("MM/dd/yyyy"), dataFinalValIndice.ToString("MM/dd/yyyy"))
        .AppendLine("               103 ) END))) <= Data_fef ")
        .AppendLine("GROUP BY Empresas.Codigo_emp, Empresas.Desc_emp ")
      End With

      Using indices As New Repositorio.Indices
        recordsetRet = indices.LoadSqlRecordset(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdStoredProc)
      End Using
    Catch ex As Exception
      Throw
    End Try

    Return recordsetRet
  End Function
  ''' <summary>
  ''' Returns the blocking company codes as a comma-separated string; an empty string means no
  ''' company blocks this index period.
  ''' </summary>
  Public Function ValidaFechamentoPelaDataCarencia(strIndice As String, dataFinalValIndice As Date) As String

    Try
      Dim recFechamentos As DAL.UAUrecordset
      Dim codigosEmp As String = ""
      recFechamentos = BuscaEmpresaMesCaixaFechadoIndice(strIndice, dataFinalValIndice)

      While Not recFechamentos.EOF
        ' Each code is written with a leading ", ", for example ", 1, 4" for companies 1 and 4.
        codigosEmp = codigosEmp & ", " & recFechamentos.Fields("Codigo_emp").Value
        recFechamentos.MoveNext()
      End While

      ' Removes the first two characters, so the example becomes "1, 4"; with no rows the empty
      ' string is returned as is.
      If (Not String.IsNullOrEmpty(codigosEmp)) Then codigosEmp = Mid(codigosEmp, 3)

      Return codigosEmp
    Catch ex As Exception
      Throw
    End Try

  End Function
  Public Sub InsertValorIndice(valIdxInfo As Repositorio.ValIdxInfo)

    Try
      Using valIdxDB As New Repositorio.ValIdx
        valIdxDB.Insert(valIdxInfo)
      End Using

    Catch ex As Exception
      Throw
    End Try

  End Sub
  ''' <summary>
  ''' Only DataFim_vi and Valor_vi change; the row is found by index code plus start date. The en-US
  ''' culture writes dates month-first and decimals with a point.
  ''' </summary>
  Public Sub UpdateValIndice(valIdxInfo As Repositorio.ValIdxInfo)
    Dim Sql As New Text.StringBuilder
    Dim dataICulture As New Globalization.CultureInfo("en-US")

    Try
      With Sql
        .Append("UPDATE VALIDX SET ")
        .AppendFormat(dataICulture, "{0} = '{1}', ", valIdxInfo.ColumnNames.DataFim_vi, valIdxInfo.DataFim_vi)
        .AppendFormat(dataICulture, "{0} =  {1} ", valIdxInfo.ColumnNames.Valor_vi, valIdxInfo.Valor_vi)
        .Append("WHERE ")
        .AppendFormat("{0} = '{1}' AND ", valIdxInfo.ColumnNames.Idx_vi, Replace(valIdxInfo.Idx_vi, "'", "''"))
        ' Data_vi is formatted with the same culture as when it was stored, so the WHERE must
        ' produce the exact stored start date to match the row.
        .AppendFormat(dataICulture, "{0} = '{1}' ", valIdxInfo.ColumnNames.Data_vi, valIdxInfo.Data_vi)
      End With

      Using valIdxDB As New Repositorio.ValIdx
        valIdxDB.ExecuteSql(Sql.ToString, Nothing, UAUADODB.CommandTypeEnum.adCmdText, Nothing)
      End Using
    Catch ex As Exception
      Throw
    End Try

  End Sub
  Public Sub InsertHistoricoIndice(valIdxHistoricoInfo As Repositorio.ValIdxHistoricoInfo)

    Try
      Using valIdxHistoricoDB As New Repositorio.ValIdxHistorico
        valIdxHistoricoDB.Insert(valIdxHistoricoInfo)
      End Using

    Catch ex As Exception
      Throw
    End Try

  End Sub
  ''' <summary>
  ''' The Integer is widened to Long; each call must be paired with a CodigoIndicesAdd call in the
  ''' same order.
  ''' </summary>
  Public Sub SerieIndicesAdd(valor As Integer)
    If ListaSeriesIndicesValue Is Nothing Then
      ListaSeriesIndicesValue = New List(Of Long)
    End If

    ListaSeriesIndicesValue.Add(valor)
  End Sub
  Public Sub CodigoIndicesAdd(codigo As String)
    If ListaCodigoIndicesValue Is Nothing Then
      ListaCodigoIndicesValue = New List(Of String)
    End If

    ListaCodigoIndicesValue.Add(codigo)
  End Sub
  ''' <summary>
  ''' Asks the service for each listed series over the period and stores every numeric item in
  ''' #SeriesBC with its code and computed period end. It then returns those rows joined with
  ''' Indices and left-joined with ValIdx, so rows with an existing stored value show it and new
  ''' ones show NULLs. Service errors are collected in mensagemRetorno instead of being thrown.
  ''' </summary>
  Public Function BuscarValoresPorPeriodo(dataInicio As String, dataFim As String, ByRef mensagemRetorno As String) As UAUADODB.Recordset
    Dim recordset As UAUADODB.Recordset
    Dim sql As New Text.StringBuilder
    Dim xmlString As String
    Dim xmlString_ As String

    Dim serializador As Comp.Utilitarios.Web.XML.XMLSerializador = New Utilitarios.Web.XML.XMLSerializador()
    Dim xmlErro As Exception = New Exception()

    Dim xmlRespostaWebService As New Comp.BancoCentral.Xml.respostaWS()

    Dim serieIndices As New Comp.BancoCentral.Xml.SERIES()
    Dim repIndice As New Repositorio.Indices()

    Dim vetorInteiro() As Long
    ' The same name is used for creation, the inserts, the final SELECT and both DROP statements.
    Dim nomeTabelaTemporaria As String = "#SeriesBC"
    Dim tabelaTemporariaCriada As Boolean
    Dim strMsgCabecalho As String

    Dim dataFinal As Date
    Dim dataAtual As Date
    Dim dataICulture As New Globalization.CultureInfo("en-US")
    Dim dataItemCulture As New Globalization.CultureInfo("pt-BR")
    Dim houveErro As Boolean

    Try
      strMsgCabecalho = "O Banco Central retornou as seguintes observações durante a atualização dos índices: " & vbCrLf

      ' Only the series list is checked here.
      If (ListaSeriesIndicesValue Is Nothing) Then
        mensagemRetorno = "- A lista de indices não foi preenchida"

        Throw New Exception("- A lista de indices não foi preenchida")
      End If

      tabelaTemporariaCriada = CriarTabelaTemporaria(nomeTabelaTemporaria)

      ' A one-element array is reused so that each service call asks for a single series.
      ReDim vetorInteiro(0)
      For i As Integer = 0 To ListaSeriesIndicesValue.Count - 1
        vetorInteiro(0) = Long.Parse(ListaSeriesIndicesValue(i))

        xmlString = AtualizacaoAutomatica.SuporteNetSite.Indices().getValoresSeries(vetorInteiro, dataInicio, dataFim)

        If serializador.Deserializar(xmlString, serieIndices, xmlErro) Then
          For Each serie In serieIndices.SERIE

            For Each item In serie.ITEM

              sql = New Text.StringBuilder()
              ' The latest-value reply is fetched for every item, but only its PERIODICIDADE is
              ' used, to work out the period end.
              xmlString_ = AtualizacaoAutomatica.SuporteNetSite.Indices().getUltimoValorSerie(vetorInteiro(0))

              If serializador.Deserializar(xmlString_, xmlRespostaWebService, xmlErro) Then
                ' Items whose VALOR is not numeric are skipped without a message.
                If IsNumeric(item.VALOR) Then
                  Dim dataI As Date

                  dataI = Convert.ToDateTime(item.DATA, dataItemCulture).Date                                         ' Bug gerado por causa da configuracao brasileira do servico. O banco central essa mandando no formato mm-dd-yyyy, mas mesmo assim o servico está formatando para o formado brasileiro dd-mm-yyyy, gerando o erro
                  ' The period end is the start plus one period minus a day: weekly gives start +
                  ' 6 days, and a monthly period starting on the 1st ends on the last day of that
                  ' month. An unknown code leaves dataFinal with its value from the previous item.
                  Select Case xmlRespostaWebService.SERIE.PERIODICIDADE
                    Case "D"
                      dataFinal = dataI

                    Case "S"
                      dataFinal = DateAdd(DateInterval.Day, -1, dataI.AddDays(7))

                    Case "M"
                      dataFinal = DateAdd(DateInterval.Day, -1, dataI.AddMonths(1))

                    Case "T"
                      dataFinal = DateAdd(DateInterval.Day, -1, dataI.AddMonths(3))

                    Case "A"
                      dataFinal = DateAdd(DateInterval.Day, -1, dataI.AddYears(1))
                  End Select


                  sql.AppendFormat("INSERT INTO {0}(NumSerie_ser, Codigo_ser, DataInicial_ser, DataFinal_ser, Valor_ser) ", nomeTabelaTemporaria)
                  ' The en-US culture writes the dates month-first, and the value is inserted
                  ' unquoted as a number.
                  sql.AppendFormat(dataICulture, "VALUES ('{0}','{1}', '{2}','{3}',{4})", serie.ID, Replace(ListaCodigoIndicesValue(i), "'", "''"), dataI, dataFinal, item.VALOR)

                  repIndice.ExecuteSql(sql.ToString)
                End If


              Else
                ' The raw reply of the latest-value call is appended as a "- " line.
                mensagemRetorno &= "- " & xmlString_ & vbCrLf
              End If
            Next

          Next
        Else
          ' If the period reply cannot be deserialized, its text is reported and the whole series
          ' is skipped.
          mensagemRetorno &= "- " & xmlString & vbCrLf
        End If
      Next

      ' The header is added whenever mensagemRetorno is not Nothing, which includes any text the
      ' caller passed in.
      If Not IsNothing(mensagemRetorno) Then
        mensagemRetorno = strMsgCabecalho & mensagemRetorno
      End If

      sql = New Text.StringBuilder
      sql.AppendFormat("SELECT * FROM {0} ", nomeTabelaTemporaria)
      sql.AppendFormat("INNER JOIN {0} ", "Indices")
      ' The join needs both the series number and the code to match an Indices row, so temporary
      ' rows whose pair is unknown are dropped.
      sql.AppendFormat("ON {0} = {1} ", "NumSerie_ser", "DeParaWebService_idx")
      sql.AppendFormat("AND {0} = {1} ", "Codigo_ser", "Cod_idx")
      sql.AppendFormat("LEFT JOIN {0} ", "ValIdx")
      sql.AppendFormat("ON {0} = {1} ", "Idx_vi", "Cod_idx")
      sql.AppendFormat("AND {0} = {1} ", "Data_vi", "DataInicial_ser")
      sql.AppendFormat("ORDER BY {0}, {1}", "Codigo_ser", "DataInicial_ser")

      recordset = repIndice.LoadSqlRecordset(sql.ToString)

      sql = New Text.StringBuilder
      ' On success the table is dropped here, which is why Finally drops it only when an error
      ' occurred.
      sql.AppendFormat("DROP TABLE {0} ", nomeTabelaTemporaria)
      repIndice.ExecuteSql(sql.ToString)

      Return recordset
    Catch ss As Web.Services.Protocols.SoapException
      houveErro = True

      ' Connection failures, recognized by English or Portuguese wording, become a validation
      ' exception with a retry message; other SOAP errors are rethrown as they are.
      If (ss.Message.ToLower.Contains("unable") AndAlso ss.Message.Contains("connect")) Or _
         (ss.Message.ToLower.Contains("conectar") AndAlso ss.Message.Contains("servidor")) Then
        Throw New ExceptionValidacaoUAU("Erro de comunicação com o Banco Central, aguarde alguns instantes e tente novamente!")
      End If

      Throw

    Catch ex As Exception
      houveErro = True

      Throw ex
    Finally
      ' The table is dropped only if CriarTabelaTemporaria had returned before the failure.
      If houveErro Then
        If (tabelaTemporariaCriada) Then
          sql = New Text.StringBuilder
          sql.AppendFormat("DROP TABLE {0} ", nomeTabelaTemporaria)
          repIndice.ExecuteSql(sql.ToString)
        End If
      End If
    End Try
  End Function
  ''' <summary>
  ''' For each index in listaDeIndices, fetches its latest service value and checks for blocking
  ''' fiscal closings. If nothing blocks it and no row exists for that date, the value is inserted.
  ''' If a row exists with a different value and blnAtualizaValores is set, a history row is written
  ''' and the row is updated. Equal values are left alone.
  ''' </summary>
  Public Function AtualizarValorSeries(usuario As String, listaDeIndices As String, blnAtualizaValores As Boolean) As ResultadoExecucao
    Dim xmlString As String
    Dim xmlErro As Exception = New Exception()
    Dim xmlRespostaWebService As New Comp.BancoCentral.Xml.respostaWS()
    Dim serializador As Comp.Utilitarios.Web.XML.XMLSerializador = New Utilitarios.Web.XML.XMLSerializador()

    Dim valIdxInfo As New Repositorio.ValIdxInfo
    Dim valIdxHistoricoInfo As New Repositorio.ValIdxHistoricoInfo

    Dim valIdx As New Repositorio.ValIdx
    Dim indices As New Repositorio.Indices

    Dim respostaWebService As New ResultadoExecucao
    Dim dataLimite As Date = Nothing
    Dim strListaEmpresa As String
    Dim geraNumControl As New GerNumControl

    Try
      respostaWebService.Sucesso = True

      indices.Query.AddResultColumn(Repositorio._Indices.ColumnNames.Cod_idx)
      indices.Query.AddResultColumn(Repositorio._Indices.ColumnNames.DeParaWebService_idx)
      indices.Query.AddResultColumn(Repositorio._Indices.ColumnNames.DiasCarenciaFechamento_idx)

      ' With the In operator, listaDeIndices is used as the value list of an IN filter on Cod_idx.
      indices.Where.Cod_idx.Operator = DAL.WhereParameter.Operand.In
      indices.Where.Cod_idx.Value = listaDeIndices
      indices.Query.Load("AND")

      While Not indices.DefaultView.EOF
        ' DeParaWebService_idx must hold a number, since Long.Parse throws a FormatException
        ' otherwise and ends the whole run.
        xmlString = AtualizacaoAutomatica.SuporteNetSite.Indices().getUltimoValorSerie(Long.Parse(indices.DeParaWebService_idx))

        If serializador.Deserializar(xmlString, xmlRespostaWebService, xmlErro) Then
          valIdxInfo = New Repositorio.ValIdxInfo()

          valIdxInfo.Idx_vi = indices.Cod_idx
          ' The start date is built from the reply's year, month and day fields.
          valIdxInfo.Data_vi = New Date(xmlRespostaWebService.SERIE.DATA.ANO, xmlRespostaWebService.SERIE.DATA.MES, xmlRespostaWebService.SERIE.DATA.DIA)
          valIdxInfo.Valor_vi = xmlRespostaWebService.SERIE.VALOR

          ' Uses the same period-end rule as BuscarValoresPorPeriodo.
          Select Case xmlRespostaWebService.SERIE.PERIODICIDADE
            Case "D"
              valIdxInfo.DataFim_vi = valIdxInfo.Data_vi

            Case "S"
              valIdxInfo.DataFim_vi = DateAdd(DateInterval.Day, -1, valIdxInfo.Data_vi.AddDays(7))

            Case "M"
              valIdxInfo.DataFim_vi = DateAdd(DateInterval.Day, -1, valIdxInfo.Data_vi.AddMonths(1))

            Case "T"
              valIdxInfo.DataFim_vi = DateAdd(DateInterval.Day, -1, valIdxInfo.Data_vi.AddMonths(3))

            Case "A"
              valIdxInfo.DataFim_vi = DateAdd(DateInterval.Day, -1, valIdxInfo.Data_vi.AddYears(1))
          End Select

          valIdxInfo.UsrCad_vi = usuario
          valIdxInfo.Anexos_vi = 0
          ' A time-only string converts back with today's date, so this is the current moment
          ' without fractions of a second.
          valIdxInfo.DataCad_vi = Convert.ToDateTime(Date.Now.ToLongTimeString())
          valIdxInfo.TipoCadastro_vi = CShort(1)

          '' valida se tem empresa com fechamento de caixa, a partir da data final do valor do indice, 
          ''   verificar depois se pode atualizar o indice mesmo com o caixa fechado.
          strListaEmpresa = ValidaFechamentoPelaDataCarencia(valIdxInfo.Idx_vi, valIdxInfo.DataFim_vi)
          If String.IsNullOrEmpty(strListaEmpresa) Then
            If valIdx.LoadByPrimaryKey(valIdxInfo.Data_vi, valIdxInfo.Idx_vi) Then
              If valIdx.Valor_vi <> valIdxInfo.Valor_vi And blnAtualizaValores Then
                ' The control number key includes the index code, so history numbering is kept per
                ' index; the number is cast to Short.
                valIdxHistoricoInfo.Num_vih = CShort(geraNumControl.GeraNumControl("HISTORICOIDX" & "-" & valIdxInfo.Idx_vi, Nothing))
                valIdxHistoricoInfo.Idx_vih = valIdxInfo.Idx_vi
                ' The history row records the newly received value and period, and it is inserted
                ' before the update.
                valIdxHistoricoInfo.Valor_vih = valIdxInfo.Valor_vi
                valIdxHistoricoInfo.DataIni_vih = valIdxInfo.Data_vi
                valIdxHistoricoInfo.DataFim_vih = valIdxInfo.DataFim_vi

                valIdxHistoricoInfo.DataCad_vih = Convert.ToDateTime(Date.Now.ToLongTimeString())
                valIdxHistoricoInfo.UsrCad_vih = usuario
                valIdxHistoricoInfo.TipoCadastro_vih = CShort(1)

                InsertHistoricoIndice(valIdxHistoricoInfo)

                UpdateValIndice(valIdxInfo)
              End If
            Else
              InsertValorIndice(valIdxInfo)
            End If
          Else
            ' Only used for the message: the period end plus the grace days, shown day-first.
            dataLimite = DateAdd(DateInterval.Day, indices.DiasCarenciaFechamento_idx, valIdxInfo.DataFim_vi)
            ' Each failure overwrites Mensagem, so only the last failure reaches the caller, and
            ' Sucesso is set from it after the loop.
            respostaWebService.Mensagem = "Não foi possível atualizar o índice: " & indices.Cod_idx & ". Existem empresas com fechamento de caixa. Data considerada: " & dataLimite.ToString("dd/MM/yyyy") & ". Empresas: " &
                                          strListaEmpresa & "."
          End If
        Else
          respostaWebService.Mensagem = "Não foi possível atualizar o índice: " & indices.Cod_idx & " | " & indices.DeParaWebService_idx & ". O Banco Central retornou um erro."
        End If


        indices.MoveNext()
      End While

      If (respostaWebService.Mensagem <> "") Then
        respostaWebService.Sucesso = False
      End If

      Return respostaWebService
    Catch ex As Exception
      Throw
    End Try

  End Function
  ''' <summary>
  ''' Defines the columns by copying the types of existing columns (series number, code and a
  ''' non-null value) and adds two datetime columns. It then creates the table under a NOT EXISTS
  ''' guard and returns True whenever no exception occurs.
  ''' </summary>
  Private Function CriarTabelaTemporaria(strNomeTabela As String) As Boolean
    Dim Sql As New Text.StringBuilder
    Dim gerTmpTable As New GerTabelaTemporaria
    Dim indices As New Repositorio.Indices

    Try
      'Campos da tabela temporaria
      gerTmpTable.AddColunaExiste("DeParaWebService_idx", "Indices", "NumSerie_ser")
      gerTmpTable.AddColunaExiste("Cod_idx", "Indices", "Codigo_ser")
      gerTmpTable.AddColuna("DataInicial_ser", TipoColunaSQL.datetime)
      gerTmpTable.AddColuna("DataFinal_ser", TipoColunaSQL.datetime)
      gerTmpTable.AddColunaExiste("Valor_vi", "ValIdx", "Valor_ser", AceiteColunaSQL.NaoNulo)

      'Criando tabela temporaria caso ela ainda não exista
      Sql.AppendFormat("IF NOT EXISTS (SELECT [name] FROM sys.tables WHERE [name] = '{0}' ) CREATE TABLE {0}({1})", strNomeTabela, gerTmpTable.RetornaSintaxeSQL)
      indices.ExecuteSql(Sql.ToString)

      Return True
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns True only when a row with this code is found and its Descr_idx is not empty. An empty
  ''' code, a row with no description, or any exception gives False.
  ''' </summary>
  Function ValidaMoedaExistente(strCodMoeda As String) As Boolean

    Try

      If String.IsNullOrEmpty(strCodMoeda) Then Return False

      Dim Sql As String = "SELECT * FROM Indices " &
                String.Format("WHERE Cod_idx = '{0}'", strCodMoeda.Replace("'", "''"))

      Dim indice As New Repositorio.Indices
      indice.loadDefaultView(Sql)

      Return (Not String.IsNullOrEmpty(indice.Descr_idx))
    Catch ex As Exception
      Return False
    End Try
  End Function

#End Region

#Region "IDisposable Support"
  ''' <summary>
  ''' Set after the first Dispose call; no resources are released in either branch.
  ''' </summary>
  Private disposedValue As Boolean ' To detect redundant calls

  ' IDisposable
  Protected Overridable Sub Dispose(disposing As Boolean)
    If Not Me.disposedValue Then
      If disposing Then
      End If
    End If
    Me.disposedValue = True
  End Sub

  ' This code added by Visual Basic to correctly implement the disposable pattern.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Dispose(True)
  End Sub
#End Region

End Class
