' Builds a distribution query for one NF-e access key, serializes it to XML and checks it against
' two schemas, all inside the constructor. The caller sends DocumentoEnvio, then assigns the reply
' to DocumentoRetorno, which deserializes it into RetDistDFeInt. RetDistDFeInt is the state shared
' by the result members (RealizouDownloadNFe, NFEXmlString, DadosNFe, ChaveNFe and
' MensagensRetorno). Those members report "no download" until a reply has been assigned. DadosNFe
' then decompresses and deserializes the first returned document once and caches it.
Namespace NFe.Destinatario
    <System.Runtime.InteropServices.ComVisible(False)> _
    Public Class DownloadArquivo
#Region "    Campos"
        ''' <summary>
        ''' Cache for DadosNFe, filled on first successful read and reused afterwards.
        ''' </summary>
        Private DadosNFeValue As Talledex.UAU.Fiscal.NFe.Classes.TNfeProc
        ''' <summary>
        ''' Request object filled by PreencherClasseEventos; ChaveNFe later reads the access key
        ''' back from it.
        ''' </summary>
        Private DistDfeNFe As Talledex.UAU.Fiscal.NFe.Classes.distDFeInt
        ''' <summary>
        ''' Stays Nothing until DocumentoRetorno is assigned, and every result member checks for
        ''' that before reading it.
        ''' </summary>
        Private RetDistDFeInt As Talledex.UAU.Fiscal.NFe.Classes.retDistDFeInt
        Private DocumentoEnvioValue As System.Xml.XmlDocument
        ''' <summary>
        ''' True means homologation; AmbienteUtilizado turns it into the TAmb value written to the
        ''' request.
        ''' </summary>
        Private AmbienteUtilizadoValue As Boolean
        Private SchemaArquivoValidoValue As Boolean
        ''' <summary>
        ''' Validation errors, each followed by two CRLF pairs; an empty string means the schemas
        ''' accepted the document.
        ''' </summary>
        Private MensagensValidacaoSchemasValue As String
#End Region

#Region "    Construtor"

        ''' <summary>
        ''' Classe que prepara para o download da nota fiscal xml, em destinatário
        ''' </summary>
        ''' <param name="ChaveNFe">Chave de acesso das nota fiscal a ser realizada o download</param>
        ''' <param name="CnpjDestinatario">CNPJ do destinatário aos quais as Notas Fiscais foram destinadas</param>
        ''' <param name="SistemaHomologacao">True se o sistema estiver em ambiente de homologacao, false se estiver em produção</param>
        Public Sub New(ByVal ChaveNFe As String, ByVal CnpjDestinatario As String, ByVal SistemaHomologacao As Boolean, ByVal CodigoIBGEEstado As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCodUfIBGE)
            ' Order matters: AmbienteUtilizadoValue must be set before PreencherClasseEventos
            ' reads AmbienteUtilizado, and serialization must come before validation, which reads
            ' DocumentoEnvioValue.
            Try
                DadosNFeValue = Nothing
                AmbienteUtilizadoValue = SistemaHomologacao
                DistDfeNFe = New Talledex.UAU.Fiscal.NFe.Classes.distDFeInt
                PreencherClasseEventos(ChaveNFe, CnpjDestinatario, CodigoIBGEEstado)
                SerializarClasseEmDocumento()
                VerificaSchemaArquivoValido()
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "    Propriedades"
        Public ReadOnly Property SchemaArquivoValido() As Boolean
            Get
                Return SchemaArquivoValidoValue
            End Get
        End Property

        ''' <summary>
        ''' The document exists whether or not it passed validation, so callers should check
        ''' SchemaArquivoValido before sending it.
        ''' </summary>
        Public ReadOnly Property DocumentoEnvio() As System.Xml.XmlNode
            Get
                Return DocumentoEnvioValue
            End Get
        End Property

        ''' <summary>
        ''' Each assignment creates a new response object, replacing any earlier reply.
        ''' </summary>
        Public WriteOnly Property DocumentoRetorno() As System.Xml.XmlNode
            Set(value As System.Xml.XmlNode)
                Try
                    RetDistDFeInt = New Talledex.UAU.Fiscal.NFe.Classes.retDistDFeInt
                    Dim Serial As New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador
                    Dim Erro As New System.Exception

                    ' Adiciona o namespace padrão
                    Serial.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")

                    ' Deserializar reports failure through its return value and fills Erro, which
                    ' is then thrown.
                    If Not Serial.Deserializar(value.OuterXml, RetDistDFeInt, Erro) Then Throw Erro
                Catch ex As Exception
                    Throw
                End Try
            End Set
        End Property

        Private Sub VerificaSchemaArquivoValido()
            Try
                ' Valida o schema a partir do xml
                Dim ValidadorXML As New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLValidador
                MensagensValidacaoSchemasValue = ""
                ' The schema and namespace arrays are paired by position, so both must keep the
                ' same length and order.
                If ValidadorXML.ValidarXML(DocumentoEnvioValue.OuterXml, Me.ArquivosSchemas, Me.NameSpaceSchemas) Then
                    SchemaArquivoValidoValue = True
                Else
                    For i As Integer = 0 To ValidadorXML.ErrosValidacaoCount - 1
                        ' The doubled CRLF leaves a blank line between successive errors in the
                        ' report.
                        MensagensValidacaoSchemasValue &= ValidadorXML.Erros(i) & Chr(13) & Chr(10) & Chr(13) & Chr(10)
                    Next
                    SchemaArquivoValidoValue = False
                End If
            Catch ex As Exception
                Throw
            End Try
        End Sub
