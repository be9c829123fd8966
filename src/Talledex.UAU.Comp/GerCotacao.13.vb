' Manages supplier quotations and the records around them. It sets the web status of
' supplier-quotation rows, either one record at a time or with a single UPDATE statement. It
' builds an HTML invitation e-mail and sends it through the SMTP settings tied to a user login. It
' inserts or alters quotation, general-quotation and supplier-quotation records after a
' primary-key lookup, and queries how quotations are linked to target prices. It also checks that
' temporary quotation items share one contract. Every method builds its own data objects, and most
' report through a ResultadoExecucao while rethrowing unexpected exceptions; a message from
' FormatarEmailDeAviso is meant to be passed to enviarEmail, which fills in the sender.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports System.Web.Mail
Imports io = System.IO
Imports System.Text

Partial Public Class GerCotacao

#Region "Atualizar Status da Cotação Web"

    ''' <summary>
    ''' Atualiza o StatusWeb das cotações de um fornecedor 
    ''' Empresa = 0 => deve atualizar todas cotações do forencedor com numero geral = numeroCotacaoGeralOuEspecifica
    ''' Empresa > 0 => deve atualizar a cotção especifica
    ''' </summary>
    ''' <param name="codigoFornecedor"></param>
    ''' <param name="codigoEmpresa"></param>
    ''' <param name="numeroCotacaoGeralOuEspecifica"></param>
    ''' <returns></returns>
    Public Function AtualizarStatusWebDaCotacao(ByVal codigoFornecedor As Integer, ByVal codigoEmpresa As Integer, ByVal numeroCotacaoGeralOuEspecifica As Integer, ByVal statusWeb As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim _Cotacao As New Cotacao
        Dim _CotacaoForn As New CotacaoForn
        Dim _CotacaoFornInfo As New CotacaoFornInfo
        Try
            ' Sucesso starts True and is set to False only when the lookup finds nothing. An
            ' exception inside the loop escapes to the caller instead of being reported through
            ' Sucesso.
            resultado.Sucesso = True
            ' Whether the number is treated as general or specific is decided by the called query.
            ' Each returned row supplies the company and quotation number used as the key below.
            _Cotacao = Me.ConsultarCotacoesEspecificaPorFornecedorEmpresaCotacaoGeralouEspecifica(codigoFornecedor, codigoEmpresa, numeroCotacaoGeralOuEspecifica)
            If _Cotacao.RowCount = 0 Then
                resultado.Sucesso = False
                resultado.AddMensagem("Não foram encontradas cotações para atualizar!")
                Return resultado
            End If
            While (Not _Cotacao.DefaultView.EOF)
                ' One CotacaoForn instance is reused on every pass. LoadByPrimaryKey reloads it
                ' with the fixed supplier plus the current row's company and number before the
                ' status is changed.
                _CotacaoForn.LoadByPrimaryKey(codigoFornecedor, _Cotacao.Empresa_cot, _Cotacao.Num_cot)
                _CotacaoFornInfo = _CotacaoForn.GetInfoData
                ' CByte accepts only 0 to 255, so a statusWeb of 300 throws OverflowException. No
                ' transaction is opened here, so rows altered on earlier passes keep their new
                ' status.
                _CotacaoFornInfo.StatusWeb_cotForn = CByte(statusWeb)
                _CotacaoForn.Alter(_CotacaoFornInfo)
                _Cotacao.DefaultView.MoveNext()
            End While
            resultado.AddMensagem("Staus da cotação foi alterado!")
            Return resultado
        Catch ex As System.Exception
            Throw

        End Try
    End Function
    ''' <summary>
    ''' Builds one UPDATE instead of looping. With codFornecedor at zero or below, the supplier
    ''' filter is dropped: empresa 1, cotacao 50 and codFornecedor 0 update every CotacaoForn row of
    ''' company 1, quotation 50. There is no count check, so Sucesso is True even when no row
    ''' matches.
    ''' </summary>
    Public Function AtualizarStatusWebDaCotacaoEspecifica(ByVal codFornecedor As Integer, ByVal empresa As Integer, ByVal cotacao As Integer, ByVal statusWeb As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim _CotacaoForn As New CotacaoForn
        Dim sql As New StringBuilder
        Try
            With sql
                .AppendLine("UPDATE CotacaoForn ")
                ' The integer arguments are formatted directly into the statement text.
                .AppendLine(String.Format("SET StatusWeb_cotForn = {0} ", statusWeb))
                .AppendLine(String.Format("WHERE Empresa_cotForn = {0} ", empresa))
                .AppendLine(String.Format("  AND NumCot_cotForn  = {0} ", cotacao))
                If (codFornecedor > 0) Then
                    .AppendLine(String.Format("  AND CodForn_cotForn = {0} ", codFornecedor))
                End If
            End With

            ' The statement is run through the CotacaoForn data object. The object is used only as
            ' the carrier of the SQL.
            _CotacaoForn.ExecuteSql(sql.ToString)

            resultado.Sucesso = True

            Return resultado

        Catch ex As System.Exception
            Throw

        End Try
    End Function
#End Region

#Region "Fornatação Email Aviso Cotação de Preços Web"

    ''' <summary>
    ''' Formata email para envio do aviso de coletação para o Fornecedor
    ''' </summary>
    ''' <param name="codigoCotacao"></param>
    ''' <param name="descricaoCotacao"></param>
    ''' <param name="nomeFornecedor"></param>
    ''' <param name="descricaoEmpresas">Descrição das empresas em que a cotações será analisada</param>
    ''' <param name="linkPortalUau"></param>
    ''' <returns></returns>
    ''' Utiliza chamada para facilitar a formatação de email do UAU como como negrito, italico e cores
    Public Function FormatarEmailDeAviso(ByVal codigoCotacao As Integer, ByVal descricaoCotacao As String, ByVal nomeFornecedor As String, ByVal descricaoEmpresas As String, ByVal linkPortalUau As String) As EmailMensagem
        Dim mensagem As New EmailMensagem
        Try

            ' The subject carries the company description inside parentheses, e.g. "Cotação de
            ' Preços - (Obra A )".
            mensagem.Assunto = "Cotação de Preços - (" & descricaoEmpresas & " )"
            Dim emailTexto As String
            emailTexto = "<div style=""background: blue;height: 25px; padding: 0 5px 0 5px; color: red; font-size: 14pt; font-family: Arial;width: 335px;"">cotação de preços WEB</div>"
            emailTexto = emailTexto & " <br><br>E-mail referente à cotação: <br>"
            ' IsNothing tests only for Nothing. With code 35, a Nothing description yields "35",
            ' while an empty string still yields "35 - ". The Integer is converted implicitly to
            ' the String that formatarTexto expects.
            If IsNothing(descricaoCotacao) Then
                emailTexto = emailTexto & Me.formatarTexto(codigoCotacao, 12)
            Else
                emailTexto = emailTexto & Me.formatarTexto(codigoCotacao & " - " & descricaoCotacao, 12)
            End If
            emailTexto = emailTexto & " <br> Prezado Sr(a),"
            ' The supplier and company names each pass through formatarTexto, so each becomes an
            ' inline styled div.
            emailTexto = emailTexto & " <br> A sua empresa " & Me.formatarTexto(nomeFornecedor, 12).Trim & ", foi convidada para participar da cotação de preços online da(s) empresa(s) " & Me.formatarTexto(descricaoEmpresas, 12).Trim & "."
            emailTexto = emailTexto & " <br> Caso possua cadastro no portal UauWeb e tenha interesse em participar, acesse o site pelo link abaixo e informe seu usuário e senha."
            ' The link is placed verbatim inside the href attribute, so the caller must pass a
            ' complete address.
            emailTexto = emailTexto & " <br> <a href=""" & linkPortalUau & """>Clique aqui para acessar o site</a>"
            emailTexto = emailTexto & " <br> "
            ' Conteudo receives HTML markup, so the sending side has to treat the body as HTML for
            ' the tags to render.
            mensagem.Conteudo = emailTexto

            Return mensagem

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Para facilitar alterar o Formato do texto do e-mail
    ''' </summary>
    ''' <param name="texto"></param>
    ''' <param name="tamanhoFonte"></param>
    ''' <returns></returns>
    ''' <remarks>
    ''' Facilita alteração de cores, negrito, italico, tamanho da letras,...
    ''' Caso prefira usar css, substitua comandos por css e troque retorno no de string para stringBuider
    '''     stringBuider/append strings formatada em css
    ''' </remarks>
    Public Function formatarTexto(ByVal texto As String, ByVal tamanhoFonte As Integer) As String
        ' The size is raised to at least 8, so a request of 5 becomes 8. The value ends up as the
        ' div's CSS height in pixels.
        If tamanhoFonte < 8 Then
            tamanhoFonte = 8
        End If
        Try
            ' Wraps the text in an inline div with blue colour and side padding. Callers
            ' concatenate the result directly into the e-mail body.
            Return "<div style=""height:" + tamanhoFonte.ToString + "px; padding:0 5px 0 5px; color:blue;display:inline"">" + texto + "</div>"
        Catch ex As Exception
            ' If building the string throws, an empty string is returned, so that piece is
            ' silently left out of the e-mail.
            Return ""
        End Try
    End Function

