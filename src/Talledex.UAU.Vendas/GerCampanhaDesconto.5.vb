' Builds and stores an audit comment for discount-campaign edits, and reads a campaign's child
' rows and the campaign that applies to a work. RetornarComentarioCampanhaDeDesconto renders the
' previous state, an 80-dash separator, then the new state into one text.
' GravarComentarioCampanhaDeDesconto wraps that text in asterisk bands and hands it to GerAnexo
' under the key "CAMPANHADESCONTO " plus the campaign number. The readers filter by campaign
' number in one of two ways: raw SQL with the integer concatenated in, or the DAL query builder
' with parameters switched off. Methods that have a Try block rethrow the caught exception
' unchanged.
Option Strict Off
Option Explicit On

Imports UAUADODB
Imports Talledex.UAU.Comp
Imports Talledex.UAU.DAL
Imports Talledex.UAU.DAL.DynamicQuery
Imports Talledex.UAU.Repositorio
Imports System.Text
Imports System.Collections.Generic

Partial Public Class GerCampanhaDesconto

    ''' <summary>
    ''' Returns before-and-after text for one campaign. The previous state arrives as Lists and the
    ''' new state as arrays, and no parameter is reassigned despite ByRef. The two halves detect
    ''' empty values differently. Old dates count as empty when equal to DateTime.MinValue, and old
    ''' installment bounds when 0. New values count as empty only when IsColumnNull reports a null
    ''' column. So an old bound of 0 prints blank, while a new bound of 0 prints "0".
    ''' infoCampanhaAnterior and infoCampanhaNova must not be Nothing, because their fields are read
    ''' without a check.
    ''' </summary>
    Private Function RetornarComentarioCampanhaDeDesconto(ByRef infoCampanhaNova As CampanhaDescontoInfo, ByRef ListaDescontosNova As CampanhaDescontoAliquotasInfo(), ByRef ListaCampanhaObraNova As CampanhaDescontoObraInfo(), ByRef ListaCampanhaEmpresaNova As CampanhaDescontoEmpresasInfo(), ByRef ListaCampanhaDescontoParcelasNova As CampanhaDescontoParcelasInfo(), ByRef ListaCampanhaDescontoStatusCobrancaNova As CampanhaDescontoStatusCobrancaInfo(), ByRef ListaCampanhaDescontoCategoriaProdutoNova As CampanhaDescontoCategoriasDeProdutoInfo(), ByRef infoCampanhaAnterior As CampanhaDescontoInfo, ByRef ListaDescontosAnterior As List(Of CampanhaDescontoAliquotasInfo), ByRef ListaCampanhaObraAnterior As List(Of CampanhaDescontoObraInfo), ByRef ListaCampanhaEmpresaAnterior As List(Of CampanhaDescontoEmpresasInfo), ByRef ListaCampanhaDescontoParcelasAnterior As List(Of CampanhaDescontoParcelasInfo), ByRef ListaCampanhaDescontoStatusCobrancaAnterior As List(Of CampanhaDescontoStatusCobrancaInfo), ByRef ListaCampanhaDescontoCategoriaProduoAnterior As List(Of CampanhaDescontoCategoriasDeProdutoInfo)) As String

        Dim constrStringBuilderAnterior As New StringBuilder
        Dim descontoAnterior As CampanhaDescontoAliquotasInfo
        Dim obraAnterior As CampanhaDescontoObraInfo
        Dim empresaAnterior As CampanhaDescontoEmpresasInfo
        Dim parcelasAnterior As CampanhaDescontoParcelasInfo
        Dim StatusCobrancaAnterior As CampanhaDescontoStatusCobrancaInfo
        Dim CategoriaDeProdutosAnterior As CampanhaDescontoCategoriasDeProdutoInfo

        constrStringBuilderAnterior.Clear()
        ' The header uses the previous campaign's own Num_cd. Normally this matches the new one's,
        ' but nothing here checks that.
        constrStringBuilderAnterior.AppendFormat("Dados anteriores da Campanha de Desconto n° {0}:", infoCampanhaAnterior.Num_cd).AppendLine()
        ' The format literal spans several source lines, so its line breaks and leading
        ' indentation spaces end up in the output text. "Ativa" prints "Não" when AtInat_cd is 1
        ' and "Sim" for any other value. IIf evaluates both branches, which is harmless here
        ' because ToShortDateString on MinValue does not throw.
        constrStringBuilderAnterior.AppendFormat(
                            "Descrição:{0}, Por empresa:{1}, Data inicio:{2}, Data término:{3}, Ativa:{4}, Tipo de desconto:{5}, 
                                 Quantidade de parcelas sem atraso:{6}, Quantidade mínima de parcelas a receber:{7}, Valor mínimo a receber:{8},
                                 Dia início inadimplencia: {9}, Dia fim inadimplencia:{10}, Data inicio venda{11}, Data término venda:{12}",
                            infoCampanhaAnterior.Descr_cd,
                            IIf(infoCampanhaAnterior.ConfiguracaoPorEmpresa_dc = True, "Sim", "Não"),
                            IIf(infoCampanhaAnterior.DataInicio_cd = DateTime.MinValue, "", infoCampanhaAnterior.DataInicio_cd.ToShortDateString()),
                            IIf(infoCampanhaAnterior.DataTermino_cd = DateTime.MinValue, "", infoCampanhaAnterior.DataTermino_cd.ToShortDateString()),
                            IIf(infoCampanhaAnterior.AtInat_cd = 1, "Não", "Sim"),
                            infoCampanhaAnterior.TipoDesconto_cd,
                            infoCampanhaAnterior.QtdeParcelasSemAtraso_cd,
                            infoCampanhaAnterior.QtdeParcelasRec_cd,
                            infoCampanhaAnterior.ValMinimoRecebimento_cd,
                            infoCampanhaAnterior.InadimplenciaInicial_cd,
                            infoCampanhaAnterior.InadimplenciaFinal_cd,
                            IIf(infoCampanhaAnterior.DataInicioVenda_cd = DateTime.MinValue, "", infoCampanhaAnterior.DataInicioVenda_cd.ToShortDateString()),
                            IIf(infoCampanhaAnterior.DataTerminoVenda_cd = DateTime.MinValue, "", infoCampanhaAnterior.DataTerminoVenda_cd.ToShortDateString())
                            ).AppendLine()


        ' A Nothing list and an empty list both produce no "Descontos:" section. Unlike the
        ' sections below, this one adds no trailing blank line.
        If Not ListaDescontosAnterior Is Nothing Then
            If ListaDescontosAnterior.Count > 0 Then
                constrStringBuilderAnterior.Append("Descontos:").AppendLine()
                For Each descontoAnterior In ListaDescontosAnterior
                    ' Each discount band gets its own line. A ParcelaInicial_cda or
                    ' ParcelaFinal_cda of 0 is shown as empty. IIf returns Object, so the nonzero
                    ' integer is formatted as-is.
                    constrStringBuilderAnterior.AppendFormat("Tipo:{0}, Porcentagem:{1}%, Tipo de desconto:{2}, Habite-se:{3}, Tipo de obra:{4}, Parcela de:{5}, Parcela até:{6}",
                                        descontoAnterior.Tipo_cda,
                                        descontoAnterior.PorcDesconto_cda,
                                        descontoAnterior.TipoDesconto_cda,
                                        IIf(descontoAnterior.AteHabiteSe_cda = True, "Sim", "Não"),
                                        descontoAnterior.TipoObra_cda,
                                        IIf(descontoAnterior.ParcelaInicial_cda = 0, "", descontoAnterior.ParcelaInicial_cda),
                                        IIf(descontoAnterior.ParcelaFinal_cda = 0, "", descontoAnterior.ParcelaFinal_cda)
                                    ).AppendLine()
                Next
            End If
        End If
        ' Works are written on a single line, each entry followed by "|". For example, two works
        ' give "Empresa:1, Obra:A|Empresa:1, Obra:B|".
        If Not ListaCampanhaObraAnterior Is Nothing Then
            If ListaCampanhaObraAnterior.Count > 0 Then
                constrStringBuilderAnterior.Append("Obras:").AppendLine()
                For Each obraAnterior In ListaCampanhaObraAnterior
                    constrStringBuilderAnterior.AppendFormat("Empresa:{0}, Obra:{1}",
                                        obraAnterior.Empresa_cdo,
                                        obraAnterior.Obra_cdo
                                    )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            ' This line break is added whenever the list is not Nothing, even if it is empty. An
            ' empty list therefore yields a blank line with no header.
            constrStringBuilderAnterior.AppendLine()
        End If
        ' Same layout as the works section: pipe-terminated entries on one line, and a line break
        ' even when the list is empty.
        If Not ListaCampanhaEmpresaAnterior Is Nothing Then
            If ListaCampanhaEmpresaAnterior.Count > 0 Then
                constrStringBuilderAnterior.Append("Empresas:").AppendLine()
                For Each empresaAnterior In ListaCampanhaEmpresaAnterior
                    constrStringBuilderAnterior.AppendFormat("Empresa:{0}",
                                        empresaAnterior.Empresa_cde
                                    )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If
        ' Only the installment type code TipoPar_cdp is written, followed by a pipe.
        If Not ListaCampanhaDescontoParcelasAnterior Is Nothing Then
            If ListaCampanhaDescontoParcelasAnterior.Count > 0 Then
                constrStringBuilderAnterior.Append("Parcelas:").AppendLine()
                For Each parcelasAnterior In ListaCampanhaDescontoParcelasAnterior
                    constrStringBuilderAnterior.AppendFormat("{0}",
                                        parcelasAnterior.TipoPar_cdp
                                    )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If
        ' Writes the collection status codes (CodigoStc_cds) as a pipe-terminated list.
        ' Descriptions are not loaded here.
        If Not ListaCampanhaDescontoStatusCobrancaAnterior Is Nothing Then
            If ListaCampanhaDescontoStatusCobrancaAnterior.Count > 0 Then
                constrStringBuilderAnterior.Append("Status cobrança:").AppendLine()
                For Each StatusCobrancaAnterior In ListaCampanhaDescontoStatusCobrancaAnterior
                    constrStringBuilderAnterior.AppendFormat("{0}",
                                        StatusCobrancaAnterior.CodigoStc_cds
                                    )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If
        ' Writes the product category codes (CodigoCdp_cdc) as a pipe-terminated list, in the same
        ' layout.
        If Not ListaCampanhaDescontoCategoriaProduoAnterior Is Nothing Then
            If ListaCampanhaDescontoCategoriaProduoAnterior.Count > 0 Then
                constrStringBuilderAnterior.Append("Categorias de produto:").AppendLine()
                For Each CategoriaDeProdutosAnterior In ListaCampanhaDescontoCategoriaProduoAnterior
                    constrStringBuilderAnterior.AppendFormat("{0}",
                                        CategoriaDeProdutosAnterior.CodigoCdp_cdc
                                    )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If
        ' Append(Char, Integer) writes 80 dashes. This divides the previous state from the new
        ' state in the stored comment.
        constrStringBuilderAnterior.Append("-", 80).AppendLine()

        ' These start empty, so a null date column in the new campaign prints as a blank rather
        ' than as DateTime.MinValue.
        Dim dataInicio As String = ""
        Dim dataTermino As String = ""
        Dim dataInicioVenda As String = ""
        Dim dataTerminoVenda As String = ""

        ' The new campaign's dates are tested with IsColumnNull before being read. A date is
        ' formatted with ToShortDateString only when the column holds a value.
        If Not infoCampanhaNova.IsColumnNull(infoCampanhaNova.ColumnNames.DataInicio_cd) Then
            dataInicio = infoCampanhaNova.DataInicio_cd.ToShortDateString
        End If
        If Not infoCampanhaNova.IsColumnNull(infoCampanhaNova.ColumnNames.DataTermino_cd) Then
            dataTermino = infoCampanhaNova.DataTermino_cd.ToShortDateString
        End If
        If Not infoCampanhaNova.IsColumnNull(infoCampanhaNova.ColumnNames.DataInicioVenda_cd) Then
            dataInicioVenda = infoCampanhaNova.DataInicioVenda_cd.ToShortDateString
        End If
        If Not infoCampanhaNova.IsColumnNull(infoCampanhaNova.ColumnNames.DataTerminoVenda_cd) Then
            dataTerminoVenda = infoCampanhaNova.DataTerminoVenda_cd.ToShortDateString
        End If

        ' From here on, the same builder receives the new state, using the same labels and order
        ' as the previous state so the two halves line up.
        constrStringBuilderAnterior.AppendFormat("Dados novos da Campanha de Desconto n° {0}:", infoCampanhaNova.Num_cd).AppendLine()
        ' Same multi-line format as the previous state, so the same embedded line breaks and
        ' spaces appear. The dates come from the null-checked strings above.
        constrStringBuilderAnterior.AppendFormat(
                            "Descrição:{0}, Por empresa:{1}, Data inicio:{2}, Data término:{3}, Ativa:{4}, Tipo de desconto:{5}, 
                                 Quantidade de parcelas sem atraso:{6}, Quantidade mínima de parcelas a receber:{7}, Valor mínimo a receber:{8},
                                 Dia início inadimplencia: {9}, Dia fim inadimplencia:{10}, Data inicio venda{11}, Data término venda:{12}",
                            infoCampanhaNova.Descr_cd,
                            IIf(infoCampanhaNova.ConfiguracaoPorEmpresa_dc = True, "Sim", "Não"),
                            dataInicio,
                            dataTermino,
                            IIf(infoCampanhaNova.AtInat_cd = 1, "Não", "Sim"),
                            infoCampanhaNova.TipoDesconto_cd,
                            infoCampanhaNova.QtdeParcelasSemAtraso_cd,
                            infoCampanhaNova.QtdeParcelasRec_cd,
                            infoCampanhaNova.ValMinimoRecebimento_cd,
                            infoCampanhaNova.InadimplenciaInicial_cd,
                            infoCampanhaNova.InadimplenciaFinal_cd,
                            dataInicioVenda,
                            dataTerminoVenda
                            ).AppendLine()

        ' The arrays get the same Nothing and empty guards as the previous lists. The discounts
        ' section again adds no trailing line break.
        If Not ListaDescontosNova Is Nothing Then
            If ListaDescontosNova.Count > 0 Then
                constrStringBuilderAnterior.Append("Descontos:").AppendLine()
                For Each desconto In ListaDescontosNova
                    Dim ParcelaInicial As String = ""
                    Dim ParcelaFinal As String = ""

                    ' Installment bounds are blank only when the column is null. A stored 0 is
                    ' printed as "0".
                    If Not desconto.IsColumnNull(desconto.ColumnNames.ParcelaInicial_cda) Then
                        ParcelaInicial = desconto.ParcelaInicial_cda.ToString
                    End If
                    If Not desconto.IsColumnNull(desconto.ColumnNames.ParcelaFinal_cda) Then
                        ParcelaFinal = desconto.ParcelaFinal_cda.ToString
                    End If

                    constrStringBuilderAnterior.AppendFormat("Tipo:{0}, Porcentagem:{1}%, Tipo de desconto:{2}, Habite-se:{3}, Tipo de obra:{4}, Parcela de:{5}, Parcela até:{6}",
                                            desconto.Tipo_cda,
                                            desconto.PorcDesconto_cda,
                                            desconto.TipoDesconto_cda,
                                            IIf(desconto.AteHabiteSe_cda = True, "Sim", "Não"),
                                            desconto.TipoObra_cda,
                                            ParcelaInicial,
                                            ParcelaFinal
                                        ).AppendLine()
                Next
            End If
        End If

        ' Works are pipe-terminated on one line. The line break is added whenever the array is not
        ' Nothing.
        If Not ListaCampanhaObraNova Is Nothing Then
            If ListaCampanhaObraNova.Count > 0 Then
                constrStringBuilderAnterior.Append("Obras:").AppendLine()
                For Each obra In ListaCampanhaObraNova
                    constrStringBuilderAnterior.AppendFormat("Empresa:{0}, Obra:{1}",
                                            obra.Empresa_cdo,
                                            obra.Obra_cdo
                                        )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If

        ' Companies use the same pipe-terminated layout as the previous state.
        If Not ListaCampanhaEmpresaNova Is Nothing Then
            If ListaCampanhaEmpresaNova.Count > 0 Then
                constrStringBuilderAnterior.Append("Empresas:").AppendLine()
                For Each empresa In ListaCampanhaEmpresaNova
                    constrStringBuilderAnterior.AppendFormat("Empresa:{0}",
                                            empresa.Empresa_cde
                                        )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If

        ' Installment types use the same pipe-terminated layout as the previous state.
        If Not ListaCampanhaDescontoParcelasNova Is Nothing Then
            If ListaCampanhaDescontoParcelasNova.Count > 0 Then
                constrStringBuilderAnterior.Append("Parcelas:").AppendLine()
                For Each parcelas In ListaCampanhaDescontoParcelasNova
                    constrStringBuilderAnterior.AppendFormat("{0}",
                                            parcelas.TipoPar_cdp
                                        )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If

        ' Collection status codes use the same pipe-terminated layout as the previous state.
        If Not ListaCampanhaDescontoStatusCobrancaNova Is Nothing Then
            If ListaCampanhaDescontoStatusCobrancaNova.Count > 0 Then
                constrStringBuilderAnterior.Append("Status cobrança:").AppendLine()
                For Each StatusCobranca In ListaCampanhaDescontoStatusCobrancaNova
                    constrStringBuilderAnterior.AppendFormat("{0}",
                                            StatusCobranca.CodigoStc_cds
                                        )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If

        ' Product category codes use the same pipe-terminated layout as the previous state.
        If Not ListaCampanhaDescontoCategoriaProdutoNova Is Nothing Then
            If ListaCampanhaDescontoCategoriaProdutoNova.Count > 0 Then
                constrStringBuilderAnterior.Append("Categorias de produto:").AppendLine()
                For Each CategoriasDeProduto In ListaCampanhaDescontoCategoriaProdutoNova
                    constrStringBuilderAnterior.AppendFormat("{0}",
                                            CategoriasDeProduto.CodigoCdp_cdc
                                        )
                    constrStringBuilderAnterior.Append("|")
                Next
            End If
            constrStringBuilderAnterior.AppendLine()
        End If

        ' The result normally ends with a line break, so the closing asterisk band added by
        ' GravarComentarioCampanhaDeDesconto starts on its own line.
        Return constrStringBuilderAnterior.ToString

    End Function

    ''' <summary>
    ''' Saves the comment text produced by RetornarComentarioCampanhaDeDesconto as a campaign
    ''' comment stamped with the current local time (Now) and the given login and company.
    ''' Comentario must not be Nothing, because its ToString call would throw.
    ''' </summary>
    Private Sub GravarComentarioCampanhaDeDesconto(ByVal usrLogin As String, ByVal codigoCampanha As Integer, ByVal Empresa As Int16, ByVal Comentario As String)

        Dim Texto As String = String.Empty
        Dim NumeroCampanha As String = String.Empty
        Dim GerAnexoComp As New GerAnexo

        Try

            ' This string is the key the comment is stored under. Campaign 12, for example, gives
            ' "CAMPANHADESCONTO 12".
            NumeroCampanha = "CAMPANHADESCONTO " & codigoCampanha
            ' The opening band ends with vbCrLf, but the closing band gets no line break of its
            ' own. It relies on Comentario ending with one.
            Texto = "******************************************************************************" & vbCrLf
            Texto = Texto & Comentario.ToString
            Texto = Texto + "******************************************************************************"

            ' The comment type is fixed to CampanhaDesconto. Any failure inside InserirComentario
            ' propagates to the caller through the rethrow below.
            GerAnexoComp.InserirComentario(GerAnexo.TipoComentario.CampanhaDesconto, NumeroCampanha, Texto, Now, usrLogin, Empresa, Nothing, 1, Nothing)


        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Returns the installment type codes linked to one campaign, upper-cased. The list is empty
    ''' when the campaign has no rows.
    ''' </summary>
    Public Function RetornarTiposDeParcelasDaCampanhaDeDesconto(ByVal NumeroDaCampanhaDeDesconto As Integer) As List(Of String)
        Dim sql As New StringBuilder
        Dim rst As Recordset
        Dim campanhaDescontoParcelas As New CampanhaDescontoParcelas
        Dim listaTiposParcelas As New List(Of String)
        Try
            sql.Clear()
            sql.AppendLine("SELECT TipoPar_cdp ")
            sql.AppendLine("FROM CampanhaDescontoParcelas ")
            ' The campaign number is an Integer, so the concatenated WHERE value can only be
            ' digits and an optional minus sign.
            sql.AppendLine("WHERE NumCd_cdp = " & NumeroDaCampanhaDeDesconto)
            rst = campanhaDescontoParcelas.LoadSqlRecordset(sql.ToString)
            While Not rst.EOF
                ' Each value is upper-cased regardless of how it is stored, so callers see one
                ' consistent case. A DB null would arrive as DBNull, whose ToString is an empty
                ' string.
                listaTiposParcelas.Add(rst.Fields("TipoPar_cdp").Value.ToString.ToUpper)
                rst.MoveNext()
            End While
        Catch ex As Exception
            Throw
        End Try
        Return listaTiposParcelas
    End Function

    ''' <summary>
    ''' Loads the campaign's collection-status rows together with each status description
    ''' (Desc_stc). The loaded DAL object is returned, not a list.
    ''' </summary>
    Public Function ConsultarStatusCobrancaPorCampanhaDesconto(ByVal numeroCampanhaDesconto As Integer) As CampanhaDescontoStatusCobranca
        Try
            Dim objLista As New CampanhaDescontoStatusCobranca
            objLista.Query.AddResultExpression("Desc_stc")
            ' Because this is an INNER join on CodigoStc_cds = Codigo_stc, any campaign row whose
            ' code has no matching StatusCobranca row is left out of the result.
            objLista.Joins.Add("StatusCobranca", DAL.JoinParameter.enumJoinType.INNER)
            objLista.Joins("StatusCobranca").CodigoStc_cds.JoinColumn = "Codigo_stc"
            objLista.Where.NumCd_cds.Value = numeroCampanhaDesconto
            ' With UseParameter set to False, the campaign number goes into the SQL as a literal.
            ' Load("AND") joins the WHERE conditions with AND; only one is set here.
            objLista.Where.NumCd_cds.UseParameter = False
            objLista.Query.Load("AND")

            Return objLista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the campaign's product-category rows with each category description (Desc_cger). Rows
    ''' are matched through an INNER join, so codes with no matching CategoriasDeProduto row drop
    ''' out.
    ''' </summary>
    Public Function ConsultarCategoriaProdutoPorCampanhaDesconto(ByVal numeroCampanhaDesconto As Integer) As CampanhaDescontoCategoriasDeProduto
        Try
            Dim objLista As New CampanhaDescontoCategoriasDeProduto
            objLista.Query.AddResultExpression("Desc_cger")
            objLista.Joins.Add("CategoriasDeProduto", DAL.JoinParameter.enumJoinType.INNER)
            objLista.Joins("CategoriasDeProduto").CodigoCdp_cdc.JoinColumn = "Codigo_cger"
            objLista.Where.NumCd_cdc.Value = numeroCampanhaDesconto
            ' The campaign number is embedded as a literal, as in
            ' ConsultarStatusCobrancaPorCampanhaDesconto.
            objLista.Where.NumCd_cdc.UseParameter = False
            objLista.Query.Load("AND")

            Return objLista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every column of the campaign's collection-status rows as info objects. This is the
    ''' shape the "Anterior" lists of RetornarComentarioCampanhaDeDesconto take. The list is empty
    ''' when there are no rows.
    ''' </summary>
    Public Function BuscarCampanhaDescontoStatusCobrancaInfo(codigoCampanha As Integer) As List(Of CampanhaDescontoStatusCobrancaInfo)
        Try
            Dim constrStringBuilder As New StringBuilder
            Dim campanhaDescontoStatusCobranca As New CampanhaDescontoStatusCobranca
            Dim lista As New List(Of CampanhaDescontoStatusCobrancaInfo)

            constrStringBuilder.Clear()
            constrStringBuilder.AppendLine("SELECT * ")
            constrStringBuilder.AppendLine("FROM CampanhaDescontoStatusCobranca ")
            constrStringBuilder.AppendLine("WHERE NumCd_cds = " & codigoCampanha & "")
            campanhaDescontoStatusCobranca.LoadSqlRecordset(constrStringBuilder.ToString)

            ' ToList maps the recordset just loaded into the entity. AddRange copies those items
            ' into a fresh List for the caller.
            lista.AddRange(campanhaDescontoStatusCobranca.ToList(Of CampanhaDescontoStatusCobrancaInfo)())

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns every column of the campaign's product-category rows as info objects, in the same
    ''' way as BuscarCampanhaDescontoStatusCobrancaInfo.
    ''' </summary>
    Public Function BuscarCampanhaDescontoCategoriaProdutoInfo(codigoCampanha As Integer) As List(Of CampanhaDescontoCategoriasDeProdutoInfo)
        Try
            Dim constrStringBuilder As New StringBuilder
            Dim campanhaDescontoCategoriasDeProduto As New CampanhaDescontoCategoriasDeProduto
            Dim lista As New List(Of CampanhaDescontoCategoriasDeProdutoInfo)

            constrStringBuilder.Clear()
            constrStringBuilder.AppendLine("SELECT * ")
            constrStringBuilder.AppendLine("FROM CampanhaDescontoCategoriasDeProduto ")
            constrStringBuilder.AppendLine("WHERE NumCd_cdc = " & codigoCampanha & "")
            campanhaDescontoCategoriasDeProduto.LoadSqlRecordset(constrStringBuilder.ToString)

            ' The rows loaded into the entity are mapped and copied into the returned list.
            lista.AddRange(campanhaDescontoCategoriasDeProduto.ToList(Of CampanhaDescontoCategoriasDeProdutoInfo)())

            Return lista
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Chooses the campaign for a company and work. A campaign tied to the work (looked up with
    ''' dataCalculo) takes precedence. Otherwise the method falls back to the company-level lookup.
    ''' </summary>
    Public Function RetornaCampanhasVigentes(ByVal empresa As Int16, ByVal obra As String, ByVal dataCalculo As DateTime) As CampanhaDesconto
        Try
            Dim campanhaDesconto As CampanhaDesconto = CampanhaVinculadaAObra(empresa, obra, dataCalculo)
            ' DefaultView is cast to RecordsetClass, and a non-EOF position means at least one
            ' work-linked row was loaded. In that case the work lookup wins.
            If (Not CType(campanhaDesconto.DefaultView, RecordsetClass).EOF) Then
                Return campanhaDesconto
            End If
            ' Only empresa is passed to the fallback. obra and dataCalculo play no part in it.
            Return CampanhaPorEmpresa(empresa)
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
