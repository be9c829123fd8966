' Imports the rows of a reference price list into the database: list items, supplier rows with
' their tax figures, and excluded works. It also has helpers that reset a list's prices, look up a
' supplier's state (UF) and e-mail, and turn recordset rows into list info objects.
' gravarDistribuicaoImportacao first loads the target list's existing supplier rows into the
' shared _ListaItensForn. It then adds the missing item rows, and inserts or alters each supplier
' row after CalculaValoresImpostos fills in IPI, ICMS and the ICMS differential. Because the tax
' step reads _ListaItensForn and the UF cache _DicUFFornecedor, MontarListaItensFornPorLista has
' to run before it. Each method's Catch only rethrows the exception unchanged.
Imports System.Text
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports UAUADODB
Imports System.Linq

Partial Public Class ImportacaoListaPrecoReferencia

#Region "Variaveis"

#End Region

#Region "Methodos"

    ''' <summary>
    ''' Writes the supplier rows of imported list idLista into list codLista. Item rows are added
    ''' for products that have no item yet. Supplier rows are inserted when new (or always when
    ''' novaLista is true) and altered otherwise. Final prices are refreshed afterwards. itensForn
    ''' is the raw import recordset and is used only to read quantities.
    ''' </summary>
    Public Sub gravarDistribuicaoImportacao(idLista As Integer, _
                                            listaItens As List(Of ItensListaPrecoReferenciaInfo), _
                                            listaItensFornecedorInfo As List(Of ItensListaPrecoReferFornInfo), _
                                            codLista As Integer, _
                                            novaLista As Boolean, _
                                            itensForn As Recordset)

        Try
            Dim itemsListaRefForn As List(Of ItensListaPrecoReferFornInfo)
            Dim itensListaPrecoRefer As New GerListaPrecoReferencia
            Dim insumos As New GerInsumosGeral

            Dim itensForDistribuicao As New ItensListaPrecoReferencia
            Dim itensForForn As New ItensListaPrecoReferForn

            ' This must run before CalculaValoresImpostos and the insert/alter test below, because
            ' both read the _ListaItensForn snapshot of codLista's current supplier rows that it
            ' fills.
            MontarListaItensFornPorLista(codLista)

            ' Keeps only the supplier entries whose product lookup against idLista returns no
            ' records. Both loops below work on this filtered list, not on the full input.
            itemsListaRefForn = listaItensFornecedorInfo.Where(Function(x) itensListaPrecoRefer.ConsultarItensListaPrecoReferenciaPorChave(x.CodIns_ilprf, idLista).DefaultView.RecordCount = 0).ToList()

            For Each fornInfo As ItensListaPrecoReferFornInfo In itemsListaRefForn

                ' Products already in listaItens are skipped here, so no second item row is built
                ' for them.
                If listaItens.FindIndex(Function(item) (item.CodIns_ilpr = fornInfo.CodIns_ilprf)) = -1 Then

                    ' The item row is created only if codLista has no record for the product
                    ' either, which avoids duplicate item rows when the target list already holds
                    ' it.
                    If itensListaPrecoRefer.ConsultarItensListaPrecoReferenciaPorChave(fornInfo.CodIns_ilprf, codLista).DefaultView.RecordCount = 0 Then

                        Dim quantItemNovo As Double = 0

                        If itensForn.RecordCount > 0 Then
                            ' The quantity is taken from the first import record that matches the
                            ' list number and the supplier. If nothing matches or the recordset is
                            ' empty, the new item keeps quantity 0.
                            itensForn.Filter = String.Format("NumeroLista = {0} AND Fornecedor = {1}", idLista, fornInfo.CodForn_ilprf)
                            If itensForn.RecordCount > 0 Then
                                quantItemNovo = MetodosGerais.Dbl(itensForn.Fields("Quantidade").Value & "")
                            End If
                            ' The filter is cleared so the next supplier starts from the whole
                            ' recordset.
                            itensForn.Filter = ""
                        End If

                        Dim unidadeItem As String = insumos.ConsultarInsumosGeralUnidadePadraoPorChaves(fornInfo.CodIns_ilprf).Unid_ins

                        Dim itemInfoNovo As New ItensListaPrecoReferenciaInfo With {.CodIns_ilpr = fornInfo.CodIns_ilprf, _
                                                                                    .Observacao_ilpr = fornInfo.Observacao_ilprf, _
                                                                                    .UsrAlt_ilpr = fornInfo.UsrAlt_ilprf, _
                                                                                    .Qtde_ilpr = quantItemNovo, _
                                                                                    .Preco_ilpr = 0.0, _
                                                                                    .Unidade_ilpr = unidadeItem, _
                                                                                    .NumLista_ilpr = codLista}
                        ' An empty standard unit is stored as a database null rather than as an
                        ' empty string.
                        If unidadeItem = "" Then
                            itemInfoNovo.SetColumnNull("Unidade_ilpr")
                        End If
                        itensForDistribuicao.AddNew(itemInfoNovo)
                    End If

                End If
                If itensForn.RecordCount > 0 Then
                    itensForn.Filter = ""
                End If
            Next

            ' All new item rows are saved in one batch before any supplier row is added or
            ' altered.
            itensForDistribuicao.Save()

            For Each fornInfo As ItensListaPrecoReferFornInfo In itemsListaRefForn
                fornInfo.NumLista_ilprf = codLista

                ' The row is moved to codLista before the tax calculation, and the calculation
                ' fills missing tax fields from the matching stored row of that list.
                CalculaValoresImpostos(fornInfo)

                ' When novaLista is true every row is inserted. Otherwise a row is inserted only
                ' if _ListaItensForn has no entry with the same product and supplier, and an
                ' existing pair is altered instead.
                If novaLista Or _ListaItensForn.FindIndex(Function(item) (item.CodIns_ilprf = fornInfo.CodIns_ilprf) AndAlso _
                                                                                (item.CodForn_ilprf = fornInfo.CodForn_ilprf)) = -1 Then
                    itensForForn.AddNew(fornInfo)
                Else
                    itensForForn.Alter(fornInfo)

                    ' For an altered row the final price is recalculated from the incoming price
                    ' right away, before the batch is saved.
                    itensListaPrecoRefer.AtualizarPrecoFinalTabItensListasForn(codLista, fornInfo.CodIns_ilprf, fornInfo.CodForn_ilprf, fornInfo.Preco_ilprf, True)
                End If
                
                
            Next

            itensForForn.Save()

            ' * caso exista itens tem q recalcular o preco final de todas listas
            If itensForForn.RowCount > 0 Then
                ' After saving, every row held in itensForForn, whether added or altered, has its
                ' final price recalculated from the saved price.
                For Each itenFornecedorInfo As ItensListaPrecoReferFornInfo In itensForForn.GetToList(Of ItensListaPrecoReferFornInfo)
                    itensListaPrecoRefer.AtualizarPrecoFinalTabItensListasForn(codLista, itenFornecedorInfo.CodIns_ilprf, itenFornecedorInfo.CodForn_ilprf, itenFornecedorInfo.Preco_ilprf, True)
                Next
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Makes each tax (IPI, ICMS, ICMS differential) consistent as a percentage and a value over
    ''' Preco_ilprf. A percentage above 0, or a percentage with no value, sets value = price ×
    ''' percentage / 100; for example price 200 and 10% give 20. A value with a null or zero
    ''' percentage sets percentage = value / price × 100; for example 15 on price 300 gives 5%.
    ''' Fields that are still null are copied from the stored row for the same product and supplier.
    ''' </summary>
    Private Sub CalculaValoresImpostos(infoItem As ItensListaPrecoReferFornInfo)
        Try

            ' The stored row comes from the _ListaItensForn snapshot. It is Nothing when the
            ' product/supplier pair is new, and then no fallback copy happens.
            Dim itemListaForn = _ListaItensForn.Where(Function(x) x.CodIns_ilprf = infoItem.CodIns_ilprf AndAlso _
                                                                 x.CodForn_ilprf = infoItem.CodForn_ilprf).FirstOrDefault

            'preco o impostos
            ' * Calcular valores

            If Not infoItem.IsColumnNull("PorcIPI_ilprf") Then
                ' *considerar o preehcido do info se for porcenta maior q 0 ou o valor for null e procenta = 0
                If (infoItem.PorcIPI_ilprf > 0) Or (infoItem.IsColumnNull("ValorIPI_ilprf")) Then
                    ' A positive percentage wins over any value already supplied, so an imported
                    ' value that disagrees with it is overwritten.
                    infoItem.ValorIPI_ilprf = (infoItem.Preco_ilprf * infoItem.PorcIPI_ilprf / 100)
                ElseIf Not infoItem.IsColumnNull("ValorIPI_ilprf") Then
                    infoItem.PorcIPI_ilprf = infoItem.ValorIPI_ilprf / infoItem.Preco_ilprf * 100
                End If
            ElseIf Not infoItem.IsColumnNull("ValorIPI_ilprf") Then
                infoItem.PorcIPI_ilprf = (infoItem.ValorIPI_ilprf / infoItem.Preco_ilprf) * 100
            End If

            If infoItem.IsColumnNull("PorcIPI_ilprf") AndAlso itemListaForn IsNot Nothing AndAlso Not itemListaForn.IsColumnNull("PorcIPI_ilprf") Then
                infoItem.PorcIPI_ilprf = itemListaForn.PorcIPI_ilprf
            End If

            If infoItem.IsColumnNull("ValorIPI_ilprf") AndAlso itemListaForn IsNot Nothing AndAlso Not itemListaForn.IsColumnNull("ValorIPI_ilprf") Then
                infoItem.ValorIPI_ilprf = itemListaForn.ValorIPI_ilprf
            End If

            ' With price 0 and value 0 the division gives 0/0 = NaN, and these checks turn that
            ' into 0.
            If Double.IsNaN(infoItem.ValorIPI_ilprf) Then
                infoItem.ValorIPI_ilprf = 0
            End If

            If Double.IsNaN(infoItem.PorcIPI_ilprf) Then
                infoItem.PorcIPI_ilprf = 0
            End If

            '* ICMS
            '* Calcular valores

            If Not infoItem.IsColumnNull("PorcICMS_ilprf") Then
                ' *considerar o preehcido do info se for porcenta maior q 0 ou o valor for null e procenta = 0
                If (infoItem.PorcICMS_ilprf > 0) Or (infoItem.IsColumnNull("ValorICMS_ilprf")) Then
                    infoItem.ValorICMS_ilprf = (infoItem.Preco_ilprf * infoItem.PorcICMS_ilprf / 100)
                ElseIf Not infoItem.IsColumnNull("ValorICMS_ilprf") Then
                    infoItem.PorcICMS_ilprf = infoItem.ValorICMS_ilprf / infoItem.Preco_ilprf * 100
                End If
            ElseIf Not infoItem.IsColumnNull("ValorICMS_ilprf") Then
                infoItem.PorcICMS_ilprf = (infoItem.ValorICMS_ilprf / infoItem.Preco_ilprf) * 100
            End If

            If infoItem.IsColumnNull("PorcICMS_ilprf") AndAlso itemListaForn IsNot Nothing AndAlso Not itemListaForn.IsColumnNull("PorcICMS_ilprf") Then
                infoItem.PorcICMS_ilprf = itemListaForn.PorcICMS_ilprf
            End If

            If infoItem.IsColumnNull("ValorICMS_ilprf") AndAlso itemListaForn IsNot Nothing AndAlso Not itemListaForn.IsColumnNull("ValorICMS_ilprf") Then
                infoItem.ValorICMS_ilprf = itemListaForn.ValorICMS_ilprf
            End If

            If Double.IsNaN(infoItem.ValorICMS_ilprf) Then
                infoItem.ValorICMS_ilprf = 0
            End If

            If Double.IsNaN(infoItem.PorcICMS_ilprf) Then
                infoItem.PorcICMS_ilprf = 0
            End If

            ' * DIFERENCIAL ICMS

            If _UFLista = RetornarUFFornecedor(infoItem.CodForn_ilprf) Then
                infoItem.PorcDifICMS_ilprf = 0.0
                infoItem.ValorDifICMS_ilprf = 0.0
            Else
                If Not infoItem.IsColumnNull("PorcDifICMS_ilprf") Then
                    'setar valores
                    If (infoItem.PorcDifICMS_ilprf > 0) Or infoItem.IsColumnNull("ValorDifICMS_ilprf") Then
                        infoItem.ValorDifICMS_ilprf = (infoItem.Preco_ilprf * infoItem.PorcDifICMS_ilprf / 100)
                    ElseIf Not infoItem.IsColumnNull("ValorDifICMS_ilprf") Then
                        infoItem.PorcDifICMS_ilprf = infoItem.ValorDifICMS_ilprf / infoItem.Preco_ilprf * 100
                    End If
                ElseIf Not infoItem.IsColumnNull("ValorDifICMS_ilprf") Then
                    infoItem.PorcDifICMS_ilprf = infoItem.ValorDifICMS_ilprf / infoItem.Preco_ilprf * 100
                End If

                If infoItem.IsColumnNull("PorcDifICMS_ilprf") AndAlso itemListaForn IsNot Nothing AndAlso Not itemListaForn.IsColumnNull("PorcDifICMS_ilprf") Then
                    infoItem.PorcDifICMS_ilprf = itemListaForn.PorcDifICMS_ilprf
                End If

                If infoItem.IsColumnNull("ValorDifICMS_ilprf") AndAlso itemListaForn IsNot Nothing AndAlso Not itemListaForn.IsColumnNull("ValorDifICMS_ilprf") Then
                    infoItem.ValorDifICMS_ilprf = itemListaForn.ValorDifICMS_ilprf
                End If
            End If

            ' These NaN resets sit outside the UF branch, so they also run after the differential
            ' was set to 0 above.
            If Double.IsNaN(infoItem.ValorDifICMS_ilprf) Then
                infoItem.ValorDifICMS_ilprf = 0
            End If

            If Double.IsNaN(infoItem.PorcDifICMS_ilprf) Then
                infoItem.PorcDifICMS_ilprf = 0
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Loads every supplier row stored for numLista. The number is formatted straight into the SQL
    ''' text.
    ''' </summary>
    Private Function ConsultarItensFornPorLista(numLista As Integer) As ItensListaPrecoReferForn
        Dim strSql As New StringBuilder
        Dim cls As New ItensListaPrecoReferForn
        Try
            strSql.Append(String.Format("SELECT * 
                           FROM ItensListaPrecoReferForn
                          WHERE NumLista_ilprf = {0} ", numLista))
            cls.loadDefaultView(strSql.ToString())

            Return cls

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Replaces the class-level _ListaItensForn with a list copy of numLista's supplier rows. The
    ''' loaded object is also returned.
    ''' </summary>
    Private Function MontarListaItensFornPorLista(numLista As Integer) As ItensListaPrecoReferForn
        Dim strSql As New StringBuilder
        Dim cls As New ItensListaPrecoReferForn

        Try

            cls = ConsultarItensFornPorLista(numLista)
            _ListaItensForn = cls.GetToList(Of ItensListaPrecoReferFornInfo)
            Return cls

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns the supplier's UF and caches it per supplier code in _DicUFFornecedor, so each
    ''' supplier's address is queried at most once per instance.
    ''' </summary>
    Public Function RetornarUFFornecedor(codForn As Int32) As String
        Dim retorno As String = String.Empty
        Try
            If _DicUFFornecedor.ContainsKey(codForn) Then
                retorno = _DicUFFornecedor(codForn)
            Else

                Dim classEnd As PesEndereco
                Dim classCompPessoa As New GerPessoas

                classEnd = classCompPessoa.ConsultarEnderecoPessoasPorChave(codForn, 0)

                ' With no address row the result stays the empty string. That empty result is
                ' cached too, so a supplier without an address is not queried again.
                If classEnd.RowCount <> 0 Then
                    retorno = classEnd.UF_pend
                End If

                _DicUFFornecedor.Add(codForn, retorno)
            End If


            Return retorno
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the imported excluded works into list codLista. Each entry is first filtered against
    ''' its own list number and then re-keyed to codLista. Unless novaLista is true, an entry is
    ''' added only when codLista does not already exclude that company and work. All additions are
    ''' saved in one batch.
    ''' </summary>
    Private Sub gravarObrasExImportacao(idLista As Integer, _
                                        listaObrasExInfo As List(Of ListaPrecoReferenciaObrasExcluidasInfo), _
                                        codLista As Integer, _
                                        novaLista As Boolean)
        Try
            Dim listaObrasExNovos As List(Of ListaPrecoReferenciaObrasExcluidasInfo)
            Dim ListrefePreco As New ListaPrecoReferenciaObrasExcluidas
            Dim itensListaPrecoRefer As New GerListaPrecoReferencia

            listaObrasExNovos = listaObrasExInfo.Where(Function(x) itensListaPrecoRefer.ListaPrecoReferenciaObrasExcluidasPorChave(x.NumLista_lproe, x.Empresa_lproe, x.Obra_lproe).DefaultView.RecordCount = 0).ToList()

            For Each obraExInfo As ListaPrecoReferenciaObrasExcluidasInfo In listaObrasExNovos
                obraExInfo.NumLista_lproe = codLista
                If novaLista Or (itensListaPrecoRefer.ListaPrecoReferenciaObrasExcluidasPorChave(codLista, obraExInfo.Empresa_lproe, obraExInfo.Obra_lproe).DefaultView.RecordCount = 0) Then
                    ListrefePreco.AddNew(obraExInfo)
                End If
            Next

            ListrefePreco.Save()

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Clears the pricing of every item that the query returns for list codigo. Each item's price
    ''' goes to 0, its price origin and quotation date become null, and the row is saved one by one
    ''' under usuario. Approval records are deleted only when statusOld is 2.
    ''' </summary>
    Private Sub DesaprovarListaPrecoReferencia(codigo As Integer, statusOld As Byte, usuario As String)
        Dim itensListaPrecoRefer As New GerListaPrecoReferencia
        Dim itensListaPrecoRefer1 As New ItensListaPrecoReferencia

        Try

            Dim itensListaPrecoRefer_childs As ItensListaPrecoReferencia = itensListaPrecoRefer.ConsultarItensListaPrecoReferencia(codigo, False, "", "", -1, False)
            Dim info_itens As ItensListaPrecoReferenciaInfo

            While itensListaPrecoRefer_childs.DefaultView.EOF = False
                ' GetInfoData reads the current cursor row, so MoveNext at the end of the loop
                ' body is what moves to the next item.
                info_itens = itensListaPrecoRefer_childs.GetInfoData
                info_itens.Preco_ilpr = 0.0
                info_itens.SetColumnNull("OrigemPreco_ilpr")
                info_itens.SetColumnNull("DataCot_ilpr")
                info_itens.UsrAlt_ilpr = usuario
                itensListaPrecoRefer.GravarItensListaPrecoReferencia(info_itens)
                itensListaPrecoRefer_childs.DefaultView.MoveNext()
            End While

            If statusOld = 2 Then
                Dim aprovacao As AprovacaoListaPrecoReferencia
                aprovacao = itensListaPrecoRefer.ConsultarAprovacaoListaPrecoReferencia(codigo)
                While aprovacao.DefaultView.EOF = False
                    ' Each approval row is deleted as the cursor moves over the same recordset it
                    ' came from.
                    itensListaPrecoRefer.ExcluirAprovacaoListaPrecoReferencia(aprovacao.GetInfoData)
                    aprovacao.DefaultView.MoveNext()
                End While
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Prefers the e-mail from the supplier's most recent reference list (highest list number) and
    ''' falls back to the e-mail in the supplier's person record.
    ''' </summary>
    Private Function RetornaEmailFornecedor(codFornecedor As Integer) As String
        Dim sql As New StringBuilder
        Dim lprfCls As New ListaPrecoReferForn
        Dim pessoasCls As New GerPessoas
        Try

            ' ISNULL turns a stored null into an empty string. An empty e-mail found here is still
            ' returned, and it does not lead to the person-record fallback.
            sql.Append(String.Format("SELECT TOP 1
                           ISNULL(Email_lprf, '') Email_lprf
                         FROM ListaPrecoReferForn
                         WHERE CodForn_lprf = {0}
                         ORDER BY NumLista_lprf DESC", codFornecedor))

            lprfCls.loadDefaultView(sql.ToString())

            If lprfCls.RowCount > 0 Then
                ' A value equal to this marker text is treated as no e-mail, so the person record
                ' is used instead.
                If Not Trim(lprfCls.Email_lprf) = "Registro não encontrado" Then
                    Return lprfCls.Email_lprf
                End If
            End If

            Return pessoasCls.ConsultarPessoasPorChave(codFornecedor).Email_pes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds one ListaPrecoReferenciaInfo per row of the first table of the converted recordset.
    ''' The header fields are set for every row, and the purchase-specific fields are set only for
    ''' rows whose Tipo is 1. The change date is stamped with the current time as text, and usuario
    ''' is set as the changing user.
    ''' </summary>
    Private Function ConverterListaPrecoRefDataSet(lista As Recordset, ByVal usuario As String) As List(Of ListaPrecoReferenciaInfo)
        Try

            Dim lista_re As New List(Of ListaPrecoReferenciaInfo)
            Dim lprInfo As ListaPrecoReferenciaInfo
            Dim objds As DataSet = MetodosGerais.ConverterRecordSetToDataSet(lista)

            For Each drrow As DataRow In objds.Tables(0).AsEnumerable()

                lprInfo = New ListaPrecoReferenciaInfo With {.UrsAlt_lpr = usuario, _
                                                            .Tipo_lpr = Trim(drrow("Tipo")), _
                                                            .Status_lpr = Trim(drrow("Status")), _
                                                            .DataVal_lpr = Trim(drrow("DataValidade")), _
                                                            .DataAlt_lpr = Format(Now, "dd/MM/yyyy HH:mm:ss"), _
                                                            .NumLista_lpr = Trim(drrow("NumeroLista"))}


                If Not IsDBNull(drrow("DescricaoLista")) Then
                    lprInfo.Descricao_lpr = MetodosGerais.TrocarCaracteresEspeciais(Trim(drrow("DescricaoLista")))
                End If

                ' TextoEmail starts as null. A DBNull source gives an empty string through
                ' ToString, so both null and blank text leave it null.
                lprInfo.SetColumnNull("TextoEmail_lpr")

                If Not String.IsNullOrEmpty(drrow("TextoEmail").ToString.Trim) Then
                    lprInfo.TextoEmail_lpr = MetodosGerais.TrocarCaracteresEspeciais(Trim(drrow("TextoEmail")))
                End If

                If Not IsDBNull(drrow("CondicoesPagamento")) Then
                    lprInfo.CondPgto_lpr = MetodosGerais.TrocarCaracteresEspeciais(Trim(drrow("CondicoesPagamento")))
                End If

                ' Only type 1 rows get the UF (upper-cased), the stock and delivery flags, the
                ' payment days, the object text and the freight service. Their payment-day rule is
                ' fixed at 0.
                If drrow("Tipo") = 1 Then
                    lprInfo.RegraDiasPgto_lpr = 0
                    lprInfo.UFEntrega_lpr = UCase(Trim(drrow("UF")))
                    lprInfo.ControlaEst_lpr = Trim(drrow("ControlarEstoque"))
                    lprInfo.AcompEntrega_lpr = Trim(drrow("AcompanharEntrega"))
                    lprInfo.AtualizarPrecoMeta_lpr = Trim(drrow("AtualizarPrecoMeta"))
                    lprInfo.DiasPagamento_lpr = Trim(drrow("DiasParaPagamento"))
                    lprInfo.Objeto_lpr = MetodosGerais.TrocarCaracteresEspeciais(Trim(drrow("Objeto")))
                    ' The freight service code is set only when the column is neither DBNull nor
                    ' blank after trimming.
                    If Not IsDBNull(drrow("ServicoFrete")) Then
                        If Not (Trim(drrow("ServicoFrete")) = "") Then
                            lprInfo.CodServFrete_lpr = Trim(drrow("ServicoFrete"))
                        End If
                    End If
                End If

                lista_re.Add(lprInfo)
            Next

            Return lista_re

        Catch ex As Exception
            Throw
        End Try

    End Function

#End Region

End Class
