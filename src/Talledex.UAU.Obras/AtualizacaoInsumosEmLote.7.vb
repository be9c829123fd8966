' Maps an edited InsumosGeralModelo onto the general item record and the SGQ record, and rewrites
' item references inside compositions. Each mapping walks the model's properties by reflection and
' keeps only those that have an original column name and are flagged by Alterar. It then splits
' them by whether the column appears in colunasInsumosSGQ. Changed fields are detected with
' AlterouCampo, recorded in camposAlteradosTupla, and described in a text block that goes into the
' class-level mensagemGeral buffer. The substitution routines execute UPDATEs on CompInsGeral at
' once, while the price and unit routine only queues its UPDATE on a supplied ComandosSQLNoQuery.
Imports System.Collections.Generic
Imports System.Text
Imports System.Web
Imports Talledex.UAU.CalculoParcelas
Imports Talledex.UAU.CalculoParcelas.Services.Interfaces
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Dal.Interfaces
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Fiscal
Imports Talledex.UAU.Helpers
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Reports.Services
Imports Newtonsoft.Json
Imports UAUADODB

Partial Public Class AtualizacaoInsumosEmLote

    ''' <summary>
    ''' Builds a new InsumosGeralInfo from the model without comparing or logging anything. Every
    ''' property that has a mapped column and is flagged by Alterar is written, SGQ columns
    ''' included.
    ''' </summary>
    Private Function RetornarInfoInsumosGeral(insumosGeralModelo As InsumosGeralModelo) As InsumosGeralInfo

        Dim infoInsumosGeral As New InsumosGeralInfo
        Dim colunaOriginal As String = String.Empty
        Dim valorCampo As Object

        Try
            Dim listaProps As New List(Of System.Reflection.PropertyInfo)
            listaProps = insumosGeralModelo.GetType().GetProperties().ToList()

            For Each prop In listaProps
                colunaOriginal = insumosGeralModelo.GetOriginalFieldName(prop.Name)

                ' An empty mapped name marks a property with no column, so it is skipped and never
                ' reaches the record.
                If colunaOriginal = "" Then Continue For

                If insumosGeralModelo.Alterar(prop.Name) = False Then Continue For

                valorCampo = prop.GetValue(insumosGeralModelo, Nothing)

                ' A Nothing value marks the column null instead of storing an empty value.
                If IsNothing(valorCampo) Then
                    infoInsumosGeral.SetColumnNull(colunaOriginal)
                Else
                    infoInsumosGeral.SetValueColumn(colunaOriginal, valorCampo)
                End If
            Next

            Return infoInsumosGeral

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Applies the model onto an existing record for non-SGQ columns only, and logs the
    ''' differences. Each qualifying column is written whether or not it changed. Only changed
    ''' columns add a tuple (Cod_ins, property name, old, new) to camposAlteradosTupla and a block
    ''' to the message. Example: a stored price of 10 and a model price of 12 give 'Valor anterior:
    ''' 10' and 'Valor atual: 12', and cont becomes 1.
    ''' </summary>
    Private Function RetornarInfoInsumosGeral(insumosGeralModelo As InsumosGeralModelo, infoInsumosGeral As InsumosGeralInfo) As InsumosGeralInfo

        Dim colunaOriginal As String = String.Empty
        Dim valorCampo As Object
        Dim mensagem As StringBuilder = New StringBuilder

        Dim valorAnterior As String
        Dim valorNovo As String
        Dim cont As Integer

        Try
            Dim listaProps As New List(Of System.Reflection.PropertyInfo)
            listaProps = insumosGeralModelo.GetType().GetProperties().ToList()

            For Each prop In listaProps
                colunaOriginal = insumosGeralModelo.GetOriginalFieldName(prop.Name)

                If colunaOriginal = "" Then Continue For

                If insumosGeralModelo.Alterar(prop.Name) = False Then Continue For

                valorCampo = prop.GetValue(insumosGeralModelo, Nothing)

                ' SGQ membership is a case-insensitive substring test against the text of
                ' colunasInsumosSGQ. Matching columns are left to RetornarInfoInsumosSGQ.
                If Not colunasInsumosSGQ.ToString.ToUpper.Contains(colunaOriginal.ToUpper) Then
                    ' The comparison runs before the value is overwritten below, so the old value
                    ' is still available for the log and the tuple.
                    If AlterouCampo(infoInsumosGeral.GetValueColumn(colunaOriginal), valorCampo) Then
                        ' A null column is logged as an empty string rather than its raw stored
                        ' value.
                        valorAnterior = If(infoInsumosGeral.IsColumnNull(colunaOriginal), "", infoInsumosGeral.GetValueColumn(colunaOriginal))
                        valorNovo = If(IsNothing(valorCampo), "", valorCampo)

                        mensagem.AppendLine(String.Format("Campo alterado: {0}", insumosGeralModelo.GetNomeCampoTela(prop.Name)))
                        mensagem.AppendLine(String.Format("Valor anterior: {0}", valorAnterior))
                        mensagem.AppendLine(String.Format("Valor atual: {0}", valorNovo))
                        mensagem.AppendLine("")

                        camposAlteradosTupla.Add((infoInsumosGeral.Cod_ins, prop.Name, valorAnterior, valorNovo))

                        cont = cont + 1
                    End If

                    If IsNothing(valorCampo) Then
                        infoInsumosGeral.SetColumnNull(colunaOriginal)
                    Else
                        infoInsumosGeral.SetValueColumn(colunaOriginal, valorCampo)
                    End If
                End If
            Next

            If mensagem.ToString.Trim <> "" Then
                ' If there is exactly one change and its block mentions 'Quem alterou' in any
                ' case, the record is still updated, but alterado is not set and no log entry is
                ' added. Any other non-empty set of changes does both.
                If cont <> 1 OrElse Not mensagem.ToString.ToUpper.Contains("Quem alterou".ToUpper) Then
                    insumosGeralModelo.alterado = True
                    AdicionarMensagemParaLogEventosAlteracoesInsumos(infoInsumosGeral.Cod_ins, infoInsumosGeral.Descr_ins, mensagem.ToString)
                End If
            End If
            Return infoInsumosGeral

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Mirrors the previous overload for the SGQ record. Only columns found in colunasInsumosSGQ
    ''' are compared, written and logged, and they are keyed by CodInsumo_ins. The description in
    ''' the log header comes from the model, not from this record.
    ''' </summary>
    Private Function RetornarInfoInsumosSGQ(insumosGeralModelo As InsumosGeralModelo, infoInsumosSGQ As insumossgqInfo) As insumossgqInfo

        Dim colunaOriginal As String = String.Empty
        Dim valorCampo As Object
        Dim mensagem As StringBuilder = New StringBuilder

        Dim valorAnterior As String
        Dim valorNovo As String
        Dim cont As Integer

        Try
            Dim listaProps As New List(Of System.Reflection.PropertyInfo)
            listaProps = insumosGeralModelo.GetType().GetProperties().ToList()

            For Each prop In listaProps
                colunaOriginal = insumosGeralModelo.GetOriginalFieldName(prop.Name)

                If colunaOriginal = "" Then Continue For

                If insumosGeralModelo.Alterar(prop.Name) = False Then Continue For

                valorCampo = prop.GetValue(insumosGeralModelo, Nothing)

                If colunasInsumosSGQ.ToString.ToUpper.Contains(colunaOriginal.ToUpper) Then
                    If AlterouCampo(infoInsumosSGQ.GetValueColumn(colunaOriginal), valorCampo) Then
                        valorAnterior = If(infoInsumosSGQ.IsColumnNull(colunaOriginal), "", infoInsumosSGQ.GetValueColumn(colunaOriginal))
                        valorNovo = If(IsNothing(valorCampo), "", valorCampo)

                        mensagem.AppendLine(String.Format("Campo alterado: {0}", insumosGeralModelo.GetNomeCampoTela(prop.Name)))
                        mensagem.AppendLine(String.Format("Valor anterior: {0}", valorAnterior))
                        mensagem.AppendLine(String.Format("Valor atual: {0}", valorNovo))
                        mensagem.AppendLine("")

                        camposAlteradosTupla.Add((infoInsumosSGQ.CodInsumo_ins, prop.Name, valorAnterior, valorNovo))

                        cont = cont + 1
                    End If

                    If IsNothing(valorCampo) Then
                        infoInsumosSGQ.SetColumnNull(colunaOriginal)
                    Else
                        infoInsumosSGQ.SetValueColumn(colunaOriginal, valorCampo)
                    End If
                End If
            Next

            If mensagem.ToString.Trim <> "" Then
                ' Same single-change 'Quem alterou' exception as in the general record mapping.
                If cont <> 1 OrElse Not mensagem.ToString.ToUpper.Contains("Quem alterou".ToUpper) Then
                    insumosGeralModelo.alterado = True
                    AdicionarMensagemParaLogEventosAlteracoesInsumos(infoInsumosSGQ.CodInsumo_ins, insumosGeralModelo.descricao, mensagem.ToString)
                End If
            End If

            Return infoInsumosSGQ

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Reports a change when exactly one side is Nothing, or when both trimmed string forms differ.
    ''' So '10 ' against '10' is no change, while Nothing against '' is a change. Two Nothing values
    ''' are never a change.
    ''' </summary>
    Private Function AlterouCampo(valorAnterior As Object, valorNovo As Object) As Boolean
        Try

            If IsNothing(valorAnterior) And IsNothing(valorNovo) Then
                Return False
            ElseIf IsNothing(valorAnterior) And Not IsNothing(valorNovo) Then
                Return True
            ElseIf Not IsNothing(valorAnterior) And IsNothing(valorNovo) Then
                Return True
            Else
                Return Not valorAnterior.ToString.Trim.Equals(valorNovo.ToString.Trim)
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Appends a header line with code and description, a blank line and the change block to
    ''' mensagemGeral. Once the buffer exceeds 100000 characters it is closed with LOG_BREAK, copied
    ''' as one entry into mensagemLogEventos and cleared. Smaller buffers stay in mensagemGeral.
    ''' </summary>
    Private Sub AdicionarMensagemParaLogEventosAlteracoesInsumos(codigo As String, descricao As String, mensagem As String)
        Try
            mensagemGeral.AppendLine(String.Format("Insumo: {0} - {1}", codigo, descricao))
            mensagemGeral.AppendLine("")
            mensagemGeral.AppendLine(mensagem)

            If mensagemGeral.Length > 100000 Then
                mensagemGeral.Append(LOG_BREAK)
                mensagemLogEventos.AppendLine(mensagemGeral.ToString)
                mensagemGeral.Clear()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Replaces the model's item with each target item in CompInsGeral. It copies the new item's
    ''' price, currency, quote date, purchase and payment attributes, and its default unit. An empty
    ''' codigoComposicao applies the swap to every composition containing the old item; otherwise
    ''' only that composition is touched.
    ''' </summary>
    Private Sub SubstituirInsumoNasComposicoesEspecificas(insumosGeralModelo As InsumosGeralModelo)

        Dim sqlClientEntity As New SqlClientEntity
        Dim linhasExecutadas As Integer = 0
        Dim sql As String = String.Empty

        Try
            'Atualiza o insumo na tabela CompInsGeral
            If insumosGeralModelo.codigo.Trim = "" OrElse insumosGeralModelo.composicoesSubstituir.Count = 0 Then Exit Sub

            For Each composicao In insumosGeralModelo.composicoesSubstituir

                linhasExecutadas = 0
                ' OUTER APPLY fetches the new item's row plus its default unit, taken from
                ' UnidInsumoGeral with Padrao_UnIns = 1 and falling back to Unid_ins. NOT EXISTS
                ' skips compositions that already contain the new item, so a composition never
                ' ends up listing it twice. Single quotes are doubled because the codes are
                ' embedded as string literals.
                sql = String.Format("UPDATE CompInsGeral
                            SET CompInsGeral.Ins_cins = InsumoNovo.Cod_ins,
	                            CompInsGeral.Preco_cins = InsumoNovo.preco_ins,
	                            CompInsGeral.Moeda_cins = InsumoNovo.moeda_ins,
	                            CompInsGeral.DtCot_cins = InsumoNovo.dtcot_ins,
	                            CompInsGeral.Tvenc_cins = InsumoNovo.Tvenc_ins,
	                            CompInsGeral.Compra_cins = InsumoNovo.Compra_ins,
	                            CompInsGeral.Antec_cins = InsumoNovo.Antec_ins,
	                            CompInsGeral.Util_cins = InsumoNovo.Util_ins,
	                            CompInsGeral.NCompra_cins = InsumoNovo.NCompra_ins,
	                            CompInsGeral.Est_cins = InsumoNovo.Est_ins,
	                            CompInsGeral.TPagto_cins = InsumoNovo.TPagto_ins,
	                            CompInsGeral.categ_cins = InsumoNovo.Categ_ins,
	                            CompInsGeral.G1G2_cins = InsumoNovo.G1G2_ins,
	                            CompInsGeral.Cap_cins = InsumoNovo.Cap_ins,
	                            CompInsGeral.Mao_cins = InsumoNovo.Mao_ins,
	                            CompInsGeral.Encargo_cins = InsumoNovo.Encargo_ins,
	                            CompInsGeral.TCompra_cins = InsumoNovo.Tcompra_ins,
	                            CompInsGeral.NTVenc_cins = InsumoNovo.NTVenc_ins,
	                            CompInsGeral.Tipo_cins = InsumoNovo.Tipo_ins,
	                            CompInsGeral.Unid_cins = InsumoNovo.unidade
                            FROM CompInsGeral AS cig
                            OUTER APPLY (SELECT ig.*, ISNULL(uig.CodUn_UnIns, ig.Unid_ins) unidade 
			                             FROM InsumosGeral AS ig
			                             LEFT JOIN UnidInsumoGeral AS uig 
			                             ON uig.CodIns_UnIns = ig.Cod_ins
			                             AND uig.Padrao_UnIns = 1
                                         WHERE ig.Cod_ins = '{0}') InsumoNovo
                            WHERE cig.Ins_cins = '{1}'
                            AND NOT EXISTS (SELECT NULL
                                            FROM CompInsGeral AS cig2
                                            WHERE cig2.Comp_cins = cig.Comp_cins
				                            AND cig2.Ins_cins = InsumoNovo.Cod_ins)",
                                           Replace(composicao.codigoInsumo, "'", "''"), Replace(insumosGeralModelo.codigo, "'", "''"))
                ' A non-blank composition code narrows the update to that single composition.
                If composicao.codigoComposicao.Trim <> "" Then
                    sql = sql & String.Format(" AND cig.Comp_cins = '{0}' ", Replace(composicao.codigoComposicao, "'", "''"))
                End If

                sqlClientEntity.ExecuteSql(sql, Nothing, CommandTypeEnum.adCmdText, linhasExecutadas)

                ' Any non-zero affected row count converts to True. When no row changed, for
                ' example because every matching composition already holds the new item, no
                ' message is written and alterado keeps its value.
                If linhasExecutadas Then
                    insumosGeralModelo.alterado = True
                    If composicao.codigoComposicao.Trim = "" Then
                        mensagemGeral.AppendLine(String.Format("O insumo {0} foi substituído pelo insumo {1} em todas as composições nas quais esse primeiro fazia parte{2}",
                                                                insumosGeralModelo.codigo, composicao.codigoInsumo, Environment.NewLine))
                    Else
                        mensagemGeral.AppendLine(String.Format("O insumo {0} foi substituído pelo insumo {1} na composição {2}{3}",
                                                               insumosGeralModelo.codigo, composicao.codigoInsumo, composicao.codigoComposicao, Environment.NewLine))
                    End If
                End If
            Next

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Public entry point for a global swap. It wraps the old code in a model with one substitution
    ''' whose empty composition code means all compositions, runs that substitution, then calls
    ''' InserirEventos with the current user.
    ''' </summary>
    Public Sub SubstituirInsumoNasComposicoes(insumoAnterior As String, insumoNovo As String, usuarioAtual As String)

        Try
            Dim insumoSubstituir As New Comp.InsumosGeralModelo
            insumoSubstituir.codigo = insumoAnterior
            insumoSubstituir.composicoesSubstituir = {
                                New Comp.ComposicaoSubstituir With {
                                    .codigoInsumo = insumoNovo,
                                    .codigoComposicao = ""
                                            }
                                        }.ToList

            SubstituirInsumoNasComposicoesEspecificas(insumoSubstituir)

            InserirEventos(usuarioAtual)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Builds one UPDATE covering every CompInsGeral line that uses the item. It sets the unit, the
    ''' price, or both, depending on the flags; with neither flag nothing is queued. The command is
    ''' only added to cmdSQL, so it runs when the caller executes that batch.
    ''' </summary>
    Private Sub AtualizarPrecoEUnidadeDosInsumosVinculadosEmComposicoes(info As InsumosGeralInfo,
                                                                        alterouUnidade As Boolean,
                                                                        alterouPreco As Boolean,
                                                                        cmdSQL As ComandosSQLNoQuery)
        Dim Sql As String
        Dim SqlUpdt As String = ""

        If alterouUnidade Then
            ' The unit comes from the item's default-unit lookup rather than from info, and
            ' becomes SQL NULL when that lookup has no Unid_ins.
            Dim unidadePadrao As InsumosGeral = gerInsumosGeral.ConsultarInsumosGeralUnidadePadraoPorChaves(info.Cod_ins)
            SqlUpdt = SqlUpdt & "Unid_cins = " &
                                   If(unidadePadrao.IsColumnNull(InsumosGeral.ColumnNames.Unid_ins),
                                   "NULL",
                                   "'" & unidadePadrao.Unid_ins.Replace("'", "''") & "'")

        End If

        If alterouPreco Then
            ' The comma separator is added only when a unit assignment is already present.
            If SqlUpdt <> "" Then SqlUpdt = SqlUpdt & ", "

            ' Invariant culture always writes the decimal separator as a dot, so a price of 12.5
            ' appears as 12.5 in the SQL text whatever the current culture. A comma there would
            ' split the value inside the SET list.
            SqlUpdt = SqlUpdt & "Preco_cins = " &
                                   If(info.IsColumnNull(info.ColumnNames.Preco_ins),
                                   "NULL",
                                   Convert.ToString(info.Preco_ins, Global.System.Globalization.CultureInfo.InvariantCulture))

        End If

        If SqlUpdt <> "" Then
            Sql = "UPDATE CompinsGeral SET " & SqlUpdt & " WHERE Ins_cins = '" &
                                        info.Cod_ins.Replace("'", "''") & "'"

            cmdSQL.AdicionarComando(Sql)

        End If
    End Sub
End Class