#End Region

#Region "    Métodos e funções privados"
        ''' <summary>
        ''' Writes the key query: the Specified flags select consChNFe and leave out consNSU, and
        ''' the identifier is always tagged as a CNPJ.
        ''' </summary>
        Private Sub PreencherClasseEventos(ByVal ChaveNFe As String, ByVal CnpjDestinatario As String, ByVal CodigoIBGEEstado As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TCodUfIBGE)
            Try
                DistDfeNFe.versao = VersaoArquivo
                DistDfeNFe.CpfCnpj = CnpjDestinatario
                DistDfeNFe.CpfCnpjElementName = Talledex.UAU.Fiscal.NFe.Classes.Serializar.ItemChoiceType.CNPJ
                DistDfeNFe.consChNFe.chNFe = ChaveNFe
                DistDfeNFe.consChNFeSpecified = True
                DistDfeNFe.consNSUSpecified = False
                ' Homologation is decided by the constructor flag, e.g. True gives Homologacao_2.
                DistDfeNFe.tpAmb = AmbienteUtilizado
                DistDfeNFe.cUFAutor = CodigoIBGEEstado
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub SerializarClasseEmDocumento()
            Try
                Dim Serial As New Talledex.UAU.Comp.Utilitarios.Web.XML.XMLSerializador
                ' The NF-e namespace is registered with an empty prefix, so elements are written
                ' unprefixed in that namespace.
                Serial.NameSpaceSerializarAdd("http://www.portalfiscal.inf.br/nfe", "")
                SetDocumentoXML(Serial.Serializar(Me.DistDfeNFe))
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Private Sub SetDocumentoXML(ByVal DocumentoString As String)
            Try
                DocumentoEnvioValue = New System.Xml.XmlDocument
                ' The string is loaded through a UTF-8 memory stream rather than LoadXml.
                DocumentoEnvioValue.Load(Utilitarios.NFUtilitarios.ConverterStringParaMemoryStream(DocumentoString, "UTF8"))
            Catch ex As Exception
                Throw
            End Try
        End Sub

        Public ReadOnly Property AmbienteUtilizado() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TAmb
            Get
                If AmbienteUtilizadoValue Then
                    Return Talledex.UAU.Fiscal.NFe.Classes.Serializar.TAmb.Homologacao_2
                Else
                    Return Talledex.UAU.Fiscal.NFe.Classes.Serializar.TAmb.Producao_1
                End If
            End Get
        End Property

        Private ReadOnly Property VersaoArquivo() As Talledex.UAU.Fiscal.NFe.Classes.Serializar.TVerDistDFe
            Get
                Return Talledex.UAU.Fiscal.NFe.Classes.Serializar.TVerDistDFe.Versao1_01
            End Get
        End Property

        ''' <summary>
        ''' Both schema files are version 1.01, matching the version VersaoArquivo writes into the
        ''' request.
        ''' </summary>
        Private ReadOnly Property ArquivosSchemas() As String()
            Get
                Return New String() {DFeDistribuicao.distDFeInt_v1_01, DFeDistribuicao.tiposDistDFe_v1_01}
            End Get
        End Property

        Private ReadOnly Property NameSpaceSchemas() As String()
            Get
                Return New String() {"http://www.portalfiscal.inf.br/nfe", "http://www.portalfiscal.inf.br/nfe"}
            End Get
        End Property
