' Decides whether a sale and its instalments qualify for an active anticipation discount campaign.
' Two lookups load such a campaign, either for a company and work whose validity window covers a
' date, or for a company alone. FiltrarCampanhaEncontradaPorVendas then loads the sale and runs
' the rules in order: sale date, forbidden collection status, product category, oldest overdue
' instalment and overdue count. Each rule reads campaign settings or receivables through its own
' SQL query. Instalment-type lists travel as bracketed strings such as "[P][E]" for in-memory
' checks, or as quoted IN lists for SQL, and a rule whose limits are zero or less does not
' restrict.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp

Partial Public Class GerCampanhaDesconto

#Region "Regras para elegibilidade das campanhas"

    ''' <summary>
    ''' Loads the active anticipation campaign linked to this company and work through
    ''' CampanhaDescontoObra. The campaign's start and end dates must include dataCalculo, and
    ''' BETWEEN makes both ends inclusive. The work code has its apostrophes doubled so that a quote
    ''' inside it cannot close the SQL literal.
    ''' </summary>
    Private Function CampanhaVinculadaAObra(ByVal empresa As Short, ByVal obra As String, dataCalculo As Date) As CampanhaDesconto
        Try
            Using _cd As New CampanhaDesconto
                With _cd
                    .LoadFromSqlRepository(String.Format(" 
SELECT CampanhaDesconto.*
FROM   CampanhaDesconto
INNER JOIN CampanhaDescontoObra
   ON CampanhaDescontoObra.NumCd_cdo = CampanhaDesconto.Num_cd
WHERE  CampanhaDesconto.AtInat_cd       = {0}
   AND CampanhaDesconto.TipoDesconto_cd = {1}
   AND {2} BETWEEN CampanhaDesconto.DataInicio_cd AND CampanhaDesconto.DataTermino_cd
   AND CampanhaDescontoObra.Empresa_cdo = {3}
   AND CampanhaDescontoObra.Obra_cdo    ='{4}'",
                                                           Byte.Parse(DM_CampanhaDesconto_AtInat.Ativo),
                                                           Byte.Parse(DM_CampanhaDesconto_TipoDesconto.Antecipacao),
                                                           MetodosGerais.FormatarDataBD(dataCalculo, False),
                                                           empresa,
                                                           Replace(obra, "'", "''")))
                    Return _cd
                End With
            End Using
        Catch ex As Exception
            ' A bare Throw rethrows the exception with its original stack trace, as in the other
            ' methods here, so the Try adds no handling.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same active anticipation filter as CampanhaVinculadaAObra, but the campaign is linked
    ''' through CampanhaDescontoEmpresas by company only, and there is no date condition.
    ''' </summary>
    Private Function CampanhaPorEmpresa(ByVal empresa As Short) As CampanhaDesconto
        Try
            Using _cd As New CampanhaDesconto

                With _cd
                    .LoadFromSqlRepository(String.Format("
SELECT CampanhaDesconto.*
FROM   CampanhaDesconto
INNER JOIN CampanhaDescontoEmpresas
   ON  CampanhaDescontoEmpresas.NumCd_cde   = CampanhaDesconto.Num_cd
WHERE  CampanhaDesconto.AtInat_cd           = {0}
   AND CampanhaDesconto.TipoDesconto_cd     = {1}
   AND CampanhaDescontoEmpresas.Empresa_cde = {2}",
                                                           Byte.Parse(DM_CampanhaDesconto_AtInat.Ativo),
                                                           Byte.Parse(DM_CampanhaDesconto_TipoDesconto.Antecipacao).ToString(),
                                                           empresa))
                    Return _cd
                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Public entry point to the bracketed type-list check, usually fed the string built by
    ''' BuscarListaDeTiposDeParcelasCampanha.
    ''' </summary>
    Public Function ConsiderarParcelaAntecipacao(ByVal tiposParcelaPermitidos As String, ByVal tipoParcela As String) As Boolean
        Try
            Return TipoParcelaEstaNaListaCampanha(tiposParcelaPermitidos, tipoParcela)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The minimum is inclusive: with a minimum of 100, an adjusted instalment of exactly 100
    ''' qualifies.
    ''' </summary>
    Private Function ValorParcelaPermiteReceberDesconto(ByVal valorMinimo As Decimal, ByVal valorParcelaReaj As Decimal) As Boolean
        Try
            Return valorParcelaReaj >= valorMinimo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A blank list allows every instalment type, and a null list throws on Trim. Otherwise the
    ''' type is wrapped in brackets so that "P" cannot match inside "[P1]". For example, list
    ''' "[P][E]" with type "E" gives True, and type "P1" gives False. Contains is case-sensitive,
    ''' and the stored list is upper-cased, so types should arrive in upper case.
    ''' </summary>
    Private Function TipoParcelaEstaNaListaCampanha(ByVal tiposParcelaPermitidos As String, ByVal tipoParcela As String) As Boolean
        Try
            If tiposParcelaPermitidos.Trim() = String.Empty Then
                Return True
            End If
            Return tiposParcelaPermitidos.Contains(String.Format("[{0}]", tipoParcela))
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when the sale must be left out of the campaign, and False only when it passes
    ''' every rule. The query yields one row per sale item, with a LEFT JOIN so that items without a
    ''' category still appear.
    ''' </summary>
    Public Function FiltrarCampanhaEncontradaPorVendas(ByVal dadosCampanha As Talledex.UAU.Repositorio.CampanhaDesconto,
                                                       ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer) As Boolean
        Try
            Using _vendas As New Talledex.UAU.Repositorio.Vendas
                With _vendas
                    .LoadFromSqlRepository(String.Format("
SELECT Vendas.Empresa_ven, Vendas.Obra_Ven, Vendas.Num_Ven, Vendas.Data_Ven, Vendas.StatusCobranca_Ven,  PrdSrvCat.CodCat_cp 
 FROM   Vendas 
 INNER JOIN   ItensVenda 
    ON  ItensVenda.Empresa_itv = Vendas.Empresa_ven 
    AND ItensVenda.Obra_Itv    = Vendas.Obra_Ven 
    AND ItensVenda.NumVend_Itv = Vendas.Num_Ven 
 LEFT JOIN PrdSrvCat 
    ON  PrdSrvCat.CodProd_cp = ItensVenda.Produto_Itv 
 WHERE  Vendas.Empresa_ven = {0}
    AND Vendas.Obra_Ven    ='{1}'
    And Vendas.Num_Ven     = {2}
", empresa, Replace(obra, "'", "''"), venda))

                    ' If the sale is not found, no rows come back and the campaign is filtered out
                    ' for it.
                    If Not .DefaultView.EOF Then
                        Dim _stringBuilder As New Text.StringBuilder
                        ' Builds the sale's category string in the same bracketed form that
                        ' CategoriaProdutoPermitida searches, for example "[3][7]" for two items.
                        While Not .DefaultView.EOF
                            _stringBuilder.Append(String.Format("[{0}]", .DefaultView.Fields("CodCat_cp").Value))
                            .DefaultView.MoveNext()
                        End While
                        ' Rewinds so the sale-level fields are read from the first row; they
                        ' repeat on every item row.
                        .DefaultView.MoveFirst()

                        ' OrElse short-circuits, so the in-memory date check runs first, and each
                        ' later rule runs its query only if every earlier rule passed. The & ""
                        ' makes sure a String reaches the status check, which calls Trim on it.
                        Return (Not VendaCadastradaNoPeriodo(dadosCampanha, .DefaultView.Fields("Data_Ven").Value)) OrElse
                            VendaTemStatusCobrancaProibido(dadosCampanha.Num_cd, .DefaultView.Fields("StatusCobranca_Ven").Value & "") OrElse
                           (Not CategoriaProdutoPermitida(dadosCampanha.Num_cd, _stringBuilder.ToString())) OrElse
                           (Not VendaPossuiMaiorAtrasoDentroDoPeriodo(dadosCampanha, empresa, obra, venda)) OrElse
                           (Not VendaPossuiQtdParcelasAtrasadasDentroDoPeriodo(dadosCampanha, empresa, obra, venda))
                    Else
                        Return True
                    End If

                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' When both sale-date bounds are Date.MinValue, there is no restriction. Otherwise the sale
    ''' date must fall within the inclusive range, so a sale made on the end day still qualifies.
    ''' </summary>
    Private Function VendaCadastradaNoPeriodo(ByVal dadosCampanha As CampanhaDesconto, ByVal dataCadastroVenda As Date) As Boolean
        Try
            Return (dadosCampanha.DataInicioVenda_cd = Date.MinValue AndAlso dadosCampanha.DataTerminoVenda_cd = Date.MinValue) OrElse
                   (dadosCampanha.DataInicioVenda_cd <= dataCadastroVenda AndAlso Not (dataCadastroVenda > dadosCampanha.DataTerminoVenda_cd))

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The rule applies only when both delay bounds are positive. Otherwise it returns True and
    ''' does not restrict.
    ''' </summary>
    Private Function VendaPossuiMaiorAtrasoDentroDoPeriodo(ByVal dadosCampanha As CampanhaDesconto,
                                                           ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer) As Boolean
        Try
            If dadosCampanha.InadimplenciaInicial_cd <= 0 OrElse dadosCampanha.InadimplenciaFinal_cd <= 0 Then
                Return True
            End If

            Using _cr As New ContasReceber
                With _cr
                    ' For each sale, DataMin is the number of days between its earliest instalment
                    ' dated before now and today. A row comes back only when that number lies
                    ' within the inclusive range. For example, an oldest overdue date 45 days ago
                    ' with a range of 30–60 returns a row, and so True. A sale with no instalment
                    ' dated before now returns no row, and so False. NOLOCK lets the query read
                    ' uncommitted data.
                    .LoadFromSqlRepository(String.Format("
SELECT *
 FROM (
       SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc
           , DATEDIFF(dd, MIN(ContasReceber.Data_prc), GETDATE()) AS DataMin
       FROM   ContasReceber WITH(NOLOCK)
       WHERE  ContasReceber.Data_Prc < GETDATE()
       GROUP BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc
      ) AS ParcelaMaisAtrasada
 WHERE  ParcelaMaisAtrasada.Empresa_prc = {0}
    AND ParcelaMaisAtrasada.Obra_Prc    ='{1}'
    AND ParcelaMaisAtrasada.NumVend_prc = {2}
    AND ParcelaMaisAtrasada.DataMin    >= {3}
    AND ParcelaMaisAtrasada.DataMin    <= {4}
", empresa, Replace(obra, "'", "''"), venda, dadosCampanha.InadimplenciaInicial_cd, dadosCampanha.InadimplenciaFinal_cd))

                    Return Not .DefaultView.EOF
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function VendaPossuiQtdParcelasAtrasadasDentroDoPeriodo(ByVal dadosCampanha As CampanhaDesconto,
                                                                    ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer) As Boolean
        Try
            ' Unlike the delay rule, this one is skipped only when both bounds are zero or less; a
            ' single positive bound gives a one-sided check further down.
            If dadosCampanha.QtdParcInadimplenteInicio_cd <= 0 AndAlso dadosCampanha.QtdParcInadimplenteFim_cd <= 0 Then
                Return True
            End If

            Dim _strCondTipoParcelas As String = ""
            ' With the flag set, only the campaign's instalment types are counted, if it lists any.
            If dadosCampanha.InadimplenciaSoEmParcDaCampanha_cd = 1 Then
                Dim _tiposDeParcelasIN As String = BuscarTiposDeParcelasDaCampanhaIN(dadosCampanha.Num_cd)
                If _tiposDeParcelasIN <> String.Empty Then
                    _strCondTipoParcelas = String.Format("   AND ContasReceber.Tipo_Prc IN ({0})", _tiposDeParcelasIN)
                End If
            End If

            Dim _qtdParcelasAtrasadas As Short
            Using _cr As New ContasReceber
                With _cr
                    ' Counts the sale's instalments dated before now, limited to the campaign's
                    ' types when {3} is filled. The work code goes into a VARCHAR(5) variable.
                    .LoadFromSqlRepository(String.Format("
DECLARE @Emp AS SMALLINT    ; SET @Emp     =  {0} ;
DECLARE @Obra AS VARCHAR(5) ; SET @Obra    = '{1}'   ;
DECLARE @NumVend AS INT     ; SET @NumVend =  {2}   ;

SELECT ParcelaMaisAtrasada.QtdAtrasadas
 FROM (
       SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc
           , COUNT(ContasReceber.NumParcGer_Prc) AS QtdAtrasadas
       FROM   ContasReceber WITH(NOLOCK)
       WHERE  ContasReceber.Data_Prc < GETDATE()
       {3}
       GROUP BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc
      ) AS ParcelaMaisAtrasada
 WHERE  ParcelaMaisAtrasada.Empresa_prc = @Emp
    AND ParcelaMaisAtrasada.Obra_Prc    = @Obra
    AND ParcelaMaisAtrasada.NumVend_prc = @NumVend
", empresa, Replace(obra, "'", "''"), venda, _strCondTipoParcelas))

                    ' With no overdue rows, the count keeps its default of 0.
                    If Not .DefaultView.EOF Then
                        _qtdParcelasAtrasadas = .DefaultView.Fields("QtdAtrasadas").Value
                    End If

                    ' With both bounds set, the count must fall within the inclusive range; with
                    ' one bound, only that side is checked. For example, start 2 with 3 overdue
                    ' gives True, and end 1 with no overdue instalments gives 0 ≤ 1, so True.
                    If dadosCampanha.QtdParcInadimplenteInicio_cd > 0 AndAlso dadosCampanha.QtdParcInadimplenteFim_cd > 0 Then
                        Return _qtdParcelasAtrasadas >= dadosCampanha.QtdParcInadimplenteInicio_cd AndAlso Not (_qtdParcelasAtrasadas > dadosCampanha.QtdParcInadimplenteFim_cd)
                    ElseIf dadosCampanha.QtdParcInadimplenteInicio_cd > 0 Then
                        Return _qtdParcelasAtrasadas >= dadosCampanha.QtdParcInadimplenteInicio_cd
                    ElseIf dadosCampanha.QtdParcInadimplenteFim_cd > 0 Then
                        Return _qtdParcelasAtrasadas <= dadosCampanha.QtdParcInadimplenteFim_cd
                    Else
                        Return False
                    End If
                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Measures how long the sale has been paying on time and checks that number against the
    ''' campaign's inclusive day limits. It is skipped when both limits are zero or less.
    ''' </summary>
    Private Function VendaPossuiDiasAdimplenciaDentroDoPeriodo(ByVal dadosCampanha As CampanhaDesconto,
                                                                    ByVal empresa As Short, ByVal obra As String, ByVal venda As Integer) As Boolean
        Try
            If dadosCampanha.DiasDeAdimplenciaInicio_cd <= 0 AndAlso dadosCampanha.DiasDeAdimplenciaFim_cd <= 0 Then
                Return True
            End If

            Dim _strCondTipoParcelas As String = ""
            Dim _strCondRecebidasTipoParcelas As String = ""
            ' With the flag set and types configured, the same type list restricts both the open
            ' instalments and the receipts.
            If dadosCampanha.AdimplenciaSoEmParcDaCampanha_cd = 1 Then
                Dim _tiposDeParcelas As String
                _tiposDeParcelas = BuscarTiposDeParcelasDaCampanhaIN(dadosCampanha.Num_cd)
                If _tiposDeParcelas <> String.Empty Then
                    _strCondTipoParcelas = String.Format("AND ContasReceber.Tipo_Prc IN ({0})", _tiposDeParcelas)
                    _strCondRecebidasTipoParcelas = String.Format("AND Recebidas.Tipo_Rec     IN ({0})", _tiposDeParcelas)
                End If
            End If

            Dim _qtdDiasAdimplencia As Short
            Using _cr As New ContasReceber
                With _cr
                    ' The TOP 1 pick orders receipts already due by days paid late, then by
                    ' receipt date. The CASE picks the earlier of the due date and the payment
                    ' date, so a receipt paid on or before its due date scores 0, and the oldest
                    ' such receipt is taken. DiasAdimplente counts days from that receipt to
                    ' today. The LEFT JOIN with IS NULL keeps the row only when the sale has no
                    ' instalment in ContasReceber dated today or earlier.
                    .LoadFromSqlRepository(String.Format("
DECLARE @Emp AS SMALLINT    ; SET @Emp     =  {0} ;
DECLARE @Obra AS VARCHAR(5) ; SET @Obra    = '{1}'   ;
DECLARE @NumVend AS INT     ; SET @NumVend =  {2}   ;  

SELECT RecebidasAdim.Empresa_rec, RecebidasAdim.Obra_Rec, RecebidasAdim.NumVend_Rec
, (DATEDIFF(DAY, MIN(RecebidasAdim.Data_Rec), GETDATE())) AS DiasAdimplente
FROM  (
       SELECT TOP 1  *
       FROM Recebidas WITH(NOLOCK)
	   WHERE  Recebidas.Empresa_rec = @Emp
          AND Recebidas.Obra_Rec    = @Obra
          AND Recebidas.NumVend_Rec = @NumVend
		  AND Recebidas.DataVenci_Rec <= GETDATE()
       ORDER BY (DATEDIFF(DAY, CASE WHEN Recebidas.DataVenci_Rec > Recebidas.Data_Rec THEN Recebidas.Data_Rec ELSE Recebidas.DataVenci_Rec END, Recebidas.Data_Rec)), Recebidas.Data_Rec 
      ) AS RecebidasAdim 
LEFT JOIN (
       SELECT ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc
           , COUNT(ContasReceber.NumParcGer_Prc) AS QtdAtrasadas
       FROM   ContasReceber WITH(NOLOCK)
       WHERE  ContasReceber.Data_Prc <= GETDATE()	 
	      {3}
       GROUP BY ContasReceber.Empresa_prc, ContasReceber.Obra_Prc, ContasReceber.NumVend_prc
      ) AS ParcelaMaisAtrasada
   ON  ParcelaMaisAtrasada.Empresa_prc = RecebidasAdim.Empresa_rec
   AND ParcelaMaisAtrasada.Obra_Prc    = RecebidasAdim.Obra_Rec
   AND ParcelaMaisAtrasada.NumVend_prc = RecebidasAdim.NumVend_Rec
 WHERE  RecebidasAdim.Empresa_rec = @Emp
    AND RecebidasAdim.Obra_Rec    = @Obra
    AND RecebidasAdim.NumVend_Rec = @NumVend
    {4}
	AND ParcelaMaisAtrasada.Empresa_prc IS NULL	
GROUP BY RecebidasAdim.Empresa_rec, RecebidasAdim.Obra_Rec, RecebidasAdim.NumVend_Rec
", empresa, Replace(obra, "'", "''"), venda, _strCondTipoParcelas, _strCondRecebidasTipoParcelas))

                    ' No row means either no qualifying receipt or at least one instalment due,
                    ' and either case fails the rule.
                    If .DefaultView.EOF Then
                        Return False
                    End If

                    _qtdDiasAdimplencia = .DefaultView.Fields("DiasAdimplente").Value

                    ' Same bound logic as the overdue count. For example, a best receipt 40 days
                    ' ago with a start of 30 and no end gives True.
                    If dadosCampanha.DiasDeAdimplenciaInicio_cd > 0 AndAlso dadosCampanha.DiasDeAdimplenciaFim_cd > 0 Then
                        Return _qtdDiasAdimplencia >= dadosCampanha.DiasDeAdimplenciaInicio_cd AndAlso Not (_qtdDiasAdimplencia > dadosCampanha.DiasDeAdimplenciaFim_cd)
                    ElseIf dadosCampanha.DiasDeAdimplenciaInicio_cd > 0 Then
                        Return _qtdDiasAdimplencia >= dadosCampanha.DiasDeAdimplenciaInicio_cd
                    ElseIf dadosCampanha.DiasDeAdimplenciaFim_cd > 0 Then
                        Return _qtdDiasAdimplencia <= dadosCampanha.DiasDeAdimplenciaFim_cd
                    Else
                        Return False
                    End If
                End With
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Turns the campaign's instalment types into a quoted SQL IN list. Types P and E give
    ''' "'P','E'", and apostrophes inside a type are doubled. No types give an empty string, which
    ''' callers treat as "add no filter".
    ''' </summary>
    Private Function BuscarTiposDeParcelasDaCampanhaIN(ByVal codigoCampanha As Integer) As String
        Try
            Dim _oGer As New GerCampanhaDesconto()
            Dim _tiposDeParcelasDaCampanha As New List(Of String)


            _tiposDeParcelasDaCampanha = _oGer.RetornarTiposDeParcelasDaCampanhaDeDesconto(codigoCampanha)


            Return String.Join(",", _tiposDeParcelasDaCampanha.Select(Function(f) String.Format("'{0}'", Replace(f, "'", "''"))).ToArray())

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A blank sale status never counts as forbidden. Otherwise the status is searched for each
    ''' configured code wrapped in hyphens, and the first hit returns True. For example, "-2-5-"
    ''' contains "-5-", so code 5 is forbidden.
    ''' </summary>
    Private Function VendaTemStatusCobrancaProibido(ByVal numCampanha As Integer, ByVal statusCobrancaVenda As String) As Boolean
        Try
            If statusCobrancaVenda.Trim() = String.Empty Then
                Return False
            End If

            Using _statusProibidos As New CampanhaDescontoStatusCobranca
                With _statusProibidos
                    .LoadFromSqlRepository(String.Format("
SELECT CodigoStc_cds
FROM   dbo.CampanhaDescontoStatusCobranca
WHERE  NumCd_cds = {0}
", numCampanha))

                    While Not .DefaultView.EOF
                        If statusCobrancaVenda.Contains(String.Format("-{0}-", .DefaultView.Fields("CodigoStc_cds").Value)) Then
                            Return True
                        End If

                        .DefaultView.MoveNext()
                    End While

                End With
            End Using

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' A campaign with no categories configured accepts every sale. Otherwise the sale passes as
    ''' soon as one configured code appears in brackets in its category string, so "[3][7]" passes
    ''' for a campaign that lists 7.
    ''' </summary>
    Private Function CategoriaProdutoPermitida(ByVal numCampanha As Integer, ByVal categoriaDosProdutosVenda As String) As Boolean
        Try
            Using _categoriasPermitidas As New CampanhaDescontoCategoriasDeProduto
                With _categoriasPermitidas
                    .LoadFromSqlRepository(String.Format("
SELECT CodigoCdp_cdc
FROM dbo.CampanhaDescontoCategoriasDeProduto
WHERE NumCd_cdc = {0}
", numCampanha))

                    If .DefaultView.EOF Then
                        Return True
                    End If

                    While Not .DefaultView.EOF
                        If categoriaDosProdutosVenda.Contains(String.Format("[{0}]", .DefaultView.Fields("CodigoCdp_cdc").Value)) Then
                            Return True
                        End If

                        .MoveNext()
                    End While
                End With
            End Using

            Return False
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the upper-cased bracketed list, for example "[P][E]", that
    ''' TipoParcelaEstaNaListaCampanha tests. With no rows it returns an empty string, which that
    ''' check reads as allowing every type.
    ''' </summary>
    Public Function BuscarListaDeTiposDeParcelasCampanha(ByVal numCampanha As Integer) As String
        Try
            Using _parcelas As New CampanhaDescontoParcelas
                With _parcelas
                    .LoadFromSqlRepository(String.Format("
SELECT TipoPar_cdp
FROM CampanhaDescontoParcelas
WHERE NumCd_cdp = {0}	
", numCampanha))
                    Dim _stringBuilder As New Text.StringBuilder

                    While Not .DefaultView.EOF

                        _stringBuilder.Append(String.Format("[{0}]", .DefaultView.Fields("TipoPar_cdp").Value.ToString().ToUpper()))
                        .MoveNext()
                    End While

                    Return _stringBuilder.ToString()
                End With
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

End Class
