' Imports an NFS-e XML document into an NFSeUAUDados object through a chain of stages: load the
' text from disk or take it as given, optionally validate it against the national schema set and
' convert it by XSLT, validate it against the local schema, deserialize it into XmlNfse, check its
' fields against the access key, then build the result and record it through GerNotaFiscalEntrada.
' Each stage returns a ResultadoUAUImportacao, and the next stage runs only when Sucesso is True.
' On any failure the stage's message goes to onPendenciasExecucao and a data object with Sucesso
' False is returned. Progress text goes through onExecutarAcao on the event object this instance
' owns. A separate regex lookup reads the access key straight from a file.
Imports System.IO
Imports System.Text.RegularExpressions
Imports Talledex.UAU.Fiscal.Eventos
Imports Talledex.UAU.Fiscal.NFSe.Importacao.Classes
Imports Talledex.UAU.Fiscal.Utilitarios
Imports Talledex.UAU.Comp.Utilitarios.Web.XML

Namespace NFSe.Importacao
<ComClass()>
Public Class NFSeUAUImportacao

    ''' <summary>
    ''' Created once in the constructor and exposed read-only, so callers subscribe to its events
    ''' before calling PreencherNFSePorXML.
    ''' </summary>
    Private NFEventosAcoesValue As NFTalledexEventos

    Public Sub New()
        NFEventosAcoesValue = New NFTalledexEventos()
    End Sub

    ''' <summary>
    ''' Carries one stage's outcome: the constructor with a message marks failure, the parameterless
    ''' one marks success, and stages may also set Sucesso directly.
    ''' </summary>
    Protected Class ResultadoUAUImportacao

        Sub New(mensagemValue As String)
            Sucesso = False
            Me.Mensagem = mensagemValue
        End Sub

        Sub New()
            Sucesso = True
        End Sub

        Property Sucesso As Boolean
        Property Mensagem As String

        ''' <summary>
        ''' Holds the XML text after loading, schema validation and XSLT, and an XmlNfse after
        ''' deserialization and field checks, so each consumer casts according to the stage that
        ''' produced it.
        ''' </summary>
        Public Property Resultado As Object

    End Class

    Public ReadOnly Property NFEventosAcoes As NFTalledexEventos
        Get
            Return NFEventosAcoesValue
        End Get
    End Property

    ''' <summary>
    ''' When ArquivoXML is non-empty, PathArquivo is not read; NfNacional adds the national schema
    ''' check and the XSLT conversion ahead of the common stages.
    ''' </summary>
    Public Function PreencherNFSePorXML(PathArquivo As String, Optional ArquivoXML As String = "", Optional NfNacional As Boolean = False) As NFSeUAUDados
        Try
            Dim notaFiscal As New NFSeUAUDados
            Dim nfEntrada As New GerNotaFiscalEntrada

            Dim resConv As New ResultadoUAUImportacao
            Dim conteudo As String

            NFEventosAcoes.onExecutarAcao("Procurando o arquivo e analisando a formatação. Aguarde...")

            ' Nothing compares equal to "" in VB, so a Nothing ArquivoXML also falls back to
            ' reading the file.
            If ArquivoXML = "" Then
                resConv = AbrirArquivoNFSe(PathArquivo)
            Else
                resConv.Resultado = ArquivoXML
                resConv.Sucesso = True
            End If

            If Not resConv.Sucesso Then
                notaFiscal.Sucesso = resConv.Sucesso
                NFEventosAcoes.onPendenciasExecucao(resConv.Mensagem)
                Return notaFiscal
            End If

            If NfNacional Then

                NFEventosAcoes.onExecutarAcao("Analisando o schema do aquivo da NFS-e Nacional, Aguarde...")
                resConv = ValidaSchemaNFSeNacional(resConv.Resultado)

                If Not resConv.Sucesso Then
                    notaFiscal.Sucesso = resConv.Sucesso
                    NFEventosAcoes.onPendenciasExecucao(resConv.Mensagem)
                    Return notaFiscal
                End If

                ' Converts the national layout into the local one so the same validation,
                ' deserialization and field checks apply to both inputs.
                resConv = ProcessaXMLcXSLT(resConv.Resultado, NFSeImportacao.ConversorNfseNacional)

                If Not resConv.Sucesso Then
                    notaFiscal.Sucesso = resConv.Sucesso
                    NFEventosAcoes.onPendenciasExecucao(resConv.Mensagem)
                    Return notaFiscal
                End If


            End If


            NFEventosAcoes.onExecutarAcao("Validando o schema do arquivo da NFS-e de acordo com o padrão talledex. Aguarde...")
            ' Both paths meet here; for national input this validates the XSLT output, not the
            ' original file.
            resConv = ValidarSchemaNFSe(resConv.Resultado)

            If Not resConv.Sucesso Then
                notaFiscal.Sucesso = resConv.Sucesso
                NFEventosAcoes.onPendenciasExecucao(resConv.Mensagem)
                Return notaFiscal
            End If

            NFEventosAcoes.onExecutarAcao("Deserializando a NFS-e, buscando os dados no arquivo. Aguarde...")

            ' Kept aside because resConv is overwritten by the next stages, and this validated
            ' (possibly transformed) text is what gets recorded.
            conteudo = resConv.Resultado
            resConv = DeserializarNFSe(conteudo)

            If Not resConv.Sucesso Then
                notaFiscal.Sucesso = resConv.Sucesso
                NFEventosAcoes.onPendenciasExecucao(resConv.Mensagem)
                Return notaFiscal
            End If




            NFEventosAcoes.onExecutarAcao("Validando os dados para preencher a nota fiscal. Aguarde...")
            ' Field checks run on the deserialized XmlNfse, and every problem found is reported in
            ' one message.
            resConv = ValidarPreenchimentoNFSe(resConv.Resultado)

            If Not resConv.Sucesso Then
                notaFiscal.Sucesso = resConv.Sucesso
                NFEventosAcoes.onPendenciasExecucao(resConv.Mensagem)
                Return notaFiscal
            End If


            ' The data object is built and recorded only after every stage has passed.
            notaFiscal = New NFSeUAUDados(resConv.Resultado)
            nfEntrada.GravarNotaFiscalXML(notaFiscal, conteudo)
            Return notaFiscal


        Catch ex As Exception
            ' Rethrows with the original stack; exceptions are not turned into a Sucesso False
            ' result.
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Reads as UTF-8; a missing file or empty content yields a failure naming the path.
    ''' </summary>
    Private Function AbrirArquivoNFSe(path As String) As ResultadoUAUImportacao

        Dim resultado As New ResultadoUAUImportacao
        If Not File.Exists(path) Then
            resultado.Sucesso = False
            resultado.Mensagem = String.Format("Não foi localizado o arquivo XML da NFS-e no caminho [ {0} ].", path)
            Return resultado
        End If

        resultado.Resultado = File.ReadAllText(path, System.Text.Encoding.UTF8)

        If resultado.Resultado Is Nothing OrElse String.IsNullOrEmpty(resultado.Resultado) Then
            resultado.Sucesso = False
            resultado.Mensagem = String.Format("O arquivo XML da NFS-e no caminho [ {0} ] é inválido ou está vazio.", path)
            Return resultado
        End If

        Return resultado

    End Function

    Private Function ValidarSchemaNFSe(conteudo As String) As ResultadoUAUImportacao

        Dim resultado As New ResultadoUAUImportacao

        Dim xmlValidador As New XMLValidador

        ' Validates against the single local schema resource; the validator's collected errors are
        ' appended one per line to the message.
        If Not xmlValidador.ValidarXML(conteudo, {NFSeImportacao.nfse_uau_v1_2}, {"http://www.w3.org/2001/XMLSchema"}) Then
            resultado.Sucesso = False
            resultado.Mensagem =
                "A estrutura do arquivo não está de acordo com o schema esperado da Talledex, consulte a documentação ou entre em contato com o suporte." &
                vbCrLf & String.Join(vbCrLf, xmlValidador.Erros.ToArray)
            Return resultado
        End If

        resultado.Resultado = conteudo

        Return resultado

    End Function


    Private Function DeserializarNFSe(conteudo As String) As ResultadoUAUImportacao

        Dim resultado As New ResultadoUAUImportacao
        Dim xmlSerializador As New XMLSerializador
        Dim ex As Exception = Nothing
        Dim notaFiscal As New XmlNfse

        ' Deserializar signals failure by returning False and handing back the exception through
        ' ex.
        If Not xmlSerializador.Deserializar(conteudo, notaFiscal, ex) Then

            ' Walks to the innermost exception so the message shows its text, not the outer
            ' wrapper's.
            While Not ex.InnerException Is Nothing
                ex = ex.InnerException
            End While

            resultado.Sucesso = False
            resultado.Mensagem =
                "A estrutura do arquivo não está de acordo com o schema esperado da Talledex, consulte a documentação ou entre em contato com o suporte." &
                vbCrLf & ex.Message

            Return resultado
        End If

        resultado.Resultado = notaFiscal

        Return resultado

    End Function

    ''' <summary>
    ''' Este Metodo le o arquivo XML na pasta de output indicada pelo usuario e na tela procurar NF,
    ''' e busca a chave que esta dentro da tag ChaveAcessoNfse
    ''' </summary>
    Public Function BuscarChaveNFSeEmArquivo(PathArquivo As String) As ChaveImportacaoNFSe

        Try
            ' A missing file yields an empty ChaveImportacaoNFSe rather than Nothing, so callers
            ' need no null check.
            If Not File.Exists(PathArquivo) Then
                Return New ChaveImportacaoNFSe
            End If

            Dim ContentFile As String = File.ReadAllText(PathArquivo)

            ' The lazy .*? stops each match at the first closing tag, and without Singleline the
            ' key cannot span lines.
            Dim regex As New Regex("<ChaveAcessoNfse>(.*?)</ChaveAcessoNfse>", RegexOptions.None)
            Dim matches = regex.Matches(ContentFile)

            ' Only the first match is used, since the loop returns on its first pass; with no
            ' match an empty key is returned.
            For Each match As Match In matches

                Dim ChaveImportacao As New ChaveImportacaoNFSe
                ' Stripping the tags from Value yields the same text as the captured group.
                ChaveImportacao.CarregarChaveNFSe(match.Value.Replace("<ChaveAcessoNfse>", "").Replace("</ChaveAcessoNfse>", ""))

                Return ChaveImportacao
            Next

            Return New ChaveImportacaoNFSe

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Collects every problem into Mensagem instead of stopping at the first; Resultado is set even
    ''' on failure, so callers must test Sucesso.
    ''' </summary>
    Private Function ValidarPreenchimentoNFSe(NotaFiscal As XmlNfse) As ResultadoUAUImportacao

        Dim resultado As New ResultadoUAUImportacao

        ' Without a key the CNPJ and number checks are skipped, because both compare against
        ' values taken from the key.
        If NotaFiscal.ChaveAcessoNfseSpecified = False Then
            resultado.Sucesso = False
            resultado.Mensagem &=
                " - A chave de acesso da NFS-e não é válida, o número da chave não pode ser vazio e deve conter 40 ou 50 digitos." &
                vbCrLf
        Else
            Dim chave As New ChaveImportacaoNFSe
            chave.CarregarChaveNFSe(NotaFiscal.ChaveAcessoNfse)

            If Not chave.OperacaoValida Then
                resultado.Sucesso = False
                resultado.Mensagem &=
                    " - A chave de acesso da NFS-e não é válida, o número da chave não pode ser vazio e deve conter 40 ou 50 digitos." &
                    vbCrLf
            End If

            ' The provider CNPJ must match the CNPJ carried inside the access key exactly.
            If NotaFiscal.DadosPrestador.CnpjSpecified = False OrElse
            Not NotaFiscal.DadosPrestador.Cnpj = chave.CNPJFornecedor Then
                resultado.Sucesso = False
                resultado.Mensagem &=
                    " - O CNPJ do prestador dos serviços está vazio ou não corresponde ao CNPJ da chave de acesso da NFS-e." &
                    vbCrLf
            End If

            ' The number is compared after leading zeros are removed, e.g. "000123" becomes "123"
            ' and must equal chave.NumeroNFSe.
            If NotaFiscal.NumeroSpecified = False OrElse
            Not RemoverZerosEsquerda(NotaFiscal.Numero) = chave.NumeroNFSe Then
                resultado.Sucesso = False
                resultado.Mensagem &=
                    " - O Número da NFS-e está vazio ou não corresponde ao Número da chave de acesso da NFS-e." &
                    vbCrLf
            End If

        End If

        ' Série is checked only when it is specified and non-empty; more than 5 characters fails.
        If NotaFiscal.SerieSpecified AndAlso Not String.IsNullOrEmpty(NotaFiscal.Serie) AndAlso NotaFiscal.Serie.Length > 5 Then
            resultado.Sucesso = False
            resultado.Mensagem &=
                " - A Série da NFS-e excede o limite de 5 caracteres." &
                vbCrLf
        End If

        ' RPS is optional; its Série follows the same 5-character limit when present.
        If NotaFiscal.Rps IsNot Nothing Then
            If NotaFiscal.Rps.SerieSpecified AndAlso Not String.IsNullOrEmpty(NotaFiscal.Rps.Serie) AndAlso NotaFiscal.Rps.Serie.Length > 5 Then
                resultado.Sucesso = False
                resultado.Mensagem &=
                    " - A Série do RPS excede o limite de 5 caracteres." &
                    vbCrLf
            End If
        End If

        resultado.Resultado = NotaFiscal

        Return resultado
    End Function

    ''' <summary>
    ''' Counts the leading '0' characters and returns the rest: "00450" gives "450", while "0000"
    ''' and "" both give "0", so an all-zero number still compares as "0".
    ''' </summary>
    Public Function RemoverZerosEsquerda(numeroNFSeValue As String) As String
        Dim firstSignificantDigit As Integer = 0
        For Each c As Char In numeroNFSeValue
            If c <> "0" Then
                Exit For
            End If
            firstSignificantDigit += 1
        Next
        If firstSignificantDigit < numeroNFSeValue.Length Then
            Return numeroNFSeValue.Substring(firstSignificantDigit)
        End If
        Return "0"
    End Function

    ''' <summary>
    ''' A Nothing result from NFUtilitarios.ProcessarXMLporXSLT is the failure signal; any other
    ''' result becomes Resultado for the local schema check.
    ''' </summary>
    Private Function ProcessaXMLcXSLT(XmldeEntrada As String, Xslt As String) As ResultadoUAUImportacao
        Dim resultado As New ResultadoUAUImportacao
        Dim ex As Exception = Nothing

        Dim Xmlconvertido = Global.Talledex.UAU.Fiscal.Utilitarios.NFUtilitarios.ProcessarXMLporXSLT(
XmldeEntrada, Xslt)

        If Xmlconvertido Is Nothing Then

            While ex IsNot Nothing AndAlso Not ex.InnerException Is Nothing
                ex = ex.InnerException
            End While

            resultado.Sucesso = False
            resultado.Mensagem =
                "A estrutura do arquivo não está de acordo com o schema esperado da NFSe Nacional, consulte a documentação ou entr em contato com o suporte." &
                vbCrLf & If(ex IsNot Nothing, ex.Message, "")

            Return resultado
        Else

            resultado.Resultado = Xmlconvertido
            Return resultado

        End If
    End Function

    Private Function ValidaSchemaNFSeNacional(conteudo As String) As ResultadoUAUImportacao
        Dim resultado As New ResultadoUAUImportacao
        Dim xmlValidador As New XMLValidador

        ' The namespace array matches the schema array by position: seven national schemas share
        ' the nfse namespace and the last, the signature schema, uses the xmldsig namespace.
        If Not xmlValidador.ValidarXML(conteudo,
            {NFSeImportacao.DPS_v1_01,
             NFSeImportacao.evento_v1_01,
             NFSeImportacao.NFSe_v1_01,
             NFSeImportacao.pedRegEvento_v1_01,
             NFSeImportacao.tiposComplexos_v1_01,
             NFSeImportacao.tiposEventos_v1_01,
             NFSeImportacao.tiposSimples_v1_01,
             NFSeImportacao.xmldsig_core_schema_v1_01},
            {"http://www.sped.fazenda.gov.br/nfse",
             "http://www.sped.fazenda.gov.br/nfse",
             "http://www.sped.fazenda.gov.br/nfse",
             "http://www.sped.fazenda.gov.br/nfse",
             "http://www.sped.fazenda.gov.br/nfse",
             "http://www.sped.fazenda.gov.br/nfse",
             "http://www.sped.fazenda.gov.br/nfse",
             "http://www.w3.org/2000/09/xmldsig#"}) Then
            resultado.Sucesso = False
            resultado.Mensagem =
                "A estrutura do arquivo não está de acordo com o schema esperado da NFSe Nacional, consulte a documentação ou entr em contato com o suporte." &
                vbCrLf & String.Join(vbCrLf, xmlValidador.Erros.ToArray)
            Return resultado
        End If

        ' The content is passed through unchanged so the XSLT step receives the validated original
        ' text.
        resultado.Resultado = conteudo

        Return resultado

    End Function

End Class
End Namespace