#End Region

#Region "    Métodos Públicos"

        ''' <summary>
        ''' The report has three outcomes: a no-send notice, schema errors, or the service result,
        ''' and the last two can appear together.
        ''' </summary>
        Public Overloads Function MensagensRetorno() As String
            Try
                Dim TextoMensagens As New System.Text.StringBuilder
                TextoMensagens.AppendFormat("------------  FOI REALIZADO O SERVIÇO DE DOWNLOAD DA NF-E COM O SEGUINTE RESULTADO  ------------{0}", Chr(13) & Chr(10))
                TextoMensagens.AppendFormat("   DATA/HORA: {0}{1}", DateTime.Now.ToString("dd/MM/yyyy HH:mm"), Chr(13) & Chr(10))
                TextoMensagens.AppendFormat("{0}", Chr(13) & Chr(10))
                ' No schema errors and no reply means the document was valid but DocumentoRetorno
                ' was never assigned.
                If MensagensValidacaoSchemasValue = "" AndAlso RetDistDFeInt Is Nothing Then
                    TextoMensagens.AppendFormat("   Não existe erros de schema no arquivo. Não foi realizado o envio do arquivo para a receita federal.")
                    Return TextoMensagens.ToString()
                End If

                If MensagensValidacaoSchemasValue <> "" Then
                    TextoMensagens.Append(MensagensValidacaoSchemasValue)
                    ' A line of 100 dashes separates schema errors from the service result.
                    TextoMensagens.Append("-"c, 100).Append(vbCrLf)
                End If

                If Not RetDistDFeInt Is Nothing Then
                    TextoMensagens.AppendFormat("   Resultado Principal: {0} - {1},{2}", RetDistDFeInt.cStat, RetDistDFeInt.xMotivo, Chr(13) & Chr(10))
                    ' Only the first docZip entry's NSU is printed; the following line repeats the
                    ' top-level cStat and xMotivo.
                    If RetDistDFeInt.loteDistDFeIntSpecified Then
                        TextoMensagens.AppendFormat("      NF-e - NSU: {0}{1}", RetDistDFeInt.loteDistDFeInt.docZip(0).NSU, Chr(13) & Chr(10))
                        TextoMensagens.AppendFormat("      Resultado: {0} - {1}{2}", RetDistDFeInt.cStat, RetDistDFeInt.xMotivo, Chr(13) & Chr(10))
                    End If
                End If

                Return TextoMensagens.ToString()
            Catch ex As Exception
                Throw
            End Try
        End Function

        ''' <summary>
        ''' Informa se a NF-e foi obtida no serviço de download
        ''' </summary>
        Public Function RealizouDownloadNFe() As Boolean
            Dim Retorno As Boolean = False
            ' Success needs cStat "138" and a first document whose schema is "procNFe_v4.00.xsd";
            ' a "resNFe_v1.01.xsd" document returns False here but True in
            ' NaoRealizouDownloadFaltaManifestacao.
            If Not RetDistDFeInt Is Nothing AndAlso RetDistDFeInt.cStat = "138" Then
                If RetDistDFeInt.loteDistDFeInt.docZip(0).schema = "procNFe_v4.00.xsd" Then
                    Retorno = True
                Else
                    Retorno = False
                End If
            End If
            Return Retorno
        End Function

        ''' <summary>
        ''' Propriedade que retorna o xml aninhado em string, onde todos os caracteres da string são caracteres padrões sem espaços
        ''' </summary>
        ''' <remarks>
        ''' É necessário verificar antes se quer o download foi realizado pela propriedade 'RealizouDownloadNFe'
        ''' </remarks>
        Public Function NFEXmlString() As String
            Try
                ' Stripping Chr(0) removes the zero padding left by descompactaArquivo; any
                ' failure here, including no reply yet, becomes the generic message below.
                Return Me.descompactaArquivo(RetDistDFeInt.loteDistDFeInt.docZip(0).Value).Replace(Chr(0), "")
            Catch ex As Exception
                Throw New Exception("O arquivo não está disponivel, é necessário verificar se o download foi realizado 'RealizouDownloadNFe'")
            End Try
        End Function


        ''' <summary>
        ''' Decompresses a gzip payload fully in memory and decodes it as UTF-8.
        ''' </summary>
        Public Function descompactaArquivo(value() As Byte) As String
            Try
                Dim inStream As New System.IO.MemoryStream(value)
                Dim outStream As New System.IO.MemoryStream()
                ' leaveOpen True keeps inStream open when the GZipStream is disposed.
                Using z As New System.IO.Compression.GZipStream(inStream, System.IO.Compression.CompressionMode.Decompress, True)

                ' The array holds 4097 bytes, but each Read asks for at most 4096, so the last
                ' slot is never filled.
                Const bufferSize As Integer = 4096 + 1
                Dim buffer(bufferSize - 1) As Byte

                While True
                    ' Read returns 0 only at the end of the compressed stream, which ends the
                    ' loop.
                    Dim size As Integer = z.Read(buffer, 0, bufferSize - 1)
                    If size = 0 Then Exit While
                    outStream.Write(buffer, 0, size)
                End While
                End Using

                ' GetBuffer returns the whole internal array, which can be longer than the bytes
                ' written; that unused tail decodes as Chr(0) characters.
                descompactaArquivo = System.Text.UTF8Encoding.UTF8.GetString(outStream.GetBuffer())
            Catch ex As Exception
                Throw
            End Try
        End Function

        Public ReadOnly Property DadosNFe() As Talledex.UAU.Fiscal.NFe.Classes.TNfeProc
            Get
                Try
                    ' Checks the download before deserializing, so a missing or summary-only reply
                    ' raises this message instead of a parse error.
                    If Not RealizouDownloadNFe() Then Throw New Exception("Não foi realizado o download da NF-e ou o status de retorno não disponibilizou a NF-e.")
                    If IsNothing(Me.DadosNFeValue) Then
                        ' Decompression and deserialization run once per instance; later reads
                        ' return the cached object.
                        Me.DadosNFeValue = ServicosSefaz.DeserializarNFeProcessada(NFEXmlString())
                    End If
                    Return Me.DadosNFeValue
                Catch ex As Utilitarios.ExceptionUAUFiscal
                    Throw
                End Try
            End Get
        End Property

        ''' <summary>
        ''' Somente útil em Retornos "Nenhum documento localizado." ou "Consumo indevido", para verificar se pode solicitar o processo de Ciência da Emissão da NF-e
        ''' </summary>
        Public ReadOnly Property NaoRealizouDownloadFaltaManifestacao() As Boolean
            Get
                ' Same status check as RealizouDownloadNFe, but true only when the first document
                ' is the "resNFe_v1.01.xsd" summary.
                If Not RetDistDFeInt Is Nothing AndAlso RetDistDFeInt.cStat = "138" Then
                    If RetDistDFeInt.loteDistDFeInt.docZip(0).schema = "resNFe_v1.01.xsd" Then
                        Return True
                    End If
                End If
                Return False
            End Get
        End Property

        Public ReadOnly Property ChaveNFe() As String
            Get
                ' The key comes from the request, not the reply, and is returned only after a
                ' successful download; otherwise the result is an empty string.
                If Me.RealizouDownloadNFe Then
                    Return DistDfeNFe.consChNFe.chNFe
                Else
                    Return ""
                End If
            End Get
        End Property
#End Region

    End Class
End Namespace
