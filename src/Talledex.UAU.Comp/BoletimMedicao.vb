' Keeps, in memory, the service and material lines of one contract that are tied together by
' ItensContratoVinculo rows. It works out how much of each line is still open by querying
' ItensContrato, AcompExecContrato and ItensContratoVinculoAcomp, and records how much of each
' material is applied to each service. The lists start as Nothing, so InicializarListas has to run
' before any method that adds to, counts or reads them. The steps feed each other:
' MontarListaItensServico, MontarListaItensMaterial and MontarDadosVinculoItensMaterial fill the
' lists, and CalcularSaldoItensMatVinculado sets the saldo that RetirarItensListaComSaldoZerado
' filters on. Applied amounts from AtualizarQtdeAplicMaterial are then checked by
' IdentificarItensNaoAplicado and ValidarConsistenciaValorAplicado, and written as link rows by
' PersistirDadosItensContratoVinculoAcomp. The Repositorio region builds the SQL that each of
' these steps relies on.
Imports System.Text
Imports Talledex.UAU.Repositorio

<ComClass()>
Partial Public Class BoletimMedicao
    ''' <summary>
    ''' Service entries, one per contract item that received a share of a service quantity in
    ''' MontarListaItensServico and has at least one link row as service. Materials are matched to
    ''' them by comparing the material's itemServ with the service entry's item.
    ''' RetirarItensListaComSaldoZerado replaces this list with a filtered copy.
    ''' </summary>
    Private _ListaItensContratoServ As List(Of UAU.Comp.ItensVinculadosContrato)
    ''' <summary>
    ''' Material entries, one per material item and link row, identified by numIcv together with
    ''' itemServ. MontarDadosVinculoItensMaterial replaces the whole list with a merged one, while
    ''' RetirarItensListaComSaldoZerado removes entries from it in place.
    ''' </summary>
    Private _ListaItensContratoMat As List(Of UAU.Comp.ItensVinculadosContrato)
    ''' <summary>
    ''' Filled only by IdentificarItensNaoAplicado. When that method runs without confirmation, this
    ''' field points at the same list object as _ListaItensContratoMat rather than at a copy.
    ''' </summary>
    Private _ListaItensNaoAplicados As List(Of UAU.Comp.ItensVinculadosContrato)
    ''' <summary>
    ''' Pairs of service item and service acompanhamento code.
    ''' PersistirDadosItensContratoVinculoAcomp walks these pairs to rebuild the link rows of each
    ''' acompanhamento.
    ''' </summary>
    Private _ListaItensServicosAcompanhados As List(Of ItensAcompanhados)
    ''' <summary>
    ''' Pairs of material item and material acompanhamento code, filled by
    ''' InicializarListaMateriaisAcompanhadosNaoMedidos. MontarAcompanhamentoAtual turns their codes
    ''' into a comma list.
    ''' </summary>
    Private _ListaItensMateriaisAcompanhados As List(Of ItensAcompanhados)

    ''' <summary>
    ''' Lista os itens de serviço sem vinculo com nenhum material
    ''' </summary>
    Public Property ListaItensContratoServ() As List(Of UAU.Comp.ItensVinculadosContrato)
        Get
            Return _ListaItensContratoServ
        End Get
        Set(ByVal value As List(Of UAU.Comp.ItensVinculadosContrato))
            ' The assigned list is stored as it is, so the caller's list is the same object that
            ' the other methods add to and read. Assigning Nothing makes those methods throw a
            ' NullReferenceException.
            _ListaItensContratoServ = value
        End Set
    End Property

    ''' <summary>
    ''' Lista os itens que pode ser acompanhados/vinculáveis (os itens que não possuem acompanhamento e que possuem vínculo aparece em tela) (itens de material)
    ''' </summary>
    Public Property ListaItensContratoMat() As List(Of UAU.Comp.ItensVinculadosContrato)
        Get
            Return _ListaItensContratoMat
        End Get
        Set(ByVal value As List(Of UAU.Comp.ItensVinculadosContrato))
            ' A caller holding the list returned here stops seeing changes once
            ' MontarDadosVinculoItensMaterial swaps in its merged list. In-place removals by
            ' RetirarItensListaComSaldoZerado still reach it.
            _ListaItensContratoMat = value
        End Set
    End Property

    ''' <summary>
    ''' Lista itens não aplicados (itens de material vinculados a serviços que não tem qtde aplicada)
    ''' </summary>
    Public Property ListaItensNaoAplicados() As List(Of UAU.Comp.ItensVinculadosContrato)
        Get
            Return _ListaItensNaoAplicados
        End Get
        Set(ByVal value As List(Of UAU.Comp.ItensVinculadosContrato))
            ' IdentificarItensNaoAplicado overwrites this reference whenever it assigns, so a
            ' value set here lasts only until then.
            _ListaItensNaoAplicados = value
        End Set
    End Property

    ''' <summary>
    ''' Inicializa as listas de itens de serviço para vinculo com o material
    ''' </summary>
    Public Sub InicializarListas()
        Try
            ' Leaves _ListaItensNaoAplicados alone, since that list has its own initializer.
            ' Calling this again discards everything gathered so far, including the acompanhamento
            ' pairs.
            _ListaItensContratoServ = New List(Of UAU.Comp.ItensVinculadosContrato)
            _ListaItensContratoMat = New List(Of UAU.Comp.ItensVinculadosContrato)
            _ListaItensServicosAcompanhados = New List(Of ItensAcompanhados)
            _ListaItensMateriaisAcompanhados = New List(Of ItensAcompanhados)
        Catch ex As Exception
            ' Throw with no argument passes the same exception on with its stack trace intact.
            ' Every method here uses this pattern, so no error is swallowed or translated.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inicializa a lista de itens para não ser aplicados
    ''' </summary>
    Public Sub InicializarListaItensNaoAplicados()
        Try
            ' ValidarQtdeAplicadaServico throws until this list has been created, either here or
            ' by IdentificarItensNaoAplicado.
            _ListaItensNaoAplicados = New List(Of UAU.Comp.ItensVinculadosContrato)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Inicializa a lista de itens de material que não foram medidos vinculados a itens de serviço
    ''' </summary>
    Public Sub InicializarListaMateriaisAcompanhadosNaoMedidos(ByVal empresa As Short, ByVal contrato As Integer)
        Dim acompanhamentos As AcompExecContrato

        Try
            ' Each row is an acompanhamento of a linked material item at 100 percent with a null
            ' or zero measurement code, and becomes a material pair of Item_aec and Cod_aec. Pairs
            ' are appended without checking for repeats, so a second call without
            ' InicializarListas lists each code twice in MontarAcompanhamentoAtual. An empty
            ' result adds nothing.
            acompanhamentos = ConsultarAcompanhamentoNaoMedicaoDeMaterialVinculadoServico(empresa, contrato)

            ' Advances with MoveNext until DefaultView reports EOF. Item_aec and Cod_aec are read
            ' from the current row on each pass.
            Do While Not acompanhamentos.DefaultView.EOF
                AdicionarListaItensAcompanhados(acompanhamentos.Item_aec, acompanhamentos.Cod_aec, TipoItemContrato.Material)
                acompanhamentos.MoveNext()
            Loop
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adiciona Item vinculado na lista de acompanhamentos
    ''' </summary>
    ''' <param name="numItem">Item</param>
    ''' <param name="acomp">Codigo do acumpanhamento</param>
    ''' <param name="tipo">Tipo de item</param>
    Public Sub AdicionarListaItensAcompanhados(ByVal numItem As Integer, ByVal acomp As Integer, ByVal tipo As TipoItemContrato)
        ' ItensAcompanhados is a structure, so the list receives a copy of these values and later
        ' changes to item would not reach it.
        Dim item As New ItensAcompanhados

        Try
            item.item = numItem
            item.acomp = acomp

            ' A tipo outside the two enum members matches neither case, and the pair is dropped
            ' without an error.
            Select Case tipo
                Case TipoItemContrato.Servico
                    _ListaItensServicosAcompanhados.Add(item)
                Case TipoItemContrato.Material
                    _ListaItensMateriaisAcompanhados.Add(item)
            End Select
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adiciona Itens de ServicO já vinculado a Material na Lista
    ''' </summary>
    ''' <param name="itensServ"></param>
    Public Sub AdicionarListaItensServ(ByVal itensServ As UAU.Comp.ItensVinculadosContrato)
        Try
            ' There is no check for repeats. Adding the same item twice yields two entries, and
            ' ValidarConsistenciaValorAplicado then checks each copy against the same material
            ' sum.
            _ListaItensContratoServ.Add(itensServ)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adiciona Itens de Material Vinculado a Serviço
    ''' </summary>
    ''' <param name="itensMat"></param>
    Public Sub AdicionarListaItensMat(ByVal itensMat As UAU.Comp.ItensVinculadosContrato)
        Try
            _ListaItensContratoMat.Add(itensMat)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Preenche item de material ou serviço (não consulta no banco, os dados já foram consultados e preencher na tela)
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="item"></param>
    ''' <param name="codigo"></param>
    ''' <param name="descricao"></param>
    ''' <param name="quantidade"></param>
    ''' <param name="numIcv">Preencher com zero apenas para consulta de itens de material de vinculo</param>
    ''' <param name="itemServ">Preencher com zero quando for itens de material</param>
    Public Function PreencherItensVinculado(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Integer, ByVal codigo As String, ByVal descricao As String, ByVal quantidade As Double,
                                             Optional ByVal numIcv As Integer = 0, Optional ByVal itemServ As Integer = 0, Optional ByVal numAc As Integer = 0) As UAU.Comp.ItensVinculadosContrato
        ' Only copies the arguments into a new entry, with no database access. Every call returns
        ' a distinct object, so entries never share state.
        Dim retorno As New UAU.Comp.ItensVinculadosContrato

        Try
            retorno.empresa = empresa
            retorno.contrato = contrato
            retorno.item = item
            retorno.codigo = codigo
            retorno.descricao = descricao
            retorno.qtdeItem = quantidade
            retorno.numAc = numAc

            ' numIcv and itemServ are set only for values above zero. With the default of zero, as
            ' MontarListaItensServico passes, those fields keep whatever a new
            ' ItensVinculadosContrato holds. numAc, in contrast, is copied even when it is zero.
            If numIcv > 0 Then
                retorno.numIcv = numIcv
            End If

            If itemServ > 0 Then
                retorno.itemServ = itemServ
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta saldo que existe para acompanhar (itens que já foram vinculados e acompanhados são ignorados)
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="item"></param>
    ''' <param name="servico"></param>
    ''' <returns></returns>
    Private Function RetornarSaldoAcompContratoPorItemEServico(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Integer, ByVal servico As String) As Tuple(Of Integer, Double)
        ' Remaining quantity of one contract item, computed as Qtde_itens minus the sum of
        ' Qtde_aec times Porc_aec over 100 across its acompanhamentos. For Qtde_itens 100 with
        ' acompanhamentos of 40 at 50 percent and 20 at 100 percent, the result is 100 minus (20
        ' plus 20), so the tuple is (item, 60). The LEFT JOIN and the inner COALESCE give the full
        ' Qtde_itens when no acompanhamento exists. When the item and code pair is not found, the
        ' tuple stays (0, 0).
        Dim itensContrato As New ItensContrato
        Dim strSql As String = String.Empty
        Dim SaldoMatAcomp As Tuple(Of Integer, Double) = New Tuple(Of Integer, Double)(0, 0)

        Try

            ' Doubling each single quote in servico keeps a code containing an apostrophe inside
            ' the quoted SQL literal.
            strSql = String.Format("SELECT Item_itens AS Item,
                            Serv_itens AS Serv,
                            COALESCE((Qtde_itens - COALESCE(SUM((Qtde_aec * Porc_aec) / 100), 0)), 0) AS Qtde_AAcMed
                    FROM   ItensContrato
                    LEFT OUTER JOIN AcompExecContrato
                    ON  Empresa_itens = Empresa_aec
                    AND Contrato_itens = Contrato_aec
                    AND Item_itens = Item_aec
                    WHERE  Empresa_itens = {0}
                    AND Contrato_itens = {1}
                    AND Item_itens = {2}
                    AND Serv_itens = '{3}'
                    GROUP BY Item_itens, Serv_itens, Qtde_itens", empresa, contrato, item, Replace(servico, "'", "''"))
            itensContrato.loadDefaultView(strSql)
            If itensContrato.RowCount <> 0 Then
                ' GetColumn reads the current row of the loaded view. Item1 is the item number and
                ' Item2 the remaining quantity that MontarListaItensServico and
                ' MontarListaItensMaterial allocate against.
                SaldoMatAcomp = New Tuple(Of Integer, Double)(itensContrato.GetColumn("Item"), itensContrato.GetColumn("Qtde_AAcMed"))
            End If

            Return SaldoMatAcomp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta saldo de itens determinados do serviço menos os itens do array que já foram vinculados e acompanhados que serão ignorados na consulta
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="itens">Array de itens para ignorar na consulta</param>
    ''' <param name="servico"></param>
    ''' <returns></returns>
    Private Function RetornarSaldoAcompContratoPorServicoEItemDiferente(ByVal empresa As Short, ByVal contrato As Integer, ByVal itens As List(Of Integer), ByVal servico As String) As Tuple(Of Integer, Double)
        ' Uses the same balance formula, but over every other contract item with the same code,
        ' skipping the items already visited. Several rows can come back and only the current one
        ' is read; with no ORDER BY, the database decides which item that is. The itens list goes
        ' straight into NOT IN, so callers add at least one number before calling, which both
        ' callers here do.
        Dim itensContrato As New ItensContrato
        Dim strSql As String = String.Empty
        Dim SaldoMatAcomp As Tuple(Of Integer, Double) = New Tuple(Of Integer, Double)(0, 0)

        Try

            strSql = String.Format("SELECT Item_itens AS Item,
                            Serv_itens AS Serv,
                            COALESCE((Qtde_itens - COALESCE(SUM((Qtde_aec * Porc_aec) / 100), 0)), 0) AS Qtde_AAcMed
                    FROM   ItensContrato
                    LEFT OUTER JOIN AcompExecContrato
                    ON  Empresa_itens = Empresa_aec
                    AND Contrato_itens = Contrato_aec
                    AND Item_itens = Item_aec
                    WHERE  Empresa_itens = {0}
                    AND Contrato_itens = {1}
                    AND Item_itens NOT IN ({2})
                    AND Serv_itens = '{3}'
                    GROUP BY Item_itens, Serv_itens, Qtde_itens", empresa, contrato, String.Join(",", itens.ToArray()), Replace(servico, "'", "''"))
            itensContrato.loadDefaultView(strSql)
            If itensContrato.RowCount <> 0 Then
                ' A returned row can still carry a balance of zero. Callers treat an Item2 of
                ' exactly zero as the end of the search, whether it came from such a row or from
                ' the (0, 0) default.
                SaldoMatAcomp = New Tuple(Of Integer, Double)(itensContrato.GetColumn("Item"), itensContrato.GetColumn("Qtde_AAcMed"))
            End If

            Return SaldoMatAcomp

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta lista de serviço vinculado a materiais
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    Public Sub MontarListaItensServico(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Integer, ByVal servico As String, ByVal descricao As String, ByVal quantidade As Double, Optional ByVal numAc As Integer = 0)
        ' Spreads quantidade over the contract items that share this service code, taking from
        ' each no more than its open balance. It adds one service entry per item that has a link
        ' row as service. With quantidade 150, item 3 open at 100 and item 7 open at 80, item 3
        ' gets 100 and item 7 then gets the last 50. The search ends when no other item has a
        ' nonzero balance, and any quantity still left is not placed anywhere.
        Dim itensServ As New ItensVinculadosContrato
        Dim itensVinculo As New ItensContratoVinculo
        Dim SaldoMatAcomp As Tuple(Of Integer, Double)
        Dim qtdeAcomp As Double
        Dim listaItensConsultados As New List(Of Integer)

        'Pegar item de serv e checar saldo
        SaldoMatAcomp = RetornarSaldoAcompContratoPorItemEServico(empresa, contrato, item, servico)

        Try

            ' A quantidade of zero adds nothing. The loop also ends once the current item covers
            ' what is left.
            While quantidade <> 0

                ' Takes the whole remainder when the balance covers it; otherwise takes the
                ' balance and carries the rest forward. Item 3 open at 100 against 150 gives
                ' qtdeAcomp 100 and leaves 50.
                If SaldoMatAcomp.Item2 >= quantidade Then
                    qtdeAcomp = quantidade
                    quantidade = 0
                Else
                    qtdeAcomp = SaldoMatAcomp.Item2
                    quantidade = quantidade - SaldoMatAcomp.Item2
                End If

                'Pegar item de vinculo de serv
                itensVinculo = ConsultarItensContratoVinculoPorEmpresaContratoItem(empresa, contrato, item, TipoItemContrato.Servico)

                ' An item with no link row as service still consumes its share of the quantity but
                ' gets no entry, so that share is absent from the service list.
                If itensVinculo.RowCount > 0 Then

                    ' Leaves numIcv and itemServ at their defaults. numAc is stamped on the entry
                    ' of every item visited, not only on the first one.
                    itensServ = PreencherItensVinculado(empresa, contrato, item, servico, descricao, qtdeAcomp, , , numAc)

                    AdicionarListaItensServ(itensServ)
                End If

                ' Remembers the item just handled so that the next lookup excludes it. Without
                ' this step, the same item would be found again.
                listaItensConsultados.Add(SaldoMatAcomp.Item1)

                SaldoMatAcomp = RetornarSaldoAcompContratoPorServicoEItemDiferente(empresa, contrato, listaItensConsultados, servico)

                'Caso não seja encontrado outro item do mesmo serviço com saldo a acompanhar, vai para o próximo serviço
                If SaldoMatAcomp.Item2 = 0 Then
                    Exit While
                Else
                    ' The next pass works on the new item, while servico and descricao stay as
                    ' passed in, so entries for later items carry the same code and description.
                    item = SaldoMatAcomp.Item1
                End If

            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Monta lista de material vinculado a serviços
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    Public Sub MontarListaItensMaterial(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Integer, ByVal material As String, ByVal descricao As String, ByVal quantidade As Double)
        ' Spreads quantidade the same way as MontarListaItensServico, but for a material code,
        ' adding one entry per link row in which the item is the material. Every entry for an item
        ' carries the whole share qtdeAcomp, so the share is repeated per linked service rather
        ' than divided. Material item 5, open at 30, asked for 30 and linked to services 2 and 4,
        ' yields two entries of 30: one with itemServ 2 and one with itemServ 4.
        Dim itensMat As New ItensVinculadosContrato
        Dim itensVinculo As New ItensContratoVinculo
        Dim SaldoMatAcomp As Tuple(Of Integer, Double)
        Dim qtdeAcomp As Double
        Dim listaItensConsultados As New List(Of Integer)

        'Pegar item de material e checar saldo
        SaldoMatAcomp = RetornarSaldoAcompContratoPorItemEServico(empresa, contrato, item, material)

        Try

            'Pegar itens de materiais vinculados a serv
            While quantidade <> 0

                'Divide o saldo do acompanhamento a alocar com a quantidade aplicada
                If SaldoMatAcomp.Item2 >= quantidade Then
                    qtdeAcomp = quantidade
                    quantidade = 0
                Else
                    qtdeAcomp = SaldoMatAcomp.Item2
                    quantidade = quantidade - SaldoMatAcomp.Item2
                End If

                itensVinculo = ConsultarItensContratoVinculoPorEmpresaContratoItem(empresa, contrato, item, TipoItemContrato.Material)

                If itensVinculo.RowCount > 0 Then
                    Do Until itensVinculo.DefaultView.EOF
                        itensMat = New ItensVinculadosContrato
                        ' numIcv and itemServ come from the current link row. They are what later
                        ' keys the entry in merges, sums and lookups.
                        itensMat = PreencherItensVinculado(empresa, contrato, item, material, descricao, qtdeAcomp, itensVinculo.Num_icv, itensVinculo.ItemServ_icv)

                        AdicionarListaItensMat(itensMat)

                        itensVinculo.DefaultView.MoveNext()
                    Loop
                End If

                ' Same exclusion step as in MontarListaItensServico: the item just handled is left
                ' out of the next balance lookup.
                listaItensConsultados.Add(SaldoMatAcomp.Item1)

                SaldoMatAcomp = RetornarSaldoAcompContratoPorServicoEItemDiferente(empresa, contrato, listaItensConsultados, material)

                'Caso não seja encontrado outro item do mesmo serviço com saldo a acompanhar, vai para o próximo serviço
                If SaldoMatAcomp.Item2 = 0 Then
                    Exit While
                Else
                    item = SaldoMatAcomp.Item1
                End If
            End While

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Conta qnts itens estão na lista de serviços
    ''' </summary>
    ''' <returns></returns>
    Public Function CountListaItensServico() As Integer
        Try
            ' The four count methods read the lists directly and throw a NullReferenceException
            ' until InicializarListas has run.
            Return _ListaItensContratoServ.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Conta qnts itens estão na lista de material
    ''' </summary>
    ''' <returns></returns>
    Public Function CountListaItensMaterial() As Integer
        Try
            Return _ListaItensContratoMat.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Conta qnts itens estão na lista de serviços acompanhados
    ''' </summary>
    ''' <returns></returns>
    Public Function CountListaItensServicoAcompanhados() As Integer
        Try
            Return _ListaItensServicosAcompanhados.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Conta qnts itens estão na lista de materiais acompanhados
    ''' </summary>
    ''' <returns></returns>
    Public Function CountListaItensMaterialAcompanhados() As Integer
        Try
            Return _ListaItensMateriaisAcompanhados.Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta lista para os itens do contrato de material que estão vinculados a itens de serviços e que não foram acompanhados
    ''' </summary>
    ''' <param name="codEmpresa"></param>
    ''' <param name="codContrato"></param>
    ''' <remarks></remarks>
    Public Sub MontarDadosVinculoItensMaterial(ByVal codEmpresa As Short, ByVal codContrato As Integer)
        'Lista com Itens de Material
        Dim itensContratoMatDados As New Talledex.UAU.Repositorio.ItensMedicao
        ' Merges the list built by MontarListaItensMaterial with material lines still open in
        ' measurements and in unmeasured acompanhamentos. Each query row takes on the qtdeItem of
        ' every list entry with the same numIcv and itemServ. List entries without such a row are
        ' appended, and the merged list replaces the old one. A query row (numIcv 12, itemServ 2,
        ' 10) and an entry with that key at 5 end as one entry of 15. With no query rows, the list
        ' stays exactly as it was.
        Dim dados As New List(Of ItensVinculadosContrato)

        Try
            itensContratoMatDados = ConsultarItensMaterialVinculadoEmMedicao(codEmpresa, codContrato)

            'Se retornar Itens Materiais contia na medicao
            If itensContratoMatDados.RowCount > 0 Then

                'Transforma em Lista
                dados = itensContratoMatDados.GetToList(Of UAU.Comp.ItensVinculadosContrato)()

                'Soma Itens que tem mais de uma associacao com servico
                For Each o In _ListaItensContratoMat
                    ' ItensVinculadosContrato is a class, as the assignment through Find in
                    ' AtualizarQtdeAplicMaterial requires, so the ForEach changes the rows held in
                    ' dados. Two list entries with the same key both add to the same row. Entries
                    ' appended afterwards are the same objects as in the old list, not copies.
                    dados.FindAll(Function(x) x.numIcv = o.numIcv And x.itemServ = o.itemServ).ForEach(
                            Sub(y)
                                y.qtdeItem += o.qtdeItem
                            End Sub)
                Next

                'Add nova lista
                dados.AddRange((From i In _ListaItensContratoMat Where (Not dados.Any(Function(x) (x.numIcv = i.numIcv And x.itemServ = i.itemServ)))).ToList)

                'Subsitui lista inicial pela lista da consulta
                _ListaItensContratoMat = dados
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Busca a quantidade aplicada de determinado item de material
    ''' </summary>
    ''' <param name="numIcv">Numero de relação do itensContratoVinculo</param>
    ''' <returns></returns>
    Public Function BuscarQtdeAplicadaItemMaterial(ByVal numIcv As Integer) As Double
        ' Returns the sum of QtdeAplic_icva for one link row, counting only material
        ' acompanhamentos tied to a measurement. With no such rows, the ISNULL in the query gives
        ' zero, and zero is also returned if no row at all comes back.
        Dim tbAcomp As New ItensContratoVinculoAcomp
        Dim retorno As Double = 0

        Try
            tbAcomp = ConsultarAplicacaoItemMedidoVinculado(numIcv)

            If tbAcomp.RowCount > 0 Then
                retorno = MetodosGerais.Dbl(tbAcomp.GetColumn("QtdeAplic_icva"))
            End If

            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Calcula saldo dos itens de material vinculado
    ''' </summary>
    Public Sub CalcularSaldoItensMatVinculado()
        Try

            ' Resets balances for the materials of listed services. When a service's materials add
            ' up to more than zero, each of them gets saldo equal to its qtdeItem and a qtdeAplic
            ' of zero, so any amount entered earlier is cleared. Service 2 with materials at 10
            ' and 0 gives saldo 10 and 0. Materials of services absent from the list, or whose
            ' total is zero or less, keep their earlier saldo.
            For Each item In _ListaItensContratoServ
                If _ListaItensContratoMat.FindAll(Function(x) x.itemServ = item.item).Sum(Function(y) y.qtdeItem) > 0 Then

                    _ListaItensContratoMat.FindAll(Function(x) x.itemServ = item.item).ForEach(Sub(y)
                                                                                                   y.saldo = y.qtdeItem
                                                                                                   y.qtdeAplic = 0
                                                                                               End Sub)
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retira itens da lista de itens de material que não tem saldo no vínculo
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RetirarItensListaComSaldoZerado()
        ' First removes material entries with saldo of zero or less, in place; the material at 0
        ' from the example above goes here. The service list is then rebuilt, in its original
        ' order, keeping only services that still have at least one material entry. This depends
        ' on CalcularSaldoItensMatVinculado having set saldo.
        Try

            'Retira os itens de material sem saldo
            _ListaItensContratoMat.RemoveAll(Function(x) x.saldo <= 0)

            'Retira os itens de serviço que não possuem vínculo com material
            _ListaItensContratoServ = (From i In _ListaItensContratoServ Where (_ListaItensContratoMat.Any(Function(x) x.itemServ = i.item))).ToList

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Retorna todos os Itens de Servico não duplicados
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarServico() As ItensVinculadosContrato()
        Try
            ' ToArray copies the list but not the entries, so changes to the returned objects
            ' reach the stored ones. Entries added twice appear twice.
            Return _ListaItensContratoServ.ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna todos os Itens de Material Vinculado a um determinado serviço
    ''' </summary>
    ''' <returns></returns>
    Public Function RetornarMaterial(ByVal itemServ As Integer) As ItensVinculadosContrato()
        Try
            ' Returns an empty array when no material points at itemServ.
            Return _ListaItensContratoMat.FindAll(Function(x) x.itemServ = itemServ).ToArray
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passa valor aplicado de acordo com a NumIcv
    ''' </summary>
    ''' <param name="numIcv"></param>
    ''' <param name="qtdeAplic"></param>
    Public Sub AtualizarQtdeAplicMaterial(ByVal numIcv As Integer, ByVal qtdeAplic As Double)
        Try
            ' Only the first entry with that numIcv is updated. If no entry matches, Find returns
            ' Nothing and the assignment throws a NullReferenceException.
            _ListaItensContratoMat.Find(Function(x) x.numIcv = numIcv).qtdeAplic = qtdeAplic
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Identifica itens não aplicados 
    ''' </summary>
    ''' <param name="confirmou"></param>
    Public Sub IdentificarItensNaoAplicado(confirmou As Boolean)
        Dim itensNaoAplicados As New List(Of UAU.Comp.ItensVinculadosContrato)
        Dim listaAcumulada As New List(Of UAU.Comp.ItensVinculadosContrato)

        Try
            ' With confirmation, a service counts when every one of its material entries has
            ' qtdeAplic of 0 or less. The materials of every matching service are gathered into
            ' one new list, which replaces the earlier contents. A service with no material
            ' entries matches and adds nothing. When nothing matches, the list keeps its earlier
            ' contents.
            If confirmou Then
                'Itens de serviço cujos itens de material vinculados estão todos com qtde aplicada zerada
                For Each item In _ListaItensContratoServ
                    itensNaoAplicados = _ListaItensContratoMat.FindAll(Function(x) x.itemServ = item.item And x.qtdeAplic <= 0)
                    ' Service 2 with materials at qtdeAplic 0 and 0 counts two of two, so both are
                    ' gathered. With 0 and 5 it counts one of two, so none are gathered.
                    If itensNaoAplicados.Count = _ListaItensContratoMat.FindAll(Function(x) x.itemServ = item.item).Count Then
                        listaAcumulada.AddRange(itensNaoAplicados)
                        _ListaItensNaoAplicados = listaAcumulada
                    End If
                Next
            Else
                ' Without confirmation, every material entry counts as not applied. The field then
                ' points to the same list object, so later removals from the material list also
                ' change it.
                _ListaItensNaoAplicados = _ListaItensContratoMat
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Checar se os itens foram aplicados por serviço
    ''' </summary>
    ''' <returns></returns>
    Public Function ValidarQtdeAplicadaServico(itemServ As Integer) As Boolean
        Try
            ' True when at least one not-applied material belongs to itemServ. Throws until the
            ' not-applied list exists.
            Return _ListaItensNaoAplicados.FindAll(Function(x) x.itemServ = itemServ).Count > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Checar se os itens foram aplicados por serviço
    ''' </summary>
    ''' <returns></returns>
    Public Function ValidarQtdeAplicadaServico() As Boolean
        Try
            ' True when any material at all is listed as not applied.
            Return _ListaItensNaoAplicados.Count > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se existe algum acompanhamento para o itemVinculo
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="itemServ"></param>
    ''' <param name="itemMat"></param>
    ''' <returns></returns>
    Public Function ValidarItensContratoVinculoAplicado(ByVal empresa As Short, ByVal contrato As Integer, ByVal itemServ As Integer, ByVal itemMat As Integer) As Boolean
        ' True means no link row for this material and service pair has an applied quantity
        ' recorded. The arguments go to ConsultarItensVinculoContratoAplicado with the material
        ' first and the service second. A zero in either drops that filter, so both at zero ask
        ' about the whole contract.
        Dim tbAcompVinculo As New ItensContratoVinculoAcomp
        Try
            Dim Validacao As Boolean = True

            tbAcompVinculo = ConsultarItensVinculoContratoAplicado(empresa, contrato, itemMat, itemServ)
            If tbAcompVinculo.RowCount > 0 Then
                Validacao = False
            End If

            Return Validacao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Monta string com número dos acompanhamentos que estâo na grid de itens acompanhados atualmente  
    ''' </summary>
    ''' <returns></returns>
    Public Function MontarAcompanhamentoAtual() As String
        ' Joins the material acompanhamento codes in list order, keeping repeats. Codes 15 and 18
        ' give "15,18", and an empty list gives an empty string.
        ' ConsultarItensMaterialAcompanhadoParaApontamento parses this text back into integers.
        Dim AcompAtual As String = ""
        Try
            For Each item As ItensAcompanhados In _ListaItensMateriaisAcompanhados
                AcompAtual = AcompAtual & item.acomp & ","
            Next

            If Not String.IsNullOrEmpty(AcompAtual) Then
                ' Drops the trailing comma left by the loop. The empty check keeps Substring from
                ' running on an empty string.
                AcompAtual = AcompAtual.Substring(0, AcompAtual.Length - 1)
            End If

            Return AcompAtual
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se pode excluir acompanhamento de material
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="acomp"></param>
    ''' <returns></returns>
    Public Function ValidarExclusaoItensContratoVinculoAcompMaterial(ByVal empresa As Short, ByVal contrato As Integer, acomp As Integer) As ResultadoExecucao
        ' Blocks removal of a material acompanhamento while service acompanhamentos are linked to
        ' it. Any row sets Sucesso to False and adds two messages: the explanation and the list.
        ' No rows leaves Sucesso True with no messages.
        Dim resultado As New ResultadoExecucao
        Dim tbItensContratoVinculoAcomp As New ItensContratoVinculoAcomp
        Dim strAcompMedidos As New StringBuilder

        Try
            resultado.Sucesso = True
            tbItensContratoVinculoAcomp = ConsultarAcompServicoComVinculoMaterial(empresa, contrato, acomp)

            If tbItensContratoVinculoAcomp.RowCount > 0 Then
                Do While Not tbItensContratoVinculoAcomp.DefaultView.EOF
                    ' Each linked row adds a block of Item, Código and Acompanhamento lines. The
                    ' extra vbCrLf after the acompanhamento code, plus AppendLine, leaves a blank
                    ' line between blocks.
                    strAcompMedidos.AppendLine(String.Format("Item: {0}", tbItensContratoVinculoAcomp.GetColumn("ItemServ_icv")))
                    strAcompMedidos.AppendLine(String.Format("Código: {0}", tbItensContratoVinculoAcomp.GetColumn("CodDescricaoItem")))
                    strAcompMedidos.AppendLine(String.Format("Acompanhamento: {0}{1}", tbItensContratoVinculoAcomp.GetColumn("CodAec_icva"), vbCrLf))
                    tbItensContratoVinculoAcomp.DefaultView.MoveNext()
                Loop
            End If


            If Not String.IsNullOrEmpty(strAcompMedidos.ToString) Then
                resultado.Sucesso = False

                resultado.AddMensagem(String.Format("O acompanhamento de material {0} está vinculado a um item de serviço no contrato. Portanto, para prosseguir com a exclusão do acompanhamento, deve excluir os seguintes acompanhamentos relacionados ao item de serviço a qual o item do acompanhamento de material está vinculado.", acomp))
                resultado.AddMensagem(strAcompMedidos.ToString)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Valida se pode acompanhar
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="acomp"></param>
    ''' <returns></returns>
    Public Function ValidarAcompanhamentoItensContratoVinculoMaterial(ByVal empresa As Short, ByVal contrato As Integer, acomp As Integer) As ResultadoExecucao
        ' Runs the same query and builds the same list as
        ' ValidarExclusaoItensContratoVinculoAcompMaterial. Only the opening message differs, so
        ' both return the same Sucesso for the same acompanhamento.
        Dim resultado As New ResultadoExecucao
        Dim tbItensContratoVinculoAcomp As New ItensContratoVinculoAcomp
        Dim strAcompMedidos As New StringBuilder

        Try
            resultado.Sucesso = True
            tbItensContratoVinculoAcomp = ConsultarAcompServicoComVinculoMaterial(empresa, contrato, acomp)

            If tbItensContratoVinculoAcomp.RowCount > 0 Then
                Do While Not tbItensContratoVinculoAcomp.DefaultView.EOF
                    strAcompMedidos.AppendLine(String.Format("Item: {0}", tbItensContratoVinculoAcomp.GetColumn("ItemServ_icv")))
                    strAcompMedidos.AppendLine(String.Format("Código: {0}", tbItensContratoVinculoAcomp.GetColumn("CodDescricaoItem")))
                    strAcompMedidos.AppendLine(String.Format("Acompanhamento: {0}{1}", tbItensContratoVinculoAcomp.GetColumn("CodAec_icva"), vbCrLf))
                    tbItensContratoVinculoAcomp.DefaultView.MoveNext()
                Loop
            End If


            If Not String.IsNullOrEmpty(strAcompMedidos.ToString) Then
                resultado.Sucesso = False

                resultado.AddMensagem(String.Format("O acompanhamento de material {0} está aplicado a um item de serviço no contrato. Portanto, para prosseguir, deve excluir os seguintes acompanhamentos relacionados ao item de serviço:", acomp))
                resultado.AddMensagem(strAcompMedidos.ToString)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Verifica se os valores aplicados nos materiais estão corretos (somado totaliza a quantidade do serviço)
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ValidarConsistenciaValorAplicado() As ResultadoExecucao
        ' Checks that, for each service entry, the qtdeAplic of its materials adds up to its
        ' qtdeItem after rounding both to the contract's decimal places for quantities. With two
        ' places, a service at 10.004 and materials applied at 6 and 4.001 round to 10.00 and
        ' 10.00 and pass. A service at 10 against 9.99 adds an error block. An empty service list
        ' passes at once, before any configuration lookup.
        Dim resultado As New ResultadoExecucao
        Dim strErros As New StringBuilder
        Dim qtdeAplicadaItem As Double
        Dim casasDecimais As New CasaDecimal
        Dim formatador As New FormatarUtil
        Dim strFormatoQtdeItem As String
        Dim objGerContratos As New GerContratos

        Try
            resultado.Sucesso = True

            If _ListaItensContratoServ.Count = 0 Then Return resultado

            ' The decimal places and the display format come from the contract of the first
            ' service entry and are used for every entry.
            casasDecimais = objGerContratos.ObterCasasDecimaisDoContrato(GerContratos.TipoConfigCasasDecimais.Contrato, _ListaItensContratoServ.First().empresa, _ListaItensContratoServ.First().contrato)
            strFormatoQtdeItem = formatador.FormatarCasasDecQuantidade(casasDecimais.Qtde)

            For Each item In _ListaItensContratoServ
                qtdeAplicadaItem = _ListaItensContratoMat.FindAll(Function(x) x.itemServ = item.item).Sum(Function(y) y.qtdeAplic)

                ' Rounding both sides to the same places keeps tiny Double differences from
                ' producing false errors. Each failing service adds a block with its item, code,
                ' description and both quantities.
                If MetodosGerais.Round(item.qtdeItem, casasDecimais.Qtde) <> MetodosGerais.Round(qtdeAplicadaItem, casasDecimais.Qtde) Then
                    strErros.AppendLine(String.Format("Item de serviço: {0}", item.item))
                    strErros.AppendLine(String.Format("Código: {0} - {1}", item.codigo, item.descricao))
                    strErros.AppendLine(String.Format("Quantidade do serviço: {0}", Format(item.qtdeItem, strFormatoQtdeItem)))
                    strErros.AppendLine(String.Format("Quantidade aplicada dos materiais: {0}", Format(qtdeAplicadaItem, strFormatoQtdeItem)))
                    strErros.AppendLine()
                End If
            Next


            If String.IsNullOrWhiteSpace(Trim(strErros.ToString)) = False Then
                resultado.Sucesso = False
                resultado.AddMensagem(String.Format("A quantidade total aplicada nos itens de material deve ser igual a quantidade do item de serviço. Verifique.{0}{1}{2}", vbCrLf, vbCrLf, strErros.ToString))
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#Region "Repositorio"

    ''' <summary>
    ''' Consulta itens de materiais vinculados que estão em itens de medição
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <returns></returns>
    Public Function ConsultarItensMaterialVinculadoEmMedicao(ByVal empresa As Short, ByVal contrato As Integer) As Repositorio.ItensMedicao
        ' Returns the open quantity of each linked material line, from two sources joined by
        ' UNION. The first part takes measured lines: the sum of Qtde_item over measurement items
        ' minus what ItensContratoVinculoAcomp already applied through measured material
        ' acompanhamentos, so 50 measured with 20 applied gives 30. The second part takes
        ' unmeasured acompanhamentos at 100 percent: the sum of Qtde_aec minus what was applied
        ' against them. Only positive results are kept, and the aliases match the
        ' ItensVinculadosContrato field names used in PreencherItensVinculado.
        Dim sql As New Text.StringBuilder
        Dim qryItensMatMedido As New Talledex.UAU.Repositorio.ItensMedicao

        Try
            ' TipoServMat_Itens = 1 is the same value as TipoItemContrato.Material. The first part
            ' also requires a matching Medicoes and ItensMedicao row.
            sql.AppendLine(String.Format(" SELECT DISTINCT
                               Empresa_itens as empresa,
                               Contrato_itens as contrato,
                               Num_icv as numIcv,
                               ItemServ_icv as itemServ,
                               Item_itens as item,
                               Serv_itens as codigo,
                               Descr_itens as descricao,
                               SUM(Qtde_item) - COALESCE(QtdeAplic_icva,0) AS qtdeItem
                        FROM   itensContrato
                               INNER JOIN Medicoes
                                    ON  Medicoes.Empresa_med = itensContrato.Empresa_itens
                                    AND Medicoes.Contrato_med = itensContrato.Contrato_itens
                               INNER JOIN ItensMedicao
                                    ON  ItensMedicao.Empresa_Item = itensContrato.Empresa_itens
                                    AND ItensMedicao.Contrato_Item = itensContrato.Contrato_itens
                                    AND ItensMedicao.ItensCont_Item = itensContrato.Item_itens
                                    AND itensmedicao.CodMed_Item = medicoes.Cod_med
                               INNER JOIN ItensContratoVinculo
                                    ON  ItensContratoVinculo.Empresa_icv = ItensMedicao.Empresa_Item 
                                    AND ItensContratoVinculo.Contrato_icv = ItensMedicao.Contrato_Item 
                                    AND ItensContratoVinculo.ItemMat_icv = ItensMedicao.ItensCont_Item 
								OUTER APPLY (SELECT SUM(QtdeAplic_icva) AS QtdeAplic_icva 
								             FROM ItensContratoVinculoAcomp 
												INNER JOIN AcompExecContrato ON  AcompExecContrato.Empresa_aec = Empresa_icva AND AcompExecContrato.Contrato_aec = Contrato_icva AND AcompExecContrato.Cod_aec = CodMatAec_icva
											 WHERE Empresa_item = Empresa_aec AND Contrato_Item = Contrato_aec AND Item_itens = Item_aec AND COALESCE(CodMed_aec,0) > 0) AS AcompMat
                        WHERE  Empresa_itens = {0}
                               AND Contrato_itens = {1}
                               AND TipoServMat_Itens = 1
                        GROUP BY 
                               Empresa_itens,
                               Contrato_itens,
                               Num_icv,
                               ItemServ_icv,
                               Item_itens,
                               Serv_itens,
                               Descr_itens, QtdeAplic_icva
                        HAVING SUM(Qtde_item) - COALESCE(QtdeAplic_icva,0) > 0", empresa, contrato))

            ' UNION drops rows that are identical in every column. A line present in both parts
            ' with different quantities comes back twice, and MontarDadosVinculoItensMaterial then
            ' adds list quantities to each copy.
            sql.AppendLine(" UNION ")

            sql.AppendLine(String.Format(
                                   "SELECT DISTINCT
                                        Empresa_itens as empresa,
                                        Contrato_itens as contrato,
                                        Num_icv as numIcv,
                                        ItemServ_icv as itemServ,
                                        Item_itens as item,
                                        Serv_itens as codigo,
                                        Descr_itens as descricao,
                                        SUM(Qtde_aec) - COALESCE(SUM(AcompMat.QtdeAplic_icva),0) AS qtdeItem
                                FROM   itensContrato
                                        INNER JOIN AcompExecContrato
                                            ON  AcompExecContrato.Empresa_aec = itensContrato.Empresa_itens
                                            AND AcompExecContrato.Contrato_aec = itensContrato.Contrato_itens
                                            AND AcompExecContrato.Item_aec = itensContrato.Item_itens
                                        INNER JOIN ItensContratoVinculo
                                            ON  ItensContratoVinculo.Empresa_icv = AcompExecContrato.Empresa_aec 
                                            AND ItensContratoVinculo.Contrato_icv = AcompExecContrato.Contrato_aec 
                                            AND ItensContratoVinculo.ItemMat_icv = AcompExecContrato.Item_aec 
                                        OUTER APPLY (SELECT SUM(QtdeAplic_icva) AS QtdeAplic_icva FROM ItensContratoVinculoAcomp WHERE Empresa_aec = Empresa_icva AND Contrato_aec = Contrato_icva AND Cod_aec = CodMatAec_icva) AS AcompMat
                                WHERE  Empresa_itens = {0}
                                        AND Contrato_itens = {1}
                                        AND TipoServMat_Itens = 1
		                                AND Porc_aec = 100
		                                AND COALESCE(CodMed_aec,0) = 0
                                GROUP BY 
                                        Empresa_itens,
                                        Contrato_itens,
                                        Num_icv,
                                        ItemServ_icv,
                                        Item_itens,
                                        Serv_itens,
                                        Descr_itens
                                 HAVING SUM(Qtde_aec) - COALESCE(SUM(QtdeAplic_icva),0) > 0", empresa, contrato))

            qryItensMatMedido.loadDefaultView(sql.ToString())
            Return qryItensMatMedido
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta itens de materiais vinculados que tenha relação de acompanhamento para determinado contrato
    ''' (Costuma-se usar esse método para verificar se os materiais foram acompanhados)
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <returns></returns>
    Public Function ConsultarAcompanhamentoNaoMedicaoDeMaterialVinculadoServico(ByVal empresa As Short, ByVal contrato As Integer) As Repositorio.AcompExecContrato
        ' Returns whole AcompExecContrato records for linked material items at 100 percent with no
        ' measurement code. DISTINCT keeps one row per acompanhamento when the item has several
        ' link rows, since each link row repeats it in the join.
        Dim sql As New Text.StringBuilder
        Dim qryAcompMat As New Repositorio.AcompExecContrato

        sql.AppendLine(String.Format("SELECT DISTINCT AcompExecContrato.*
                                FROM   ItensContrato
                                        INNER JOIN AcompExecContrato
                                            ON  AcompExecContrato.Empresa_aec = itensContrato.Empresa_itens
                                            AND AcompExecContrato.Contrato_aec = itensContrato.Contrato_itens
                                            AND AcompExecContrato.Item_aec = itensContrato.Item_itens
                                        INNER JOIN ItensContratoVinculo
                                            ON  ItensContratoVinculo.Empresa_icv = AcompExecContrato.Empresa_aec 
                                            AND ItensContratoVinculo.Contrato_icv = AcompExecContrato.Contrato_aec 
                                            AND ItensContratoVinculo.ItemMat_icv = AcompExecContrato.Item_aec 
                                WHERE  Empresa_itens = {0}
                                        AND Contrato_itens = {1}
                                        AND TipoServMat_Itens = 1
		                                AND Porc_aec = 100
		                                AND COALESCE(CodMed_aec,0) = 0", empresa, contrato))

        qryAcompMat.LoadFromSql(sql.ToString())
        Return qryAcompMat

    End Function

    ''' <summary>
    ''' Consulta itens de materiais vinculados a serviços 
    ''' </summary>
    ''' <param name="empresa">Empresa</param>
    ''' <param name="contrato">Contrato</param>
    ''' <param name="itemServico">itemServico</param>
    ''' <param name="itemMat">itemMat</param>
    ''' <param name="acomp">Acompanhamento</param>
    ''' <returns></returns>
    Public Function ConsultarItensMaterialAcompanhadoParaApontamento(ByVal empresa As Short, ByVal contrato As Integer, ByVal itemServico As Integer, ByVal itemMat As Integer, ByVal acomp As String) As Repositorio.ItensContrato
        ' Returns material acompanhamentos of one material and service link that still have
        ' quantity free to apply. qtdeItem is Qtde_aec minus what ItensContratoVinculoAcomp has
        ' applied for that link and acompanhamento, so Qtde_aec 40 with 15 applied gives 25. The
        ' first part takes acompanhamentos tied to a measurement; the second, added only when
        ' acomp is not empty, takes the listed codes whether measured or not. The outer query
        ' keeps positive rows, ordered by item and then acompanhamento code.
        Dim sql As New Text.StringBuilder
        Dim tbItensContrato As New Talledex.UAU.Repositorio.ItensContrato

        Try


            sql.AppendLine(String.Format("SELECT * FROM   (
                                           SELECT DISTINCT
                                                  Empresa_itens   AS empresa,
                                                  Contrato_itens  AS contrato,
                                                  Num_icv         AS numIcv,
                                                  ItemServ_icv    AS itemServ,
                                                  Item_itens      AS item,
                                                  Serv_itens      AS codigo,
                                                  Descr_itens     AS descricao,
                                                  (aec.Qtde_aec - qtdeapontada.Qtde) AS qtdeItem,
                                                  aec.Cod_aec     AS numMatAc
                                           FROM   itensContrato 
                                                  INNER JOIN Medicoes 
                                                       ON  Medicoes.Empresa_med = itensContrato.Empresa_itens
                                                       AND Medicoes.Contrato_med = itensContrato.Contrato_itens
                                                  INNER JOIN ItensMedicao 
                                                       ON  ItensMedicao.Empresa_Item = itensContrato.Empresa_itens
                                                       AND ItensMedicao.Contrato_Item = itensContrato.Contrato_itens
                                                       AND ItensMedicao.ItensCont_Item = itensContrato.Item_itens
                                                       AND itensmedicao.CodMed_Item = medicoes.Cod_med
                                                  INNER JOIN ItensContratoVinculo
                                                       ON  ItensContratoVinculo.Empresa_icv = ItensMedicao.Empresa_Item
                                                       AND ItensContratoVinculo.Contrato_icv = ItensMedicao.Contrato_Item
                                                       AND ItensContratoVinculo.ItemMat_icv = ItensMedicao.ItensCont_Item
                                                  INNER JOIN AcompExecContrato AS aec 
                                                       ON  aec.Contrato_aec = itensContrato.Contrato_itens
                                                       AND aec.Empresa_aec = itensContrato.Empresa_itens
                                                       AND aec.Item_aec = itensContrato.Item_itens
                                                       AND aec.CodMed_aec = ItensMedicao.CodMed_Item
                                                  OUTER APPLY (
                  		                                SELECT ISNULL(SUM(itensContratoVInculoAcomp.QtdeAplic_icva),0) AS Qtde
                  		                                FROM itensContratoVInculoAcomp
                  		                                WHERE Empresa_icva = aec.Empresa_aec
                  		                                AND NumIcv_icva = ItensContratoVinculo.Num_icv
                  		                                AND Contrato_icva = aec.Contrato_aec
                  		                                AND CodMatAec_icva = aec.Cod_aec
                  	                                ) AS QtdeApontada
                                           WHERE  Empresa_itens = {0}
                                                  AND Contrato_itens = {1}
                                                  AND TipoServMat_Itens = 1
                                                  AND ItemServ_icv = {2}
                                                  AND ItemMat_icv = {3}
                                           GROUP BY
                                                  Empresa_itens,
                                                  Contrato_itens,
                                                  Num_icv,
                                                  ItemServ_icv,
                                                  Item_itens,
                                                  Serv_itens,
                                                  Descr_itens,
                                                  qtde_aec,
                                                  qtdeapontada.Qtde,
                                                  Cod_aec ", empresa, contrato, itemServico, itemMat))

            If Not String.IsNullOrEmpty(acomp) Then
                ' Each code is parsed and rejoined, so " 15, 18" becomes "15,18". Any part that is
                ' not an integer, including the empty part after a trailing comma, makes
                ' Integer.Parse throw a FormatException.
                acomp = String.Join(",", acomp.Split(","c).Select(Function(s) Integer.Parse(s.Trim())))
                sql.AppendLine(String.Format("            UNION
                                           SELECT Empresa_itens   AS empresa,
                                                  Contrato_itens  AS contrato,
                                                  Num_icv         AS numIcv,
                                                  ItemServ_icv    AS itemServ,
                                                  Item_itens      AS item,
                                                  Serv_itens      AS codigo,
                                                  Descr_itens     AS descricao,
                                                  (aec.Qtde_aec - qtdeapontada.Qtde) AS qtdeItem,
                                                  aec.Cod_aec     AS numMatAc
                                           FROM   itensContrato
                                                  INNER JOIN ItensContratoVinculo
                                                       ON  ItensContratoVinculo.ItemMat_icv = itensContrato.Item_itens
                                                       AND ItensContratoVinculo.Contrato_icv = itensContrato.Contrato_itens
                                                       AND ItensContratoVinculo.Empresa_icv = itensContrato.Empresa_itens
                                                  INNER JOIN AcompExecContrato AS aec
                                                       ON  aec.Contrato_aec = itensContrato.Contrato_itens
                                                       AND aec.Empresa_aec = itensContrato.Empresa_itens
                                                       AND aec.Item_aec = itensContrato.Item_itens
				                                  OUTER APPLY (
                  		                                SELECT ISNULL(SUM(itensContratoVInculoAcomp.QtdeAplic_icva),0) AS Qtde
                  		                                FROM itensContratoVInculoAcomp
                  		                                WHERE Empresa_icva = aec.Empresa_aec
                  		                                AND NumIcv_icva = ItensContratoVinculo.Num_icv
                  		                                AND Contrato_icva = aec.Contrato_aec
                  		                                AND CodMatAec_icva = aec.Cod_aec
                                                  ) AS QtdeApontada
                                           WHERE  Empresa_itens = {0}
                                                  AND Contrato_itens = {1}
                                                  AND TipoServMat_Itens = 1
                                                  AND ItemServ_icv = {2}
                                                  AND ItemMat_icv = {3}
                                                  AND aec.Cod_aec IN ({4})  ", empresa, contrato, itemServico, itemMat, acomp))
            End If

            ' The derived table lets the qtdeItem filter and the ordering apply to both parts at
            ' once. That ordering decides which acompanhamentos
            ' PersistirDadosItensContratoVinculoAcomp uses up first.
            sql.AppendLine("   ) AS tab
                                WHERE tab.qtdeItem > 0
                                ORDER BY
                                       Tab.Item,
                                       Tab.NumMatAc ")

            tbItensContrato.loadDefaultView(sql.ToString)

            Return tbItensContrato
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna a quantidade aplicada
    ''' </summary>
    ''' <param name="numIcv"></param>
    ''' <returns></returns>
    Public Function ConsultarAplicacaoItemMedidoVinculado(ByVal numIcv As Integer) As Repositorio.ItensContratoVinculoAcomp
        Dim strSql As New Text.StringBuilder
        Dim qryAplic As New Repositorio.ItensContratoVinculoAcomp
        Try
            ' SUM with ISNULL always yields one row, holding zero when nothing applies. Only
            ' acompanhamentos with a measurement code above zero are counted.
            strSql.AppendLine(String.Format(" SELECT ISNULL(SUM(QtdeAplic_icva),0) AS QtdeAplic_icva FROM ItensContratoVinculoAcomp
                              INNER JOIN AcompExecContrato 
                                  ON AcompExecContrato.Empresa_aec = ItensContratoVinculoAcomp.Empresa_icva 
                                  AND AcompExecContrato.Contrato_aec = ItensContratoVinculoAcomp.Contrato_icva 
                                  AND AcompExecContrato.Cod_aec = ItensContratoVinculoAcomp.CodMatAec_icva
                              WHERE NumIcv_icva = {0} AND COALESCE(codMed_aec,0) > 0 ", numIcv))

            qryAplic.loadDefaultView(strSql.ToString)

            Return qryAplic
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta vinculo de itens
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="item"></param>
    ''' <param name="tipoItem"></param>
    ''' <returns></returns>
    Public Function ConsultarItensContratoVinculoPorEmpresaContratoItem(ByVal empresa As Short, ByVal contrato As Integer, ByVal item As Integer, ByVal tipoItem As BoletimMedicao.TipoItemContrato) As Repositorio.ItensContratoVinculo
        Dim sql As New Text.StringBuilder
        Dim qryItensVinculo As New Talledex.UAU.Repositorio.ItensContratoVinculo
        Try
            sql.AppendLine(String.Format(" SELECT * FROM ItensContratoVinculo
                             WHERE Empresa_icv = {0} AND Contrato_icv = {1} ", empresa, contrato))
            ' Every type other than Material filters by the service column.
            If tipoItem = TipoItemContrato.Material Then
                sql.AppendLine(String.Format(" AND ItemMat_icv = {0} ", item))
            Else
                sql.AppendLine(String.Format(" AND ItemServ_icv = {0} ", item))
            End If

            qryItensVinculo.loadDefaultView(sql.ToString)
            Return qryItensVinculo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna qtde de material aplicado de material
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="itemServico"></param>
    ''' <returns></returns>
    Public Function ConsultarQtdeAplicadaServico(ByVal empresa As Short, ByVal contrato As Integer, ByVal itemServico As Integer) As Double
        Dim sql As New Text.StringBuilder
        Dim qryItensVinculo As New Talledex.UAU.Repositorio.ItensContratoVinculoAcomp
        Dim retorno As Double = 0
        Try
            ' Totals the applied quantity across all link rows where itemServico is the service.
            ' The join matches on Num_icv alone, while the WHERE narrows by empresa, contrato and
            ' service item.
            sql.AppendLine(String.Format(" SELECT ISNULL(SUM(QtdeAplic_icva),0) AS QtdeTotalAplic FROM ItensContratoVinculoAcomp 
                              INNER JOIN itensContratoVinculo
                              ON itensContratoVinculo.Num_icv = ItensContratoVinculoAcomp.NumIcv_icva
                              WHERE Empresa_icv = {0} AND Contrato_icv = {1} AND ItemServ_icv = {2} ", empresa, contrato, itemServico))

            qryItensVinculo.loadDefaultView(sql.ToString)

            If qryItensVinculo.RowCount > 0 Then
                retorno = MetodosGerais.Dbl(qryItensVinculo.GetColumn("QtdeTotalAplic"))
            End If
            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarItensVinculoContratoAplicado(ByVal empresa As Short, ByVal contrato As Integer, Optional ByVal itemMat As Integer = 0, Optional ByVal itemServico As Integer = 0) As ItensContratoVinculoAcomp
        Dim strSql As New Text.StringBuilder
        Dim tbItensVinculoAcomp As New ItensContratoVinculoAcomp
        Try
            strSql.AppendLine(String.Format(" SELECT * FROM ItensContratoVinculoAcomp AS icva
                              INNER JOIN itensContratoVinculo AS icv
                              ON icv.Num_icv = icva.NumIcv_icva
                              WHERE icv.Empresa_icv = {0} AND icv.Contrato_icv = {1} ", empresa, contrato))
            ' A zero or negative itemMat or itemServico leaves that filter out, so with both at
            ' zero every applied link row of the contract is returned.
            If itemMat > 0 Then
                strSql.AppendLine(String.Format(" AND icv.ItemMat_icv = {0} ", itemMat))
            End If

            If itemServico > 0 Then
                strSql.AppendLine(String.Format(" AND icv.ItemServ_icv = {0} ", itemServico))
            End If

            tbItensVinculoAcomp.loadDefaultView(strSql.ToString)
            Return tbItensVinculoAcomp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta vinculo de acompanhamento
    ''' </summary>
    ''' <param name="numIcv"></param>
    ''' <param name="numAcomp"></param>
    ''' <param name="numAcompMat"></param>
    ''' <returns></returns>
    Public Function ConsultarItensContratoVinculoCompPorChave(ByVal numIcv As Integer, ByVal numAcomp As Integer, ByVal numAcompMat As Integer) As ItensContratoVinculoAcomp
        Dim sql As New Text.StringBuilder
        Dim qryItensVinculoAcomp As New Talledex.UAU.Repositorio.ItensContratoVinculoAcomp
        Try
            ' Matches a link row on all three key parts: the link number, the service
            ' acompanhamento and the material acompanhamento.
            sql.AppendLine(String.Format(" SELECT * FROM ItensContratoVinculoAcomp WHERE NumIcv_icva = {0} AND CodAec_icva = {1} AND CodMatAec_icva = {2} ", numIcv, numAcomp, numAcompMat))
            qryItensVinculoAcomp.loadDefaultView(sql.ToString)
            Return qryItensVinculoAcomp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta acompanhamentos vinculados por código de acompanhamento
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="numAcomp">Número do acompanhamento</param>
    ''' <param name="tipoItem">Tipo de item</param>
    ''' <returns></returns>
    Public Function ConsultarItensContratoVinculoAcomp(ByVal empresa As Short, ByVal contrato As Integer, ByVal numAcomp As Integer, ByVal tipoItem As BoletimMedicao.TipoItemContrato) As ItensContratoVinculoAcomp
        Dim sql As New Text.StringBuilder
        Dim qryItensVinculoAcomp As New Talledex.UAU.Repositorio.ItensContratoVinculoAcomp
        Try

            ' Servico searches by the service acompanhamento column, and every other type searches
            ' by the material acompanhamento column.
            If tipoItem = TipoItemContrato.Servico Then
                sql.AppendLine(String.Format(" SELECT * FROM ItensContratoVinculoAcomp WHERE Empresa_icva = {0} AND Contrato_icva = {1} AND CodAec_icva = {2} ", empresa, contrato, numAcomp))
            Else
                sql.AppendLine(String.Format(" SELECT * FROM ItensContratoVinculoAcomp WHERE Empresa_icva = {0} AND Contrato_icva = {1} AND CodMatAec_icva = {2} ", empresa, contrato, numAcomp))
            End If

            qryItensVinculoAcomp.loadDefaultView(sql.ToString)
            Return qryItensVinculoAcomp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta acompanhamentos vinculados por Medição
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="medicao">Número da medição</param>
    '''<param name="item">Item</param>
    '''<param name="tipoItem">Tipo Item</param>
    ''' <returns></returns>
    Public Function RetornarConsultaVinculoItensMedicaoAcompPorMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal item As Integer, ByVal tipoItem As BoletimMedicao.TipoItemContrato, Optional ByVal ordenarValores As Boolean = False) As String
        ' Only builds and returns the SQL; ConsultarVinculoItensMedicaoAcompPorMedicao runs it.
        ' Servico lists, for a material item and a measurement, the service acompanhamentos linked
        ' to that item's material acompanhamentos in that measurement, with the applied sum per
        ' acompanhamento. Material is the mirror: it takes a service item and lists the linked
        ' material acompanhamentos. item fills two placeholders, once as the link item and once as
        ' Item_aec, and empresa and contrato are repeated for the subquery.
        Dim sql As String = String.Empty

        Try
            Select Case tipoItem
                Case TipoItemContrato.Servico
                    ' CROSS APPLY keeps only rows whose acompanhamento code finds a matching
                    ' measurement in Medicoes. Rows without such a match are dropped from the
                    ' result.
                    sql = String.Format("SELECT DISTINCT
                            AcompCont.CodMed, ItensContratoVinculoAcomp.CodAec_icva AS Acomp, ItensContratoVinculo.ItemServ_icv AS Item, itensContrato.Serv_itens AS Codigo, itensContrato.Descr_itens AS Descricao" &
                                        ", ISNULL(SUM(ItensContratoVinculoAcomp.QtdeAplic_icva), 0) AS QtdeAplic, AcompCont.DataAcomp, Medicao.DataMed
                            FROM itensContrato
                            INNER JOIN ItensContratoVinculo
	                            ON ItensContratoVinculo.Empresa_icv = itensContrato.Empresa_itens  
	                            AND ItensContratoVinculo.Contrato_icv = itensContrato.Contrato_itens
	                            AND ItensContratoVinculo.ItemServ_icv = itensContrato.Item_itens
                            INNER JOIN AcompExecContrato
	                            ON AcompExecContrato.Empresa_aec = itensContrato.Empresa_itens
	                            AND AcompExecContrato.Contrato_aec = itensContrato.Contrato_itens 
	                            AND AcompExecContrato.Item_aec = itensContrato.Item_itens
                            INNER JOIN ItensContratoVinculoAcomp
	                            ON ItensContratoVinculoAcomp.NumIcv_icva = ItensContratoVinculo.Num_icv
	                            AND ItensContratoVinculoAcomp.Empresa_icva = AcompExecContrato.Empresa_aec
	                            AND ItensContratoVinculoAcomp.Contrato_icva = AcompExecContrato.Contrato_aec 
	                            AND ItensContratoVinculoAcomp.CodAec_icva = AcompExecContrato.Cod_aec
                            OUTER APPLY (
                                SELECT ISNULL(CAST(CodMed_aec AS VARCHAR(50)), '') AS CodMed, AcompExecContrato.DtCriacao_aec AS DataAcomp
                                FROM   AcompExecContrato
                                WHERE  Empresa_aec          = itensContrato.Empresa_itens
                                        AND Contrato_aec     = itensContrato.Contrato_itens
                                        AND Cod_aec          = ItensContratoVinculoAcomp.CodAec_icva
                                GROUP BY CodMed_aec, DtCriacao_aec
                            ) AS AcompCont
                            CROSS APPLY (
	                            SELECT Medicoes.DtCriacao_med AS DataMed  
	                            FROM Medicoes
	                            WHERE Empresa_med = itensContrato.Empresa_itens
	                            AND Contrato_med = itensContrato.Contrato_itens
	                            AND Cod_med = acompCont.CodMed
                            ) AS Medicao
                            WHERE Empresa_itens = {0} 
                            AND Contrato_itens = {1} 
                            AND ItemMat_icv = {2} 
                            AND CodMatAec_icva IN (SELECT aec.Cod_aec
													FROM AcompExecContrato AS aec
													WHERE aec.Empresa_aec = {3}
													AND aec.Contrato_aec = {4}
													AND aec.CodMed_aec = {5}  
													AND aec.Item_aec = {6})
                            GROUP BY AcompCont.CodMed, itensContrato.Empresa_itens, itensContrato.Contrato_itens, AcompExecContrato.CodMed_aec, ItensContratoVinculoAcomp.CodAec_icva, ItensContratoVinculo.ItemServ_icv, itensContrato.Serv_itens, itensContrato.Descr_itens, AcompCont.DataAcomp, Medicao.DataMed ", empresa, contrato, item, empresa, contrato, medicao, item)


                    ' The ORDER BY goes at the very end, after GROUP BY, so nothing may be
                    ' appended to the text after it.
                    If ordenarValores Then
                        sql += " ORDER BY ItensContratoVinculo.ItemServ_icv, ItensContratoVinculoAcomp.CodAec_icva "
                    End If
                Case TipoItemContrato.Material
                    sql = String.Format("SELECT DISTINCT
                            AcompCont.CodMed, ItensContratoVinculoAcomp.CodMatAec_icva AS Acomp, ItensContratoVinculo.ItemMat_icv AS Item, itensContrato.Serv_itens AS Codigo, itensContrato.Descr_itens AS Descricao, AcompCont.DataAcomp, Medicao.DataMed" &
                                        ", ISNULL(SUM(ItensContratoVinculoAcomp.QtdeAplic_icva),0) AS QtdeAplic
                            FROM itensContrato
                            INNER JOIN ItensContratoVinculo
	                            ON ItensContratoVinculo.Empresa_icv = itensContrato.Empresa_itens  
	                            AND ItensContratoVinculo.Contrato_icv = itensContrato.Contrato_itens
	                            AND ItensContratoVinculo.ItemMat_icv = itensContrato.Item_itens
                            INNER JOIN AcompExecContrato
	                            ON AcompExecContrato.Empresa_aec = itensContrato.Empresa_itens
	                            AND AcompExecContrato.Contrato_aec = itensContrato.Contrato_itens 
	                            AND AcompExecContrato.Item_aec = itensContrato.Item_itens 
                            INNER JOIN ItensContratoVinculoAcomp
	                            ON ItensContratoVinculoAcomp.NumIcv_icva = ItensContratoVinculo.Num_icv
	                            AND ItensContratoVinculoAcomp.Empresa_icva = AcompExecContrato.Empresa_aec
	                            AND ItensContratoVinculoAcomp.Contrato_icva = AcompExecContrato.Contrato_aec
                                AND ItensContratoVinculoAcomp.CodMatAec_icva = AcompExecContrato.Cod_aec
                            OUTER APPLY (
                                SELECT ISNULL(CAST(CodMed_aec AS VARCHAR(50)), '') AS CodMed,  AcompExecContrato.DtCriacao_aec AS DataAcomp
                                FROM   AcompExecContrato
                                WHERE  Empresa_aec          = itensContrato.Empresa_itens
                                        AND Contrato_aec     = itensContrato.Contrato_itens
                                        AND Cod_aec          = ItensContratoVinculoAcomp.CodMatAec_icva
                                GROUP BY CodMed_aec, DtCriacao_aec
                            ) AS AcompCont 
                            CROSS APPLY (
	                            SELECT Medicoes.DtCriacao_med AS DataMed  
	                            FROM Medicoes
	                            WHERE Empresa_med = itensContrato.Empresa_itens
	                            AND Contrato_med = itensContrato.Contrato_itens
	                            AND Cod_med = acompCont.CodMed
                            ) AS Medicao
                            WHERE Empresa_itens = {0} 
                            AND Contrato_itens = {1} 
                            AND ItemServ_icv = {2} 
                            AND CodAec_icva IN (SELECT aec.Cod_aec
												FROM AcompExecContrato AS aec
												WHERE aec.Empresa_aec = {3}
												AND aec.Contrato_aec = {4}
												AND aec.CodMed_aec = {5}  
												AND aec.Item_aec = {6}) 
                        GROUP BY AcompCont.CodMed, ItensContratoVinculoAcomp.CodMatAec_icva, ItensContratoVinculo.ItemMat_icv, itensContrato.Serv_itens, itensContrato.Descr_itens, AcompCont.DataAcomp, Medicao.DataMed", empresa, contrato, item, empresa, contrato, medicao, item)

                    If ordenarValores Then
                        sql += " ORDER BY ItensContratoVinculo.ItemMat_icv, ItensContratoVinculoAcomp.CodMatAec_icva "
                    End If
            End Select

            Return sql
        Catch ex As Exception
            Throw
        End Try
    End Function


    Public Function ConsultarVinculoItensMedicaoAcompPorMedicao(ByVal empresa As Short, ByVal contrato As Integer, ByVal medicao As Integer, ByVal item As Integer, ByVal tipoItem As BoletimMedicao.TipoItemContrato) As ItensContratoVinculoAcomp
        Dim qryItemVinculo As New ItensContratoVinculoAcomp

        Try
            ' Always asks for ordered output: by item, then by acompanhamento code.
            qryItemVinculo.loadDefaultView(RetornarConsultaVinculoItensMedicaoAcompPorMedicao(empresa, contrato, medicao, item, tipoItem, True))
            Return qryItemVinculo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Retorna acompanhamentos e qtde de acompanhamentos mat por item de serviço
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="acompMat"></param>
    ''' <returns></returns>
    Public Function ConsultarAcompServicoComVinculoMaterial(ByVal empresa As Short, ByVal contrato As Integer, ByVal acompMat As Integer) As ItensContratoVinculoAcomp
        Dim tbItensVinculoAcomp As New ItensContratoVinculoAcomp
        Dim strSql As String = ""
        Try
            ' Finds the service acompanhamentos linked to one material acompanhamento, with the
            ' service item and its code and description as CodDescricaoItem. The OUTER APPLY
            ' yields the material acompanhamento code only when it exists for the linked material
            ' item. Otherwise the value is NULL, the equality in WHERE fails, and that link is
            ' left out. DISTINCT removes repeats produced by the joins.
            strSql = String.Format(" SELECT DISTINCT itensContrato.Empresa_Itens,
                            ItensContrato.Contrato_Itens,
                            ItensContratoVinculo.ItemServ_icv,
                            (
       	                    SELECT ic.Serv_itens + ' - ' +  ic.Descr_itens
       	                    FROM itensContrato AS ic WHERE ic.Empresa_itens = ItensContrato.Empresa_itens AND ic.Contrato_itens = ItensContrato.Contrato_itens AND ic.Item_itens = ItensContratoVinculo.ItemServ_icv 
                            ) AS CodDescricaoItem,
	                        ItensContratoVinculoAcomp.CodAec_icva
                    FROM   ItensContrato
                            INNER JOIN ItensContratoVinculo
                                ON  ItensContratoVinculo.ItemMat_icv = ItensContrato.Item_itens
                                AND ItensContratoVinculo.Contrato_icv = ItensContrato.Contrato_itens
                                AND ItensContratoVinculo.Empresa_icv = ItensContrato.Empresa_itens
                            INNER JOIN ItensContratoVinculoAcomp
                                ON  ItensContratoVinculoAcomp.NumIcv_icva = ItensContratoVinculo.Num_icv
                                AND ItensContratoVinculoAcomp.Empresa_icva = ItensContratoVinculo.Empresa_icv
                                AND ItensContratoVinculoAcomp.Contrato_icva = ItensContratoVinculo.Contrato_icv
                            INNER JOIN AcompExecContrato
                                ON  AcompExecContrato.Empresa_aec = ItensContrato.Empresa_itens
                                AND AcompExecContrato.Contrato_aec = ItensContrato.Contrato_itens
                                AND AcompExecContrato.Item_aec = ItensContratoVinculo.ItemServ_icv
                                AND AcompExecContrato.Cod_aec = ItensContratoVinculoAcomp.CodAec_icva
                            OUTER APPLY (
                        SELECT ISNULL(AcompMat.Cod_aec,0)  AS AcompMaterial
                        FROM   AcompExecContrato  AS AcompMat
                        WHERE  AcompMat.Empresa_aec = ItensContrato.Empresa_itens
                                AND AcompMat.Contrato_aec = ItensContrato.Contrato_itens
                                AND AcompMat.Item_aec = ItensContratoVinculo.ItemMat_icv
                                AND AcompMat.Cod_aec = ItensContratoVinculoAcomp.CodMatAec_icva
                    ) AS AcompMat
                    WHERE  Empresa_itens = {0}
                    AND Contrato_itens = {1}
                    AND AcompMat.AcompMaterial = {2} ", empresa, contrato, acompMat)

            tbItensVinculoAcomp.loadDefaultView(strSql.ToString)
            Return tbItensVinculoAcomp
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Persistir dados entre as entidades após o acompanhamento
    ''' OBS: Aplica do primeiro ao último acompanhamento que já existe
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PersistirDadosItensContratoVinculoAcomp()
        ' Rewrites the link rows for every service acompanhamento in
        ' _ListaItensServicosAcompanhados. For each material linked to the service, it deletes
        ' that acompanhamento's existing rows. It then spreads the material's qtdeAplic over the
        ' material acompanhamentos still open, in item and code order. With qtdeAplic 25 and open
        ' acompanhamentos of 10 and 20, rows of 10 and 15 are added. If qtdeAplic exceeds all open
        ' quantities, the excess gets no row.
        Dim tbItensVinculoAcomp As New ItensContratoVinculoAcomp
        Dim infoVinculoAcomp As New ItensContratoVinculoAcompInfo
        Dim tbItensContrato As New ItensContrato
        Dim listaItemCont As List(Of ItensVinculadosContrato)
        Dim qtdeSaldoAplic As Double = 0
        Dim qtdeAplic As Double = 0
        Dim Acompanhamentos As String

        Try
            'Só persiste dados caso já tenha algum acompanhamento de material
            If CountListaItensMaterial() <= 0 Then Exit Sub

            ' Built once, so the unmeasured material acompanhamentos gathered earlier are offered
            ' as candidates for every service and material.
            Acompanhamentos = MontarAcompanhamentoAtual()

            'Lita vinculos de serviços já acompanhados
            For Each item In _ListaItensServicosAcompanhados
                'Seleciona lista de itens de serviço que será aplicado isso
                For Each itemAcomp In _ListaItensContratoMat.FindAll(Function(x) x.itemServ = item.item).ToList

                    'Deletar todos os vinculos desse material com serv e acompanhamento
                    DeletarItensContratoVinculoAcomp(itemAcomp.empresa, itemAcomp.contrato, item.acomp)

                    'Pegar saldo a aplicar
                    qtdeAplic = itemAcomp.qtdeAplic

                    ' Candidates come back in item and then acompanhamento code order, each with
                    ' the quantity not yet applied on this link.
                    listaItemCont = ConsultarItensMaterialAcompanhadoParaApontamento(itemAcomp.empresa, itemAcomp.contrato, itemAcomp.itemServ, itemAcomp.item, Acompanhamentos).GetToList(Of ItensVinculadosContrato)()

                    'Criar vinculo
                    'Irá montar todos os acompanhamentos do material até o valor aplicado
                    For Each itemMat In listaItemCont
                        ' Stops once the material's applied amount has been placed. A material
                        ' with a qtdeAplic of zero gets no rows.
                        If qtdeAplic = 0 Then Exit For

                        ' Takes the whole candidate quantity when enough remains, otherwise the
                        ' remainder. 25 against 10 takes 10 and leaves 15; then 15 against 20
                        ' takes 15 and leaves 0.
                        If qtdeAplic >= itemMat.qtdeItem Then
                            qtdeAplic = qtdeAplic - itemMat.qtdeItem
                            qtdeSaldoAplic = itemMat.qtdeItem
                        Else
                            qtdeSaldoAplic = qtdeAplic
                            qtdeAplic = 0
                        End If

                        ' A candidate with nothing to give would produce a zero row, so it is
                        ' skipped.
                        If qtdeSaldoAplic > 0 Then
                            infoVinculoAcomp = New ItensContratoVinculoAcompInfo
                            infoVinculoAcomp.NumIcv_icva = itemAcomp.numIcv
                            infoVinculoAcomp.Empresa_icva = itemAcomp.empresa
                            infoVinculoAcomp.Contrato_icva = itemAcomp.contrato
                            ' Each row ties the service acompanhamento, the candidate's material
                            ' acompanhamento and the link numIcv. That is the same key
                            ' ConsultarItensContratoVinculoCompPorChave looks up.
                            infoVinculoAcomp.CodAec_icva = item.acomp
                            infoVinculoAcomp.CodMatAec_icva = itemMat.numMatAc
                            infoVinculoAcomp.QtdeAplic_icva = qtdeSaldoAplic

                            tbItensVinculoAcomp.AddNew(infoVinculoAcomp)
                        End If
                    Next
                Next

                ' Saves once per service acompanhamento, on the same entity object for the whole
                ' run. Each service acompanhamento of a service starts again from the material's
                ' full qtdeAplic.
                tbItensVinculoAcomp.Save()
            Next

        Catch ex As Exception
            Throw
        Finally
            ' Finally drops the last info object reference, whether or not an error occurred.
            infoVinculoAcomp = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Deleta vinculo de acomp
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="acomp">Número do acompanhamento</param>
    Public Sub DeletarItensContratoVinculoAcomp(ByVal empresa As Short, ByVal contrato As Integer, ByVal acomp As Integer)
        Dim tbItensVinculoAcomp As New ItensContratoVinculoAcomp
        Try
            With tbItensVinculoAcomp
                ' Deletes every link row of this service acompanhamento in the contract, whatever
                ' the material or link number. The Where values are combined with AND.
                .Where.Empresa_icva.Value = empresa
                .Where.Contrato_icva.Value = contrato
                .Where.CodAec_icva.Value = acomp
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Deleta vinculo de acomp
    ''' </summary>
    ''' <param name="empresa"></param>
    ''' <param name="contrato"></param>
    ''' <param name="acomp">Número do acompanhamento</param>
    ''' <param name="acompMat">Número do acompanhamento de material</param>
    ''' <param name="numIcv">Número do vinculo Itenscontratovinculo</param>
    Public Sub DeletarItensContratoVinculoAcomp(ByVal numIcv As Integer, ByVal empresa As Short, ByVal contrato As Integer, ByVal acomp As Integer, ByVal acompMat As Integer)
        Dim tbItensVinculoAcomp As New ItensContratoVinculoAcomp
        Try
            With tbItensVinculoAcomp
                ' Deletes only the rows matching all five values: a single link between one
                ' service acompanhamento and one material acompanhamento.
                .Where.NumIcv_icva.Value = numIcv
                .Where.Empresa_icva.Value = empresa
                .Where.Contrato_icva.Value = contrato
                .Where.CodAec_icva.Value = acomp
                .Where.CodMatAec_icva.Value = acompMat
                .Query.DeleteFromQuery("AND")
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region
End Class
