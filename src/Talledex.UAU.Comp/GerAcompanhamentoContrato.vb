' Loads the tracking data for one company and contract from the database into in-memory lists,
' hash sets and a dictionary, then answers quantity and existence questions from those caches
' without querying again. MontarDadosParaAcompanhamentoDoContrato fills the tracking list, the
' contract-items list, the ItensContPl key set and the structure set and dictionary. The query
' methods read those fields, so that method must run first; before it does, the fields are Nothing
' and the lookups throw. Set keys are pipe-joined values such as "1|25|3", built with the same
' format when loading and when looking up. The production-typology set is built on its own by
' MontarCacheTipologiaProducao.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Text

<ComClass()>
Public Class GerAcompanhamentoContrato


    ''' <summary>
    ''' Tracking rows for the loaded contract, summed by ObterQtdeAcompanhadaDoItemLista. The
    ''' property hands out this same instance, so a caller's changes to it alter later lookups.
    ''' </summary>
    Private _listaAcompanhamento As List(Of AcompExecContratoInfo)

    ''' <summary>
    ''' An assigned list becomes the cache, and the next load clears it in place instead of
    ''' replacing it.
    ''' </summary>
    Public Property lista() As List(Of AcompExecContratoInfo)
        Get
            Return Me._listaAcompanhamento
        End Get
        Set(ByVal value As List(Of AcompExecContratoInfo))
            Me._listaAcompanhamento = value
        End Set
    End Property

    ''' <summary>
    ''' Contract item rows that ObterQuantidadeDoItemDoContrato sums.
    ''' </summary>
    Private _listaItensContrato As List(Of ItensContratoInfo)

    Public Property listaItensContratos() As List(Of ItensContratoInfo)
        Get
            Return Me._listaItensContrato
        End Get
        Set(ByVal value As List(Of ItensContratoInfo))
            Me._listaItensContrato = value
        End Set
    End Property

    ''' <summary>
    ''' Keys "Empresa|ContratoServ|ItemContServ" from ItensContPl, tested by PossuiItensContPL.
    ''' </summary>
    Private _hashsetItensContPl As HashSet(Of String)
    Public Property hashsetItensContPl As HashSet(Of String)
        Get
            Return Me._hashsetItensContPl
        End Get
        Set(ByVal value As HashSet(Of String))
            Me._hashsetItensContPl = value
        End Set
    End Property

    ''' <summary>
    ''' Keys "Empresa|Contrato|Item" from EstruturaContrato, tested by
    ''' PossuiItemDeEstruturaContrato.
    ''' </summary>
    Private _hashsetEstruturaContrato As HashSet(Of String)
    Public Property hashsetEstruturaContrato As HashSet(Of String)
        Get
            Return Me._hashsetEstruturaContrato
        End Get
        Set(ByVal value As HashSet(Of String))
            Me._hashsetEstruturaContrato = value
        End Set
    End Property

    ''' <summary>
    ''' Maps "Empresa|Contrato|Item|CodItem" to every Sequencia_est read for that combination.
    ''' ExisteEstruturaPaiCache reads it, and it is rebuilt together with the structure set.
    ''' </summary>
    Private _dictEstruturaContrato As Dictionary(Of String, List(Of String))

    ''' <summary>
    ''' Keys "Empresa|Contrato" recorded when the contract has items whose service appears in
    ''' ServicosTipologiaProducao.
    ''' </summary>
    Private _hashsetServicosTipologiaProducao As HashSet(Of String)
    Public Property hashsetServicosTipologiaProducao As HashSet(Of String)
        Get
            Return Me._hashsetServicosTipologiaProducao
        End Get
        Set(ByVal value As HashSet(Of String))
            Me._hashsetServicosTipologiaProducao = value
        End Set
    End Property


    ''' <summary>
    ''' Each Criar method reuses an existing collection and empties it, so references already handed
    ''' out through the properties see the reloaded data.
    ''' </summary>
    Private Sub CriarListaAcompanhamentoContrato()

        If Me._listaAcompanhamento Is Nothing Then
            Me._listaAcompanhamento = New List(Of AcompExecContratoInfo) 'Inicia a lista
        Else
            Me._listaAcompanhamento.Clear()
        End If

    End Sub

    Private Sub CriarListaItensContrato()
        If Me._listaItensContrato Is Nothing Then
            Me._listaItensContrato = New List(Of ItensContratoInfo) 'Inicia a lista
        Else
            Me._listaItensContrato.Clear()
        End If
    End Sub

    Private Sub CriarHashSetItensContPl()
        If Me._hashsetItensContPl Is Nothing Then
            Me._hashsetItensContPl = New HashSet(Of String)
        Else
            Me._hashsetItensContPl.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The set and the dictionary are reset together so that both describe the same contract.
    ''' </summary>
    Private Sub CriarHashSetEstruturaContrato()
        If Me._hashsetEstruturaContrato Is Nothing Then
            Me._hashsetEstruturaContrato = New HashSet(Of String)
        Else
            Me._hashsetEstruturaContrato.Clear()
        End If

        If Me._dictEstruturaContrato Is Nothing Then
            Me._dictEstruturaContrato = New Dictionary(Of String, List(Of String))
        Else
            Me._dictEstruturaContrato.Clear()
        End If
    End Sub

    Private Sub CriarHashSetServicosTipologiaProducao()
        If Me._hashsetServicosTipologiaProducao Is Nothing Then
            Me._hashsetServicosTipologiaProducao = New HashSet(Of String)
        Else
            Me._hashsetServicosTipologiaProducao.Clear()
        End If
    End Sub

    ''' <summary>
    ''' The optional strings are pasted verbatim inside IN (...), so they must already be
    ''' comma-separated SQL lists, e.g. "1,2" for items or "'S01','S02'" for services. An empty
    ''' string adds no filter.
    ''' </summary>
    Private Sub MontarListaAcompExecContrato(ByVal empresa As Short, ByVal contrato As Integer, Optional ByVal itensContrato As String = "", Optional ByVal servMaterial As String = "", Optional ByVal codEstruturas As String = "")

        Dim acompExecutadoContrato As New AcompExecContrato
        Dim scriptSQL As New StringBuilder
        Dim lstAcomp As New List(Of AcompExecContratoInfo)

        Try

            ' The list is emptied before querying, so a failed query leaves it empty rather than
            ' holding the previous contract's rows.
            CriarListaAcompanhamentoContrato()

            scriptSQL.AppendLine(String.Format("SELECT * FROM AcompExecContrato 
                                       WHERE Empresa_aec = {0} 
                                          AND Contrato_aec = {1}", empresa, contrato))

            If Not String.IsNullOrEmpty(itensContrato) Then
                scriptSQL.AppendLine(String.Format(" AND Item_aec IN ({0})", itensContrato))
            End If

            If Not String.IsNullOrEmpty(servMaterial) Then
                scriptSQL.AppendLine(String.Format(" AND Serv_aec IN ({0})", servMaterial))
            End If

            If Not String.IsNullOrEmpty(codEstruturas) Then
                ' The subquery selects whole services. Every row of a service is kept when any row
                ' of that service in the contract has one of the given CodItem values.
                scriptSQL.AppendLine(String.Format(" AND Serv_aec IN (SELECT DISTINCT Serv_aec
                                                            FROM AcompExecContrato
                                                                 WHERE Empresa_aec = {0}
                                                                   AND Contrato_aec = {1}
                                                                   AND CodItem_aec IN ({2}))", empresa, contrato, codEstruturas))
            End If

            acompExecutadoContrato.loadDefaultView(scriptSQL.ToString)

            If acompExecutadoContrato.RowCount > 0 Then
                ' Every column except CodMed_aec is cast directly, so a database NULL in any of
                ' them makes the cast throw. A NULL CodMed_aec becomes 0, which the quantity
                ' filter treats as not measured.
                lstAcomp = (From item In acompExecutadoContrato.GetDataSet.Tables(0)
                            Select New AcompExecContratoInfo With {
                                                    .Empresa_aec = CType(item("Empresa_aec"), Short),
                                                    .Contrato_aec = CType(item("Contrato_aec"), Integer),
                                                    .Cod_aec = CType(item("Cod_aec"), Integer),
                                                    .CodGeral_aec = CType(item("CodGeral_aec"), Integer),
                                                    .Sequencia_aec = CType(item("Sequencia_aec"), String),
                                                    .Item_aec = CType(item("Item_aec"), Short),
                                                    .Serv_aec = CType(item("Serv_aec"), String),
                                                    .CodItem_aec = CType(item("CodItem_aec"), String),
                                                    .Qtde_aec = CType(item("Qtde_aec"), Double),
                                                    .Porc_aec = CType(item("Porc_aec"), Byte),
                                                    .Status_aec = CType(item("Status_aec"), Byte),
                                                    .CodMed_aec = If(IsDBNull(item("CodMed_aec")), 0, CType(item("CodMed_aec"), Integer))}).ToList()

                Me._listaAcompanhamento.AddRange(lstAcomp)
            End If

        Catch ex As Exception
            ' Throw with no argument rethrows the original exception with its stack trace intact.
            ' The same pattern is used throughout the class.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same item and service filters as the tracking load, but not the structure
    ''' filter. It walks the data layer's cursor with EOF and MoveNext, copying the current row's
    ''' properties.
    ''' </summary>
    Private Sub MontarListaListaItensContrato(ByVal empresa As Short, ByVal contrato As Integer, Optional ByVal itensContrato As String = "", Optional ByVal servMaterial As String = "")

        Dim itensCont As New ItensContrato
        Dim scriptSQL As New StringBuilder
        Dim lstItemCont As ItensContratoInfo

        Try

            CriarListaItensContrato()

            scriptSQL.AppendLine(String.Format("SELECT * FROM ItensContrato 
                                    WHERE Empresa_itens = {0} 
                                          AND Contrato_itens = {1}", empresa, contrato))

            If Not String.IsNullOrEmpty(itensContrato) Then
                scriptSQL.AppendLine(String.Format(" AND Item_itens IN ({0})", itensContrato))
            End If

            If Not String.IsNullOrEmpty(servMaterial) Then
                scriptSQL.AppendLine(String.Format(" AND Serv_itens IN ({0})", servMaterial))
            End If

            itensCont.loadDefaultView(scriptSQL.ToString)

            If itensCont.RowCount > 0 Then

                While Not itensCont.DefaultView.EOF
                    lstItemCont = New ItensContratoInfo
                    lstItemCont.Empresa_itens = itensCont.Empresa_itens
                    lstItemCont.Contrato_itens = itensCont.Contrato_itens
                    lstItemCont.Item_itens = itensCont.Item_itens
                    lstItemCont.Serv_itens = itensCont.Serv_itens
                    lstItemCont.Qtde_itens = itensCont.Qtde_itens
                    ' Each row becomes its own entry, so a service spread over several items
                    ' appears several times and its quantities are added together later.
                    Me._listaItensContrato.Add(lstItemCont)
                    itensCont.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The query has no item or service filter, so this set covers the whole contract whatever
    ''' filters were passed to the entry point.
    ''' </summary>
    Private Sub MontarHashSetItensContPl(ByVal empresa As Short, ByVal contrato As Integer)

        Dim itensContPl As New ItensContPl
        Dim scriptSQL As New StringBuilder
        Dim strChave As String

        Try

            CriarHashSetItensContPl()

            scriptSQL.AppendLine(String.Format("SELECT * FROM ItensContPl WHERE Empresa_icp = {0} AND ContratoServ_icp = {1}", empresa, contrato))

            itensContPl.loadDefaultView(scriptSQL.ToString)

            If itensContPl.RowCount > 0 Then

                While Not itensContPl.DefaultView.EOF
                    ' The key format must match PossuiItensContPL: company 1, contract 25, item 3
                    ' gives "1|25|3". Duplicate rows collapse into one entry.
                    strChave = String.Format("{0}|{1}|{2}", itensContPl.Empresa_icp, itensContPl.ContratoServ_icp, itensContPl.ItemContServ_icp)
                    Me._hashsetItensContPl.Add(strChave)
                    itensContPl.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Also unfiltered. It fills both the existence set and the parent-sequence dictionary from one
    ''' pass over the rows.
    ''' </summary>
    Private Sub MontarHashSetEstruturaContrato(ByVal empresa As Short, ByVal contrato As Integer)

        Dim estruturaContrato As New EstruturaContrato
        Dim scriptSQL As New StringBuilder
        Dim strChave As String

        Try

            CriarHashSetEstruturaContrato()

            scriptSQL.AppendLine(String.Format("SELECT * FROM EstruturaContrato WHERE Empresa_est = {0} AND Contrato_est = {1}", empresa, contrato))

            estruturaContrato.loadDefaultView(scriptSQL.ToString)

            If estruturaContrato.RowCount > 0 Then

                While Not estruturaContrato.DefaultView.EOF
                    strChave = String.Format("{0}|{1}|{2}", estruturaContrato.Empresa_est, estruturaContrato.Contrato_est, estruturaContrato.Item_est)
                    Me._hashsetEstruturaContrato.Add(strChave)

                    ' Adding CodItem_est to the key groups the sequences by structure code. Each
                    ' key collects, in read order and with duplicates kept, the sequences of all
                    ' rows sharing company, contract, item and code.
                    Dim kParentCache As String = String.Format("{0}|{1}|{2}|{3}", estruturaContrato.Empresa_est, estruturaContrato.Contrato_est, estruturaContrato.Item_est, estruturaContrato.CodItem_est)
                    Dim seqList As List(Of String) = Nothing
                    ' The list is created and stored the first time a key is seen. Later rows
                    ' append to that same list.
                    If Not _dictEstruturaContrato.TryGetValue(kParentCache, seqList) Then
                        seqList = New List(Of String)
                        _dictEstruturaContrato.Add(kParentCache, seqList)
                    End If
                    seqList.Add(estruturaContrato.Sequencia_est)

                    estruturaContrato.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs the four loads in order. If one throws, the caches loaded before it hold the new
    ''' contract, while the later ones still hold whatever was loaded previously.
    ''' </summary>
    Public Sub MontarDadosParaAcompanhamentoDoContrato(ByVal empresa As Short, ByVal contrato As Integer, Optional ByVal itensContrato As String = "", Optional ByVal servMaterial As String = "", Optional ByVal codEstruturas As String = "")
        Try
            MontarListaAcompExecContrato(empresa, contrato, itensContrato, servMaterial, codEstruturas)
            MontarListaListaItensContrato(empresa, contrato, itensContrato, servMaterial)
            MontarHashSetItensContPl(empresa, contrato)
            MontarHashSetEstruturaContrato(empresa, contrato)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sums Qtde_itens over cached rows with this company, contract and service. An itemContrato of
    ''' 0 matches every item. With rows (item 1, 10) and (item 2, 5) for the service, 0 gives 15 and
    ''' 2 gives 5. No matching rows gives 0.
    ''' </summary>
    Public Function ObterQuantidadeDoItemDoContrato(ByVal empresa As Short, ByVal numContrato As Integer, ByVal strServico As String, Optional ByVal itemContrato As Short = 0) As Double
        Try
            Dim qtdeItemCont As Double = (From x As ItensContratoInfo In _listaItensContrato
                             Where x.Empresa_itens = empresa AndAlso
                                   x.Contrato_itens = numContrato AndAlso x.Serv_itens = strServico AndAlso (itemContrato = 0 Or x.Item_itens = itemContrato)
                             Select x.Qtde_itens).Sum

            Return qtdeItemCont

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the key in the same "{0}|{1}|{2}" format used while loading ItensContPl.
    ''' </summary>
    Public Function PossuiItensContPL(ByVal empresa As Short, ByVal numContrato As Integer, ByVal itemContrato As Short) As Boolean
        Dim chave As String = String.Format("{0}|{1}|{2}", empresa, numContrato, itemContrato)
        Try
            Return _hashsetItensContPl.Contains(chave)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' itemEstrutura is compared as text, so it must match the loaded Item_est value exactly once
    ''' formatted.
    ''' </summary>
    Public Function PossuiItemDeEstruturaContrato(ByVal empresa As Short, ByVal numContrato As Integer, ByVal itemEstrutura As String) As Boolean
        Dim strChave As String = String.Format("{0}|{1}|{2}", empresa, numContrato, itemEstrutura)
        Try
            Return _hashsetEstruturaContrato.Contains(strChave)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Takes the text of Sequencia_aec before its first dot and checks whether any sequence stored
    ''' for the parent code on the same company, contract and item equals it or starts with it plus
    ''' a dot. For "3.2.1" the prefix is "3": the stored values "3" and "3.5" match, but "31" does
    ''' not. A sequence without a dot returns False.
    ''' </summary>
    Private Function ExisteEstruturaPaiCache(ByVal item As AcompExecContratoInfo, ByVal codItemPaiEst As String) As Boolean
        Dim idxDot As Integer = item.Sequencia_aec.IndexOf("."c)
        If idxDot < 0 Then Return False

        Dim seqPrefix As String = item.Sequencia_aec.Substring(0, idxDot)
        Dim kParentCache As String = String.Format("{0}|{1}|{2}|{3}", item.Empresa_aec, item.Contrato_aec, item.Item_aec, codItemPaiEst)
        Dim seqList As List(Of String) = Nothing
        If Not _dictEstruturaContrato.TryGetValue(kParentCache, seqList) Then
            Return False
        End If
        For Each seqStr As String In seqList
            If seqStr = seqPrefix OrElse seqStr.StartsWith(seqPrefix & ".") Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Pai selects a sequence and everything under it by prefix, while Filho selects one exact
    ''' sequence.
    ''' </summary>
    Public Enum TipoItemAcompanhamento
        Pai = 0
        Filho = 1
    End Enum

    ''' <summary>
    ''' Walks the cached tracking rows, skips each one that fails any supplied filter and adds up
    ''' Qtde_aec for the rest. Zero or empty optional arguments disable their filters.
    ''' </summary>
    Public Function ObterQtdeAcompanhadaDoItemLista(ByVal empresa As Short, ByVal numContrato As Integer, ByVal servico As String, ByVal codAcomp As Integer,
                                                     ByVal sequencia As String, ByVal tipoItemAcomp As TipoItemAcompanhamento, ByVal qtdeCasaDec As Byte, ByVal codAcompGeral As Integer,
                                                     Optional ByVal itemCont As Integer = 0, Optional ByVal codItemPaiEst As String = "",
                                                     Optional ByVal coditemEst As String = "", Optional ByVal blnApenasNaoMedidas As Boolean = False) As Double
        Dim qtdeAcompanhada As Double = 0
        Try
            ' An empty cache returns 0 at once. A cache never built is Nothing, and Count throws.
            If _listaAcompanhamento.Count = 0 Then Return 0.0
            For Each item As AcompExecContratoInfo In _listaAcompanhamento
                If item.Serv_aec <> servico Then Continue For

                ' A positive codAcompGeral takes precedence and codAcomp is then ignored. When
                ' both are zero or less, no code filter applies.
                If codAcompGeral > 0 Then
                    If item.CodGeral_aec <> codAcompGeral Then Continue For
                Else
                    If codAcomp > 0 AndAlso item.Cod_aec <> codAcomp Then Continue For
                End If

                ' Blank sequence means no filter, and Pai with "0" also matches every row.
                ' Otherwise Pai is a plain text prefix, so "1" also matches "12.3", while Filho
                ' needs an exact match.
                If Not String.IsNullOrWhiteSpace(sequencia) Then
                    If tipoItemAcomp = TipoItemAcompanhamento.Pai AndAlso sequencia <> "0" Then
                        If Not item.Sequencia_aec.StartsWith(sequencia) Then Continue For
                    ElseIf tipoItemAcomp = TipoItemAcompanhamento.Filho AndAlso item.Sequencia_aec <> sequencia Then
                        Continue For
                    End If
                End If

                ' An itemCont of 0 keeps every contract item.
                If itemCont <> 0 AndAlso item.Item_aec <> itemCont Then Continue For

                If Not String.IsNullOrEmpty(coditemEst) Then
                    If item.CodItem_aec <> coditemEst Then Continue For
                End If

                ' A row is kept when its own CodItem equals the parent code after trimming, or
                ' when the structure dictionary links its sequence prefix to that parent. This
                ' needs the structure cache to be loaded.
                If Not String.IsNullOrEmpty(codItemPaiEst) Then
                    If Trim(codItemPaiEst) <> Trim(item.CodItem_aec) AndAlso Not ExisteEstruturaPaiCache(item, codItemPaiEst) Then
                        Continue For
                    End If
                End If

                ' Keeps only rows with no measurement code, including those whose CodMed_aec was
                ' NULL in the database.
                If blnApenasNaoMedidas Then
                    If item.CodMed_aec <> 0 Then
                        Continue For
                    End If
                End If

                qtdeAcompanhada += item.Qtde_aec
            Next

            Return qtdeAcompanhada
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Only returns SQL text and does not run it. The GROUP BY lists each type-1 structure code of
    ''' the contract once, with its description.
    ''' </summary>
    Public Function RetornaQueryEstruturaContrato(ByVal empresa As Short, ByVal numContrato As Integer) As String

        Dim strSQL As New StringBuilder
        Dim gerConfigUAU As New GerConfiguracoesUAU
        Try

            strSQL.AppendLine(String.Format("SELECT EstruturaContrato.CodItem_est As Codigo, 
                                                  ItensDeEstrutura.Desc_cger As Descricao FROM EstruturaContrato
                                        INNER JOIN ItensDeEstrutura
                                             ON CodItem_est = Codigo_cger
                                          WHERE Empresa_est = {0}
                                            AND Contrato_est = {1}
                                            AND Tipo_est = 1
                                         GROUP BY EstruturaContrato.CodItem_est, ItensDeEstrutura.Desc_cger", empresa, numContrato))

            Return strSQL.ToString
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Builds the typology cache independently of MontarDadosParaAcompanhamentoDoContrato. It must
    ''' be called before PossuiServicoVinculadoATipologiaProducao.
    ''' </summary>
    Public Sub MontarCacheTipologiaProducao(ByVal empresa As Short, ByVal numContrato As Integer, Optional ByVal servMaterial As String = "")
        Try
            MontarHashSetServicosTipologiaProducao(empresa, numContrato, servMaterial)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub MontarHashSetServicosTipologiaProducao(ByVal empresa As Short, ByVal contrato As Integer, Optional ByVal servMaterial As String = "")

        Dim itensCont As New ItensContrato
        Dim scriptSQL As New StringBuilder
        Dim strChave As String

        Try

            CriarHashSetServicosTipologiaProducao()

            ' The inner join keeps only contract items whose service is registered in
            ' ServicosTipologiaProducao for the same company.
            scriptSQL.AppendLine(String.Format("SELECT ItensContrato.* FROM ItensContrato
	                                  INNER JOIN ServicosTipologiaProducao 
		                                 ON ItensContrato.Empresa_itens = ServicosTipologiaProducao.Empresa_stp
			                                 AND ItensContrato.Serv_itens = ServicosTipologiaProducao.Serv_stp
                                    WHERE Empresa_itens = {0} 
                                          AND Contrato_itens = {1}", empresa, contrato))

            ' Uses IsNullOrWhiteSpace, so a whitespace-only filter is skipped here, unlike in the
            ' other loaders.
            If Not String.IsNullOrWhiteSpace(servMaterial) Then
                scriptSQL.AppendLine(String.Format(" AND Serv_itens IN ({0})", servMaterial))
            End If

            itensCont.loadDefaultView(scriptSQL.ToString)

            If itensCont.RowCount > 0 Then

                While Not itensCont.DefaultView.EOF
                    ' The WHERE clause fixes the company and contract, so the set ends with at
                    ' most one key. It answers whether any qualifying item exists.
                    strChave = String.Format("{0}|{1}", itensCont.Empresa_itens, itensCont.Contrato_itens)
                    Me._hashsetServicosTipologiaProducao.Add(strChave)
                    itensCont.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The Integer company formats to the same text as the Short used when loading, so 1 and 25
    ''' look up "1|25".
    ''' </summary>
    Public Function PossuiServicoVinculadoATipologiaProducao(ByVal Empresa As Integer, ByVal ContratoServ As Integer) As Boolean
        Try
            Dim strChave As String = String.Format("{0}|{1}", Empresa, ContratoServ)
            Return _hashsetServicosTipologiaProducao.Contains(strChave)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
