' Collects the sender, recipients, subject, body, priority, receipt flags and attachments of one
' e-mail, then turns them into a message object through MailKitHelpers. AddDestinatario, AddCopia
' and AddCopiaOculta all go through AddEmail, which splits, checks and wraps each address before
' adding it to one of three lists. Every AddAnexo method creates ListaAnexo on first use and
' appends helper-built attachment objects to it. Assigning Conteudo runs VerificarConteudoEmail,
' so setting the body can also add inline attachments. ObtemMensagem checks the required fields
' and passes all of this state to MailKitHelpers.MontarMensagem.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Helpers.Extensoes

<ComClass()>
Public Class EmailMensagem

    Private Const CONST_EXPREG_EMAIL As String = "(.*)@(\S\w*)*(\w\.)(\S\w*)\w"
    ''' <summary>
    ''' Holds the body only after VerificarConteudoEmail has rewritten it. If that call throws, the
    ''' previous value stays.
    ''' </summary>
    Private conteudoValue As String
    Public Property Remetente As String
    Public Property NomeExibicaoRemetente As String

    'https://www.email-format.com/b/email-message-structure.html          b.Email message structure
    Public ReadOnly Property Destinatario As List(Of Object) = MailKitHelpers.CreateMailboxAddressList() 'MailMessage.To
    ''' <summary>
    ''' These lists are created once and cannot be replaced, but their contents can still change.
    ''' AddEmail adds to them, and RemoveTodosDestinatarios clears only Destinatario.
    ''' </summary>
    Public ReadOnly Property CC As List(Of Object) = MailKitHelpers.CreateMailboxAddressList() 'MailMessage.CC
    Public ReadOnly Property CCO As List(Of Object) = MailKitHelpers.CreateMailboxAddressList() 'MailMessage.Bcc

    Public Property Assunto As String
    ''' <summary>
    ''' Each assignment scans the new body for embedded images. Inline attachments added by earlier
    ''' assignments stay in ListaAnexo.
    ''' </summary>
    Public Property Conteudo As String
        Get
            Return conteudoValue
        End Get
        Set(value As String)
            conteudoValue = VerificarConteudoEmail(value)
        End Set
    End Property
    Public Property ConteudoEmHtml As Boolean = True
    ''' <summary>
    ''' Copied onto the sender object in ObtemMensagem just before the message is built.
    ''' </summary>
    Public Property PrioridadeEmail As System.Net.Mail.MailPriority = System.Net.Mail.MailPriority.Normal
    Public Property ConfirmaEntrega As Boolean
    Public Property ConfirmaLeitura As Boolean
    ''' <summary>
    ''' Stays Nothing until an AddAnexo method runs, and is passed to MontarMensagem as it is.
    ''' AddAnexoString, AddAnexoArrayByte and AddAnexoBase64 create it before validating, so it can
    ''' exist even when they return False.
    ''' </summary>
    Private ListaAnexo As List(Of Object)

    ''' <summary>
    ''' Runs once per AppDomain before the class is first used. The resolver stays registered for
    ''' the life of the domain.
    ''' </summary>
    Shared Sub New()
        AddHandler AppDomain.CurrentDomain.AssemblyResolve, AddressOf ResolveAssembly
    End Sub

    Private Shared Function ResolveAssembly(sender As Object, args As ResolveEventArgs) As System.Reflection.Assembly

        Dim assemblyName As New System.Reflection.AssemblyName(args.Name)
        Dim requestedAssembly As String = assemblyName.Name & ".dll"
        Dim fullPath As String = System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, requestedAssembly)

        If System.IO.File.Exists(fullPath) Then
            Return System.Reflection.Assembly.LoadFrom(fullPath)
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Remove todos os destinatários cadastrados
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RemoveTodosDestinatarios()
        Try
            ' Removing the range from 0 to Count empties the list. On an empty list it does
            ' nothing.
            Me.Destinatario.RemoveRange(0, Me.Destinatario.Count)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Adicionar endereco de Destinatario do E-mail
    ''' </summary>
    ''' <param name="EnderecoEmail">Endereco de email do Destinatario. E permitido colocar mais de um endereco dividido por virgula</param>
    ''' <remarks></remarks>
    Public Sub AddDestinatario(ByVal EnderecoEmail As String)
        Try
            Me.AddEmail(EnderecoEmail, EmailDestinoTipo.Destinatario)
        Catch ex As Exception
            ' Any failure, including an invalid address, becomes ExceptionValidacaoUAU. The new
            ' exception carries the raw input and the inner message text.
            Throw New ExceptionValidacaoUAU("Erro ao adicionar o destinatário: " & EnderecoEmail & ". Verifique se o endereço de e-mail informado. Detalhes: " & ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Adicionar endereco de Copia do E-mail
    ''' </summary>
    ''' <param name="EnderecoEmail">Endereco de email da Copia. E permitido colocar mais de um endereco dividido por virgula</param>
    ''' <remarks></remarks>
    Public Sub AddCopia(ByVal EnderecoEmail As String)
        Try
            Try
                ' Unlike AddDestinatario, exceptions from AddEmail pass through unchanged.
                AddEmail(EnderecoEmail, EmailDestinoTipo.Copia)
            Catch ex As Exception
                Throw

            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adicionar endereco de Copia Oculta do E-mail
    ''' </summary>
    ''' <param name="EnderecoEmail">Endereco de email da Copia. E permitido colocar mais de um endereco dividido por virgula</param>
    ''' <remarks></remarks>
    Public Sub AddCopiaOculta(ByVal EnderecoEmail As String)
        Try
            Try
                ' Exceptions from AddEmail pass through unchanged, as in AddCopia.
                AddEmail(EnderecoEmail, EmailDestinoTipo.CopiaOculta)
            Catch ex As Exception
                Throw
            End Try
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Private Sub AddEmail(ByVal EnderecoEmail As String, ByVal TipoDestino As EmailDestinoTipo)
        Try

            ' Null or empty input adds nothing and raises no error.
            If (String.IsNullOrEmpty(EnderecoEmail) = False) Then
                EnderecoEmail = EnderecoEmail.Trim.Replace(";", ",")
                Dim arr As String() = EnderecoEmail.Split(","c)
                For Item As Integer = 0 To arr.GetUpperBound(0)
                    If Trim$(arr(Item)) <> "" Then
                        ' Addresses are checked one at a time. An invalid piece throws after the
                        ' earlier valid pieces in the same call have already been added.
                        If ValidaEnderecoEmail(Trim$(arr(Item))) = False Then
                            Throw New ExceptionValidacaoUAU("Destinatário inválido: " & arr(Item))
                        End If
                        ' The same trimmed text is passed as both the address and the display
                        ' name.
                        Dim objmsg As Object = MailKitHelpers.CreateMailboxAddress(Trim(arr(Item)), Trim(arr(Item)))
                        Select Case TipoDestino
                            Case EmailDestinoTipo.Destinatario
                                ' An address is skipped only when the new object compares equal to
                                ' one already in the list.
                                If Me.Destinatario.Contains(objmsg) = False Then
                                    Me.Destinatario.Add(objmsg)
                                End If
                            Case EmailDestinoTipo.Copia
                                If Me.CC.Contains(objmsg) = False Then
                                    Me.CC.Add(objmsg)
                                End If
                            Case EmailDestinoTipo.CopiaOculta
                                If Me.CCO.Contains(objmsg) = False Then
                                    Me.CCO.Add(objmsg)
                                End If
                        End Select
                    End If
                Next
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Public Shared Function ValidaEnderecoEmail(ByVal EnderecoEmail As String) As Boolean
        Dim EmEmail As Match
        ' A Nothing address makes Regex.Match throw ArgumentNullException, not return False.
        EmEmail = Regex.Match(EnderecoEmail, CONST_EXPREG_EMAIL)
        If Not EmEmail.Success Then
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Makes the same three checks as ObtemMensagem but returns False instead of throwing. A
    ''' Nothing Remetente or Assunto still throws NullReferenceException from Trim.
    ''' </summary>
    Public Function EstaValida() As Boolean
        Try
            If Me.Remetente.Trim = "" Then
                Return False
            End If
            ' "And" evaluates all three counts. The check fails only when all three lists are
            ' empty, so one CCO address is enough.
            If Me.Destinatario.Count < 1 And Me.CC.Count < 1 And Me.CCO.Count < 1 Then
                Return False
            End If
            If Me.Assunto.Trim = "" Then
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw
        End Try
    End Function

    '''<summary>
    ''' Método que adiciona o anexo ao e-mail
    '''</summary>
    '''<param name="Arquivo">Stream com o arquivo que deseja-se anexar</param>
    '''<param name="NomeArquivo">Nome que será atribuído ao anexo</param>
    '''<returns>Booleano indicando a realização com sucesso</returns>
    '''<remarks></remarks>
    Public Function AddAnexoStream(ByVal Arquivo As Stream, ByVal NomeArquivo As String) As Boolean
        Try
            'validações de fluxo de dados, início
            If Arquivo Is Nothing OrElse Arquivo.Length = 0 OrElse String.IsNullOrEmpty(NomeArquivo) Then
                Return False
            End If
            'validações de fluxo de dados, fim
            If ListaAnexo Is Nothing Then
                ListaAnexo = New List(Of Object)
            End If
            ' Rewinds the stream so the helper reads it from the start, even if the caller has
            ' already read or written it.
            Arquivo.Position = 0
            ListaAnexo.Add(MailKitHelpers.AddAnexoStream(Arquivo, NomeArquivo))
        Catch ex As Exception
            Throw New ApplicationException("Erro ao adicionar anexo: " & ex.Message, ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Only the text after the last dot counts, compared in upper case. "relatorio.final.Pdf" gives
    ''' "application/pdf". "arquivo" has no dot and gives "application/octet-stream", as does an
    ''' unlisted extension such as "htm".
    ''' </summary>
    Private Function TypeFile(ByVal nomeArquivo As String) As String
        Dim nomeArquivoSplit As String() = nomeArquivo.Split("."c)
        If nomeArquivoSplit.Length < 2 Then
            Return "application/octet-stream"
        End If

        Dim ext As String = nomeArquivoSplit(nomeArquivoSplit.Length - 1).ToUpper
        Select Case ext
            Case "TXT", "TEXT", "PLAIN"
                Return "text/plain"
            Case "HTML"
                Return "text/html"
            Case "XML"
                Return "application/xml"
            Case "SOAP"
                Return "application/soap+xml"
            Case "PDF"
                Return "application/pdf"
            Case "RTF"
                Return "application/rtf"
            Case "ZIP"
                Return "application/zip"
            Case "GIF"
                Return "image/gif"
            Case "TIFF", "TIF"
                Return "image/tiff"
            Case "JPEG", "JPG"
                Return "image/jpeg"
            Case Else
                Return "application/octet-stream"

        End Select
    End Function

    ''' <summary>
    ''' Método que adiciona o anexo ao e-mail
    ''' </summary>
    ''' <param name="Arquivo">Caminho local do arquivo que deseja-se anexar</param>
    ''' <returns>Booleano indicando a realização com sucesso</returns>
    ''' <remarks></remarks>
    Public Function AddAnexoPath(ByVal Arquivo As String) As Boolean
        Try
            ' A path that does not exist returns False instead of throwing.
            If Not File.Exists(Arquivo) Then Return False
            If ListaAnexo Is Nothing Then
                ListaAnexo = New List(Of Object)
            End If
            ListaAnexo.Add(MailKitHelpers.AddAnexoPath(Arquivo))
        Catch ex As Exception
            Throw New ApplicationException("Erro ao adicionar anexo: " & ex.Message, ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Método que adiciona o anexo ao e-mail
    ''' </summary>
    ''' <param name="Conteudo">Conteúdo string com o conteúdo completo que deseja-se anexar</param>
    ''' <param name="NomeArquivo">Nome do arquivo que será gerado no anexo</param>
    ''' <param name="EncoderArquivo">Encoder utilizado para criar o arquivo (UNICODE, ISO-8859-1, ASCII, UTF7, UTF8, UTF32, etc.)</param>
    ''' <returns>Booleano indicando a realização com sucesso</returns>
    ''' <remarks>
    ''' O conteúdo que é passado por parâmetro é utilizado para gerar um arquivo no formato padrão
    ''' do Windows que será anexado ao e-mail.
    ''' </remarks>
    Public Function AddAnexoString(ByVal Conteudo As String, ByVal NomeArquivo As String, Optional ByVal EncoderArquivo As String = "ISO-8859-1") As Boolean
        Try
            If ListaAnexo Is Nothing Then
                ListaAnexo = New List(Of Object)
            End If
            Dim Dados As Byte()
            ' The encoded bytes are used only to reject empty content. The helper receives the
            ' original string and the encoding name. An empty Conteudo returns False, and an
            ' unknown name such as "XYZ" makes GetEncoding throw, which is wrapped below.
            Select Case EncoderArquivo.ToUpper
                Case "UTF7"
                    Dados = System.Text.Encoding.UTF7.GetBytes(Conteudo)
                Case "UTF8"
                    Dados = System.Text.Encoding.UTF8.GetBytes(Conteudo)
                Case "UTF32"
                    Dados = System.Text.Encoding.UTF32.GetBytes(Conteudo)
                Case "ASCII"
                    Dados = System.Text.Encoding.ASCII.GetBytes(Conteudo)
                Case "UNICODE"
                    Dados = System.Text.Encoding.Unicode.GetBytes(Conteudo)
                Case Else
                    Dados = System.Text.Encoding.GetEncoding(EncoderArquivo).GetBytes(Conteudo)
            End Select

            If Dados Is Nothing OrElse Dados.Length = 0 OrElse String.IsNullOrEmpty(NomeArquivo) Then
                Return False
            End If

            ListaAnexo.Add(MailKitHelpers.AddAnexoString(Conteudo, NomeArquivo, EncoderArquivo))
        Catch ex As Exception
            Throw New ApplicationException("Erro ao adicionar anexo: " & ex.Message, ex)
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Método que adiciona o anexo ao e-mail
    ''' </summary>
    ''' <param name="Buffer">Buffer com o conteúdo completo que deseja-se anexar</param>
    ''' <param name="NomeArquivo">Nome que será atribuído ao anexo</param>
    ''' <returns>Booleano indicando a realização com sucesso</returns>
    ''' <remarks></remarks>
    Public Function AddAnexoArrayByte(ByVal Buffer As Object, ByVal NomeArquivo As String) As Boolean
        Try
            If ListaAnexo Is Nothing Then
                ListaAnexo = New List(Of Object)
            End If
            ' Buffer is typed Object, and any value that is not a byte array throws
            ' InvalidCastException, which is wrapped. A Nothing Buffer is caught by the first
            ' OrElse test before tmp.Length is read, so it returns False.
            Dim tmp As Byte() = CType(Buffer, Byte())
            If Buffer Is Nothing OrElse tmp.Length = 0 OrElse String.IsNullOrEmpty(NomeArquivo) Then
                Return False
            End If
            ListaAnexo.Add(MailKitHelpers.AddAnexoArrayByte(tmp, NomeArquivo))
        Catch ex As Exception
            Throw New ApplicationException("Erro ao adicionar anexo: " & ex.Message, ex)
        End Try
        Return True
    End Function

    Public Function AddAnexoBase64(ByVal buffer As String, ByVal nomeArquivo As String, ByVal sufixo As String) As Boolean
        Try
            If ListaAnexo Is Nothing Then
                ListaAnexo = New List(Of Object)
            End If
            ' Each comma-separated piece becomes a separate entry. The helper returns a
            ' collection, so one call can add several attachments.
            Dim tmpListaBase64 = buffer.Split(","c).ToList()
            sufixo = MetodosGerais.ValidaTextoSomenteLetrasNumeros(sufixo.ToLower())
            ' If the filtered suffix is shorter than three characters, it falls back to "pdf".
            If sufixo.Length < 3 Then
                sufixo = "pdf"
            End If
            ' A name shorter than three characters, such as "ab", becomes "Anexo". A Nothing name
            ' or suffix throws.
            If nomeArquivo.Length < 3 Then
                nomeArquivo = "Anexo"
            End If
            ListaAnexo.AddRange(MailKitHelpers.AddAnexoBase64(tmpListaBase64, nomeArquivo, sufixo))
        Catch ex As Exception
            ' Unlike the other attachment methods, failures are rethrown without being wrapped in
            ' ApplicationException.
            Throw
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Método que adiciona o anexo ao e-mail
    ''' </summary>
    ''' <param name="Arquivo">Stream com o arquivo que deseja-se anexar</param>
    ''' <param name="NomeArquivo">Nome que será atribuído ao anexo</param>
    ''' <returns>Booleano indicando a realização com sucesso</returns>
    ''' <remarks></remarks>
    Public Function AddAnexoInline(ByVal Arquivo As MemoryStream, ByVal NomeArquivo As String) As Boolean
        Try
            If ListaAnexo Is Nothing Then
                ListaAnexo = New List(Of Object)
            End If
            Arquivo.Position = 0
            ListaAnexo.Add(MailKitHelpers.AddAnexoInline(Arquivo, NomeArquivo))
            Return True
        Catch ex As Exception
            ' Every failure, including a Nothing stream, becomes False. VerificarConteudoEmail
            ' depends on this False to stop rewriting the body.
            Return False
        End Try
    End Function

    Function ObtemMensagem() As Object
        ' Chooses the outer error message. It is cleared only just before the sender-validation
        ' exception is thrown.
        Dim tipoDeErro As Boolean = True
        Try
            Dim tmpResultadoValidacao As New ResultadoExecucao
            tmpResultadoValidacao.Mensagem = ""
            tmpResultadoValidacao.Sucesso = True

            ' A Nothing Remetente or Assunto throws NullReferenceException here. The catch below
            ' reports it as a message-building failure.
            If Me.Remetente.Trim = "" Then
                tmpResultadoValidacao.Mensagem = "remetente "
                tmpResultadoValidacao.Sucesso = False
            End If
            If Me.Destinatario.Count < 1 And Me.CC.Count < 1 And Me.CCO.Count < 1 Then
                tmpResultadoValidacao.Mensagem = tmpResultadoValidacao.Mensagem & "destinatário, CC, CCO "
                tmpResultadoValidacao.Sucesso = False
            End If
            If Me.Assunto.Trim = "" Then
                tmpResultadoValidacao.Mensagem = tmpResultadoValidacao.Mensagem & "assunto "
                tmpResultadoValidacao.Sucesso = False
            End If

            ' Missing fields are collected into one message. With Remetente and Assunto blank but
            ' recipients present, the text reads "Verifique o(s) campo(s) obrigatório(s):
            ' remetente assunto ." before the catch below wraps it.
            If tmpResultadoValidacao.Sucesso Then

                Dim tmpLocValidadorGM As New GerMailInterno()
                Dim tmpMsgMime As Object
                ' A sender that passes the blank check must also pass GerMailInterno.ValidaEmail.
                If tmpLocValidadorGM.ValidaEmail(Remetente).Sucesso Then
                    tmpMsgMime = MailKitHelpers.AddRemetente(Remetente, Me.NomeExibicaoRemetente)
                Else
                    tipoDeErro = False
                    Throw New ExceptionValidacaoUAU(
                        $"O campo remetente/usuário {Remetente} não é válido. Este remetente/usuário geralmente é um endereço de e-mail. Verifique na configuração de SMTP do sistema. Não é possível enviar o e-mail.")
                End If

                ' Only CRLF pairs become spaces. A lone CR or LF remains in the subject.
                Dim tmpAssunto As String = Assunto.Replace(vbCrLf, " ")
                ' Priority is set late-bound because the helper returns an Object.
                tmpMsgMime.Priority = PrioridadeEmail
                Return MailKitHelpers.MontarMensagem(tmpMsgMime, Remetente, Destinatario, CC, CCO, tmpAssunto, Conteudo, ConfirmaLeitura, ConfirmaEntrega, ListaAnexo)
            Else
                Throw New Exception("Verifique o(s) campo(s) obrigatório(s): " & tmpResultadoValidacao.Mensagem & ".")
            End If
        Catch ex As Exception
            If tipoDeErro Then
                Throw New Exception("Falha ao montar mensagem de E-mail (MimeMessage)." & vbCrLf & "Mensagem não é válida." & vbCrLf & vbCrLf & ex.Message)
            Else
                Throw New Exception("Falha ao validar e-mail do remetente." & vbCrLf & vbCrLf & ex.Message)
            End If
        End Try

    End Function

    'EMAIL ENVIADO POR GMAIL NÃO MOSTRA BASE64 NECESSÁRIO GERAR ARQUIVOS ANEXOS
    Public Function VerificarConteudoEmail(ByVal corpoEmail As String) As String
        Try

            '-----VERIFICAR AS IMAGENS NO CORPO EMAIL-----
            '-- <img src="data:image/png;base64, iVB...OR5CYII
            '-- <img src="data:image/jpeg;base64, /9j/4Q...Bgf
            Dim patterImagem As String = "src='(.*?)'"
            ' The quotes are swapped, so the pattern becomes src="(.*?)" and matches only
            ' double-quoted src values, each as short as possible.
            Dim patterRegexEmail As Regex = New Regex(patterImagem.Replace("'", """"))
            Dim itensImagens As MatchCollection = patterRegexEmail.Matches(corpoEmail)
            Dim andamento As Integer = 0

            Dim listaArquivosImagemBase64 As List(Of String) = New List(Of String)

            '-----CONSTRUIR INDEX PARA CRIAR O NOVO DOCUMENTO-----
            Dim corpoEmailReplace As String = corpoEmail
            For Each itemImg As Match In itensImagens
                ' For "data:image/png;base64,AAAA", splitting on commas gives the base64 text as
                ' the second element.
                Dim itens As String() = itemImg.Value.Split(","c)
                ' A matched src with no comma, such as a plain image URL, makes the method return
                ' the original body unchanged, even if earlier images were already matched.
                If itens.Count = 1 Then
                    Return corpoEmailReplace
                Else
                    listaArquivosImagemBase64.Add(itens(1).Replace("""", ""))
                    ' The whole src="..." text becomes the placeholder @@imagemN@@. Identical src
                    ' values are all replaced under the first index.
                    corpoEmail = corpoEmail.Replace(itemImg.Value, "@@imagem" & andamento & "@@")
                    andamento = andamento + 1
                End If
            Next

            '-----CRIR UM NOVO DOCUMENTOS-----
            For i As Integer = 0 To andamento - 1
                ' Malformed base64 throws FormatException. The exception is rethrown, so the
                ' Conteudo setter fails and keeps its previous value.
                Dim bytesImagem As MemoryStream = New MemoryStream(Convert.FromBase64String(listaArquivosImagemBase64(i)))
                ' This name is also the content id that the rewritten body refers to, for example
                ' "imagem0@uau".
                Dim nomeArquivo As String = "imagem" & i & "@uau"

                If AddAnexoInline(bytesImagem, nomeArquivo) Then
                    ' The placeholder becomes src='cid:imagem0@uau' with single quotes, linking
                    ' the body to its inline attachment.
                    corpoEmail = corpoEmail.Replace("@@imagem" & i & "@@", Convert.ToString("src='cid:") & nomeArquivo & "'")
                Else
                    ' The original body is returned, but inline attachments already added for
                    ' earlier images remain in ListaAnexo.
                    Return corpoEmailReplace
                End If
            Next
            Return corpoEmail
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
