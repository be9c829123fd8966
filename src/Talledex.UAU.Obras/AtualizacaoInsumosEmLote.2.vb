' Builds the Excel templates used for bulk item updates and keeps the per-column Alterar marks
' that the import later reads. GerarModeloExcelAtualizacaoIdentifica checks a permission and
' collects the selected Cod_ins values. It then queries each item with its UF rows and hands the
' result to GerarModeloIdentifica. GerarModeloExcelAtualizaoInsumosEmLote rebuilds
' _camposDosInsumos and makes a header-only DataTable named after the matching fields. It also
' fills _selectedItemsPosition and passes the table, an optional row recordset and the column
' comments to DataSetToExcel. The marking and lookup members all work on that same
' _camposDosInsumos list, so they need it filled first.
Imports Talledex.UAU.Comp
Imports System.Text
Imports Talledex.UAU.Comp.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.Excel
Imports Talledex.UAU.Repositorio

Partial Public Class AtualizacaoInsumosEmLote

    ''' <summary>
    ''' Without the ALACORDOUF change permission, this returns a result holding only the permission
    ''' message. Otherwise it returns whatever GerarModeloIdentifica produces. rsDados must have a
    ''' Cod_ins field, and its cursor is left at EOF.
    ''' </summary>
    Public Function GerarModeloExcelAtualizacaoIdentifica(caminho As String, rsDados As UAUADODB.Recordset, usuario As String) As Comp.ResultadoExecucao
        Dim resultadoExecucao As New Comp.ResultadoExecucao
        Dim sql As New Text.StringBuilder
        Dim listaModeloIdentificaCodigosInsumos As New List(Of String)
        Dim rs As UAUADODB.Recordset
        Dim sqlClient As New DAL.SqlClientEntity

        Try
            Using gerPermissoes As New GerPermissoes()
                Dim validadePermissao = gerPermissoes.UsuarioPossuiPermissao(
                    usuario,
                    "ALACORDOUF",
                    EnumPermissaoUau.Alteracao)

                ' The early return leaves the Using block, so gerPermissoes is still disposed. No
                ' query runs for a user without the permission.
                If Not validadePermissao.TemPermissao Then
                    resultadoExecucao.Mensagem = validadePermissao.MensValidacao.ToString()

                    Return resultadoExecucao
                End If
            End Using

            ' An empty selection skips the query, and the template is built with Nothing in place
            ' of a data recordset.
            If rsDados.RecordCount = 0 Then Return GerarModeloIdentifica(caminho, Nothing)

            ' The cursor is rewound because the caller may have left it anywhere. This is done
            ' only after the zero check.
            rsDados.MoveFirst()

            While Not rsDados.EOF
                ' Single quotes are doubled so that each code can sit inside the quoted SQL
                ' literals below. For example, A'1 becomes A''1.
                listaModeloIdentificaCodigosInsumos.Add(CStr(rsDados.Fields("Cod_ins").Value).Replace("'", "''"))
                rsDados.MoveNext()
            End While

            ' The query starts from InsumosGeral, filtered by Fn_SplitForTable over the
            ' comma-joined codes. It left joins a union of UFs from corporate agreements (EmAcordo
            ' 0) and from AcordoCorporativoInsumosUF (their own EmAcordo_aciuf). Grouping by code,
            ' description and UF merges repeats, and MAX keeps the highest value as one-character
            ' text. For example, item X with agreement UF SP and a UF-table row SP with 1 gives a
            ' single row X, SP, '1'. An item with no such rows gives one row with UF '' and ''.
            sql.Append(
                $"SELECT ig.Cod_ins,
                                ig.Descr_ins,
                                COALESCE(UF,'') UF,
                                ISNULL(CAST(MAX(EmAcordo_aciuf) AS VARCHAR(1)), '') EmAcordo_aciuf
                        FROM InsumosGeral ig
                        INNER JOIN Fn_SplitForTable('{String.Join(",", listaModeloIdentificaCodigosInsumos.ToArray())}',',') fn on fn.Item = ig.Cod_ins
                        LEFT JOIN (SELECT DISTINCT Cod_ins,
                                           Descr_ins,
                                           UFEntrega_ac AS UF,
                                           0 AS EmAcordo_aciuf
                           FROM AcordoCorporativo
                           INNER JOIN [AcordoCorporativoInsumos] AS [AcordoCorporativoInsumos] ON [AcordoCorporativo].[Num_ac] = [AcordoCorporativoInsumos].[NumAc_aci]
                           INNER JOIN InsumosGeral ON Cod_ins = CodIns_aci
                           LEFT JOIN [Pessoas] AS [Pessoas] ON [AcordoCorporativo].[CodForn_ac] = [Pessoas].[Cod_pes]
                           WHERE Codins_aci IN ('{String.Join("', '", listaModeloIdentificaCodigosInsumos.ToArray())}')
                           UNION ALL SELECT Cod_ins,
                                            Descr_ins,
                                            UF_aciuf AS UF,
                                            EmAcordo_aciuf
                           FROM AcordoCorporativoInsumosUF AS aciuf
                           INNER JOIN InsumosGeral ON Cod_ins = aciuf.CodIns_aciuf
                           WHERE aciuf.CodIns_aciuf IN ('{String.Join("', '", listaModeloIdentificaCodigosInsumos.ToArray())}')) dados ON dados.Cod_ins = ig.Cod_ins
                        GROUP BY ig.Cod_ins,
                                 ig.Descr_ins,
                                 UF
                        ORDER BY Cod_ins,
                                 UF,
                                 EmAcordo_aciuf")
            rs = sqlClient.LoadSqlRecordset(sql.ToString())

            Return GerarModeloIdentifica(caminho, rs)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Produces the bulk-update template from rsDados. For the selected-items template with a
    ''' non-blank base query, the columns and rows come from that query restricted to the selected
    ''' codes instead. The result is whatever ArquivoExcel.DataSetToExcel returns.
    ''' </summary>
    Public Function GerarModeloExcelAtualizaoInsumosEmLote(caminho As String, rsDados As UAUADODB.Recordset, gerarModeloComInsumosSelecionados As Boolean, consultaBaseParaRetornoDeTodasUnidades As String) As Comp.ResultadoExecucao

        Dim resultadoExecucao As New Comp.ResultadoExecucao
        Dim planilhaExcel As New ArquivoExcel()

        Dim columnIndex As Integer
        Dim ds As New DataSet
        Dim dt As DataTable
        Dim messages = New List(Of String)

        Try
            ' Replacing rsDados here makes the headers follow the base query's field list. The
            ' helper also resets _selectedItemsPosition.
            If gerarModeloComInsumosSelecionados AndAlso consultaBaseParaRetornoDeTodasUnidades.Trim() <> "" Then
                rsDados = RetornarRsDadosComTodasAsUnidades(rsDados, consultaBaseParaRetornoDeTodasUnidades)
            End If

            ' A new list replaces the old one, so any earlier Alterar marks are lost.
            ' MarcarPraAlterar calls must come after this.
            _camposDosInsumos = RetornarColunasDosInsumos()

            If rsDados.RecordCount <> 0 Then
                rsDados.MoveFirst()
            End If

            dt = New DataTable

            For i As Integer = 0 To rsDados.Fields.Count - 1
                ' Matching is by substring and takes the first hit in list order. For example, a
                ' field named X_Cod_ins would get the header Código.
                columnIndex = _camposDosInsumos.FindIndex(Function(c) rsDados.Fields(i).Name.IndexOf(c.NomeOriginal, StringComparison.OrdinalIgnoreCase) >= 0)

                If columnIndex <> -1 Then
                    dt.Columns.Add(_camposDosInsumos(columnIndex).NomeNormalizado)
                    ' Only matched columns add a comment. Unmatched columns keep their raw field
                    ' name and add nothing, so messages can be shorter than the column count.
                    messages.Add(_camposDosInsumos(columnIndex).Comentario)
                Else
                    dt.Columns.Add(rsDados.Fields(i).Name)
                End If
            Next

            ' The table gets columns but never rows. Any row data reaches the sheet only through
            ' the recordset passed below.
            ds.Tables.Add(dt)

            If rsDados.RecordCount <> 0 Then
                rsDados.MoveFirst()
            End If

            While Not rsDados.EOF
                ' Positions continue from the current count. With an empty list and 3 records this
                ' adds 1, 2, 3. If the helper above had already stored 3 positions, it adds 4, 5,
                ' 6.
                _selectedItemsPosition.Add(_selectedItemsPosition.Count + 1)
                rsDados.MoveNext()
            End While

            ' The counting loop left the cursor at EOF, and both branches below read rsDados from
            ' the start.
            If rsDados.RecordCount <> 0 Then
                rsDados.MoveFirst()
            End If

            Dim rs As UAUADODB.Recordset

            If gerarModeloComInsumosSelecionados AndAlso consultaBaseParaRetornoDeTodasUnidades.Trim() <> "" Then
                ' rsDados is already the base-query result here, and it is run through the helper
                ' again. That clears and refills _selectedItemsPosition with 1..RecordCount and
                ' returns the rebuilt recordset.
                rs = RetornarRsDadosComTodasAsUnidades(rsDados, consultaBaseParaRetornoDeTodasUnidades)
            Else
                rs = MontarFieldsRecordset(rsDados)
            End If

            ' The row recordset is sent only for the selected-items template. Otherwise Nothing
            ' goes in its place.
            resultadoExecucao = planilhaExcel.DataSetToExcel(ds, caminho, If(gerarModeloComInsumosSelecionados, rs, Nothing), messages.ToList())
        Catch ex As Exception
            Throw
        End Try

        Return resultadoExecucao
    End Function

    ''' <summary>
    ''' Wraps the caller's SQL as a derived table named Insumos and keeps rows whose Cod_ins is
    ''' among the codes in rsDados, with quotes doubled. The base query must therefore expose a
    ''' Cod_ins column.
    ''' </summary>
    Private Function RetornarRsDadosComTodasAsUnidades(rsDados As UAUADODB.Recordset, consultaBaseParaRetornoDeTodasUnidades As String) As UAUADODB.Recordset
        Dim rs As UAUADODB.Recordset
        Dim sqlClient = New DAL.SqlClientEntity
        Dim listaInsumos As New List(Of String)

        Try
            If rsDados.RecordCount <> 0 Then rsDados.MoveFirst()

            While Not rsDados.EOF
                listaInsumos.Add(CStr(rsDados.Fields("Cod_ins").Value).Replace("'", "''"))
                rsDados.MoveNext()
            End While

            rs = sqlClient.LoadSqlRecordset($"SELECT * FROM ({consultaBaseParaRetornoDeTodasUnidades}) Insumos WHERE Cod_ins IN ('{String.Join("', '", listaInsumos.ToArray())}')")

            ' When rows come back, positions become 1..RecordCount and the recordset is rebuilt
            ' through MontarFieldsRecordset. With no rows, the raw empty recordset is returned and
            ' _selectedItemsPosition keeps its old content.
            If rs.RecordCount <> 0 Then
                _selectedItemsPosition.Clear()

                For i As Double = 1 To rs.RecordCount
                    Me.AddSelectedItemPosition(i)
                Next

                rs = MontarFieldsRecordset(rs)
            End If

            Return rs
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Passes rs, a fixed field list and _selectedItemsPosition to
    ''' MetodosGerais.MontarFieldsRecordset and returns its recordset. The list omits
    ''' inativarVincUnidPadraoSubstituida, which RetornarColunasDosInsumos marks as absent from the
    ''' sheet.
    ''' </summary>
    Public Function MontarFieldsRecordset(rs As UAUADODB.Recordset) As UAUADODB.Recordset
        Dim rsClonado As UAUADODB.Recordset = New UAUADODB.RecordsetClass()
        Dim camposMontagemRecordsetCsv = "Cod_ins, Descr_ins, Preco_ins, Unid_ins, Padrao_UnIns, AtInat_UnIns, Conf_ins, Categ_ins, Tipo_ins, AtInat_ins, CodigoSubstituirComposicao, CodigoComposicao, NCM_Ins, CEST_ins, NumApi_ins, ControlaPrecoMeta_Ins, Cap_ins, CapAplic_Ins, CapEstorno_ins, CapTransacaoFin_ins, CategMovFin_ins, PorcTolEntrega_ins, PorcTotPrecoUnit_ins, PorcTotPrecoUnitReducao_ins, Controlar_ins, Crite_ins, Especi_ins, Iden_ins, Orienta_ins, Obs_ins, Verifi_ins"
        Dim camposList As List(Of String)

        Try
            ' Splitting on the comma alone keeps the leading space on every name after the first.
            ' For example, the second entry is " Descr_ins".
            camposList = camposMontagemRecordsetCsv.Split(","c).ToList()

            rsClonado = MetodosGerais.MontarFieldsRecordset(rs, camposList, _selectedItemsPosition)
        Catch ex As Exception
            Throw
        End Try

        Return rsClonado
    End Function

    ''' <summary>
    ''' NomeOriginal is the database field, NomeNormalizado the sheet header and Comentario the note
    ''' shown for that column. The import builds dictionaries keyed by NomeOriginal ignoring case,
    ''' so names must stay unique that way. It also reads sheet columns by NomeNormalizado, so
    ''' changing a header makes sheets made from earlier templates fail the column check.
    ''' </summary>
    Private Function RetornarColunasDosInsumos() As List(Of CampoInsumo)
        Dim listaCampoInsumos = New List(Of CampoInsumo)

        Try
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Cod_ins", .NomeNormalizado = "Código", .Comentario = "Código do insumo"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Descr_ins", .NomeNormalizado = "Descrição", .Comentario = "Descrição do insumo"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "preco_ins", .NomeNormalizado = "Preço", .Comentario = "Preço unitário do insumo"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Unid_ins", .NomeNormalizado = "Unidade", .Comentario = "Código da unidade"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Padrao_UnIns", .NomeNormalizado = "Unidade padrão?", .Comentario = "Unidade padrão? 0 - Não e 1 - Sim. Se não for informado valor para essa coluna, será considerado por padrão o valor ""0 - Não""."})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "AtInat_UnIns", .NomeNormalizado = "Unidade ativa?", .Comentario = "Unidade ativa? 0 - Sim e 1 - Não. Se não for informado valor para essa coluna, será considerado por padrão o valor ""0 - Sim""."})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Conf_ins", .NomeNormalizado = "Confirmado?", .Comentario = "Se está ou não confirmado: 0 - Não confirmado; 1 - Confirmado"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Categ_ins", .NomeNormalizado = "Categoria do insumo", .Comentario = "Categoria do insumo"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Tipo_ins", .NomeNormalizado = "Grupo", .Comentario = "Grupo do insumo, onde: 1 - Mão de obra; 2 - Equipamentos; 3 -Materiais; 4 - Serviços; 5 - Transporte"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "AtInat_ins", .NomeNormalizado = "Ativo?", .Comentario = "Se está ou não ativo: 0 - Ativo; 1 - Inativo"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "CodigoSubstituirComposicao", .NomeNormalizado = "CodigoSubstituirComposicao", .Comentario = "Código novo a ser substituído em todas as composições que utilizarem o código atual."})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "codigoComposicao", .NomeNormalizado = "Código composição", .Comentario = "Irá substituir o insumo na composição informada, se for para substituir em todos, deixá-la vazia."})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "NCM_Ins", .NomeNormalizado = "NCM", .Comentario = "Código do NCM"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "CEST_ins", .NomeNormalizado = "CEST", .Comentario = "Código Especificador da Substituição Tributária"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "NumApi_ins", .NomeNormalizado = "Aplicação", .Comentario = "Código da aplicação fiscal"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "ControlaPrecoMeta_Ins", .NomeNormalizado = "Controlar preço meta?", .Comentario = "Controlar preço meta, onde: 0 - Sim; 1 - Não"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Cap_ins", .NomeNormalizado = "CAP", .Comentario = "CAP principal"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "CapAplic_Ins", .NomeNormalizado = "CAP aplicação", .Comentario = "CAP aplicação"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "CapEstorno_ins", .NomeNormalizado = "CAP estorno", .Comentario = "CAP estorno"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "CapTransacaoFin_ins", .NomeNormalizado = "CAP transacao financeira", .Comentario = "CAP trans. fin."})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "CategMovFin_ins", .NomeNormalizado = "Categoria mov financ", .Comentario = "Categoria de movimentação financeira"})
            ' CampoAusenteNaPlanilha keeps this entry out of the minimum column count. The
            ' template shows it only if some recordset field contains its name.
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "inativarVincUnidPadraoSubstituida", .NomeNormalizado = "inativarVincUnidPadraoSubstituida", .Comentario = "Inativar o vínculo da unidade padrão substituída", .CampoAusenteNaPlanilha = True})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "PorcTolEntrega_ins", .NomeNormalizado = "Qtde excedida entrega(%)", .Comentario = "Percentual permitido para entregas com quantidade superior à que foi solicitada"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "PorcTotPrecoUnit_ins", .NomeNormalizado = "Preço excedido entrega(%)", .Comentario = "Percentual permitido para entregas com preços superiores ao que foi solicitado"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "PorcTotPrecoUnitReducao_ins", .NomeNormalizado = "Preço reduzido entrega(%)", .Comentario = "Percentual permitido para entregas com preços inferiores ao que foi solicitado"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Controlar_ins", .NomeNormalizado = "Controlar FVM?", .Comentario = "Controla ficha de verificação de material para o insumo"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Crite_ins", .NomeNormalizado = "Descrever critérios / Anexar documento", .Comentario = "Descrição ou documento vinculado dos critérios de verificação"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Especi_ins", .NomeNormalizado = "Especificação", .Comentario = "Especificação do SGQ"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Iden_ins", .NomeNormalizado = "Identificação / Obs. aplicada", .Comentario = "Identificação / Observação aplicada"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Orienta_ins", .NomeNormalizado = "Orientação", .Comentario = "Orientação para aplicação no SGQ"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Obs_ins", .NomeNormalizado = "Preservação / Observação", .Comentario = "Preservação / Observação"})
            listaCampoInsumos.Add(New CampoInsumo With {.NomeOriginal = "Verifi_ins", .NomeNormalizado = "Tipo documento vinculado", .Comentario = "Se o documento de critérios de verificação será descrito ou um documento vinculado"})

            Return listaCampoInsumos
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The comparison here is exact and case-sensitive, unlike the import's dictionaries, and
    ''' unknown names are ignored. For example, "Preco_ins" does not mark the entry stored as
    ''' "preco_ins".
    ''' </summary>
    Public Sub MarcarPraAlterar(fieldName As String)
        Try
            Dim index = _camposDosInsumos.FindIndex(Function(x) x.NomeOriginal = fieldName)

            If index <> -1 Then _camposDosInsumos(index).Alterar = True
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Marks persist across imports, so they must be cleared before a new set of columns is marked.
    ''' </summary>
    Public Sub LimparMarcados()
        Try
            _camposDosInsumos.ForEach(Sub(x) x.Alterar = False)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Counts the entries whose Alterar mark is set.
    ''' </summary>
    Public Function GetQtdeCamposMarcadosPraAlteracao() As Integer
        Try
            Return _camposDosInsumos.FindAll(Function(x) x.Alterar).Count
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' fieldName must match a NomeOriginal exactly. Otherwise FirstOrDefault yields Nothing, and
    ''' reading Alterar on it throws a NullReferenceException.
    ''' </summary>
    Private Function VerificarSeParaAlterar(fieldName As String) As Boolean
        Try
            Return _camposDosInsumos.FindAll(
                Function(x) x.NomeOriginal = fieldName).FirstOrDefault().Alterar
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' As with VerificarSeParaAlterar, a name with no exact match gives Nothing from Find, and
    ''' reading NomeNormalizado on it throws.
    ''' </summary>
    Private Function getNomeNormalizado(originalFieldName As String) As String
        Try
            Return _camposDosInsumos.Find(
                Function(x) x.NomeOriginal = originalFieldName).NomeNormalizado
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
