' Loads a module's version news into a shared DataTable and shows it on one of three forms, and
' the class is exposed to COM. An entry call to one of the MostrarNovidadesModulo overloads fills
' InfoPesquisaNovidades. ConsultarECarregarDadosDasNovidades reads those settings, queries
' GerAtualizacaoAutomatica and copies the rows into DTNovidades. MostrarTElaNovidades then opens
' the form chosen by TelaNovidade and passes it this instance. FiltrarNovidades and
' FiltrarNovidadesPorTela set the RowFilter and Sort of the table's DefaultView; QtdeNovidades
' counts that view and MontarHTML renders it, so the filter must be set before either is read.
Imports Talledex.UAU.Comp.AtualizacaoAutomatica
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports System.Windows.Forms
Imports Talledex.UAU.Comp
Imports System.Data.OleDb
Imports DevExpress.XtraEditors
Imports System.Text
Imports System.Net
Imports System.Runtime.InteropServices
Imports Talledex.UAU.WUI.Eventos

Namespace NovidadesVersao

    ''' <summary>
    ''' ComClass exposes the public members to COM callers; the ComVisible attributes below mark the
    ''' COM entry points explicitly.
    ''' </summary>
    <ComClass()>
    Public Class ViewNovidadeVersao
        Implements IDisposable

        ''' <summary>
        ''' Maximum number of description characters MontarHTML keeps before appending "...": a
        ''' 200-character description is cut to 140 characters plus "...".
        ''' </summary>
        Private Const qtdeFixaCaracteres As Long = 140

        'Inicio os objetos necessarios para a pagina de Novidades
        Private cSessao As New [Session]
        ''' <summary>
        ''' Opened and stored as the session's default connection only when the constructor finds
        ''' that connection missing or closed.
        ''' </summary>
        Private Conexao As New UAUADODB.Connection
        ''' <summary>
        ''' Holds the loaded news rows, and its DefaultView carries the current filter and sort.
        ''' Each load that finds nothing or fails replaces it with a new empty DataTable, which also
        ''' discards any filter set on the old view.
        ''' </summary>
        Friend DTNovidades As New DataTable

        ''' <summary>
        ''' Chooses which form MostrarTElaNovidades opens, and for principal and simplificada also
        ''' which query loads the data; valtevo has no branch in the query selection.
        ''' </summary>
        Public Enum EnTelaNovidade
            principal = 0
            simplificada = 1
            valtevo = 2
        End Enum

        Private _InfoPesquisaNovidades As New InfoTela
        Property InfoPesquisaNovidades As InfoTela
            Get
                Return _InfoPesquisaNovidades
            End Get
            Set(value As InfoTela)
                _InfoPesquisaNovidades = value
            End Set
        End Property

        Private _TelaNovidade As EnTelaNovidade
        Property TelaNovidade As EnTelaNovidade
            Get
                Return _TelaNovidade
            End Get
            Set(value As EnTelaNovidade)
                _TelaNovidade = value
            End Set
        End Property

        Private _top As Integer
        Public Property FormTop As Integer
            Get
                Return _top
            End Get
            Set(value As Integer)
                _top = value
            End Set
        End Property

        Private _qtdeNovidades As Integer
        ''' <summary>
        ''' Counts the DefaultView rows, so the result follows the current RowFilter rather than the
        ''' total number of loaded rows.
        ''' </summary>
        Public ReadOnly Property QtdeNovidades As Integer
            Get
                If DTNovidades IsNot Nothing Then
                    Return DTNovidades.DefaultView.Count
                End If
                Return 0
            End Get
        End Property


        Private _usuario As String
        Public Property Usuario As String
            Get
                Return _usuario
            End Get
            Set(value As String)
                _usuario = value
            End Set
        End Property

        Private _EventosAcoesValue As New WUIEventos
        Public ReadOnly Property EventosAcoesValue As WUIEventos
            Get
                Return _EventosAcoesValue
            End Get
        End Property

        '<----------------------------------------------
        'FOI INSERIDO POIS VAI SER UTILIZADO NO CONTROLE DO MODUlO, NO WEBTELA UAUCONTROL.
        '---------------------------------------------->

        Private _formNovidadaPersonAberto As Boolean
        ''' <summary>
        ''' When True, MostrarNovidadePersonalizada returns at once instead of opening another
        ''' personalized form.
        ''' </summary>
        Public Property FormNovidadaPersonAberto As Boolean
            Get
                Return _formNovidadaPersonAberto
            End Get
            Set(value As Boolean)
                _formNovidadaPersonAberto = value
            End Set
        End Property


        Sub New()
            ' A connection is opened only if the session has none or its connection is closed, so
            ' an existing open connection is reused.
            If IsNothing(cSessao.DefaultConnection) OrElse cSessao.DefaultConnection.State = UAUADODB.ObjectStateEnum.adStateClosed Then
                UAUADODBUtil.OPENSqlConnection(Conexao, True, False)
                cSessao.DefaultConnection = Conexao
            End If
        End Sub

        ''' <summary>
        ''' Full entry point: it stores the search settings, loads the data and then shows the form.
        ''' When MostrarTelaVazia is False and nothing was loaded, it disposes the instance and
        ''' returns without showing anything.
        ''' </summary>
        <ComVisible(True)>
        Public Sub MostrarNovidadesModulo(NomedoModulo As String, NumeroDoModuloNOSistemaSuporteNET As Short, NumeroVersaoAtualModulo As String, BuscarTodasNovidadesDaVersaoPrincipal As Boolean, BuscarApenasNovidadesCriticas As Boolean, MostrarTelaVazia As Boolean)

            Try
                InfoPesquisaNovidades.MostrandoApenasNovidadesCriticas = BuscarApenasNovidadesCriticas
                InfoPesquisaNovidades.NomeModulo = NomedoModulo
                InfoPesquisaNovidades.VersaoAtualModulo = NumeroVersaoAtualModulo
                InfoPesquisaNovidades.NumeroModulo = NumeroDoModuloNOSistemaSuporteNET
                InfoPesquisaNovidades.BuscarTodasNovidadesDaVersaoPrincipal = BuscarTodasNovidadesDaVersaoPrincipal
                ' Must run after the assignments above, because the load reads VersaoAtualModulo,
                ' NumeroModulo and MostrandoApenasNovidadesCriticas from InfoPesquisaNovidades.
                ConsultarECarregarDadosDasNovidades(BuscarTodasNovidadesDaVersaoPrincipal)

                If MostrarTelaVazia = False Then
                    ' Rows.Count counts every loaded row and ignores any view filter. A failed
                    ' load also ends here, since it leaves an empty table.
                    If DTNovidades Is Nothing OrElse DTNovidades.Rows.Count = 0 Then
                        Dispose()
                        Exit Sub
                    End If
                End If

                MostrarTElaNovidades(_TelaNovidade)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Mostra a tela de novidades. 
        ''' Necessita que os objetos InfoPesquisaNovidades e DTNovidades estejam preenchidos
        ''' </summary>
        Public Sub MostrarNovidadesModulo()

            Try
                MostrarTElaNovidades(_TelaNovidade)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Sets only the screen name, version, module and user, and loads no data. Usuario and Tela
        ''' are the values the simplificada query reads when the form triggers a load.
        ''' </summary>
        Public Sub MostrarNovidadesModulo(tela As String, usuario As String, NumeroDoModuloNOSistemaSuporteNET As Short, NumeroVersaoAtualModulo As String)

            Try
                InfoPesquisaNovidades.Tela = tela
                InfoPesquisaNovidades.VersaoAtualModulo = NumeroVersaoAtualModulo
                InfoPesquisaNovidades.NumeroModulo = NumeroDoModuloNOSistemaSuporteNET
                Me.Usuario = usuario

                MostrarTElaNovidades(_TelaNovidade)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Filtrar novidade principal
        ''' </summary>
        ''' <param name="NumeroVersao"></param>
        ''' <param name="Conteudo"></param>
        ''' <param name="MostrarApenasCriticas"></param>
        Public Sub FiltrarNovidades(NumeroVersao As String, Conteudo As String, MostrarApenasCriticas As Boolean)
            Dim filtro = ""

            ' principal gets a composed version, text and critical filter. simplificada filters by
            ' form code unless Tela is blank or equals NomeMDI, compared case-insensitively.
            ' valtevo keeps an empty filter, so every loaded row is shown.
            Select Case TelaNovidade
                Case EnTelaNovidade.principal
                    filtro = RetornarFiltroNovidadePrincipal(NumeroVersao, Conteudo, MostrarApenasCriticas)
                Case EnTelaNovidade.simplificada
                    ' And does not short-circuit, so Tela and NomeMDI are both evaluated and must
                    ' not be Nothing.
                    If InfoPesquisaNovidades.Tela.Trim() <> "" And (InfoPesquisaNovidades.Tela.ToUpper <> InfoPesquisaNovidades.NomeMDI.ToUpper) Then
                        filtro = String.Format("CodFrm_NvV = '{0}'", InfoPesquisaNovidades.Tela)
                    End If
            End Select

            Try
                ' Filter and sort are applied to the shared DefaultView, which QtdeNovidades and
                ' MontarHTML read afterwards.
                DTNovidades.DefaultView.RowFilter = filtro
                DTNovidades.DefaultView.Sort = "Versao_NvV DESC"
            Catch
                'catch that doesn not do anything
            End Try
        End Sub
        ''' <summary>
        ''' Retorna filtro para pesquisa na tela principal
        ''' </summary>
        ''' <param name="NumeroVersao"></param>
        ''' <param name="Conteudo"></param>
        ''' <param name="MostrarApenasCriticas"></param>
        Private Function RetornarFiltroNovidadePrincipal(NumeroVersao As String, Conteudo As String, MostrarApenasCriticas As Boolean)
            Try
                Dim filtro1 As String
                Dim filtro2 As String
                Dim filtro As String

                ' An empty or missing version adds no version condition.
                If IsNothing(NumeroVersao) OrElse NumeroVersao.Length <= 0 Then
                    filtro1 = ""
                Else
                    filtro1 = "Versao_NvV = '" & NumeroVersao & "'"
                End If

                filtro2 = ""
                If Conteudo.Length > 0 Then
                    ' Single quotes are doubled because the text sits inside a quoted literal in
                    ' the DataView filter expression; Conteudo must not be Nothing, since its
                    ' Length is read.
                    filtro2 = "(DescrTarefa_NvV like '%" & Conteudo.Replace("'", "''") & "%'"
                    ' Numeric search text also matches the task number exactly, alongside the
                    ' description match.
                    If IsNumeric(Conteudo) Then
                        filtro2 = filtro2 & " OR NumTarefa_NvV = " & Conteudo
                    End If
                    filtro2 = filtro2 & ")"
                End If

                ' The parts are joined with AND, for example version "2.1", text "123" and
                ' critical only give "Versao_NvV = '2.1' AND (DescrTarefa_NvV like '%123%' OR
                ' NumTarefa_NvV = 123) AND  TarefaCritica_NvV = 1".
                filtro = filtro1
                If filtro2.Length > 0 Then
                    If filtro <> "" Then filtro = filtro & " AND "
                    filtro = filtro & filtro2
                End If

                If MostrarApenasCriticas Then
                    If filtro <> "" Then filtro = filtro & " AND "
                    filtro = filtro & " TarefaCritica_NvV = 1"
                End If

                Return filtro
            Catch ex As Exception
                Throw
            End Try

        End Function

        ''' <summary>
        ''' Filtra novidades por tela, exibe apenas novidades que contém CodFRm_Nvv igual ao nome da tela
        ''' </summary>
        Public Sub FiltrarNovidadesPorTela()

            Dim filtro = ""
            Try
                ' Same rule as the simplificada branch of FiltrarNovidades: no filter when Tela is
                ' blank or names the main MDI window.
                If InfoPesquisaNovidades.Tela.Trim() <> "" And (InfoPesquisaNovidades.Tela.ToUpper <> InfoPesquisaNovidades.NomeMDI.ToUpper) Then
                    filtro = String.Format("CodFrm_NvV = '{0}'", InfoPesquisaNovidades.Tela)
                End If

                DTNovidades.DefaultView.RowFilter = filtro
                DTNovidades.DefaultView.Sort = "Versao_NvV DESC"
            Catch
                'catch that doesn not do anything
            End Try

        End Sub

        ''' <summary>
        ''' Monta o HTML de exibição da Novidade de versão
        ''' </summary>
        ''' <returns>Returna o HTML montado</returns>
        Public Function MontarHTML() As String

            ' Renders one table row per visible DefaultView row, in the view's current filter and
            ' sort order. Any exception appends a fallback message to whatever HTML was already
            ' built.
            Dim html As New StringBuilder
            Dim DescTarefa As String = ""
            Dim LinkIcone As String = ""
            Dim NumTarefa As Integer
            Dim Critica As Boolean
            Dim lenDescr As Long
            Dim LnkMaisInformacoes As String = ""
            Dim NumeroVersao As String = ""

            Try
                html.AppendLine("<html>")

                html.AppendLine("<head>")
                html.AppendLine("<style>")
                'css para estilização, não utilizar tags, pois elas são mescladas com o html de exibição (favor substituir os estilos do html pela classe abaixo)
                html.AppendLine(".TabelaCinza {padding: 1px;background: #EEEEEE text-align:left;font: 10pt Arial;}")
                html.AppendLine("</style>")
                html.AppendLine("</head>")

                html.AppendLine("<body>")
                html.AppendLine("<table class='TabelaCinza'>")

                ' Nothing and an empty view produce different messages; an empty view can also
                ' result from a filter that matches no rows.
                If DTNovidades Is Nothing Then

                    html.AppendLine("<tr>")
                    html.AppendLine("<td>")
                    html.AppendLine("<b><span style='color: #cb4e19;'> Não foi possível montar a lista de novidades. </br></br>As seguintes causas podem ter ocorrido para não listar as novidades da versão: </br>- Problemas de acesso a internet (bloqueio firewall/proxy); </br>- Serviços da Talledex indisponível no momento; </br>- Inexistência de novidades para este módulo e versão;</span></b>")
                    html.AppendLine("</td>")
                    html.AppendLine("</tr>")

                ElseIf DTNovidades.DefaultView.Count = 0 Then

                    html.AppendLine("<tr>")
                    html.AppendLine("<td>")
                    html.AppendLine("<b><span style='color: #cb4e19;'> Não há novidades a serem visualizadas</span></b>")
                    html.AppendLine("</td>")
                    html.AppendLine("</tr>")

                Else
                    Dim dr As DataRowView
                    For i = 0 To DTNovidades.DefaultView.Count - 1

                        html.AppendLine("<tr>")
                        ' Odd-indexed rows (1, 3, ...) get a white cell and even rows keep the
                        ' class style, which gives alternating row colors.
                        If i Mod 2 <> 0 Then
                            html.AppendLine("<td style='background-color: #FFFFFF'>")
                        Else
                            html.AppendLine("<td>")
                        End If
                        dr = DTNovidades.DefaultView.Item(i)

                        Critica = dr("TarefaCritica_NvV")
                        ' Carriage returns are stripped and the text is converted implicitly to
                        ' Integer; text that does not convert raises an exception, which ends in
                        ' the fallback message.
                        NumTarefa = dr("NumTarefa_nvv").ToString.Replace(vbCr, "")
                        DescTarefa = dr("DescrTarefa_nvv")
                        NumeroVersao = dr("Versao_NvV").ToString.Replace(vbCr, "")
                        LnkMaisInformacoes = ExtraiLinkDaDescricao(DescTarefa)

                        DescTarefa = DescTarefa.Replace("/**/ " & LnkMaisInformacoes, "").ToString


                        lenDescr = Len(DescTarefa)
                        ' Cuts the description to at most qtdeFixaCaracteres characters and always
                        ' appends "..."; a 50-character text keeps all 50 characters plus "...".
                        DescTarefa = DescTarefa.Substring(0, If(lenDescr > qtdeFixaCaracteres, qtdeFixaCaracteres, lenDescr)) + "..."

                        ' Only the simplificada screen gets the X button. The version is escaped
                        ' for a JavaScript string first and then HTML-encoded, because the
                        ' attribute is HTML-decoded before the script runs. The button background
                        ' matches the row color.
                        If _TelaNovidade = EnTelaNovidade.simplificada Then
                            LinkIcone = "<input type=""button"" value=""X"" onclick=""window.external.RegistrarNovidadeVersaoUsuario('" & WebUtility.HtmlEncode(EscaparTextoJavaScript(NumeroVersao)) & "'," & NumTarefa.ToString & ")"" style=""font-weight: bold; margin-left: 100px; border: transparent; background-color: " & If(i Mod 2 <> 0, "#FFFFFF", "#F1F1F1") & ";""></input>"
                        End If

                        If Critica = True Then
                            html.AppendLine($"<b><span style='color: rgb(255, 0, 0);'> {NumTarefa} <span style='font-size:8.5pt'> ({WebUtility.HtmlEncode(NumeroVersao)})</span> {LinkIcone} (Atualiza&ccedil;&atilde;o Cr&iacute;tica)</span></b><br>")
                        Else
                            html.AppendLine($"<b>{NumTarefa} <span style='font-size:8pt'> ({WebUtility.HtmlEncode(NumeroVersao)})</span> {LinkIcone}</b><br>")
                        End If
                        ' Encoding runs before carriage returns become <br>, so the inserted tags
                        ' are not themselves encoded.
                        html.AppendLine(Replace(WebUtility.HtmlEncode(DescTarefa), vbCr, "<br>") & "")

                        ' The "Veja mais" link appears only when the extracted text is an absolute
                        ' http or https address.
                        If LnkMaisInformacoes <> "" AndAlso LinkWebValido(LnkMaisInformacoes) Then
                            html.AppendLine(" <a href='" & WebUtility.HtmlEncode(LnkMaisInformacoes) & "'>Veja mais...</a><br><br>")
                        End If
                        html.AppendLine("</td>")
                        html.AppendLine("</tr>")


                    Next
                    html.AppendLine("</table>")
                    html.AppendLine("</body>")
                    html.AppendLine("</html>")
                End If


            Catch ex As Exception
                html.AppendLine("Não foi possível montar a lista de novidades")
            End Try

            Return html.ToString
        End Function

        ''' <summary>
        ''' Obtém o link existente dentro do indicador "/**/" que pode estar presente dentro da descrição da tarefa
        ''' </summary>
        ''' <param name="Descricao">Descrição da tarefa</param>
        ''' <returns>Link a ser exibido como "Deslocar para página" para informações mais detalhadas ou vazio, caso ele não exista</returns>
        Private Function ExtraiLinkDaDescricao(Descricao As String) As String
            Try
                Dim Link As String
                Dim pos As String = Descricao.IndexOf("/**/")

                If pos < 0 Then
                    Return ""
                End If

                Link = Descricao.Substring(pos, Descricao.Length - pos).Trim

                If Link.Length < 4 Then
                    Link = ""
                Else
                    Link = Link.Substring(4, Link.Length - 4)
                End If

                Return Link.Trim
            Catch ex As Exception
                Return ""
            End Try
        End Function

        Private Function EscaparTextoJavaScript(texto As String) As String
            ' Backslashes are escaped first so the backslashes added by the later replacements are
            ' not doubled again.
            Return texto.Replace("\", "\\").Replace("'", "\'").Replace(vbCr, "\r").Replace(vbLf, "\n")
        End Function

        Private Function LinkWebValido(link As String) As Boolean
            Dim uriLink As Uri = Nothing
            ' Relative addresses and schemes other than http and https give False.
            Return Uri.TryCreate(link, UriKind.Absolute, uriLink) AndAlso
                (uriLink.Scheme = Uri.UriSchemeHttp OrElse uriLink.Scheme = Uri.UriSchemeHttps)
        End Function

        'Chamado do Client quando é necessario modificar  a informação para Não visualizada para visualizada

        Public Sub RegistrarNovidadeVersaoUsuario(numVersao As String, numTarefa As Long)
            ' Stores the item for the current user and module with the fixed value 1, then reloads
            ' DTNovidades with the BuscarTodasNovidadesDaVersaoPrincipal setting from the last
            ' full entry call.
            Dim atualizacao As New GerAtualizacaoAutomatica

            Try
                atualizacao.InserirNovidadeVersaoUsuario(InfoPesquisaNovidades.NumeroModulo, numVersao, numTarefa, _usuario, 1)
                ConsultarECarregarDadosDasNovidades(InfoPesquisaNovidades.BuscarTodasNovidadesDaVersaoPrincipal)

            Catch ex As Exception
                Throw
            End Try

        End Sub

        'chamado da controller 
        <ComVisible(True)>
        Public Sub MostrarNovidadePersonalizada(usuario As String, NomedoModulo As String, x As Integer, y As Integer, nomeTela As String, link As String)


            Try
                ' A form already marked open blocks a second one, and any exception while opening
                ' the form is swallowed.
                If FormNovidadaPersonAberto Then
                    Exit Sub
                End If

                Dim personas = New frmNovidadesVersaoPersonalizada(Me)
                personas.CarregarNovidadesPersonalizadas(usuario, x, y, nomeTela, link, NomedoModulo)
            Catch ex As Exception
                Exit Sub

            End Try

        End Sub
        'Consultar as novidades registradas pelo modulo e preencher as variaveis: InfoPesquisaNovidades.VersaoAtualModulo e ViewNovidades.DTNovidades

        Public Sub ConsultarECarregarDadosDasNovidades(BuscarTodasNovidadesDaVersaoPrincipal As Boolean)

            Dim Novidades As UAUADODB.Recordset = New UAUADODB.Recordset
            Dim Versao As String
            Dim atualizacao As New GerAtualizacaoAutomatica
            Try


                ' Main-version mode drops the last dotted segment, so "5.3.12" becomes "5.3". A
                ' version without a dot makes Substring fail, and the load ends with an empty
                ' table.
                If BuscarTodasNovidadesDaVersaoPrincipal Then
                    'Pegar a parte principal da versão do módulo para pesquisar todas as novidades da sub versão
                    Versao = InfoPesquisaNovidades.VersaoAtualModulo.Substring(0, InfoPesquisaNovidades.VersaoAtualModulo.LastIndexOf("."))
                Else
                    Versao = InfoPesquisaNovidades.VersaoAtualModulo
                End If

                If InfoPesquisaNovidades.MostrandoApenasNovidadesCriticas Then
                    ' The critical-only query always uses the full current version and ignores the
                    ' main-version setting.
                    Novidades = atualizacao.BuscarNovidadesCriticas(InfoPesquisaNovidades.NumeroModulo, InfoPesquisaNovidades.VersaoAtualModulo)

                Else

                    Select Case _TelaNovidade
                        Case EnTelaNovidade.principal

                            Novidades = atualizacao.BuscarNovidades(InfoPesquisaNovidades.NumeroModulo, Versao)

                        Case EnTelaNovidade.simplificada

                            ' When the screen is the MDI window itself, an empty form name is
                            ' passed so the query is not limited to one form.
                            Dim frm = If((InfoPesquisaNovidades.NomeMDI.ToUpper = InfoPesquisaNovidades.Tela.ToUpper), "", InfoPesquisaNovidades.Tela)
                            Novidades = atualizacao.ConsultarNovidadePorModuloVersaoNaoRemovidas(InfoPesquisaNovidades.NumeroModulo, Versao, _usuario, 1, frm).DefaultView
                            ' Tela is cleared after the query, so a later FiltrarNovidadesPorTela
                            ' call applies no form filter.
                            InfoPesquisaNovidades.Tela = ""

                    End Select

                End If

                ' An empty result swaps in a fresh empty table rather than clearing the old one.
                If Novidades Is Nothing OrElse Novidades.RecordCount = 0 Then

                    DTNovidades = New DataTable
                    Exit Sub
                Else
                    If DTNovidades IsNot Nothing Then
                        ' The recordset fill appends to the rows already in the table. Clearing
                        ' first stops a reload from duplicating items.
                        DTNovidades.Clear()
                    End If
                    ' The ADO Recordset is copied into the DataTable.
                    Global.Talledex.UAU.DAL.UAUADODBUtil.PreencherComRecordset(DTNovidades, Novidades)
                End If

            Catch ex As Exception
                ' Any failure leaves an empty table instead of propagating, so callers see zero
                ' rows.
                DTNovidades = New DataTable
                Exit Sub
            End Try
        End Sub

        ''' <summary>
        ''' Carrega as últimas novidades cadastradas para a versão do módulo, elas são buscadas da tabela de novidades vinda da WEB
        ''' </summary>
        Friend Sub PesquisarTodasNovidadesSite()

            Dim VersaoPrincipal As String
            Dim NovidadesSite As Talledex.UAU.Repositorio.NovidadesVersao
            Dim atualizacao As New GerAtualizacaoAutomatica

            ' Looks up the news for the main version, using the critical-only query when that mode
            ' is set. An empty or missing result raises an exception, and otherwise the method
            ' returns normally.
            Try
                'Pegar a parte principal da versão do módulo para pesquisar todas as novidades da sub versão
                VersaoPrincipal = InfoPesquisaNovidades.VersaoAtualModulo.Substring(0, InfoPesquisaNovidades.VersaoAtualModulo.LastIndexOf("."))

                If InfoPesquisaNovidades.MostrandoApenasNovidadesCriticas Then
                    NovidadesSite = atualizacao.ConsultarNovidadeCriticaPorModuloVersaoSuporteNet(InfoPesquisaNovidades.NumeroModulo, VersaoPrincipal)
                Else
                    NovidadesSite = atualizacao.ConsultarNovidadePorModuloVersaoSuporteNet(InfoPesquisaNovidades.NumeroModulo, VersaoPrincipal)
                End If

                If NovidadesSite Is Nothing Or NovidadesSite.RowCount = 0 Then
                    Throw New Exception
                Else
                    Exit Sub
                End If

            Catch ex As Exception
                Throw
            End Try

        End Sub

        ''' <summary>
        ''' Each form receives this instance and works with its shared table and search settings.
        ''' </summary>
        Private Sub MostrarTElaNovidades(TelaNovidade As EnTelaNovidade)
            Select Case TelaNovidade
                Case EnTelaNovidade.principal
                    Dim frmNovidades = New frmNovidadesVersao()
                    frmNovidades.CarregarNovidades(Me)
                Case EnTelaNovidade.simplificada
                    Dim frmNovidades = New FrmNovidadesVersaoSimplificado
                    frmNovidades.CarregarNovidades(Me)
                Case EnTelaNovidade.valtevo
                    Dim frmNovidades = New frmNovidadesUAU()
                    frmNovidades.CarregarNovidades(Me)
            End Select
        End Sub

#Region " IDisposable Support "
        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' IDisposable
        Protected Overridable Sub Dispose(disposing As Boolean)
            ' Only records that disposal happened; no resources are released in this method.
            If Not Me.disposedValue Then
            End If
            Me.disposedValue = True
        End Sub

#Region " IDisposable Support "
        ' Do not change or add Overridable to these methods.
        ' Put cleanup code in Dispose(disposing As Boolean).

        Public Sub Dispose() Implements IDisposable.Dispose
            ' Called by the full MostrarNovidadesModulo overload when there is nothing to show and
            ' no empty screen was requested.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub
#End Region
#End Region

    End Class
End Namespace
