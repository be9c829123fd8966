' Reads price reference lists, their per-supplier headers and their per-supplier item quotes, and
' checks whether a list has the data it needs for analysis. Most queries are built on DAL
' entities: result columns, joins and Where values are set, and then Query.Load("AND") runs the
' query and fills the entity. One query is instead assembled as SQL text and returned as a
' recordset. ValidarItensListaPrecoParaAnalise uses
' ConsultarItensListaPrecoReferenciaFornecedores, whose rows are sorted by supplier, and walks
' them in order. It checks each supplier once and each item row once, and builds one text report;
' it reports success only when that report stays empty.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.InOut
Imports Talledex.UAU.Repositorio.Mensageria
Imports Talledex.UAU.Repositorio.DynamicQuery

Imports Talledex.UAU.DAL

Partial Public Class GerListaPrecoReferencia

    ''' <summary>
    ''' Returns the supplier's e-mail data for one list and supplier. The optional columns are
    ''' chosen by substring tests on colunas, so callers pass a free-form list of field tokens
    ''' rather than column names.
    ''' </summary>
    Private Function ConsultarDadosFornecedorParaAnexoEmail(ByVal codigoLista As Integer, ByVal codigoFornecedor As Integer, ByVal colunas As String) As UAUADODB.Recordset

        Dim sSQL As New System.Text.StringBuilder

        Dim dao As New SqlClientEntity

        Try

            ' The two optional columns before nome_pes end in a comma and the six after Email_lprf
            ' start with one, so any subset gives a valid column list. Contato is tested after
            ' removing "FoneContato": for colunas = "FoneContato" the Replace leaves "", so only
            ' FoneContato_lprf is added and Contato_lprf is not.
            sSQL.Append(String.Format("SELECT
                            {0}
                            {1}
                            nome_pes,
                            Email_lprf                            
                            {2}
                            {3}
                            {4}
                            {5}
                            {6}
                            {7}							
                        FROM ListaPrecoReferForn
                        INNER JOIN pessoas
                            ON cod_pes = CodForn_lprf
                        WHERE ListaPrecoReferForn.NumLista_lprf = {8}
                        AND ListaPrecoReferForn.CodForn_lprf = {9}",
                            If(colunas.Contains("CodigoListaUAU"), "NumLista_lprf,", ""),
                            If(colunas.Contains("CodigoFornecedor"), "CodForn_lprf,", ""),
                            If(colunas.Replace("FoneContato", "").Contains("Contato"), ",Contato_lprf", ""),
                            If(colunas.Contains("FoneContato"), ",FoneContato_lprf", ""),
                            If(colunas.Contains("PrecoMinFOB"), ",ValorMinPedFOB_lprf", ""),
                            If(colunas.Contains("PrecoMinCIF"), ",ValorMinPedCIF_lprf", ""),
                            If(colunas.Contains("DataInicial"), ",DataInicio_lprf", ""),
                            If(colunas.Contains("DataFinal"), ",DataTermino_lprf", ""),
                            codigoLista,
                            codigoFornecedor))

            ' Both filter values are already written into the SQL text, so no parameter collection
            ' is passed and the command runs as plain text.
            Return dao.LoadSqlRecordset(sSQL.ToString(), Nothing, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception

            Throw

        End Try


    End Function

    ''' <summary>
    ''' Returns the list header's Status_lpr, or -1 when no header exists for that number, so
    ''' callers can tell a missing list from status 0.
    ''' </summary>
    Public Function ConsultarStatusListaPrecoReferencia(ByVal numeroLista As Integer) As Integer
        Try

            Dim ListaPrecoReferenciaBusiness As New ListaPrecoReferencia

            ListaPrecoReferenciaBusiness = Me.ConsultarListaPrecoReferenciaPorChave(numeroLista)

            If ListaPrecoReferenciaBusiness.RowCount > 0 Then
                Return ListaPrecoReferenciaBusiness.Status_lpr
            Else
                Return -1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Same -1 convention as ConsultarStatusListaPrecoReferencia, but it reads the status of one
    ''' supplier's participation in the list.
    ''' </summary>
    Public Function ConsultarStatusFornecedorListaPrecoReferencia(ByVal numeroLista As Integer, ByVal codFornecedor As Integer) As Integer
        Try

            Dim ListaPrecoReferForn As New ListaPrecoReferForn

            ' The key lookup takes the supplier code first and the list number second, the reverse
            ' of this method's parameters.
            ListaPrecoReferForn = Me.ConsultarListaPrecoReferenciaFornPorChave(codFornecedor, numeroLista)

            If ListaPrecoReferForn.RowCount > 0 Then
                Return ListaPrecoReferForn.Status_lprf
            Else
                Return -1
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every list row for one supplier, joined to its list header. statusListaFornecedor
    ''' picks a stage filter: -1 (the default) or any value below it adds none. 0, 1 and 2 each add
    ''' a filter. Values above 2 enter the Select but match no Case, so they also add none.
    ''' </summary>
    Public Function ConsultarListaPrecoReferenciaFornPorFornecedor(ByVal codigoFornecedor As Integer, Optional ByVal statusListaFornecedor As Integer = -1) As ListaPrecoReferForn

        Dim pListaPreco As New ListaPrecoReferForn

        Dim ListaPrecoReferencia As New ListaPrecoReferencia

        ' Status_lpr belongs to the joined header table. The condition is therefore torn off a
        ' separate ListaPrecoReferencia entity's Where and added to this query through
        ' AddWhereParemeter.
        Dim whereStatus As Talledex.UAU.DAL.WhereParameter

        Try

            With pListaPreco

                .Query.AddResultColumn("NumLista_lprf")
                .Query.AddResultColumn("CodForn_lprf")
                .Query.AddResultColumn("Status_lprf")

                .Query.AddResultColumn("Status_lpr")
                .Query.AddResultColumn("Descricao_lpr")
                .Query.AddResultColumn("CondPgto_lpr")
                .Query.AddResultColumn("DataVal_lpr")

                ' The header join is on list number only, so each supplier row gets exactly its
                ' list's header columns.
                .Joins.Add("ListaPrecoReferencia", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ListaPrecoReferencia").NumLista_lprf.JoinColumn = "NumLista_lpr"

                ' With UseParameter off, the supplier code is applied without a bound parameter,
                ' like the other filters in this class.
                .Where.CodForn_lprf.Value = codigoFornecedor
                .Where.CodForn_lprf.UseParameter = False

                If statusListaFornecedor > -1 Then

                    Select Case statusListaFornecedor

                        Case 0 ' Lista em preparação para envio aos fornecedores

                            ' Stage 0 needs a header still at status 0 and a supplier row whose
                            ' status is anything but 1.
                            whereStatus = ListaPrecoReferencia.Where.TearOff.Status_lpr
                            whereStatus.UseParameter = False
                            whereStatus.Operator = WhereParameter.Operand.Equal
                            whereStatus.Value = 0
                            .Query.AddWhereParemeter(whereStatus)

                            .Where.Status_lprf.Operator = WhereParameter.Operand.NotEqual
                            .Where.Status_lprf.Value = 1
                            .Where.Status_lprf.UseParameter = False

                        Case 1 ' Lista encaminhada aos fornecedores

                            whereStatus = ListaPrecoReferencia.Where.TearOff.Status_lpr
                            whereStatus.UseParameter = False
                            whereStatus.Operator = WhereParameter.Operand.Equal
                            whereStatus.Value = 0
                            .Query.AddWhereParemeter(whereStatus)

                            ' Stage 1 keeps the header at status 0 but requires the supplier row
                            ' at status 1, which is the complement of stage 0 within open lists.
                            .Where.Status_lprf.Operator = WhereParameter.Operand.Equal
                            .Where.Status_lprf.Value = 1
                            .Where.Status_lprf.UseParameter = False

                        Case 2 ' Analisar acordo com lista de preço


                            ' Stage 2 filters only on the header, whose status must be nonzero,
                            ' and puts no condition on the supplier row status.
                            whereStatus = ListaPrecoReferencia.Where.TearOff.Status_lpr
                            whereStatus.UseParameter = False
                            whereStatus.Operator = WhereParameter.Operand.NotEqual
                            whereStatus.Value = 0
                            .Query.AddWhereParemeter(whereStatus)

                    End Select

                End If

                ' Every Where condition set above, including the torn-off header condition, is
                ' joined with AND.
                .Query.Load("AND")

            End With

            Return pListaPreco

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns a list's items, each paired with the quote from the supplier recorded in
    ''' FornecOrigem_ilpr. All joins are inner joins, so an item with no matching quote, header,
    ''' person or input row is left out.
    ''' </summary>
    Public Function ConsultarItensAprovadosPorFornecedorListaPrecoReferencia(ByVal numeroLista As Integer) As ItensListaPrecoReferencia

        Dim pItensListaPreco As New ItensListaPrecoReferencia


        Try

            With pItensListaPreco
                .Query.AddResultExpression("ItensListaPrecoReferencia.Unidade_ilpr")
                .Query.AddResultColumn("FornecOrigem_ilpr")
                .Query.AddResultColumn("CodIns_ilprf")
                .Query.AddResultExpression("ItensListaPrecoReferencia.Preco_ilpr")
                .Query.AddResultExpression("ItensListaPrecoReferencia.PorcIPI_ilprf")
                .Query.AddResultExpression("ItensListaPrecoReferencia.ValorIPI_ilprf")
                .Query.AddResultExpression("ItensListaPrecoReferencia.PorcICMS_ilprf")
                .Query.AddResultExpression("ItensListaPrecoReferencia.ValorICMS_ilprf")
                .Query.AddResultExpression("ItensListaPrecoReferencia.PorcDifICMS_ilprf")
                .Query.AddResultExpression("ItensListaPrecoReferencia.ValorDifICMS_ilprf")
                .Query.AddResultColumn("DiasEntrega_ilprf")
                .Query.AddResultColumn("QtdeMinima_ilprf")
                .Query.AddResultColumn("TipoFrete_ilprf")
                .Query.AddResultColumn("Observacao_ilprf")
                .Query.AddResultColumn("Multiplo_ilprf")
                .Query.AddResultColumn("DataInicio_lprf")
                .Query.AddResultColumn("DataTermino_lprf")
                .Query.AddResultColumn("ValorMinPedCIF_lprf")
                .Query.AddResultColumn("Contato_lprf")
                .Query.AddResultColumn("Email_lprf")
                .Query.AddResultColumn("ValorMinPedFOB_lprf")
                .Query.AddResultColumn("UFEntrega_lpr")
                .Query.AddResultColumn("DiasPagamento_lpr")
                .Query.AddResultColumn("RegraDiasPgto_lpr")
                .Query.AddResultColumn("CodServFrete_lpr")
                .Query.AddResultColumn("ControlaEst_lpr")
                .Query.AddResultColumn("AcompEntrega_lpr")
                .Query.AddResultColumn("Objeto_lpr")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Descricao_lpr")
                .Query.AddResultColumn("ControlaPrecoMeta_Ins")

                ' The supplier item join matches on list, origin supplier and input code together,
                ' so at most one supplier's quote is attached to each item.
                .Joins.Add("ItensListaPrecoReferForn", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ItensListaPrecoReferForn").NumLista_ilpr.JoinColumn = "NumLista_ilprf"
                .Joins("ItensListaPrecoReferForn").FornecOrigem_ilpr.JoinColumn = "CodForn_ilprf"
                .Joins("ItensListaPrecoReferForn").CodIns_ilpr.JoinColumn = "CodIns_ilprf"

                ' Supplier header columns such as dates, contact and minimum order values come
                ' from the origin supplier's row for this list.
                .Joins.Add("ListaPrecoReferForn", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ListaPrecoReferForn").NumLista_ilpr.JoinColumn = "NumLista_lprf"
                .Joins("ListaPrecoReferForn").FornecOrigem_ilpr.JoinColumn = "CodForn_lprf"

                .Joins.Add("ListaPrecoReferencia", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ListaPrecoReferencia").NumLista_ilpr.JoinColumn = "NumLista_lpr"

                ' Nome_pes is therefore the origin supplier's name, not that of any other supplier
                ' quoting the item.
                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").FornecOrigem_ilpr.JoinColumn = "Cod_pes"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").CodIns_ilpr.JoinColumn = "Cod_ins"

                ' The list number is the only filter; every item of the list whose joins succeed
                ' is returned.
                .Where.NumLista_ilpr.Value = numeroLista
                .Where.NumLista_ilpr.UseParameter = False

                .Query.Load("AND")

            End With

            Return pItensListaPreco

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Returns every supplier's item rows for a list, with supplier dates, list header fields,
    ''' supplier name and input description. Inner joins drop rows that lack any of these.
    ''' </summary>
    Public Function ConsultarItensListaPrecoReferenciaFornecedores(ByVal numeroLista As Integer) As ItensListaPrecoReferForn

        Dim pItensListaPreco As New ItensListaPrecoReferForn

        Try

            With pItensListaPreco
                .Query.AddResultExpression("ItensListaPrecoReferForn.*")
                .Query.AddResultColumn("DataInicio_lprf")
                .Query.AddResultColumn("DataTermino_lprf")
                .Query.AddResultColumn("CodServFrete_lpr")
                .Query.AddResultColumn("Nome_pes")
                .Query.AddResultColumn("Descr_ins")
                .Query.AddResultColumn("Descricao_lpr")
                .Query.AddResultColumn("Objeto_lpr")

                .Joins.Add("ListaPrecoReferForn", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ListaPrecoReferForn").NumLista_ilprf.JoinColumn = "NumLista_lprf"
                .Joins("ListaPrecoReferForn").CodForn_ilprf.JoinColumn = "CodForn_lprf"

                .Joins.Add("ListaPrecoReferencia", JoinParameter.enumJoinType.InnerJoin)
                .Joins("ListaPrecoReferencia").NumLista_ilprf.JoinColumn = "NumLista_lpr"

                .Joins.Add("Pessoas", JoinParameter.enumJoinType.InnerJoin)
                .Joins("Pessoas").CodForn_ilprf.JoinColumn = "Cod_pes"

                .Joins.Add("InsumosGeral", JoinParameter.enumJoinType.InnerJoin)
                .Joins("InsumosGeral").CodIns_ilprf.JoinColumn = "Cod_ins"

                .Where.NumLista_ilprf.Value = numeroLista
                .Where.NumLista_ilprf.UseParameter = False

                ' Sorting by supplier code keeps each supplier's rows together.
                ' ValidarItensListaPrecoParaAnalise relies on this to detect a supplier change by
                ' comparing with the previous row.
                .Query.AddOrderBy("CodForn_lprf", WhereParameter.Dir.ASC)

                .Query.Load("AND")

            End With

            Return pItensListaPreco


        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Builds a report of missing data per supplier and per item. Sucesso is set to True only when
    ''' nothing is reported; otherwise Mensagem holds the full report.
    ''' </summary>
    Public Function ValidarItensListaPrecoParaAnalise(ByVal numerolista As Integer) As ResultadoExecucao

        Dim mResultado As New ResultadoExecucao
        Dim ResultPorItem As New ResultadoExecucao

        ' The item query runs on this separate instance, while the per-supplier and per-item
        ' lookups below run on Me.
        Dim objListaPrecoReferencia As New GerListaPrecoReferencia
        Dim ItensListaPreco As Talledex.UAU.Repositorio.ItensListaPrecoReferForn
        Dim DescricaoLista As String = String.Empty

        Dim ListaMensagens As String
        Dim ListaItemFornec As String
        Dim ListaMensFornec As String
        Dim ListaItens As String

        Dim MensagemPorFornecedor As New System.Text.StringBuilder
        Dim MensagemPorItem As New System.Text.StringBuilder

        ' PosFornec starts at 0, so the first row with a nonzero supplier code enters the supplier
        ' block.
        Dim PosFornec As Integer
        Dim blnTemMensagemFornec As Boolean

        Dim CampoObrigatorio As String

        Dim lstFornecedoresItens As New List(Of ListaPrecoReferFornInfo)
        Dim lstItensFornecedor As New List(Of ItensListaPrecoReferFornInfo)

        Try

            ItensListaPreco = objListaPrecoReferencia.ConsultarItensListaPrecoReferenciaFornecedores(numerolista)

            ' The description is taken from the first row. It stays empty when the list has no
            ' item rows, and then the loop body never runs.
            If Not ItensListaPreco.DefaultView.EOF Then
                DescricaoLista = ItensListaPreco.GetColumn("Descricao_lpr")
            End If

            ' This run of spaces is used as indentation: one copy before supplier messages and two
            ' before item messages.
            CampoObrigatorio = "               "

            ListaMensagens = ""
            ListaMensFornec = ""
            ListaItemFornec = ""
            ListaItens = ""

            ' The required-field list is built once and reused for every supplier and item check.
            Dim lstCamposObrigatorios As List(Of String) = CamposObrigatoriosToList(numerolista)

            Do While ItensListaPreco.DefaultView.EOF = False

                ' A change of supplier code marks the first row of a new supplier group, so the
                ' supplier checks run once per group.
                If ItensListaPreco.CodForn_ilprf <> PosFornec Then

                    'Pesquisar o fornecedor.
                    lstFornecedoresItens = ConsultarListaPrecoReferenciaFornPorChave(ItensListaPreco.CodForn_ilprf, numerolista).GetToList(Of ListaPrecoReferFornInfo)

                    ' The flag records whether this supplier's header line has already been
                    ' written, so it is printed only once per supplier.
                    blnTemMensagemFornec = False

                    ' A DBNull column converts to an empty string through ToString, so a null date
                    ' counts as missing.
                    If String.IsNullOrEmpty(ItensListaPreco.GetColumn("DataInicio_lprf").ToString()) Then
                        MensagemPorFornecedor.AppendLine(String.Format("{0}Data início deve ser informada.", CampoObrigatorio))
                    End If

                    If String.IsNullOrEmpty(ItensListaPreco.GetColumn("DataTermino_lprf").ToString()) Then
                        MensagemPorFornecedor.AppendLine(String.Format("{0}Data término deve ser informada.", CampoObrigatorio))
                    End If

                    ' This call runs once per supplier with mode 0, which reads only the supplier
                    ' list. The item list is loaded per row below for the mode 1 call.
                    ResultPorItem = ValidaCamposObrigatoriosPorFornItem(numerolista, lstCamposObrigatorios, lstFornecedoresItens, lstItensFornecedor, 0)

                    If Not ResultPorItem.Sucesso Then
                        MensagemPorFornecedor.AppendLine(ResultPorItem.Mensagem)
                    End If

                    ' The supplier header takes the form "Fornecedor: code - name", followed by
                    ' the collected supplier messages.
                    If MensagemPorFornecedor.ToString <> "" Then
                        ListaMensFornec = "Fornecedor: " & ItensListaPreco.CodForn_ilprf & " - " & ItensListaPreco.GetColumn("Nome_pes") & vbNewLine
                        ListaMensFornec = ListaMensFornec & MensagemPorFornecedor.ToString
                        blnTemMensagemFornec = True
                    End If

                    ' This is updated only after the supplier checks, so later rows of the same
                    ' supplier skip the block.
                    PosFornec = ItensListaPreco.CodForn_ilprf

                End If

                ' The item checks run for every row, including the first row of each supplier.
                If String.IsNullOrEmpty(ItensListaPreco.GetColumn("DiasEntrega_ilprf").ToString()) Then
                    MensagemPorItem.AppendLine(String.Format("{0}{1}Quantidade de dias para entrega deve ser informada para o item.", CampoObrigatorio, CampoObrigatorio))
                End If

                ' A freight type of 1 is treated as FOB, and then a freight service must be set on
                ' the list header.
                If String.IsNullOrEmpty(ItensListaPreco.GetColumn("TipoFrete_ilprf").ToString()) Then
                    MensagemPorItem.AppendLine(String.Format("{0}{1}O tipo do frete deve ser informado para o item.", CampoObrigatorio, CampoObrigatorio))
                ElseIf ItensListaPreco.GetColumn("TipoFrete_ilprf") = 1 And String.IsNullOrEmpty(ItensListaPreco.GetColumn("CodServFrete_lpr").ToString()) Then
                    MensagemPorItem.AppendLine(String.Format("{0}{1}Para o tipo de frete FOB deve ser informado o serviço de frete.", CampoObrigatorio, CampoObrigatorio))
                End If

                ' This loads the current supplier's quote row for this one input only. The code is
                ' passed wrapped in single quotes as a text list.
                lstItensFornecedor = ConsultarItensFornecedorListaPrecoReferencia(numerolista, ItensListaPreco.CodForn_ilprf, False, "'" & ItensListaPreco.CodIns_ilprf & "'", -1).GetToList(Of ItensListaPrecoReferFornInfo)

                ' Mode 1 checks the required item fields against the single row just loaded.
                ResultPorItem = ValidaCamposObrigatoriosPorFornItem(numerolista, lstCamposObrigatorios, lstFornecedoresItens, lstItensFornecedor, 1)

                If Not ResultPorItem.Sucesso Then
                    MensagemPorItem.AppendLine(ResultPorItem.Mensagem)
                End If

                If MensagemPorItem.ToString <> "" Then

                    ' When the supplier itself had no messages, the header line is written here
                    ' before the first item with problems. The flag then stops it from being
                    ' repeated for later items of the same supplier.
                    If Not blnTemMensagemFornec Then
                        ListaMensFornec = "Fornecedor: " & ItensListaPreco.CodForn_ilprf & " - " & ItensListaPreco.GetColumn("Nome_pes") & vbNewLine
                        blnTemMensagemFornec = True
                    End If

                    ListaItemFornec = (String.Format("{0}Item: ", CampoObrigatorio) & ItensListaPreco.CodIns_ilprf & " - " & ItensListaPreco.GetColumn("Descr_ins")) & vbNewLine
                    ListaItemFornec = ListaItemFornec & MensagemPorItem.ToString
                End If

                ' For example, a supplier with no start date and an item with no delivery days
                ' produce the header, the indented date message, a blank line, the "Item:" line
                ' and the doubly indented delivery message.
                If ListaMensFornec.ToString <> "" Or ListaItemFornec.ToString <> "" Then
                    ListaItens = ListaMensFornec.ToString & vbNewLine & ListaItemFornec.ToString
                End If

                ' Per-row text and builders are reset here, so each row's messages are appended to
                ' ListaMensagens exactly once. The supplier flag and PosFornec survive until the
                ' supplier changes.
                ListaMensFornec = ""
                ListaItemFornec = ""

                MensagemPorFornecedor.Clear()
                MensagemPorItem.Clear()

                ' Each row's block is added with a leading newline, which leaves a blank line
                ' between blocks.
                If ListaItens <> "" Then
                    ListaMensagens = ListaMensagens & vbNewLine & ListaItens.ToString
                End If

                ListaItens = ""

                ItensListaPreco.MoveNext()

            Loop

            ' Any message makes the result unsuccessful. Sucesso is not set in that branch, and
            ' the report is prefixed with the list code and description.
            If ListaMensagens.ToString <> "" Then

                mResultado.Mensagem = "Informações necessárias para a análise da lista de preço referência para acordo corporativo. " & vbNewLine & "CÓDIGO DA LISTA: " & numerolista & " - " & DescricaoLista & vbNewLine & ListaMensagens.ToString

            Else

                mResultado.Sucesso = True

            End If

            Return mResultado

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
