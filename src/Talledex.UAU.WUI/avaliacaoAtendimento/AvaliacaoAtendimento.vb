' Builds the HTML body of a service-evaluation message for one service record by filling a
' rich-text template with the record's data and then appending HTML summaries of its steps and
' four rating links. PreencherAvaliacaoAtendimento is the entry point. It replaces placeholders in
' the RTF template, converts the result to HTML, and then substitutes HTML-only placeholders using
' the other Preenche methods. Each of those methods runs its own pending-item query through the
' record's link and walks the recordset with EOF/MoveNext. RetornaPrimeiroNome and TextoParaHtml
' are helpers shared by all the builders.
Imports Talledex.UAU.WUI.RtfEditor
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports System.Text
Imports System.Web.HttpServerUtility

Namespace avaliacaoAtendimento
    <ComClass()> Public Class AvaliacaoAtendimento


        ''' <summary>
        ''' Returns the finished HTML, or an empty string when the record, the evaluation
        ''' configuration or the converted HTML is empty. diasUtilizados is printed as given and is
        ''' not computed here.
        ''' </summary>
        Public Function PreencherAvaliacaoAtendimento(ByVal numAtend As Integer, ByVal diasUtilizados As Integer) As String
            Dim rsAtendimento As New Atendimento
            Dim rsTemp As New CategoriasDeComentario
            Dim gerAtendimento As New GerAtendimento
            Dim rsConfigAvaliacaoAtendimento As New ConfigAvaliacaoAtendimento
            Dim gerPessoas As New GerPessoas
            Dim gerSeguranca As New GerSeguranca
            Dim gerConf As New GerConfiguracoesUAU
            Dim gerVendas As New GerVenda
            Dim rsVendas As New Vendas
            Dim myRTFEditorAPI As New RTFEditorAPI
            Dim strIndexEmail As Integer
            Dim strPrimeiroEmail As String
            Dim sbBuf As New StringBuilder

            Try

                Dim codEmp As String
                Dim strEmpresaEncriptada As String
                Dim strRespostaHtml As String = ""

                rsAtendimento = gerAtendimento.ConsultarDadosAtendimento(numAtend)

                'verifica se retornou algo
                If rsAtendimento.RowCount > 0 Then
                    rsConfigAvaliacaoAtendimento = gerAtendimento.ConsultarConfigAvaliacaoAtendimento()

                    If rsConfigAvaliacaoAtendimento.RowCount > 0 Then

                        ' Placeholder replacement runs on the RTF text held by the editor. All
                        ' ReplaceALL calls must happen before the HTML property is read below, or
                        ' the tokens reach the output unchanged.
                        myRTFEditorAPI.RTFText = rsConfigAvaliacaoAtendimento.Mensagem_caa.ToString

                        myRTFEditorAPI.ReplaceALL("$#Atendimento#$", rsAtendimento.Num_atd.ToString, False)
                        myRTFEditorAPI.ReplaceALL("$#Quem_Cadastrou#$", rsAtendimento.UsrCad_atd.ToString, False)
                        ' Login fields are shown both raw and as the first name resolved through
                        ' RetornaPrimeiroNome, which falls back to the login itself when no person
                        ' matches.
                        myRTFEditorAPI.ReplaceALL("$#Nome_quem_cadastrou#$", RetornaPrimeiroNome(rsAtendimento.UsrCad_atd.ToString), False)
                        ' Only status 1 maps to "1 - Encerrado"; every other value, including an
                        ' open status, prints "2 - Cancelado".
                        myRTFEditorAPI.ReplaceALL("$#Status#$", IIf(rsAtendimento.Status_atd = 1, "1 - Encerrado", "2 - Cancelado"), False)
                        myRTFEditorAPI.ReplaceALL("$#Responsavel#$", rsAtendimento.UsrRespon_atd.ToString, False)
                        myRTFEditorAPI.ReplaceALL("$#Nome_responsavel#$", RetornaPrimeiroNome(rsAtendimento.UsrRespon_atd.ToString), False)
                        myRTFEditorAPI.ReplaceALL("$#Data_cadastro#$", Format(rsAtendimento.DataCad_atd, "dd/MM/yyyy HH:mm"), False)
                        myRTFEditorAPI.ReplaceALL("$#Data_prevista#$", Format(rsAtendimento.DataPrevista_atd, "dd/MM/yyyy"), False)
                        myRTFEditorAPI.ReplaceALL("$#Data_termino#$", Format(rsAtendimento.DataFim_atd, "dd/MM/yyyy HH:mm"), False)
                        myRTFEditorAPI.ReplaceALL("$#Dias_utilizados#$", diasUtilizados, False)
                        myRTFEditorAPI.ReplaceALL("$#Descricao#$", rsAtendimento.Descr_atd.ToString, False)
                        myRTFEditorAPI.ReplaceALL("$#Obs_cancelamento#$", rsAtendimento.ObsCancel_atd, False)

                        ' A null category blanks the token. When the category lookup returns no
                        ' rows, the token is left untouched in the text.
                        If rsAtendimento.IsColumnNull("CodCateg_atd") Then
                            myRTFEditorAPI.ReplaceALL("$#Categoria#$", "", False)
                        Else
                            ' Retorna a categoria desse atendimento
                            rsTemp = gerAtendimento.ConsultarCategoriaComentarioPorChave(rsAtendimento.CodCateg_atd)
                            If rsTemp.RowCount > 0 Then
                                myRTFEditorAPI.ReplaceALL("$#Categoria#$", rsAtendimento.CodCateg_atd + " - " + rsTemp.Desc_cger.ToString, False)
                            End If
                        End If

                        ' Company and site are blanked together because both depend on
                        ' Empresa_atd. Their descriptions come from joined columns (Desc_emp,
                        ' Descr_obr) read through DefaultView.Fields.
                        If rsAtendimento.IsColumnNull("Empresa_atd") Then
                            myRTFEditorAPI.ReplaceALL("$#Empresa#$", "", False)
                            myRTFEditorAPI.ReplaceALL("$#Obra#$", "", False)
                        Else
                            myRTFEditorAPI.ReplaceALL("$#Empresa#$", String.Concat(rsAtendimento.Empresa_atd, " - ", rsAtendimento.DefaultView.Fields("Desc_emp").Value), False)
                            myRTFEditorAPI.ReplaceALL("$#Obra#$", String.Concat(rsAtendimento.Obra_atd, " - ", rsAtendimento.DefaultView.Fields("Descr_obr").Value), False)

                        End If

                        If rsAtendimento.IsColumnNull("ProdUnid_atd") Then
                            myRTFEditorAPI.ReplaceALL("$#Produto#$", "", False)
                        Else
                            myRTFEditorAPI.ReplaceALL("$#Produto#$", rsAtendimento.s_ProdUnid_atd & " - " & rsAtendimento.DefaultView.Fields("Descricao_psc").Value, False)
                        End If

                        ' Only the first address of a semicolon-separated list is used. For
                        ' "a@x;b@y", the ';' is found at position 4, the index steps back to 3,
                        ' and Mid(…,1,3) yields "a@x". A list without ';' is kept whole.
                        strPrimeiroEmail = rsAtendimento.DefaultView.Fields("Email_pes").Value.ToString

                        For strIndexEmail = 1 To Len(strPrimeiroEmail)
                            If Mid(strPrimeiroEmail, strIndexEmail, 1) = ";" Then
                                strIndexEmail = strIndexEmail - 1
                                strPrimeiroEmail = Mid(strPrimeiroEmail, 1, strIndexEmail)
                                Exit For
                            End If
                        Next

                        ' The address is URL-encoded for the query string and then HTML-encoded
                        ' because it is placed inside an href attribute.
                        strPrimeiroEmail = Web.HttpUtility.HtmlEncode(Web.HttpUtility.UrlEncode(strPrimeiroEmail))

                        ' "-1" is passed as the third argument for the configuration lookup. The
                        ' same code is used raw in the logo path and encrypted in the links.
                        codEmp = gerConf.ConsultarConfigGerais("ConfGeral", "WCodigoEmpresaTalledex", "-1")

                        ' The local HtmlEncode method URL-encodes, so the encrypted company code
                        ' is escaped for the query string.
                        strEmpresaEncriptada = HtmlEncode(gerSeguranca.Encriptar(codEmp))

                        ' Emits four links that differ only in colour, label and Resposta: 0
                        ' ÓTIMO, 1 BOM, 2 REGULAR, 3 RUIM. Company, action, record number and
                        ' recipient are identical in each.
                        With sbBuf
                            .Append("<span style='color: rgb(68, 114, 196);'><a href='http://portal.example/PortalUAU_Site/AbrePortal.aspx?Empresa=" & strEmpresaEncriptada & "&amp;Acao=AVALIACAOATENDIMENTO&amp;NumAtend=" & numAtend & "&amp;EmailDest=" & strPrimeiroEmail & "&amp;Resposta=0' style='color: rgb(68, 114, 196)'>&Oacute;TIMO</a>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;</span>")
                            .Append("<span style='color: rgb(112, 173, 71);'><a href='http://portal.example/PortalUAU_Site/AbrePortal.aspx?Empresa=" & strEmpresaEncriptada & "&amp;Acao=AVALIACAOATENDIMENTO&amp;NumAtend=" & numAtend & "&amp;EmailDest=" & strPrimeiroEmail & "&amp;Resposta=1' style='color: rgb(112, 173, 71)'>BOM</a>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;</span>")
                            .Append("<span style='color: rgb(191, 144, 0);'><a href='http://portal.example/PortalUAU_Site/AbrePortal.aspx?Empresa=" & strEmpresaEncriptada & "&amp;Acao=AVALIACAOATENDIMENTO&amp;NumAtend=" & numAtend & "&amp;EmailDest=" & strPrimeiroEmail & "&amp;Resposta=2' style='color: rgb(191, 144, 0);'>REGULAR</a>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;</span>")
                            .Append("<span style='color: red;'><a href='http://portal.example/PortalUAU_Site/AbrePortal.aspx?Empresa=" & strEmpresaEncriptada & "&amp;Acao=AVALIACAOATENDIMENTO&amp;NumAtend=" & numAtend & "&amp;EmailDest=" & strPrimeiroEmail & "&amp;Resposta=3' style='color: red'>RUIM</a></span><span style='color: rgb(31, 73, 125);'><o:p></o:p></span></b></p>")
                        End With

                        ' These tokens are replaced after the RTF-to-HTML conversion so the
                        ' inserted markup goes into the output as HTML instead of passing through
                        ' the RTF editor.
                        strRespostaHtml = myRTFEditorAPI.HTML

                        If Len(strRespostaHtml) > 0 Then
                            strRespostaHtml = strRespostaHtml.Replace("$#Observacoes_cliente_etapas#$", PreencheObservacoesClienteEtapas(numAtend))
                            strRespostaHtml = strRespostaHtml.Replace("$#Resumo_atendimento_etapas#$", PreencheResumoAtendimentoEtapas(numAtend))
                            strRespostaHtml = strRespostaHtml.Replace("$#Resumo_atendimento#$", PreencheResumoAtendimento(numAtend))
                            strRespostaHtml = strRespostaHtml.Replace("$#Link_Avaliacao#$", sbBuf.ToString)
                            strRespostaHtml = strRespostaHtml.Replace("$#Logo_empresa#$", "<img src=http://portal.example/PortalUAU_Site/Empresas/" & codEmp & "/LOGO.JPG >")
                        End If

                    End If

                End If

                ' Assigned outside the If blocks so every early-exit path still returns the
                ' initial empty string.
                PreencherAvaliacaoAtendimento = strRespostaHtml

            Catch ex As System.Exception
                ' Rethrows with the original stack; no logging or recovery happens here.
                Throw
            End Try

        End Function


        ''' <summary>
        ''' Builds a header block (number, status, creation date, type, subject, escaped
        ''' description) followed by the full step listing from PreencheResumoAtendimentoEtapas.
        ''' Because it includes that listing, a template holding both summary tokens shows the steps
        ''' twice.
        ''' </summary>
        Public Function PreencheResumoAtendimento(ByVal intAtendimento As Integer) As String

            Dim gerAtendimento As New GerAtendimento
            Dim gerPessoas As New GerPessoas
            Dim gerProspect As New GerProspect
            Dim rs As New UAUADODB.Recordset

            Try

                rs = gerAtendimento.BuscarResumoAtendimentoAvaliacao(intAtendimento)

                ' Choose is 1-based, so status is offset by one: 0 gives " Aberto", 3 gives " A
                ' retornar". The numeric code is printed before the word, as in "2 Cancelado".
                PreencheResumoAtendimento = "<br><b>Atendimento: </b>" & rs.Fields("Num_atd").Value & vbTab & "</font> <b>Status: </b>" & rs.Fields("Status_atd").Value & Choose(rs.Fields("Status_atd").Value + 1, " Aberto", " Encerrado", " Cancelado", " A retornar") & vbTab & "<b>Data cadastro: </b>" & Format(rs.Fields("DataCad_atd").Value, "dd/MM/yyyy HH:mm:ss") & "<br>" _
                            & "<b>Tipo do atendimento: </b>" & gerAtendimento.RetornaDescricaoTipoAtend(rs.Fields("Tipo_atd").Value.ToString) & vbTab _
                            & "<b>Assunto: </b>" & rs.Fields("CodCateg_atd").Value & " " & rs.Fields("Desc_cger").Value _
                            & "<br><br><b>Descrição </b>" & TextoParaHtml(rs.Fields("Descr_atd").Value) & "<br><br>"


                PreencheResumoAtendimento = PreencheResumoAtendimento & "<b>Etapas do atendimento</b><br>"

                PreencheResumoAtendimento = PreencheResumoAtendimento & "<hr>" & PreencheResumoAtendimentoEtapas(intAtendimento)

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Resolves a login to the first word of the person's name. If no person is found, the
        ''' login is returned unchanged.
        ''' </summary>
        Public Function RetornaPrimeiroNome(ByVal login As String) As String


            Dim gerPessoas As New GerPessoas

            Dim rsPessoa As Pessoas

            rsPessoa = gerPessoas.ConsultarPessoasPorLoginUsuario(login)

            If rsPessoa.RowCount = 0 Then
                RetornaPrimeiroNome = login
                Exit Function
            End If

            Dim stNome As String
            Dim alP As Long


            stNome = rsPessoa.Nome_pes
            alP = InStr(stNome, " ")
            If alP > 0 Then
                ' Left keeps the separating space, so "AAA BBB" gives InStr = 4 and returns "AAA "
                ' with a trailing space. A name without spaces is trimmed instead.
                RetornaPrimeiroNome = Left(stNome, alP)
            Else
                RetornaPrimeiroNome = Trim(stNome)
            End If

        End Function

        ''' <summary>
        ''' Concatenates the escaped client notes of the pending items linked to the record. Only
        ''' rows with VisivelUAUweb_pwfp = 1 are included, each followed by two line breaks, and an
        ''' empty result yields "".
        ''' </summary>
        Public Function PreencheObservacoesClienteEtapas(ByVal intAtendimento As Integer) As String


            Dim gerAtendimento As New GerAtendimento
            Dim gerPendencia As New GerPendencia

            Dim rs As New UAUADODB.Recordset
            Dim rs1 As New UAUADODB.Recordset


            Try

                ' The record is first translated to its link key by ObterVinculoAtendimento; the
                ' remaining arguments are passed as Nothing, Date.MinValue and 0.
                rs = gerPendencia.ConsultarPendencias(gerAtendimento.ObterVinculoAtendimento(intAtendimento), Nothing, Date.MinValue, 0)

                Dim TextASPFinal As String = ""

                Do While Not rs.EOF

                    If rs.Fields("VisivelUAUweb_pwfp").Value = 1 Then
                        TextASPFinal = TextASPFinal + (TextoParaHtml(rs.Fields("ObsCliente_pwfp").Value) & " <br><br>")
                    End If

                    rs.MoveNext()
                Loop

                PreencheObservacoesClienteEtapas = TextASPFinal

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Lists every pending item of the record regardless of the visibility flag. For each item
        ''' it shows the responsible person's first name, status, creation and completion dates, and
        ''' description, followed by any observations posted on it.
        ''' </summary>
        Public Function PreencheResumoAtendimentoEtapas(ByVal intAtendimento As Integer) As String

            Dim gerAtendimento As New GerAtendimento
            Dim gerPessoas As New GerPessoas
            Dim gerUsuarios As New GerUsuarios
            Dim gerPendencia As New GerPendencia

            Dim rs As New UAUADODB.Recordset
            Dim rs1 As New UAUADODB.Recordset

            Dim blnTituloObs As Boolean = True

            Try

                ' The pending-items recordset drives the outer loop, and each row triggers a
                ' separate observation query keyed by number, creation time and responsible
                ' person.
                rs = gerPendencia.ConsultarPendencias(gerAtendimento.ObterVinculoAtendimento(intAtendimento), Nothing, Date.MinValue, 0)

                Dim strAssunto As String = ""

                Do While Not rs.EOF

                    strAssunto = strAssunto + (
                                "<br><b>Responsável: </b>" & RetornaPrimeiroNome(rs.Fields("QuemR_pen").Value) & vbTab &
                                "<b>Status:</b> " & rs.Fields("Status_pen").Value & Choose(rs.Fields("Status_pen").Value + 1, " Pendente", " Resolvido", " Suspensa", " Cancelado") & vbTab &
                                "<b>Criação: </b>" & Format(rs.Fields("QdoL_pen").Value, "dd/MM/yyyy HH:mm:ss") & vbTab & vbTab &
                                "<b>Conclusão: </b>" & Format(rs.Fields("QdoR_pen").Value, "dd/MM/yyyy HH:mm:ss") & vbTab & vbTab & "<br>" &
                                "<b>Descrição: </b>" & TextoParaHtml(rs.Fields("ObsCliente_pwfp").Value) & vbTab & vbTab & "<br>")

                    rs1 = gerPendencia.ConsultarPendenciaObservacao(rs.Fields("Num_pen").Value, rs.Fields("QdoL_pen").Value, rs.Fields("QuemR_pen").Value, True).DefaultView

                    Do While Not rs1.EOF
                        ' The observations heading is written only before the first observation of
                        ' an item. The flag is reset after each item, so the heading repeats per
                        ' item that has observations and is omitted for items without any.
                        If blnTituloObs Then
                            strAssunto = strAssunto + "<br><br><b>Observações Lançadas: </b><br>"
                            blnTituloObs = False
                        End If
                        strAssunto = strAssunto + (
                                    "<b>Lançamento: </b>" & Format(rs1.Fields("DataCad_pdo").Value, "dd/MM/yyyy HH:mm:ss") & vbTab &
                                    "<b>Quem: </b>" & RetornaPrimeiroNome(rs1.Fields("UsrCad_pdo").Value) & vbTab &
                                    "<br><b>Observação: </b><br>" & TextoParaHtml(rs1.Fields("Obs_pdo").Value) & " <br>")
                        rs1.MoveNext()
                    Loop

                    blnTituloObs = True

                    ' Moving before the EOF check means the rule is placed only between items,
                    ' never after the last one.
                    rs.MoveNext()

                    If Not rs.EOF Then
                        strAssunto = strAssunto + "<br><hr>"
                    End If

                Loop

                ' A trailing break is added even when there are no items, so an empty listing
                ' returns "<br>".
                strAssunto = strAssunto + "<br>"

                PreencheResumoAtendimentoEtapas = strAssunto

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Produces a detailed block per visible pending item, including dates, step number,
        ''' decision and e-mail flags, company and category description, plus one observation. The
        ''' whole block is framed by horizontal rules.
        ''' </summary>
        Public Function PreencheResumoPendencia(ByVal intAtendimento As Integer) As String

            Dim gerAtendimento As New GerAtendimento
            Dim gerPendencia As New GerPendencia
            Dim gerCategoria As New GerCategorias

            Dim rs As New UAUADODB.Recordset

            Dim strMensagem As String = ""
            Dim strObs As String = ""

            Try

                rs = gerPendencia.ConsultarPendencias(gerAtendimento.ObterVinculoAtendimento(intAtendimento), Nothing, Date.MinValue, 0)

                ' The ADO Filter hides non-visible rows, so the EOF/MoveNext loop sees only items
                ' flagged 1.
                rs.Filter = "VisivelUAUweb_pwfp = 1"

                Do While Not rs.EOF

                    strObs = ""

                    ' The observation query runs once to test for rows and again to read Obs_pdo,
                    ' so only the observation the recordset is positioned on is shown. Without
                    ' rows, strObs stays empty.
                    If gerPendencia.ConsultarPendenciaObservacao(rs.Fields("Num_pen").Value, rs.Fields("QdoL_pen").Value, rs.Fields("QuemR_pen").Value, True).RowCount > 0 Then
                        strObs = gerPendencia.ConsultarPendenciaObservacao(rs.Fields("Num_pen").Value, rs.Fields("QdoL_pen").Value, rs.Fields("QuemR_pen").Value, True).Obs_pdo
                    End If

                    strMensagem = strMensagem + "<hr><br>"

                    ' Yes/No flags use Choose with a +1 offset (0 Não, 1 Sim). A company value of
                    ' 0 prints as blank, and the category description needs a lookup per row.
                    strMensagem = strMensagem + (
                        "<b>Quem lançou:</b> <font color=blue> " & rs.Fields("QuemL_pen").Value & vbTab &
                        "</font> <b>Número da pendência:</b> <font color=blue> " & rs.Fields("Num_pen").Value & vbTab & vbTab &
                        "</font> <b>Quando lançou:</b> <font color=blue> " & Format(rs.Fields("QdoL_pen").Value, "dd/MM/yyyy HH:mm:ss") & "</font> <br>" &
                        "<b>Responsável:</b> <font color=blue> " & rs.Fields("QuemR_pen").Value & vbTab &
                        "</font> <b>Data aviso:</b> <font color=blue> " & Format(rs.Fields("DtAviso_pen").Value, "dd/MM/yyyy") & vbTab & vbTab &
                        "</font> <b>Hora aviso:</b> <font color=blue> " & Format(rs.Fields("HrAviso_pen").Value, "HH:mm:ss") & "</font> <br>" &
                        "<b>Data prevista:</b> <font color=blue> " & Format(rs.Fields("DtPrev_pen").Value, "dd/MM/yyyy") & vbTab & vbTab &
                        "</font> <b>Quando retorno:</b> <font color=blue> " & Format(rs.Fields("QdoR_pen").Value, "dd/MM/yyyy") & "</font> <br>" &
                        "<b>N. passo:</b> <font color=blue> " & rs.Fields("NumPasso_pwfp").Value & vbTab & vbTab &
                        "</font> <b>Data ativação:</b> <font color=blue> " & Format(rs.Fields("DataAtivacao_pen").Value, "dd/MM/yyyy") & "</font> <br>" &
                        "<b>Status:</b> <font color=blue> " & rs.Fields("Status_pen").Value & Choose(rs.Fields("Status_pen").Value + 1, " Pendente", " Resolvido", " Suspensa", " Cancelado") & vbTab &
                        "</font><b>Tomada de decisão:</b> <font color=blue> " & rs.Fields("Decisao_pwfp").Value & Choose(rs.Fields("Decisao_pwfp").Value + 1, " Não", " Sim") & "</font> <br>" &
                        "<b>Enviar e-mail:</b> <font color=blue> " & rs.Fields("ComEmail_pen").Value & Choose(rs.Fields("ComEmail_pen").Value + 1, " Não", " Sim") & vbTab &
                        "</font><b>Empresa:</b><font color=blue> " & IIf(rs.Fields("Empresa_pen").Value <> 0, rs.Fields("Empresa_pen").Value, "") & "</font> <br>" &
                        "<b>Código categoria:</b> <font color=blue> " & rs.Fields("CodCateg_pen").Value & " " & gerCategoria.ConsultarCategoriaDeComentarioPorChave(rs.Fields("CodCateg_pen").Value).Desc_cger & "</font> <br>" &
                        "" &
                        "<br>" &
                        "<b>Descrição:</b>" & "<br>" &
                        "<font color=blue>" & TextoParaHtml(rs.Fields("ObsCliente_pwfp").Value) & "</font> <br>" &
                        "<b>Observação:</b>" & "<br>" &
                        "<font color=blue>" & TextoParaHtml(strObs) & "</font> <br>")

                    rs.MoveNext()

                Loop

                strMensagem = strMensagem + "<br><hr>"

                PreencheResumoPendencia = strMensagem

            Catch ex As System.Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Despite its name, returns the URL-encoded form of the value; it is used for query-string
        ''' parameters.
        ''' </summary>
        Public Function HtmlEncode(valor As String) As String
            Return Web.HttpUtility.UrlEncode(valor)
        End Function

        ''' <summary>
        ''' Null-tolerant HTML escaping for database values: Nothing and DBNull become "", and
        ''' anything else is converted with ToString and HTML-encoded.
        ''' </summary>
        Private Function TextoParaHtml(ByVal valor As Object) As String
            If valor Is Nothing OrElse IsDBNull(valor) Then
                Return ""
            End If
            Return Web.HttpUtility.HtmlEncode(valor.ToString())
        End Function


    End Class

End Namespace