#End Region

#Region "Envio de Email"

    ''' <summary>
    ''' Envio E-mail por Servidor especificis (mesmo usado para enviar email do login
    ''' do usuário)
    ''' </summary>
    ''' <param name="loginUsuario">Login de usuariodecide qual conta de e-mail para envio de email</param>
    ''' <param name="emailMensagem">mensagem do e-mail</param>
    ''' <returns></returns>
    Public Function enviarEmail(ByVal loginUsuario As String, ByVal emailMensagem As EmailMensagem) As ResultadoExecucao
        ' Sending takes three steps in order: validate the login, initialise the SMTP
        ' configuration for that user's account, then send. Two known failure patterns come back
        ' as messages; any other failure is thrown to the caller.
        Dim resultado As New ResultadoExecucao
        Dim servidorSmtp As New EmailSmtpServidor
        Dim envioMail As New EnviarMail
        Try
            ' VB's Trim turns Nothing into an empty string, so a Nothing login is also rejected
            ' here.
            If Trim(loginUsuario) = "" Then
                resultado.Sucesso = False
                resultado.AddMensagem("O Login do usuário para envio de email não foi informado!")
                Return resultado
            End If

            ' This flag must be set before InicializarServidor is called, because the
            ' initialisation reads the configuration at that moment.
            servidorSmtp.ConsiderarEmailCadastroUsuario = True
            If servidorSmtp.InicializarServidor(EmailSmtpServidor.TipoContaEmail.Usuario, loginUsuario) = False Then
                resultado.Sucesso = False
                resultado.AddMensagem("Não foi possível iniciar a configuração do e-mail para o usuário " & loginUsuario & _
                ". " & vbCrLf & "Verifique as configurações de e-mail para este usuário. Não será possível enviar o e-mail." & _
                vbCrLf)
                Return resultado
            End If
            ' The sender is always replaced with the one configured on the server, so any
            ' Remetente the caller set is discarded.
            emailMensagem.Remetente = servidorSmtp.SmtpRemetente
            ' The e-mail object needs both the server settings and the message before EnviarEmail
            ' is called.
            envioMail.Inicializador(servidorSmtp, emailMensagem)

            Try
                envioMail.EnviarEmail()
            Catch ex As System.Exception
                ' Only exceptions with this HResult are turned into messages, checked in order.
                ' First comes an inner exception with the second code; next, an outer message
                ' containing both "SMTP" and "Authentication" (Contains is case-sensitive);
                ' otherwise the raw message is used.
                If ex.HResult = -2146233088 Then
                    If Not IsNothing(ex.InnerException) AndAlso
                ex.InnerException.HResult = -2146233079 Then
                        resultado.AddMensagem("Não foi possível enviar o e-mail.")
                        resultado.AddMensagem(" ")
                        resultado.AddMensagem($"Verifique as configurações do servidor SMTP para este usuário e e-mail. {ex.InnerException.Message}")
                    ElseIf ex.Message.Contains("SMTP") AndAlso
                ex.Message.Contains("Authentication") Then
                        resultado.AddMensagem("Não foi possível enviar o e-mail.")
                        resultado.AddMensagem(" ")
                        resultado.AddMensagem("O servidor SMTP requer uma conexão segura ou o cliente não foi autenticado.")
                    Else
                        resultado.AddMensagem(ex.Message)
                    End If
                    ' This method never sets Sucesso to True on this path, unlike the normal
                    ' return below.
                    Return resultado
                Else
                    Throw
                End If
            End Try

            resultado.Sucesso = True
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Alteração para criação de cotação por sub-empreitada"


    ''' <summary>
    ''' Grava/Altera Cotação
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <returns></returns>
    Public Function GravarCotacao(ByVal Info As CotacaoInfo) As ResultadoExecucao
        ' Upsert of a quotation keyed by company and number. A separate object performs the
        ' existence check, so the object that writes is never loaded.
        Try
            Dim _Cotacao As New Cotacao
            Dim _CotacaoTemp As New Cotacao
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = False

            '******* GRAVA/ALTERA Cotacao ******
            _CotacaoTemp.LoadByPrimaryKey(Info.Empresa_cot, Info.Num_cot)
            ' A found key means the whole Info is written over the existing row; otherwise a new
            ' row is inserted.
            If _CotacaoTemp.RowCount > 0 Then 'se existe faz alter
                _Cotacao.Alter(Info)
            Else 'se não existe faz insert
                _Cotacao.Insert(Info)
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw


        End Try
    End Function

    ''' <summary>
    ''' Grava/Altera Cotação Geral
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <returns></returns>
    Public Function GravarCotacaoGeral(ByVal Info As CotacaoGeralInfo) As ResultadoExecucao
        ' Same upsert pattern as GravarCotacao, keyed only by the general quotation number
        ' Num_CotG.
        Try
            Dim _CotacaoGeral As New CotacaoGeral
            Dim _CotacapGeralTemp As New CotacaoGeral
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = False
            '******* GRAVA/ALTERA Cotacao Geral ******
            _CotacapGeralTemp.LoadByPrimaryKey(Info.Num_CotG)
            If _CotacapGeralTemp.RowCount > 0 Then 'se existe faz alter
                _CotacaoGeral.Alter(Info)
            Else 'se não existe faz insert
                _CotacaoGeral.Insert(Info)
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw


        End Try
    End Function

    ''' <summary>
    ''' Grava/Altera CotacaoForn
    ''' </summary>
    ''' <param name="Info"></param>
    ''' <returns></returns>
    Public Function GravarCotacaoForn(ByVal Info As CotacaoFornInfo) As ResultadoExecucao
        ' Same upsert pattern, keyed by supplier, company and quotation number taken from Info.
        Try
            Dim _CotacaoForn As New CotacaoForn
            Dim _CotacaoFornTemp As New CotacaoForn
            Dim resultado As New ResultadoExecucao
            resultado.Sucesso = False
            '******* GRAVA/ALTERA CotacaoForn ******
            _CotacaoFornTemp.LoadByPrimaryKey(Info.CodForn_cotForn, Info.Empresa_cotForn, Info.NumCot_cotForn)
            If _CotacaoFornTemp.RowCount > 0 Then 'se existe faz alter
                _CotacaoForn.Alter(Info)
            Else 'se não existe faz insert
                _CotacaoForn.Insert(Info)
            End If
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw


        End Try
    End Function

    ''' <summary>
    ''' Excluir Fornecedor da cotação
    ''' </summary>
    ''' <param name="CodForn_cotForn"></param>
    ''' <param name="Empresa_cotForn"></param>
    ''' <param name="NumCot_cotForn"></param>
    ''' <returns></returns>
    Public Function ExcluirCotacaoForn(ByVal CodForn_cotForn As Integer, ByVal Empresa_cotForn As Int16, ByVal NumCot_cotForn As Integer) As ResultadoExecucao
        ' Deletes the supplier's link to one quotation by its three-part key. There is no prior
        ' existence check, so Sucesso is True whenever Delete returns without throwing.
        Dim _CotacaoForn As CotacaoForn = Nothing
        Dim resultado As ResultadoExecucao = Nothing
        Try
            _CotacaoForn = New CotacaoForn
            resultado = New ResultadoExecucao
            resultado.Sucesso = False

            _CotacaoForn.Delete(CodForn_cotForn, Empresa_cotForn, NumCot_cotForn)
            resultado.Sucesso = True

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

#End Region

#Region "Alteração para controlar Preço Meta"

    ''' <summary>
    ''' Reads only the TipoPrecoMeta column of the quotation identified by company and number, and
    ''' returns it converted to Byte.
    ''' </summary>
    Public Function VerificaTipoDaCotacaoNaoAgrupada(ByVal codigoCotacao As Integer, ByVal empresa As Integer) As Byte
        Dim _Cotacao As New Cotacao
        Try
            With _Cotacao
                .Query.AddResultColumn(_Cotacao.ColumnNames.TipoPrecoMeta_cot)
                .Where.Num_cot.Value = codigoCotacao
                .Where.Empresa_cot.Value = empresa
                .Query.Load()
                Return CType(_Cotacao.GetColumn(_Cotacao.ColumnNames.TipoPrecoMeta_cot), Byte)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' For a general quotation, only the first of its member quotations (Top 1) is read, so its
    ''' TipoPrecoMeta stands for the whole group.
    ''' </summary>
    Public Function VerificaTipoDaCotacaoAgrupada(ByVal codigoCotacaoGeral As Integer) As Byte
        Dim _Cotacao As New Cotacao
        Try
            With _Cotacao
                .Query.Top = 1
                .Query.AddResultColumn(_Cotacao.ColumnNames.TipoPrecoMeta_cot)
                .Where.NumCotG_cot.Value = codigoCotacaoGeral
                .Query.Load()
                Return CType(_Cotacao.GetColumn(_Cotacao.ColumnNames.TipoPrecoMeta_cot), Byte)
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns True when at least one row results from joining the quotation to ItensCotPrecoMeta
    ''' and then to PrecoMeta, i.e. the quotation has items tied to a target price.
    ''' </summary>
    Public Function VerificaCotacaoInsumoControlaPrecoMeta(Optional ByVal empresa As Integer = 0, Optional ByVal num_cotacao As Integer = 0, Optional ByVal num_CotacaoGeral As Integer = 0) As Boolean
        Dim _Cotacao As New Cotacao
        Try
            Dim retorno As Boolean = False

            With _Cotacao
                .Query.Top = 1
                .Query.AddResultColumn(_Cotacao.ColumnNames.TipoPrecoMeta_cot)
                ' Cotacao joins ItensCotPrecoMeta on company and number, and PrecoMeta joins
                ' through NumPrecoMeta_ItCotMeta.
                .Joins.Add("ItensCotPrecoMeta")
                .Joins("ItensCotPrecoMeta").Empresa_cot.JoinColumn = "Empresa_ItCotMeta"
                .Joins("ItensCotPrecoMeta").Num_cot.JoinColumn = "NumCot_ItCotMeta"
                .Joins.Add("PrecoMeta")
                .Joins("PrecoMeta").AddJoinCondition(.Joins("ItensCotPrecoMeta"), ItensCotPrecoMeta.Parameters.NumPrecoMeta_ItCotMeta).JoinColumn = "Num_PrecoMeta"
                ' A positive general number wins: arguments (0, 0, 7) filter on NumCotG_cot = 7,
                ' while (1, 50, 0) filter the join table on company 1 and quotation 50. With all
                ' defaults, company 0 and quotation 0 are searched.
                If num_CotacaoGeral > 0 Then
                    .Where.NumCotG_cot.Value = num_CotacaoGeral
                Else
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(Empresa_ItCotMeta)", SqlDbType.Int, WhereParameter.Operand.Equal, empresa)
                    .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(NumCot_ItCotMeta)", SqlDbType.Int, WhereParameter.Operand.Equal, num_cotacao)
                End If

                .Query.Load()
                If .DefaultView.RecordCount > 0 Then
                    retorno = True
                End If
                Return retorno
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Uses the same three-table join but filters only on the target-price type, sent as a Bit
    ''' parameter. The result is True if any quotation at all has an item linked to a target price
    ''' of that type.
    ''' </summary>
    Public Function VerificaTipoDaCotacaoPorTipoPrecoMeta(ByVal tipoPrecoMeta As Integer) As Boolean
        Dim _Cotacao As New Cotacao
        Try
            Dim retorno As Boolean = False

            With _Cotacao
                .Query.Top = 1
                .Query.AddResultColumn(_Cotacao.ColumnNames.TipoPrecoMeta_cot)
                .Joins.Add("ItensCotPrecoMeta")
                .Joins("ItensCotPrecoMeta").Empresa_cot.JoinColumn = "Empresa_ItCotMeta"
                .Joins("ItensCotPrecoMeta").Num_cot.JoinColumn = "NumCot_ItCotMeta"
                .Joins.Add("PrecoMeta")
                .Joins("PrecoMeta").AddJoinCondition(.Joins("ItensCotPrecoMeta"), ItensCotPrecoMeta.Parameters.NumPrecoMeta_ItCotMeta).JoinColumn = "Num_PrecoMeta"

                .Query.AddWhereParemeter(WhereParameter.Conj.AND_, "(TipoPM_PrecoMeta)", SqlDbType.Bit, WhereParameter.Operand.Equal, tipoPrecoMeta)

                .Query.Load()
                If .DefaultView.RecordCount > 0 Then
                    retorno = True
                End If
                Return retorno
            End With
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The Alter runs inside the current thread's transaction manager. Any exception rolls it back
    ''' before being rethrown, so Sucesso is True only after a successful commit.
    ''' </summary>
    Public Function AtualizaTipoPrecoMetaCotacao(ByVal Info As CotacaoInfo) As ResultadoExecucao
        Dim _Cotacao As New Cotacao
        Dim resultado As New ResultadoExecucao
        Dim trans As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Try
            trans.BeginTransaction()
            resultado.Sucesso = False
            _Cotacao.Alter(Info)
            trans.CommitTransaction()
            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            trans.RollbackTransaction()
            Throw
        End Try
    End Function

#End Region

    ''' <summary>
    ''' Ensures that an order item added to the quotation map belongs to the same contract as the
    ''' items already there.
    ''' </summary>
    Public Function ValidarItensCotacaoAdiantamentoMesmoContrato(ByVal empresa As Int16, ByVal cotacao As Integer, ByVal tipoCotacao As Integer, ByVal contratoItemPedido As Integer) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim _ItensCot_temp As New ItensCot_temp
        Dim strBuilder As New StringBuilder
        Try
            resultado.Sucesso = True
            ' Verifica se o item do pedido é o mesmo contrato dos itens adicionados ao mapa de cotação
            If Not Me.CotacaoServico(tipoCotacao) Then
                ' COALESCE turns a missing contract into 0, so items without a contract compare as
                ' contract 0.
                strBuilder.Append(String.Format("SELECT COALESCE(NumContServico_Temp, 0) AS Contrato 
                             FROM ItensCot_Temp
                             WHERE Empresa_temp = {0}
                             AND Cotacao_temp = {1} ", empresa, cotacao))
            Else
                strBuilder.Append(String.Format("SELECT COALESCE(Contrato_ServTemp, 0) AS Contrato 
                             FROM ItensCotServ_Temp
                             WHERE Empresa_ServTemp = {0}
                             AND Cotacao_ServTemp = {1} ", empresa, cotacao))
            End If

            _ItensCot_temp.loadDefaultView(strBuilder.ToString())

            ' Only the first returned row is compared, and an empty map passes, so the first item
            ' is always accepted. A first row with contract 0 against contratoItemPedido 12 fails,
            ' and the message shows both 0 and 12.
            If Not _ItensCot_temp.DefaultView.EOF AndAlso _ItensCot_temp.GetColumn("Contrato") <> contratoItemPedido Then
                resultado.Sucesso = False
                resultado.Mensagem = "O Mapa de Cotação já possui itens vínculados a contratos." & vbCrLf &
                                             "Portanto para montar o mapa utilize apenas itens do mesmo contrato! " & vbCrLf & vbCrLf &
                                             "Contrato do item da cotação: " & _ItensCot_temp.GetColumn("Contrato") & vbCrLf &
                                             "Contrato do item do pedido : " & contratoItemPedido
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

End Class
