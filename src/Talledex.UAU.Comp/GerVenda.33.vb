' Builds and runs queries for sale proposals and for the indexer plan of a sale, all inside the
' partial GerVenda class. ConsultaPropostaVenda, ConsultaDadosParcelas and
' ConsultaParametrosPropostaVenda only return SQL text for the caller to execute. The other
' methods run their queries through repository objects (ConfigGestaoFinImob, VendaHist,
' ContasReceberHist, PlanoIndexador, TipoVenc) and return values read from them.
' BuscarPlanoIndexadorAntesDaAssinaturaDoFinanciamento checks the sale history first, then falls
' back to ConsultarPlanoIndexadorDaVenda. Every value placed inside a SQL string literal has its
' single quotes doubled first.
Imports System.Collections.Generic
Imports System.Text
Imports Talledex.UAU.Repositorio

Partial Public Class GerVenda

  ''' <summary>
  ''' Returns the SQL text for proposals in the company/work pairs listed in empresaObra, optionally
  ''' narrowed to one proposal number. ValorProposta is total minus discount plus surcharge: 1000 -
  ''' 50 + 20 gives 970. TipoVenda codes outside 0 to 5 come out as NULL. Quantidade is always NULL.
  ''' </summary>
  Public Function ConsultaPropostaVenda(ByVal empresaObra As String, NumeroProposta As Integer) As String
    Try
      ' empresaObra is passed whole to fn_ListEmpObr with ',' as separator, so it can name several
      ' pairs. Doubling its quotes keeps it a single literal. The INNER JOIN on the Empresa and
      ' Obra columns of that result drops proposals outside the listed pairs.
      Dim sSql As String = String.Format(" SELECT ValorTot_pven - Desconto_pven + Acrescimo_pven AS ValorProposta,
                              [PropostaVenda].Empresa_pven       AS Empresa,
                              [Empresas].[Desc_emp]              AS DescEmpresa,
                              [PropostaVenda].Obra_pven          AS Obra,
                              [Obras].descr_obr                  AS DescObra,
                              [PropostaVenda].NumProp_pven       AS NumeroProposta,
                              [PropostaVenda].NumPptCliente_pven AS Cliente,
                              [Prospect].[Nome_ppt]              AS NomeCliente,
                              [PropostaVenda].ValorTot_pven      AS ValorUnidades,
                              CASE 
                                   WHEN [PropostaVenda].TipoVenda_pven = 0 THEN 'Venda'
                                   WHEN [PropostaVenda].TipoVenda_pven = 1 THEN 'Aluguel'
                                   WHEN [PropostaVenda].TipoVenda_pven = 2 THEN 'Aluguel Garantido'
                                   WHEN [PropostaVenda].TipoVenda_pven = 3 THEN 'Transação Financeira'
                                   WHEN [PropostaVenda].TipoVenda_pven = 4 THEN 'Revenda'
                                   WHEN [PropostaVenda].TipoVenda_pven = 5 THEN 'Aluguel Shopping'
                              END                                AS TipoVenda,
                              [PropostaVenda].CodPesVendedor_pven AS Vendedor,
                              [Pessoas].[Nome_pes]               AS NomeVendedor,
                              [PropostaVenda].Periodo_pven       AS PeriodoValidade,
                              [PropostaVenda].UsrCad_pven        AS UsrCadastrou,
                              [PropostaVenda].DataCad_pven       AS DtCadastro,
                              [PropostaVenda].DataProposta_pven  AS DtProposta,
                              [Prospect].[CodPes_ppt],
                              [Finalidade].[Descr_fin],
                              [Divulgacao].[Descr_dvg],
                              [CodigoServicoFiscal].[Descr_csf],
                              [CodigoServicoFiscal].[CodigoCsrf_csf],
                              [PropostaVenda].NumComissao_pven   AS NumComissao,
                              [PropostaVenda].PlanoIndexador_pven AS PlanoIndexador,
                              [PropostaVenda].Desconto_pven      AS Desconto,
                              [PropostaVenda].Acrescimo_pven     AS Acrescimo,
                              NULL                               AS Quantidade
                       FROM   PropostaVenda
                              INNER JOIN [Prospect]            AS [Prospect]
                                   ON  [PropostaVenda].[NumPptCliente_pven] = [Prospect].[Num_ppt]
                              INNER JOIN [Pessoas]             AS [Pessoas]
                                   ON  [PropostaVenda].[CodPesVendedor_pven] = [Pessoas].[Cod_pes]
                              LEFT JOIN [Finalidade]           AS [Finalidade]
                                   ON  [PropostaVenda].[NumFin_pven] = [Finalidade].[Num_fin]
                              LEFT JOIN [Divulgacao]           AS [Divulgacao]
                                   ON  [PropostaVenda].[CodDvg_pven] = [Divulgacao].[Cod_dvg]
                              LEFT JOIN [Empresas]             AS [Empresas]
                                   ON  [PropostaVenda].[Empresa_pven] = [Empresas].[Codigo_emp]
                              LEFT JOIN [CodigoServicoFiscal]  AS [CodigoServicoFiscal]
                                   ON  [PropostaVenda].[NumCsf_pven] = [CodigoServicoFiscal].[Num_csf]
                              LEFT JOIN [Obras]                  AS [Obras]
                                   ON  [Obras].Empresa_obr = PropostaVenda.Empresa_pven AND [Obras].cod_obr = PropostaVenda.Obra_pven
                              INNER JOIN (
                                       SELECT *
                                       FROM   fn_ListEmpObr('{0}', ',')
                                   )                           AS [EmpObras]
                                   ON  [PropostaVenda].[Empresa_pven] = [EmpObras].[Empresa]
                                   AND [PropostaVenda].[Obra_pven] = [EmpObras].[Obra]
                       WHERE  [PropostaVenda].[Status_pven] IN (1)", empresaObra?.Replace("'", "''"))

      ' For an Integer, Nothing is 0, so both tests skip the filter only when NumeroProposta is 0.
      ' In that case every matching proposal is returned.
      If NumeroProposta <> Nothing AndAlso NumeroProposta <> 0 Then
        sSql = sSql & String.Format("AND [PropostaVenda].[NumProp_pven] = {0} 
                          ", NumeroProposta)
      End If

      ' The ORDER BY must come after the optional AND, so it is appended last.
      sSql = sSql & "ORDER BY
                              [NumProp_pven] ASC "

      Return sSql

    Catch ex As Exception
      ' Throw without an argument rethrows the same exception with its original stack trace; the
      ' Try block adds no handling of its own.
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns SQL text for the installments of one proposal that have no matching received row. The
  ''' LEFT JOIN matches on proposal, installment number, generated number and type. The Num_ppr IS
  ''' NULL test then keeps only installments with no received record. Results are ordered by
  ''' installment date. Because the other joins are INNER, an installment without a due-type, index
  ''' or work row is left out.
  ''' </summary>
  Public Function ConsultaDadosParcelas(ByVal NumeroProposta As Integer) As String
    Try
      Dim sSql As String = String.Format("SELECT [ValidaFeriado_Obr],[Tipo_idx],[Num_ppr],[DtCalReaj_ppr],[Data_ppr], PropostaParcela.*,TipoVenc.* 
                      FROM   PropostaParcela
                             INNER JOIN [TipoVenc]       AS [TipoVenc]
                                  ON  [PropostaParcela].[CodTv_ppar] = [TipoVenc].[Cod_tv]
                             INNER JOIN [Indices]        AS [Indices]
                                  ON  [PropostaParcela].[CodIdx_ppar] = [Indices].[Cod_idx]
                             INNER JOIN [PropostaVenda]  AS [PropostaVenda]
                                  ON  [PropostaParcela].[NumProp_ppar] = [PropostaVenda].[NumProp_pven]
                             LEFT JOIN [PropostaParcelaRecebida] AS [PropostaParcelaRecebida]
                                  ON  [PropostaParcela].[NumProp_ppar] = [PropostaParcelaRecebida].[NumProp_ppr]
                                  AND [PropostaParcela].[NumParc_ppar] = [PropostaParcelaRecebida].[NumParc_ppr]
                                  AND [PropostaParcela].[NumParcGer_ppar] = [PropostaParcelaRecebida].[NumParcGer_ppr]
                                  AND [PropostaParcela].[Tipo_pPar] = [PropostaParcelaRecebida].[Tipo_ppr]
                             INNER JOIN [Obras]          AS [Obras]
                                  ON  [PropostaVenda].[Empresa_pven] = [Obras].[Empresa_obr]
                                  AND [PropostaVenda].[Obra_pven] = [Obras].[Cod_obr]
                      WHERE  [PropostaParcela].[NumProp_ppar] = {0}
                             AND Num_ppr IS NULL
                      ORDER BY
                             [Data_ppar] ASC", NumeroProposta)

      Return sSql

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Returns SQL text for the installment parameters logged for one proposal, in parameter order.
  ''' The interest columns are stored as fractions and returned multiplied by 100, with NULL read as
  ''' 0: 0.015 becomes 1.5 and NULL becomes 0. Amort_plp values other than 0 to 3 give a NULL
  ''' Amortizacao. Rows lacking a due type, index, installment type or work are dropped by the INNER
  ''' JOINs.
  ''' </summary>
  Public Function ConsultaParametrosPropostaVenda(ByVal NumeroProposta As Integer) As String
    Try
      Dim sSql As String = String.Format("SELECT [NumProp_plp],
                              [NumParam_plp],
                              [TipoPar_plp]                     AS TipoParcela,
                              [Parcelas].[Descricao_par]        AS DescParcela,
                              [NumParc_plp]                     AS NumParcela,
                              [Valor_plp]                       AS Valor,
                              [CodTv_plp]                       AS Frequencia,
                              [TipoVenc].[Descr_tv]             AS DescFrequencia,
                              [DataParc_plp]                    AS DataPrimeiraParc,
                              CASE 
                                   WHEN [Amort_plp] = 0 THEN '0 - Gradiente'
                                   WHEN [Amort_plp] = 1 THEN '1 - Price'
                                   WHEN [Amort_plp] = 2 THEN '2 - SAC'
                                   WHEN [Amort_plp] = 3 THEN '3 - Simples'
                              END                               AS Amortizacao,
                              [IdxReaj_plp],
                              [BeginEnd_plp],
                              [DataJuros_plp],
                              [DataReaj_plp],
                              [DtJurosComJuros_plp],
                              [GrupoIdx_plp],
                              [TipoValor_plp],
                              [DataSegJuros_plp],
                              [CarenciaAtraso_plp],
                              [CarenciaAtrasoCorrecao_plp],
                              [CobrarJurosProRata_plp],
                              [CobrarJurosProRataPrimeiroMes_plp],
                              [Competencia_plp],
                              [ValidaFeriado_Obr],
                              [Tipo_idx],
                              TipoVenc.*,
                              COALESCE(PorcJuros_plp, 0) * 100  AS [PorcJuros_plp],
                              COALESCE(PorcSegJuros_plp, 0) * 100 AS [PorcSegJuros_plp],                              
                              [Indices].[Descr_idx]
                       FROM   PropostaLogParc
                              INNER JOIN [TipoVenc]             AS [TipoVenc]
                                   ON  [PropostaLogParc].[CodTv_plp] = [TipoVenc].[Cod_tv]
                              INNER JOIN [Indices]              AS [Indices]
                                   ON  [PropostaLogParc].[IdxReaj_plp] = [Indices].[Cod_idx]
                              INNER JOIN [Parcelas]             AS [Parcelas]
                                   ON  [PropostaLogParc].[TipoPar_plp] = [Parcelas].[Tipo_par]
                              INNER JOIN [PropostaVenda]        AS [PropostaVenda]
                                   ON  [PropostaLogParc].[NumProp_plp] = [PropostaVenda].[NumProp_pven]
                              INNER JOIN [Obras]                AS [Obras]
                                   ON  [PropostaVenda].[Empresa_pven] = [Obras].[Empresa_obr]
                                   AND [PropostaVenda].[Obra_pven] = [Obras].[Cod_obr]
                       WHERE  [PropostaLogParc].[NumProp_plp] = {0}
                       ORDER BY
                              [NumParam_plp] ASC", NumeroProposta)

      Return sSql

    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Collects the installment types set up for one company and work from three tables, in this
  ''' order: pre-financing, post-financing, then the correction type in ConfigGestaoFinImob. The
  ''' result is a comma-separated list of quoted values. If pre gives A and post gives B, the result
  ''' is "'A','B'". Duplicates across the tables are kept. When no rows are found, String.Empty is
  ''' returned.
  ''' </summary>
  Public Function BuscarTodosTiposDeParcelasDeFinanciamentoConfiguradas(ByVal empresa As Int16, ByVal obra As String) As String
    Dim listaDeTiposDeParcelas As String = String.Empty
    Dim sql As New StringBuilder
    Dim configGesImob As New ConfigGestaoFinImob
    Dim rec As New UAUADODB.Recordset
    Try
      sql.Clear()
      sql.AppendLine("SELECT TipoPar_cgpre ")
      sql.AppendLine("FROM ConfigGestaoFinImobParcelasPreFin ")
      sql.AppendLine(String.Format("WHERE Empresa_cgpre = {0} ", empresa))
      sql.AppendLine(String.Format("AND Obra_cgpre = '{0}' ", obra?.Replace("'", "''")))
      rec = configGesImob.ExecuteSql(sql.ToString)
      Do While rec.EOF = False
        ' Only the first item is written without a leading comma. The same test in the next two
        ' loops keeps the separator right even when an earlier table had no rows.
        If String.IsNullOrEmpty(listaDeTiposDeParcelas) Then
          listaDeTiposDeParcelas = listaDeTiposDeParcelas & "'" & rec.Fields("TipoPar_cgpre").Value & "'"
        Else
          listaDeTiposDeParcelas = listaDeTiposDeParcelas & ",'" & rec.Fields("TipoPar_cgpre").Value & "'"
        End If
        rec.MoveNext()
      Loop
      ' A new Recordset and repository are created before each query, so no cursor state carries
      ' over from the previous loop. The same StringBuilder is reused after Clear.
      rec = New UAUADODB.Recordset
      configGesImob = New ConfigGestaoFinImob
      sql.Clear()
      sql.AppendLine("SELECT TipoPar_cgpos ")
      sql.AppendLine("FROM ConfigGestaoFinImobParcelasPosFin ")
      sql.AppendLine(String.Format("WHERE Empresa_cgpos = {0} ", empresa))
      sql.AppendLine(String.Format("AND Obra_cgpos = '{0}' ", obra?.Replace("'", "''")))
      rec = configGesImob.ExecuteSql(sql.ToString)
      Do While rec.EOF = False
        If String.IsNullOrEmpty(listaDeTiposDeParcelas) Then
          listaDeTiposDeParcelas = listaDeTiposDeParcelas & "'" & rec.Fields("TipoPar_cgpos").Value & "'"
        Else
          listaDeTiposDeParcelas = listaDeTiposDeParcelas & ",'" & rec.Fields("TipoPar_cgpos").Value & "'"
        End If
        rec.MoveNext()
      Loop
      rec = New UAUADODB.Recordset
      configGesImob = New ConfigGestaoFinImob
      sql.Clear()
      sql.AppendLine("SELECT TipoParcelaCorrecao_cgfi ")
      sql.AppendLine(" FROM ConfigGestaoFinImob ")
      sql.AppendLine(String.Format("WHERE Empresa_cgfi = {0} ", empresa))
      sql.AppendLine(String.Format("AND Obra_cgfi = '{0}' ", obra?.Replace("'", "''")))
      rec = configGesImob.ExecuteSql(sql.ToString)
      Do While rec.EOF = False
        If String.IsNullOrEmpty(listaDeTiposDeParcelas) Then
          listaDeTiposDeParcelas = listaDeTiposDeParcelas & "'" & rec.Fields("TipoParcelaCorrecao_cgfi").Value & "'"
        Else
          listaDeTiposDeParcelas = listaDeTiposDeParcelas & ",'" & rec.Fields("TipoParcelaCorrecao_cgfi").Value & "'"
        End If
        rec.MoveNext()
      Loop

      Return listaDeTiposDeParcelas
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Computes the next due date from today, using the frequency configured for the company and
  ''' work. When no frequency is configured, today's date is returned unchanged.
  ''' </summary>
  Public Function RetornaProximaDataDeVencimento(ByVal empresa As Integer, ByVal obra As String) As DateTime
    Dim dataCalculada As DateTime
    Dim repConfig As New ConfigGestaoFinImob
    Dim gerTipoVenc As New GerTipoVencimento
    Dim infoTipoVenc As New TipoVencInfo
    Dim repTipoVenc As New TipoVenc
    dataCalculada = Nothing
    Try
      repConfig = BuscarListaDeConfiguracoes(empresa, obra)
      If Not String.IsNullOrEmpty(repConfig.Frequencia_cgfi) Then
        ' Frequencia_cgfi is used as the TipoVenc primary key. The loaded row's info data is what
        ' ProximaData uses to step forward from today.
        repTipoVenc.LoadByPrimaryKey(repConfig.Frequencia_cgfi)
        infoTipoVenc = repTipoVenc.GetInfoData
        dataCalculada = Date.Today
        dataCalculada = gerTipoVenc.ProximaData(dataCalculada, infoTipoVenc, False, 0, 0, Nothing)
      Else
        dataCalculada = Date.Today
      End If
      Return dataCalculada
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Loads one configuration row when both a company and a work are given; otherwise it loads all
  ''' configuration rows. In VB, Nothing compares equal to "", so a Nothing work also leads to
  ''' LoadAll. And is not short-circuiting, so both comparisons are always evaluated. CShort throws
  ''' OverflowException for company numbers above 32767.
  ''' </summary>
  Public Function BuscarListaDeConfiguracoes(Optional ByVal empresa As Integer = 0, Optional ByVal obra As String = "") As ConfigGestaoFinImob
    Dim repConfig As New ConfigGestaoFinImob
    If empresa <> 0 And obra <> "" Then
      repConfig.LoadByPrimaryKey(CShort(empresa), obra)
    Else
      repConfig.LoadAll()
    End If
    Return repConfig
  End Function

  ''' <summary>
  ''' Returns the indexer group in force before the financing was signed. It first looks for the
  ''' latest maintenance history of the given type, dated before dataAssinatura, whose renegotiation
  ''' created installments of the listed types. If one exists, the group comes from the receivables
  ''' history at that history number, and numHistorico receives that number. If none exists, the
  ''' group comes from the sale's PlanoIndexador row dated dataVenda, and numHistorico is set to 0.
  ''' String.Empty is returned when either source has no row. In those cases numHistorico keeps its
  ''' incoming value.
  ''' </summary>
  Public Function BuscarPlanoIndexadorAntesDaAssinaturaDoFinanciamento(ByVal empresa As Int16, ByVal obra As String, ByVal venda As Integer, ByVal tiposParcela As String, ByVal tipoManutencao As Byte, ByVal dataAssinatura As DateTime, ByRef numHistorico As Integer, ByVal dataVenda As DateTime) As String
    Dim sql As New StringBuilder
    Dim repVendaHist As New VendaHist
    Dim repContasReceberHist As New ContasReceberHist
    Dim novaGerVenda As New GerVenda
    Dim repPlanoIndexador As New PlanoIndexador
    Try
      ' MAX returns one row even when nothing matches, holding NULL. That is why the check below
      ' tests the value as well as EOF.
      sql.AppendLine("SELECT MAX(VendaHist.Num_vhist) as Num_vhist  FROM VendaHist ")
      sql.AppendLine("INNER JOIN ParcelasCriadasNaRenegociacao")
      sql.AppendLine("    ON  ParcelasCriadasNaRenegociacao.NumVhist_pcr = VendaHist.Num_vhist ")
      sql.AppendLine("    AND ParcelasCriadasNaRenegociacao.NumVend_pcr = VendaHist.NumVend_vhist ")
      sql.AppendLine("    AND ParcelasCriadasNaRenegociacao.Obra_pcr = VendaHist.Obra_vhist ")
      sql.AppendLine("    AND ParcelasCriadasNaRenegociacao.Empresa_pcr = VendaHist.Empresa_vhist ")
      sql.AppendLine(String.Format("WHERE  TipoMnt_vhist = {0}", tipoManutencao))
      sql.AppendLine(String.Format("    AND DataMnt_vhist < {0}", MetodosGerais.FormatarDataBD(dataAssinatura, False)))
      sql.AppendLine(String.Format("   AND Empresa_vhist = {0}", empresa))
      sql.AppendLine(String.Format("   AND Obra_vhist = '{0}'", obra?.Replace("'", "''")))
      sql.AppendLine(String.Format("   AND NumVend_vhist = {0}", venda))
      ' tiposParcela is rebuilt into a quoted list, so both bare and already-quoted items are
      ' accepted.
      sql.AppendLine(String.Format("   AND Tipo_pcr IN ({0})", MontarListaDeValoresSql(tiposParcela)))
      repVendaHist.LoadFromSqlRepository(sql.ToString)
      ' Appending "" turns a DBNull value into "", so a NULL MAX is treated like no history.
      If repVendaHist.DefaultView.EOF OrElse repVendaHist.DefaultView.Fields("Num_vhist").Value & "" = "" Then
        repPlanoIndexador = ConsultarPlanoIndexadorDaVenda(empresa, obra, venda, dataVenda)
        If repPlanoIndexador.DefaultView.EOF Then
          Return String.Empty
        End If
        ' Nothing assigned to an Integer ByRef sets it to 0, telling the caller no history number
        ' applies.
        numHistorico = Nothing
        Return repPlanoIndexador.DefaultView.Fields("GrupoIdx_pidx").Value
      End If
      sql.Clear()
      sql.AppendLine("SELECT GrupoIdx_Prc FROM ContasReceberHist")
      sql.AppendLine(String.Format("WHERE Empresa_prc = {0}", empresa))
      sql.AppendLine(String.Format("AND Obra_Prc = '{0}'", obra?.Replace("'", "''")))
      sql.AppendLine(String.Format("AND NumVend_prc  = {0} ", venda))
      ' Only the history number found above is used, so the group comes from the receivables
      ' snapshot taken at that maintenance.
      sql.AppendLine(String.Format("AND NumVhist_prc = {0} ", repVendaHist.DefaultView.Fields("Num_vhist").Value))
      sql.AppendLine(String.Format("AND Tipo_Prc IN ({0})", MontarListaDeValoresSql(tiposParcela)))
      repContasReceberHist.LoadFromSqlRepository(sql.ToString)
      If repContasReceberHist.DefaultView.EOF Then
        Return String.Empty
      End If
      ' numHistorico is set only after a receivables row is confirmed, so an empty result leaves
      ' the caller's value untouched.
      numHistorico = repVendaHist.DefaultView.Fields("Num_vhist").Value
      Return repContasReceberHist.DefaultView.Fields("GrupoIdx_Prc").Value
    Catch ex As Exception
      Throw
    End Try
  End Function

  ''' <summary>
  ''' Normalises a comma-separated list into SQL string literals. Each item is trimmed. Surrounding
  ''' quotes are stripped and doubled quotes restored, then the value is escaped again and
  ''' re-quoted. For example, "'A', B,'O''X'" becomes "'A','B','O''X'". Empty or Nothing input gives
  ''' String.Empty.
  ''' </summary>
  Private Shared Function MontarListaDeValoresSql(ByVal valores As String) As String
    If String.IsNullOrEmpty(valores) Then
      Return String.Empty
    End If
    Dim itens As New List(Of String)
    For Each item As String In valores.Split(","c)
      Dim valor As String = item.Trim()
      ' The length test stops a lone "'" from being treated as both its opening and its closing
      ' quote.
      If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
        valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
      End If
      itens.Add("'" & valor.Replace("'", "''") & "'")
    Next
    Return String.Join(",", itens)
  End Function

  ''' <summary>
  ''' Loads the PlanoIndexador rows of one sale whose date equals dataVenda exactly, after
  ''' FormatarDataBD formats it. The loaded repository is returned as is, so callers must check
  ''' DefaultView.EOF before reading fields.
  ''' </summary>
  Public Function ConsultarPlanoIndexadorDaVenda(ByVal empresa As Int16, ByVal obra As String, ByVal venda As Integer, ByVal dataVenda As DateTime) As PlanoIndexador
    Dim sql As New StringBuilder
    Dim repPlanoIndexador As New PlanoIndexador
    Try
      sql.AppendLine("SELECT * FROM PlanoIndexador ")
      sql.AppendLine(String.Format("WHERE Empresa_pidx = {0} AND ObraVen_pidx = '{1}'", empresa, obra?.Replace("'", "''")))
      sql.AppendLine(String.Format("AND NumVen_pidx = {0} AND Data_pidx = {1}", venda, MetodosGerais.FormatarDataBD(dataVenda, False)))
      repPlanoIndexador.LoadFromSqlRepository(sql.ToString)
      Return repPlanoIndexador
    Catch ex As Exception
      Throw
    End Try
  End Function

End Class
